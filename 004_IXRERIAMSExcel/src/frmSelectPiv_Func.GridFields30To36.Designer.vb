Imports IXRERIA.UI.Forms

Partial Public Class frmSelectPiv_Func
    Inherits frmGradient

    Friend WithEvents cellColumnManagerRow1RefreshLiks32 As Xceed.Grid.ColumnManagerCell
    Friend WithEvents colName30 As Xceed.Grid.DataBoundColumn
    Friend WithEvents colXlFile30 As Xceed.Grid.DataBoundColumn
    Friend WithEvents colWSheet30 As Xceed.Grid.DataBoundColumn
    Friend WithEvents colRefreshFunction30 As Xceed.Grid.DataBoundColumn
    Friend WithEvents colRefreshAllPivot30 As Xceed.Grid.DataBoundColumn
    Friend WithEvents colRefreshLiks30 As Xceed.Grid.DataBoundColumn
    Friend WithEvents celldataRowTemplate1Name33 As Xceed.Grid.DataCell
    Friend WithEvents celldataRowTemplate1XlFile33 As Xceed.Grid.DataCell
    Friend WithEvents celldataRowTemplate1WSheet33 As Xceed.Grid.DataCell
    Friend WithEvents celldataRowTemplate1RefreshFunction33 As Xceed.Grid.DataCell
    Friend WithEvents celldataRowTemplate1RefreshAllPivot33 As Xceed.Grid.DataCell
    Friend WithEvents celldataRowTemplate1RefreshLiks33 As Xceed.Grid.DataCell
    Friend WithEvents cellColumnManagerRow1Name33 As Xceed.Grid.ColumnManagerCell
    Friend WithEvents cellColumnManagerRow1XlFile33 As Xceed.Grid.ColumnManagerCell
    Friend WithEvents cellColumnManagerRow1WSheet33 As Xceed.Grid.ColumnManagerCell
    Friend WithEvents cellColumnManagerRow1RefreshFunction33 As Xceed.Grid.ColumnManagerCell
    Friend WithEvents cellColumnManagerRow1RefreshAllPivot33 As Xceed.Grid.ColumnManagerCell
    Friend WithEvents cellColumnManagerRow1RefreshLiks33 As Xceed.Grid.ColumnManagerCell
    Friend WithEvents colName31 As Xceed.Grid.DataBoundColumn
    Friend WithEvents colXlFile31 As Xceed.Grid.DataBoundColumn
    Friend WithEvents colWSheet31 As Xceed.Grid.DataBoundColumn
    Friend WithEvents colRefreshFunction31 As Xceed.Grid.DataBoundColumn
    Friend WithEvents colRefreshAllPivot31 As Xceed.Grid.DataBoundColumn
    Friend WithEvents colRefreshLiks31 As Xceed.Grid.DataBoundColumn
    Friend WithEvents celldataRowTemplate1Name34 As Xceed.Grid.DataCell
    Friend WithEvents celldataRowTemplate1XlFile34 As Xceed.Grid.DataCell
    Friend WithEvents celldataRowTemplate1WSheet34 As Xceed.Grid.DataCell
    Friend WithEvents celldataRowTemplate1RefreshFunction34 As Xceed.Grid.DataCell
    Friend WithEvents celldataRowTemplate1RefreshAllPivot34 As Xceed.Grid.DataCell
    Friend WithEvents celldataRowTemplate1RefreshLiks34 As Xceed.Grid.DataCell
    Friend WithEvents cellColumnManagerRow1Name34 As Xceed.Grid.ColumnManagerCell
    Friend WithEvents cellColumnManagerRow1XlFile34 As Xceed.Grid.ColumnManagerCell
    Friend WithEvents cellColumnManagerRow1WSheet34 As Xceed.Grid.ColumnManagerCell
    Friend WithEvents cellColumnManagerRow1RefreshFunction34 As Xceed.Grid.ColumnManagerCell
    Friend WithEvents cellColumnManagerRow1RefreshAllPivot34 As Xceed.Grid.ColumnManagerCell
    Friend WithEvents cellColumnManagerRow1RefreshLiks34 As Xceed.Grid.ColumnManagerCell
    Friend WithEvents colName32 As Xceed.Grid.DataBoundColumn
    Friend WithEvents colXlFile32 As Xceed.Grid.DataBoundColumn
    Friend WithEvents colWSheet32 As Xceed.Grid.DataBoundColumn
    Friend WithEvents colRefreshFunction32 As Xceed.Grid.DataBoundColumn
    Friend WithEvents colRefreshAllPivot32 As Xceed.Grid.DataBoundColumn
    Friend WithEvents colRefreshLiks32 As Xceed.Grid.DataBoundColumn
    Friend WithEvents celldataRowTemplate1Name35 As Xceed.Grid.DataCell
    Friend WithEvents celldataRowTemplate1XlFile35 As Xceed.Grid.DataCell
    Friend WithEvents celldataRowTemplate1WSheet35 As Xceed.Grid.DataCell
    Friend WithEvents celldataRowTemplate1RefreshFunction35 As Xceed.Grid.DataCell
    Friend WithEvents celldataRowTemplate1RefreshAllPivot35 As Xceed.Grid.DataCell
    Friend WithEvents celldataRowTemplate1RefreshLiks35 As Xceed.Grid.DataCell
    Friend WithEvents cellColumnManagerRow1Name35 As Xceed.Grid.ColumnManagerCell
    Friend WithEvents cellColumnManagerRow1XlFile35 As Xceed.Grid.ColumnManagerCell
    Friend WithEvents cellColumnManagerRow1WSheet35 As Xceed.Grid.ColumnManagerCell
    Friend WithEvents cellColumnManagerRow1RefreshFunction35 As Xceed.Grid.ColumnManagerCell
    Friend WithEvents cellColumnManagerRow1RefreshAllPivot35 As Xceed.Grid.ColumnManagerCell
    Friend WithEvents cellColumnManagerRow1RefreshLiks35 As Xceed.Grid.ColumnManagerCell
    Friend WithEvents colName33 As Xceed.Grid.DataBoundColumn
    Friend WithEvents colXlFile33 As Xceed.Grid.DataBoundColumn
    Friend WithEvents colWSheet33 As Xceed.Grid.DataBoundColumn
    Friend WithEvents colRefreshFunction33 As Xceed.Grid.DataBoundColumn
    Friend WithEvents colRefreshAllPivot33 As Xceed.Grid.DataBoundColumn
    Friend WithEvents colRefreshLiks33 As Xceed.Grid.DataBoundColumn
    Friend WithEvents celldataRowTemplate1Name36 As Xceed.Grid.DataCell
    Friend WithEvents celldataRowTemplate1XlFile36 As Xceed.Grid.DataCell
    Friend WithEvents celldataRowTemplate1WSheet36 As Xceed.Grid.DataCell
    Friend WithEvents celldataRowTemplate1RefreshFunction36 As Xceed.Grid.DataCell
    Friend WithEvents celldataRowTemplate1RefreshAllPivot36 As Xceed.Grid.DataCell
    Friend WithEvents celldataRowTemplate1RefreshLiks36 As Xceed.Grid.DataCell
    Friend WithEvents cellColumnManagerRow1Name36 As Xceed.Grid.ColumnManagerCell
    Friend WithEvents cellColumnManagerRow1XlFile36 As Xceed.Grid.ColumnManagerCell

End Class
