' Serves as a small popup menu of database tasks, where each button hides the popup and then
' either runs a routine or opens a modal dialog. Dialogs are created per click and disposed when
' they close, and any exception is routed to MsgLogBox.MsgBox instead of escaping the event
' handler. The form opens compact, showing only the rows that fit in three button heights. The
' Advanced button enlarges it to reveal the remaining buttons. F1 opens a fixed help topic.
Imports IXRERIA.MelvoTix.Data.SqlServer.conMelvoTix4Globals

Imports IXRERIA.Logs.Msg
Imports IXRERIA.Data.SqlServer
Imports IXRERIA.Utilities
Imports IXRERIA.UI
Public Partial Class frmPopupDataBase

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.Height = ButtonAdvanced.Height * 3

    End Sub

    Private Sub GradientButtonSelectDB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSelectDB.Click
        Try

            ' The popup is hidden before the connection choice runs, and no handler here shows it
            ' again afterwards.
            Me.Visible = False

            ChooseConnection()

        Catch ex As Exception
            MsgLogBox.MsgBox(ex, False)
        Finally
        End Try

    End Sub

    Private Sub ButtonCreateDataBase_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonCreateDataBase.Click
        Try
            Me.Visible = False
            ' The creation routine is called directly with no dialog of its own here, so nothing
            ' needs disposing afterwards.
            CreateDB.CreateDB_ADO()
        Catch ex As Exception
            MsgLogBox.MsgBox(ex, False)
        Finally
        End Try
    End Sub

    Private Sub ButtonSetWorkFolder_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonSetWorkFolder.Click
        Try
            Dim form As frmWorkFiles
            ' The inner Try covers creating and showing the dialog, while its Finally disposes
            ' whatever was created. The outer Try catches anything thrown by that cleanup.
            Try
                Me.Visible = False
                form = New frmWorkFiles()
                form.ShowDialog()
            Catch ex As Exception
                MsgLogBox.MsgBox(ex, False)
            Finally
                ' The check matters because the constructor may throw before form is assigned.
                If form IsNot Nothing Then form.Dispose()
                form = Nothing
            End Try
        Catch ex As Exception
            MsgLogBox.MsgBox(ex, False)
        End Try
    End Sub

    Private Sub ButtonExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub

    Private Sub ButtonAdvanced_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonAdvanced.Click
        Me.ButtonAdvanced.Visible = False
        ' Grows the form to eleven button heights so the hidden buttons show. With a 30-pixel
        ' button that is 330 pixels. Hiding the Advanced button first keeps it from being clicked
        ' again.
        Me.Height = Me.ButtonAdvanced.Height * 11
        For Each c As Control In Me.Controls
            ' Each control is handled in its own Try so that one failure does not stop tab stops
            ' being enabled on the rest.
            Try
                c.TabStop = True
            Catch ex As Exception
                'nothing to do
            End Try
        Next
    End Sub

    Private Sub ButtonShowTables_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonShowTables.Click
        Try
            ' Follows the same create, show modally and dispose pattern as the work-folder
            ' handler, here for the table grid.
            Dim gridForm As Data.frmGrid
            Try
                Me.Visible = False
                gridForm = New Data.frmGrid()
                gridForm.ShowDialog()
            Catch ex As Exception
                MsgLogBox.MsgBox(ex, False)
            Finally
                If gridForm IsNot Nothing Then gridForm.Dispose()
                gridForm = Nothing
            End Try
        Catch ex As Exception
            MsgLogBox.MsgBox(ex, False)
        End Try
    End Sub

    Private Sub ButtonTimeOut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonTimeOut.Click
        Try
            Me.Visible = False
            ' The dialog opened here sets connection settings, despite the button's name.
            Dim connectionSettingForm As IXRERIA.Data.frmConnectionSetting
            Try
                connectionSettingForm = New IXRERIA.Data.frmConnectionSetting()
                connectionSettingForm.ShowDialog()
            Catch ex As Exception
                MsgLogBox.MsgBox(ex, False)
            Finally
                If connectionSettingForm IsNot Nothing Then connectionSettingForm.Dispose()
                connectionSettingForm = Nothing
            End Try
        Catch ex As Exception
            MsgLogBox.MsgBox(ex, False)
        End Try
    End Sub

    Private Sub ButtonDetach_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonDetach.Click
        Try
            Me.Visible = False
            ' Using disposes the maintenance dialog when the block ends, even if ShowDialog
            ' throws.
            Using Form As New frmMantenaince()
                Form.ShowDialog()
            End Using
        Catch ex As Exception
            MsgLogBox.MsgBox(ex, False)
        Finally
        End Try
    End Sub

    Private Sub ButtonBackup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonBackup.Click
        Dim backupForm As IXRERIA.Data.frmBackup
        Try
            Me.Visible = False
            backupForm = New IXRERIA.Data.frmBackup()
            ' The dialog result is compared against OK, but neither outcome triggers further
            ' action in this handler.
            If backupForm.ShowDialog() = System.Windows.Forms.DialogResult.OK Then

            End If
        Catch ex As Exception
            MsgLogBox.MsgBox(ex, False)
        Finally
            If backupForm IsNot Nothing Then backupForm.Dispose()
            backupForm = Nothing
        End Try
    End Sub

    Private Sub ButtonCopyRename_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCopyRename.Click
        Try
            Dim FrmRenameCopy As IXRERIA.Data.FrmCopyAndRename = Nothing
            Try
                Me.Visible = False
                FrmRenameCopy = New IXRERIA.Data.FrmCopyAndRename()
                If FrmRenameCopy.ShowDialog() = System.Windows.Forms.DialogResult.OK Then

                End If
            Catch ex As Exception
                MsgLogBox.MsgBox(ex, False)
            Finally
                ' Disposes the copy-and-rename dialog and then forces a garbage collection. The
                ' outer Catch swallows anything thrown here without reporting it.
                FrmRenameCopy.Dispose()
                GC.Collect()
            End Try
        Catch ex As Exception

        End Try
    End Sub

    Private Sub ButtonCheckScripts_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCheckScripts.Click

        ' Hidden before the Try, so the popup stays hidden even if the script-check dialog fails
        ' to open.
        Me.Visible = False
        Dim checkScriptForm As FrmChecScript = Nothing
        Try
            checkScriptForm = New FrmChecScript()
            checkScriptForm.ShowDialog()
        Catch ex As Exception
            MsgLogBox.MsgBox(ex, False)
        Finally
            If checkScriptForm IsNot Nothing Then checkScriptForm.Dispose()
            checkScriptForm = Nothing
        End Try

    End Sub

    Private Sub frmPopupDataBase_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F1 Then
            ' Looks up the help file through the form's help provider namespace and opens the
            ' named topic.
            Help.ShowHelp(Me, HelpProv.HelpNamespace, HelpNavigator.Topic, "Main1201.htm")
        End If
    End Sub

    Private Sub BtnStartMelvotix_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnStartMelvotix.Click
        Dim startForm As IXRERIA.Data.frmStartMelvotix
        Try
            Me.Visible = False
            startForm = New IXRERIA.Data.frmStartMelvotix()
            With startForm
                .ShowDialog()
                If .DialogResult = System.Windows.Forms.DialogResult.OK Then
                Else
                    ' Exit Sub still runs the Finally block, so the start dialog is disposed on
                    ' both the OK and the non-OK path.
                    Exit Sub
                End If
            End With
        Catch ex As Exception
            MsgLogBox.MsgBox(ex, False)
        Finally
            If startForm IsNot Nothing Then startForm.Dispose()
            startForm = Nothing
        End Try
    End Sub

    Private Sub BtnRecovery_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnRecovery.Click
        Me.Visible = False
        Dim advancedSettingsForm As IXRERIA.Data.frmAdvDbSettings = Nothing
        Try
            ' The recovery button opens the advanced database settings dialog, using the same
            ' dispose-in-Finally pattern.
            advancedSettingsForm = New IXRERIA.Data.frmAdvDbSettings
            advancedSettingsForm.ShowDialog()
        Catch ex As Exception
            MsgLogBox.MsgBox(ex, False)
        Finally
            If advancedSettingsForm IsNot Nothing Then advancedSettingsForm.Dispose()
            advancedSettingsForm = Nothing
        End Try

    End Sub
End Class
