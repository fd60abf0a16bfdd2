' A dialog that shows a DataView in a grid and hands one value from the picked row back to its
' caller through ReturnMe. The caller sets DataForViewer and ReturnCol before showing the form. On
' load, columns are hidden or ordered by source table name. Button1 reads the chosen value and
' closes the form.
Imports Xceed.Grid, IXRERIA.Code, IXRERIA.Logs.Msg, IXRERIA.IDX.dsIndexes

Public Class frmSelecttoCell
    ''' <summary>
    ''' Keeps this starting value unless Button1 reads a cell without error.
    ''' </summary>
    Public ReturnMe As Object = "1001"
    ''' <summary>
    ''' "PL" returns the current cell's own value; any other text is used as a field name within the
    ''' current row.
    ''' </summary>
    Public ReturnCol As String = ""
    Private WithEvents LeftCorner As New RowSelector
    Public Property DataForViewer() As DataView
        Get
            Return dv
        End Get
        Set(ByVal value As DataView)
            ' The setter rebinds the grid inside BeginInit/EndInit so the grid applies the new
            ' source as one change.
            dv = value
            With GridControl1
                .BeginInit()
                .DataSource = value
                .EndInit()
            End With
        End Set
    End Property
    Private dv As DataView

    Public Sub New()
        InitializeComponent()
        ' Points LeftCorner at the column manager row's selector so that its Click handler is
        ' attached to that selector.
        LeftCorner = ColumnManagerRow1.RowSelector
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Try
            Select Case ReturnCol
                Case "PL"
                    ReturnMe = GridControl1.CurrentCell.Value
                    Me.Close()
                Case Else
                    ' An unknown ReturnCol or a missing current cell throws; the catch logs it and
                    ' the form stays open.
                    ReturnMe = GridControl1.CurrentCell.ParentRow.Cells.Item(ReturnCol).Value
                    Me.Close()
            End Select

        Catch ex As Exception
            MsgLogBox.MsgBox(ex, False)
        End Try
    End Sub

    Private Sub ColumnManagerRow1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ColumnManagerRow1.Click
        Dim col As Column
        For Each col In GridControl1.Columns
            ' Clicking the header row sizes every column to fit its content.
            col.Width = col.GetFittedWidth()
        Next
    End Sub

    Private Sub LeftCorner_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles LeftCorner.Click
        MsgLogBox.MsgBox("Select all under construction")
    End Sub

    Private Sub Form2_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
    End Sub
    Private Sub ColSizeReset()
        Try
            Dim gpWidth As Integer
            ' For example, a width of 440 with 4 columns gives (440-40)\4 = 100 each; zero columns
            ' throws and is swallowed.
            gpWidth = (ClientSize.Width - 40) \ GridControl1.Columns.Count
            Dim col As Column
            For Each col In GridControl1.Columns
                col.Width = gpWidth
            Next
        Catch ex As Exception
            ex.ToString()
        End Try

    End Sub
    Private Sub frmSelecttoCell_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' dv must be set before load; otherwise the error is logged and no columns change.
            Select Case dv.Table.TableName
                Case DsIDXs.DsIndexes1.tblIDXAccounts.TableName
                Case DsIDXs.DsIndexes1.tblIDXObs.TableName
                    With DsIDXs.DsIndexes1.tblIDXObs
                        Dim col As Column
                        For Each col In GridControl1.Columns
                            ' Case-insensitive match, so only the ReturnCol column stays visible.
                            If StrComp(ReturnCol, col.FieldName, CompareMethod.Text) = 0 Then
                                col.Visible = True
                            Else
                                col.Visible = False
                            End If
                        Next
                    End With
                Case DsIDXs.DsIndexes1.tblIDXSumGroup3.TableName
                    With DsIDXs.DsIndexes1.tblIDXSumGroup3
                        Dim col As Column
                        For Each col In GridControl1.Columns
                            Select Case col.FieldName
                                ' Shows the code column first and the name column second; all
                                ' others are hidden.
                                Case .SumCode3Column.ColumnName
                                    col.Visible = True
                                    col.VisibleIndex = 0
                                Case .SumName3Column.ColumnName
                                    col.Visible = True
                                    col.VisibleIndex = 1
                                Case Else
                                    col.Visible = False
                            End Select
                        Next
                    End With
                Case Else
            End Select
        Catch ex As Exception
            MsgLogBox.MsgBox(ex, False)
        End Try

    End Sub
End Class
