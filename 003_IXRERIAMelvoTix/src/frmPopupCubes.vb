' Popup menu form whose buttons hide the popup and open another dialog modally, either a cube
' selection dialog or a measure-to-pivot dialog, then dispose it. Errors go to MsgLogBox and are
' not rethrown.
Imports IXRERIA.Logs.Msg
Public Class frmPopupCubes

    Dim PathName As String
    Dim tmpPathName As String

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Starts the form at two button heights; the advanced click later grows it to three.
        Me.Height = (Me.ButtonAdvanced.Height * 2)

    End Sub

    Private Sub ButtonAdvanced_Click(sender As Object, e As EventArgs)
        Dim Control1 As Control

        Me.ButtonAdvanced.Visible = False
        Me.Height = (Me.ButtonAdvanced.Height * 3)
        ' Makes each control tabbable; a control that rejects the setting is skipped silently
        ' rather than ending the loop.
        For Each Control1 In Me.Controls
            Try
                Control1.TabStop = True
            Catch ex As Exception
            End Try
        Next Control1

    End Sub

    Private Sub ButtonCubeBuilder_Click(sender As Object, e As EventArgs) Handles ButtonCubeBuilder.Click
        ' The outer Try swallows any exception raised while logging an inner failure.
        Try
            Try
                ' Hiding first keeps the popup off screen while the modal dialog is open.
                Me.Visible = False
                Dim frmSe As IXRERIA.SelectCube.frmSelect = Nothing

                frmSe = New IXRERIA.SelectCube.frmSelect

                frmSe.ShowDialog()
                If frmSe.DialogResult = DialogResult.OK Then
                    ' SetName is read only on OK; both paths dispose the dialog.
                    Dim x = frmSe.SetName.ToString
                    frmSe.Dispose()
                    GC.Collect()
                Else
                    frmSe.Dispose()
                    GC.Collect()
                End If
            Catch ex As NullReferenceException
                MsgLogBox.MsgBox(ex, False)
            Catch ex As TypeLoadException
                MsgLogBox.MsgBox(ex, False)
            Catch ex As Exception
                MsgLogBox.MsgBox(ex, False)
            End Try
        Catch ex As Exception
        End Try


    End Sub

    Private Sub ButtonShowPivot_Click(sender As Object, e As EventArgs) Handles ButtonShowPivot.Click

        Try
            Me.Visible = False
            Dim frmSQ As IXRERIA.Measures.CreateMeasures.frmSelectMeasToPivot = New IXRERIA.Measures.CreateMeasures.frmSelectMeasToPivot
            Try
                With frmSQ
                    frmSQ.ShowDialog()
                End With
            Catch ex As Exception
                MsgLogBox.MsgBox(ex, False)
            Finally
                ' Finally disposes the dialog even when ShowDialog throws.
                frmSQ.Dispose()
                frmSQ = Nothing
            End Try
        Catch ex As Exception
            MsgLogBox.MsgBox(ex, False)
        End Try

    End Sub
End Class
