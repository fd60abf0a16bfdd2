' A dialog shows a caller's DataView in a grid and lets the user pick a member or account code
' from the current cell, then hands it back through read-only properties. The three-argument
' constructor stores the view, a row filter and a mode flag. Load applies the filter and shapes
' the grid according to the table name. The filter button reads the current cell, sets a level and
' member, and closes with OK. Callers should read the properties only after an OK result.
' setFilterinGrid can swap the filter while the dialog is open.
#Disable Warning IDE1006 ' Estilos de nombre
Imports IXRERIA.LANG.Language.ModLang
Imports IXRERIA.UI.Buttons
Imports IXRERIA.Logs.Msg

Partial Public Class frmIndexes
    ''' <summary>
    ''' The view is the caller's own object, so the row filters set here stay on it after the dialog
    ''' closes.
    ''' </summary>
    Dim dvPrime As DataView
    Dim dvDetails As DataView
    Dim strFilter As String
    Dim bActMode As Boolean
    Dim bActDefAcc As Boolean
    Dim p_strMember As String
    Dim p_AccDefault As String
    ''' <summary>
    ''' The level is kept as a String and converted by CInt in iLevel, so integer assignments such
    ''' as Index - 3 pass through implicit string conversion.
    ''' </summary>
    Dim p_iLevel As String

    Public ReadOnly Property strMember As String
        Get
            Return p_strMember
        End Get
    End Property
    Public ReadOnly Property iLevel As Integer
        Get
            Return CInt(p_iLevel)
        End Get
    End Property
    Public ReadOnly Property strAccDefault As String
        Get
            Return p_AccDefault
        End Get
    End Property

    Public Sub New()
        InitializeComponent()
    End Sub
    ''' <summary>
    ''' bMode True selects the index tables handled by name in Load and BtnToFilter_Click; False
    ''' selects the summary and dimension views.
    ''' </summary>
    Public Sub New(ByVal dvPrimary As DataView, ByVal strFil As String, ByVal bMode As Boolean)
        dvPrime = dvPrimary
        strFilter = strFil
        bActMode = bMode
        bActDefAcc = True
        InitializeComponent()
    End Sub

    Private Sub frmIndexes_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = "Indexes"
        ' Applying the filter here means the grid is bound to already-filtered rows.
        dvPrime.RowFilter = strFilter
        Dim i As Integer = 0

        If bActMode Then 'Indexes
            With GridControl1
                .DataSource = dvPrime
                Select Case dvPrime.Table.TableName
                    Case "tblIDXOBS"
                        ' BeginInit and EndInit bracket the style and column changes so the grid
                        ' applies them together; the TXT loop translates every column title.
                        .BeginInit()
                        .ApplyStyleSheet(Xceed.Grid.StyleSheet.Xceed)
                        For i = 0 To .Columns.Count - 1 : .Columns(i).Title = TXT(.Columns(i).Title) : Next
                        .Columns(0).Visible = False
                        .Columns(1).Visible = False
                        ' Column 3 is shown first and column 2 second, with rows sorted ascending
                        ' on column 3.
                        .Columns(3).VisibleIndex = 0
                        .Columns(2).VisibleIndex = 1
                        .Columns(3).SortDirection = Xceed.Grid.SortDirection.Ascending
                        .EndInit()
                        BtnToFilter.Text = "Send To Filter"
                    Case "tblIDXActivities"
                        .BeginInit()
                        For i = 0 To .Columns.Count - 1 : .Columns(i).Title = TXT(.Columns(i).Title) : Next
                        .ApplyStyleSheet(Xceed.Grid.StyleSheet.Classic)
                        .Columns(0).Visible = False
                        .Columns(1).Visible = False
                        .Columns(7).Visible = False
                        .EndInit()
                    ' Most hidden columns here are found by field name, but column 10 by position.
                    ' BtnToFilter_Click has no case for this table, so its button closes with OK
                    ' without setting a member.
                    Case "tblIDXAccounts"
                        .BeginInit()
                        .ApplyStyleSheet(Xceed.Grid.StyleSheet.TheBlues)
                        For i = 0 To .Columns.Count - 1 : .Columns(i).Title = TXT(.Columns(i).Title) : Next
                        .Columns("ID_AccX").Visible = False
                        .Columns("ID_ActX").Visible = False
                        .Columns("ObsName").Visible = False
                        .Columns("PL").Visible = False
                        .Columns("Status").Visible = False
                        .Columns(10).Visible = False
                        .EndInit()

                End Select
            End With

        Else 'Detales, Estados Naturalezas

            With GridControl1
                .DataSource = dvPrime
                .BeginInit()
                For i = 0 To .Columns.Count - 1 : .Columns(i).Title = TXT(.Columns(i).Title) : Next
                ' VWSumGroup hides column 1 and leaves BtnToFilter at its designer visibility.
                ' Every other view shows the button.
                If dvPrime.Table.TableName = "VWSumGroup" Then
                    .ApplyStyleSheet(Xceed.Grid.StyleSheet.Xceed)
                    .Columns(1).Visible = False
                Else
                    BtnToFilter.Visible = True
                    .ApplyStyleSheet(Xceed.Grid.StyleSheet.Classic)
                End If
                ' Every view in this mode is expected to contain an ID_AccX column.
                .Columns("ID_AccX").Visible = False
                .EndInit()
            End With
        End If


    End Sub

    Private Sub BtnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnClose.Click
        ' Cancel leaves the member, level and default account as they were.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub


    Private Sub BtnMain_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnMain.Click

    End Sub

    Private Sub BtnToFilter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnToFilter.Click
        Try
            If bActMode Then 'Indexes
                Select Case dvPrime.Table.TableName
                    Case "tblIDXOBS"   'OBJETOS
                        ' The level comes from the current column's position minus 3, so a cell in
                        ' column 5 gives level 2. Columns at or before index 3 fall to level 0.
                        p_iLevel = GridControl1.CurrentCell.ParentColumn.Index - 3
                        If p_iLevel <= 0 Then
                            p_iLevel = 0
                            ' At level 0, a CCrank cell is replaced by the row's CCname value, so
                            ' the member is a name rather than a rank.
                            If GridControl1.CurrentCell.ParentColumn.FieldName = "CCrank" Then
                                p_strMember = GridControl1.CurrentCell.ParentRow.Cells("CCname").Value
                            Else
                                p_strMember = GridControl1.CurrentCell.Value
                            End If
                        Else
                            p_strMember = GridControl1.CurrentCell.Value
                        End If

                    Case "tblIDXActivities"  'ACTIVIDADES
                        ' Only an ActCode cell sets a member, always at level 10. Any other column
                        ' leaves the dialog open.
                        If GridControl1.CurrentCell.ParentColumn.FieldName = "ActCode" Then
                            p_iLevel = 10
                            p_strMember = GridControl1.CurrentCell.Value
                        Else
                            Exit Sub
                        End If


                    ' The default account goes into p_AccDefault, which strAccDefault exposes, not
                    ' into the member.
                    Case "tblIDXDefaultCC"  'ACCOUNTS DEFAULT
                        If GridControl1.CurrentCell.ParentColumn.FieldName = "AccCode" Then 'CUENTAS
                            p_AccDefault = GridControl1.CurrentCell.Value
                        End If

                End Select
            Else 'OTROS DIMENSIONES
                ' In this mode the column picks the level: the SumName/SumCode pairs give 1 to 3,
                ' AccCode gives 4 and PL gives 5. A Name column returns the code from the same
                ' row, so clicking SumName2 returns that row's SumCode2 at level 2.
                Select Case GridControl1.CurrentCell.ParentColumn.FieldName

                    Case "SumName1"
                        p_iLevel = 1
                        p_strMember = GridControl1.CurrentCell.ParentRow.Cells("SumCode1").Value


                    Case "SumCode1"
                        p_iLevel = 1
                        p_strMember = GridControl1.CurrentCell.Value
                    Case "SumName2"
                        p_iLevel = 2
                        p_strMember = GridControl1.CurrentCell.ParentRow.Cells("SumCode2").Value
                    Case "SumCode2"
                        p_iLevel = 2
                        p_strMember = GridControl1.CurrentCell.Value
                    Case "SumName3"
                        p_iLevel = 3
                        p_strMember = GridControl1.CurrentCell.ParentRow.Cells("SumCode3").Value
                    Case "SumCode3"
                        p_iLevel = 3
                        p_strMember = GridControl1.CurrentCell.Value
                    Case "AccCode"
                        p_iLevel = 4
                        p_strMember = GridControl1.CurrentCell.Value
                    Case "PL"
                        p_iLevel = 5
                        p_strMember = GridControl1.CurrentCell.Value
                    Case Else
                        ' Any other column leaves the dialog open with nothing changed.
                        Exit Sub

                End Select


            End If

            ' For the default accounts table, OK is returned even when the clicked column is not
            ' AccCode, so callers get whatever values were set before.
            Me.DialogResult = Windows.Forms.DialogResult.OK


            Me.Close()
        Catch ex As Exception
            ' Any exception, for example from reading the current cell, is logged and the dialog
            ' stays open.
            MsgLogBox.MsgBox(ex, False)
        End Try
    End Sub

    Public Sub setFilterinGrid(ByVal StrFilter As String)
        Try
            ' Because the filter is cleared first, a new filter expression that throws leaves the
            ' view unfiltered. The error is then logged.
            dvPrime.RowFilter = ""
            dvPrime.RowFilter = StrFilter
            ' Refresh redraws the grid against the newly filtered view.
            GridControl1.Refresh()
        Catch ex As Exception
            MsgLogBox.MsgBox(ex, False)
        End Try
    End Sub

End Class
#Enable Warning IDE1006 ' Estilos de nombre
