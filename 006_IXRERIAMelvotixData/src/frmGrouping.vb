' Lets the user edit groupings, where each row pairs a group name with a file path picked from a
' list of known files. The constructor loads the grouping data first, then translates the
' captions, then binds the grid, because binding reads the loaded tables' column names. The task
' items add a group, delete the selected rows, save after a confirmation, or close the form. Every
' change is made on the shared dcGroup dataset, and SaveSettings runs only when the user confirms
' a save.
Imports IXRERIA.LANG.Language
Imports IXRERIA.Logs.Msg
Imports IXRERIA.UI
Imports Xceed.Grid.Editors
Imports Xceed.Grid
Imports System.ComponentModel
Imports Xceed.SmartUI

Public Class frmGrouping
    Private dcGroup As dcGrouping


    Public Sub New()

        MyBase.New()
        ' The license keys are set before InitializeComponent so that the Xceed controls created
        ' there are licensed when they are built.
        Xceed.Grid.Licenser.LicenseKey = "XXXXX-XXXXX-XXXXX-XXXX"
        Xceed.SmartUI.Licenser.LicenseKey = "XXXXX-XXXXX-XXXXX-XXXX"
        ' This call is required by the designer.
        InitializeComponent()

        ' dcGroup must be created and loaded here, because ControlBinding below binds the grid to
        ' its tables and reads their column names.
        dcGroup = New dcGrouping
        dcGroup.loadData()

#Region " Translation Captions "

        ' Each designer caption is passed to TXT as the key and replaced by its translated text.
        Me.Text = TXT(Me.Text, Nothing)
        Me.TaskAddName.Text = TXT(Me.TaskAddName.Text, Nothing)
        Me.TaskClose.Text = TXT(Me.TaskClose.Text, Nothing)
        Me.TaskDelete.Text = TXT(Me.TaskDelete.Text, Nothing)
        Me.TaskRename.Text = TXT(Me.TaskRename.Text, Nothing)
        Me.TaskSave.Text = TXT(Me.TaskSave.Text, Nothing)

