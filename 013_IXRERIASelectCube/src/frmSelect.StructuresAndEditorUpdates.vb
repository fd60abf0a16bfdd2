' Binds the form's editor panels for accounts, balances, general dimensions and measures to the
' form's data views, then sets up their grid columns, captions (through ModLang.Txt) and combo
' editors. It also defines small read-only structures used as list items, and helper routines: a
' forbidden-character check, date-grid read-only rules, copying a cube XML file, filling the
' format list, a Ctrl+P placeholder shortcut and a database column check. The Update methods rely
' on state shared across the form: the dv* views must be assigned before they run. They also store
' the binding managers bmbACC, bmbACCX and bmbMeasure. CmbFormat in UpdateTeldenoMeasures shows
' whatever rows ListFormat has put in tblListFormat. Most routines catch their own exceptions and
' report them through MsgLogBox or Debug output instead of rethrowing.
Imports System.Xml
Imports System.IO


Imports System.Runtime.InteropServices.Marshal

Imports IXRERIA.DefineCube
Imports IXRERIA.DefineCube.OLAPCube
Imports IXRERIA.DefineCubeControls
Imports IXRERIA.LANG.Language
Imports IXRERIA.Logs.Msg
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports System.Runtime.InteropServices
Imports IXRERIA.ClassLib
Imports IXRERIA.Melvotix
Imports IXRERIA.CreateMeasure
Imports IXRERIA.ConClassLib

Imports Xceed.Editors
Imports Xceed.Grid

Partial Public Class frmSelect
    Inherits Form
    ''' <summary>
    ''' Holds a name and an integer id that are set only through the constructor and read back
    ''' through the get-prefixed read-only properties.
    ''' </summary>
    Protected Structure StructMerge
#Disable Warning IDE0032 ' Usar campo respaldado automático
        Private IncId As Integer
#Enable Warning IDE0032 ' Usar campo respaldado automático
#Disable Warning IDE0032 ' Usar campo respaldado automático
        Private Name As String
#Enable Warning IDE0032 ' Usar campo respaldado automático
        ''' <summary>
        ''' Arguments come name first, then id. StructBalances takes the id first, so callers moving
        ''' between the two must not swap them.
        ''' </summary>
        Public Sub New(
            ByVal sname As String,
            ByVal id As Int32)
            IncId = id
            Name = sname
        End Sub
        Public ReadOnly Property getId() As Integer
            Get
                Return (IncId)
            End Get
        End Property
        Public ReadOnly Property getName() As String
            Get
                Return (Name)
            End Get
        End Property
    End Structure

    ''' <summary>
    ''' Wraps a single string so that an ArrayList of these can feed a combo whose DisplayMember and
    ''' ValueMember are both the property name "getName", as UpdateTeldenoGeneral does.
    ''' </summary>
    Protected Structure TypeFilter
        Private _FilterName As String
        Public Sub New(ByVal name As String)
            _FilterName = name
        End Sub
        Public ReadOnly Property getName() As String
            Get
                Return (_FilterName)
            End Get
        End Property
    End Structure


    ''' <summary>
    ''' Holds an id, a column position kept as a string, and a name, all readable only through the
    ''' get-prefixed properties.
    ''' </summary>
    Public Structure StructBalances
#Disable Warning IDE0032 ' Usar campo respaldado automático
        Private IncId As Integer
#Enable Warning IDE0032 ' Usar campo respaldado automático
#Disable Warning IDE0032 ' Usar campo respaldado automático
        Private Name As String
#Enable Warning IDE0032 ' Usar campo respaldado automático
#Disable Warning IDE0032 ' Usar campo respaldado automático
        Private ColPosition As String
