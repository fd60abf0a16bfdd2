' Checks and applies update scripts against the configured SQL Server database through one
' AutoScript instance, created in the constructor and disposed when the form closes. Each action
' first asks that instance whether the database is compatible, then calls SetDatabaseProps before
' LastScript, and only then reads FileProp to show the last script's name and dates. While scripts
' run, status text raised by AutoScriptStatus is shown in Panel1. When a check reports errors, an
' image appears, and double clicking it opens the script log in a report viewer.
Imports System.ComponentModel
Imports IXRERIA.Melvotix
Imports IXRERIA.Data.SqlServer
Imports IXRERIA.Data.SqlServer.CreateDB
Imports IXRERIA.ConClasslib
Imports IXRERIA.Lang.Language
Imports IXRERIA.Logs
Imports IXRERIA.Logs.Msg
Imports IXRERIA.Utilities

Namespace SqlServer
Public Class FrmChecScript

#Region "Declarations"

    Private WithEvents clCheck As AutoScript

#End Region

#Region "Form Events"

    Sub New()
        ' The license key is assigned before InitializeComponent so it is in place when the form's
        ' controls are built.
        Xceed.SmartUI.Licenser.LicenseKey = "YOUR-SMARTUI-LICENSE-KEY"
        InitializeComponent()
        ToolTip1.SetToolTip(PictureError, TXT("Please double click this image for look at errors", Nothing))

        ' Captions are translated after InitializeComponent, because the designer text is what TXT
        ' receives as its lookup key.
        Me.Text = TXT(Me.Text, Nothing)
        Label1.Text = TXT(Label1.Text, Nothing)
        Label2.Text = TXT(Label2.Text, Nothing)
        Label4.Text = TXT(Label4.Text, Nothing)
        Label7.Text = TXT(Label7.Text, Nothing)
        Lab9.Text = TXT(Lab9.Text, Nothing)

        LabServer.Text = Registration.SQLServerName
        LabDAtabase.Text = Registration.SQLDBName
        clCheck = New AutoScript
        With clCheck

            ' If the database is not compatible, the script labels keep their designer values and
            ' the user is only warned.
            If .chkCompatability Then
                .SetDatabaseProps()
                .LastScript()
                LabLastScript.Text = .FileProp.FileName
                LabCreatedDate.Text = .FileProp.CreateDate.ToString
                LaDate.Text = .FileProp.ModifiedFileDate.ToString
            Else
                MsgLogBox.MsgBox(TXT("No compatible database", Nothing) & vbCrLf & vbCrLf & TXT("Please Select another database", Nothing), MsgBoxStyle.Exclamation)
            End If

        End With

    End Sub

#End Region

#Region "Controls"

    Private Sub BtnRunScripts_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnRunScripts.Click
        Try
            Try
                ' The labels are refreshed and the success message is shown only when RunScript
                ' returns True.
                If RunScript() Then
                    With clCheck
                        If .chkCompatability Then
                            .SetDatabaseProps()

                            ' When LastScript returns False, the method exits here without the
                            ' success message, so FileProp is never read.
                            If Not .LastScript Then
                                Exit Sub
                            End If
                            LabLastScript.Text = .FileProp.FileName
                            LabCreatedDate.Text = .FileProp.CreateDate.ToString
                            LaDate.Text = .FileProp.ModifiedFileDate.ToString
                        Else
                            MsgLogBox.MsgBox(TXT("Not a recent Melvotix compatible database", Nothing) & vbCrLf & vbCrLf & TXT("Please Select another database", Nothing), MsgBoxStyle.Exclamation)
                            Exit Sub
                        End If
                    End With
                    MsgLogBox.MsgBox(TXT("Script Update Succesfully", Nothing))
                End If
            Catch ex As Exception
                MsgLogBox.MsgBox(ex, False)
            End Try
        Finally

        End Try
    End Sub

    Private Sub BtnChkScripts_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnChkScripts.Click
        Try
            Try
                Cursor = Cursors.WaitCursor
                With clCheck
                    If .chkCompatability Then
                        .SetDatabaseProps()

                        ' CheckScript(False) returning True means errors were found, so the image
                        ' offering the log is shown.
                        If .CheckScript(False) Then
                            PictureError.Visible = True
                        Else
                            PictureError.Visible = False
                        End If

                        ' Exit Sub still runs the outer Finally, so the cursor and the status
                        ' panel are reset on every path.
                        If Not .LastScript Then
                            Exit Sub
                        End If
                        LabLastScript.Text = .FileProp.FileName
                        LabCreatedDate.Text = .FileProp.CreateDate.ToString
                        LaDate.Text = .FileProp.ModifiedFileDate.ToString

                    Else
                        MsgLogBox.MsgBox(TXT("Not a recent Melvotix compatible database", Nothing) & vbCrLf & vbCrLf & TXT("Please Select another database", Nothing), MsgBoxStyle.Exclamation)
                    End If

                End With

            Catch ex As Exception
                MsgLogBox.MsgBox(ex, False)
            End Try
        Finally
            Cursor = Cursors.Default
            ' This clears the last status text left by AutoScriptStatus during the check.
            Panel1.Text = ""
        End Try
    End Sub

    Private Sub BtnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnClose.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub FrmChecScript_Closing(ByVal sender As Object, ByVal e As CancelEventArgs) Handles Me.Closing
        ' Setting the WithEvents field to Nothing also detaches the AutoScriptStatus handler.
        clCheck.Dispose()
        clCheck = Nothing
    End Sub

#End Region

#Region "Events from Base Class"

    Private Sub clCheck_AutoScriptStatus(ByVal strName As String) Handles clCheck.AutoScriptStatus
        ' This is raised by AutoScript while it works, so Panel1 shows its current step.
        Panel1.Text = strName
    End Sub
#End Region

#Region "Error Handle"
    Private Sub PictureError_DoubleClick(sender As System.Object, e As System.EventArgs) Handles PictureError.DoubleClick
        ' ScriptLog.txt sits directly under the registered log folder.
        Dim strMyLog As String = Registration.LogPath & System.IO.Path.DirectorySeparatorChar & "ScriptLog.txt"
        Try
            Dim frpt As frmReport
            Try
                ' If the log is missing, no report opens, but the error image is still hidden.
                If System.IO.File.Exists(strMyLog) Then
                    frpt = New frmReport("")
                    Try
                        With frpt
                            .LoadFiles(strMyLog)
                            .ShowDialog()
                        End With
                    Finally
                        ' The report is disposed in Finally, so it is released even if loading or
                        ' ShowDialog throws.
                        frpt.Dispose()
                    End Try
                    frpt = Nothing
                End If

                PictureError.Visible = False

            Catch ex As Exception
                MsgLogBox.MsgBox(ex.ToString)
            End Try

            ' ErrorFound is reset even when the inner Catch has already reported an exception.
            MsgLogBox.ErrorFound = False
        Catch ex As Exception
            MsgLogBox.MsgBox(ex, False)
        End Try
    End Sub

#End Region

End Class
End Namespace