#End Region

        Me.ControlBinding()


    End Sub

    Private Sub frmGrouping_Closing(ByVal sender As Object, ByVal e As CancelEventArgs) Handles MyBase.Closing


    End Sub


    ''' <summary>
    ''' Binds the grid to tbl_Grouping and turns the path column into a combo box over tblDIFile.
    ''' Its display and value members are both the Path column, so each cell stores the path string
    ''' itself.
    ''' </summary>
    Public Sub ControlBinding()
        Try


            Dim filecol As String = dcGroup.DsGrouping1.tblDIFile.PathColumn.ColumnName
            Dim nameCol As String = dcGroup.DsGrouping1.tbl_Grouping.GroupNameColumn.ColumnName


            With Me.GridFileName
                ' BeginInit and EndInit bracket the changes so the column setup is applied in one
                ' pass.
                .BeginInit()
                .DataSource = dcGroup.DsGrouping1.tbl_Grouping

                Dim combo As New GridComboBox
                With combo
                    .DataSource = dcGroup.DsGrouping1.tblDIFile
                    .DisplayMember = filecol
                    .ValueMember = filecol

                End With

                ' The same combo serves as both editor and viewer, so a cell shows the same text
                ' as the dropdown list.
                .Columns.Item(filecol).CellEditor = combo
                .Columns.Item(filecol).CellViewer = combo
                .Columns.Item(filecol).Title = TXT("File", Nothing)
                .Columns.Item(filecol).Width = 200

                .Columns.Item(nameCol).Title = TXT(nameCol, Nothing)
                AddHandler combo.SelectedIndexChanged, AddressOf cell_ValueChanged

                ' If hooking the handlers fails, the error is not reported, so EndInit below still
                ' runs.
                Try


                    ' The handlers are hooked on the template cells, from which the grid builds
                    ' its data rows.
                    For Each c As Cell In Me.GridFileName.DataRowTemplate.Cells
                        AddHandler c.ValueChanging, New ValueChangingEventHandler(AddressOf cell_ValueChanging)
                        AddHandler c.ValueChanged, New EventHandler(AddressOf cell_ValueChanged)
                    Next

                    ' This second template gets only the trimming handler.
                    For Each c As Cell In Me.dataRowTemplate1.Cells
                        AddHandler c.ValueChanging, New ValueChangingEventHandler(AddressOf cell_ValueChanging)
                    Next

                Catch ex As Exception
                End Try


                .EndInit()
            End With


        Catch ex As Exception
            MsgLogBox.MsgBox(ex, False)
        End Try

    End Sub

    Private Sub ButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Me.DialogResult = Windows.Forms.DialogResult.Cancel

    End Sub

    Private Sub TaskSave_Click(ByVal sender As System.Object, ByVal e As Xceed.SmartUI.SmartItemClickEventArgs) Handles TaskSave.Click

        If MsgLogBox.MsgBox(TXT("Are you Sure?", Nothing), MsgBoxStyle.Information Or MsgBoxStyle.YesNo) = Windows.Forms.DialogResult.Yes Then
            Try
                ' EndCurrentEdit commits any row still being edited in each table, so SaveSettings
                ' writes it too.
                For Each table As DataTable In dcGroup.DsGrouping1.Tables
                    BindingContext(dcGroup.DsGrouping1, table.TableName).EndCurrentEdit()
                Next


                dcGroup.SaveSettings()
            Catch ex As Exception
                MsgLogBox.MsgBox(ex, False)
            End Try


        End If
    End Sub

    Private Sub TaskAddName_Click(ByVal sender As System.Object, ByVal e As Xceed.SmartUI.SmartItemClickEventArgs) Handles TaskAddName.Click

        Try
            ' If the user cancels the input box, it returns an empty string, which the length
            ' check below rejects.
            Dim groupName = Trim(InputBox(TXT("Insert Name", Nothing)))
            ' A new group needs a file, so the check for files comes first.
            If dcGroup.DsGrouping1.tblDIFile.Rows.Count = 0 Then
                MsgLogBox.MsgBox(TXT("There Is not Any File Defined", Nothing))
                Return
            End If
            groupName = groupName.Trim()
            If groupName.Length() = 0 Then
                MsgLogBox.MsgBox(TXT("Please Select Name", Nothing))
                Return
            End If

            ' The name is rejected if FindInvalidChars returns any text at all.
            If FindInvalidChars(groupName).Length() > 0 Then

                MsgLogBox.MsgBox(TXT("Nont Valid Characters", Nothing))
                Return

            End If

            ' The new group defaults to column 0 of the first file row. For example, if the rows
            ' are "a.txt" and "b.txt", the group starts with "a.txt".
            dcGroup.AddData(groupName, CStr(dcGroup.DsGrouping1.tblDIFile.Rows(0).Item(0)))
        Catch ex As Exception
            MsgLogBox.MsgBox(ex, False)
        End Try
    End Sub

    Private Sub frmGrouping_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed


    End Sub


    Private Sub cell_ValueChanging(ByVal sender As Object, ByVal e As Xceed.Grid.ValueChangingEventArgs)
        Try

            ' Trims the incoming value, so "  Sales " is stored as "Sales". A Nothing value
            ' becomes "" through CStr.
            e.NewValue = Trim(CStr(e.NewValue))

            With Me.GridFileName
                .BeginInit()
                .EndInit()
            End With
        Catch ex As Exception

        End Try
    End Sub

    Private Sub cell_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            ' Gets the edited cell from sender and the row that contains it.
            Dim c As Xceed.Grid.Cell = CType(sender, Xceed.Grid.Cell)
            Dim r As CellRow = c.ParentRow

        Catch ex As Exception

        End Try

    End Sub


    Private Sub TaskClose_Click(ByVal sender As System.Object, ByVal e As Xceed.SmartUI.SmartItemClickEventArgs) Handles TaskClose.Click

        ' Setting DialogResult ends a modal ShowDialog call, and the caller receives No, which
        ' differs from the Cancel set in ButtonCancel_Click.
        Me.DialogResult = Windows.Forms.DialogResult.No
    End Sub

    Private Sub TaskDelete_Click(ByVal sender As System.Object, ByVal e As Xceed.SmartUI.SmartItemClickEventArgs) Handles TaskDelete.Click
        Try
            Try
                If Me.GridFileName.SelectedRows.Count > 0 Then
                    If MsgLogBox.MsgBox(TXT("Are you Sure you want to delete this rows?", Nothing), MsgBoxStyle.YesNo Or MsgBoxStyle.Information) = Windows.Forms.DialogResult.Yes Then
                        With Me.GridFileName
                            .BeginInit()
                            With .SelectedRows
                                ' The loop runs backwards because each Remove shrinks
                                ' SelectedRows. With 3 selected rows it removes indexes 2, 1 and
                                ' 0, and going forwards would skip rows.
                                For index As Integer = .Count - 1 To 0 Step -1

                                    With .Item(index)

                                        .Remove()

                                    End With
                                Next

                            End With
                            .EndInit()
                        End With

                    End If
                End If
            Catch ex As Exception
                MsgLogBox.MsgBox(ex, False)
            End Try
        Finally

        End Try
    End Sub

End Class
