' Edits named chains of text functions held in tblDI_Functions: the rows sharing a
' FunctionUserName form one chain, FunctionNesting gives each row's position, FunctionName its
' function and Prop1 to Prop6 its settings. Loading fills the name list, the three tables of
' DsSettings and three small lookup tables. Picking a name rebuilds SmartTreeView1 through
' cmbChangeIndex, and picking a tree item filters dvdata down to that one row and shows only the
' boxes its function uses. Edit-bar events and keys add, edit, delete, copy, rename and reorder
' rows, and their changes reach the database through SaveSettings, while nearly every handler
' rewrites dvdata.RowFilter and rField carries the row opened by On_Add or EditData until On_Save
' or CancelData.
Imports System.ComponentModel
Imports System.Data.SqlClient
Imports IXRERIA.Logs.Msg
Imports IXRERIA.LANG.Language
Imports IXRERIA.DI_Controls
Imports Xceed.SmartUI

''' <summary>
''' Callers can read the chosen name through SelectedValue and the view through getDV; SaveAndClose
''' sets DialogResult to OK, which ends a modal showing of the form.
''' </summary>
Public Class frmFunctionWizzard

    ''' <summary>
    ''' Built on load over SELECT * FROM tblDI_Functions and then copied into DaData, so
    ''' SaveSettings builds its insert, update and delete commands from this adapter's query.
    ''' </summary>
    Private daFunctions As SqlDataAdapter
    ''' <summary>
    ''' Lookup rows Code 0, 1 and 2 labelled Left, Right and Both for CmbTrimAdv; On_Save stores the
    ''' combo's index in Prop2 of a TrimAdv row and on_smartTreview sets it back from Prop2.
    ''' </summary>
    Private dtTrimAdv As DataTable
    ''' <summary>
    ''' Lookup rows Code 0 and 1 labelled Left and Right for CmbAddCharacter; an AddChars row keeps
    ''' the chosen index in Prop3.
    ''' </summary>
    Private dtLToR As DataTable
    ''' <summary>
    ''' Holds "=" and "&lt;&gt;" in its one column, used as both value and display of CmbOperator;
    ''' the IF functions keep the chosen value in Prop2.
    ''' </summary>
    Private [Operator] As DataTable
    ''' <summary>
    ''' View over tblDI_Functions sorted by FunctionNesting; the property boxes are bound to its
    ''' current row, and most handlers reset its RowFilter, so what it shows depends on the last one
    ''' that ran.
    ''' </summary>
    Private dvdata As DataView

    ''' <summary>
    ''' True only after on_smartTreview has run for a tree selection; focus or clicks on other
    ''' controls set it back to False. evDelete deletes the one selected function when it is True
    ''' and the whole name when it is False.
    ''' </summary>
    Private isSmartTreeview As Boolean
    ''' <summary>
    ''' The row opened by On_Add or EditData; On_Save copies the control values into it and
    ''' CancelData cancels its edit.
    ''' </summary>
    Private rField As DataRowView
    ''' <summary>
    ''' Name selected when a delete began; DeleteData removes the matching entry from the name list.
    ''' </summary>
    Private strDel As String
    ''' <summary>
    ''' Row filter built by evDelete and handed to DelRecord.
    ''' </summary>
    Private strDelete As String
    ''' <summary>
    ''' Tree text of the selected function when a delete began; DeleteData removes the tree item
    ''' with exactly this text.
    ''' </summary>
    Private strFunc As String
    ''' <summary>
    ''' Filter that cmbChangeIndex applies to dvdata before it rebuilds the tree.
    ''' </summary>
    Private StrFilter As String
    ''' <summary>
    ''' Column name RenameData puts in its filter; evRename and On_Copy set it to FunctionUserName.
    ''' </summary>
    Private StrField As String
    ''' <summary>
    ''' Name of the table SaveSettings saves; callers set it before each call.
    ''' </summary>
    Private StrTbl As String
    ''' <summary>
    ''' True while the name list has focus or a whole-name delete is under way; focus on a property
    ''' box sets it False, and DeleteData deletes all rows of the name only when it is True.
    ''' </summary>
    Public isFuncUserName As Boolean

    ''' <summary>
    ''' Adapter SaveSettings writes the table named in StrTbl through; every assignment in this
    ''' class gives it daFunctions.
    ''' </summary>
    Private DaData As SqlDataAdapter
    ''' <summary>
    ''' Replaced in the constructor by DsSettings, so DsSet and DsSettings name one dataset and
    ''' SaveSettings sees the rows the load filled.
    ''' </summary>
    Private DsSet As New DI_Controls.DataSet1
    ''' <summary>
    ''' When set, DeleteData refuses a delete for which this view still has ID_UI_Fields rows.
    ''' </summary>
    Private DvDistinctUI_Fields As DataView
    ''' <summary>
    ''' View over tblDI_DataFields: evDelete counts its rows for a name before a whole-name delete,
    ''' and RenameData renames them along with the chain.
    ''' </summary>
    Private DvDataFields As DataView
    ''' <summary>
    ''' View over tblDI_FldFunction with the same two uses as DvDataFields.
    ''' </summary>
    Private DvGlobalFuncions As DataView
    ''' <summary>
    ''' Lets a caller preset isFuncUserName; the focus handlers overwrite it as the user moves
    ''' between controls.
    ''' </summary>
    Public WriteOnly Property SetIsUsername() As Boolean
        Set(ByVal Value As Boolean)
            isFuncUserName = Value
        End Set
    End Property

    ''' <summary>
    ''' Returns dvdata with whatever RowFilter the last handler left on it.
    ''' </summary>
    Public ReadOnly Property getDV() As DataView
        Get
            Return dvdata
        End Get
    End Property
    Public ReadOnly Property SelectedValue() As String
        Get
            Return CStr(CmbUserNameFunc.SelectedItem)
        End Get
    End Property

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        ' The form's own connection serves only the load; SaveSettings opens a fresh one from the
        ' same connection string source. Right after this DsSet is pointed at DsSettings, before
        ' any table is filled.
        SqlConnection2.ConnectionString = Registration.SqlConstr(Registration.TimeOut.Normal)

        'Add any initialization after the InitializeComponent() call
        Me.DsSet = Me.DsSettings
        ' The caption and the five property labels pass through ModLang.TXT; on_smartTreview later
        ' replaces the label texts for each function.
        Me.Text = ModLang.TXT(Me.Text, Nothing)

        Me.LabProp1.Text = ModLang.TXT(Me.LabProp1.Text, Nothing)
        Me.LabProp2.Text = ModLang.TXT(Me.LabProp2.Text, Nothing)
        Me.LabProp3.Text = ModLang.TXT(Me.LabProp3.Text, Nothing)
        Me.LabProp4.Text = ModLang.TXT(Me.LabProp4.Text, Nothing)
        Me.LabProp5.Text = ModLang.TXT(Me.LabProp5.Text, Nothing)
    End Sub

    ''' <summary>
    ''' Locks the property controls and fills the name list, then loads the data in a loop that
    ''' repeats until the table loads and the empty-table insert succeed; the Finally block binds
    ''' the controls and selects the first name on every pass.
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim reader As SqlDataReader
        Dim da As SqlDataAdapter
        Dim cb As SqlCommandBuilder
        Dim update As Boolean
        Dim strSQL As String
        Dim objCommand As SqlCommand

        enableControls(False)

        Try
            ' Empty names are left out, so the placeholder row inserted below for an empty table
            ' never appears in the list.
            strSQL = "SELECT DISTINCT FunctionUserName FROM tblDI_Functions where len(FunctionUserName) > 0"
            objCommand = New SqlCommand(strSQL, Me.SqlConnection2)
            Try
                Me.SqlConnection2.Open()
                ' CloseConnection makes reader.Close close SqlConnection2 as well, which the next
                ' block needs because it opens the same connection again.
                reader = objCommand.ExecuteReader(CommandBehavior.CloseConnection)
                CmbUserNameFunc.Items.Clear()
                Do While reader.Read
                    With CmbUserNameFunc
                        .Items.Add(reader.Item("FunctionUserName"))
                    End With
                Loop
                reader.Close()
                CmbUserNameFunc.Refresh()
            Catch SQLexc As SqlException
                MsgLogBox.MsgBox(SQLexc.ToString, MsgBoxStyle.Critical, Me.Text)
            End Try

            da = Nothing
            cb = New SqlCommandBuilder
            update = True

            ' update turns False only once the steps before it in this Try have run; if one
            ' throws, the error is shown, Finally closes the connection, and the whole load runs
            ' again.
            Do While update
                Try
                    Me.SqlConnection2.Open()
                    strSQL = "SELECT * FROM  tblDI_Functions "
                    objCommand = New SqlCommand(strSQL, Me.SqlConnection2)

                    daFunctions = New SqlDataAdapter(objCommand)

                    ' Define DataAdapter before filling dataset
                    daFunctions.Fill(Me.DsSettings, Me.DsSettings.tblDI_Functions.TableName)

                    ' Empty filter, ordered by FunctionNesting and showing current rows, so the
                    ' tree and every later filter see functions in chain order.
                    dvdata = New DataView(Me.DsSettings.tblDI_Functions, "", "FunctionNesting", DataViewRowState.CurrentRows)

                    ' Both adapters fill DsSet, which is DsSettings, so all three tables live in
                    ' one dataset that SaveSettings checks for changes.
                    DaFldFunction.Fill(Me.DsSet.tblDI_FldFunction)
                    DaDataIFields.Fill(DsSet.tblDI_DataFields)
                    DvGlobalFuncions = New DataView(Me.DsSet.tblDI_FldFunction) 'Global settings for funciont per field
                    DvDataFields = New DataView(Me.DsSet.tblDI_DataFields)
                    dvdata = New DataView(Me.DsSettings.tblDI_Functions, "", "FunctionNesting", DataViewRowState.CurrentRows)

                    ' An empty tblDI_Functions gets one row with an empty name, nesting 0 and
                    ' empty properties, written at once; the next load then finds that row, which
                    ' the name list skips because its name is empty.
                    If dvdata.Count = 0 Then
                        Dim rview As DataRowView
                        Dim none As String = ""
                        rview = dvdata.AddNew()
                        rview("FunctionUserName") = ""
                        rview("FunctionNesting") = 0
                        rview("FunctionName") = ""
                        rview("Prop1") = none
                        rview("Prop2") = none
                        rview("Prop3") = none
                        rview("Prop4") = none
                        rview("Prop5") = none
                        rview("Prop6") = none
                        rview.EndEdit()

                        ' The builder derives the insert from the SELECT * of daFunctions, and
                        ' Update runs it on the connection opened above.
                        Dim cbFunctions As New SqlCommandBuilder(daFunctions)
                        daFunctions.InsertCommand = cbFunctions.GetInsertCommand
                        daFunctions.Update(Me.DsSettings.tblDI_Functions)
                    End If

                    update = False
                    ' From here on SaveSettings uses the functions adapter.
                    DaData = daFunctions

                    ' The three lookup tables must exist before ControlBinding in Finally makes
                    ' them the combos' data sources.
                    TrimAdv()
                    AddChars()
                    AddOperator()
                Catch ex As Exception
                    MsgLogBox.MsgBox(ex.ToString)
                Finally
                    Me.SqlConnection2.Close()
                    If Not da Is Nothing Then da.Dispose()

                    ' Binding runs even after a failed pass; if a lookup table is still Nothing,
                    ' the resulting error is caught and shown inside ControlBinding.
                    ControlBinding()
                    ' Moving to index 0 raises SelectedIndexChanged, whose handler builds the tree
                    ' for the first name.
                    If CmbUserNameFunc.Items.Count > 0 Then
                        CmbUserNameFunc.SelectedIndex = 0
                    Else
                    End If

                End Try
            Loop
        Catch ex As Exception
            MsgLogBox.MsgBox(ex, False)
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the tree for the selected name; with name "A" the filter is FunctionUserName ='A'.
    ''' The tree flag is cleared first so a following delete works on the name.
    ''' </summary>
    Sub On_cmbChangeIndex()
        isSmartTreeview = False

        StrFilter = "FunctionUserName ='" & CmbUserNameFunc.SelectedItem & "'"
        cmbChangeIndex()
    End Sub

    ''' <summary>
    ''' Asks for a function in frmSelectFunction and on OK appends it as a new row at the end of the
    ''' chain and selects its tree item; on cancel it undoes the pending edit, locks the controls
    ''' and rebuilds the tree. No SaveSettings call is made here: the Save button is brought forward
    ''' so On_Save writes the row.
    ''' </summary>
    Sub On_Add()
        Try
            Dim t As New frmSelectFunction
            enableControls(False)
            With t
                t.ShowDialog()
                If t.DialogResult = Windows.Forms.DialogResult.OK Then
                    rField = dvdata.AddNew
                    rField("FunctionUserName") = CmbUserNameFunc.SelectedItem
                    ' Nesting equals the current item count, which is the index the item gets when
                    ' added below: with items 0, 1 and 2 the new row gets 3, which keeps
                    ' on_smartTreview's index-to-nesting filter matching.
                    rField("FunctionNesting") = SmartTreeView1.Items.Count
                    rField("FunctionName") = .TeldenoSelectFunction1.getFunctionName
                    rField("Prop1") = .TeldenoSelectFunction1.getprop1
                    rField("Prop2") = .TeldenoSelectFunction1.getprop2
                    rField("Prop3") = .TeldenoSelectFunction1.getprop3
                    rField("Prop4") = .TeldenoSelectFunction1.getprop4
                    rField("Prop5") = .TeldenoSelectFunction1.getprop5
                    rField("Prop6") = .TeldenoSelectFunction1.getprop6

                    rField.EndEdit()

                    SmartTreeView1.Items.Add(.TeldenoSelectFunction1.getFunctionName)
                    ' Selecting the new item runs on_smartTreview, which shows the boxes for the
                    ' chosen function.
                    SmartTreeView1.SelectedItem = SmartTreeView1.Items(SmartTreeView1.Items.Count - 1)
                    TeldenoEditBar1.BtnSave.BringToFront()
                Else
                    CancelData()
                    enableControls(False)
                    On_cmbChangeIndex()
                    TeldenoEditBar1.BtnSaveClose.BringToFront()
                End If
            End With
        Catch ex As Exception
            MsgLogBox.MsgBox(ex, False)
            enableControls(True)
        End Try

    End Sub
    ''' <summary>
    ''' Copies the chain after FindInvalidChars finds nothing in StrField; the controls are locked
    ''' afterwards, also after an error, but an early exit from the check leaves them as they were.
    ''' </summary>
    Public Sub On_Copy()
        Try
            StrField = "FunctionUserName"
            If MivibexStrings.FindInvalidChars(StrField).Length > 0 Then
                MsgLogBox.MsgBox("Invalid Characters in Name : " & vbCrLf & vbCrLf & StrField, MsgBoxStyle.Critical)
                Exit Sub
            End If
            CopyData()
        Catch ex As Exception
            MsgLogBox.MsgBox(ex, False)
        End Try
        enableControls(False)

    End Sub
    Sub On_New()
    End Sub

    ''' <summary>
    ''' Validates with CheckError, copies the boxes and combos into rField by function type, then
    ''' saves the functions table; a failed check shows the menu items again, and only a save
    ''' returning 0 locks the controls.
    ''' </summary>
    Sub On_Save()
        Try
            If CheckError() Then
                enabledMenu(True)
                Exit Sub
            End If
            StrTbl = DsSettings.tblDI_Functions.TableName

            ' The text boxes are already bound to the row; these writes store trimmed text and the
            ' combo values, which are not bound. The tree item's text picks which properties are
            ' written.
            If Not rField Is Nothing Then
                Select Case SmartTreeView1.SelectedItem.Text
                    Case "TrimAdv"
                        rField.Row("Prop1") = TxtProp1.Text ' Len to trimm
                        ' The index, 0 to 2, points into dtTrimAdv, whose Code equals its row
                        ' position.
                        rField.Row("Prop2") = CmbTrimAdv.SelectedIndex 'LTR or BOTH
                        rField.Row("Prop3") = "" ' Not Enabled()
                        rField.Row("Prop4") = ""
                        rField.Row("Prop5") = "" ' Op
                    Case "AddChars"
                        rField.Row("Prop1") = TxtProp1.Text ' The Character
                        rField.Row("Prop2") = TxtProp2.Text ' The Len
                        ' Index 0 or 1 from dtLToR; on_smartTreview reads it back from Prop3.
                        rField.Row("Prop3") = CmbAddCharacter.SelectedIndex ' The add position
                        rField.Row("Prop4") = ""
                        rField.Row("Prop5") = ""
                    ' These functions take no properties, so the row is left as it is.
                    Case "RevHeb", "Trim", "RevString", "CleanUcFormats", "NoneNumericToZero", "SHA1"
                        'When no property is enabled
                    Case "IF", "If Column", "Not IF"
                        rField.Row("Prop1") = Trim(TxtProp1.Text) ' First Column
                        ' SelectedValue of CmbOperator is "=" or "<>", taken from the Code column
                        ' of the operator table.
                        rField.Row("Prop2") = CmbOperator.SelectedValue  'Operator
                        rField.Row("Prop3") = Trim(TxtProp3.Text)  ' Value 
                        rField.Row("Prop4") = Trim(TxtProp4.Text)
                        rField.Row("Prop5") = Trim(TxtProp5.Text)
                    ' Only the formula is stored; the other properties keep their values.
                    Case "CUSTOM"
                        rField.Row("Prop6") = Trim(CtlfuncList1.RichTextFORMULA.Text)
                    ' The other functions use at most three values, so Prop4 and Prop5 are
                    ' cleared.
                    Case Else
                        rField.Row("Prop1") = Trim(TxtProp1.Text)
                        rField.Row("Prop2") = Trim(TxtProp2.Text)
                        rField.Row("Prop3") = Trim(TxtProp3.Text)
                        rField.Row("Prop4") = ""
                        rField.Row("Prop5") = ""
                End Select
                rField.EndEdit()
            End If

            ' SaveSettings writes through DaData and the table named in StrTbl, both set before
            ' this call.
            DaData = daFunctions
            If SaveSettings() = 0 Then
                enableControls(False)
                enabledMenu(True)
            End If
        Catch ex As Exception
            MsgLogBox.MsgBox(ex, False)
            enabledMenu(True)
        End Try
    End Sub

    ''' <summary>
    ''' Shows and enables MenuItem3 and MenuItem6 together; evEdit hides them while a row is being
    ''' edited.
    ''' </summary>
    Sub enabledMenu(ByVal val As Boolean)

        MenuItem3.Enabled = val
        MenuItem6.Enabled = val

        MenuItem3.Visible = val
        MenuItem6.Visible = val

    End Sub

    ''' <summary>
    ''' Binds Prop1 to Prop6 of dvdata to the five boxes and the formula box, so after a filter
    ''' change they show the first row of the filtered view. Existing bindings are cleared first
    ''' because adding a second binding for the same Text property throws. The combos get the lookup
    ''' tables as lists only; their values reach the row through On_Save.
    ''' </summary>
    Sub ControlBinding()
        Try
            TxtProp1.DataBindings.Clear()
            TxtProp2.DataBindings.Clear()
            TxtProp3.DataBindings.Clear()
            TxtProp4.DataBindings.Clear()
            TxtProp5.DataBindings.Clear()
            CtlfuncList1.RichTextFORMULA.DataBindings.Clear()
            CmbTrimAdv.DataBindings.Clear()
            CmbAddCharacter.DataBindings.Clear()

            TxtProp1.DataBindings.Add("Text", dvdata, "Prop1")
            TxtProp2.DataBindings.Add("Text", dvdata, "Prop2")
            TxtProp3.DataBindings.Add("Text", dvdata, "Prop3")
            TxtProp4.DataBindings.Add("Text", dvdata, "Prop4")
            TxtProp5.DataBindings.Add("Text", dvdata, "Prop5")
            CtlfuncList1.RichTextFORMULA.DataBindings.Add("Text", dvdata, "Prop6")

            With Me.CmbAddCharacter
                .DataBindings.Clear()
                .DataSource = dtLToR.DefaultView
                .ValueMember = "Code"
                .DisplayMember = "LToR"
            End With

            With Me.CmbOperator
                .DataBindings.Clear()
                .DataSource = [Operator].DefaultView
                .ValueMember = "Code"
                .DisplayMember = "Code"
            End With

            With Me.CmbTrimAdv
                .DataBindings.Clear()
                .DataSource = dtTrimAdv.DefaultView
                .ValueMember = "Code"
                .DisplayMember = "LToR"
            End With

        Catch ex As Exception
            MsgLogBox.MsgBox(ex, False)
        End Try
    End Sub

    ''' <summary>
    ''' Swaps the nesting of the rows at positions Idx and Idx minus AddSub in three saved steps,
    ''' parking one row at 255 in between. For BtnMore on the item at 1, Idx is 2 and AddSub is 1:
    ''' the row at 2 goes to 255, the row at 1 goes to 2, and the parked row goes to 1.
    ''' </summary>
    Sub OrderRows(ByVal Idx As Byte, ByVal AddSub As Short)
        Dim curName As Object

        Try
            curName = CmbUserNameFunc.SelectedItem
            ' Each filter must match exactly one row of the name; if none matches, Item(0) throws
            ' and the catch shows the error.
            dvdata.RowFilter = "FunctionUserName ='" & CmbUserNameFunc.SelectedItem & "' AND " & "FunctionNesting =" & Idx.ToString()
            dvdata.BeginInit()
            ' While one row is parked at 255, the two swapped rows never share a nesting value at
            ' a save.
            dvdata.Item(0).Row.Item("FunctionNesting") = CByte(255)
            dvdata.EndInit()
            StrTbl = DsSettings.tblDI_Functions.TableName
            SaveSettings()

            dvdata.RowFilter = "FunctionUserName ='" & CmbUserNameFunc.SelectedItem & "' AND " & "FunctionNesting =" & Idx + (-1 * AddSub)
            dvdata.BeginInit()
            dvdata.Item(0).Row.Item("FunctionNesting") = Idx
            dvdata.EndInit()
            SaveSettings()

            dvdata.RowFilter = "FunctionUserName ='" & CmbUserNameFunc.SelectedItem & "' AND " & "FunctionNesting =" & CByte(255).ToString()
            dvdata.BeginInit()
            dvdata.Item(0).Row.Item("FunctionNesting") = Idx + (-1 * AddSub)
            dvdata.EndInit()
            SaveSettings()

            ' Puts back the name filter, using the name read before the swap.
            dvdata.RowFilter = "FunctionUserName ='" & curName & "'"

        Catch ex As Exception
            ' After a failure the view shows the original values of modified rows.
            dvdata.RowStateFilter = DataViewRowState.ModifiedOriginal

            MsgLogBox.MsgBox(ex, False)
        End Try
    End Sub
    ''' <summary>
    ''' True unlocks the five boxes, the formula control and the two combos and gives the boxes
    ''' normal text colour; False makes the boxes read-only and blue and disables the rest.
    ''' CmbOperator is not touched.
    ''' </summary>
    Sub enableControls(ByVal val As Boolean)
        If val Then
            TxtProp1.ReadOnly = False
            TxtProp2.ReadOnly = False
            TxtProp3.ReadOnly = False
            TxtProp4.ReadOnly = False
            TxtProp5.ReadOnly = False
        Else
            TxtProp1.ReadOnly = True
            TxtProp2.ReadOnly = True
            TxtProp3.ReadOnly = True
            TxtProp4.ReadOnly = True
            TxtProp5.ReadOnly = True
        End If

        CtlfuncList1.Enabled = val

        If Not val Then
            TxtProp1.ForeColor = Color.Blue
            TxtProp2.ForeColor = Color.Blue
            TxtProp3.ForeColor = Color.Blue
            TxtProp4.ForeColor = Color.Blue
            TxtProp5.ForeColor = Color.Blue
        Else
            TxtProp1.ForeColor = SystemColors.WindowText
            TxtProp2.ForeColor = SystemColors.WindowText
            TxtProp3.ForeColor = SystemColors.WindowText
            TxtProp4.ForeColor = SystemColors.WindowText
            TxtProp5.ForeColor = SystemColors.WindowText
        End If

        CmbTrimAdv.Enabled = val
        CmbAddCharacter.Enabled = val
    End Sub

    Private Sub TxtProp2_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtProp2.GotFocus
        If isFuncUserName Then
        End If

        ' With both flags False, the next evDelete takes the whole-name branch.
        isSmartTreeview = False
        isFuncUserName = False

    End Sub

    Private Sub TxtProp3_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtProp3.GotFocus
        If isFuncUserName Then
        End If

        isSmartTreeview = False
        isFuncUserName = False

    End Sub

    ''' <summary>
    ''' After the rebuild the tree flag is cleared again, so a delete right after changing names
    ''' targets the name; focus then returns to the list, whose GotFocus handler sets
    ''' isFuncUserName.
    ''' </summary>
    Private Sub CmbUserNameFunc_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmbUserNameFunc.SelectedIndexChanged
        On_cmbChangeIndex()
        isSmartTreeview = False
        If CmbUserNameFunc.Items.Count = 0 Then enableControls(False)
        CmbUserNameFunc.Focus()
    End Sub

    ''' <summary>
    ''' Filters dvdata to the selected item's row and rebinds the boxes, then sets which labels and
    ''' boxes are visible and what the labels say for that function; both combos end disabled until
    ''' evEdit unlocks the controls.
    ''' </summary>
    Sub on_smartTreview()
        Try
            CtlfuncList1.Visible = False
            isSmartTreeview = True

            CmbAddCharacter.Enabled = True
            CmbAddCharacter.Visible = False

            CmbTrimAdv.Enabled = True

            dvdata.RowFilter = ""
            ' Name "A" with item "Left" at index 1 gives FunctionUserName ='A' AND FunctionNesting
            ' ='1' AND FunctionName ='Left', so the tree index must equal the row's nesting and
            ' the item text must equal its function name.
            dvdata.RowFilter = "FunctionUserName ='" & CmbUserNameFunc.SelectedItem & "' AND " & "FunctionNesting ='" & SmartTreeView1.SelectedItem.Index & "' AND " & "FunctionName ='" & SmartTreeView1.SelectedItem.Text & "' "

            ControlBinding()

            LabProp4.Visible = False
            LabProp5.Visible = True

            TxtProp4.Visible = False
            TxtProp5.Visible = False
            CmbOperator.Visible = False
            CtlfuncList1.Visible = False


            Select Case SmartTreeView1.SelectedItem.Text
                Case "*"
                    LabProp1.Visible = True
                    LabProp1.Text = ModLang.TXT("Mult by", Nothing)
                    TxtProp1.Visible = True
                    LabProp2.Visible = False
                    TxtProp2.Visible = False
                    LabProp3.Visible = False
                    TxtProp3.Visible = False
                    LabProp4.Visible = False
                    TxtProp4.Visible = False
                    LabProp5.Visible = False
                    TxtProp5.Visible = False
                    CmbAddCharacter.Visible = False
                    CmbTrimAdv.Visible = False

                Case "Trim", "RevHeb", "CleanUcFormats"
                    LabProp1.Visible = False
                    TxtProp1.Visible = False
                    LabProp2.Visible = False
                    TxtProp2.Visible = False
                    LabProp3.Visible = False
                    TxtProp3.Visible = False
                    LabProp4.Visible = False
                    TxtProp4.Visible = False
                    LabProp5.Visible = False
                    TxtProp5.Visible = False
                    CmbAddCharacter.Visible = False
                    CmbTrimAdv.Visible = False

                Case "AddChars"
                    LabProp1.Visible = True
                    TxtProp1.Visible = True
                    LabProp2.Visible = True
                    TxtProp2.Visible = True
                    LabProp3.Visible = True
                    TxtProp3.Visible = False
                    LabProp4.Visible = False
                    TxtProp4.Visible = False
                    LabProp5.Visible = False
                    TxtProp5.Visible = False
                    CmbTrimAdv.Visible = False

                    LabProp1.Visible = True
                    LabProp1.Text = ModLang.TXT("Character", Nothing) 'Character
                    LabProp2.Text = ModLang.TXT("Lenght", Nothing) 'Lenght
                    LabProp3.Text = ModLang.TXT("L To R", Nothing) 'Position0 l, 1 R

                    CmbAddCharacter.Visible = True
                    ' The stored index is applied only when Prop3 is numeric; an empty Prop3
                    ' leaves the combo where it was.
                    If IsNumeric(dvdata.Item(0).Item("Prop3")) Then
                        CmbAddCharacter.SelectedIndex = dvdata.Item(0).Item("Prop3")
                    End If

                Case "/"
                    LabProp1.Visible = True
                    LabProp1.Text = ModLang.TXT("Div. by", Nothing)
                    TxtProp1.Visible = True
                    LabProp2.Visible = False
                    TxtProp2.Visible = False
                    LabProp3.Visible = False
                    TxtProp3.Visible = False
                    LabProp4.Visible = False
                    TxtProp4.Visible = False
                    LabProp5.Visible = False
                    TxtProp5.Visible = False
                    CmbAddCharacter.Visible = False
                    CmbTrimAdv.Visible = False

                Case "Left", "Right"
                    LabProp1.Visible = True
                    LabProp1.Text = ModLang.TXT("Lenght", Nothing)
                    TxtProp1.Visible = True
                    LabProp2.Visible = False
                    TxtProp2.Visible = False
                    LabProp3.Visible = False
                    LabProp4.Visible = False
                    TxtProp4.Visible = False
                    LabProp5.Visible = False
                    TxtProp5.Visible = False
                    TxtProp3.Visible = False
                    CmbAddCharacter.Visible = False
                    CmbTrimAdv.Visible = False

                Case "Mid"
                    LabProp1.Visible = True
                    TxtProp1.Visible = True
                    LabProp2.Visible = True
                    TxtProp2.Visible = True
                    LabProp3.Visible = True
                    TxtProp3.Visible = True
                    LabProp4.Visible = False
                    TxtProp4.Visible = False
                    LabProp5.Visible = False
                    TxtProp5.Visible = False
                    LabProp1.Visible = True
                    LabProp1.Text = ModLang.TXT("First", Nothing) 'first
                    LabProp2.Text = ModLang.TXT("Lenght", Nothing) 'Lenght
                    LabProp3.Text = ModLang.TXT("Last", Nothing)  'l
                    CmbAddCharacter.Visible = False
                    CmbTrimAdv.Visible = False

                Case "TrimAdv"
                    LabProp1.Visible = True
                    TxtProp1.Visible = True
                    LabProp2.Visible = True
                    TxtProp2.Visible = True
                    LabProp3.Visible = True
                    TxtProp3.Visible = False
                    LabProp4.Visible = False
                    TxtProp4.Visible = False
                    LabProp5.Visible = False
                    TxtProp5.Visible = False
                    LabProp1.Text = ModLang.TXT("Char", Nothing) 'Character
                    LabProp3.Text = ModLang.TXT("L-R-T", Nothing)
                    CmbAddCharacter.Visible = False
                    CmbTrimAdv.Visible = True
                    ' The same for the trim side, which is kept in Prop2.
                    If IsNumeric(dvdata.Item(0).Item("Prop2")) Then
                        CmbTrimAdv.SelectedIndex = dvdata.Item(0).Item("Prop2")
                    End If

                Case "IF", "Not IF"
                    LabProp1.Visible = True
                    TxtProp1.Visible = True
                    LabProp2.Visible = True
                    ' CmbOperator takes the place of TxtProp2; On_Save writes its value to Prop2.
                    TxtProp2.Visible = False
                    LabProp3.Visible = True
                    TxtProp3.Enabled = True
                    TxtProp3.Visible = True
                    LabProp4.Visible = True
                    LabProp5.Visible = True
                    TxtProp4.Visible = True
                    TxtProp5.Visible = True
                    CmbTrimAdv.Visible = False
                    CmbOperator.Visible = True

                    LabProp1.Text = ModLang.TXT("Column", Nothing)  'Column
                    LabProp2.Text = ModLang.TXT("Operator", Nothing) 'Operator
                    LabProp3.Text = ModLang.TXT("Value", Nothing) 'Value
                    LabProp4.Text = ModLang.TXT("True", Nothing)  'True
                    LabProp5.Text = ModLang.TXT("False", Nothing) 'False

                Case "RevString", "NoneNumericToZero", "SHA1"
                    LabProp1.Visible = False
                    TxtProp1.Visible = False
                    LabProp2.Visible = False
                    TxtProp2.Visible = False
                    LabProp3.Visible = False
                    TxtProp3.Visible = False
                    LabProp4.Visible = False
                    TxtProp4.Visible = False
                    LabProp5.Visible = False
                    TxtProp5.Visible = False
                    ' The boxes are emptied so that no value from a previous function shows.
                    TxtProp1.Text = ""
                    TxtProp2.Text = ""
                    TxtProp3.Text = ""
                    CmbAddCharacter.Visible = False
                    CmbTrimAdv.Visible = False

                Case "Replace"
                    LabProp1.Visible = True
                    TxtProp1.Visible = True
                    LabProp2.Visible = True
                    TxtProp2.Visible = True
                    LabProp3.Visible = False
                    TxtProp3.Visible = False
                    LabProp4.Visible = False
                    TxtProp4.Visible = False
                    LabProp5.Visible = False
                    TxtProp5.Visible = False
                    CmbTrimAdv.Visible = False
                    LabProp1.Visible = True
                    LabProp1.Text = ModLang.TXT("Search For", Nothing) 'Searrch for 
                    LabProp2.Text = ModLang.TXT("Replace With", Nothing) 'Replace with 
                    CmbAddCharacter.Visible = False
                    CmbTrimAdv.Visible = False

                Case "CUSTOM"
                    LabProp1.Visible = False
                    TxtProp1.Visible = False
                    LabProp2.Visible = False
                    TxtProp2.Visible = False
                    LabProp3.Visible = False
                    TxtProp3.Visible = False
                    LabProp4.Visible = False
                    TxtProp4.Visible = False
                    LabProp5.Visible = False
                    TxtProp5.Visible = False
                    CmbAddCharacter.Visible = False
                    CmbTrimAdv.Visible = False
                    ' Only the formula control is shown; it is bound to Prop6.
                    CtlfuncList1.Visible = True

                Case "If Column"
                    LabProp1.Visible = True
                    TxtProp1.Visible = True
                    LabProp2.Visible = True
                    TxtProp2.Visible = False
                    LabProp3.Visible = True
                    TxtProp3.Enabled = True
                    TxtProp3.Visible = True
                    LabProp4.Visible = True
                    LabProp5.Visible = True
                    TxtProp4.Visible = True
                    TxtProp5.Visible = True
                    CmbTrimAdv.Visible = False
                    CmbOperator.Visible = True
                    LabProp1.Text = ModLang.TXT("Column", Nothing) '"Column"
                    LabProp2.Text = ModLang.TXT("Operator", Nothing)   '"Operator"
                    LabProp3.Text = ModLang.TXT("Column", Nothing) '"Value"
                    LabProp4.Text = ModLang.TXT("True", Nothing) '"True"
                    LabProp5.Text = ModLang.TXT("False", Nothing) '"False"
            End Select
            ' The combos are enabled again only by enableControls(True), as evEdit calls it.
            CmbAddCharacter.Enabled = False
            CmbTrimAdv.Enabled = False
        Catch ex As Exception
            MsgLogBox.MsgBox(ex, False)
        End Try
    End Sub

    ''' <summary>
    ''' Clears only isFuncUserName; the tree flag is kept.
    ''' </summary>
    Private Sub TxtProp1_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtProp1.GotFocus
        If isFuncUserName Then
        End If
        isFuncUserName = False
    End Sub
    ''' <summary>
    ''' Clears all error marks, sets new ones for the selected function and returns 1 to stop
    ''' On_Save. Only the Left, Right, Mid and If Column branches set the result; in the others
    ''' marks may show but the function returns its default 0, as it also does when an exception is
    ''' swallowed. Example: Left with "abc" in TxtProp1 fails IsNumeric, gets a mark, disables
    ''' BtnSave and returns 1.
    ''' </summary>
    Function CheckError() As Long
        Dim isError As Boolean
        Try
            ErrorProvider1.SetError(Me.TxtProp1, "")
            ErrorProvider1.SetError(Me.TxtProp2, "")
            ErrorProvider1.SetError(Me.TxtProp3, "")
            ErrorProvider1.SetError(Me.TxtProp4, "")
            ErrorProvider1.SetError(Me.TxtProp5, "")

            Select Case SmartTreeView1.SelectedItem.Text
                Case "*", "/"
                    If Me.TxtProp1.Text.Length = 0 Then ErrorProvider1.SetError(Me.TxtProp1, "Inset Numeric Value")
                    If Not IsNumeric(Me.TxtProp1.Text) Then ErrorProvider1.SetError(Me.TxtProp1, ModLang.TXT("Insert Numeric Value", Nothing))
                Case "Add Chars"
                    If Me.TxtProp1.Text.Length = 0 Then ErrorProvider1.SetError(Me.TxtProp1, ModLang.TXT("Insert Character", Nothing))
                    If Me.TxtProp2.Text.Length = 0 Then ErrorProvider1.SetError(Me.TxtProp2, ModLang.TXT("Insert Numeric Value", Nothing))
                    If Not IsNumeric(Me.TxtProp2.Text) Then ErrorProvider1.SetError(Me.TxtProp2, ModLang.TXT("Insert Numeric Value", Nothing))
                    If Me.TxtProp3.Text.Length = 0 Then ErrorProvider1.SetError(Me.TxtProp3, ModLang.TXT("Insert Numeric Value", Nothing))
                    If Not IsNumeric(Me.TxtProp2.Text) Then ErrorProvider1.SetError(Me.TxtProp3, ModLang.TXT("Insert Numeric Value", Nothing))
                Case "Left", "Right", "Mid"
                    ' Empty text gets a mark here, and since IsNumeric("") is False the next line
                    ' replaces it with the translated message.
                    If Me.TxtProp1.Text.Length = 0 Then ErrorProvider1.SetError(Me.TxtProp1, "Inset Numeric Value")
                    If Not IsNumeric(Me.TxtProp1.Text) Then ErrorProvider1.SetError(Me.TxtProp1, ModLang.TXT("Insert Numeric Value", Nothing))
                    If Len(ErrorProvider1.GetError(Me.TxtProp1)) > 0 Or Len(ErrorProvider1.GetError(Me.TxtProp2)) > 0 Or Len(ErrorProvider1.GetError(Me.TxtProp3)) > 0 Then
                        TeldenoEditBar1.BtnSave.Enabled = False
                        isError = True
                        CheckError = 1
                    Else
                        TeldenoEditBar1.BtnSave.Enabled = True
                        isError = False
                        CheckError = 0
                    End If

                ' Prop1 must be numeric and Prop3 must not be empty.
                Case "If Column"
                    If Me.TxtProp1.Text.Length = 0 Then ErrorProvider1.SetError(Me.TxtProp1, ModLang.TXT("Insert Numeric Value", Nothing))
                    If Not IsNumeric(Me.TxtProp1.Text) Then ErrorProvider1.SetError(Me.TxtProp1, ModLang.TXT("Insert Numeric Value", Nothing))
                    If Me.TxtProp3.Text.Length = 0 Then ErrorProvider1.SetError(Me.TxtProp3, ModLang.TXT("Insert Numeric Value", Nothing))
                    If Len(ErrorProvider1.GetError(Me.TxtProp1)) > 0 Or Len(ErrorProvider1.GetError(Me.TxtProp3)) > 0 Then
                        TeldenoEditBar1.BtnSave.Enabled = False
                        isError = True
                        CheckError = 1
                    Else
                        TeldenoEditBar1.BtnSave.Enabled = True
                        isError = False
                        CheckError = 0
                    End If

                Case Else
                    'When no property is enabled
            End Select
        Catch ex As Exception

        End Try
    End Function

    ''' <summary>
    ''' Builds dtLToR with Code equal to the row position, so a combo index stored in Prop3 is also
    ''' the Code.
    ''' </summary>
    Sub AddChars()
        Try
            dtLToR = New DataTable("LtR")

            dtLToR.Columns.Add("Code", GetType(System.Int16))
            dtLToR.Columns.Add("LToR", GetType(System.String))
            Dim row As DataRow
            Dim i As Integer

            Dim fld As String() = {"Left", "Right"}

            For i = 0 To UBound(fld)
                row = dtLToR.NewRow()
                row(0) = i
                row(1) = fld(i)
                dtLToR.Rows.Add(row)
            Next i

        Catch ex As Exception
            MsgLogBox.MsgBox(ex, False)
        End Try
    End Sub
    ''' <summary>
    ''' One string column, used for both value and display of CmbOperator.
    ''' </summary>
    Sub AddOperator()
        Try
            [Operator] = New DataTable("Operator")

            [Operator].Columns.Add("Code", GetType(System.String))

            Dim row As DataRow
            Dim i As Integer

            Dim fld As String() = {"=", "<>"}

            For i = 0 To UBound(fld)
                row = [Operator].NewRow()
                row(0) = fld(i)
                [Operator].Rows.Add(row)
            Next i

        Catch ex As Exception
            MsgLogBox.MsgBox(ex, False)
        End Try
    End Sub
    ''' <summary>
    ''' Codes 0 Left, 1 Right and 2 Both, matching the combo index On_Save stores.
    ''' </summary>
    Sub TrimAdv()
        Try
            dtTrimAdv = New DataTable("TrimAdv")

            dtTrimAdv.Columns.Add("Code", GetType(System.Int16))
            dtTrimAdv.Columns.Add("LToR", GetType(System.String))

            Dim row As DataRow
            Dim i As Integer

            Dim fld As String() = {"Left", "Right", "Both"}

            For i = 0 To UBound(fld)
                row = dtTrimAdv.NewRow()
                row(0) = i
                row(1) = fld(i)
                dtTrimAdv.Rows.Add(row)
            Next i

        Catch ex As Exception
            MsgLogBox.MsgBox(ex, False)
        End Try
    End Sub
    ''' <summary>
    ''' A value of only spaces, such as "  ", has length 2 but trims to length 0, so the box turns
    ''' salmon; an empty box stays normal. On_Save stores the value trimmed for most functions but
    ''' keeps it as typed for TrimAdv and AddChars.
    ''' </summary>
    Private Sub TxtProp1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtProp1.TextChanged
        If TxtProp1.Text.Length > 0 And Trim(TxtProp1.Text).Length = 0 Then
            TxtProp1.BackColor = Color.LightSalmon
        Else
            TxtProp1.BackColor = SystemColors.Window
        End If
    End Sub

    Private Sub TxtProp2_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtProp2.TextChanged
        If TxtProp2.Text.Length > 0 And Trim(TxtProp2.Text).Length = 0 Then
            TxtProp2.BackColor = Color.LightSalmon
        Else
            TxtProp2.BackColor = SystemColors.Window
        End If
    End Sub

    ''' <summary>
    ''' Touching the trim combo counts as leaving the tree for the delete logic.
    ''' </summary>
    Private Sub CmbTrimAdv_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmbTrimAdv.Click
        isSmartTreeview = False
    End Sub

    Private Sub CmbTrimAdv_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmbTrimAdv.SelectedIndexChanged
        isSmartTreeview = False
    End Sub

    ''' <summary>
    ''' Clears the tree flag and sets TopButtons to 0, as the name list's GotFocus handler also
    ''' does.
    ''' </summary>
    Sub On_cmbGotFocus()
        isSmartTreeview = False
        TeldenoEditBar1.TopButtons = 0
    End Sub
    Private Sub TeldenoEditBar1_evAdd() Handles TeldenoEditBar1.evAdd
        On_Add()
    End Sub

    ''' <summary>
    ''' Undoes the pending edit, locks the controls and rebuilds the tree, which also renumbers and
    ''' saves the chain.
    ''' </summary>
    Private Sub TeldenoEditBar1_evCancel() Handles TeldenoEditBar1.evCancel
        Try
            CancelData()
            enableControls(False)
            On_cmbChangeIndex()
            TeldenoEditBar1.BtnSaveClose.BringToFront()
        Catch ex As Exception
            MsgLogBox.MsgBox(ex, False)
        End Try

    End Sub

    ''' <summary>
    ''' Goes straight to CopyData, without the character check in On_Copy.
    ''' </summary>
    Private Sub TeldenoEditBar1_evCopy() Handles TeldenoEditBar1.evCopy
        CopyData()
    End Sub

    ''' <summary>
    ''' The tree flag decides the scope: False deletes every row of the selected name after checking
    ''' the data-field and per-field function tables for uses of it, True deletes the selected
    ''' function only.
    ''' </summary>
    Private Sub TeldenoEditBar1_evDelete() Handles TeldenoEditBar1.evDelete
        strFunc = SmartTreeView1.SelectedItem.Text
        If Not isSmartTreeview Then
            isFuncUserName = True
            Dim cnt1, cnt2 As Integer
            strDel = CmbUserNameFunc.SelectedItem
            strDelete = "FunctionUserName ='" & strDel & "' "

            DvDataFields.RowFilter = strDelete
            cnt2 = DvDataFields.Count

            DvGlobalFuncions.RowFilter = strDelete
            cnt1 = DvGlobalFuncions.Count

            ' Example: two per-field functions and no data fields give a message listing " Global
            ' Function : 2", and nothing is deleted.
            If cnt1 > 0 Or cnt2 > 0 Then
                Dim msg As String
                msg = "There are Selections for this name" & vbCrLf
                If cnt1 > 0 Then
                    msg = msg & " Global Function : " & cnt1 & vbCrLf
                End If
                If cnt2 > 0 Then
                    msg = msg & " Data : " & cnt2 & vbCrLf
                End If
                msg = msg & " Check your import settings and try again"
                MsgLogBox.MsgBox(msg, MsgBoxStyle.Information)

            Else

                ' isFuncUserName was set True above, so DeleteData takes its whole-name path with
                ' this name filter.
                If DeleteData() = 0 Then
                    enableControls(True)

                End If
            End If
        Else
            strDel = CmbUserNameFunc.SelectedItem
            StrFilter = "FunctionUserName ='" & strDel & "'"
            ' Targets only the selected row and asks for no confirmation; cmbChangeIndex then
            ' renumbers the chain and saves after each row left under the name.
            strDelete = "FunctionUserName ='" & strDel & "' AND FunctionNesting ='" & SmartTreeView1.SelectedItem.Index & "' AND " & "FunctionName ='" & strFunc & "'"
            ModRecordOperations.DelRecord(dvdata, strDelete)
            StrFilter = "FunctionUserName ='" & CmbUserNameFunc.SelectedItem & "'"
            cmbChangeIndex()
            enableControls(True)
        End If

    End Sub

    ''' <summary>
    ''' Unlocks the controls, filters dvdata to the selected row, hides the menu and opens the row
    ''' through EditData so CancelData can undo it; StrFilter is set to the same one-row filter.
    ''' </summary>
    Private Sub TeldenoEditBar1_evEdit() Handles TeldenoEditBar1.evEdit
        Try

            enableControls(True)
            Dim curFunc As String
            curFunc = SmartTreeView1.SelectedItem.Text
            StrFilter = "FunctionUserName ='" & CmbUserNameFunc.SelectedItem & "' AND " & "FunctionName ='" & curFunc & "' AND " & "FunctionNesting ='" & SmartTreeView1.SelectedItem.Index & "'"

            dvdata.RowFilter = ""
            dvdata.RowFilter = "FunctionUserName ='" & CmbUserNameFunc.SelectedItem & "' AND " & "FunctionName ='" & SmartTreeView1.SelectedItem.Text & "' AND " & "FunctionNesting ='" & SmartTreeView1.SelectedItem.Index & "'"

            enabledMenu(False)

            ' EditData takes row 0 of the filter just set, so it edits exactly the selected
            ' function.
            EditData()

            With TeldenoEditBar1
                .BtnSave.Enabled = True
                .BtnSave.BringToFront()
                .BtnAdd.Enabled = False
                .BtnEdit.Enabled = True
                .BtnCancel.Enabled = True
                .BtnDelete.Enabled = False
            End With

        Catch ex As Exception
            MsgLogBox.MsgBox(ex, False)
        End Try

    End Sub

    ''' <summary>
    ''' RenameData builds its filter from StrField, so it is set here first.
    ''' </summary>
    Private Sub TeldenoEditBar1_evRename() Handles TeldenoEditBar1.evRename
        Try
            StrField = "FunctionUserName"
            RenameData()
        Catch ex As Exception
            MsgLogBox.MsgBox(ex, False)
            enabledMenu(True)
        End Try

    End Sub

    Private Sub TeldenoEditBar1_evSave() Handles TeldenoEditBar1.evSave
        On_Save()

    End Sub

    ''' <summary>
    ''' Asks whether to commit pending changes and closes with OK; answering No keeps the form open.
    ''' </summary>
    Private Sub TeldenoEditBar1_evSaveClose() Handles TeldenoEditBar1.evSaveClose
        enableControls(True)
        StrTbl = DsSettings.tblDI_Functions.TableName
        SaveAndClose()
    End Sub

    ''' <summary>
    ''' Focus on the name list makes the name the target of delete and copy.
    ''' </summary>
    Private Sub CmbUserNameFunc_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmbUserNameFunc.GotFocus
        TeldenoEditBar1.TopButtons = 0
        TeldenoEditBar1.BtnNew.Enabled = False
        TeldenoEditBar1.BtnCopy.Enabled = True
        isFuncUserName = True


    End Sub

    ''' <summary>
    ''' Rebuilds the tree for the name in StrFilter. It renumbers FunctionNesting 0, 1, 2... in the
    ''' view's FunctionNesting order and saves after each row. This closes the gap a deleted function
    ''' leaves, so every tree index equals its row's FunctionNesting. The filters in
    ''' on_smartTreview, evEdit and evDelete depend on that. Always returns 0.
    ''' </summary>
    Function cmbChangeIndex() As Long
        Dim i As Int32


        ' With no names the tree is emptied and Cancel, Delete and Rename are disabled.
        If CmbUserNameFunc.Items.Count = 0 Then
            SmartTreeView1.Items.Clear()
            With TeldenoEditBar1
                .BtnCancel.Enabled = False
                .BtnDelete.Enabled = False
                .BtnRename.Enabled = False
            End With
        Else
            SmartTreeView1.Items.Clear()
            With TeldenoEditBar1
                .BtnCancel.Enabled = True
                .BtnDelete.Enabled = True
                .BtnRename.Enabled = True
            End With

            Try
                With Me.dvdata
                    .RowFilter = StrFilter
                    If .Count > 0 Then
                        SmartTreeView1.Items.Clear()
                        Me.dvdata.BeginInit()
                        For i = 0 To .Count - 1
                            ' The view's third column by position becomes the item text;
                            ' on_smartTreview and evEdit match that text against FunctionName.
                            SmartTreeView1.Items.Add(.Item(i).Item(2))
                            With Me.dvdata.Item(i).Row
                                .BeginEdit()
                                ' The view is sorted by FunctionNesting and row i gets i, so no
                                ' row changes place while the loop runs: nestings 0, 2, 3 become
                                ' 0, 1, 2 in the same order.
                                .Item("FunctionNesting") = i
                                .EndEdit()
                            End With
                            StrTbl = DsSettings.tblDI_Functions.TableName
                            SaveSettings()
                        Next i
                        Me.dvdata.EndInit()

                        ' Selecting and clicking the first item loads its row into the boxes.
                        SmartTreeView1.Items.Item(0).Select()

                        SmartTreeView1.Items.Item(0).DoClick()
                        TeldenoEditBar1.BtnAdd.BringToFront()

                    End If
                End With

            Catch ex As Exception
                MsgLogBox.MsgBox(ex, False)
            End Try
        End If
    End Function

    ''' <summary>
    ''' Returns 1 unless the user confirms. With isFuncUserName set it removes the rows of the whole
    ''' name and its entry in the name list; otherwise it works on ID_UI_Fields rows and the tree
    ''' item named by strFunc, then saves.
    ''' </summary>
    Public Overridable Function DeleteData() As Long
        Try
            If MsgLogBox.MsgBox("Are you Sure?", MsgBoxStyle.YesNo) <> DialogResult.Yes Then Return 1
            If isFuncUserName Then
                If CmbUserNameFunc.Items.Count > 0 Then
                    ' No SaveSettings call is made in the name branch.
                    If ModRecordOperations.DelRecord(dvdata, strDelete) = 0 Then
                        Dim o As Object
                        For Each o In CmbUserNameFunc.Items
                            ' Exit For right after Remove keeps the loop from going on over the
                            ' changed collection, and only the first matching entry is removed.
                            If (o = strDel) Then
                                CmbUserNameFunc.Items.Remove(o)
                                Exit For
                            End If
                        Next

                        CmbUserNameFunc.Refresh()
                        If CmbUserNameFunc.Items.Count = 0 Then SmartTreeView1.Items.Clear()
                    End If
                    dvdata.RowFilter = ""
                End If
            Else
                StrFilter = ""
                strDelete = "ID_UI_Fields ='" & strDel & "'"
                If Not DvDistinctUI_Fields Is Nothing Then
                    DvDistinctUI_Fields.RowFilter = strDelete
                    If DvDistinctUI_Fields.Count > 0 Then
                        MsgLogBox.MsgBox("There are ID_UI_Fields selected for this name" & vbCrLf & vbCrLf & "Check your import settings and try again", MsgBoxStyle.Critical)
                        TeldenoEditBar1.BtnSaveClose.BringToFront()
                        TeldenoEditBar1.BtnCancel.Enabled = False
                        Exit Function
                    End If
                End If
                If ModRecordOperations.DelRecord(dvdata, strDelete) = 0 Then
                    Dim o As SmartItem
                    For Each o In SmartTreeView1.Items
                        ' Binary comparison, so "left" does not match an item "Left".
                        If StrComp(o.Text, strFunc, CompareMethod.Binary) = 0 Then
                            SmartTreeView1.Items.Remove(o)
                            Exit For
                        End If
                    Next
                    ' The first remaining item is selected so the boxes show a row again.
                    If SmartTreeView1.Items.Count > 0 Then SmartTreeView1.Items(0).Select()
                    dvdata.RowFilter = ""
                    SaveSettings()
                    TeldenoEditBar1.BtnSaveClose.BringToFront()
                    TeldenoEditBar1.BtnCancel.Enabled = True
                Else
                    Return 1
                End If
            End If

        Catch ex As Exception
            MsgLogBox.MsgBox(ex, False)
            DeleteData = 1
        End Try

    End Function
    ''' <summary>
    ''' Opens row 0 of dvdata for editing and keeps it in rField; an empty view throws and returns
    ''' 1, and a Nothing view returns the default 0 without opening a row.
    ''' </summary>
    Protected Function EditData() As Long
        Try
            If Not dvdata Is Nothing Then
                rField = Me.dvdata.Item(0)
                rField.BeginEdit()
                Return 0
            End If
        Catch ex As Exception
            MsgLogBox.MsgBox(ex, False)
            Return 1
        End Try
    End Function
    Protected Function AddRow() As Long
        Try
            Return 0
        Catch ex As Exception
            MsgLogBox.MsgBox(ex, False)
            Return 1
        End Try
    End Function

    Protected Function AddNew() As Long
        Try
            Return 0
        Catch ex As Exception
            MsgLogBox.MsgBox(ex, False)
            Return 1
        End Try
    End Function

    ''' <summary>
    ''' Asks for a new name, copies the current name's rows to it through CopyRows and selects it in
    ''' the name list. Cancelling the dialog shows a message and returns 0.
    ''' </summary>
    Protected Function CopyData() As Long
        Try
            Dim NewName As String
            Dim CurName As String


            With CmbUserNameFunc
                CurName = .SelectedItem
                Dim b As New frmSelectName(ModLang.TXT("Insert New Name", Nothing))

                b.ShowDialog()
                If b.DialogResult = DialogResult.OK Then
                    ' strText is read before the dialog is disposed.
                    NewName = b.strText
                    b.Dispose()
                Else
                    b.Dispose()
                    MsgLogBox.MsgBox("Insert Name", MsgBoxStyle.Critical)
                    Exit Function
                End If
            End With

            If ModRecordOperations.CopyRows(dvdata, "FunctionUserName ='" & CurName & "'", NewName, "FunctionUserName") = 0 Then
                With CmbUserNameFunc
                    .Items.Add(NewName)
                    .Refresh()
                    ' Selecting the new last entry raises SelectedIndexChanged, so the tree shows
                    ' the copied chain.
                    .SelectedIndex = .Items.Count - 1
                End With
                TeldenoEditBar1.BtnSaveClose.Enabled = True
            Else
                Exit Function
            End If


            TeldenoEditBar1.OrderButtons(0)

            Return 0
        Catch ex As Exception
            MsgLogBox.MsgBox(ex, False)
            Return 1
        End Try
    End Function

    ''' <summary>
    ''' Undoes the pending edit of rField. CurrentRows makes the view show the rows as they now
    ''' stand, so rows added later (On_Add, BtnAdd_Click) stay in it.
    ''' </summary>
    Protected Function CancelData() As Long
        Try
            If Not rField Is Nothing Then rField.CancelEdit()
            dvdata.RowStateFilter = DataViewRowState.CurrentRows
            CancelData = 0
            SmartTreeView1.Enabled = True
        Catch ex As Exception
            MsgLogBox.MsgBox(ex, False)
            Return 1
        End Try
    End Function

    ''' <summary>
    ''' Asks for a new name and renames the chain; only when that succeeds are the data-field and
    ''' per-field function rows renamed too, so evDelete's counts keep finding them under the new
    ''' name. The old list entry is replaced by the new one at the end, which is then selected.
    ''' </summary>
    Protected Function RenameData() As Long
        Try
            Dim NewName As String
            Dim CurName As String

            With CmbUserNameFunc
                CurName = .SelectedItem
                Dim b As New frmSelectName(ModLang.TXT("Insert New Name", Nothing))

                b.ShowDialog()
                If b.DialogResult = DialogResult.OK Then
                    NewName = b.strText
                    b.Dispose()
                Else
                    b.Dispose()
                    MsgLogBox.MsgBox("Insert Name", MsgBoxStyle.Critical)
                    Exit Function
                End If
            End With

            If ModRecordOperations.RenameRows(dvdata, StrField & "='" & CurName & "'", NewName, "FunctionUserName") = 0 Then
                ModRecordOperations.RenameRows(DvDataFields, StrField & "='" & CurName & "'", NewName, "FunctionUserName")
                ModRecordOperations.RenameRows(DvGlobalFuncions, StrField & "='" & CurName & "'", NewName, "FunctionUserName")

                With CmbUserNameFunc
                    .Items.RemoveAt(.SelectedIndex)
                    .Items.Add(NewName)
                    .Refresh()
                    .SelectedIndex = .Items.Count - 1
                End With
                TeldenoEditBar1.BtnSaveClose.Enabled = True
            End If
            TeldenoEditBar1.OrderButtons(0)
            Return 0
        Catch ex As Exception
            MsgLogBox.MsgBox(ex, False)
            Return 1
        End Try
    End Function

    Protected Function SaveData() As Long
        Try
            Return 0
        Catch ex As Exception
            MsgLogBox.MsgBox(ex, False)
            Return 1
        End Try
    End Function

    ''' <summary>
    ''' Commits pending changes after a Yes and sets DialogResult to OK, which closes a modal form;
    ''' a No returns the default 0 and the form stays open.
    ''' </summary>
    Protected Function SaveAndClose() As Long
        Try
            If DsSet.HasChanges Then
                If MsgLogBox.MsgBox(ModLang.TXT("Commit changes ?", Nothing), MsgBoxStyle.YesNo) = DialogResult.Yes Then
                    SaveSettings()
                Else
                    Exit Function
                End If
            End If
            Me.DialogResult = DialogResult.OK
            Return 0
        Catch ex As Exception
            MsgLogBox.MsgBox(ex, False)
            Return 1
        End Try
    End Function

    ''' <summary>
    ''' Opens its own connection and, when DsSet has changes, ends the current bound edit and sends
    ''' the added, then the modified, then the deleted rows of the table named in StrTbl and of the
    ''' two field tables. Returns 0 on success or when there is nothing to save, and 1 after an
    ''' error.
    ''' </summary>
    Protected Function SaveSettings() As Long
        Dim strSQL As String
        Dim objCommand As SqlCommand
        Dim cn As SqlConnection
        Dim tr As SqlTransaction = Nothing
        ' A local table that only carries the name from the StrTbl field; inside this function
        ' StrTbl means this local.
        Dim StrTbl As New DataTable

        Try
            cn = New SqlConnection(Registration.SqlConstr(Registration.TimeOut.Normal))
            If Not cn.State = ConnectionState.Open Then cn.Open()

            If DsSet.HasChanges Then
                StrTbl.TableName = Me.StrTbl

                ' Pushes any edit still open in a bound control into the dataset before it is
                ' saved.
                MyBase.BindingContext(DsSet).EndCurrentEdit()

                ' Add DataAdapter
                strSQL = "SELECT * FROM " & StrTbl.TableName
                objCommand = New SqlCommand(strSQL, cn)
                ' Define DataAdapter before filling dataset

                Dim cbFunctions As New SqlCommandBuilder(DaData)
                ' The builder derives the three commands from DaData's select query, so they act
                ' on the table that query reads.
                DaData.DeleteCommand = cbFunctions.GetDeleteCommand
                DaData.InsertCommand = cbFunctions.GetInsertCommand
                DaData.UpdateCommand = cbFunctions.GetUpdateCommand
                ' All the steps below run in one transaction on cn, and no row is accepted during them:
                ' a failing step is rolled back, and RejectChanges sets DsSet back to the database.
                tr = cn.BeginTransaction()
                For Each c As SqlCommand In {DaData.InsertCommand, DaData.UpdateCommand, DaData.DeleteCommand, DaDataIFields.InsertCommand, DaDataIFields.UpdateCommand, DaDataIFields.DeleteCommand, DaFldFunction.InsertCommand, DaFldFunction.UpdateCommand, DaFldFunction.DeleteCommand}
                    c.Connection = cn : c.Transaction = tr
                Next
                ' With no row accepted during an Update, every row keeps its state through all
                ' nine calls, so each Select by state still finds the rows it should.
                DaData.AcceptChangesDuringUpdate = False : DaDataIFields.AcceptChangesDuringUpdate = False : DaFldFunction.AcceptChangesDuringUpdate = False

                DsSet.Tables(StrTbl.TableName).BeginInit()
                ' Example: after one row is moved, the Added and Deleted selections are empty and
                ' only the ModifiedCurrent call on the functions table sends an update.
                DaData.Update(DsSet.Tables(StrTbl.TableName).Select("", "", DataViewRowState.Added))
                DaDataIFields.Update(Me.DsSet.tblDI_DataFields.Select("", "", DataViewRowState.Added))
                DaFldFunction.Update(Me.DsSet.tblDI_FldFunction.Select("", "", DataViewRowState.Added))

                DaData.Update(DsSet.Tables(StrTbl.TableName).Select("", "", DataViewRowState.ModifiedCurrent))
                DaDataIFields.Update(Me.DsSet.tblDI_DataFields.Select("", "", DataViewRowState.ModifiedCurrent))
                DaFldFunction.Update(Me.DsSet.tblDI_FldFunction.Select("", "", DataViewRowState.ModifiedCurrent))

                DaData.Update(DsSet.Tables(StrTbl.TableName).Select("", "", DataViewRowState.Deleted))
                DaDataIFields.Update(Me.DsSet.tblDI_DataFields.Select("", "", DataViewRowState.Deleted))
                DaFldFunction.Update(Me.DsSet.tblDI_FldFunction.Select("", "", DataViewRowState.Deleted))

                DsSet.Tables(StrTbl.TableName).EndInit()
                tr.Commit()
                Return 0
            End If
        Catch exc As ConstraintException
            MsgLogBox.MsgBox(exc, False)
            If tr IsNot Nothing Then tr.Rollback()
            Me.DsSet.RejectChanges()
            Return 1
        Catch ex As Exception
            MsgLogBox.MsgBox(ex, False)
            If tr IsNot Nothing Then tr.Rollback()
            Me.DsSet.RejectChanges()
            Return 1
        Finally
            ' Runs on success too, marking the saved rows unchanged so the next HasChanges check
            ' is False.
            Me.DsSet.AcceptChanges()
            If cn IsNot Nothing Then
                If Not cn.State = ConnectionState.Closed Then cn.Close()
                cn.Dispose()
            End If
            cn = Nothing
        End Try
        Return 0
    End Function 'SaveSettings

    Private Sub TeldenoEditBar1_evNew() Handles TeldenoEditBar1.evNew
        On_New()
    End Sub

    Private Sub SmartTreeView1_SelectedItemChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles SmartTreeView1.SelectedItemChanged
        on_smartTreview()
    End Sub

    ''' <summary>
    ''' isFuncUserName decides TopButtons; Add, Edit and Delete are enabled only when the tree has
    ''' items.
    ''' </summary>
    Private Sub SmartTreeView1_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles SmartTreeView1.GotFocus
        If isFuncUserName Then TeldenoEditBar1.TopButtons = 1

        If SmartTreeView1.Items.Count > 0 Then
            TeldenoEditBar1.BtnAdd.Enabled = True
            TeldenoEditBar1.BtnEdit.Enabled = True
            TeldenoEditBar1.BtnDelete.Enabled = True
        Else
            TeldenoEditBar1.BtnAdd.Enabled = False
            TeldenoEditBar1.BtnEdit.Enabled = False
            TeldenoEditBar1.BtnDelete.Enabled = False
        End If
    End Sub

    Private Sub SmartTreeView1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles SmartTreeView1.KeyDown
        ' Keys pressed with Control held are ignored.
        If e.Control Then
            Exit Sub
        Else
            Select Case e.KeyCode
                Case Keys.F12, Keys.Delete
                    ' As the Delete button: evDelete sets what DeleteData deletes and checks its uses.
                    TeldenoEditBar1.BtnDelete.PerformClick()
                ' F6 adds a function, F2 renames the name, Escape undoes the pending edit.
                Case Keys.F6
                    On_Add()
                Case Keys.F2
                    RenameData()
                Case Keys.Escape
                    CancelData()

            End Select
        End If
    End Sub

    Private Sub TxtProp4_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtProp4.GotFocus
        If isFuncUserName Then
        End If

        isSmartTreeview = False
        isFuncUserName = False

    End Sub


    Private Sub TxtProp5_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtProp5.GotFocus
        If isFuncUserName Then
        End If

        isSmartTreeview = False
        isFuncUserName = False

    End Sub

    ''' <summary>
    ''' Moves the selected item one place down the tree, then OrderRows swaps the two rows' nesting
    ''' in the database using the item's new index, and the click reloads its row; any exception is
    ''' dropped without a message.
    ''' </summary>
    Private Sub BtnMore_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnMore.Click
        Try
            SmartTreeView1.Items(SmartTreeView1.SelectedItem.Index).Index = SmartTreeView1.SelectedItem.Index + 1
            SmartTreeView1.Refresh()
            OrderRows(CByte(SmartTreeView1.SelectedItem.Index), 1)
            SmartTreeView1.SelectedItem.DoClick()
            SmartTreeView1.Refresh()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' The mirror of BtnMore_Click: the item moves up and OrderRows gets -1, so with the item at 2
    ''' the rows at 1 and 2 swap.
    ''' </summary>
    Private Sub BtnMinus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnMinus.Click
        Try
            SmartTreeView1.Items(SmartTreeView1.SelectedItem.Index).Index = SmartTreeView1.SelectedItem.Index - 1
            SmartTreeView1.Refresh()
            OrderRows(CByte(SmartTreeView1.SelectedItem.Index), -1)
            SmartTreeView1.SelectedItem.DoClick()
            SmartTreeView1.Refresh()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Shows whatever text checksyntax returns for the formula.
    ''' </summary>
    Private Sub CtlfuncList1_CheckText(ByVal StrCheck As String) Handles CtlfuncList1.CheckText
        Dim strerr As String = ""
        Try
            strerr = TextFunctions.checksyntax(StrCheck)
            MsgLogBox.MsgBox(strerr)
        Catch ex As Exception
            MsgLogBox.MsgBox(ex.ToString)
        Finally
        End Try
    End Sub

    ''' <summary>
    ''' Creates a new name with one function from frmNewGlobalFuncWizzard: it refuses a name dvdata
    ''' already holds, adds the row at nesting 0, refills the tree, selects the name and saves the
    ''' functions table. Cancelling resets the form as evCancel does.
    ''' </summary>
    Private Sub BtnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnAdd.Click
        Try
            Dim f As New frmNewGlobalFuncWizzard
            Dim rFunc As DataRowView
            Dim newFuncUserName, newFunctionName, prop1, prop2, prop3, prop4, prop5, prop6 As String
            '---Ask For the New Global Name
            With f
                .ShowDialog()
                If f.DialogResult = Windows.Forms.DialogResult.OK Then
                    newFuncUserName = .[Global]
                    newFunctionName = .FunctionName
                    prop1 = .Prop1
                    prop2 = .Prop2
                    prop3 = .Prop3
                    prop4 = .Prop4
                    prop5 = .Prop5
                    prop6 = .Prop6
                Else
                    MsgLogBox.MsgBox(ModLang.TXT("You must select a function", Nothing), MsgBoxStyle.Critical)
                    f = Nothing
                    CancelData()
                    enableControls(False)
                    On_cmbChangeIndex()
                    TeldenoEditBar1.BtnSaveClose.BringToFront()
                    Exit Sub
                End If
            End With
            f = Nothing
            Dim rsView As DataView
            ' rsView is the same view object as dvdata, so the filter set on it stays on dvdata.
            rsView = dvdata
            ' The name check runs only when the view shows rows; a refused name leaves dvdata
            ' filtered to it.
            If rsView.Count > 0 Then
                rsView.RowFilter = "FunctionUserName ='" & newFuncUserName & "'"
                If rsView.Count > 0 Then
                    MsgLogBox.MsgBox(ModLang.TXT("Name exists.Please Give Another Name", Nothing))
                    Exit Sub
                End If
            End If

            rFunc = rsView.AddNew()
            rFunc("FunctionUserName") = newFuncUserName
            rFunc("FunctionNesting") = 0
            rFunc("FunctionName") = newFunctionName
            rFunc("Prop1") = prop1
            rFunc("Prop2") = prop2
            rFunc("Prop3") = prop3
            rFunc("Prop4") = prop4
            rFunc("Prop5") = prop5
            rFunc("Prop6") = prop6

            rFunc.EndEdit()

            CmbUserNameFunc.Items.Add(newFuncUserName)
            Dim i As Integer
            With SmartTreeView1.Items
                .Clear()
                'Fill treeView Items
                For i = 0 To dvdata.Count - 1
                    .Add(dvdata.Item(i).Item(2))
                Next i
            End With
            ' Selecting the new entry raises SelectedIndexChanged, which rebuilds the tree through
            ' cmbChangeIndex.
            CmbUserNameFunc.SelectedIndex = CmbUserNameFunc.Items.Count - 1
            StrTbl = DsSettings.tblDI_Functions.TableName
            SaveSettings()
            TeldenoEditBar1.BtnSaveClose.BringToFront()
            rsView = Nothing
            enableControls(False)
        Catch ex As Exception
            MsgLogBox.MsgBox(ex, False)
            enabledMenu(True)
        End Try

    End Sub
End Class
