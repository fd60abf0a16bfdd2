' Keeps named groups of Excel workbook paths in a SQL Server table and, for the selected group,
' opens each workbook through Excel interop and freezes panes below each sheet's print title rows.
' LoadData creates the table if it is absent, fills the typed dataset and fills Groups. Setting
' SelectedGroup then rebuilds BookSet from that group's dataset rows. Workbook and group edits
' change dataset rows in memory, and SaveData writes them through the table adapter. The
' isNamingGroupOnSave flag stops the BookSet rebuild while SaveData names a group that was never
' named.
Imports System.Collections.ObjectModel
Imports System.Windows
Imports System.Runtime.InteropServices
Imports Excel = Microsoft.Office.Interop.Excel
Imports IXRERIA.Logs.Msg
Imports IXRERIA.Melvotix

''' <summary>
''' Derives from DependencyObject so its properties can be WPF dependency properties and so
''' Dispatcher is available for marshalling data work onto the UI thread.
''' </summary>
Public Class ViewModel
    Inherits DependencyObject


#Region "Prop-s of bookset"
    ''' <summary>
    ''' The metadata default is a single collection instance, shared by every ViewModel that never
    ''' assigns BookSet; the constructor never assigns it and attaches its handler to that shared
    ''' instance.
    ''' </summary>
    Public Shared ReadOnly BookSetProperty As DependencyProperty =
        DependencyProperty.Register(NameOf(BookSet), GetType(ObservableCollection(Of Workbook)), GetType(ViewModel), New PropertyMetadata(New ObservableCollection(Of Workbook)))
    Public Shared ReadOnly GroupsProperty As DependencyProperty =
        DependencyProperty.Register(NameOf(Groups), GetType(ObservableCollection(Of String)), GetType(ViewModel), New PropertyMetadata(New ObservableCollection(Of String)))
    ''' <summary>
    ''' WPF runs OnSelectedGroupChanged only when the value actually changes, so assigning the
    ''' current group again does not rebuild BookSet.
    ''' </summary>
    Public Shared ReadOnly SelectedGroupProperty As DependencyProperty =
        DependencyProperty.Register(NameOf(SelectedGroup), GetType(String), GetType(ViewModel), New PropertyMetadata("", AddressOf OnSelectedGroupChanged))

    Friend Property WorkBookColumnHeader = "Workbook"

    ''' <summary>
    ''' dbAdapter must exist before LoadData, which configures it. The handler is attached after
    ''' LoadData, so the initial population of BookSet does not pass through it.
    ''' </summary>
    Public Sub New()
        Me.Owner = Nothing
        Me.dsFreesing = Nothing
        dbAdapter = New BooksDataSetTableAdapters.TableAdapterManager
        LoadData()
        AddHandler BookSet.CollectionChanged, AddressOf BookSetChanged
    End Sub

    ''' <summary>
    ''' Only Remove actions touch the dataset. For each removed workbook, the first live row with
    ''' the selected group and the same path is marked deleted. If no row matches, First throws and
    ''' the empty Catch ignores it. Clear raises Reset rather than Remove, so a BookSet rebuild
    ''' deletes nothing.
    ''' </summary>
    Private Sub BookSetChanged(sender As Object, e As Specialized.NotifyCollectionChangedEventArgs)
        Try
            If e.Action = Specialized.NotifyCollectionChangedAction.Remove Then
                For Each Book As Workbook In e.OldItems
                    Dim bookPath As String = Book.BookPath
                    ' bookPath is copied per iteration so each queued lambda sees its own
                    ' workbook's path.
                    Me.Dispatcher.Invoke(
                        Sub()
                            Try
                                Me.dsFreesing.tblFreezingList.Where(
                                        Function(r) r.RowState <> DataRowState.Deleted AndAlso r.GroupName = Me.SelectedGroup AndAlso r.FilePath = bookPath).First().Delete()
                            Catch
                            End Try
                        End Sub)
                Next
            End If
        Catch ex As Exception
            Debug.Print(ex.Message)
        End Try
    End Sub

    Friend Property Owner As Object
    Public Property BookSet As ObservableCollection(Of Workbook)
        Get
            Return GetValue(BookSetProperty)
        End Get
        Set(ByVal value As ObservableCollection(Of Workbook))
            SetValue(BookSetProperty, value)
        End Set
    End Property

    Public Property Groups As ObservableCollection(Of String)
        Get
            Return GetValue(GroupsProperty)
        End Get
        Set(ByVal value As ObservableCollection(Of String))
            SetValue(GroupsProperty, value)
        End Set
    End Property
    Public Property SelectedGroup As String
        Get
            Return CStr(GetValue(SelectedGroupProperty))
        End Get
        Set(ByVal value As String)
            SetValue(SelectedGroupProperty, value)
        End Set
    End Property

    ''' <summary>
    ''' d is converted implicitly to ViewModel. Any failure, including a dataset that LoadData never
    ''' created, is logged rather than thrown.
    ''' </summary>
    Public Shared Sub OnSelectedGroupChanged(ByVal d As DependencyObject, ByVal e As DependencyPropertyChangedEventArgs)
        Dim mdl As ViewModel = Nothing
        Try
            mdl = d
            ' While SaveData names a new group, no row carries that name yet, so a rebuild would
            ' empty BookSet. The flag keeps the list, and is reset here so the next change
            ' rebuilds normally.
            If mdl.isNamingGroupOnSave Then
                mdl.isNamingGroupOnSave = False
                Return
            End If
            ' The query is deferred and is enumerated after Clear, building one Workbook per live
            ' row of the new group.
            Dim dataRows = mdl.dsFreesing.tblFreezingList.Where(Function(r) r.RowState <> DataRowState.Deleted AndAlso r.GroupName = mdl.SelectedGroup)
            mdl.BookSet.Clear()
            For Each dr In dataRows
                mdl.BookSet.Add(New Workbook With {.vm = mdl, .BookPath = dr.FilePath})
            Next
        Catch ex As Exception
            MsgLogBox.LogWrite(ex)
        End Try
    End Sub
#End Region


#Region "DB Props and load/save data"

    Public Property dsFreesing As BooksDataSet
    Public Property dbAdapter As BooksDataSetTableAdapters.TableAdapterManager
    ''' <summary>
    ''' Runs on the UI thread. The opened connection stays open and is shared by the adapter manager
    ''' and the table adapter for later Fill and Update calls.
    ''' </summary>
    Sub LoadData()
        Me.Dispatcher.Invoke(Sub()
                                 Try
                                     Dim _connection As SqlClient.SqlConnection = New SqlClient.SqlConnection(Registration.SqlConstr(Registration.TimeOut.Long))
                                     If _connection.State <> ConnectionState.Open Then
                                         _connection.Open()
                                     End If
                                     ' Creates the table only if it is missing: ID is an identity
                                     ' primary key, GroupName is nvarchar(50) and required, and
                                     ' FilePath is nvarchar(250) and nullable. Longer names or
                                     ' paths are rejected by the server when saved.
                                     Dim notExistsTableDefinition = "if not exists (select * from sysobjects where name='tblFreezingList' and xtype='U') " _
                                            & "CREATE TABLE [dbo].[tblFreezingList](" & vbTab & "[ID] [int] IDENTITY(1,1) NOT NULL, [GroupName] [nvarchar](50) NOT NULL," & vbCrLf _
                                            & vbTab & "                [FilePath] [nvarchar](250) NULL, CONSTRAINT [PK_tblFreezingList] PRIMARY KEY CLUSTERED " & vbCrLf _
                                            & "                    (" & vbCrLf _
                                            & vbTab & "                    [ID] ASC" & vbCrLf _
                                            & "                    )WITH (PAD_INDEX = OFF, STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) ON [PRIMARY]" & vbCrLf _
                                            & "                    ) ON [PRIMARY]"
                                     Dim cmd As New SqlClient.SqlCommand(notExistsTableDefinition, _connection)
                                     cmd.ExecuteNonQuery()
                                     Me.dsFreesing = New BooksDataSet
                                     dbAdapter.Connection = _connection
                                     dbAdapter.tblFreezingListTableAdapter = New BooksDataSetTableAdapters.tblFreezingListTableAdapter
                                     dbAdapter.tblFreezingListTableAdapter.Connection = _connection
                                     ' ClearBeforeFill empties the table before filling, so a
                                     ' repeated load does not duplicate rows.
                                     dbAdapter.tblFreezingListTableAdapter.ClearBeforeFill = True
                                     dbAdapter.tblFreezingListTableAdapter.Fill(Me.dsFreesing.tblFreezingList)

                                     ' The builder derives delete and insert statements from the
                                     ' adapter's select command, quoting identifiers with square
                                     ' brackets, and they replace the adapter's own commands.
                                     Dim cmdBuilder As New SqlClient.SqlCommandBuilder(dbAdapter.tblFreezingListTableAdapter.Adapter)
                                     cmdBuilder.QuotePrefix = "["
                                     cmdBuilder.QuoteSuffix = "]"
                                     dbAdapter.tblFreezingListTableAdapter.Adapter.DeleteCommand = cmdBuilder.GetDeleteCommand
                                     dbAdapter.tblFreezingListTableAdapter.Adapter.InsertCommand = cmdBuilder.GetInsertCommand

                                     ' Distinct keeps each group name once, in the order of its
                                     ' first row.
                                     Dim groupNames = dsFreesing.tblFreezingList.Select(Function(b) b.GroupName).Distinct
                                     Me.Groups.Clear()
                                     For Each groupName In groupNames
                                         Me.Groups.Add(groupName)
                                     Next
                                     ' Selecting the first group triggers OnSelectedGroupChanged
                                     ' and fills BookSet. With no rows, Groups stays empty and
                                     ' SelectedGroup keeps its current value.
                                     If Not IsNothing(Me.Groups) AndAlso Me.Groups.Count > 0 Then SelectedGroup = Me.Groups(0)
                                 Catch ex As Exception
                                     MsgLogBox.LogWrite(ex)
                                 End Try
                             End Sub)
    End Sub
    ''' <summary>
    ''' Workbooks added while no group is selected get rows whose GroupName is empty. This step
    ''' prompts for a name and moves those rows into the new group before Update sends added and
    ''' deleted rows to the database.
    ''' </summary>
    Public Sub SaveData()
        Try
            If String.IsNullOrEmpty(Me.SelectedGroup) AndAlso Not IsNothing(Me.BookSet) AndAlso Me.BookSet.Count > 0 Then
                Me.isNamingGroupOnSave = True
                AddGroupExecuted()
                ' Reset again here because, if the prompt is cancelled, SelectedGroup does not
                ' change and the callback never clears the flag; the empty-named rows then keep
                ' their empty name.
                Me.isNamingGroupOnSave = False
                For Each tRow In Me.dsFreesing.tblFreezingList.Where(Function(r) r.RowState <> DataRowState.Deleted AndAlso r.GroupName = "")
                    tRow.GroupName = Me.SelectedGroup
                Next
            End If
            dbAdapter.tblFreezingListTableAdapter.Update(Me.dsFreesing.tblFreezingList)
        Catch ex As Exception
            MsgLogBox.LogWrite(ex)
        End Try
    End Sub

