Imports Microsoft.Office.Core
Imports IXRERIA.Logs.Msg.MsgLogBox

<System.Runtime.InteropServices.ProgId("xlTIKaddin12.xl12Menus")> _
Public Class xl12Menus
    Implements IDisposable


#Region "Members Dispose"

    Private disposedValue As Boolean = False        ' Pour détecter les appels redondants

#End Region

#Region "Properties_xlButton"

    ''' <summary>
    ''' WithEvents ties the Click handler to whatever button this field holds. Setting the field to
    ''' Nothing detaches the handler.
    ''' </summary>
    Dim WithEvents btnTest1 As CommandBarButton

#End Region

#Region "Subs_xlButton"

    Private Sub btnTest1_Click(Ctrl As Microsoft.Office.Core.CommandBarButton, ByRef CancelDefault As Boolean) Handles btnTest1.Click

        Try
            ' Both calls share one Try, so a failure in either is reported rather than raised into
            ' Office.
            MsgBox("DescriptionText: " & Ctrl.DescriptionText)

            MenuActions.ShowMelvotix()

        Catch ex As Exception
            MsgBox(ex, False)
        End Try

    End Sub


    Private Sub Clearxl12Menu()
        Try
            'button de base xlbuttonApp pour tester la déclaration, mais au debut on aura rien
            If Not btnTest1 Is Nothing Then
                ' Releasing the COM reference before clearing the field lets Office drop the
                ' control without waiting for garbage collection.
                System.Runtime.InteropServices.Marshal.ReleaseComObject(btnTest1)
                btnTest1 = Nothing
            End If

        Catch ex As Exception
            MsgBox(ex, False)
        End Try
    End Sub

#End Region

#Region "IDisposable Support"
    ' Ce code a été ajouté par Visual Basic afin de corriger l'implémentation de Disposable.
    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not Me.disposedValue Then
            If disposing Then
            End If
        End If
        Me.disposedValue = True
    End Sub

    ' Ce code a été ajouté par Visual Basic afin de corriger l'implémentation de Disposable.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Ne modifiez pas ce code. Insérez ci-dessus le code de nettoyage dans Dispose(disposing As Boolean).
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub

#End Region


End Class
