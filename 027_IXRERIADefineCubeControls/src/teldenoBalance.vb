' Hosts a grid whose rows carry an "Include" flag and reports to the host form through the
' AccChenged event when the button is clicked. ChecError returns 1 when no row is included and 0
' otherwise. addEvent attaches a ValueChanging handler to each cell of the data row template.
Imports Xceed.SmartUI
Imports Xceed.Grid
Imports Xceed.Grid.Collections
Imports Xceed.Grid.Persistence
Imports IXRERIA.UI.Forms.Grid

Public Class teldenoBalance
    Inherits IXRERIA.UI.UserControls.UserControlGradient
    Public Event AccChenged()
#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        ' The grid license key is set before InitializeComponent so it is in place before the
        ' designer creates the grid.
        Xceed.Grid.Licenser.LicenseKey = "YOUR-XCEED-GRID-LICENSE-KEY"
        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#End Region

    Private Sub teldenoBalance_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
    ''' <summary>
    ''' Counts rows with Include set to True. For example, three rows with one checked gives n = 1,
    ''' so it returns 0.
    ''' </summary>
    Function ChecError() As Long
        Dim i As Integer
        Dim n As Integer
        GridControl1.BeginInit()
        If GridControl1.DataRows.Count = 1 Then
            If GridControl1.DataRows.Item(0).Cells("Include").Value = True Then n = 1
        Else
            ' With more than one row, each Include cell also becomes the current cell as it is
            ' read.
            For i = 0 To GridControl1.DataRows.Count - 1
                GridControl1.CurrentCell = GridControl1.DataRows.Item(i).Cells("Include")
                If GridControl1.DataRows.Item(i).Cells("Include").Value = True Then
                    n = n + 1
                End If
            Next
        End If
        If n = 0 Then ChecError = 1 Else ChecError = 0
        GridControl1.EndInit()
    End Function


    Private Sub BtnAccX_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnAccX.Click
        RaiseEvent AccChenged()
    End Sub

    Private Sub dataRowTemplate1_CellValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dataRowTemplate1.CellValueChanged

    End Sub

    Private Sub dataRowTemplate1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles dataRowTemplate1.KeyPress

    End Sub
    Sub ApplySheet()

    End Sub
    Sub addEvent()
        Try
            Dim mycell As Cell
            ' The template is cast to DataRow to reach its cells.
            For Each mycell In CType(Me.GridControl1.DataRowTemplate, Xceed.Grid.DataRow).Cells
                AddHandler mycell.ValueChanging, AddressOf cell_ValueChanging
            Next

        Catch ex As Exception

        End Try
    End Sub
End Class