#Enable Warning IDE0032 ' Usar campo respaldado automático
        ''' <summary>
        ''' The second argument, ColId, goes into ColPosition, and the name is last; this order
        ''' differs from the other structures.
        ''' </summary>
        Public Sub New(
            ByVal id As Int32,
            ByVal ColId As String, ByVal sname As String)
            IncId = id
            Name = sname
            ColPosition = ColId
        End Sub
        Public ReadOnly Property getColId() As String
            Get
                Return (ColPosition)
            End Get
        End Property
        Public ReadOnly Property getId() As Integer
            Get
                Return (IncId)
            End Get
        End Property
        Public ReadOnly Property getName() As String
            Get
                Return (Name)
            End Get
        End Property
    End Structure

    ''' <summary>
    ''' Same shape as StructMerge (name first, then id in the constructor) but with its own field
    ''' names.
    ''' </summary>
    Protected Structure StructOrder
        Private OrderId As Int32
        Private OrderName As String
        Public Sub New(
            ByVal sname As String,
            ByVal id As Int32)
            OrderId = id
            OrderName = sname
        End Sub
        Public ReadOnly Property getId() As Integer
            Get
                Return (OrderId)
            End Get
        End Property
        Public ReadOnly Property getName() As String
            Get
                Return (OrderName)
            End Get
        End Property
    End Structure

    ''' <summary>
    ''' Holds a format id, a format name and an integer code, passed to the constructor in that
    ''' order.
    ''' </summary>
    Public Structure StructDateFormat
#Disable Warning IDE0032 ' Usar campo respaldado automático
        Private Format_Id As Int32
#Enable Warning IDE0032 ' Usar campo respaldado automático
#Disable Warning IDE0032 ' Usar campo respaldado automático
        Private FormatName As String
#Enable Warning IDE0032 ' Usar campo respaldado automático
#Disable Warning IDE0032 ' Usar campo respaldado automático
        Private Code As Int32
