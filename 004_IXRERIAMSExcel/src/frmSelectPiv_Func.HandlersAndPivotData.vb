' Edits named sets of Excel workbooks that RefXls keeps in its DsRefreshXls1 dataset. A combo box
' lists the set names, and a grid bound to the default view of the worksheet-details table shows
' only the selected set's rows, through the RowFilter that CmbNames_SelectedItemChanged sets. Each
' toolbar task (add, copy, rename, delete set; add or remove file) calls RefXls and then selects a
' combo item, so that handler reloads the two check items and the filter. RefXls must already be
' assigned when ControlBinding runs, and closing offers to save pending dataset changes before
' RefXls is disposed. PivotData is a separate value holder.
Imports Xceed.SmartUI
Imports System
Imports Xceed.SmartUI.Controls.ListBox
Imports Xceed.SmartUI.Controls.ToolBar
Imports Xceed.SmartUI.Controls.TreeView
Imports Xceed.SmartUI.Controls.CheckedListBox
Imports Xceed.SmartUI.Controls.ComboBox
Imports Xceed.SmartUI.Controls.PropertyList
Imports Xceed.SmartUI.Controls.RulerTeldeno
Imports Xceed.SmartUI.Controls.BreadCrumb
Imports Xceed.SmartUI.Controls.ExplorerTaskPane
Imports Xceed.SmartUI.Controls.WizardTeldeno
Imports Xceed.Utils
Imports Xceed.Drawing
Imports Xceed.DateTime
Imports Xceed.DateTime.Drawing
Imports IXRERIA.Logs.Msg.MsgLogBox
Imports IXRERIA.Logs.exceptions
Imports IXRERIA.UI.Forms
Imports IXRERIA.Lang
Imports IXRERIA.Lang.Language
Imports IXRERIA.Lang.Language.ModLang
Imports System.IO
Imports Xceed.Grid
Imports Xceed.Grid.Collections
Imports IXRERIA.ClassLib

Partial Public Class frmSelectPiv_Func
	Inherits frmGradient

#Region " Windows Form Designer generated code "


