' Lets the user view and maintain one entry in a three-level hierarchy of summary group codes,
' where a 3-character level-3 code such as "A1B" implies the level-2 code "A1" and the level-1
' code "A". Load binds the combo to the level-3 table in the shared dsIDXs data set. Each edit or
' selection in the combo runs SG3Changed, which looks up all three levels and shows their names.
' The update button runs AddSG3, which creates missing rows or renames existing ones, level 1
' first, then 2, then 3, and finally reselects the code in the combo. Every lookup is keyed by
' selAccX plus the code.
Imports IXRERIA.ConDataLib
Imports IXRERIA.ConDataLib.dsIndexes
Imports IXRERIA.UI.UIutility
Imports IXRERIA.Logs.Msg


Partial Public Class frmCCedit

    ''' <summary>
    ''' Account index used as the first key part in every lookup and stored in every row this form
    ''' creates; the parameterless constructor leaves it at 0.
    ''' </summary>
    Dim selAccX As Byte

    Public Sub New(ByRef ds As dsIDX, ByVal AccX As Byte)
        MyBase.New()

        selAccX = AccX

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub
    Public Sub New(ByVal AccX As Byte)
        MyBase.New()

        selAccX = AccX

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Private Sub frmCCedit_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try
            ' Sorting the default view by SumCode3 makes the combo list the codes in order.
            ' DisplayMember is set before DataSource, so the bound items show that column.
            dsIDXs.DsIndexes1.tblIDXSumGroup3.DefaultView.Sort = dsIDXs.DsIndexes1.tblIDXSumGroup3.SumCode3Column.ColumnName
            cboSG3.DisplayMember = dsIDXs.DsIndexes1.tblIDXSumGroup3.SumCode3Column.ColumnName
            cboSG3.DataSource = dsIDXs.DsIndexes1.tblIDXSumGroup3.DefaultView

        Catch ee As Exception
            MsgLogBox.MsgBox(ee, False)

        End Try

    End Sub

    '=======================================================================
    Private Sub cboSG3_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboSG3.TextChanged
        ' Assigning Text raises TextChanged again, so the Return ensures SG3Changed runs once, on
        ' the second pass with the already uppercased text. The caret position is saved and
        ' restored around the assignment.
        Dim upperText As String = cboSG3.Text.ToUpper()
        If cboSG3.Text <> upperText Then
            Dim caretPos As Integer = cboSG3.SelectionStart
            cboSG3.Text = upperText
            cboSG3.SelectionStart = caretPos
            Return
        End If
        SG3Changed()

    End Sub

    '=======================================================================
    Private Sub cboSG3_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboSG3.SelectedIndexChanged
        SG3Changed()

    End Sub

    '=======================================================================
    Private Sub SG3Changed()
        Try
            Dim SG3 As String = cboSG3.Text.ToUpper

            txbSG1num.Text = ""
            txbSG2num.Text = ""
            txbSG1name.Text = ""
            txbSG2name.Text = ""
            txbSG3name.Text = ""
            ' All boxes are cleared first. A partial code stops here, and the Finally block then
            ' copies the partial text into the level-3 name box; for example, typing "A1" shows
            ' "A1" there.
            If SG3.Length <> 3 Then Return

            ' Only digits and uppercase letters pass; the input was uppercased above.
            If Not modString.ValidChars(SG3, "0123456789ABCDEFGHIJKLMNOPQRSTUVWXYZ") Then
                MsgLogBox.MsgBox("'" & SG3 & "' invalid!!")
                Return
            End If

            ' Parent codes are prefixes of the level-3 code: "A1B" gives "A1" and "A".
            txbSG2num.Text = cboSG3.Text.Substring(0, 2)
            txbSG1num.Text = cboSG3.Text.Substring(0, 1)

            ' Each Find returns Nothing when no row has that account and code.
            Dim SG1R As dsIndexes.tblIDXSumGroup1Row = dsIDXs.DsIndexes1.tblIDXSumGroup1. _
                    FindByID_AccXSumCode1(selAccX, txbSG1num.Text)
            Dim SG2R As dsIndexes.tblIDXSumGroup2Row = dsIDXs.DsIndexes1.tblIDXSumGroup2. _
                    FindByID_AccXSumCode2(selAccX, txbSG2num.Text)
            Dim SG3R As dsIndexes.tblIDXSumGroup3Row = dsIDXs.DsIndexes1.tblIDXSumGroup3. _
                    FindByID_AccXSumCode3(selAccX, cboSG3.Text)

            ' Find returns Nothing for a missing group, so each level's name is filled only when
            ' its row exists; a missing level-1 group does not hide the names of levels 2 and 3.
            If SG1R IsNot Nothing Then txbSG1name.Text = SG1R.SumName1.ToString()
            If SG2R IsNot Nothing Then txbSG2name.Text = SG2R.SumName2.ToString()
            If SG3R IsNot Nothing Then txbSG3name.Text = SG3R.SumName3.ToString()

        Catch ee As Exception

        Finally
            ' Runs after every path, including the early Returns, so any group without a stored
            ' name shows its code instead.
            If txbSG1name.Text = "" Then txbSG1name.Text = txbSG1num.Text
            If txbSG2name.Text = "" Then txbSG2name.Text = txbSG2num.Text
            If txbSG3name.Text = "" Then txbSG3name.Text = cboSG3.Text
        End Try

    End Sub
    '=======================================================================
    Private Sub ButtonUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonUpdate.Click
        ' Saves whatever is typed in the combo, whether or not it matches an existing item.
        AddSG3(cboSG3.Text)

    End Sub

    '=======================================================================
    Private Sub ButtonUpdate_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonUpdate.Enter

    End Sub

    '=======================================================================
    Private Sub AddSG3(ByVal SG3 As String)
        ' Uppercasing keeps lookups consistent with the uppercase codes SG3Changed works with.
        SG3 = SG3.ToUpper()
        Dim SG1 As String
        Dim SG2 As String

        'check if valid
        Try
            ' Or evaluates both sides, so ValidChars runs even when the length is wrong.
            If SG3.Length <> 3 Or Not modString.ValidChars(SG3, "0123456789ABCDEFGHIJKLMNOPQRSTUVWXYZ") Then
                MsgLogBox.MsgBox("Invalid Summary Group '" & SG3 & "'!")
                Return
            End If

        Catch x As Exception
            MsgLogBox.MsgBox(x, False)
            Return

        End Try

        Dim SG3R As tblIDXSumGroup3Row
        Try
            SG3R = dsIDXs.DsIndexes1.tblIDXSumGroup3.FindByID_AccXSumCode3(selAccX, SG3)

        Catch eee As Exception
            MsgLogBox.MsgBox(eee, False)
            Return
        End Try

        SG1 = SG3.Substring(0, 1)
        SG2 = SG3.Substring(0, 2)

        Dim SG1R As tblIDXSumGroup1Row
        Try
            SG1R = dsIDXs.DsIndexes1.tblIDXSumGroup1. _
                    FindByID_AccXSumCode1(selAccX, SG1)
            ' A missing level-1 row is created. Its name comes from the name box, or the code if
            ' the box is empty.
            If SG1R Is Nothing Then
                SG1R = dsIDXs.DsIndexes1.tblIDXSumGroup1.NewtblIDXSumGroup1Row
                With SG1R
                    .BeginEdit()
                    .ID_AccX = selAccX
                    .SumCode1 = SG1
                    If txbSG1name.Text.Length <> 0 Then
                        .SumName1 = txbSG1name.Text
                    Else
                        .SumName1 = SG1
                    End If
                    .EndEdit()
                End With
                dsIDXs.DsIndexes1.tblIDXSumGroup1.AddtblIDXSumGroup1Row(SG1R)
            Else
                ' An existing row is renamed only when the box differs, and it takes the box text
                ' as is, even if empty.
                If SG1R.SumName1.ToString() <> txbSG1name.Text Then
                    With SG1R
                        .BeginEdit()
                        .SumName1 = txbSG1name.Text
                        .EndEdit()
                    End With
                End If
            End If

        Catch x1 As Exception
            MsgLogBox.MsgBox(x1, False)
            Return
        End Try

        Dim SG2R As tblIDXSumGroup2Row
        Try
            SG2R = dsIDXs.DsIndexes1.tblIDXSumGroup2. _
                    FindByID_AccXSumCode2(selAccX, SG2)
            ' Same create-or-rename step as level 1, for the two-character code.
            If SG2R Is Nothing Then
                SG2R = dsIDXs.DsIndexes1.tblIDXSumGroup2.NewtblIDXSumGroup2Row
                With SG2R
                    .BeginEdit()
                    .ID_AccX = selAccX
                    .SumCode2 = SG2
                    If txbSG2name.Text.Length <> 0 Then
                        .SumName2 = txbSG2name.Text
                    Else
                        .SumName2 = SG2
                    End If
                    .EndEdit()
                End With
                dsIDXs.DsIndexes1.tblIDXSumGroup2.AddtblIDXSumGroup2Row(SG2R)
            Else
                If SG2R.SumName2.ToString() <> txbSG2name.Text Then
                    With SG2R
                        .BeginEdit()
                        .SumName2 = txbSG2name.Text
                        .EndEdit()
                    End With
                End If
            End If

        Catch x2 As Exception
            MsgLogBox.MsgBox(x2, False)
            Return
        End Try

        Try
            SG3R = dsIDXs.DsIndexes1.tblIDXSumGroup3. _
                    FindByID_AccXSumCode3(selAccX, SG3)
            ' The level-3 row is handled last, so its level-1 and level-2 rows already exist in
            ' the data set when it is added.
            If SG3R Is Nothing Then
                SG3R = dsIDXs.DsIndexes1.tblIDXSumGroup3.NewtblIDXSumGroup3Row
                With SG3R
                    .BeginEdit()
                    .ID_AccX = selAccX
                    .SumCode3 = SG3
                    If txbSG3name.Text.Length <> 0 Then
                        .SumName3 = txbSG3name.Text
                    Else
                        .SumName3 = SG3
                    End If
                    ' The level-3 row also records both parent codes, linking it to its level-1
                    ' and level-2 rows.
                    .SumCode2 = SG2
                    .SumCode1 = SG1
                    .EndEdit()
                End With
                dsIDXs.DsIndexes1.tblIDXSumGroup3.AddtblIDXSumGroup3Row(SG3R)
            Else
                If SG3R.SumName3.ToString() <> txbSG3name.Text Then
                    With SG3R
                        .BeginEdit()
                        .SumName3 = txbSG3name.Text
                        .EndEdit()
                    End With
                End If
            End If

            ' Finds the code among the bound view items by the second value of each item's row.
            ' Setting SelectedIndex raises SelectedIndexChanged, which refreshes the boxes through
            ' SG3Changed.
            For n As Integer = 0 To cboSG3.Items.Count - 1
                If SG3 = cboSG3.Items(n).row.itemarray(1) Then
                    cboSG3.SelectedIndex = n
                    Exit For
                End If
            Next

        Catch x3 As Exception
            MsgLogBox.MsgBox(x3, False)
        End Try

    End Sub

End Class
