''' <summary>
''' The typed DataSet of frmStatus (written by hand, no designer file), from the form's adapters:
''' the views StatusSummeryAct and StatusSummeryAcc, with the StatusText column that the form fills.
''' </summary>
<System.ComponentModel.DesignerCategory("code")>
Public Class dsStatusSumary
    Inherits DataSet

    Public ReadOnly StatusSummeryAct As DataTable = Tables.Add("StatusSummeryAct")
    Public ReadOnly StatusSummeryAcc As DataTable = Tables.Add("StatusSummeryAcc")

    Public Sub New()
        DataSetName = "dsStatusSumary"
        For Each t As DataTable In Tables
            t.Columns.Add("Status", GetType(Integer))
            If t Is StatusSummeryAcc Then t.Columns.Add("AccXName", GetType(String))
            t.Columns.Add("ActXName", GetType(String))
            t.Columns.Add("ObsName", GetType(String))
            t.Columns.Add("Count", GetType(Integer))
            t.Columns.Add("StatusText", GetType(String))
        Next
    End Sub
End Class
