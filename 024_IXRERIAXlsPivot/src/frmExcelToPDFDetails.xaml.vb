' Maintains named sets of Excel files for PDF export. Each set is stored as one header row plus
' detail rows, and the two are linked by the same SetName string. A single LINQ to SQL data
' context held in pdfDC is shared by every handler: changes are queued with InsertOnSubmit or
' DeleteOnSubmit and written by SubmitChanges. The combo box lists the headers, and each selection
' change calls updatelist, which fills the grid with that set's details. Handlers that change rows
' then call loadDAta or updatelist so the combo box and grid match the stored data.
Imports System.Data
Imports System.Data.Linq
Imports IXRERIA.LANG
Imports IXRERIA.Logs
Imports IXRERIA.Logs.Msg
Imports DataColumn = System.Windows.Controls.DataGridColumn
Imports DataGrid = System.Windows.Controls.DataGrid
Imports System.IO
Imports System.Windows.Controls
Imports System.Windows.Input
Imports System.Windows

''' <summary>
''' Interaction logic for frmExcelToPDFDetails.xaml
''' </summary>
Partial Public Class frmExcelToPDFDetails
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()
        ' The context must exist before loadDAta runs, because loadDAta queries it straight away.
        ' The connection string uses the normal timeout setting.
        pdfDC = New DcExcelToPDF(Melvotix.Registration.ConnectionString(Melvotix.Registration.TimeOut.Normal))
        iniTexts()
        ' loadDAta selects the first set, which raises SelectionChanged and so fills the grid
        ' through updatelist.
        loadDAta()

        ' Add any initialization after the InitializeComponent() call.

    End Sub
    ''' <summary>
    ''' Entities read through this context are change-tracked, so edits made to grid rows are
    ''' written by the next SubmitChanges from any handler.
    ''' </summary>
    Private pdfDC As DcExcelToPDF
    Private WithEvents updateRecord As Object
    ''' <summary>
    ''' Rebinds the combo box to all header rows, sorted by SetName, and selects the first one. With
    ''' no headers, nothing is selected and the grid stays cleared.
    ''' </summary>
    Public Sub loadDAta()
        Try
            ' The grid is cleared first because, when the header table is empty, no selection
            ' change follows to reload it.
            DataGridMailList.ItemsSource = ""

            Dim headers = (From p In pdfDC.tblConvertToPDFHeaders Order By p.SetName Select p).ToList()

            CmbGroupPDF.ItemsSource = ""
            CmbGroupPDF.ItemsSource = headers
            CmbGroupPDF.DisplayMemberPath = "SetName"
            ' SelectedValue is the set name string, which updatelist and the other handlers use as
            ' the key into the detail table.
            CmbGroupPDF.SelectedValuePath = "SetName"

            If CmbGroupPDF.Items.Count > 0 Then
                CmbGroupPDF.SelectedIndex = 0
            End If

        Catch ex As Exception
            ' Errors are reported through MsgLogBox instead of being rethrown, so the window stays
            ' open.
            MsgLogBox.MsgBox(ex, False)
        End Try
    End Sub

    ''' <summary>
    ''' Creates a set: asks for a name, inserts its header, then prompts for an Excel file and
    ''' stores it as the set's first detail row.
    ''' </summary>
    Private Sub BtnAddGroup_Click(sender As Object, e As RoutedEventArgs) Handles BtnAddGroup.Click
        Try
            Dim GroupName As String = InputBox("Add Group", "Enter a group name", "", -1, -1)

            ' Cancelling the input box returns an empty string, so cancel and a blank entry both
            ' stop here.
            If GroupName.Length = 0 Then
                Exit Sub

            End If

            Dim isExist = (From p In pdfDC.tblConvertToPDFHeaders Where p.SetName = GroupName Select p).ToList

            If isExist.Count > 0 Then
                If MessageBox.Show("You cannot select the same File twice in the same group. Overwrite?", "Existing name", MessageBoxButton.YesNo) = Windows.MessageBoxResult.Yes Then

                    Dim dRecords = (From a In pdfDC.tblConvertToPDFHeaders Where a.SetName = GroupName Select a)
                    pdfDC.SubmitChanges()
                    loadDAta()

                End If
            Else
                Dim r As New tblConvertToPDFHeader
                With r
                    .SetName = GroupName

                End With
                pdfDC.tblConvertToPDFHeaders.InsertOnSubmit(r)
                ' The header is written in its own SubmitChanges before the detail row carrying
                ' the same SetName is added.
                pdfDC.SubmitChanges()
                Dim detail = New tblConvertToPDFDetail
                detail.SetName = GroupName
                ' If the file dialog is cancelled, selectFile returns an empty string, and the row
                ' is still stored with an empty FileName.
                detail.FileName = selectFile()
                pdfDC.tblConvertToPDFDetails.InsertOnSubmit(detail)
                pdfDC.SubmitChanges()
                loadDAta()
                ' Selecting by name after the reload moves to the new set, which may not be first
                ' in the sorted list. The resulting selection change fills the grid.
                CmbGroupPDF.SelectedValue = GroupName

            End If
        Catch ex As Exception
            MsgLogBox.MsgBox(ex, False)
        End Try


    End Sub

    ''' <summary>
    ''' After an OK/Cancel confirmation, deletes the selected set's detail rows and its header.
    ''' </summary>
    Private Sub BtnRemoveSet_Click(sender As Object, e As RoutedEventArgs) Handles BtnRemoveSet.Click
        Try
            If CmbGroupPDF.Items.Count = 0 Then
                Exit Sub
            End If
            If MsgLogBox.MsgBox("Are you sure?", MsgBoxStyle.OkCancel) = Windows.Forms.DialogResult.OK Then

                ' The queries run only when enumerated, so they use the set name selected before
                ' anything is deleted.
                Dim dRecords = (From p In pdfDC.tblConvertToPDFDetails Where p.SetName = CmbGroupPDF.SelectedValue.ToString() Select p)
                For Each h As IXRERIA.XlsPivot.tblConvertToPDFDetail In dRecords
                    pdfDC.tblConvertToPDFDetails.DeleteOnSubmit(h)
                Next
                Dim headers = (From q In pdfDC.tblConvertToPDFHeaders Where q.SetName = CmbGroupPDF.SelectedValue.ToString() Select q)
                For Each h As IXRERIA.XlsPivot.tblConvertToPDFHeader In headers
                    pdfDC.tblConvertToPDFHeaders.DeleteOnSubmit(h)
                Next
                ' One SubmitChanges writes both the detail and the header deletions.
                pdfDC.SubmitChanges()
                ' A new context replaces the one that tracked the removed entities, so later
                ' queries and submits start with an empty change tracker.
                pdfDC = New DcExcelToPDF(Melvotix.Registration.ConnectionString(Melvotix.Registration.TimeOut.Normal))
                loadDAta()
            End If
        Catch ex As Exception
            MsgLogBox.MsgBox(ex, False)
        End Try


    End Sub
    ''' <summary>
    ''' Binds the grid to the detail rows whose SetName equals the combo box's selected value. A set
    ''' with no details clears the grid.
    ''' </summary>
    Public Sub updatelist()
        Try


            If CmbGroupPDF.Items.Count = 0 Then
                Exit Sub
            End If

            Dim details = (From m In pdfDC.tblConvertToPDFDetails Where m.SetName = CmbGroupPDF.SelectedValue.ToString() Select m).ToList
            If details.Count > 0 Then
                DataGridMailList.BeginInit()
                ' The grid is bound to the tracked entities themselves, so cell edits change those
                ' objects directly; BtnSave and any later SubmitChanges see those edits.
                DataGridMailList.ItemsSource = details
                DataGridMailList.EndInit()
                DataGridMailList.IsEnabled = True
            Else
                ' An empty string works as an empty item source, because a string enumerates its
                ' characters and an empty one yields no rows.
                DataGridMailList.ItemsSource = ""
            End If


        Catch ex As Exception
            MsgLogBox.MsgBox(ex, False)
        End Try
    End Sub

    ''' <summary>
    ''' Closes the window without calling SubmitChanges.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As RoutedEventArgs) Handles Button2.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' For each grid row, finds the stored rows with the same FileName and SetName and copies the
    ''' editable fields onto them.
    ''' </summary>
    Private Sub BtnSave_Click(sender As Object, e As RoutedEventArgs) Handles BtnSave.Click
        Try
            If CmbGroupPDF.Items.Count = 0 Then
                Exit Sub
            End If
            Dim hdrData = (From p In pdfDC.tblConvertToPDFDetails Select p).First
            ' When the item source is the empty string, Items is empty and the loop does nothing.
            For Each d As tblConvertToPDFDetail In DataGridMailList.Items
                Dim row = (From m In pdfDC.tblConvertToPDFDetails Where m.FileName = d.FileName AndAlso m.SetName = d.SetName Select m)
                For Each r As tblConvertToPDFDetail In row
                    With r
                        .FileName = d.FileName
                        .RangeAll = d.RangeAll
                        .PageRange = d.PageRange
                        .PDFacompliant = d.PDFacompliant
                        .DocumentStruct = d.DocumentStruct
                        .PublishWhat = d.PublishWhat
                        ' A row marked PDFacompliant is always saved with DocumentProperties True.
                        ' For example, PDFacompliant True with DocumentProperties False in the
                        ' grid is saved as True and True.
                        If .PDFacompliant = True Then
                            .DocumentProperties = True
                        Else
                            .DocumentProperties = d.DocumentProperties
                        End If
                    End With
                    pdfDC.SubmitChanges()
                Next
                updatelist()
            Next
        Catch ex As Exception
            MsgLogBox.MsgBox(ex, False)
        End Try
    End Sub

    ''' <summary>
    ''' Adds one detail row to the selected set, using the file chosen in the dialog. The other
    ''' fields keep their defaults.
    ''' </summary>
    Private Sub BtnAddLine_Click(sender As Object, e As RoutedEventArgs) Handles BtnAddLine.Click
        Try
            Dim d = New tblConvertToPDFDetail
            d.SetName = CmbGroupPDF.SelectedValue.ToString
            d.FileName = selectFile()
            pdfDC.tblConvertToPDFDetails.InsertOnSubmit(d)
            pdfDC.SubmitChanges()
            updatelist()
        Catch ex As Exception
            ' With no set selected, SelectedValue.ToString throws, and the failure is reported as
            ' a request to select a group.
            If CmbGroupPDF.SelectedValue Is Nothing Then
                MsgLogBox.MsgBox("Please select a group")
            Else
                MsgLogBox.MsgBox(ex, False)
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Copies the rows shown in the grid into a set with a new name. The set's header is created if
    ''' missing, and after confirmation any detail rows it already has are replaced.
    ''' </summary>
    Private Sub BtnCopySet_Click(sender As Object, e As RoutedEventArgs) Handles BtnCopySet.Click
        ' The name is requested before the Try, so the input box itself is outside the error
        ' handler.
        Dim mastergroup As String = InputBox("Add Group", "Enter a group name", "", -1, -1)

        Try
            If mastergroup.Length = 0 Then
                Exit Sub

            End If

            Dim hdr = New tblConvertToPDFHeader
            With hdr
                .SetName = mastergroup
            End With

            Dim msetResultRecord = (From p In pdfDC.tblConvertToPDFDetails Select p)
            Dim idGroupResult = (From p In pdfDC.tblConvertToPDFDetails Where p.SetName = mastergroup Select p).ToList

            ' Existing details of the target set are deleted and submitted before the copies are
            ' inserted. Answering No leaves everything unchanged.
            If idGroupResult.Count > 0 Then
                If MessageBox.Show("Group " & mastergroup & " Exists. Overwrite?", "Esisting group ", MessageBoxButton.YesNo) = Windows.MessageBoxResult.Yes Then
                    For Each i As tblConvertToPDFDetail In idGroupResult
                        pdfDC.tblConvertToPDFDetails.DeleteOnSubmit(i)
                    Next
                    pdfDC.SubmitChanges()
                Else
                    Exit Sub
                End If

            End If
            ' The header is inserted only when no header with that name exists, so copying onto an
            ' existing set keeps a single header.
            If Not (From p In pdfDC.tblConvertToPDFHeaders Where p.SetName = mastergroup).Any() Then
                pdfDC.tblConvertToPDFHeaders.InsertOnSubmit(hdr)
                pdfDC.SubmitChanges()
            End If
            ' The source is the grid's current items, including any unsaved cell edits on those
            ' entities.
            For Each i As tblConvertToPDFDetail In DataGridMailList.Items
                Dim d = New tblConvertToPDFDetail
                With d
                    .SetName = mastergroup
                    .FileName = i.FileName
                    .RangeAll = i.RangeAll
                    .PageRange = i.PageRange
                    .PDFacompliant = i.PDFacompliant
                    .DocumentStruct = i.DocumentStruct
                    .PublishWhat = i.PublishWhat
                    .DocumentProperties = i.DocumentProperties

                End With
                pdfDC.tblConvertToPDFDetails.InsertOnSubmit(d)

                pdfDC.SubmitChanges()
            Next
            ' Reloading and then selecting the target set makes the grid show the copied rows.
            loadDAta()
            CmbGroupPDF.SelectedValue = mastergroup
        Catch ex As Exception
            MsgLogBox.MsgBox(ex, False)
        End Try


    End Sub

    ''' <summary>
    ''' Deletes every detail row sharing the selected row's FileName and SetName, so duplicate lines
    ''' for the same file in one set are removed together.
    ''' </summary>
    Private Sub BtnRemoveLine_Click(sender As Object, e As RoutedEventArgs) Handles BtnRemoveLine.Click
        Dim myDetails As IXRERIA.XlsPivot.tblConvertToPDFDetail = DataGridMailList.SelectedItem

        If IsNothing(myDetails) Then
            MessageBox.Show("Select a record for delete")
            Exit Sub
        End If
        Try
            If MsgLogBox.MsgBox("Are you sure?", MsgBoxStyle.OkCancel) = Windows.Forms.DialogResult.OK Then

                Dim dRecords = (From p In pdfDC.tblConvertToPDFDetails Where p.FileName = myDetails.FileName AndAlso p.SetName = myDetails.SetName Select p)
                For Each h As IXRERIA.XlsPivot.tblConvertToPDFDetail In dRecords
                    pdfDC.tblConvertToPDFDetails.DeleteOnSubmit(h)
                Next

                pdfDC.SubmitChanges()
                updatelist()
            End If
        Catch ex As Exception
            MsgLogBox.MsgBox(ex, False)
        End Try

    End Sub

    ''' <summary>
    ''' Inserts a duplicate of the selected row into the same set. Because removal matches on
    ''' FileName and SetName, removing either copy later removes both.
    ''' </summary>
    Private Sub BtnCoipyLine_Click(sender As Object, e As RoutedEventArgs)
        Dim d As IXRERIA.XlsPivot.tblConvertToPDFDetail = DataGridMailList.SelectedItem

        If d Is Nothing Then
            MessageBox.Show("Select please a row for copy")
            Exit Sub
        End If
        Dim h As New IXRERIA.XlsPivot.tblConvertToPDFDetail
        Try
            With h
                .SetName = d.SetName
                .FileName = d.FileName
                .RangeAll = d.RangeAll
                .PageRange = d.PageRange
                .PDFacompliant = d.PDFacompliant
                .DocumentStruct = d.DocumentStruct
                .PublishWhat = d.PublishWhat
                .DocumentProperties = d.DocumentProperties
            End With
            pdfDC.tblConvertToPDFDetails.InsertOnSubmit(h)
            pdfDC.SubmitChanges()
            updatelist()
        Catch ex As Exception
            MsgLogBox.MsgBox(ex, False)
        End Try
    End Sub

    Private Sub Row_DoubleClick(ByVal sender As Object, ByVal e As MouseButtonEventArgs)

    End Sub

    ''' <summary>
    ''' Shows a file dialog limited to .xlsx files. Returns the chosen full path, or an empty string
    ''' when the dialog is cancelled.
    ''' </summary>
    Public Function selectFile() As String
        Dim theDialog As Forms.OpenFileDialog = New Forms.OpenFileDialog()
        Dim resultOpen As String = ""
        theDialog.Title = "Select Excel file"
        theDialog.InitialDirectory = "C:\"
        theDialog.Filter = "Microsoft Excel|*.xlsx"
        theDialog.FilterIndex = 2
        theDialog.RestoreDirectory = True

        If theDialog.ShowDialog() = Forms.DialogResult.OK Then
            resultOpen = theDialog.FileName
        End If
        Return resultOpen
    End Function

    ''' <summary>
    ''' Replaces each button and label caption, and the headers of grid columns 0 to 7, with the
    ''' text ModLang.TXT returns for its Tag or current header. The grid needs at least eight
    ''' columns or the indexing throws.
    ''' </summary>
    Public Sub iniTexts()
        BtnAddGroup.Content = LANG.Language.ModLang.TXT(BtnAddGroup.Tag, Nothing)
        BtnAddLine.Content = LANG.Language.ModLang.TXT(BtnAddLine.Tag, Nothing)
        Button2.Content = LANG.Language.ModLang.TXT(Button2.Tag, Nothing)
        BtnCopySet.Content = LANG.Language.ModLang.TXT(BtnCopySet.Tag, Nothing)
        BtnRemoveLine.Content = LANG.Language.ModLang.TXT(BtnRemoveLine.Tag, Nothing)
        BtnRemoveSet.Content = LANG.Language.ModLang.TXT(BtnRemoveSet.Tag, Nothing)
        BtnSave.Content = LANG.Language.ModLang.TXT(BtnSave.Tag, Nothing)
        BtnRemoveLine.Content = LANG.Language.ModLang.TXT(BtnRemoveLine.Tag, Nothing)
        Label1.Content = LANG.Language.ModLang.TXT(Label1.Tag, Nothing)
        Label2.Content = LANG.Language.ModLang.TXT(Label2.Tag, Nothing)
        DataGridMailList.Columns(0).Header = LANG.Language.ModLang.TXT(DataGridMailList.Columns(0).Header, Nothing)
        DataGridMailList.Columns(1).Header = LANG.Language.ModLang.TXT(DataGridMailList.Columns(1).Header, Nothing)
        DataGridMailList.Columns(2).Header = LANG.Language.ModLang.TXT(DataGridMailList.Columns(2).Header, Nothing)
        DataGridMailList.Columns(3).Header = LANG.Language.ModLang.TXT(DataGridMailList.Columns(3).Header, Nothing)
        DataGridMailList.Columns(4).Header = LANG.Language.ModLang.TXT(DataGridMailList.Columns(4).Header, Nothing)
        DataGridMailList.Columns(5).Header = LANG.Language.ModLang.TXT(DataGridMailList.Columns(5).Header, Nothing)
        DataGridMailList.Columns(6).Header = LANG.Language.ModLang.TXT(DataGridMailList.Columns(6).Header, Nothing)
        DataGridMailList.Columns(7).Header = LANG.Language.ModLang.TXT(DataGridMailList.Columns(7).Header, Nothing)

    End Sub

    ''' <summary>
    ''' Every selection change reloads the grid, including those made by loadDAta and by setting
    ''' SelectedValue after an add or a copy.
    ''' </summary>
    Private Sub CmbGroupPDF_SelectionChanged(sender As Object, e As Controls.SelectionChangedEventArgs) Handles CmbGroupPDF.SelectionChanged
        updatelist()
    End Sub

    ''' <summary>
    ''' Edits the clicked row in place. Display position 1 opens the file dialog and stores the
    ''' path; position 2 sets DocumentProperties to True when its check box is checked. Changes stay
    ''' on the tracked entity until a SubmitChanges writes them.
    ''' </summary>
    Private Sub DataGridMailList_MouseDoubleClick(sender As Object, e As MouseButtonEventArgs) Handles DataGridMailList.MouseDoubleClick
        Try
            ' A double-click with no current cell column, or with an invalid current cell, does
            ' nothing.
            If IsNothing(DataGridMailList.CurrentCell.Column) Then
                Exit Sub
            End If

            If DataGridMailList.CurrentCell.IsValid = False Then
                Exit Sub
            End If
            Dim mydata As IXRERIA.XlsPivot.tblConvertToPDFDetail = DataGridMailList.SelectedItem

            ' DisplayIndex is the on-screen position, so reordering columns changes which column
            ' triggers each case.
            Select Case DataGridMailList.CurrentCell.Column.DisplayIndex

                Case 1
                    mydata.FileName = selectFile()
                Case 2
                    Dim cellBox = TryCast(DataGridMailList.CurrentCell.Column.GetCellContent(DataGridMailList.CurrentCell.Item), CheckBox)
                    If cellBox IsNot Nothing AndAlso cellBox.IsChecked = True Then
                        mydata.DocumentProperties = True

                    Else

                    End If
            End Select


        Catch ex As Exception



        End Try

    End Sub

    ''' <summary>
    ''' For each grid row, passes the Excel path, a .pdf output path, Optimizefor and
    ''' DocumentProperties to ZipActions.ExportXlsToPD. For example, C:\data\report.xlsx is exported
    ''' to C:\data\report.pdf.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As RoutedEventArgs)
        Dim zipfile = "C:\mydir\"
        Dim ZipActions = New ZipActions
        Dim tempName As String
        Dim FileName As String
        Try
            For Each h As IXRERIA.XlsPivot.tblConvertToPDFDetail In DataGridMailList.Items
                Dim r = h
                tempName = h.FileName
                FileName = Path.GetFileNameWithoutExtension(tempName)
                FileName = Path.ChangeExtension(tempName, ".pdf")
                ' Any existing PDF at the output path is deleted before the export writes to it.
                If File.Exists(FileName) Then
                    File.Delete(FileName)
                End If
                ZipActions.ExportXlsToPD(h.FileName, FileName, h.Optimizefor, h.DocumentProperties)
            Next
        Catch ex As Exception
            MsgLogBox.MsgBox(ex, False)
        End Try

    End Sub
End Class
