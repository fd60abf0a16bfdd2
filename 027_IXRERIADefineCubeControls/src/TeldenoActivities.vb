' Turns a grid, two combo boxes, a checkbox and three buttons into a control that a host form
' drives through events: each selection change, button click and checkbox toggle is passed on as a
' matching public event. Captions go through TXT in the constructor and again whenever the
' checkbox toggles. ChecError visits every data row to count ticked Include cells. While it does
' so it sets mChecking, so the grid's current-cell handler raises nothing as the cursor moves.
' addEvent hooks cell_ValueChanging onto the cells of the data row template.
Imports IXRERIA.LANG.Language

Partial Public Class TeldenoActivities


#Region "Events"

    Public Event evFilterActX()
    Public Event evFilterOBS()

    Public Event evShowIndex()
    Public Event evShowActivity()
    Public Event evShowAccount()
    Public Event CLICKDefault()

    Private pShowActBy As Integer

    Public Event evChangeFormatFilter()
    ''' <summary>
    ''' True only while ChecError is moving the current cell through the rows;
    ''' GridControl1_CurrentCellChanged reads it to hold back evChangeFormatFilter.
    ''' </summary>
    Private mChecking As Boolean = False

    Public Property ShowActBy() As Integer
        Get
            Return 0

        End Get
        Set(ByVal Value As Integer)
        End Set
    End Property
#End Region

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        Xceed.Grid.Licenser.LicenseKey = "YOUR-XCEED-GRID-LICENSE-KEY"
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        ChckDefault.Text = TXT(ChckDefault.Text, Nothing)
        ChckShowAccinAct.Text = TXT(ChckShowAccinAct.Text, Nothing)

        LblActX.Text = TXT(LblActX.Text, Nothing)
        LblOBS.Text = TXT(LblOBS.Text, Nothing)
    End Sub

    Private Sub CmbActx_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmbActx.SelectedIndexChanged
        RaiseEvent evFilterActX()
    End Sub

    Private Sub ChckDefault_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChckDefault.CheckedChanged
        ' The caption switches between two translated labels, Act Stronger when checked and Acc
        ' Stronger when unchecked. CLICKDefault is raised after the caption changes in both cases.
        With ChckDefault
            If .Checked Then
                .Text = TXT("Act Stronger", Nothing)
            Else
                .Text = TXT("Acc Stronger", Nothing)
            End If
        End With
        RaiseEvent CLICKDefault()

    End Sub
    ''' <summary>
    ''' Returns 0 when at least one row has Include ticked; otherwise it shows a message and returns
    ''' 1. For example, three rows with one ticked give nSelected 1 and a result of 0, while an
    ''' empty grid counts as nothing ticked.
    ''' </summary>
    Public Function ChecError() As Long
        Dim i As Integer
        Dim nSelected As Integer = 0
        Dim oldCell As Xceed.Grid.Cell = Me.GridControl1.CurrentCell

        mChecking = True
        Try
            For i = 0 To Me.GridControl1.DataRows.Count - 1 Step 1
                ' Moving CurrentCell raises CurrentCellChanged; evChangeFormatFilter is held back
                ' during this check and the original current cell is restored afterwards.
                Me.GridControl1.CurrentCell = Me.GridControl1.DataRows(i).Cells("Include")
                ' Only cells whose value compares equal to True are counted.
                If Me.GridControl1.DataRows(i).Cells("Include").Value = True Then
                    nSelected += 1
                End If
            Next i
        Finally
            ' Runs even if a row lookup throws, so the guard flag is always cleared. If there was
            ' no current cell at the start, the cursor stays on the last row visited.
            If Not IsNothing(oldCell) Then Me.GridControl1.CurrentCell = oldCell
            mChecking = False
        End Try
        If nSelected = 0 Then
            MsgBox("Select one label at least")
            Return 1
        Else
            Return 0
        End If

    End Function

    Private Sub BtnIndex_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnIndex.Click
        RaiseEvent evShowIndex()
    End Sub

    Private Sub BtnShowAccount_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnShowAccount.Click
        RaiseEvent evShowAccount()
    End Sub

    Private Sub BtnShowActivity_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnShowActivity.Click
        RaiseEvent evShowActivity()
    End Sub

    Private Sub CmbOBS_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmbOBS.SelectedIndexChanged
        RaiseEvent evFilterOBS()
    End Sub

    Private Sub TeldenoActivities_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    Private Sub GridControl1_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridControl1.CurrentCellChanged
        ' Without this check, ChecError's scan would make hosts receive one filter-format
        ' notification for every row instead of one per real cursor move.
        If mChecking Then Return
        RaiseEvent evChangeFormatFilter()
    End Sub
    Sub addEvent()
        Try
            ' The handler is attached to the template's cells, so rows built from the template
            ' carry cell_ValueChanging. Each call attaches it once more.
            For Each c As Xceed.Grid.Cell In GridControl1.DataRowTemplate.Cells
                AddHandler c.ValueChanging, AddressOf cell_ValueChanging
            Next
        Catch ex As Exception
        End Try
    End Sub
    Sub ApplySheet()

    End Sub

    Private Sub ChckDefault_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChckDefault.Click

    End Sub
End Class
