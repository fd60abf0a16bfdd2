' Keeps named mail groups and their recipient lines in a database through one LINQ to SQL context,
' and lets the user edit them in a WPF window. The constructor translates the captions and loads
' the groups into the combo box. Choosing a group raises SelectionChanged, which calls updatelist
' to fill the grid with that group's lines. Buttons add, copy and remove groups or lines, and save
' grid edits after validating them through SendMail. Lines can also be exported to or imported
' from tab-delimited text or an Excel workbook, always in the same nine-column order. Every
' handler shares the context in ms, which is replaced only after a group is removed.
Imports System.Data.Linq.SqlClient
Imports System.Data.Linq
Imports Microsoft.Office.Interop
Imports System.IO
Imports System.Diagnostics
Imports IXRERIA.LANG
Imports IXRERIA.LANG.Language
Imports System.Windows
Imports IXRERIA.Logs
Imports System.Windows.Controls


Public Class MailList
    ''' <summary>
    ''' Shared by every handler, so entities loaded into the grid are the same tracked objects that
    ''' SubmitChanges writes back.
    ''' </summary>
    Dim ms As MailSettingsDataContext
    Private Property updateRecord As Object

    Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Dim _email As New SendMail
        ' The SendMail instance is used only for this call and is dropped at once.
        _email.createTables()
        _email = Nothing
        ms = New MailSettingsDataContext(IXRERIA.Melvotix.Registration.ConnectionString(IXRERIA.Melvotix.Registration.TimeOut.Normal))
        ' Captions are translated before loading, so the grid's column headers are already
        ' converted when rows first show.
        iniTexts()
        loadDAta()
    End Sub
    ''' <summary>
    ''' Rebinds the group list and selects the first group. That selection raises SelectionChanged,
    ''' which runs updatelist to fill the grid. When there are no groups, the grid stays cleared.
    ''' </summary>
    Public Sub loadDAta()
        Try
            DataGridMailList.ItemsSource = ""

            ' Groups are sorted by name, so index 0 below is the alphabetically first group.
            Dim qwGroup = (From p In ms.tblMailGroups Order By p.GroupName Select p).ToList
            CmbGroupMail.ItemsSource = ""
            CmbGroupMail.ItemsSource = qwGroup
            CmbGroupMail.DisplayMemberPath = "GroupName"
            ' SelectedValue is the group name string, and the other handlers use it to filter and
            ' stamp lines.
            CmbGroupMail.SelectedValuePath = "GroupName"

            If CmbGroupMail.Items.Count > 0 Then
                CmbGroupMail.SelectedIndex = 0
            End If
        Catch ex As Exception
            Msg.MsgBox(ex, False)
        End Try

    End Sub

    Private Sub BtnAddGroup_Click(sender As Object, e As RoutedEventArgs) Handles BtnAddGroup.Click
        Try
            ' Cancelling the input box yields an empty string, which ends the handler here.
            Dim GroupName = InputBox("Add Group", "Enter a group name")
            If GroupName.Length = 0 Then Exit Sub

            Dim qw = (From p In ms.tblMailGroups Where p.GroupName = GroupName Select p).ToList
            ' If the name already exists, Yes deletes the group (ON DELETE CASCADE takes its lines
            ' with it) and goes on to create it anew below; No exits.
            If qw.Count > 0 Then
                Dim ret = MessageBox.Show("You cannot select the same File twice in the same group. Overwrite?", "Existing name", MessageBoxButton.YesNo)
                If ret = MessageBoxResult.Yes Then
                    Dim qt = (From p In ms.tblMailGroups Where p.GroupName = GroupName Select p)
                    For Each p As tblMailGroup In qt
                        ms.tblMailGroups.DeleteOnSubmit(p)
                    Next
                    ms.SubmitChanges()
                    ' Reloading here drops the deleted group from the combo box before the new one
                    ' is inserted.
                    loadDAta()
                Else
                    Exit Sub
                End If
            End If

            Dim mg As New tblMailGroup
            With mg
                .GroupName = GroupName
            End With
            ms.tblMailGroups.InsertOnSubmit(mg)
            ' The group row is submitted before the line that names it is inserted.
            ms.SubmitChanges()

            ' Every new group starts with one line whose subject and body come from the saved
            ' application settings.
            Dim ml As New tblMailList
            With ml
                .GroupName = GroupName
                .Subject = My.Settings.Subject
                .Body = My.Settings.Body
            End With
            ms.tblMailLists.InsertOnSubmit(ml)
            ms.SubmitChanges()
            loadDAta()
            CmbGroupMail.SelectedItem = GroupName

        Catch ex As Exception
            Msg.MsgBox(ex, False)
        End Try

    End Sub

    ''' <summary>
    ''' Deletes the selected group after confirmation; the lines go with it, as described in the
    ''' add-group handler.
    ''' </summary>
    Private Sub BtnRemoveSet_Click(sender As Object, e As RoutedEventArgs) Handles BtnRemoveSet.Click
        Try
            If CmbGroupMail.Items.Count = 0 Then Exit Sub
            If Msg.MsgBox("Are you sure?", MsgBoxStyle.OkCancel) = Forms.DialogResult.OK Then

                Dim qw = (From p In ms.tblMailGroups Where p.GroupName = CmbGroupMail.SelectedValue.ToString Select p)
                For Each p As tblMailGroup In qw
                    ms.tblMailGroups.DeleteOnSubmit(p)
                Next
                ms.SubmitChanges()

                ' A fresh context drops every entity the old one was tracking, including lines of
                ' the deleted group, so the reload starts from a clean cache.
                ms = New MailSettingsDataContext(IXRERIA.Melvotix.Registration.ConnectionString(IXRERIA.Melvotix.Registration.TimeOut.Normal))
                loadDAta()
            End If
        Catch ex As Exception
            Msg.MsgBox(ex, False)
        End Try

    End Sub


    ''' <summary>
    ''' Shows the lines of the group named by the combo box's SelectedValue, ordered by ID, so lines
    ''' appear in the order they were inserted.
    ''' </summary>
    Public Sub updatelist()
        Try

            If CmbGroupMail.Items.Count = 0 Then Exit Sub

            Dim ac = (From m In ms.tblMailLists Where m.GroupName = CmbGroupMail.SelectedValue.ToString Order By m.ID Select m)
            ' Count runs as its own query, and ToList then fetches the rows in a second query.
            If ac.Count > 0 Then
                ' BeginInit and EndInit wrap the rebind so the grid refreshes once.
                DataGridMailList.BeginInit()
                DataGridMailList.ItemsSource = ac.ToList
                DataGridMailList.EndInit()
                DataGridMailList.IsEnabled = True
            Else
                DataGridMailList.ItemsSource = ""
            End If

        Catch ex As Exception
            Msg.MsgBox(ex, False)
        End Try
    End Sub

    Private Sub Button2_Click(sender As Object, e As RoutedEventArgs) Handles Button2.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Writes each grid line back to its database row. Checks run per line in this order:
    ''' attachments, then at least one of To, CC or BCC, then address format. The first failure
    ''' leaves the handler, but lines submitted before it stay saved.
    ''' </summary>
    Private Sub BtnSave_Click(sender As Object, e As RoutedEventArgs) Handles BtnSave.Click
        Try
            If CmbGroupMail.Items.Count = 0 Then Exit Sub
            ' At least one definition row is required here, because its MaxLenght is the limit
            ' passed to every attachment check.
            Dim t As tblMailDefinition = (From p In ms.tblMailDefinitions).First
            For Each ml As tblMailList In DataGridMailList.Items

                ' The query is by ID on the same context that produced the grid items, so m is the
                ' tracked entity for the grid line ml.
                Dim qw = (From m In ms.tblMailLists Where m.ID = ml.ID Select m)
                For Each m In qw
                    With m
                        ' Each of the four attachment slots is checked only when it holds a value;
                        ' the label passed, such as " Attach1 ", goes to the validator with the
                        ' recipient.
                        If ml.AttachFile1 <> Nothing Then
                            If SendMail.file_Validating(ml.RecipientEmail, " Attach1 ", ml.AttachFile1.Trim, t.MaxLenght) = False Then
                                Exit Sub
                            End If
                        End If
                        If ml.AttachFile2 <> Nothing Then
                            If SendMail.file_Validating(ml.RecipientEmail, " Attach2 ", ml.AttachFile2.Trim, t.MaxLenght) = False Then Exit Sub
                        End If
                        If ml.AttachFile3 <> Nothing Then
                            If SendMail.file_Validating(ml.RecipientEmail, " Attach3 ", ml.AttachFile3.Trim, t.MaxLenght) = False Then Exit Sub
                        End If
                        If ml.AttachFile4 <> Nothing Then
                            If SendMail.file_Validating(ml.RecipientEmail, " Attach4 ", ml.AttachFile4.Trim, t.MaxLenght) = False Then Exit Sub
                        End If

                        ' A line with no To, CC or BCC cannot be saved, and the whole save stops
                        ' at it.
                        If ml.BCC = Nothing And ml.CC = Nothing And ml.RecipientEmail = Nothing Then
                            Msg.MsgBox(TXT("Needs a recipiend at least for any line", Nothing))
                            Exit Sub
                        End If

                        ''check the validate
                        If ml.BCC <> Nothing Then
                            If SendMail.txtemailid_Validating(ml.BCC, False) = False Then Exit Sub
                        End If
                        If ml.CC <> Nothing Then
                            If SendMail.txtemailid_Validating(ml.CC, False) = False Then Exit Sub
                        End If
                        If ml.RecipientEmail <> Nothing Then
                            If SendMail.txtemailid_Validating(ml.RecipientEmail, False) = False Then Exit Sub
                        End If

                        If ml.RecipientEmail <> Nothing Then
                            .RecipientEmail = ml.RecipientEmail.Replace(";", ",")
                        End If
                        .Subject = ml.Subject
                        .AttachFile1 = ml.AttachFile1
                        .AttachFile2 = ml.AttachFile2
                        .AttachFile3 = ml.AttachFile3
                        .AttachFile4 = ml.AttachFile4
                        If Not String.IsNullOrEmpty(.bcc) Then
                            .BCC = ml.BCC.Replace(";", ",")
                        End If

                        .Body = ml.Body
                        If Not String.IsNullOrEmpty(.cc) Then
                            .CC = ml.CC.Replace(";", ",")
                        End If
                    End With
                    ' Changes are submitted row by row, so each line that passes its checks is
                    ' saved before the next one is validated.
                    ms.SubmitChanges()
                Next
                updatelist()
            Next


        Catch ex As System.InvalidOperationException

        Catch ex As Exception
            Msg.MsgBox(ex, False)
        End Try
    End Sub

    ''' <summary>
    ''' Appends a line to the current group, seeded with the default subject and body from settings.
    ''' </summary>
    Private Sub BtnAddLine_Click(sender As Object, e As RoutedEventArgs) Handles BtnAddLine.Click
        Try

            Dim ml As New tblMailList
            With ml
                ' When no group is selected, SelectedValue is Nothing and ToString throws. The
                ' catch below turns that into the "Please select a group" message.
                .GroupName = CmbGroupMail.SelectedValue.ToString
                .Subject = My.Settings.Subject
                .Body = My.Settings.Body
            End With
            ms.tblMailLists.InsertOnSubmit(ml)
            ms.SubmitChanges()
            updatelist()
        Catch ex As Exception
            Msg.MsgBox("Please select a group")
        End Try
    End Sub

    ''' <summary>
    ''' Copies all lines shown in the grid into a group with a new name, replacing any group that
    ''' already has that name after the user confirms.
    ''' </summary>
    Private Sub BtnCopySet_Click(sender As Object, e As RoutedEventArgs) Handles BtnCopySet.Click
        ' The name is read before the Try block, and an empty answer from Cancel exits below.
        Dim GroupName = InputBox("Add Group", "Enter a group name")
        Try
            If GroupName.Length = 0 Then Exit Sub
            Dim mg As tblMailGroup
            mg = New tblMailGroup
            With mg
                .GroupName = GroupName
            End With
            Dim qw = (From p In ms.tblMailGroups Select p)
            Dim qwb = (From p In ms.tblMailGroups Where p.GroupName = GroupName Select p)
            If qwb.Count > 0 Then
                Dim ret = MessageBox.Show("Group " & GroupName & " Exists. Overwrite?", "Esisting group ", MessageBoxButton.YesNo)
                If ret = MessageBoxResult.Yes Then
                    For Each i As tblMailGroup In qwb
                        ms.tblMailGroups.DeleteOnSubmit(i)
                    Next
                    ' The old group is removed and submitted before the new group row with the
                    ' same name is inserted.
                    ms.SubmitChanges()
                Else
                    Exit Sub
                End If
            End If
            ms.tblMailGroups.InsertOnSubmit(mg)
            ms.SubmitChanges()

            ' The copy reads the grid's items, which are the lines of the group currently
            ' selected.
            For Each i As tblMailList In DataGridMailList.Items
                Dim o = i
                Dim ml As New tblMailList
                With ml
                    .GroupName = GroupName
                    .RecipientEmail = o.RecipientEmail
                    .Subject = o.Subject
                    .AttachFile1 = o.AttachFile1
                    .AttachFile2 = o.AttachFile2
                    .AttachFile3 = o.AttachFile3
                    .AttachFile4 = o.AttachFile4
                    .BCC = o.BCC
                    .Body = o.Body
                    .CC = o.CC
                    ms.tblMailLists.InsertOnSubmit(ml)
                End With
                ' Each copied line is submitted as soon as it is built.
                ms.SubmitChanges()
            Next
            loadDAta()
            CmbGroupMail.SelectedItem = GroupName

        Catch ex As Exception
            Msg.MsgBox(ex, False)
        End Try
    End Sub

    ''' <summary>
    ''' Deletes the selected grid line by its ID after confirmation.
    ''' </summary>
    Private Sub BtnRemoveLine_Click(sender As Object, e As RoutedEventArgs) Handles BtnRemoveLine.Click
        Dim ml As tblMailList
        ' SelectedItem is cast to tblMailList, so it is Nothing when no row is selected, and the
        ' check below handles that.
        ml = DataGridMailList.SelectedItem
        If IsNothing(ml) Then
            MessageBox.Show("Select a record for delete")
            Exit Sub
        End If
        Try
            If Msg.MsgBox("Are you sure?", MsgBoxStyle.OkCancel) = Forms.DialogResult.OK Then

                Dim qw = (From p In ms.tblMailLists Where p.ID = ml.ID Select p)
                For Each p As tblMailList In qw
                    ms.tblMailLists.DeleteOnSubmit(p)
                Next
                ms.SubmitChanges()
                updatelist()


            End If
        Catch ex As Exception
            Msg.MsgBox(ex, False)
        End Try
    End Sub

    ''' <summary>
    ''' Duplicates the selected line into the same group. Every field is copied except ID, so the
    ''' copy appears after existing lines in updatelist's ID order.
    ''' </summary>
    Private Sub BtnCoipyLine_Click(sender As Object, e As RoutedEventArgs) Handles BtnCoipyLine.Click
        Dim ml As tblMailList
        ml = DataGridMailList.SelectedItem
        If ml Is Nothing Then
            MessageBox.Show("Select please a row for copy")
            Exit Sub
        End If

        Dim ml2 As New tblMailList
        Try

            With ml2
                .GroupName = ml.GroupName
                .AttachFile1 = ml.AttachFile1
                .AttachFile2 = ml.AttachFile2
                .AttachFile3 = ml.AttachFile3
                .AttachFile4 = ml.AttachFile4
                .BCC = ml.BCC
                .Body = ml.Body
                .CC = ml.CC
                .RecipientEmail = ml.RecipientEmail
                .Subject = ml.Subject
            End With

            ms.tblMailLists.InsertOnSubmit(ml2)
            ms.SubmitChanges()
            updatelist()


        Catch ex As Exception
            Msg.MsgBox(ex, False)
        End Try
    End Sub

    ''' <summary>
    ''' Writes the grid's lines to a tab-delimited text file, and the import handler reads that
    ''' format back.
    ''' </summary>
    Private Sub BtnExportText_Click(sender As Object, e As RoutedEventArgs) Handles BtnExportText.Click
        Try
            Dim sfd As New Forms.SaveFileDialog
            With sfd
                .RestoreDirectory = False
                .InitialDirectory = Melvotix.Registration.WorkPath
                .Filter = "Text (Tab delimited) |*.txt"
                .FilterIndex = 1
                .CheckFileExists = False
                .Title = "Export Tab Delimited"
            End With

            Dim result = sfd.ShowDialog()
            If result = Forms.DialogResult.OK Or result = Forms.DialogResult.Yes Then
                ' Export data.
                Dim sw As New StreamWriter(sfd.FileName, False, System.Text.Encoding.Unicode, 512)

                ' The header names follow the column order the import handler expects, from
                ' RecipientEmail through AttachFile4.
                sw.Write("RecipientEmail") : sw.Write(ControlChars.Tab)
                sw.Write("CC") : sw.Write(ControlChars.Tab)
                sw.Write("BCC") : sw.Write(ControlChars.Tab)
                sw.Write("Subject") : sw.Write(ControlChars.Tab)
                sw.Write("Body") : sw.Write(ControlChars.Tab)
                sw.Write("AttachFile1") : sw.Write(ControlChars.Tab)
                sw.Write("AttachFile2") : sw.Write(ControlChars.Tab)
                sw.Write("AttachFile3") : sw.Write(ControlChars.Tab)
                ' A tab follows every field, including the last one. A row therefore splits into
                ' ten parts on import, and the empty tenth part is ignored.
                sw.Write("AttachFile4") : sw.WriteLine(ControlChars.Tab)

                For Each i As tblMailList In DataGridMailList.Items
                    sw.Write(i.RecipientEmail) : sw.Write(ControlChars.Tab)
                    sw.Write(i.CC) : sw.Write(ControlChars.Tab)
                    sw.Write(i.BCC) : sw.Write(ControlChars.Tab)
                    sw.Write(i.Subject) : sw.Write(ControlChars.Tab)
                    sw.Write(i.Body) : sw.Write(ControlChars.Tab)
                    sw.Write(i.AttachFile1) : sw.Write(ControlChars.Tab)
                    sw.Write(i.AttachFile2) : sw.Write(ControlChars.Tab)
                    sw.Write(i.AttachFile3) : sw.Write(ControlChars.Tab)
                    sw.Write(i.AttachFile4) : sw.WriteLine(ControlChars.Tab)
                Next
                sw.Close()
                Msg.MsgBox(IXRERIA.LANG.Language.ModLang.TXT("Finished", Nothing) & " " & IXRERIA.LANG.Language.ModLang.TXT("writing", Nothing) & " " & sfd.FileName)
            End If
        Catch ex As Exception
            Msg.MsgBox(ex, False)
        End Try

    End Sub

    ''' <summary>
    ''' Appends lines from a tab-delimited file to the selected group, skipping the first line as a
    ''' header.
    ''' </summary>
    Private Sub BtnImportText_Click(sender As Object, e As RoutedEventArgs) Handles BtnImportText.Click
        Try
            Dim ofd As New Forms.OpenFileDialog
            With ofd
                .RestoreDirectory = False
                .InitialDirectory = Melvotix.Registration.WorkPath
                .Filter = "Text (Tab delimited) |*.txt"
                .FilterIndex = 1
                .CheckFileExists = False
                .Title = "Import Tab Delimited"
            End With
            Dim result = ofd.ShowDialog()
            If result = Forms.DialogResult.OK Or result = Forms.DialogResult.Yes Then
                ' Import data.
                Dim sw As New StreamReader(ofd.FileName)
                Dim sLine As String = sw.ReadLine() ''read header line

                sLine = sw.ReadLine() ''read first data line
                Dim insertComplete = True

                ' Each line is inserted and submitted inside its own Try block. A bad line is
                ' logged to the debug output and skipped, and the final message then warns that
                ' not all rows were read.
                While Not IsNothing(sLine)
                    Dim ml As New tblMailList
                    Try
                        ' A line with fewer than nine tab-separated fields makes arr.Item throw
                        ' for the missing index, so that line is not inserted. Extra fields beyond
                        ' the ninth are ignored.
                        Dim arr As List(Of String) = sLine.Split(vbTab).ToList 'break down in array when find Tab 
                        With ml
                            .RecipientEmail = arr.Item(0)
                            .CC = arr.Item(1)
                            .BCC = arr.Item(2)
                            .Subject = arr.Item(3)
                            .Body = arr.Item(4)
                            .AttachFile1 = arr.Item(5)
                            .AttachFile2 = arr.Item(6)
                            .AttachFile3 = arr.Item(7)
                            .AttachFile4 = arr.Item(8)
                            ' With no group selected this throws for every line, so nothing is
                            ' inserted and the warning message is shown.
                            .GroupName = CmbGroupMail.SelectedValue.ToString
                        End With

                        ms.tblMailLists.InsertOnSubmit(ml)
                        ms.SubmitChanges()
                    Catch ex As Exception
                        Debug.Print(ex.Message)
                        insertComplete = False
                    End Try
                    sLine = sw.ReadLine()
                End While

                sw.Close()
                updatelist()
                If insertComplete Then
                    Msg.MsgBox(IXRERIA.LANG.Language.ModLang.TXT("Finished", Nothing))
                Else
                    Msg.MsgBox(IXRERIA.LANG.Language.ModLang.TXT("Not all rows were true formatted", Nothing), MsgBoxStyle.Exclamation)
                End If

            End If
        Catch ex As Exception
            Msg.MsgBox(ex, False)
        End Try

    End Sub

    ''' <summary>
    ''' Writes the grid's lines into the active sheet of a chosen Excel workbook, replacing that
    ''' sheet's contents, then saves and closes the workbook and quits Excel.
    ''' </summary>
    Private Sub BtnExportExcel_Click(sender As Object, e As RoutedEventArgs) Handles BtnExportExcel.Click
        Dim xlsWs As Excel.Worksheet = Nothing
        Dim xlsSs As Excel.Workbook = Nothing
        Dim xlsRg As Excel.Range = Nothing

        Try
            ' An open dialog with CheckFileExists off is used, so either an existing or a new file
            ' name can be chosen.
            Dim ofd As New Forms.OpenFileDialog
            With ofd
                .RestoreDirectory = False
                .InitialDirectory = Melvotix.Registration.WorkPath
                .Filter = "Excel|*.xls?"
                .FilterIndex = 1
                .CheckFileExists = False
                .Title = "Export To Excel"
            End With

            Dim result = ofd.ShowDialog()
            If result = Forms.DialogResult.OK Or result = Forms.DialogResult.Yes Then
                Dim i As Integer = 0
                ' VB array bounds are upper limits, so with 3 grid items the array has 5 rows. Row
                ' 0 holds the header, rows 1 to 3 hold the data, and row 4 stays empty and is
                ' written as blank cells.
                Dim str(DataGridMailList.Items.Count + 1, DataGridMailList.Columns.Count) As Object

                str(0, 0) = "RecipientEmail"
                str(0, 1) = "CC"
                str(0, 2) = "BCC"
                str(0, 3) = "Subject"
                str(0, 4) = "Body"
                str(0, 5) = "AttachFile1"
                str(0, 6) = "AttachFile2"
                str(0, 7) = "AttachFile3"
                str(0, 8) = "AttachFile4"

                For Each m As tblMailList In DataGridMailList.Items
                    i = i + 1
                    str(i, 0) = m.RecipientEmail
                    str(i, 1) = m.CC
                    str(i, 2) = m.BCC
                    str(i, 3) = m.Subject
                    str(i, 4) = m.Body
                    str(i, 5) = m.AttachFile1
                    str(i, 6) = m.AttachFile2
                    str(i, 7) = m.AttachFile3
                    str(i, 8) = m.AttachFile4
                Next

                xlsSs = Helper.GetExcelByFileName(ofd.FileName, False)
                xlsWs = xlsSs.ActiveSheet
                ' The whole active sheet is cleared first, so earlier data longer than the new
                ' list does not remain below it.
                xlsWs.Cells.ClearContents()

                ' The range is sized to the full array and filled with one Value2 assignment, not
                ' cell by cell.
                xlsRg = xlsWs.Range("A1").Resize(str.GetLength(0), str.GetLength(1))
                xlsRg.Value2 = str

                ' Alerts are turned off so that Save does not stop on an Excel prompt.
                xlsSs.Application.DisplayAlerts = False
                xlsSs.Save()

                Msg.MsgBox(IXRERIA.LANG.Language.ModLang.TXT("Finished", Nothing) & " " & IXRERIA.LANG.Language.ModLang.TXT("writing", Nothing) & " " & ofd.FileName)

            End If
        Catch ex As Exception
            Msg.MsgBox(ex, False)
        Finally
            ' COM objects are released from range back to application, the workbook is closed, and
            ' Excel is quit. Errors during cleanup are ignored so the collection below still runs.
            Try
                If Not IsNothing(xlsRg) Then
                    System.Runtime.InteropServices.Marshal.ReleaseComObject(xlsRg)
                End If
                If Not IsNothing(xlsWs) Then
                    System.Runtime.InteropServices.Marshal.ReleaseComObject(xlsWs)
                End If
                If Not IsNothing(xlsSs) Then
                    Dim xlApp = xlsSs.Application
                    xlsSs.Close()
                    System.Runtime.InteropServices.Marshal.ReleaseComObject(xlsSs)
                    If Not IsNothing(xlApp) Then
                        xlApp.Quit()
                        System.Runtime.InteropServices.Marshal.ReleaseComObject(xlApp)
                    End If
                End If
            Catch
            End Try
            ' Garbage collect.
            GC.WaitForPendingFinalizers()
            ' Collecting twice, with finalizers waited on around each collection, lets the runtime
            ' release the remaining COM wrappers so the Excel process can end.
            GC.Collect()
            GC.WaitForPendingFinalizers()
            GC.Collect()
        End Try
    End Sub
    ''' <summary>
    ''' Appends rows from the active sheet of a chosen workbook to the selected group, expecting the
    ''' export's nine-column layout with a header in row 1.
    ''' </summary>
    Private Sub BtnImportExcel_Click(sender As Object, e As RoutedEventArgs) Handles BtnImportExcel.Click

        Dim xlsWs As Excel.Worksheet = Nothing
        Dim xlsSs As Excel.Workbook = Nothing
        Dim xlsRg As Excel.Range = Nothing
        Try
            Dim ofd As New Forms.OpenFileDialog
            With ofd
                .RestoreDirectory = False
                .InitialDirectory = Melvotix.Registration.WorkPath
                .Filter = "Excel|*.xls?"
                .FilterIndex = 1
                .CheckFileExists = False
                .Title = "Import from Excel"
            End With
            Dim result = ofd.ShowDialog()
            If result = Forms.DialogResult.OK Or result = Forms.DialogResult.Yes Then
                xlsSs = Helper.GetExcelByFileName(ofd.FileName, False)
                xlsWs = xlsSs.ActiveSheet
                ' The data block is measured from A1: x is the last filled column to the right,
                ' and y is the last filled row downward before a blank cell.
                Dim x As Integer = xlsWs.Range("A1").End(Excel.XlDirection.xlToRight).Column
                Dim y As Integer = xlsWs.Range("A1").End(Excel.XlDirection.xlDown).Row

                ' The range starts at row 2, so the header is skipped. For example, with a header
                ' in row 1 and data in rows 2 to 4, y is 4 and three rows are read.
                xlsRg = xlsWs.Range(xlsWs.Cells(2, 1), xlsWs.Cells(y, x))
                Dim str(y - 1, x) As Object
                ' Value2 replaces the array declared above with a 1-based two-dimensional array,
                ' so both loop and column indexes start at 1.
                str = xlsRg.Value2

                For i As Integer = 1 To str.GetLength(0)
                    Dim ml As New tblMailList
                    With ml
                        .GroupName = CmbGroupMail.SelectedValue.ToString
                        .RecipientEmail = str(i, 1)
                        .CC = str(i, 2)
                        .BCC = str(i, 3)
                        .Subject = str(i, 4)
                        .Body = str(i, 5)
                        .AttachFile1 = str(i, 6)
                        .AttachFile2 = str(i, 7)
                        .AttachFile3 = str(i, 8)
                        ' Column 9 must exist. When fewer columns are read, this index throws and
                        ' the outer handler reports it, and rows inserted before then stay saved.
                        .AttachFile4 = str(i, 9)
                    End With
                    ms.tblMailLists.InsertOnSubmit(ml)
                    ms.SubmitChanges()
                Next
                updatelist()
                Msg.MsgBox(IXRERIA.LANG.Language.ModLang.TXT("Finished", Nothing) & " " & IXRERIA.LANG.Language.ModLang.TXT("import", Nothing) & " " & ofd.FileName)
            End If
        Catch ex As Exception
            Msg.MsgBox(ex, False)
        Finally
            'Destruct objects.
            Try
                If Not IsNothing(xlsRg) Then
                    System.Runtime.InteropServices.Marshal.ReleaseComObject(xlsRg)
                End If
                If Not IsNothing(xlsWs) Then
                    System.Runtime.InteropServices.Marshal.ReleaseComObject(xlsWs)
                End If
                If Not IsNothing(xlsSs) Then
                    Dim xlApp = xlsSs.Application
                    ' Alerts are switched off so that closing the workbook does not ask whether to
                    ' save it.
                    xlApp.DisplayAlerts = False
                    xlsSs.Close()
                    System.Runtime.InteropServices.Marshal.ReleaseComObject(xlsSs)
                    If Not IsNothing(xlApp) Then
                        xlApp.Quit()
                        System.Runtime.InteropServices.Marshal.ReleaseComObject(xlApp)
                    End If
                End If
            Catch
            End Try

            'Garbage collect.
            GC.WaitForPendingFinalizers()
            GC.Collect()
            GC.WaitForPendingFinalizers()
            GC.Collect()
        End Try
    End Sub

    Private Sub Row_DoubleClick(sender As Object, e As System.Windows.Input.MouseButtonEventArgs)

    End Sub

    ''' <summary>
    ''' Double-clicking a cell in display columns 7 to 10 opens a file dialog and sets attachment
    ''' slots 1 to 4 on the selected line. The change stays on the tracked entity until Save submits
    ''' it.
    ''' </summary>
    Private Sub DataGridMailList_MouseDoubleClick(sender As Object, e As Input.MouseButtonEventArgs) Handles DataGridMailList.MouseDoubleClick
        Try
            If IsNothing(DataGridMailList.CurrentCell.Column) Then Exit Sub
            If DataGridMailList.CurrentCell.IsValid = False Then Exit Sub
            Dim ml As tblMailList
            ml = DataGridMailList.SelectedItem
            Select Case DataGridMailList.CurrentCell.Column.DisplayIndex
                Case 7
                    ' When the dialog is cancelled, selectFile returns an empty string, and that
                    ' value replaces the attachment.
                    ml.AttachFile1 = selectFile()
                Case 8
                    ml.AttachFile2 = selectFile()
                Case 9
                    ml.AttachFile3 = selectFile()
                Case 10
                    ml.AttachFile4 = selectFile()
            End Select

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Returns the chosen path, or an empty string when the dialog is not confirmed with OK. The
    ''' optional flag controls whether the chosen file must already exist.
    ''' </summary>
    Public Function selectFile(Optional isCheckFileExist As Boolean = True) As String
        Dim ofd As New Forms.OpenFileDialog()
        Dim pathFile As String = ""

        ofd.Title = "Select file"
        ofd.InitialDirectory = "C:\"
        ofd.Filter = "All Files|*.*"
        ofd.FilterIndex = 2
        ofd.RestoreDirectory = True
        ofd.CheckFileExists = isCheckFileExist

        If ofd.ShowDialog() = Forms.DialogResult.OK Then
            pathFile = ofd.FileName
        End If
        Return pathFile
    End Function


    ''' <summary>
    ''' Each control's Tag holds the key passed to TXT, and the result becomes its caption.
    ''' </summary>
    Public Sub iniTexts()
        BtnAddGroup.Content = TXT(BtnAddGroup.Tag, Nothing)
        BtnAddLine.Content = TXT(BtnAddLine.Tag, Nothing)
        BtnCoipyLine.Content = TXT(BtnCoipyLine.Tag, Nothing)
        Button2.Content = TXT(Button2.Tag, Nothing)
        BtnCopySet.Content = TXT(BtnCopySet.Tag, Nothing)
        BtnRemoveLine.Content = TXT(BtnRemoveLine.Tag, Nothing)
        BtnRemoveSet.Content = TXT(BtnRemoveSet.Tag, Nothing)
        BtnSave.Content = TXT(BtnSave.Tag, Nothing)
        BtnRemoveLine.Content = TXT(BtnRemoveLine.Tag, Nothing)
        BtnExportText.Content = TXT(BtnExportText.Tag, Nothing)


        Label1.Content = TXT(Label1.Tag, Nothing)
        Label2.Content = TXT(Label2.Tag, Nothing)
        BtnExportText.Content = TXT(BtnExportText.Tag, Nothing)
        BtnImportText.Content = TXT(BtnImportText.Tag, Nothing)

        ' Column headers are replaced by their translations in place, so calling this again would
        ' look up the translated text as a key.
        For Each o In DataGridMailList.Columns
            o.Header = TXT(o.Header, Nothing)
        Next

    End Sub

    ''' <summary>
    ''' Every change of group, including the one loadDAta makes by selecting index 0, rebinds the
    ''' grid through updatelist.
    ''' </summary>
    Private Sub CmbGroupMail_SelectionChanged(sender As Object, e As SelectionChangedEventArgs) Handles CmbGroupMail.SelectionChanged
        updatelist()
    End Sub
End Class
