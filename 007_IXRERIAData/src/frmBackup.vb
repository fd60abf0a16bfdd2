' A dialog that backs up, shrinks or restores the configured SQL Server database and stores the
' backup folder and copy count in the shared registration settings. Each action button creates a
' ClDbUtilities for the configured server and database in the clBack field and calls it
' synchronously. Its Info events write progress to the status panel, and the field is cleared when
' the call returns. A return of 0 counts as success. The backup radio button switches between the
' backup and restore control sets, and the TextChanged handlers enable the restore button only
' once its inputs are filled.
Option Compare Text

Imports System.Data
Imports System.Data.SqlClient
Imports System.IO
Imports IXRERIA.Logs.Msg
Imports IXRERIA.LANG.Language

Public Class frmBackup
    ''' <summary>
    ''' Declared WithEvents so clBack_Info receives progress while an operation runs; it holds an
    ''' instance only for the duration of one button handler.
    ''' </summary>
    Private WithEvents clBack As ClDbUtilities
    ''' <summary>
    ''' Shared by the restore file picker and the work folder picker: whichever runs last decides
    ''' the value, and the work folder picker uses it as the dialog's starting folder.
    ''' </summary>
    Private BackFile As String

    Public Sub New()
        MyBase.New()

        ' Assigned before InitializeComponent so the key is in place before the designer code
        ' creates the form's controls.
        Xceed.SmartUI.Licenser.LicenseKey = "XXXXX-XXXXX-XXXXX-XXXX"
        InitializeComponent()
        BackFile = ""
        ' Each caption is passed to ModLang.TXT as its own lookup key, so the translated text
        ' replaces the designer text in place.
        Me.Text = ModLang.TXT(Me.Text, Nothing)


        LabelName.Text = ModLang.TXT(LabelName.Text, Nothing)
        LabelBackupNumbers.Text = ModLang.TXT(LabelBackupNumbers.Text, Nothing)
        RadioBackup.Text = ModLang.TXT(RadioBackup.Text, Nothing)
        RadioRestore.Text = ModLang.TXT(RadioRestore.Text, Nothing)
        LabelServer.Text = IXRERIA.Melvotix.Registration.SQLServerName
    End Sub

    ''' <summary>
    ''' Keeps the copy count between 0 and 5: anything non-numeric or out of range becomes 5. For
    ''' example, typing 12 resets it to 5, and so does a lone minus sign, which is not numeric. The
    ''' reassignment raises this event again, but 5 passes on that second pass, so it does not loop.
    ''' Empty text is left alone.
    ''' </summary>
    Private Sub TxtQty_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtQty.TextChanged
        If TxtQty.Text.Length > 0 Then
            If Not IsNumeric(TxtQty.Text) Then
                TxtQty.Text = 5
            Else
                ' The text is compared with numbers, so Visual Basic converts it to a number first
                ' rather than comparing it as a string.
                If TxtQty.Text < 0 Or TxtQty.Text > 5 Then TxtQty.Text = 5
            End If
        End If
    End Sub



    Private Sub BtnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCancel.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel

    End Sub

    Private Sub BtnRun_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnRun.Click
        clBack = New ClDbUtilities(IXRERIA.Melvotix.Registration.SQLServerName, IXRERIA.Melvotix.Registration.SQLDBName)
        Me.Cursor = Cursors.WaitCursor
        ' BackUp runs on the UI thread, so the wait cursor and the refreshes in clBack_Info are
        ' the only feedback until it returns.
        If clBack.BackUp() = 0 Then
            MsgBox(ModLang.TXT("Finished", Nothing))
        Else
            MsgBox(ModLang.TXT("Failed", Nothing))
        End If
        Me.Cursor = Cursors.Default
        clBack = Nothing

    End Sub

    Private Sub ButtonPath_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonPath.Click
        With FolderBrowserDialog1
            .SelectedPath = IXRERIA.Melvotix.Registration.BackUPPath
            .RootFolder = System.Environment.SpecialFolder.MyComputer
            .ShowNewFolderButton = True
            ' The dialog result is not checked. A cancelled dialog keeps the preset SelectedPath,
            ' so the text box then shows the stored path.
            .ShowDialog()
            TxtPath.Text = .SelectedPath
        End With


    End Sub

    Private Sub ButtonSaveNumber_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSaveNumber.Click
        Try
            ' The path is saved before the number is converted. If CInt fails on empty text, the
            ' path is already stored and only the count is left unchanged.
            IXRERIA.Melvotix.Registration.BackUPPath = TxtPath.Text
            IXRERIA.Melvotix.Registration.BackUPNumber = CInt(TxtQty.Text)
        Catch ex As Exception
            MsgBox(ex, False)
        End Try
    End Sub


    Private Sub frmBackup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Try


            ' On first use, the BackUp folder under the work path is created and becomes the
            ' stored backup path.
            If IXRERIA.Melvotix.Registration.BackUPPath Is Nothing Then
                If Not Directory.Exists(IXRERIA.Melvotix.Registration.WorkPath & "\BackUp") Then
                    Directory.CreateDirectory(IXRERIA.Melvotix.Registration.WorkPath & "\BackUp")
                End If
                IXRERIA.Melvotix.Registration.BackUPPath = IXRERIA.Melvotix.Registration.WorkPath & "\BackUp"
            End If
            TxtPath.Text = IXRERIA.Melvotix.Registration.BackUPPath
            ' Comparing with Nothing tests against the type's default value, so for a numeric
            ' setting a stored 0 is treated as unset and replaced by 5.
            If IXRERIA.Melvotix.Registration.BackUPNumber = Nothing Then
                IXRERIA.Melvotix.Registration.BackUPNumber = 5
                TxtQty.Text = 5
            Else
                TxtQty.Text = IXRERIA.Melvotix.Registration.BackUPNumber
            End If
            Me.Visible = True
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    Private Sub clBack_Info(ByVal Info As String) Handles clBack.Info
        Panel1.Text = Info
        ' The panel and the form are repainted explicitly because the operation that raises this
        ' event keeps the UI thread busy.
        Panel1.Refresh()
        Me.Refresh()
    End Sub

    Private Sub ButtonShrink_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonShrink.Click
        clBack = New ClDbUtilities(IXRERIA.Melvotix.Registration.SQLServerName, IXRERIA.Melvotix.Registration.SQLDBName)
        Me.Cursor = Cursors.WaitCursor
        If clBack.ShrinkDB(IXRERIA.Melvotix.Registration.SQLDBName) = 0 Then
            MsgBox(ModLang.TXT("Finished", Nothing))
        Else
            MsgBox(ModLang.TXT("Failed", Nothing))
        End If
        Me.Cursor = Cursors.Default
        clBack = Nothing

    End Sub


    Private Sub TxtRestore_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtRestore.TextChanged
        If Trim(TxtRestore.Text).Length = 0 Or
           Trim(TxtWorkFolder.Text).Length = 0 Then
            BtnRestore.Enabled = False
        Else
            BtnRestore.Enabled = True
        End If
        If TxtRestore.Text.Length > 0 Then
            Try

                ' Only flags the error icon; a file without the .bak extension can still be
                ' restored.
                If Not TxtRestore.Text.ToLower.EndsWith(".bak") Then
                    ErrorProvider1.SetError(TxtRestore, "Invalid Backup File")
                Else
                    ErrorProvider1.SetError(TxtRestore, "")
                End If
            Catch ex As Exception

            End Try

        End If
    End Sub

    Private Sub TxtName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtName.TextChanged
        If TxtRestore.Text.Length > 0 And
                    TxtName.Text.Length > 0 Then
            BtnRestore.Enabled = True
        Else
            BtnRestore.Enabled = False
        End If
    End Sub

    Private Sub BtnSelREstore_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSelREstore.Click
        Dim filepath_file As String
        ' Uses the master connection string and runs sp_helpfile, taking the trimmed text of the
        ' third column of the first row returned.
        Dim Con As New SqlClient.SqlConnection(IXRERIA.Melvotix.Registration.SqlMasterConstr(IXRERIA.Melvotix.Registration.TimeOut.Normal))
        Dim dr As SqlDataReader
        Dim cmd As New SqlCommand
        Try
            Try
                If Not Con.State = ConnectionState.Open Then Con.Open()
                With cmd
                    .Connection = Con
                    .CommandType = CommandType.StoredProcedure
                    .CommandText = "sp_helpfile"
                    dr = .ExecuteReader
                End With
                dr.Read()
                filepath_file = Trim(dr.GetString(2))
            Catch ex As Exception
                MsgBox(ex, False)
            End Try
        Finally
            If Con.State <> ConnectionState.Closed Then
                Con.Close()
            End If
            Con.Dispose()
        End Try

        With OpenFileDialog1
            .RestoreDirectory = False
            .InitialDirectory = IXRERIA.Melvotix.Registration.BackUPPath
            .Filter = "Data Files|*.bak"
            .FilterIndex = 1
            .CheckFileExists = True
            .Multiselect = False
            ' On OK, setting TxtRestore and then TxtName raises both TextChanged handlers in that
            ' order, so TxtName_TextChanged decides the final state of the restore button.
            If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                TxtRestore.Text = .FileName
                BackFile = .FileName
                Dim Fi As New FileInfo(.FileName)
                TxtName.Text = Fi.Name
                ' Derives the database name from the file name. For example, Shop_Data.bak becomes
                ' Shop after the first Replace, and Shop.bak becomes Shop after the second.
                TxtName.Text = Replace(TxtName.Text, "_Data.bak", "")
                TxtName.Text = Replace(TxtName.Text, ".bak", "")
            Else
                Exit Sub
            End If
        End With
    End Sub

    Private Sub BtnRestore_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnRestore.Click
        Dim Fi As FileInfo
        If TxtWorkFolder.Text.Length = 0 Or
            TxtRestore.Text.Length = 0 Then
            MsgBox("Please Complete your Settings")
            Exit Sub
        End If
        ' The restore only goes ahead when the confirmation box returns Yes.
        If MsgBox("Are you Sure?", MsgBoxStyle.YesNo) <> DialogResult.Yes Then Exit Sub
        Fi = New FileInfo(TxtRestore.Text)
        ' The name is derived again from the file path here, so any manual edit to TxtName is
        ' overwritten before the restore.
        TxtName.Text = Fi.Name
        TxtName.Text = Replace(TxtName.Text, "_Data.bak", "")
        TxtName.Text = Replace(TxtName.Text, ".bak", "")
        clBack = New ClDbUtilities(IXRERIA.Melvotix.Registration.SQLServerName, IXRERIA.Melvotix.Registration.SQLDBName)
        Me.Cursor = Cursors.WaitCursor
        ' Arguments are the backup file, the database name derived from it, and the chosen work
        ' folder.
        If clBack.RestoreDatabase(TxtRestore.Text, TxtName.Text, TxtWorkFolder.Text) = 0 Then

            ' OK closes the form when it is shown as a dialog. None keeps it open so the user can
            ' retry.
            Me.DialogResult = DialogResult.OK
        Else
            Me.DialogResult = DialogResult.None
            MsgBox(ModLang.TXT("Failed", Nothing))
        End If
        Me.Cursor = Cursors.Default

        clBack = Nothing
    End Sub

    Private Sub BtnWorkFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnWorkFolder.Click
        Try
            Dim Con As New SqlClient.SqlConnection(IXRERIA.Melvotix.Registration.SqlMasterConstr(IXRERIA.Melvotix.Registration.TimeOut.Normal))
            Dim dr As SqlDataReader
            Dim cmd As New SqlCommand

            Try

                Try
                    If Not Con.State = ConnectionState.Open Then Con.Open()
                    With cmd
                        .Connection = Con
                        .CommandType = CommandType.StoredProcedure
                        .CommandText = "sp_helpfile"
                        dr = .ExecuteReader
                    End With
                    dr.Read()
                    ' Stores the file path reported by sp_helpfile in BackFile, replacing any
                    ' backup file chosen earlier.
                    BackFile = Trim(dr.GetString(2))
                Catch ex As Exception
                    MsgBox(ex, False)
                End Try
            Finally
                If Con.State <> ConnectionState.Closed Then
                    Con.Close()
                End If
                Con.Dispose()
            End Try
            With FolderBrowserDialog1
                Dim file As New FileInfo(BackFile)
                ' The folder dialog opens in that file's directory only when the file exists;
                ' otherwise it keeps its previous selection.
                If file.Exists Then
                    .SelectedPath = file.Directory.ToString
                End If
                .ShowNewFolderButton = True
                .ShowDialog()
                TxtWorkFolder.Text = .SelectedPath
                file = Nothing
            End With
        Catch ex As Exception
            MsgBox(ex, False)
        End Try
    End Sub

    Private Sub RadioBackup_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioBackup.CheckedChanged
        ' Checking the restore option clears this button when both share a container, which raises
        ' this handler and runs the restore branch.
        If RadioBackup.Checked Then
            BtnRestore.Visible = False
            LabelName.Visible = False
            TxtName.Visible = False
            BtnWorkFolder.Visible = False
            TxtWorkFolder.Visible = False
            TxtRestore.Visible = False
            BtnSelREstore.Visible = False
            ButtonShrink.Visible = True
            BtnRun.Visible = True
            TxtQty.Visible = True
            TxtPath.Visible = True
            ButtonPath.Visible = True
            TxtPath.Visible = True
            ButtonSaveNumber.Visible = True
        Else
            BtnRestore.Visible = True
            LabelName.Visible = True
            TxtName.Visible = True
            BtnWorkFolder.Visible = True
            TxtWorkFolder.Visible = True
            TxtRestore.Visible = True
            BtnSelREstore.Visible = True
            ButtonShrink.Visible = False
            BtnRun.Visible = False
            TxtQty.Visible = False
            TxtPath.Visible = False
            ButtonPath.Visible = False
            TxtPath.Visible = False
            ButtonSaveNumber.Visible = False
        End If
    End Sub

    Private Sub TxtWorkFolder_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtWorkFolder.TextChanged
        ' Uses the same rule as TxtRestore_TextChanged, so either box can enable the restore
        ' button once both are filled.
        If TxtRestore.Text.Length = 0 Or
            TxtWorkFolder.Text.Length = 0 Then
            BtnRestore.Enabled = False
        Else
            BtnRestore.Enabled = True
        End If
        If TxtWorkFolder.Text.Length > 0 Then
            Try

                ' Marks the folder box with an error when no such directory exists; clearing it
                ' with an empty message removes the icon.
                If Not System.IO.Directory.Exists(TxtWorkFolder.Text) Then
                    ErrorProvider1.SetError(TxtWorkFolder, "Invalid Backup File")
                Else
                    ErrorProvider1.SetError(TxtWorkFolder, "")
                End If
            Catch ex As Exception

            End Try
        End If
    End Sub
End Class
