''' <summary>
''' A gradient user control that, at construction, passes its label and check box captions through
''' ModLang.TXT and then acts as a bridge between its lists and the host code. Two list boxes are
''' converted into comma-separated strings of each selected row's first column, and back again. A
''' selected rate row fills the value box. The destination combo yields a filter expression, and
''' changes in two combos are relayed to the host as evRateType and evRateGroup. List items are
''' reached late-bound through row.itemarray, so they must expose a data row.
''' </summary>
Public Class teldenoMeasures
    Inherits IXRERIA.UI.UserControls.UserControlGradient

    Public Event evRateType()
    Public Event evRateGroup()
    Public Event evRateList()
    Public Event evCalcMeasure()

    Public Sub New()

        ' Chiamata necessaria per Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent()
        Label1.Text = IXRERIA.Lang.Language.ModLang.TXT(Label1.Text, Nothing)
        Label2.Text = IXRERIA.Lang.Language.ModLang.TXT(Label2.Text, Nothing)
        Label3.Text = IXRERIA.Lang.Language.ModLang.TXT(Label3.Text, Nothing)
        LblId_Cur.Text = IXRERIA.Lang.Language.ModLang.TXT(LblId_Cur.Text, Nothing)
        LblMonetary.Text = IXRERIA.Lang.Language.ModLang.TXT(LblMonetary.Text, Nothing)
        LblRate.Text = IXRERIA.Lang.Language.ModLang.TXT(LblRate.Text, Nothing)
        lblType.Text = IXRERIA.Lang.Language.ModLang.TXT(lblType.Text, Nothing)
        LblTypeMeasure.Text = IXRERIA.Lang.Language.ModLang.TXT(LblTypeMeasure.Text, Nothing)
        CheckBoxAllID_Cur.Text = IXRERIA.Lang.Language.ModLang.TXT(CheckBoxAllID_Cur.Text, Nothing)
        CheckBoxAllMoneySet.Text = IXRERIA.Lang.Language.ModLang.TXT(CheckBoxAllMoneySet.Text, Nothing)
        LblFormat.Text = IXRERIA.Lang.Language.ModLang.TXT(LblFormat.Text, Nothing)
    End Sub

    ''' <summary>
    ''' With two or more selections the loop joins first-column values with commas, so rows holding
    ''' 3 and 7 give "3,7". With exactly one selection the loop assigns that single value. With none
    ''' the result stays "".
    ''' </summary>
    Public Function SelectMoneyToString() As String
        SelectMoneyToString = ""
        Dim i As Int32
        If Me.CmbMoneyGroup.SelectedItems.Count > 1 Then
            For i = 0 To Me.CmbMoneyGroup.SelectedItems.Count - 1
                If i > 0 Then SelectMoneyToString &= ","
                SelectMoneyToString &= Me.CmbMoneyGroup.SelectedItems(i).row.itemarray(0)
            Next
        ElseIf Me.CmbMoneyGroup.SelectedItems.Count > 0 Then
            For i = 0 To Me.CmbMoneyGroup.SelectedItems.Count - 1
                SelectMoneyToString = Me.CmbMoneyGroup.SelectedItems(i).row.itemarray(0)
            Next
        End If
    End Function
    ''' <summary>
    ''' Splits the string on commas, clears the selection, and selects the first item whose first
    ''' column equals each token. Tokens with no match are skipped. An empty string gives one empty
    ''' token, which usually matches nothing.
    ''' </summary>
    Public Sub SetSelectMoney(ByVal strMoney As String)

        ' BeginUpdate and EndUpdate keep the list from repainting during the repeated selection
        ' changes.
        Me.CmbMoneyGroup.BeginUpdate()
        Dim tmpArr As Array = Split(strMoney, ",")
        Dim i, z As Integer
        Me.CmbMoneyGroup.ClearSelected()
        Me.CmbMoneyGroup.Refresh()
        For i = 0 To UBound(tmpArr)
            For z = 0 To Me.CmbMoneyGroup.Items.Count - 1
                If tmpArr(i) = Me.CmbMoneyGroup.Items(z).row.itemarray(0) Then
                    ' Setting SelectedIndex selects a match. Earlier matches stay selected only
                    ' when the list allows multiple selection.
                    Me.CmbMoneyGroup.SelectedIndex = z
                    Exit For
                End If
            Next
        Next
        Me.CmbMoneyGroup.EndUpdate()
        Me.CmbMoneyGroup.Refresh()
    End Sub

    Private Sub CmbRates_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmbRates.SelectedIndexChanged
        Try
            If Me.CmbRates.SelectedItem Is Nothing Then Exit Sub
            ' Copies the fourth column of the selected rate row into TxtValue, with a database
            ' null shown as "". Any failure is swallowed, leaving the text unchanged.
            Me.TxtValue.Text = If(IsDBNull(Me.CmbRates.SelectedItem.ROW.ITEMARRAY(3)), "", Me.CmbRates.SelectedItem.ROW.ITEMARRAY(3))
        Catch ex As Exception
        End Try
    End Sub

    Private Sub CmbConvertion_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmbConvertion.SelectedIndexChanged
        ' Tells the host that the conversion choice changed.
        RaiseEvent evRateType()
    End Sub

    Private Sub teldenoMeasures_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

    End Sub

    Private Sub CheckBoxAllMoneySet_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxAllMoneySet.CheckedChanged

    End Sub

    ''' <summary>
    ''' Same joining rule as SelectMoneyToString, but values are turned into strings with CStr
    ''' before being appended.
    ''' </summary>
    Public Function SelectID_CurString() As String
        SelectID_CurString = ""
        Dim i As Int32
        If Me.ListID_Cur.SelectedItems.Count > 1 Then
            For i = 0 To Me.ListID_Cur.SelectedItems.Count - 1
                If i > 0 Then SelectID_CurString &= ","
                SelectID_CurString &= CStr(Me.ListID_Cur.SelectedItems(i).row.itemarray(0))
            Next
        ElseIf Me.ListID_Cur.SelectedItems.Count > 0 Then
            For i = 0 To Me.ListID_Cur.SelectedItems.Count - 1
                SelectID_CurString = Me.ListID_Cur.SelectedItems(i).row.itemarray(0)
            Next
        End If
    End Function
    ''' <summary>
    ''' Inverse of SelectID_CurString, comparing tokens against CStr of each item's first column,
    ''' without BeginUpdate and EndUpdate.
    ''' </summary>
    Public Sub SetID_Cur(ByVal strMoney As String)

        Dim tmpArr As Array = Split(strMoney, ",")
        Dim i, z As Integer
        Me.ListID_Cur.ClearSelected()
        Me.ListID_Cur.Refresh()
        For i = 0 To UBound(tmpArr)
            For z = 0 To Me.ListID_Cur.Items.Count - 1
                If tmpArr(i) = CStr(Me.ListID_Cur.Items(z).row.itemarray(0)) Then
                    Me.ListID_Cur.SelectedIndex = z
                    Exit For
                End If
            Next
        Next
        Me.ListID_Cur.Refresh()
    End Sub
    Private Sub CheckBoxAllID_Cur_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxAllID_Cur.CheckedChanged

    End Sub
    Public Function FilterID_CurString() As String
        FilterID_CurString = ""
        Try
            ' Forcing index 0 here fires CmbConvertion's SelectedIndexChanged, and therefore
            ' evRateType, as a side effect of building the filter.
            If Me.CmbConvertion.SelectedItem Is Nothing Then Me.CmbConvertion.SelectedIndex = 0
            ' The leading space lets the caller append this to other text. A destination row
            ' holding 5 gives " ID_Cur = 5". If nothing is selected, the exception is swallowed
            ' and "" is returned.
            FilterID_CurString = " ID_Cur = " & Me.Cmb_IDCurDest.SelectedItem.row.itemarray(0)
        Catch ex As Exception
        End Try
    End Function

    Private Sub teldenoMeasures_Enter(sender As Object, e As System.EventArgs) Handles Me.Enter

    End Sub

    Private Sub teldenoMeasures_MouseUp(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseUp

    End Sub

    Private Sub Cmb_IDCurDest_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles Cmb_IDCurDest.SelectedIndexChanged
        ' Tells the host that the destination choice changed.
        RaiseEvent evRateGroup()
    End Sub

End Class
