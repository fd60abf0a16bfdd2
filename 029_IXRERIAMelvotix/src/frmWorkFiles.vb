' Lets the user view and edit the work, log and local temp folders, the two server-side temp paths
' and the bulk-insert switch, all held in Registration. The fields are filled from Registration on
' load and written back only by SaveChanges, except the work-folder button, which stores its
' choice at once. Every text box and the check box clear the Saved flag when they change, and
' closing while Saved is False offers to save. SaveChanges first proves each local folder
' writable, then blanks any server temp path that turns out to be the local temp folder, and only
' then stores the values.
Imports IXRERIA.NetWork
Imports IXRERIA.LANG
Imports IXRERIA.Logs.Msg

Public Class frmWorkFiles
    ''' <summary>
    ''' True only after a successful load or save; any edit sets it False. It starts False, so a
    ''' load that fails also counts as unsaved.
    ''' </summary>
    Dim Saved As Boolean
    Private Sub frmWorkFiles_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If Not Me.Saved Then
            If MsgLogBox.MsgBox(Language.ModLang.TXT("Save changes"), MsgBoxStyle.YesNo) = Windows.Forms.DialogResult.Yes Then
                SaveChanges()
                ' SaveChanges leaves Saved False when a write test fails or an exception is
                ' raised, so closing is cancelled and the user can correct the path. Answering No
                ' closes without storing anything.
                If Not Me.Saved Then
                    e.Cancel = True
                End If
            Else

            End If
        End If
    End Sub

    Private Sub frmWorkFiles_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try

            Me.Text += " " & Registration.SQLServerName & " " & Registration.SQLDBName
            IniForm()
            ' Filling the controls in IniForm fires their change handlers, which clear Saved, so
            ' it must be reset after IniForm and not before it.
            Me.Saved = True
        Catch ex As Exception
            MsgLogBox.MsgBox(ex)
        End Try
    End Sub
    Private Sub IniForm()
        TextBoxWorkDir.Text = Registration.WorkPath
        TextBoxLogs.Text = Registration.LogPath
        TextBoxTemps.Text = Registration.TempPath
        TextBoxTempServer.Text = Registration.TempPathToServer
        TextBoxPathseenfromServer.Text = Registration.TempPathFromServer
        ' A server path equal to the local temp folder, ignoring case, is shown blank. For
        ' example, "C:\Temp" against "c:\temp" compares as 0, so the box is cleared.
        If String.Compare(TextBoxTemps.Text, TextBoxTempServer.Text, True) = 0 Then
            TextBoxTempServer.Text = ""
        End If
        If String.Compare(TextBoxTemps.Text, TextBoxPathseenfromServer.Text, True) = 0 Then
            TextBoxPathseenfromServer.Text = ""
        End If
        CheckBoxUseBulkInsert.Checked = Registration.UseBulkInsert
        ' Visibility is set here directly because CheckedChanged fires only when the value
        ' actually changes, which may not happen on load.
        TogleAdvancedBulkInsertControls(CheckBoxUseBulkInsert.Checked)

    End Sub
    Private Sub GradientButtonWorkDir_Click(sender As Object, e As EventArgs) Handles GradientButtonWorkDir.Click
        Try
            Try

                ' Unlike the other folder buttons, this one writes the choice to Registration
                ' immediately. The text box is then refilled from Registration, so a cancelled
                ' dialog leaves it showing the stored path.
                Dim workDir As String = Registration.WorkPath
                Dim fbd As New FolderBrowserDialog
                With fbd
                    ' An existing folder is preselected; otherwise browsing starts at My Computer.
                    If IO.Directory.Exists(workDir) Then
                        .SelectedPath = workDir
                    Else
                        .RootFolder = Environment.SpecialFolder.MyComputer
                    End If
                    .ShowNewFolderButton = False
                    If .ShowDialog = Windows.Forms.DialogResult.OK Then
                        workDir = .SelectedPath
                        Registration.WorkPath = workDir
                    End If
                End With

                TextBoxWorkDir.Text = Registration.WorkPath
            Catch ex As Exception
                MsgLogBox.MsgBox(ex)
            Finally

            End Try
        Catch ex As Exception
            MsgLogBox.MsgBox(ex)
        Finally

        End Try
    End Sub
    Private Sub GradientButtonTempDirServer_Click(sender As Object, e As EventArgs) Handles GradientButtonTempDirServer.Click
        Try

            ' This shares FolderBrowserDialog1 with the log and temp buttons, so RootFolder and
            ' SelectedPath are set again on each use.
            Dim fbd As FolderBrowserDialog = FolderBrowserDialog1
            With fbd
                .RootFolder = Environment.SpecialFolder.MyComputer
                .SelectedPath = Registration.TempPathToServer
                .ShowNewFolderButton = True
                If .ShowDialog = Windows.Forms.DialogResult.OK Then
                    TextBoxTempServer.Text = .SelectedPath
                    ' This comparison ignores case, like the one in IniForm.
                    If String.Compare(TextBoxTemps.Text, TextBoxTempServer.Text, True) <> 0 Then
                        Dim uncResolver As New UNC
                        Dim sUniversalName As String = ""
                        Dim sUser As String = ""
                        Dim sPassword As String = ""
                        ' On success, both server boxes receive the universal name. On failure,
                        ' the chosen path stays in TextBoxTempServer and the path-seen-from-server
                        ' box keeps its old text.
                        If uncResolver.GetUniversalName(TextBoxTempServer.Text, sUniversalName, sUser, sPassword) Then
                            TextBoxTempServer.Text = sUniversalName
                            TextBoxPathseenfromServer.Text = sUniversalName
                        End If
                        uncResolver = Nothing
                    Else

                        ' Choosing the local temp folder itself is refused, and both server fields
                        ' are emptied.
                        MsgLogBox.MsgBox(Language.ModLang.TXT("Same directory as Temporary File location"), MsgBoxStyle.Information)

                        TextBoxTempServer.Text = ""
                        TextBoxPathseenfromServer.Text = ""
                    End If

                End If
            End With
        Catch ex As Exception
            MsgLogBox.MsgBox(ex)
        End Try

    End Sub


    Private Sub GradientButtonLogs_Click(sender As Object, e As EventArgs) Handles GradientButtonLogs.Click
        Try
            Dim fbd As FolderBrowserDialog = FolderBrowserDialog1
            With fbd
                .RootFolder = Environment.SpecialFolder.MyComputer
                .SelectedPath = Registration.LogPath
                .ShowNewFolderButton = True
                If .ShowDialog = Windows.Forms.DialogResult.OK Then
                    TextBoxLogs.Text = .SelectedPath
                End If
            End With
        Catch ex As Exception
            MsgLogBox.MsgBox(ex)
        End Try
    End Sub

    Private Sub GradientButtonTempDir_Click(sender As Object, e As EventArgs) Handles GradientButtonTempDir.Click
        Try
            Dim fbd As FolderBrowserDialog = FolderBrowserDialog1
            With fbd
                .RootFolder = Environment.SpecialFolder.MyComputer
                .SelectedPath = Registration.TempPath
                .ShowNewFolderButton = True
                If .ShowDialog = Windows.Forms.DialogResult.OK Then
                    TextBoxTemps.Text = .SelectedPath
                End If

                Saved = False
            End With
        Catch ex As Exception
            MsgLogBox.MsgBox(ex)
        End Try
    End Sub

    Private Sub GradientButtonSave_Click(sender As Object, e As EventArgs) Handles GradientButtonSave.Click
        SaveChanges()
    End Sub
    ''' <summary>
    ''' Stores the paths shown once the work, log and temp folders pass the write test; a server temp
    ''' path that is the local temp folder is dropped first. Saved is set only when all is stored.
    ''' </summary>
    Private Sub SaveChanges()
        Try
            ' AndAlso stops at the first folder that fails, so only that folder's messages appear
            ' and nothing is stored. Missing folders are created by the test itself.
            If Not (PathHasWriteRights(TextBoxWorkDir.Text) AndAlso PathHasWriteRights(TextBoxLogs.Text) AndAlso PathHasWriteRights(TextBoxTemps.Text)) Then Exit Sub
            ' This runs before the assignments so that a server path found to be the local temp
            ' folder is stored blank. Server paths are never passed to PathHasWriteRights; a
            ' server folder that cannot be written is blanked here instead.
            CancelServerDirIfSameLikeTempDir()
            Registration.WorkPath = TextBoxWorkDir.Text
            Registration.LogPath = TextBoxLogs.Text
            Registration.TempPath = TextBoxTemps.Text
            Registration.TempPathToServer = TextBoxTempServer.Text
            Registration.TempPathFromServer = TextBoxPathseenfromServer.Text
            ' Server paths are stored even when bulk insert is off and their controls are hidden.
            Registration.UseBulkInsert = CheckBoxUseBulkInsert.Checked
            Saved = True
        Catch ex As Exception
            MsgLogBox.MsgBox(ex)
        End Try
    End Sub

    Private Function PathHasWriteRights(Path As String) As Boolean
        Dim myFile As IO.StreamWriter = Nothing
        Try
            ' Creating the folder, writing delme.txt and deleting it must all succeed. Any
            ' exception in these steps shows three messages (the exception, a warning and the
            ' path) and returns False.
            If Not IO.Directory.Exists(Path) Then
                IO.Directory.CreateDirectory(Path)
            End If
            myFile = New IO.StreamWriter(Path & "\" & "delme.txt")
            myFile.WriteLine("Test")
            myFile.Close()
            IO.File.Delete(Path & "\" & "delme.txt")
            Return True
        Catch ex As Exception
            MsgLogBox.MsgBox(ex)
            MsgLogBox.MsgBox(Language.ModLang.TXT("Unsufficient user right found"), MsgBoxStyle.Exclamation)
            MsgLogBox.MsgBox(Language.ModLang.TXT("Apply read\write permissions for ") & Path, MsgBoxStyle.Exclamation)
            Return False
        Finally
            Try
                ' myFile is still Nothing if the writer was never created. The inner Try absorbs
                ' any error from Dispose so it cannot replace the return value.
                myFile.Dispose()
            Catch ex2 As Exception

            End Try

        End Try
    End Function
    ''' <summary>
    ''' Tells whether the server temp path and the local temp path reach the same folder under
    ''' different names, by writing a marker through the server path and looking for it through the
    ''' local path. For example, with local "C:\Data\Tmp" and server "\\host\tmp" shared from that
    ''' folder, the marker written to "\\host\tmp\delmecf.txt" appears as "C:\Data\Tmp\delmecf.txt",
    ''' so both server fields are blanked.
    ''' </summary>
    Private Sub CancelServerDirIfSameLikeTempDir()
        Dim myFileTempDir As IO.StreamWriter = Nothing
        ' Errors outside the inner write, such as a failed delete, are swallowed by the outer
        ' Catch. The fields keep whatever values they hold at that point, and SaveChanges carries
        ' on.
        Try
            If Not String.IsNullOrEmpty(TextBoxTempServer.Text) Then
                ' Leftover markers from an earlier run are removed first so that an old local file
                ' cannot fake a match.
                If IO.File.Exists(TextBoxTemps.Text & "\" & "delmecf.txt") Then
                    IO.File.Delete(TextBoxTemps.Text & "\" & "delmecf.txt")
                End If
                If IO.File.Exists(TextBoxTempServer.Text & "\" & "delmecf.txt") Then
                    IO.File.Delete(TextBoxTempServer.Text & "\" & "delmecf.txt")
                End If

                Try


                    myFileTempDir = New IO.StreamWriter(TextBoxTempServer.Text & "\" & "delmecf.txt")
                    myFileTempDir.WriteLine("CancelServerDirIfSameLikeTempDir")

                    myFileTempDir.Close()
                    myFileTempDir = Nothing

                Catch ex As Exception
                    ' A server folder that cannot be written to is treated as unusable, and both
                    ' server fields are cleared.
                    TextBoxTempServer.Text = ""
                    TextBoxPathseenfromServer.Text = ""
                Finally
                    ' The marker is visible through the local path, so the two folders are the
                    ' same; it is deleted through the local path.
                    If IO.File.Exists(TextBoxTemps.Text & "\" & "delmecf.txt") Then


                        TextBoxTempServer.Text = ""
                        TextBoxPathseenfromServer.Text = ""
                        IO.File.Delete(TextBoxTemps.Text & "\" & "delmecf.txt")


                    ElseIf Not String.IsNullOrEmpty(TextBoxTempServer.Text) Then
                        ' The folders differ, so the marker is removed from the server folder.
                        IO.File.Delete(TextBoxTempServer.Text & "\" & "delmecf.txt")
                    End If

                End Try

            End If

        Catch ex As Exception

        End Try

    End Sub

    Private Sub GradientButtonDefaults_Click(sender As Object, e As EventArgs) Handles GradientButtonDefaults.Click
        Try
            ' Defaults keep the currently registered work directory. Logs and temp move under
            ' ApplicationData\IXRERIA\Melvotix17.
            TextBoxWorkDir.Text = Registration.WorkPath
            TextBoxLogs.Text = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\IXRERIA\Melvotix17\Log"
            TextBoxTemps.Text = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\IXRERIA\Melvotix17\Temp"
            TextBoxTempServer.Text = ""
            TextBoxPathseenfromServer.Text = ""
            ' Defaults only fill the controls; nothing reaches Registration until Save is pressed.
            CheckBoxUseBulkInsert.Checked = True
            TogleAdvancedBulkInsertControls(True)

        Catch ex As Exception
            MsgLogBox.MsgBox(ex)
        End Try
    End Sub


    Private Sub TextBoxLogs_TextChanged(sender As Object, e As EventArgs) Handles TextBoxLogs.TextChanged
        Saved = False
    End Sub

    Private Sub TextBoxTemps_TextChanged(sender As Object, e As EventArgs) Handles TextBoxTemps.TextChanged
        Saved = False
    End Sub

    Private Sub TextBoxTempServer_TextChanged(sender As Object, e As EventArgs) Handles TextBoxTempServer.TextChanged
        Saved = False
    End Sub

    Private Sub TextBoxPathseenfromServer_TextChanged(sender As Object, e As EventArgs) Handles TextBoxPathseenfromServer.TextChanged
        Saved = False
        ' Any non-empty value shows a reminder icon beside the box, and setting an empty message
        ' removes the icon.
        If Len(TextBoxPathseenfromServer.Text) > 0 Then
            Dim ErrorMsg As String = Language.ModLang.TXT("Make sure that this directory is correct as seen from the server and has write rights")
            ErrorProvider1.SetError(TextBoxPathseenfromServer, ErrorMsg)
        Else
            ErrorProvider1.SetError(TextBoxPathseenfromServer, "")
        End If
    End Sub

    Private Sub TextBoxWorkDir_TextChanged(sender As Object, e As EventArgs) Handles TextBoxWorkDir.TextChanged
        Saved = False
    End Sub

    Private Sub CheckBoxUseBulkInsert_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxUseBulkInsert.CheckedChanged
        Me.Saved = False
        If Me.CheckBoxUseBulkInsert.Checked Then
            TogleAdvancedBulkInsertControls(True)
        Else
            TogleAdvancedBulkInsertControls(False)
        End If
    End Sub
    Private Sub TogleAdvancedBulkInsertControls(Value As Boolean)
        ' Hiding these controls keeps their text, which SaveChanges still stores.
        TextBoxPathseenfromServer.Visible = Value
        TextBoxTempServer.Visible = Value
        LabelTempDataServer.Visible = Value
        LabelPathSeenFromServer.Visible = Value
        Me.GradientButtonTempDirServer.Visible = Value

    End Sub

    Private Sub btnOpenWD_Click(sender As Object, e As EventArgs) Handles btnOpenWD.Click
        Try
            ' This opens the stored Registration path, not the text box contents, so unsaved edits
            ' are not reflected.
            Process.Start("explorer.exe", $"/n, /e, {Registration.WorkPath}")
        Catch ex As Exception
            MsgLogBox.MsgBox(ex)
        End Try
    End Sub

    Private Sub btnOpenLogs_Click(sender As Object, e As EventArgs) Handles btnOpenLogs.Click
        Try
            ' This uses the stored log path, so a folder picked but not yet saved is not the one
            ' opened.
            Process.Start("explorer.exe", $"/n, /e, {Registration.LogPath}")
        Catch ex As Exception
            MsgLogBox.MsgBox(ex)
        End Try
    End Sub

    Private Sub btnOpenTemp_Click(sender As Object, e As EventArgs) Handles btnOpenTemp.Click
        Try
            ' This uses the stored temp path, so a folder picked but not yet saved is not the one
            ' opened.
            Process.Start("explorer.exe", $"/n, /e, {Registration.TempPath}")
        Catch ex As Exception
            MsgLogBox.MsgBox(ex)
        End Try
    End Sub
End Class