#End Region



#Region "Operations wih Groups in db"

    Public Property AddGroupCommand As RelayCommand = New RelayCommand(AddressOf AddGroupExecuted)
    Private isNamingGroupOnSave = False
    ''' <summary>
    ''' The default name ends in a random number from 10 to 98. An empty or cancelled prompt exits.
    ''' The name is added to Groups without a duplicate check and gets no database row until a
    ''' workbook is added and saved.
    ''' </summary>
    Public Sub AddGroupExecuted()
        Try
            Dim newGroupName = InputBox("New Group Name", , "New Group " & (New Random()).Next(10, 99))
            If String.IsNullOrEmpty(newGroupName) Then Exit Sub
            Me.Groups.Add(newGroupName)
            Me.SelectedGroup = newGroupName
        Catch ex As Exception
            MsgLogBox.LogWrite(ex)
        End Try
    End Sub

    Public Property CopyGroupCommand As RelayCommand = New RelayCommand(AddressOf CopyGroupExecuted)
    Public Sub CopyGroupExecuted()
        Try
            ' The number is appended with no space, for example "Copy of Sales42".
            Dim newGroupName = "Copy of " & Me.SelectedGroup & (New Random()).Next(10, 99)
            newGroupName = InputBox("New Group Name", , newGroupName)
            If String.IsNullOrEmpty(newGroupName) Then Exit Sub
            Me.Groups.Add(newGroupName)
            ' ToList snapshots the source rows, because adding rows to the same table while
            ' enumerating it would modify the collection being read.
            For Each sel In Me.dsFreesing.tblFreezingList.Where(Function(i) i.RowState <> DataRowState.Deleted AndAlso i.GroupName = Me.SelectedGroup).ToList
                dsFreesing.tblFreezingList.AddtblFreezingListRow(newGroupName, sel.FilePath)
            Next
            SaveData()
            ' Selected after saving, so the rebuild lists the copied rows.
            Me.SelectedGroup = newGroupName
        Catch ex As Exception
            MsgLogBox.LogWrite(ex)
        End Try
    End Sub
    Public Property RenameGroupCommand As RelayCommand = New RelayCommand(AddressOf RenameGroupExecuted)
    ''' <summary>
    ''' All live rows of the old group are renamed and saved. The old name is then replaced in
    ''' Groups by the new one, which is appended at the end.
    ''' </summary>
    Public Sub RenameGroupExecuted()
        Try
            Dim oldGroupName = SelectedGroup
            Dim newGroupName = InputBox("New Group Name", , SelectedGroup)
            If String.IsNullOrEmpty(newGroupName) Then Exit Sub
            For Each tRow In Me.dsFreesing.tblFreezingList.Where(Function(i) i.RowState <> DataRowState.Deleted AndAlso i.GroupName = oldGroupName)
                tRow.GroupName = newGroupName
            Next
            SaveData()
            Me.Groups.Remove(oldGroupName)
            Me.Groups.Add(newGroupName)
            SelectedGroup = newGroupName
        Catch ex As Exception
            MsgLogBox.LogWrite(ex)
        End Try
    End Sub
    Public Property RemoveGroupCommand As RelayCommand = New RelayCommand(AddressOf RemoveGroupExecuted)
    ''' <summary>
    ''' The snapshot is needed because deleting a row that was added but never saved removes it from
    ''' the table outright.
    ''' </summary>
    Public Sub RemoveGroupExecuted()
        Try
            Dim RemovedGroupName = SelectedGroup
            For Each tRow In Me.dsFreesing.tblFreezingList.Where(Function(i) i.RowState <> DataRowState.Deleted AndAlso i.GroupName = RemovedGroupName).ToList
                tRow.Delete()
            Next
            SaveData()
            Me.Groups.Remove(RemovedGroupName)
            ' Selecting the first remaining group rebuilds BookSet; when no group remains,
            ' SelectedGroup keeps the removed name.
            If Me.Groups.Count > 0 Then SelectedGroup = Me.Groups(0)
        Catch ex As Exception
            MsgLogBox.LogWrite(ex)
        End Try
    End Sub

#End Region

#Region "Workbooks and headers processing"

    Public Property AddRowCommand As RelayCommand = New RelayCommand(AddressOf AddRowExecuted)
    ''' <summary>
    ''' BookSetChanged ignores Add, so the dataset row is created here explicitly under the selected
    ''' group, which may be empty. It reaches the database only on SaveData.
    ''' </summary>
    Public Sub AddRowExecuted(sender As Object)
        Try
            Dim XLfd As New Forms.OpenFileDialog
            XLfd.InitialDirectory = Registration.WorkPath
            XLfd.Filter = "Excel files (*.xls?)|*.xls?"

            If XLfd.ShowDialog = Forms.DialogResult.OK Then
                BookSet.Add(New Workbook With {.vm = Me,
                                               .BookPath = XLfd.FileName})
                Me.dsFreesing.tblFreezingList.AddtblFreezingListRow(Me.SelectedGroup, XLfd.FileName)
            End If
        Catch ex As Exception
            MsgLogBox.LogWrite(ex)
        End Try
    End Sub
    Public Property SaveCommand As RelayCommand = New RelayCommand(AddressOf SaveData)
    Public Property FreezeExcelHeadersCommand As RelayCommand = New RelayCommand(AddressOf RunFreeze)
    ''' <summary>
    ''' The Boolean from FreezeExcelHeaders is discarded; "Done!" is shown whether or not every file
    ''' succeeded.
    ''' </summary>
    Public Sub RunFreeze()
        FreezeExcelHeaders(Me.SelectedGroup)
        If Helper.DetectExcel() Then Helper.KillExcel()
        MsgLogBox.MsgBox("Done!")
    End Sub
    ''' <summary>
    ''' Processes every live row of the group. A failure on one file sets the result to False and
    ''' moves on to the next. The double collect in Finally lets released COM wrappers finalize so
    ''' Excel can exit.
    ''' </summary>
    Public Function FreezeExcelHeaders(grp As String) As Boolean
        Dim res As Boolean = True
        Dim wb As Excel.Workbook = Nothing
        Try
            For Each file In Me.dsFreesing.tblFreezingList.Where(Function(fi) fi.RowState <> DataRowState.Deleted AndAlso fi.GroupName = grp)
                Try
                    wb = Helper.GetExcelWorkbook(file.FilePath, False)
                    FreezeAllHeaders(wb)
                    ' Closes without saving, because FreezeAllHeaders has already saved the
                    ' workbook.
                    wb.Close(False)
                    Marshal.ReleaseComObject(wb)
                Catch
                    res = False
                End Try
            Next
        Catch ex As Exception
            res = False
            MsgLogBox.LogWrite(ex)
        Finally
            GC.WaitForPendingFinalizers()
            GC.Collect()
            GC.WaitForPendingFinalizers()
            GC.Collect()
        End Try
        Return res
    End Function

    ''' <summary>
    ''' The sheet is activated because FreezePanes acts on the active window. Panes are always
    ''' unfrozen first, so a sheet without print titles ends with none frozen.
    ''' </summary>
    Public Sub FreezeHeader(sheet As Excel.Worksheet)
        Dim frozen_rows As Integer
        Dim last_row As Integer = 0
        Try
            sheet.Activate()
            sheet.Application.ActiveWindow.FreezePanes = False
            Try
                ' An empty PrintTitleRows makes Range throw, which leaves last_row at 0 and skips
                ' the sheet.
                last_row = sheet.Range(sheet.PageSetup.PrintTitleRows).Rows.Count
            Catch
            End Try
            If last_row = 0 Then
                Exit Sub
            End If
            ' The count is not the last row number when titles do not start at row 1. For example,
            ' "$2:$3" gives a count of 2, but Rows(2).Row is 3.
            last_row = sheet.Range(sheet.PageSetup.PrintTitleRows).Rows(last_row).Row
            ' With last row 3, row 4 is selected and freezing splits the window below row 3,
            ' keeping rows 1 to 3 visible.
            frozen_rows = last_row + 1
            sheet.Rows(frozen_rows).Select()
            sheet.Application.ActiveWindow.FreezePanes = True
            sheet.Range("A" & last_row).Select()
        Catch ex As Exception
            MsgLogBox.LogWrite(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Remembers the active sheet, freezes every worksheet, then reactivates the remembered sheet
    ''' so the workbook reopens on it. Alerts are turned off so Save runs without prompts.
    ''' </summary>
    Public Sub FreezeAllHeaders(wb As Excel.Workbook)
        Try
            wb.Application.ActiveWindow.WindowState = Excel.XlWindowState.xlNormal
            wb.Application.ActiveWindow.Activate()
            Dim sheet0 As Excel.Worksheet = wb.ActiveSheet
            For Each sheet As Excel.Worksheet In wb.Sheets
                FreezeHeader(sheet)
            Next
            sheet0.Activate()
            wb.Application.DisplayAlerts = False
            wb.Save()
        Catch ex As Exception
            MsgLogBox.LogWrite(ex)
        End Try
    End Sub

#End Region
End Class