#End Region

	''' <summary>
	''' Shared state for every handler: it owns the dataset the grid is bound to. It is created
	''' lazily in the selection and check handlers and disposed in the Closing handler.
	''' </summary>
	Private RefXls As RefreshXls

	Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

	End Sub

	' setto il colore alternato del gruppo livello 0
	Private Sub GridFileName_GroupAdded(ByVal sender As System.Object, ByVal e As Xceed.Grid.GroupAddedEventArgs) Handles GridFileName.GroupAdded
		' Only top-level groups alternate colours, by their position in Groups: index 0 Beige, 1
		' Ivory, 2 Beige, and so on.
		If e.Group.Level = 0 Then
			Dim idx As Integer = GridFileName.Groups.IndexOf(e.Group)
			If idx Mod 2 = 0 Then
				GridFileName.Groups(idx).BackColor = Color.Beige
			Else
				GridFileName.Groups(idx).BackColor = Color.Ivory
			End If
		End If
	End Sub

	''' <summary>
	''' Refills the combo box from RefXls.ListNames, rebinds the grid, hides the Name column that
	''' the RowFilter keys on, and localizes column titles through TXT. It hooks the edit handlers
	''' on the template cells, then selects the first name so the grid gets filtered.
	''' </summary>
	Public Sub ControlBinding()
		Dim Names As System.Array = RefXls.ListNames
		Dim idx As Integer

		'Clearing
		CmbNames.Items.Clear()

		' Filling the Combo box with filename
		If Names IsNot Nothing Then
			For idx = 0 To Names.Length - 1
				With CmbNames.Items
					.Add(Names(idx))
				End With
			Next
		End If

		' BeginInit and EndInit batch the rebinding; the Catch below swallows errors so EndInit
		' still pairs with this call.
		GridFileName.BeginInit()

		' DataMember is cleared because the source is already a single DataView, not a dataset
		' that needs a table name.
		GridFileName.DataMember = ""
		GridFileName.DataSource = RefXls.DsRefreshXls1.tblRefreshXlWSheetDetails.DefaultView
		Dim colname As String
		colname = RefXls.DsRefreshXls1.tblRefreshXlWSheetDetails.NameColumn.ColumnName
		GridFileName.Columns(colname).Visible = False

		For Each colx As Xceed.Grid.Column In GridFileName.Columns
			colx.Title = TXT(colx.FieldName, Nothing)
		Next


		Try
			' Handlers are added to the template cells so that data rows built from the template
			' raise them.
			For Each cell As Xceed.Grid.Cell In GridFileName.DataRowTemplate.Cells
				AddHandler cell.ValueChanging, New ValueChangingEventHandler(AddressOf cell_ValueChanging)
				AddHandler cell.ValueChanged, New EventHandler(AddressOf cell_ValueChanged)
			Next

			' The second template only gets ValueChanging, so cell_ValueChanged never runs for its
			' cells.
			For Each cell As Xceed.Grid.Cell In dataRowTemplate1.Cells
				AddHandler cell.ValueChanging, New ValueChangingEventHandler(AddressOf cell_ValueChanging)
			Next

		Catch ex As Exception
			Dim x As Exception = ex
		End Try

		GridFileName.EndInit()
		' Selecting an item raises CmbNames_SelectedItemChanged, which applies the filter. With no
		' names, the view keeps whatever filter it already had.
		If CmbNames.Items.Count > 0 Then
			CmbNames.SelectedItem = CmbNames.Items(0)
		End If
	End Sub

	''' <summary>
	''' HasChanges covers every table in the dataset. Answering Cancel skips SaveSettings, but
	''' RefXls is disposed either way.
	''' </summary>
	Private Sub frmSelectPiv_Func_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
		'aggiornamento dei dati

		If RefXls.DsRefreshXls1.HasChanges Then
			If MsgBox(TXT("Save your changes?", Nothing), MsgBoxStyle.OkCancel) = DialogResult.OK Then
				RefXls.SaveSettings()
			End If
		End If

		RefXls.Dispose()
	End Sub

	''' <summary>
	''' Returns the sheet names through the ByRef Sheets. On an exception it shows the error and
	''' leaves Sheets untouched, so callers that pass Nothing skip AddRow.
	''' </summary>
	Sub GetListSheets(ByVal Strname As String, ByRef Sheets As System.Array)
		Dim myexcel As New OpenExcel
		Try
			myexcel = New OpenExcel
			Sheets = myexcel.GetSheetNames(Strname)
		Catch ex As Exception
			MsgBox(ex, False)
		Finally
			myexcel = Nothing
		End Try
	End Sub

	''' <summary>
	''' Runs before the new value is stored. The column is identified by AccessibleName, and the
	''' file comes from the same row's XlFile cell. The proposed e.NewValue goes to ReValueFunction
	''' with False for the function column and True for the links column.
	''' </summary>
	Private Sub cell_ValueChanging(ByVal sender As Object, ByVal e As Xceed.Grid.ValueChangingEventArgs)
		Try
			If CType(sender, Xceed.Grid.DataCell).AccessibleName = "RefreshFunction" Then
				Dim filename As String
				' ToString throws on an empty XlFile value; the outer Catch then shows the error.
				' The links branch uses CType instead, which passes Nothing.
				filename = CType(sender, Xceed.Grid.DataCell).ParentRow.Cells.Item("XlFile").Value.ToString()
				GridFileName.BeginInit()
				Try
					' Needs a selected set name. A Nothing SelectedItem throws here and is
					' reported by the outer Catch.
					RefXls.ReValueFunction(CmbNames.SelectedItem.Text, filename, e.NewValue, False)
				Finally
					GridFileName.EndInit()
				End Try
			End If

			If CType(sender, Xceed.Grid.DataCell).AccessibleName = "RefreshLiks" Then
				Dim filename As String = CType(CType(sender, Xceed.Grid.DataCell).ParentRow.Cells.Item("XlFile").Value, String)
				GridFileName.BeginInit()
				Try
					RefXls.ReValueFunction(CmbNames.SelectedItem.Text, filename, e.NewValue, True)
				Finally
					GridFileName.EndInit()
				End Try
			End If

		Catch ex As Exception
			MsgBox(ex, False)
		End Try
	End Sub

	Private Sub CmbNames_SelectedItemChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmbNames.SelectedItemChanged
		Try
			If CmbNames.Items.Count > 0 Then
				If CmbNames.SelectedItem IsNot Nothing Then
					If IsNothing(RefXls) Then
						RefXls = New RefreshXls
					End If

					' The flag makes IsRefreshSQLcheckItem_CheckedChanged ignore the programmatic
					' Checked change below, so the loaded value is not written back to RefXls.
					isRefreshSQLCheckedChanging = True
					Dim refreshSQL As Object = RefXls.GetIsRefreshSQL(CmbNames.SelectedItem.Text)
					' Only a non-null, non-DBNull value equal to True checks the item. For
					' example, DBNull or Nothing leaves it unchecked.
					If (Not IsNothing(refreshSQL)) AndAlso (Not IsDBNull(refreshSQL)) AndAlso (refreshSQL = True) Then
						IsRefreshSQLcheckItem.Checked = True
					Else
						IsRefreshSQLcheckItem.Checked = False
					End If
					isRefreshSQLCheckedChanging = False

					' Same suppression pattern for the trusted-refresh check item and its handler.
					isTrustedRefreshCheckedChanging = True
					Dim trustedRefresh As Object = RefXls.GetIsTrustedRefresh(CmbNames.SelectedItem.Text)
					If (Not IsNothing(trustedRefresh)) AndAlso (Not IsDBNull(trustedRefresh)) AndAlso (trustedRefresh = True) Then
						IsSafeRefreshcheckItem.Checked = True
					Else
						IsSafeRefreshcheckItem.Checked = False
					End If
					isTrustedRefreshCheckedChanging = False

					If CmbNames.SelectedItem.Text.Length > 0 Then
						' Single quotes are doubled for DataView filter syntax: a set named Q1'24
						' gives Name = 'Q1''24'. Empty text leaves the previous filter in place.
						RefXls.DsRefreshXls1.tblRefreshXlWSheetDetails.DefaultView.RowFilter = "Name = '" & CmbNames.SelectedItem.Text.Replace("'", "''") & "'"
					End If
				End If
			End If
		Catch ex As Exception
			MsgBox(ex, False)
		End Try
	End Sub

	''' <summary>
	''' Adds one workbook to the selected set: it asks for a file, reads its sheet names and passes
	''' them to RefXls.AddRow together with the advanced-GUI check state. Nothing is saved until
	''' TaskSave or closing.
	''' </summary>
	Private Sub TaskAddFile_Click(ByVal sender As Object, ByVal e As Xceed.SmartUI.SmartItemClickEventArgs) Handles TaskAddFile.Click
		Dim myexcel As OpenExcel
		Dim gridx As CellRow
		Try
			If CmbNames.Items.Count = 0 Then
				MsgBox(TXT("Select Name for this Set", Nothing), MsgBoxStyle.Information)
				Exit Sub
			End If

			' A Nothing SelectedItem throws here; the Catch shows the error.
			If CmbNames.SelectedItem.Text.Length = 0 Then
				MsgBox(TXT("Select Name for this Set", Nothing), MsgBoxStyle.Information)
				Exit Sub
			End If

			With OpenFileDialog1
				.RestoreDirectory = False
				.InitialDirectory = IXRERIA.Melvotix.Registration.WorkPath

				.CheckFileExists = True
				.Multiselect = False
				.ReadOnlyChecked = True
				' The ? wildcard also admits four-letter extensions beginning with xls, such as
				' .xlsm or .xlsb.
				.Filter = "Excel files |*.Xlsx;*.xls;*.xls?"

				If .ShowDialog() = Windows.Forms.DialogResult.OK Then

					Dim sheets As System.Array = Nothing
					GetListSheets(.FileName, sheets)
					If sheets IsNot Nothing Then RefXls.AddRow(CmbNames.SelectedItem.Text, .FileName, sheets, IsAdvancedGUIcheckItem.Checked)

				End If
			End With


		Catch ex As Exception
			MsgBox(ex, False)
		Finally
			myexcel = Nothing
			gridx = Nothing
		End Try
	End Sub

	Private Sub TaskDeleteRows_Click(ByVal sender As Object, ByVal e As Xceed.SmartUI.SmartItemClickEventArgs) Handles TaskDeleteRows.Click
		Dim i As Integer

		Try
			If GridFileName.SelectedRows.Count > 0 Then
				' When every data row is selected, the whole set goes through DeleteSet, which
				' saves at once. Otherwise only the selected rows are removed, and they are not
				' saved yet.
				If GridFileName.SelectedRows.Count = GridFileName.DataRows.Count Then
					If MsgBox(TXT("Are you Sure you want to Delete All Rows in this set?", Nothing), MsgBoxStyle.Information Or MsgBoxStyle.YesNo) = DialogResult.Yes Then
						DeleteSet()
					End If
				Else
					If MsgBox(TXT("Are you Sure you want to delete this rows?", Nothing), MsgBoxStyle.Information Or MsgBoxStyle.YesNo) = DialogResult.Yes Then
						GridFileName.BeginInit()
						With GridFileName.SelectedRows
							' Removing from the last index down keeps the remaining indices valid:
							' with 3 selected rows it removes items 2, 1, then 0.
							For i = .Count - 1 To 0 Step -1
								.Item(i).Remove()
							Next
						End With
						GridFileName.EndInit()
					End If

				End If
			End If
		Catch ex As Exception
			MsgBox(ex, False)
		Finally
		End Try
	End Sub

	Private Sub TaskSave_Click(ByVal sender As Object, ByVal e As Xceed.SmartUI.SmartItemClickEventArgs) Handles TaskSave.Click
		With GridFileName
			If .DataRows.Count > 0 Then
				' Moving the current cell between cells 2 and 1 of the first row commits any cell
				' still being edited into the data source. This assumes that row has at least
				' three cells.
				CType(.DataRows.Item(0), CellRow).BeginEdit()
				.CurrentCell = CType(.DataRows.Item(0), CellRow).Cells(2)
				.CurrentCell = CType(.DataRows.Item(0), CellRow).Cells(1)
				CType(.DataRows.Item(0), CellRow).EndEdit()
			End If
		End With

		Dim dtb As DataTable
		' EndCurrentEdit on each table's binding pushes pending edits into the DataRows before
		' SaveSettings writes them.
		For Each dtb In RefXls.DsRefreshXls1.Tables
			BindingContext(RefXls.DsRefreshXls1, dtb.TableName).EndCurrentEdit()
		Next

		RefXls.SaveSettings()
	End Sub

	Private Sub TaskClose_Click(ByVal sender As Object, ByVal e As Xceed.SmartUI.SmartItemClickEventArgs) Handles TaskClose.Click
		' Setting DialogResult on a modal form closes it, which runs the Closing handler and its
		' save prompt.
		Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
	End Sub

	''' <summary>
	''' Adds the new name to the combo box and selects it, then asks for its first workbook. If the
	''' file dialog is cancelled, the name exists only in the combo box; nothing is passed to
	''' RefXls.
	''' </summary>
	Private Sub TaskAddName_Click(ByVal sender As Object, ByVal e As Xceed.SmartUI.SmartItemClickEventArgs) Handles TaskAddName.Click
		Dim newName As String
		Try
			newName = InputBox(TXT("Add New Name", Nothing))
			' InputBox returns an empty string on Cancel, so a cancelled prompt ends at the
			' empty-name message below.
			If FindInvalidChars(newName).Length > 0 Then
				MsgBox("Invalid Characters in Name : " & vbCrLf & vbCrLf & newName, MsgBoxStyle.Critical)
				Exit Sub
			End If

			If newName.Length = 0 Then
				MsgBox(TXT("Select Name for this Set", Nothing), MsgBoxStyle.Information)
				Exit Sub
			End If

			' No duplicate check: an existing name is appended a second time.
			CmbNames.Items.Add(newName)
			CmbNames.SelectedItem = CmbNames.Items(CmbNames.Items.Count - 1)
			'aggiunge un nuovo file

			With OpenFileDialog1
				.RestoreDirectory = False
				.InitialDirectory = IXRERIA.Melvotix.Registration.WorkPath

				.CheckFileExists = True
				.Multiselect = False
				.ReadOnlyChecked = True
				.Filter = "Excel files |*.Xlsx;*.xls;*.xls?"

				If .ShowDialog() = Windows.Forms.DialogResult.OK Then
					Dim sheets As System.Array = Nothing
					GetListSheets(.FileName, sheets)
					If sheets IsNot Nothing Then RefXls.AddRow(CmbNames.SelectedItem.Text, .FileName, sheets, IsAdvancedGUIcheckItem.Checked)
				End If
			End With
		Catch ex As Exception
			MsgBox(ex, False)
		End Try
	End Sub

	Private Sub TaskDelete_Click(ByVal sender As Object, ByVal e As Xceed.SmartUI.SmartItemClickEventArgs) Handles TaskDelete.Click
		If MsgBox(TXT("Are you Sure you want to delete this set?", Nothing), MsgBoxStyle.Information Or MsgBoxStyle.YesNo) = DialogResult.Yes Then
			DeleteSet()
		End If
	End Sub

	Private Sub TaskRename_Click(ByVal sender As Object, ByVal e As Xceed.SmartUI.SmartItemClickEventArgs) Handles TaskRename.Click
		Try
			If CmbNames.Items.Count <= 0 Then Exit Sub
			Dim newName As String
			newName = InputBox(TXT("Add New Name", Nothing))

			If FindInvalidChars(newName).Length > 0 Then
				MsgBox("Invalid Characters in Name : " & vbCrLf & vbCrLf & newName, MsgBoxStyle.Critical)
				Exit Sub
			End If

			If newName.Length = 0 Then
				MsgBox(TXT("Select Name for this Set", Nothing), MsgBoxStyle.Information)
				Exit Sub
			End If

			If MsgBox(TXT("Are you Sure you want to delete this set?", Nothing), MsgBoxStyle.Information Or MsgBoxStyle.YesNo) = DialogResult.Yes Then
				' The combo box changes only when ReName reports success. The old item is removed,
				' the new name is appended last and selected, and the settings are saved at once.
				If RefXls.ReName(CmbNames.SelectedItem.Text, newName) Then
					CmbNames.Items.Remove(CmbNames.SelectedItem)

					CmbNames.Items.Add(newName)
					RefXls.SaveSettings()
					If CmbNames.Items.Count > 0 Then
						CmbNames.SelectedItem = CmbNames.Items(CmbNames.Items.Count - 1)
					End If
				End If

			End If

		Catch ex As Exception
			MsgBox(ex, False)
		End Try
	End Sub

	Private Sub cell_ValueChanged(ByVal sender As Object, ByVal e As EventArgs)
		Dim cell As Cell = CType(sender, Cell)
		Dim dataRow As CellRow = cell.ParentRow
	End Sub

	Private Sub dataRowTemplate1_SiblingDataRowsChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dataRowTemplate1.SiblingDataRowsChanged

	End Sub

	''' <summary>
	''' True shows the rename and delete tasks. Grid focus hides them, and a key press or mouse
	''' entry on the combo box shows them again.
	''' </summary>
	Public Sub HideButtons(ByVal isVisible As Boolean)
		TaskRename.Visible = isVisible
		TaskDelete.Visible = isVisible

	End Sub

	Private Sub CmbNames_Click(ByVal sender As Object, ByVal e As Xceed.SmartUI.SmartItemClickEventArgs) Handles CmbNames.Click

	End Sub

	Private Sub GridFileName_GotFocus(ByVal sender As Object, ByVal e As EventArgs) Handles GridFileName.GotFocus
		HideButtons(False)

	End Sub

	Private Sub CmbNames_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbNames.KeyPress
		HideButtons(True)
	End Sub

	Private Sub CmbNames_MouseEnter(ByVal sender As Object, ByVal e As EventArgs) Handles CmbNames.MouseEnter
		HideButtons(True)
	End Sub

	''' <summary>
	''' Deletes the selected set, saves at once, and rebuilds the combo box from ListNames. The
	''' selection and text are cleared first so the old name is not left shown. If no names remain,
	''' nothing is selected and the grid keeps the deleted name's filter.
	''' </summary>
	Public Sub DeleteSet()
		Try
			If CmbNames.Items.Count <= 0 Then Exit Sub

			' The result of DeleteName is not checked; SaveSettings and the reload run either way.
			If RefXls.DeleteName(CmbNames.SelectedItem.Text) Then
			End If

			RefXls.SaveSettings()
			' getto l'elenco delle registrazioni
			Dim Names As System.Array = RefXls.ListNames
			Dim idx As Integer


			CmbNames.SelectedItem = Nothing
			CmbNames.Items.Clear()
			CmbNames.Text = ""
			CmbNames.ResetText()
			CmbNames.Refresh()
			' riempio la combo
			If Names IsNot Nothing Then
				For idx = 0 To Names.Length - 1
					With CmbNames.Items
						.Add(Names(idx))

					End With
				Next
			End If
			Names = Nothing

			If CmbNames.Items.Count > 0 Then
				CmbNames.SelectedItem = CmbNames.Items(0)
			End If


		Catch ex As Exception
			MsgBox(ex, False)
		End Try
	End Sub

	Private Sub SmartExplorerTaskPane1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SmartExplorerTaskPane1.Click

	End Sub

	Private Sub TaskCopySet_Click(sender As Object, e As SmartItemClickEventArgs) Handles TaskCopySet.Click
		Try
			Dim newName As String
			newName = InputBox(TXT("Add New Name", Nothing))
			If FindInvalidChars(newName).Length > 0 Then
				MsgBox("Invalid Characters in Name : " & vbCrLf & vbCrLf & newName, MsgBoxStyle.Critical)
				Exit Sub
			End If

			If newName.Length = 0 Then
				MsgBox(TXT("Select Name for this Set", Nothing), MsgBoxStyle.Information)
				Exit Sub
			End If

			Dim sheets As System.Array = Nothing
			' Copies the selected set's rows under the new name, then appends and selects that
			' name so the grid shows the copy. It is saved only by TaskSave or on closing.
			RefXls.copyRow(newName, CmbNames.SelectedItem.Text)
			CmbNames.Items.Add(newName)
			If CmbNames.Items.Count > 0 Then
				CmbNames.SelectedItem = CmbNames.Items(CmbNames.Items.Count - 1)
			End If
		Catch ex As Exception
			MsgBox(ex, False)
		End Try
	End Sub

	Private Sub TskAddNew_Click(sender As Object, e As SmartItemClickEventArgs) Handles TskAddNew.Click
	End Sub

	Private Sub IsAdvancedGUIcheckItem_Click(sender As Object, e As SmartItemClickEventArgs) Handles IsAdvancedGUIcheckItem.Click
		' sender is typed Object, so Checked is resolved by late binding. The handler only prints.
		If sender.Checked = True Then
			Debug.Print(sender.ToString)
		End If
	End Sub

	Private Sub GridFileName_DataRowsChanged(sender As Object, e As EventArgs) Handles GridFileName.DataRowsChanged
		Try
			If GridFileName.DataRows Is Nothing OrElse GridFileName.DataRows.Count = 0 Then Exit Sub
			' Widens the second column by position once rows exist; errors are only printed.
			GridFileName.Columns(1).Width = 500
		Catch ex As Exception
			Debug.Print(ex.Message)
		End Try
	End Sub

	Private Sub dataRowStyle2_BackColorChanged(sender As Object, e As EventArgs) Handles dataRowStyle2.BackColorChanged

	End Sub

	''' <summary>
	''' Set only while CmbNames_SelectedItemChanged loads the stored value, so user clicks are the
	''' only changes written to RefXls.
	''' </summary>
	Private isRefreshSQLCheckedChanging As Boolean
	Private Sub IsRefreshSQLcheckItem_CheckedChanged(sender As Object, e As EventArgs) Handles IsRefreshSQLcheckItem.CheckedChanged
		Try
			' A Nothing SelectedItem throws and is only printed. Changes go to RefXls immediately
			' but are persisted only on save or close.
			If Not (String.IsNullOrEmpty(CmbNames.SelectedItem.Text)) AndAlso Not isRefreshSQLCheckedChanging Then
				If IsNothing(RefXls) Then
					RefXls = New RefreshXls
				End If

				RefXls.UpdateIsRefreshSQL(CmbNames.SelectedItem.Text, sender.Checked)
			End If
		Catch ex As Exception
			Debug.Print(ex.Message)
		End Try
	End Sub


	Private isTrustedRefreshCheckedChanging As Boolean
	''' <summary>
	''' Same pattern as the SQL check item, writing the trusted-refresh flag instead.
	''' </summary>
	Private Sub IsSafeRefreshcheckItem_CheckedChanged(sender As Object, e As EventArgs) Handles IsSafeRefreshcheckItem.CheckedChanged
		Try
			If Not (String.IsNullOrEmpty(CmbNames.SelectedItem.Text)) AndAlso Not isTrustedRefreshCheckedChanging Then
				If IsNothing(RefXls) Then
					RefXls = New RefreshXls
				End If

				RefXls.UpdateIsTrustedRefresh(CmbNames.SelectedItem.Text, sender.Checked)
			End If
		Catch ex As Exception
			Debug.Print(ex.Message)
		End Try
	End Sub
