' Keeps named sets of Excel .xlsx file entries in two tables reached through the DcZipXls data
' context: header rows hold only a SetName, and detail rows hold a SetName, a file path and the
' Slicers, SlicersCash and Model flags. The combo box lists the headers. Changing its selection
' runs updatelist, which fills the grid with that set's detail rows. The buttons add, copy, save
' and remove sets or rows, submit each change at once, then refresh through loadDAta or
' updatelist. All handlers share the single zipContext field, so it must exist before loadDAta is
' first called.
Imports System.Windows.Forms
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input
Imports IXRERIA.LANG.Language
Imports IXRERIA.Melvotix
Imports IXRERIA.Logs.Msg
Class frmSelectFileToZip
    ''' <summary>
    ''' The one data context every handler queries and submits through, so rows loaded for the grid
    ''' stay tracked by it between clicks. It is replaced after a set is removed, so later queries
    ''' start from a fresh context.
    ''' </summary>
    Dim zipContext As DcZipXls
    Public Sub New()
        InitializeComponent()
        ' Captions come from TXT, keyed by each control's Tag. The grid columns pass their current
        ' header text as the key.
        Title = TXT(Tag)
        BtnAddGroup.Content = TXT(BtnAddGroup.Tag)
        BtnAddLine.Content = TXT(BtnAddLine.Tag)
        BtnCoipyLine.Content = TXT(BtnCoipyLine.Tag)
        BtnCopySet.Content = TXT(BtnCopySet.Tag)
        BtnRemoveSet.Content = TXT(BtnRemoveSet.Tag)
        BtnRemoveLine.Content = TXT(BtnRemoveLine.Tag)
        BtnSave.Content = TXT(BtnSave.Tag)
        Label1.Content = TXT(Label1.Tag)
        Label2.Content = TXT(Label2.Tag)

        DataGridMailList.Columns(0).Header = TXT(DataGridMailList.Columns(0).Header)
        DataGridMailList.Columns(1).Header = TXT(DataGridMailList.Columns(1).Header)
        DataGridMailList.Columns(2).Header = TXT(DataGridMailList.Columns(2).Header)
        Button2.Content = TXT(Button2.Tag)
        ' Must be created before loadDAta, which queries it at once.
        zipContext = New DcZipXls(Registration.ConnectionString(Registration.TimeOut.Normal))
        loadDAta()
    End Sub
    Private Property updateRecord

    Sub loadDAta()
        Try
            ' An empty string enumerates as zero characters, so the grid shows no rows while the
            ' combo is rebuilt.
            DataGridMailList.ItemsSource = ""
            ' The headers are sorted by name and materialized, so the combo binds to entity
            ' objects rather than a live query.
            Dim setGroup = (From p In zipContext.tblZipXlsHeaders Order By p.SetName Select p).ToList
            Try
            CmbGroup.ItemsSource = ""
            CmbGroup.ItemsSource = setGroup

                ' Displaying and selecting by SetName makes SelectedValue the plain set name. The
                ' other handlers call ToString on it and compare it in their queries.
                CmbGroup.DisplayMemberPath = "SetName"
                CmbGroup.SelectedValuePath = "SetName"
            Catch ex As StackOverflowException
            Catch ex As Exception
            End Try
            ' Selecting index 0 raises SelectionChanged, and updatelist then shows the first set's
            ' rows. When there are no headers, the grid stays cleared.
            If CmbGroup.Items.Count > 0 Then
                CmbGroup.SelectedIndex = 0
            End If

        Catch ex As Exception
            MsgLogBox.MsgBox(ex, False)
        End Try
    End Sub

    Private Sub BtnAddGroup_Click(sender As Object, e As RoutedEventArgs) Handles BtnAddGroup.Click
        Try
            ' InputBox returns an empty string on Cancel or a blank entry, so the handler stops
            ' without touching the database.
            Dim insertName As String = InputBox("Add Group", "Enter a group name")
            If insertName.Length = 0 Then
                Return
            End If
            ' The lookup by name decides between the overwrite prompt and creating a new set.
            Dim existingGroup As tblZipXlsHeader = (From p In zipContext.tblZipXlsHeaders Where p.SetName = insertName Select p).FirstOrDefault
            If Not IsNothing(existingGroup) Then
                Dim dialogrsl = System.Windows.MessageBox.Show("Name exist. Overwrite?", "Existing name", MessageBoxButton.YesNo)
                If dialogrsl = MessageBoxResult.Yes Then
                    ' Answering Yes queues every header row with this name for deletion, submits
                    ' in one call and reloads the combo.
                    For Each d In (From p In zipContext.tblZipXlsHeaders Where p.SetName = insertName).Select(Function(p) p)
                        zipContext.tblZipXlsHeaders.DeleteOnSubmit(d)
                    Next
                    zipContext.SubmitChanges()
                    loadDAta()
                Else
                    Return
                End If
            Else
                Dim insertGroup As New tblZipXlsHeader
                With insertGroup
                    .SetName = insertName
                End With
                ' The header is saved first, then the file picker opens. If the picker is
                ' cancelled, selectFile returns an empty string, and that string is stored as the
                ' FileName of the new detail row.
                zipContext.tblZipXlsHeaders.InsertOnSubmit(insertGroup)
                zipContext.SubmitChanges()
                Dim fileName As String = selectFile()

                Dim it As New tblZipXlsDetail
                With it
                    .SetName = insertName
                    .FileName = fileName
                    ' New entries have slicers, slicer cache and model removed by default. The same
                    ' defaults are used in Add file.
                    .Slicers = True
                    .SlicersCash = True
                    .Model = True
                End With
                zipContext.tblZipXlsDetails.InsertOnSubmit(it)
                zipContext.SubmitChanges()
                loadDAta()
                ' The new set is selected by name through SelectedValuePath, which triggers
                ' updatelist to show its single row.
                CmbGroup.SelectedValue = insertName
            End If

        Catch ex As Exception
        MsgLogBox.MsgBox(ex, False)
        End Try
    End Sub

    Private Sub BtnRemoveSet_Click(sender As Object, e As RoutedEventArgs) Handles BtnRemoveSet.Click
        Try
            ' With no sets listed there is no SelectedValue to delete by.
            If CmbGroup.Items.Count = 0 Then
                Exit Sub
            End If
            Dim answer = MsgLogBox.MsgBox("Are you sure?", vbOKCancel)
            If answer = System.Windows.Forms.DialogResult.OK Then
                ' The detail rows of the selected set are queued before its header rows, and one
                ' SubmitChanges sends both.
                For Each d In (From p In zipContext.tblZipXlsDetails Where p.SetName = CmbGroup.SelectedValue.ToString).Select(Function(p) p)
                    zipContext.tblZipXlsDetails.DeleteOnSubmit(d)
                Next
                For Each d In (From p In zipContext.tblZipXlsHeaders Where p.SetName = CmbGroup.SelectedValue.ToString).Select(Function(p) p)
                    zipContext.tblZipXlsHeaders.DeleteOnSubmit(d)
                Next
                zipContext.SubmitChanges()
                ' A fresh context drops the tracked entities that were just deleted before the
                ' combo is reloaded.
                zipContext = New DcZipXls(Registration.ConnectionString(Registration.TimeOut.Normal))
                loadDAta()
            End If
        Catch ex As Exception
        MsgLogBox.MsgBox(ex, False)
        End Try
    End Sub

    Private Sub CmbGroup_SelectionChanged(sender As Object, e As SelectionChangedEventArgs) Handles CmbGroup.SelectionChanged
        updatelist()
    End Sub
    Sub updatelist()
        Try
            If CmbGroup.Items.Count > 0 Then
                ' The details are filtered by the selected set name and materialized, so the grid
                ' edits these tracked entity instances directly.
                Dim setGroup = (From m In zipContext.tblZipXlsDetails Where m.SetName = CmbGroup.SelectedValue.ToString Select m).ToList
                If setGroup.Count > 0 Then

                    ' BeginInit and EndInit wrap the rebinding so the grid applies the new source
                    ' in one step.
                    DataGridMailList.BeginInit()
                    DataGridMailList.ItemsSource = setGroup
                    DataGridMailList.EndInit()
                    DataGridMailList.IsEnabled = True
                Else
                    ' A set with no detail rows leaves an empty grid.
                    DataGridMailList.ItemsSource = ""
                End If
            End If
        Catch ex As Exception
        MsgLogBox.MsgBox(ex, False)
        End Try
    End Sub

    Private Sub Button2_Click(sender As Object, e As RoutedEventArgs) Handles Button2.Click
        Me.Close()

    End Sub
    Private Sub BtnSave_Click(sender As Object, e As RoutedEventArgs) Handles BtnSave.Click
        Try
            Dim up As tblZipXlsDetail = (From p In zipContext.tblZipXlsDetails Select p).First
            ' Each grid item is matched back by FileName and SetName, and its values are copied
            ' onto every matching row. For example, two identical rows made by the copy-row button
            ' both match each grid item, so each ends with the flags of the last of them
            ' processed.
            For Each it As tblZipXlsDetail In DataGridMailList.Items
                Dim p = (From m In zipContext.tblZipXlsDetails Where m.FileName = it.FileName AndAlso m.SetName = it.SetName Select m)
                For Each u In p
                    With u
                        .SetName = it.SetName
                        .FileName = it.FileName
                        .Slicers = it.Slicers
                        .SlicersCash = it.SlicersCash
                        .Model = it.Model
                    End With
                    Try
                        ' Submitting per row means a failed save is shown while the remaining rows
                        ' are still tried.
                        zipContext.SubmitChanges()
                    Catch ex As Exception
                    MsgLogBox.MsgBox(ex, False)
                    End Try
                Next
                updatelist()
            Next
        Catch ex As Exception
MsgLogBox.MsgBox(ex, False)
        End Try
    End Sub

    Private Sub BtnAddLine_Click(sender As Object, e As RoutedEventArgs) Handles BtnAddLine.Click
        Try
            Dim it As New tblZipXlsDetail
            With it
                ' With no set selected, ToString on a null SelectedValue throws, and the catch
                ' below reports it as a missing group.
                .SetName = CmbGroup.SelectedValue.ToString
                .FileName = selectFile()
                .Slicers = True
                .SlicersCash = True
                .Model = True
            End With
            zipContext.tblZipXlsDetails.InsertOnSubmit(it)
            zipContext.SubmitChanges()
            updatelist()
        Catch ex As Exception
            ' With no set selected the missing group is reported; any other failure is shown as it is.
            If CmbGroup.SelectedValue Is Nothing Then
                MsgLogBox.MsgBox("Please select a group")
            Else
                MsgLogBox.MsgBox(ex, False)
            End If
        End Try
    End Sub

    Private Sub BtnCopySet_Click(sender As Object, e As RoutedEventArgs) Handles BtnCopySet.Click
        ' A blank name or Cancel ends the copy before any query runs.
        Dim insertName As String = InputBox("Add Group", "Enter a group name")
        If insertName.Length = 0 Then
            Exit Sub
        End If
        Try
            Dim insertGroup As New tblZipXlsHeader
            With insertGroup
                .SetName = insertName
            End With
            Dim setGroup = (From p In zipContext.tblZipXlsHeaders Select p)
            ' Whether the target set exists is judged by its detail rows only. Answering Yes
            ' deletes those rows before the copy.
            Dim setGroupDetail = (From p In zipContext.tblZipXlsDetails Where p.SetName = insertName Select p).ToList
            If setGroupDetail.Count > 0 Then
                Dim dialogrsl = System.Windows.MessageBox.Show("Group " & insertName & " Exists. Overwrite?", "Esisting group ", MessageBoxButton.YesNo)
                If dialogrsl = MessageBoxResult.Yes Then
                    For Each d In setGroupDetail
                        zipContext.tblZipXlsDetails.DeleteOnSubmit(d)
                    Next
                    zipContext.SubmitChanges()
                Else
                    Exit Sub
                End If
            End If
            ' The header is added only when none has this name, so copying onto an existing empty
            ' set, or overwriting one, reuses its header.
            If Not (From h In zipContext.tblZipXlsHeaders Where h.SetName = insertName).Any() Then
                zipContext.tblZipXlsHeaders.InsertOnSubmit(insertGroup)
                zipContext.SubmitChanges()
            End If
            ' Every row currently shown, which is the selected set, is copied under the new name
            ' with the same path and flags. For example, set A with three rows copied to B gives B
            ' three new rows.
            For Each p As tblZipXlsDetail In DataGridMailList.Items
                Dim copy As tblZipXlsDetail = p
                Dim newCopy As New tblZipXlsDetail
                With newCopy
                    .SetName = insertName
                    .FileName = copy.FileName
                    .Slicers = copy.Slicers
                    .SlicersCash = copy.SlicersCash
                    .Model = copy.Model
                End With
                zipContext.tblZipXlsDetails.InsertOnSubmit(newCopy)
                zipContext.SubmitChanges()
            Next
            ' Reloading rebuilds the combo so the new set can be selected by name and its rows
            ' shown.
            loadDAta()
            CmbGroup.SelectedValue = insertName
        Catch ex As Exception
        MsgLogBox.MsgBox(ex, False)
        End Try
    End Sub

    Private Sub BtnRemoveLine_Click(sender As Object, e As RoutedEventArgs) Handles BtnRemoveLine.Click
        ' SelectedItem is Nothing when no grid row is selected, which is checked before asking for
        ' confirmation.
        Dim up As tblZipXlsDetail = DataGridMailList.SelectedItem
        If IsNothing(up) Then
            System.Windows.MessageBox.Show("Select a record for delete")
            Exit Sub
        End If
        Try
            Dim answer = MsgLogBox.MsgBox("Are you sure?", vbOKCancel)
            If answer = System.Windows.Forms.DialogResult.OK Then
                ' Rows are matched by both file name and set name, so duplicates made by the
                ' copy-row button are all removed together. Two identical rows are both deleted.
                For Each d In (From p In zipContext.tblZipXlsDetails Where p.FileName = up.FileName AndAlso p.SetName = up.SetName).Select(Function(p) p)
                    zipContext.tblZipXlsDetails.DeleteOnSubmit(d)

                Next
                zipContext.SubmitChanges()
                updatelist()
            End If
        Catch ex As Exception
           MsgLogBox.MsgBox(ex, False)
        End Try
    End Sub

    Private Sub BtnCoipyLine_Click(sender As Object, e As RoutedEventArgs) Handles BtnCoipyLine.Click
        ' The selected row is duplicated within the same set with identical values, so the set
        ' then holds two rows for one file.
        Dim copy As tblZipXlsDetail = DataGridMailList.SelectedItem
        If (copy Is Nothing) Then
            System.Windows.MessageBox.Show("Select please a row for copy")
            Exit Sub
        End If
        Dim newCopy As New tblZipXlsDetail
        Try
            With newCopy
                .SetName = copy.SetName
                .FileName = copy.FileName
                .Slicers = copy.Slicers
                .SlicersCash = copy.SlicersCash
                .Model = copy.Model
            End With
            zipContext.tblZipXlsDetails.InsertOnSubmit(newCopy)
            zipContext.SubmitChanges()
            updatelist()
        Catch ex As Exception
           MsgLogBox.MsgBox(ex, False)
        End Try
    End Sub

    Private Sub Row_DoubleClick(sender As Object, e As MouseButtonEventArgs)

    End Sub

    Function selectFile() As String
        ' Shows the Windows Forms open dialog listing only .xlsx files. It returns the chosen full
        ' path, or an empty string when the dialog is not confirmed with OK.
        Dim openDialog As New OpenFileDialog
        Dim fName As String = ""
        openDialog.Title = "Select Excel file"
        openDialog.InitialDirectory = "C:\"
        openDialog.Filter = "Microsoft Excel|*.xlsx"
        openDialog.FilterIndex = 2
        ' RestoreDirectory puts the process's current directory back after the dialog closes.
        openDialog.RestoreDirectory = True
        If openDialog.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            fName = openDialog.FileName
        End If
        Return fName
    End Function

    Private Sub BtnAddGroup_GotTouchCapture(sender As Object, e As TouchEventArgs) Handles BtnAddGroup.GotTouchCapture

    End Sub
End Class
