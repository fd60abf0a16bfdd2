''' <summary>
''' The typed DataSet of RefreshXls (no .xsd), written by hand from the adapter's table and
''' column mappings and the members that RefreshXls and frmSelectPiv_Func use: the refresh sets, one row a
''' workbook sheet with its refresh flags.
''' </summary>
<System.ComponentModel.DesignerCategory("code"), Serializable()>
Partial Public Class DsRefreshXls
    Inherits DataSet

    ''' <summary>
    ''' Tables is looked up by name on every call. With no table of that name, Tables returns
    ''' Nothing and so does this property. A table of that name that is not the typed class makes
    ''' the CType throw.
    ''' </summary>
    Public ReadOnly Property tblRefreshXlWSheetDetails As tblRefreshXlWSheetDetailsDataTable
        Get
            Return CType(Tables("tblRefreshXlWSheetDetails"), tblRefreshXlWSheetDetailsDataTable)
        End Get
    End Property

    ''' <summary>
    ''' The constructor adds the only table, so the property above always finds it on a new
    ''' DsRefreshXls.
    ''' </summary>
    Public Sub New()
        DataSetName = "DsRefreshXls"
        Tables.Add(New tblRefreshXlWSheetDetailsDataTable)
    End Sub

    Public Class tblRefreshXlWSheetDetailsDataTable
        Inherits DataTable

        Public Sub New()
            MyBase.New("tblRefreshXlWSheetDetails")
            ' The order of the columns is fixed here: three strings, then three Booleans.
            ' AddtblRefreshXlWSheetDetailsRow fills them by position in that order.
            For Each c In {"Name", "XlFile", "WSheet"}
                Columns.Add(c, GetType(String))
            Next
            For Each c In {"RefreshFunction", "RefreshAllPivot", "RefreshLiks"}
                Columns.Add(c, GetType(Boolean))
            Next
        End Sub

        ''' <summary>
        ''' Each column property looks its column up by name on every call.
        ''' </summary>
        Public ReadOnly Property NameColumn As DataColumn
            Get
                Return Columns("Name")
            End Get
        End Property
        Public ReadOnly Property XlFileColumn As DataColumn
            Get
                Return Columns("XlFile")
            End Get
        End Property
        Public ReadOnly Property WSheetColumn As DataColumn
            Get
                Return Columns("WSheet")
            End Get
        End Property
        Public ReadOnly Property RefreshFunctionColumn As DataColumn
            Get
                Return Columns("RefreshFunction")
            End Get
        End Property
        Public ReadOnly Property RefreshAllPivotColumn As DataColumn
            Get
                Return Columns("RefreshAllPivot")
            End Get
        End Property
        Public ReadOnly Property RefreshLiksColumn As DataColumn
            Get
                Return Columns("RefreshLiks")
            End Get
        End Property

        ''' <summary>
        ''' Rows.Add builds, fills by position, adds and returns an untyped DataRow, e.g. ("Q1",
        ''' "a.xlsx", "Sheet1", True, False, False). With no primary key, the same sheet can be
        ''' added twice.
        ''' </summary>
        Public Function AddtblRefreshXlWSheetDetailsRow(ByVal Name As String, ByVal XlFile As String, ByVal WSheet As String, ByVal RefreshFunction As Boolean,
                                                         ByVal RefreshAllPivot As Boolean, ByVal RefreshLiks As Boolean) As DataRow
            Return Rows.Add(Name, XlFile, WSheet, RefreshFunction, RefreshAllPivot, RefreshLiks)
        End Function
    End Class
End Class