End Class

''' <summary>
''' Plain value holder for a select flag, range, name and source, with no validation. As a Structure
''' it is copied on assignment, so setting a property on a copy does not change the original.
''' </summary>
Public Structure PivotData
#Region " Declaration"
	Private _Select As Boolean
	Private _RAnge As String
	Private _Name As String
	Private _Source As String
#End Region

#Region " New "
	''' <summary>
	''' Stores the four arguments as given, in the same order as the properties.
	''' </summary>
	Public Sub New(ByVal sSelect As Boolean, ByVal sRAnge As String, ByVal sName As String, ByVal sSource As String)
		_Select = sSelect
		_RAnge = sRAnge
		_Name = sName
		_Source = sSource
	End Sub
#End Region

#Region " Properties "
	Public Property SelectPivot() As Boolean
		Get
			Return _Select
		End Get
		Set(ByVal Value As Boolean)
			_Select = Value
		End Set
	End Property
	Public Property RAnge() As String
		Get
			Return _RAnge
		End Get
		Set(ByVal Value As String)
			_RAnge = Value
		End Set
	End Property
	Public Property Name() As String
		Get
			Return _Name
		End Get
		Set(ByVal Value As String)
			_Name = Value
		End Set
	End Property
	Public Property Source() As String
		Get
			Return _Source
		End Get
		Set(ByVal Value As String)
			_Source = Value
		End Set
	End Property
#End Region

End Structure
