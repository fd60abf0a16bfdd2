Public Class teldenoDimNames
    Inherits IXRERIA.UI.UserControls.UserControlGradient

    Sub New()
        ' The key is set before InitializeComponent creates the grids.
        Xceed.Grid.Licenser.LicenseKey = "XXXXX-XXXXX-XXXXX-XXXX"
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Returns 1 only when GridControl1 and GridFilter both have no data rows, since i then ends at
    ''' zero; otherwise 0.
    ''' </summary>
    Public Function ChecError() As Long
        Dim i As Integer

        Me.GridControl1.BeginInit()
        ' Row del grid valido campi vuoti
        For i = 0 To Me.GridControl1.DataRows.Count - 1
            ' Each CurrentCell change raises evChangeFormatFilter, and a change of row also raises
            ' evApplyFilter for that row.
            Me.GridControl1.CurrentCell = DirectCast(Me.GridControl1.DataRows(i), Xceed.Grid.CellRow).Cells("Include")
        Next
        If Me.GridFilter.DataRows.Count > 0 Then
            Me.GridFilter.BeginInit()
            For i = 0 To Me.GridFilter.DataRows.Count - 1
                Me.GridFilter.CurrentCell = DirectCast(Me.GridFilter.DataRows(i), Xceed.Grid.CellRow).Cells(2)
            Next
            Me.GridFilter.EndInit()
        End If

        If i = 0 Then
            ChecError = 1
        Else
            ChecError = 0
        End If

        Me.GridControl1.EndInit()

    End Function

    ' <summary>
    ' Funzione di aggiorna i rows dei grid di Dimensions e Measures
    ' </summary>
    Public Sub updateViews()

    End Sub

    Private Sub btnFilter_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFilter.Click
        ' The value in column 1 of the current row is sent as strDim; nothing is raised when
        ' there is no current cell.
        If Me.GridControl1.CurrentCell IsNot Nothing Then
            RaiseEvent evShowFilter(CStr(Me.GridControl1.CurrentCell.ParentRow.Cells(1).Value))
        End If
    End Sub

    Private Sub dataRowTemplate1_IsCurrentChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dataRowTemplate1.IsCurrentChanged
        Try
            ' Errors, such as having no current cell, are ignored so that a row change never
            ' fails.
            RaiseEvent evApplyFilter(CStr(Me.GridControl1.CurrentCell.ParentRow.Cells(1).Value))
        Catch ex As Exception

        End Try
    End Sub

    Private Sub GridControl1_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridControl1.CurrentCellChanged
        RaiseEvent evChangeFormatFilter()
    End Sub

    '+++++++++++++++++++++++++++++++++++++++
    '++++++++++++++++++++++++++++++++++++++++
    '    EVENTS LISTENED BY THE CONTROL      ***
    '++++++++++++++++++++++++++++++++++++++++
    '++++++++++++++++++++++++++++++++++++++++

    Public Sub addEvent()
    End Sub

    '+++++++++++++++++++++++++++++++++++++++
    '++++++++++++++++++++++++++++++++++++++++
    '     EVENTS FIRED BY THE CONTROL        ***
    '++++++++++++++++++++++++++++++++++++++++
    '++++++++++++++++++++++++++++++++++++++++

    Public Event evShowFilter(ByVal strDim As String)
    Public Event evApplyFilter(ByVal strDim As String)
    Public Event evChangeFormatFilter()

End Class
