Partial Class frmSelectPiv_Func
    Inherits IXRERIA.UI.Forms.frmGradient
    
    Friend WithEvents colRefreshLiks45 As Xceed.Grid.DataBoundColumn
    
    Friend WithEvents celldataRowTemplate1Name48 As Xceed.Grid.DataCell
    
    Friend WithEvents celldataRowTemplate1XlFile48 As Xceed.Grid.DataCell
    
    Friend WithEvents celldataRowTemplate1WSheet48 As Xceed.Grid.DataCell
    
    Friend WithEvents celldataRowTemplate1RefreshFunction48 As Xceed.Grid.DataCell
    
    Friend WithEvents celldataRowTemplate1RefreshAllPivot48 As Xceed.Grid.DataCell
    
    Friend WithEvents celldataRowTemplate1RefreshLiks48 As Xceed.Grid.DataCell
    
    Friend WithEvents cellColumnManagerRow1Name48 As Xceed.Grid.ColumnManagerCell
    
    Friend WithEvents cellColumnManagerRow1XlFile48 As Xceed.Grid.ColumnManagerCell
    
    Friend WithEvents cellColumnManagerRow1WSheet48 As Xceed.Grid.ColumnManagerCell
    
    Friend WithEvents cellColumnManagerRow1RefreshFunction48 As Xceed.Grid.ColumnManagerCell
    
    Friend WithEvents cellColumnManagerRow1RefreshAllPivot48 As Xceed.Grid.ColumnManagerCell
    
    Friend WithEvents cellColumnManagerRow1RefreshLiks48 As Xceed.Grid.ColumnManagerCell
    
    Friend WithEvents colName46 As Xceed.Grid.DataBoundColumn
    
    Friend WithEvents colXlFile46 As Xceed.Grid.DataBoundColumn
    
    Friend WithEvents colWSheet46 As Xceed.Grid.DataBoundColumn
    
    Friend WithEvents colRefreshFunction46 As Xceed.Grid.DataBoundColumn
    
    Friend WithEvents colRefreshAllPivot46 As Xceed.Grid.DataBoundColumn
    
    Friend WithEvents colRefreshLiks46 As Xceed.Grid.DataBoundColumn
    
    Friend WithEvents celldataRowTemplate1Name49 As Xceed.Grid.DataCell
    
    Friend WithEvents celldataRowTemplate1XlFile49 As Xceed.Grid.DataCell
    
    Friend WithEvents celldataRowTemplate1WSheet49 As Xceed.Grid.DataCell
    
    Friend WithEvents celldataRowTemplate1RefreshFunction49 As Xceed.Grid.DataCell
    
    Friend WithEvents celldataRowTemplate1RefreshAllPivot49 As Xceed.Grid.DataCell
    
    Friend WithEvents celldataRowTemplate1RefreshLiks49 As Xceed.Grid.DataCell
    
    Friend WithEvents cellColumnManagerRow1Name49 As Xceed.Grid.ColumnManagerCell
    
    Friend WithEvents cellColumnManagerRow1XlFile49 As Xceed.Grid.ColumnManagerCell
    
    Friend WithEvents cellColumnManagerRow1WSheet49 As Xceed.Grid.ColumnManagerCell
    
    Friend WithEvents cellColumnManagerRow1RefreshFunction49 As Xceed.Grid.ColumnManagerCell
    
    Friend WithEvents cellColumnManagerRow1RefreshAllPivot49 As Xceed.Grid.ColumnManagerCell
    
    Friend WithEvents cellColumnManagerRow1RefreshLiks49 As Xceed.Grid.ColumnManagerCell
    
    Friend WithEvents colName47 As Xceed.Grid.DataBoundColumn
    
    Friend WithEvents colXlFile47 As Xceed.Grid.DataBoundColumn
    
    Friend WithEvents colWSheet47 As Xceed.Grid.DataBoundColumn
    
    Friend WithEvents colRefreshFunction47 As Xceed.Grid.DataBoundColumn
    
    Friend WithEvents colRefreshAllPivot47 As Xceed.Grid.DataBoundColumn
    
    Friend WithEvents colRefreshLiks47 As Xceed.Grid.DataBoundColumn
    
    Friend WithEvents celldataRowTemplate1Name50 As Xceed.Grid.DataCell
    
    Friend WithEvents celldataRowTemplate1XlFile50 As Xceed.Grid.DataCell
    
    Friend WithEvents celldataRowTemplate1WSheet50 As Xceed.Grid.DataCell
    
    Friend WithEvents celldataRowTemplate1RefreshFunction50 As Xceed.Grid.DataCell
    
    Friend WithEvents celldataRowTemplate1RefreshAllPivot50 As Xceed.Grid.DataCell
    
    Friend WithEvents celldataRowTemplate1RefreshLiks50 As Xceed.Grid.DataCell
    
    Friend WithEvents cellColumnManagerRow1Name50 As Xceed.Grid.ColumnManagerCell
    
    Friend WithEvents cellColumnManagerRow1XlFile50 As Xceed.Grid.ColumnManagerCell
    
    Friend WithEvents cellColumnManagerRow1WSheet50 As Xceed.Grid.ColumnManagerCell
    
    Friend WithEvents cellColumnManagerRow1RefreshFunction50 As Xceed.Grid.ColumnManagerCell
    
    Friend WithEvents cellColumnManagerRow1RefreshAllPivot50 As Xceed.Grid.ColumnManagerCell
    
    Friend WithEvents cellColumnManagerRow1RefreshLiks50 As Xceed.Grid.ColumnManagerCell
    
    Friend WithEvents colName48 As Xceed.Grid.DataBoundColumn
    
    Friend WithEvents colXlFile48 As Xceed.Grid.DataBoundColumn
    
    Friend WithEvents colWSheet48 As Xceed.Grid.DataBoundColumn
    
    Friend WithEvents colRefreshFunction48 As Xceed.Grid.DataBoundColumn
    
    Friend WithEvents colRefreshAllPivot48 As Xceed.Grid.DataBoundColumn
    
    Friend WithEvents colRefreshLiks48 As Xceed.Grid.DataBoundColumn
    
    Friend WithEvents celldataRowTemplate1Name51 As Xceed.Grid.DataCell
    
    Friend WithEvents celldataRowTemplate1XlFile51 As Xceed.Grid.DataCell
    
    Friend WithEvents celldataRowTemplate1WSheet51 As Xceed.Grid.DataCell
    
    Friend WithEvents celldataRowTemplate1RefreshFunction51 As Xceed.Grid.DataCell
    
    Friend WithEvents celldataRowTemplate1RefreshAllPivot51 As Xceed.Grid.DataCell
    
    Friend WithEvents celldataRowTemplate1RefreshLiks51 As Xceed.Grid.DataCell
    
    Friend WithEvents cellColumnManagerRow1Name51 As Xceed.Grid.ColumnManagerCell
    
    Friend WithEvents cellColumnManagerRow1XlFile51 As Xceed.Grid.ColumnManagerCell
    
    Friend WithEvents cellColumnManagerRow1WSheet51 As Xceed.Grid.ColumnManagerCell
    
    Friend WithEvents cellColumnManagerRow1RefreshFunction51 As Xceed.Grid.ColumnManagerCell
    
    Friend WithEvents cellColumnManagerRow1RefreshAllPivot51 As Xceed.Grid.ColumnManagerCell
    
    Friend WithEvents cellColumnManagerRow1RefreshLiks51 As Xceed.Grid.ColumnManagerCell
    
    Friend WithEvents colName49 As Xceed.Grid.DataBoundColumn
    
    Friend WithEvents colXlFile49 As Xceed.Grid.DataBoundColumn
End Class
