' Hosts an Xceed grid of accounts whose rows carry an Include flag, and passes button clicks and
' current-cell changes to the hosting form as events. ChecError walks every data row to count
' ticked Include cells. While it does, it sets mChecking so that its own cell moves do not raise
' evChangeFormatFilter. Captions are translated through ModLang once InitializeComponent has
' created the controls.
Imports Xceed.UI
Imports Xceed.Grid
Imports Xceed

Partial Public Class teldenoAccounts
    Inherits IXRERIA.UI.UserControls.UserControlGradient

    Dim ds As DataSet

    Public Event evShowIndex()
    Public Event evShowAccount()
    Public Event evChangeFormatFilter()
    ''' <summary>
    ''' True only while ChecError is scanning rows; the CurrentCellChanged handler checks it and
    ''' raises nothing.
    ''' </summary>
    Private mChecking As Boolean = False
    Public Sub New()
        MyBase.New()
        ' Set before InitializeComponent, so the licence is already in place when the grid is
        ' constructed.
        Licenser.LicenseKey = "XXXXX-XXXXX-XXXXX-XXXX"
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        LblAccX.Text = IXRERIA.LANG.Language.ModLang.TXT(LblAccX.Text, Nothing)
        CheckIncludeBalance.Text = IXRERIA.LANG.Language.ModLang.TXT(CheckIncludeBalance.Text, Nothing)
        'Add any initialization after the InitializeComponent() call.
    End Sub
    ''' <summary>
    ''' Returns 1 and shows a message when no row has Include ticked, otherwise 0; for example,
    ''' three rows with one ticked give n = 1 and a result of 0.
    ''' </summary>
    Public Function ChecError() As Long
        Dim i As Integer
        Dim n As Integer = 0
        With GridControl1
            Dim oldCell As Cell = .CurrentCell
            mChecking = True
            Try
                For i = 0 To .DataRows.Count - 1
                    ' Moving the current cell raises CurrentCellChanged; evChangeFormatFilter is held
                    ' back during this check and the original current cell is restored afterwards.
                    .CurrentCell = .DataRows(i).Cells("Include")
                    If .DataRows(i).Cells("Include").Value = True Then n += 1
                Next
            Finally
                ' Runs even if a row access throws, so the grid returns to its earlier cell and
                ' notifications resume.
                If Not IsNothing(oldCell) Then .CurrentCell = oldCell
                mChecking = False
            End Try
            If n = 0 Then
                MsgBox("Select one label at least") : Return 1
            End If

            Return 0
        End With
    End Function
    Private Sub teldenoAccounts_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
    Private Sub BtnShowAccount_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnShowAccount.Click
        RaiseEvent evShowAccount()
    End Sub
    Private Sub btnShowIndex_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShowIndex.Click
        RaiseEvent evShowIndex()
    End Sub

    Private Sub GridControl1_CurrentCellChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GridControl1.CurrentCellChanged
        If mChecking Then Return
        RaiseEvent evChangeFormatFilter()
    End Sub
    Public Sub addEvent()
        Try
            ' AddHandler adds again on each call, so calling addEvent twice attaches the handler
            ' twice to each template cell.
            For Each cell As Cell In DirectCast(GridControl1.DataRowTemplate, CellRow).Cells
                AddHandler cell.ValueChanging, AddressOf cell_ValueChanging
            Next
        Catch ex As Exception
        End Try
    End Sub
    Public Sub ApplySheet()
    End Sub
End Class
