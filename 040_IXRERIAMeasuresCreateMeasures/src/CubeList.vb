' The DataSet of <WorkPath>\CubeList.xml that frmStart and
' frmSelectMeasToPivot read and write; one table NameList, its columns in the order that
' frmStart reads them back by position.
Public Class CubeList
    Inherits DataSet
    Public ReadOnly Property NameList As DataTable

    Public Sub New()
        DataSetName = "CubeList"
        NameList = Tables.Add("NameList")
        For Each col In {"NameList", "Fname", "CatalogName", "cubename"}
            NameList.Columns.Add(col, GetType(String))
        Next
        NameList.Columns.Add("ConnectionType", GetType(Short))
        ' Rows come only from the code (frmStart's grid is read-only), and Mono's DataGrid fails on
        ' entering an empty read-only grid that still offers a new row.
        NameList.DefaultView.AllowNew = False
    End Sub

    ''' <summary>
    ''' Reads the list, then tells the grids bound to it that it was reset: Mono's DataGrid doesn't
    ''' take rows added before it is shown and fails on showing them.
    ''' </summary>
    Public Shadows Function ReadXml(ByVal reader As IO.TextReader) As XmlReadMode
        ReadXml = MyBase.ReadXml(reader)
        NameList.DefaultView.Sort = NameList.Columns(0).ColumnName
        NameList.DefaultView.Sort = ""
    End Function
End Class