#Enable Warning IDE0032 ' Usar campo respaldado automático
        Public Sub New(
            ByVal id As Int32,
            ByVal sname As String, ByVal iCode As Int32)
            Format_Id = id
            FormatName = sname
            Code = iCode
        End Sub
        Public ReadOnly Property getFormat_Id() As Integer
            Get
                Return (Format_Id)
            End Get
        End Property
        Public ReadOnly Property getFormatName() As String
            Get
                Return (FormatName)
            End Get
        End Property
        Public ReadOnly Property getCode() As Integer
            Get
                Return (Code)
            End Get
        End Property
    End Structure

    ''' <summary>
    ''' Rebinds the accounts panel from scratch. Each control's DataBindings are cleared before Add,
    ''' because WinForms throws when a second binding targets a property that is already bound, so
    ''' this method can run again safely. The combo, checkbox and text boxes write into columns of
    ''' the current dvAccounts row, and the grid shows dvAccountsFields.
    ''' </summary>
    Public Sub UpdateTeldenoAcc()
        With Me.TeldenoAccounts1
            .DataBindings.Clear()
            With .cmbACCX
                .DataBindings.Clear()
                ' DataSource, DisplayMember and ValueMember are set before SelectedValue is bound,
                ' so the bound Filter_AccX value can be matched against the ID_AccX items.
                .DataSource = DsDefineCube1.tblIDXAccX.DefaultView
                .DisplayMember = "AccXName"
                .ValueMember = "ID_AccX"
                .DataBindings.Add("SelectedValue", dvAccounts, "Filter_AccX")
            End With
            .CheckIncludeBalance.DataBindings.Clear()
            .CheckIncludeBalance.DataBindings.Add("Checked", dvAccounts, "IncludeBalance")

            With .TeldenoFilter1
                .txtLabel.DataBindings.Clear()
                .txtLabel.DataBindings.Add("Text", dvAccounts, "Filter_Level")
                .txtMember.DataBindings.Clear()
                .txtMember.DataBindings.Add("Text", dvAccounts, "Filter_Member")
                .txtPrefix.DataBindings.Clear()
                .txtPrefix.DataBindings.Add("Text", dvAccounts, "Prefix")

            End With
        End With

        ' Columns are cleared and the grid is rebound between BeginInit and the EndInit at the end
        ' of the method, so the columns are rebuilt from dvAccountsFields before they are
        ' addressed by name.
        With Me.TeldenoAccounts1.GridControl1
            .BeginInit()
            .Columns.Clear()
            .DataSource = dvAccountsFields
            ' These columns are hidden by position, not by name, so this depends on the column
            ' order of dvAccountsFields. Adding or reordering columns in that view changes which
            ' ones disappear.
            .Columns(3).Visible = False
            .Columns(4).Visible = False
            .Columns("Include").Width = 50

            .Columns(0).ReadOnly = True
            .Columns(0).Visible = False
            .Columns("Include").Title = ModLang.Txt("Include", Nothing)
            .Columns("Level_Name").Title = ModLang.Txt("Label", Nothing)
            .Columns("Level_Name").Width = 90
            .Columns("Level_Name").Visible = False
            .Columns("Level_Caption").Title = ModLang.Txt("Caption", Nothing)
            .Columns("Level_Caption").Width = 105
            .Columns("Merge_Id").Title = ModLang.Txt("Merge", Nothing)
            .Columns("Merge_Id").Width = 90
            'Merge Cell

            Dim m_MergeType As New Xceed.Grid.Editors.GridComboBox

            ' The viewer looks up names in dvMergeTypeFull while the editor offers only
            ' dvMergeTypeRAnk. A stored Merge_Id that exists only in the full view still displays
            ' its name but cannot be chosen when editing.
            With m_MergeType
                .DataSource = dvMergeTypeFull
                .ValueMember = "Merge_ID"
                .DisplayMember = "Merge_Name"

            End With

            Dim m_MergeTypeR As New Xceed.Grid.Editors.GridComboBox

            With m_MergeTypeR
                .DataSource = dvMergeTypeRAnk
                .ValueMember = "Merge_ID"
                .DisplayMember = "Merge_Name"

            End With
            Me.TeldenoAccounts1.addEvent()
            TeldenoAccounts1.GridControl1.Columns("Merge_Id").CellEditor = m_MergeTypeR
            TeldenoAccounts1.GridControl1.Columns("Merge_Id").CellViewer = m_MergeType

            Dim msl As New Xceed.Grid.Editors.GridComboBox

            .Columns("Order_ID").Visible = False


            ' The unbound "Original Name" column is placed at visible index 0. Include is then
            ' moved to index 0, which leaves Include leftmost with Original Name right after it.
            .Columns.Add(New Column("Original Name"))
            .Columns("Original Name").VisibleIndex = 0
            .Columns("Original Name").Title = ModLang.Txt("Label", Nothing)
            .Columns("Include").VisibleIndex = 0
            .Columns("Original Name").Width = 80


            Me.TeldenoAccounts1.addEvent()
            ' Sorting is turned off for every column, including the one added above.
            For Each col As Column In .Columns
                col.CanBeSorted = False
            Next

        End With
        ' ApplySheet runs before EndInit, so its changes are applied together with the rest of the
        ' column setup.
        Me.TeldenoAccounts1.ApplySheet()
        Me.TeldenoAccounts1.GridControl1.EndInit()
        ' The binding manager is taken from the same dvAccounts source the bindings
        ' use, so its position follows the bound rows.
        bmbACC = Me.TeldenoAccounts1.BindingContext.Item(dvAccounts)
    End Sub

    ''' <summary>
    ''' Binds the balances panel. The account combo gets a DataSource but no SelectedValue binding.
    ''' Instead, bmbACCX is taken from the panel's BindingContext for the same dvACCX, and a
    ''' WinForms combo with a DataSource moves that shared CurrencyManager's position. As a result,
    ''' bmbACCX.Current follows the selected account.
    ''' </summary>
    Public Sub UpdateTeldenoBalance()
        'tblRelBalancesAcc_AccX
        With Me.TeldenoBalance1
            .DataBindings.Clear()
            'Refereced accounting 
            With .cmbACCX
                .DataBindings.Clear()
                .DataSource = (dvACCX)
                .DisplayMember = "AccXName"
                .ValueMember = "ID_AccX"
            End With
            bmbACCX = .BindingContext.Item(dvACCX)
            ' The first init block only assigns dvBalances, which creates the columns. The second
            ' block then finds them by name.
            .GridControl1.BeginInit()
            .GridControl1.DataSource = (dvBalances)
            .GridControl1.EndInit()
            .GridControl1.BeginInit()
            .GridControl1.Columns("SetName").Visible = False
            .GridControl1.Columns("ColNumber").Visible = False
            .GridControl1.Columns("Include").Width = 60
            .GridControl1.Columns("Dim_Name").Title = ModLang.Txt("Balance Name", Nothing)
            ' The current title, generated from the column, is passed to ModLang.Txt as the text
            ' to translate.
            .GridControl1.Columns("Include").Title = ModLang.Txt(.GridControl1.Columns("Include").Title, Nothing)
            .GridControl1.Columns("LevelCaption").Title = ModLang.Txt("Balance Caption", Nothing)
            TeldenoBalance1.GridControl1.Columns("Dim_Name").VisibleIndex = 1
            TeldenoBalance1.GridControl1.Columns("LevelCaption").VisibleIndex = 2
            .GridControl1.Columns("Dim_Name").ReadOnly = True
            Dim col As Column
            For Each col In TeldenoBalance1.GridControl1.Columns
                col.CanBeSorted = False
            Next
            .addEvent()
            .ApplySheet()

            .GridControl1.EndInit()
        End With
    End Sub

    ''' <summary>
    ''' Binds the general-dimension grid to dvCrCGeneralDim. The filter columns are hidden in the
    ''' grid, and FilterPrefix is edited through cmbFilter, which is bound to the same view. The
    ''' filter grid shows dvGeneralFilter.
    ''' </summary>
    Public Sub UpdateTeldenoGeneral()
        With Me.TeldenoDimNames1
            .DataBindings.Clear()
            .GridControl1.BeginInit()
            .GridControl1.DataSource = dvCrCGeneralDim
            .GridControl1.Columns("IncFilter").Visible = False
            .GridControl1.Columns("FilterPrefix").Visible = False
            .GridControl1.Columns("FilterField").Visible = False
            .GridControl1.Columns("SetName").Visible = False
            .GridControl1.Columns("Include").Width = 50
            .GridControl1.Columns("Include").Title = ModLang.Txt("Include", Nothing)
            .GridControl1.Columns("Dim_Name").ReadOnly = True
            .GridControl1.Columns("Dim_Name").Visible = False
            .GridControl1.Columns("Caption").Title = ModLang.Txt("Caption", Nothing)

            .GridControl1.Columns("Merge_ID").Width = 70
            .GridControl1.Columns("Merge_ID").Title = ModLang.Txt("Merge", Nothing)
            .GridControl1.Columns("Merge_ID").Visible = True

            ' The unbound Original_Name column goes to visible index 0, and Include is then moved
            ' in front of it, giving the same Include / name order as the accounts grid.
            .GridControl1.Columns.Add(New Column("Original_Name"))
            .GridControl1.Columns("Original_Name").VisibleIndex = 0
            .GridControl1.Columns("Original_Name").Title = ModLang.Txt("Dimension Name", Nothing)
            .GridControl1.Columns("Original_Name").Width = 80
            .GridControl1.Columns("Include").VisibleIndex = 0


            'Pasar los elementos del combo

            Dim cbFilterArray As New ArrayList

            ' The combo offers three choices: an empty string, "=" and "<>". The chosen string is
            ' written into FilterPrefix of the current dvCrCGeneralDim row. A stored value outside
            ' these three has no matching item in the combo.
            With cbFilterArray
                .Add(New TypeFilter(""))
                .Add(New TypeFilter("="))
                .Add(New TypeFilter("<>"))
            End With
            With .cmbFilter
                .DataBindings.Clear()
                .DataSource = cbFilterArray
                .DisplayMember = "getName"
                .ValueMember = "getName"
                .DataBindings.Add("SelectedValue", dvCrCGeneralDim, "FilterPrefix")
            End With

            Dim m_MergeTypeR As New Xceed.Grid.Editors.GridComboBox

            With m_MergeTypeR
                .DataSource = dvMergeTypeRAnk
                .ValueMember = "Merge_ID"
                .DisplayMember = "Merge_Name"

            End With
            ' Unlike the accounts grid, the same ranked list serves as both editor and viewer
            ' here, so only ids present in dvMergeTypeRAnk display a name.
            .GridControl1.Columns("Merge_ID").CellEditor = m_MergeTypeR
            .GridControl1.Columns("Merge_ID").CellViewer = m_MergeTypeR

            ' update_DimensionsNames runs while both grids are still between BeginInit and
            ' EndInit. Its changes therefore take effect when the two EndInit calls close the
            ' blocks, GridFilter first and then GridControl1.
            .GridFilter.BeginInit()

            .GridFilter.DataSource = dvGeneralFilter

            .GridFilter.Columns("SetName").Visible = False
            .GridFilter.Columns("Dim_Name").Visible = False
            update_DimensionsNames()

            .GridFilter.EndInit()
            .GridControl1.EndInit()
        End With

    End Sub

    ''' <summary>
    ''' Rebinds the measures panel. Each combo is wrapped in BeginUpdate/EndUpdate so it is not
    ''' repainted while its source changes. Combos with a SelectedValue binding write into the
    ''' matching dvMeasures column. ListID_Cur, CmbRates and CmbMoneyGroup only get their item lists
    ''' here. bmbMeasure is taken last from the same dvMeasures binding context.
    ''' </summary>
    Public Sub UpdateTeldenoMeasures()
        With Me.TeldenoMeasures1
            .DataBindings.Clear()
            With .ListID_Cur
                .BeginUpdate()
                .DataBindings.Clear()
                .DataSource = dvNumCurName
                .ValueMember = "ID_Cur"
                .DisplayMember = "CurName"
                .EndUpdate()
            End With
            With .CmbMeasuresType
                .BeginUpdate()
                .DataBindings.Clear()
                .DataSource = DsDefineCube1.tblCrcTypeMeasures.DefaultView
                .DisplayMember = "TypeDescription"
                .ValueMember = "Id_Type"
                .DataBindings.Add("SelectedValue", dvMeasures, "TypeMeasure")
                .EndUpdate()
            End With
            With .CmbFormat
                .BeginUpdate()
                .DataBindings.Clear()
                ' The Format column is used as both value and display member, so a measure's
                ' Format stores the pattern text (for example "#,##0.00") rather than the row Id
                ' (8) that ListFormat assigns.
                .DataSource = DsDefineCube1.tblListFormat
                .ValueMember = DsDefineCube1.tblListFormat.FormatColumn.ColumnName
                .DisplayMember = DsDefineCube1.tblListFormat.FormatColumn.ColumnName
                .DataBindings.Add("SelectedValue", dvMeasures, "Format")
                .EndUpdate()
            End With
            With .CmbQtyMonetary
                .BeginUpdate()
                .DataBindings.Clear()
                .DataSource = DsDefineCube1.tblNumType
                .ValueMember = "ID_NumType"
                .DisplayMember = "NumTypeName"
                .DataBindings.Add("SelectedValue", dvMeasures, "NumType")
                .EndUpdate()
            End With
            With .CmbRates
                .BeginUpdate()
                .DataBindings.Clear()
                .DataSource = dvNumRates
                .ValueMember = "ID_Cur"
                .DisplayMember = "RateDate"
                .EndUpdate()
            End With
            With .CmbMoneyGroup
                .BeginUpdate()
                .DataBindings.Clear()
                .DataSource = DsDefineCube1.tblNumGroupNames.DefaultView
                .ValueMember = "ID_Group"
                .DisplayMember = "GroupName"
                .EndUpdate()
            End With
            With .CmbConvertion
                .BeginUpdate()
                .DataBindings.Clear()
                .DataSource = DsDefineCube1.tblCrCConvertion.DefaultView
                .ValueMember = "Conv_Id"
                .DisplayMember = "Conv_Name"
                .DataBindings.Add("SelectedValue", dvMeasures, "MoneyConvertion")
                .EndUpdate()
            End With

            With .Cmb_IDCurDest
                .BeginUpdate()
                .DataBindings.Clear()
                .DataSource = dvVwAcredit_Rate
                .ValueMember = "ID_Cur"
                .DisplayMember = "CurName"
                .DataBindings.Add("SelectedValue", dvMeasures, "ID_Cur_Dest")
                .EndUpdate()
            End With

            .txtDescription.DataBindings.Clear()
            .txtDescription.DataBindings.Add("Text", dvMeasures, "Description")

        End With
        bmbMeasure = Me.TeldenoMeasures1.BindingContext.Item(dvMeasures)
    End Sub


    ''' <summary>
    ''' Returns True as soon as StrValid contains any of the 13 listed characters; otherwise it
    ''' returns False. For example, "Net-Sales" matches "-" at index 4 and the loop exits early. An
    ''' empty or Nothing string makes InStr return 0 for every entry, so the result is False.
    ''' </summary>
    Public Function CheckNotValidChar(ByVal StrValid As String) As Boolean


        ' An upper bound of 12 gives 13 slots, indices 0 through 12, and the loop runs over all of
        ' them through Length - 1.
        Dim iAcept(12) As String
        Dim i As Integer
        CheckNotValidChar = False
        iAcept(0) = "'"
        iAcept(1) = Chr(34)
        iAcept(2) = "?"
        iAcept(3) = "+"
        iAcept(4) = "-"
        iAcept(5) = "*"
        iAcept(6) = "\"
        iAcept(7) = "/"
        iAcept(8) = ";"
        iAcept(9) = ","
        iAcept(10) = "&"
        iAcept(11) = "%"
        iAcept(12) = "#"
        For i = 0 To iAcept.Length - 1
            If InStr(StrValid, iAcept(i)) > 0 Then
                CheckNotValidChar = True
                Exit For
            End If
        Next
    End Function


    ''' <summary>
    ''' Sets per-row read-only flags on the date grid according to bOnlyTik. When bOnlyTik is False,
    ''' only Name is locked. When it is True, all the listed cells are locked, and so is Include
    ''' except on the row named "DAY". For example, with bOnlyTik True, the Include box on a "MONTH"
    ''' row is read-only, while on the "DAY" row it stays editable.
    ''' </summary>
    Public Sub update_DatesNames()

        Dim Sname As String
        Try

            With Me.TeldenoDate1.GridDate
                .BeginInit()

                For Each Row As Xceed.Grid.DataRow In .DataRows
                    Sname = Row.Cells("Name").Value
                    If bOnlyTik Then
                        Row.Cells("Name").ReadOnly = True
                        Row.Cells("Caption").ReadOnly = True

                        Row.Cells("Dim_Name").ReadOnly = True
                        Row.Cells("SetName").ReadOnly = True

                        Row.Cells("Order_ID").ReadOnly = True
                        Row.Cells("LevelFormat").ReadOnly = True
                    Else


                        Row.Cells("Name").ReadOnly = True

                        Row.Cells("Caption").ReadOnly = False

                        Row.Cells("Dim_Name").ReadOnly = False
                        Row.Cells("SetName").ReadOnly = False

                        Row.Cells("Order_ID").ReadOnly = False
                        Row.Cells("LevelFormat").ReadOnly = False

                    End If
                    Select Case Sname
                        Case "DAY"
                            Row.Cells("Include").ReadOnly = False
                        Case Else
                            If bOnlyTik Then
                                Row.Cells("Include").ReadOnly = True
                            Else
                                Row.Cells("Include").ReadOnly = False
                            End If
                    End Select

                Next

                .EndInit()

            End With

        Catch ex As Exception
            MsgLogBox.MsgBox(ex, False)
        End Try
    End Sub


    ''' <summary>
    ''' Treats each path minus its last four characters as a folder that holds &lt;cube&gt;.xml. For
    ''' example, "Cubes\Sales.abc" with cube "Sales" becomes "Cubes\Sales\Sales.xml". The copy
    ''' happens only when the old file exists and the two paths differ ignoring case, and it
    ''' overwrites an existing target. A path shorter than four characters makes Substring throw,
    ''' and the error is reported through MsgLogBox.
    ''' </summary>
    Public Sub CopyCubeFolder(ByVal OldPath As String, ByVal OldCube As String, ByVal NewPath As String, ByVal NewCube As String)
        Try
            OldPath = OldPath.Substring(0, OldPath.Length - 4) & "\" & OldCube & ".xml"

            If File.Exists(OldPath) Then
                NewPath = NewPath.Substring(0, NewPath.Length - 4) & "\" & NewCube & ".xml"
                If Not Directory.Exists(NewPath) Then
                    ' The parent folder of the target file is created so that File.Copy has a
                    ' destination directory.
                    Directory.CreateDirectory(Directory.GetParent(NewPath).ToString)
                End If
                If OldPath.ToUpper <> NewPath.ToUpper Then
                    File.Copy(OldPath, NewPath, True)
                End If
            End If
        Catch ex As Exception
            MsgLogBox.MsgBox(ex, False)
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds tblListFormat through its default view, which is also stored in dvFormat. The Id of
    ''' each row equals its array index, so Id 8 is "#,##0.00".
    ''' </summary>
    Public Sub ListFormat()
        Try
            Dim i As Integer
            Dim dr As DataRowView
            Dim arFormats(27) As String
            arFormats(00) = ""
            arFormats(01) = "Percent"
            arFormats(02) = "Currency"
            arFormats(03) = "0"
            arFormats(04) = "0.00"
            arFormats(05) = "$ 0"
            arFormats(06) = "$ 0.00"
            arFormats(07) = "#,##0"
            arFormats(08) = "#,##0.00"
            arFormats(09) = "$ #,##0"
            arFormats(10) = "$ #,##0.00"
            arFormats(11) = "$#,##0"
            arFormats(12) = "$#,##0.00"
            ' In custom numeric format syntax, each comma just before the end divides the value by
            ' 1000. So "##0,," shows 5,000,000 as "5", and "##0," shows 12,000 as "12".
            arFormats(13) = "##0,,"
            arFormats(14) = "##0,"
            arFormats(15) = "$ ##0,,"
            arFormats(16) = "$ ##0,"
            ' A backslash makes the next character literal, so "#,##0 \K\G" shows 1234 as "1,234
            ' KG".
            arFormats(17) = "#.00 \K\G"
            arFormats(18) = "#,##0 \K\G"
            arFormats(19) = "#,##0.00 \K\G"
            arFormats(20) = "\K\G #,##0"
            arFormats(21) = "\K\G #,##0.00"
            arFormats(22) = "\$ #,##0"
            arFormats(23) = "\$ #,##0.00"
            arFormats(24) = "\£ #,##0"
            arFormats(25) = "\£ #,##0.00"
            arFormats(26) = "0.00E+00"
            arFormats(27) = "##0.0E+0"
            dvFormat = DsDefineCube1.tblListFormat.DefaultView
            With dvFormat
                ' Rows are deleted from the last index down to 0. Each deletion removes the row
                ' from the view, so counting upward would skip every other row.
                For i = .Count - 1 To 0 Step -1
                    .Item(i).Delete()
                Next
                ' Adds 28 rows, one for each array slot from 0 to UBound(arFormats), and commits
                ' each with EndEdit.
                For i = 0 To UBound(arFormats)
                    dr = .AddNew
                    dr.Item(DsDefineCube1.tblListFormat.IdColumn.ColumnName) = i
                    dr.Item(DsDefineCube1.tblListFormat.FormatColumn.ColumnName) = arFormats(i)
                    dr.EndEdit()
                Next i

            End With
        Catch ex As Exception
            MsgLogBox.MsgBox(ex, False)
        End Try
    End Sub



    Private Sub TeldenoDestination1_Load(ByVal sender As Object, ByVal e As EventArgs) Handles TeldenoDestination1.Load

    End Sub

    Private Sub frmSelect_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)
    End Sub

    Private Sub frmSelect_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs)
    End Sub

    ''' <summary>
    ''' On Ctrl+P, the text of the control that owns the focused window handle is replaced with
    ''' General.GetBlankPlaceHolder(). Modifiers must equal Control exactly, so Ctrl+Shift+P does
    ''' not match.
    ''' </summary>
    Private Sub frmSelect_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs)
        Dim teldeno As Control = Nothing

        Try

            If e.Modifiers = Keys.Control AndAlso e.KeyCode = Keys.P Then
                ' Control.FromHandle returns Nothing when the handle does not belong to a .NET
                ' control. The resulting exception is caught and only written to debug output.
                teldeno = Control.FromHandle(GetFocus())
                teldeno.Text = General.GetBlankPlaceHolder()
            End If

        Catch ex As Exception
            Debug.Print(ex.Message)
        End Try
    End Sub

    Private Sub NodeDimDates_Click(ByVal sender As Object, ByVal e As Xceed.SmartUI.SmartItemClickEventArgs) Handles NodeDimDates.Click

    End Sub

    Private Sub frmSelect_Load(ByVal sender As Object, ByVal e As EventArgs)


    End Sub

    ''' <summary>
    ''' Ensures that tblCrCDateType has a LimitSlicers column. COL_LENGTH returns NULL when the
    ''' column is missing and its byte length otherwise. When the column is added, it is a non-null
    ''' bit with default 0, so existing rows receive 0. A second run finds a length of 1 and changes
    ''' nothing. Errors go only to Debug output, and the Finally block closes the connection if it
    ''' was opened.
    ''' </summary>
    Public Sub CheckLimitSlicers()
        Dim ConWork As SqlClient.SqlConnection = Nothing

        Try
            ConWork = New SqlClient.SqlConnection
            ConWork.ConnectionString = Registration.SqlConstr(Registration.TimeOut.Standard)
            ConWork.Open()
            Dim SData As Object
            SData = "select COL_LENGTH('tblCrCDateType', 'LimitSlicers')"
            Dim cmd As New SqlClient.SqlCommand(SData, ConWork)
            Dim SResult As Object = cmd.ExecuteScalar
            ' ExecuteScalar gives DBNull for a NULL result. OrElse short-circuits, so the "< 1"
            ' comparison is evaluated only when a non-null value came back.
            If Not (Not IsNothing(SResult) AndAlso Not IsDBNull(SResult)) OrElse SResult < 1 Then
                cmd.CommandText = "ALTER TABLE [dbo].[tblCrCDateType] ADD [LimitSlicers] [bit] DEFAULT 0 NOT NULL"
                cmd.ExecuteNonQuery()
            End If
        Catch ex As Exception
            Debug.Print(ex.Message)
        Finally
            If Not IsNothing(ConWork) AndAlso ConWork.State = ConnectionState.Open Then ConWork.Close()
        End Try

    End Sub
End Class
