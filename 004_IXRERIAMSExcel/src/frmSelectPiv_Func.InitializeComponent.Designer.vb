Partial Class frmSelectPiv_Func
    Inherits IXRERIA.UI.Forms.frmGradient

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSelectPiv_Func))
        Me.colName47 = New Xceed.Grid.DataBoundColumn()
        Me.colXlFile47 = New Xceed.Grid.DataBoundColumn()
        Me.colWSheet47 = New Xceed.Grid.DataBoundColumn()
        Me.colRefreshFunction47 = New Xceed.Grid.DataBoundColumn()
        Me.colRefreshAllPivot47 = New Xceed.Grid.DataBoundColumn()
        Me.colRefreshLiks47 = New Xceed.Grid.DataBoundColumn()
        Me.celldataRowTemplate1Name50 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1XlFile50 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1WSheet50 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1RefreshFunction50 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1RefreshAllPivot50 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1RefreshLiks50 = New Xceed.Grid.DataCell()
        Me.cellColumnManagerRow1Name50 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1XlFile50 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1WSheet50 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1RefreshFunction50 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1RefreshAllPivot50 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1RefreshLiks50 = New Xceed.Grid.ColumnManagerCell()
        Me.colName46 = New Xceed.Grid.DataBoundColumn()
        Me.colXlFile46 = New Xceed.Grid.DataBoundColumn()
        Me.colWSheet46 = New Xceed.Grid.DataBoundColumn()
        Me.colRefreshFunction46 = New Xceed.Grid.DataBoundColumn()
        Me.colRefreshAllPivot46 = New Xceed.Grid.DataBoundColumn()
        Me.colRefreshLiks46 = New Xceed.Grid.DataBoundColumn()
        Me.celldataRowTemplate1Name49 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1XlFile49 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1WSheet49 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1RefreshFunction49 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1RefreshAllPivot49 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1RefreshLiks49 = New Xceed.Grid.DataCell()
        Me.cellColumnManagerRow1Name49 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1XlFile49 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1WSheet49 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1RefreshFunction49 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1RefreshAllPivot49 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1RefreshLiks49 = New Xceed.Grid.ColumnManagerCell()
        Me.colName45 = New Xceed.Grid.DataBoundColumn()
        Me.colXlFile45 = New Xceed.Grid.DataBoundColumn()
        Me.colWSheet45 = New Xceed.Grid.DataBoundColumn()
        Me.colRefreshFunction45 = New Xceed.Grid.DataBoundColumn()
        Me.colRefreshAllPivot45 = New Xceed.Grid.DataBoundColumn()
        Me.colRefreshLiks45 = New Xceed.Grid.DataBoundColumn()
        Me.celldataRowTemplate1Name48 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1XlFile48 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1WSheet48 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1RefreshFunction48 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1RefreshAllPivot48 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1RefreshLiks48 = New Xceed.Grid.DataCell()
        Me.cellColumnManagerRow1Name48 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1XlFile48 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1WSheet48 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1RefreshFunction48 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1RefreshAllPivot48 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1RefreshLiks48 = New Xceed.Grid.ColumnManagerCell()
        Me.colName44 = New Xceed.Grid.DataBoundColumn()
        Me.colXlFile44 = New Xceed.Grid.DataBoundColumn()
        Me.colWSheet44 = New Xceed.Grid.DataBoundColumn()
        Me.colRefreshFunction44 = New Xceed.Grid.DataBoundColumn()
        Me.colRefreshAllPivot44 = New Xceed.Grid.DataBoundColumn()
        Me.colRefreshLiks44 = New Xceed.Grid.DataBoundColumn()
        Me.celldataRowTemplate1Name47 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1XlFile47 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1WSheet47 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1RefreshFunction47 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1RefreshAllPivot47 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1RefreshLiks47 = New Xceed.Grid.DataCell()
        Me.cellColumnManagerRow1Name47 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1XlFile47 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1WSheet47 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1RefreshFunction47 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1RefreshAllPivot47 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1RefreshLiks47 = New Xceed.Grid.ColumnManagerCell()
        Me.colName43 = New Xceed.Grid.DataBoundColumn()
        Me.colXlFile43 = New Xceed.Grid.DataBoundColumn()
        Me.colWSheet43 = New Xceed.Grid.DataBoundColumn()
        Me.colRefreshFunction43 = New Xceed.Grid.DataBoundColumn()
        Me.colRefreshAllPivot43 = New Xceed.Grid.DataBoundColumn()
        Me.colRefreshLiks43 = New Xceed.Grid.DataBoundColumn()
        Me.celldataRowTemplate1Name46 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1XlFile46 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1WSheet46 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1RefreshFunction46 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1RefreshAllPivot46 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1RefreshLiks46 = New Xceed.Grid.DataCell()
        Me.cellColumnManagerRow1Name46 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1XlFile46 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1WSheet46 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1RefreshFunction46 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1RefreshAllPivot46 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1RefreshLiks46 = New Xceed.Grid.ColumnManagerCell()
        Me.colName42 = New Xceed.Grid.DataBoundColumn()
        Me.colXlFile42 = New Xceed.Grid.DataBoundColumn()
        Me.colWSheet42 = New Xceed.Grid.DataBoundColumn()
        Me.colRefreshFunction42 = New Xceed.Grid.DataBoundColumn()
        Me.colRefreshAllPivot42 = New Xceed.Grid.DataBoundColumn()
        Me.colRefreshLiks42 = New Xceed.Grid.DataBoundColumn()
        Me.celldataRowTemplate1Name45 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1XlFile45 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1WSheet45 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1RefreshFunction45 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1RefreshAllPivot45 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1RefreshLiks45 = New Xceed.Grid.DataCell()
        Me.cellColumnManagerRow1Name45 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1XlFile45 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1WSheet45 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1RefreshFunction45 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1RefreshAllPivot45 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1RefreshLiks45 = New Xceed.Grid.ColumnManagerCell()
        Me.colName41 = New Xceed.Grid.DataBoundColumn()
        Me.colXlFile41 = New Xceed.Grid.DataBoundColumn()
        Me.colWSheet41 = New Xceed.Grid.DataBoundColumn()
        Me.colRefreshFunction41 = New Xceed.Grid.DataBoundColumn()
        Me.colRefreshAllPivot41 = New Xceed.Grid.DataBoundColumn()
        Me.colRefreshLiks41 = New Xceed.Grid.DataBoundColumn()
        Me.celldataRowTemplate1Name44 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1XlFile44 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1WSheet44 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1RefreshFunction44 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1RefreshAllPivot44 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1RefreshLiks44 = New Xceed.Grid.DataCell()
        Me.cellColumnManagerRow1Name44 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1XlFile44 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1WSheet44 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1RefreshFunction44 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1RefreshAllPivot44 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1RefreshLiks44 = New Xceed.Grid.ColumnManagerCell()
        Me.colName40 = New Xceed.Grid.DataBoundColumn()
        Me.colXlFile40 = New Xceed.Grid.DataBoundColumn()
        Me.colWSheet40 = New Xceed.Grid.DataBoundColumn()
        Me.colRefreshFunction40 = New Xceed.Grid.DataBoundColumn()
        Me.colRefreshAllPivot40 = New Xceed.Grid.DataBoundColumn()
        Me.colRefreshLiks40 = New Xceed.Grid.DataBoundColumn()
        Me.celldataRowTemplate1Name43 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1XlFile43 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1WSheet43 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1RefreshFunction43 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1RefreshAllPivot43 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1RefreshLiks43 = New Xceed.Grid.DataCell()
        Me.cellColumnManagerRow1Name43 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1XlFile43 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1WSheet43 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1RefreshFunction43 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1RefreshAllPivot43 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1RefreshLiks43 = New Xceed.Grid.ColumnManagerCell()
        Me.colName39 = New Xceed.Grid.DataBoundColumn()
        Me.colXlFile39 = New Xceed.Grid.DataBoundColumn()
        Me.colWSheet39 = New Xceed.Grid.DataBoundColumn()
        Me.colRefreshFunction39 = New Xceed.Grid.DataBoundColumn()
        Me.colRefreshAllPivot39 = New Xceed.Grid.DataBoundColumn()
        Me.colRefreshLiks39 = New Xceed.Grid.DataBoundColumn()
        Me.celldataRowTemplate1Name42 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1XlFile42 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1WSheet42 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1RefreshFunction42 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1RefreshAllPivot42 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1RefreshLiks42 = New Xceed.Grid.DataCell()
        Me.cellColumnManagerRow1Name42 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1XlFile42 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1WSheet42 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1RefreshFunction42 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1RefreshAllPivot42 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1RefreshLiks42 = New Xceed.Grid.ColumnManagerCell()
        Me.colName38 = New Xceed.Grid.DataBoundColumn()
        Me.colXlFile38 = New Xceed.Grid.DataBoundColumn()
        Me.colWSheet38 = New Xceed.Grid.DataBoundColumn()
        Me.colRefreshFunction38 = New Xceed.Grid.DataBoundColumn()
        Me.colRefreshAllPivot38 = New Xceed.Grid.DataBoundColumn()
        Me.colRefreshLiks38 = New Xceed.Grid.DataBoundColumn()
        Me.celldataRowTemplate1Name41 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1XlFile41 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1WSheet41 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1RefreshFunction41 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1RefreshAllPivot41 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1RefreshLiks41 = New Xceed.Grid.DataCell()
        Me.cellColumnManagerRow1Name41 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1XlFile41 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1WSheet41 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1RefreshFunction41 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1RefreshAllPivot41 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1RefreshLiks41 = New Xceed.Grid.ColumnManagerCell()
        Me.colName37 = New Xceed.Grid.DataBoundColumn()
        Me.colXlFile37 = New Xceed.Grid.DataBoundColumn()
        Me.colWSheet37 = New Xceed.Grid.DataBoundColumn()
        Me.colRefreshFunction37 = New Xceed.Grid.DataBoundColumn()
        Me.colRefreshAllPivot37 = New Xceed.Grid.DataBoundColumn()
        Me.colRefreshLiks37 = New Xceed.Grid.DataBoundColumn()
        Me.celldataRowTemplate1Name40 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1XlFile40 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1WSheet40 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1RefreshFunction40 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1RefreshAllPivot40 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1RefreshLiks40 = New Xceed.Grid.DataCell()
        Me.cellColumnManagerRow1Name40 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1XlFile40 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1WSheet40 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1RefreshFunction40 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1RefreshAllPivot40 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1RefreshLiks40 = New Xceed.Grid.ColumnManagerCell()
        Me.colName36 = New Xceed.Grid.DataBoundColumn()
        Me.colXlFile36 = New Xceed.Grid.DataBoundColumn()
        Me.colWSheet36 = New Xceed.Grid.DataBoundColumn()
        Me.colRefreshFunction36 = New Xceed.Grid.DataBoundColumn()
        Me.colRefreshAllPivot36 = New Xceed.Grid.DataBoundColumn()
        Me.colRefreshLiks36 = New Xceed.Grid.DataBoundColumn()
        Me.celldataRowTemplate1Name39 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1XlFile39 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1WSheet39 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1RefreshFunction39 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1RefreshAllPivot39 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1RefreshLiks39 = New Xceed.Grid.DataCell()
        Me.cellColumnManagerRow1Name39 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1XlFile39 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1WSheet39 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1RefreshFunction39 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1RefreshAllPivot39 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1RefreshLiks39 = New Xceed.Grid.ColumnManagerCell()
        Me.colName35 = New Xceed.Grid.DataBoundColumn()
        Me.colXlFile35 = New Xceed.Grid.DataBoundColumn()
        Me.colWSheet35 = New Xceed.Grid.DataBoundColumn()
        Me.colRefreshFunction35 = New Xceed.Grid.DataBoundColumn()
        Me.colRefreshAllPivot35 = New Xceed.Grid.DataBoundColumn()
        Me.colRefreshLiks35 = New Xceed.Grid.DataBoundColumn()
        Me.celldataRowTemplate1Name38 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1XlFile38 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1WSheet38 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1RefreshFunction38 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1RefreshAllPivot38 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1RefreshLiks38 = New Xceed.Grid.DataCell()
        Me.cellColumnManagerRow1Name38 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1XlFile38 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1WSheet38 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1RefreshFunction38 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1RefreshAllPivot38 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1RefreshLiks38 = New Xceed.Grid.ColumnManagerCell()
        Me.colName34 = New Xceed.Grid.DataBoundColumn()
        Me.colXlFile34 = New Xceed.Grid.DataBoundColumn()
        Me.colWSheet34 = New Xceed.Grid.DataBoundColumn()
        Me.colRefreshFunction34 = New Xceed.Grid.DataBoundColumn()
        Me.colRefreshAllPivot34 = New Xceed.Grid.DataBoundColumn()
        Me.colRefreshLiks34 = New Xceed.Grid.DataBoundColumn()
        Me.celldataRowTemplate1Name37 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1XlFile37 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1WSheet37 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1RefreshFunction37 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1RefreshAllPivot37 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1RefreshLiks37 = New Xceed.Grid.DataCell()
        Me.cellColumnManagerRow1Name37 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1XlFile37 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1WSheet37 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1RefreshFunction37 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1RefreshAllPivot37 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1RefreshLiks37 = New Xceed.Grid.ColumnManagerCell()
        Me.colName33 = New Xceed.Grid.DataBoundColumn()
        Me.colXlFile33 = New Xceed.Grid.DataBoundColumn()
        Me.colWSheet33 = New Xceed.Grid.DataBoundColumn()
        Me.colRefreshFunction33 = New Xceed.Grid.DataBoundColumn()
        Me.colRefreshAllPivot33 = New Xceed.Grid.DataBoundColumn()
        Me.colRefreshLiks33 = New Xceed.Grid.DataBoundColumn()
        Me.celldataRowTemplate1Name36 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1XlFile36 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1WSheet36 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1RefreshFunction36 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1RefreshAllPivot36 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1RefreshLiks36 = New Xceed.Grid.DataCell()
        Me.cellColumnManagerRow1Name36 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1XlFile36 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1WSheet36 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1RefreshFunction36 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1RefreshAllPivot36 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1RefreshLiks36 = New Xceed.Grid.ColumnManagerCell()
        Me.colName32 = New Xceed.Grid.DataBoundColumn()
        Me.colXlFile32 = New Xceed.Grid.DataBoundColumn()
        Me.colWSheet32 = New Xceed.Grid.DataBoundColumn()
        Me.colRefreshFunction32 = New Xceed.Grid.DataBoundColumn()
        Me.colRefreshAllPivot32 = New Xceed.Grid.DataBoundColumn()
        Me.colRefreshLiks32 = New Xceed.Grid.DataBoundColumn()
        Me.celldataRowTemplate1Name35 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1XlFile35 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1WSheet35 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1RefreshFunction35 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1RefreshAllPivot35 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1RefreshLiks35 = New Xceed.Grid.DataCell()
        Me.cellColumnManagerRow1Name35 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1XlFile35 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1WSheet35 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1RefreshFunction35 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1RefreshAllPivot35 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1RefreshLiks35 = New Xceed.Grid.ColumnManagerCell()
        Me.colName31 = New Xceed.Grid.DataBoundColumn()
        Me.colXlFile31 = New Xceed.Grid.DataBoundColumn()
        Me.colWSheet31 = New Xceed.Grid.DataBoundColumn()
        Me.colRefreshFunction31 = New Xceed.Grid.DataBoundColumn()
        Me.colRefreshAllPivot31 = New Xceed.Grid.DataBoundColumn()
        Me.colRefreshLiks31 = New Xceed.Grid.DataBoundColumn()
        Me.celldataRowTemplate1Name34 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1XlFile34 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1WSheet34 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1RefreshFunction34 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1RefreshAllPivot34 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1RefreshLiks34 = New Xceed.Grid.DataCell()
        Me.cellColumnManagerRow1Name34 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1XlFile34 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1WSheet34 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1RefreshFunction34 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1RefreshAllPivot34 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1RefreshLiks34 = New Xceed.Grid.ColumnManagerCell()
        Me.colName30 = New Xceed.Grid.DataBoundColumn()
        Me.colXlFile30 = New Xceed.Grid.DataBoundColumn()
        Me.colWSheet30 = New Xceed.Grid.DataBoundColumn()
        Me.colRefreshFunction30 = New Xceed.Grid.DataBoundColumn()
        Me.colRefreshAllPivot30 = New Xceed.Grid.DataBoundColumn()
        Me.colRefreshLiks30 = New Xceed.Grid.DataBoundColumn()
        Me.celldataRowTemplate1Name33 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1XlFile33 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1WSheet33 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1RefreshFunction33 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1RefreshAllPivot33 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1RefreshLiks33 = New Xceed.Grid.DataCell()
        Me.cellColumnManagerRow1Name33 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1XlFile33 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1WSheet33 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1RefreshFunction33 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1RefreshAllPivot33 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1RefreshLiks33 = New Xceed.Grid.ColumnManagerCell()
        Me.colName29 = New Xceed.Grid.DataBoundColumn()
        Me.colXlFile29 = New Xceed.Grid.DataBoundColumn()
        Me.colWSheet29 = New Xceed.Grid.DataBoundColumn()
        Me.colRefreshFunction29 = New Xceed.Grid.DataBoundColumn()
        Me.colRefreshAllPivot29 = New Xceed.Grid.DataBoundColumn()
        Me.colRefreshLiks29 = New Xceed.Grid.DataBoundColumn()
        Me.celldataRowTemplate1Name32 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1XlFile32 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1WSheet32 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1RefreshFunction32 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1RefreshAllPivot32 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1RefreshLiks32 = New Xceed.Grid.DataCell()
        Me.cellColumnManagerRow1Name32 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1XlFile32 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1WSheet32 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1RefreshFunction32 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1RefreshAllPivot32 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1RefreshLiks32 = New Xceed.Grid.ColumnManagerCell()
        Me.colName28 = New Xceed.Grid.DataBoundColumn()
        Me.colXlFile28 = New Xceed.Grid.DataBoundColumn()
        Me.colWSheet28 = New Xceed.Grid.DataBoundColumn()
        Me.colRefreshFunction28 = New Xceed.Grid.DataBoundColumn()
        Me.colRefreshAllPivot28 = New Xceed.Grid.DataBoundColumn()
        Me.colRefreshLiks28 = New Xceed.Grid.DataBoundColumn()
        Me.celldataRowTemplate1Name31 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1XlFile31 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1WSheet31 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1RefreshFunction31 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1RefreshAllPivot31 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1RefreshLiks31 = New Xceed.Grid.DataCell()
        Me.cellColumnManagerRow1Name31 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1XlFile31 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1WSheet31 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1RefreshFunction31 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1RefreshAllPivot31 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1RefreshLiks31 = New Xceed.Grid.ColumnManagerCell()
        Me.colName27 = New Xceed.Grid.DataBoundColumn()
        Me.colXlFile27 = New Xceed.Grid.DataBoundColumn()
        Me.colWSheet27 = New Xceed.Grid.DataBoundColumn()
        Me.colRefreshFunction27 = New Xceed.Grid.DataBoundColumn()
        Me.colRefreshAllPivot27 = New Xceed.Grid.DataBoundColumn()
        Me.colRefreshLiks27 = New Xceed.Grid.DataBoundColumn()
        Me.celldataRowTemplate1Name30 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1XlFile30 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1WSheet30 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1RefreshFunction30 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1RefreshAllPivot30 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1RefreshLiks30 = New Xceed.Grid.DataCell()
        Me.cellColumnManagerRow1Name30 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1XlFile30 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1WSheet30 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1RefreshFunction30 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1RefreshAllPivot30 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1RefreshLiks30 = New Xceed.Grid.ColumnManagerCell()
        Me.colName26 = New Xceed.Grid.DataBoundColumn()
        Me.colXlFile26 = New Xceed.Grid.DataBoundColumn()
        Me.colWSheet26 = New Xceed.Grid.DataBoundColumn()
        Me.colRefreshFunction26 = New Xceed.Grid.DataBoundColumn()
        Me.colRefreshAllPivot26 = New Xceed.Grid.DataBoundColumn()
        Me.colRefreshLiks26 = New Xceed.Grid.DataBoundColumn()
        Me.celldataRowTemplate1Name29 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1XlFile29 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1WSheet29 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1RefreshFunction29 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1RefreshAllPivot29 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1RefreshLiks29 = New Xceed.Grid.DataCell()
        Me.cellColumnManagerRow1Name29 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1XlFile29 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1WSheet29 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1RefreshFunction29 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1RefreshAllPivot29 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1RefreshLiks29 = New Xceed.Grid.ColumnManagerCell()
        Me.colName25 = New Xceed.Grid.DataBoundColumn()
        Me.colXlFile25 = New Xceed.Grid.DataBoundColumn()
        Me.colWSheet25 = New Xceed.Grid.DataBoundColumn()
        Me.colRefreshFunction25 = New Xceed.Grid.DataBoundColumn()
        Me.colRefreshAllPivot25 = New Xceed.Grid.DataBoundColumn()
        Me.colRefreshLiks25 = New Xceed.Grid.DataBoundColumn()
        Me.celldataRowTemplate1Name28 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1XlFile28 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1WSheet28 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1RefreshFunction28 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1RefreshAllPivot28 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1RefreshLiks28 = New Xceed.Grid.DataCell()
        Me.cellColumnManagerRow1Name28 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1XlFile28 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1WSheet28 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1RefreshFunction28 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1RefreshAllPivot28 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1RefreshLiks28 = New Xceed.Grid.ColumnManagerCell()
        Me.colName24 = New Xceed.Grid.DataBoundColumn()
        Me.colXlFile24 = New Xceed.Grid.DataBoundColumn()
        Me.colWSheet24 = New Xceed.Grid.DataBoundColumn()
        Me.colRefreshFunction24 = New Xceed.Grid.DataBoundColumn()
        Me.colRefreshAllPivot24 = New Xceed.Grid.DataBoundColumn()
        Me.colRefreshLiks24 = New Xceed.Grid.DataBoundColumn()
        Me.celldataRowTemplate1Name27 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1XlFile27 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1WSheet27 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1RefreshFunction27 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1RefreshAllPivot27 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1RefreshLiks27 = New Xceed.Grid.DataCell()
        Me.cellColumnManagerRow1Name27 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1XlFile27 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1WSheet27 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1RefreshFunction27 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1RefreshAllPivot27 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1RefreshLiks27 = New Xceed.Grid.ColumnManagerCell()
        Me.colName23 = New Xceed.Grid.DataBoundColumn()
        Me.colXlFile23 = New Xceed.Grid.DataBoundColumn()
        Me.colWSheet23 = New Xceed.Grid.DataBoundColumn()
        Me.colRefreshFunction23 = New Xceed.Grid.DataBoundColumn()
        Me.colRefreshAllPivot23 = New Xceed.Grid.DataBoundColumn()
        Me.colRefreshLiks23 = New Xceed.Grid.DataBoundColumn()
        Me.celldataRowTemplate1Name26 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1XlFile26 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1WSheet26 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1RefreshFunction26 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1RefreshAllPivot26 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1RefreshLiks26 = New Xceed.Grid.DataCell()
        Me.cellColumnManagerRow1Name26 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1XlFile26 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1WSheet26 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1RefreshFunction26 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1RefreshAllPivot26 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1RefreshLiks26 = New Xceed.Grid.ColumnManagerCell()
        Me.colName22 = New Xceed.Grid.DataBoundColumn()
        Me.colXlFile22 = New Xceed.Grid.DataBoundColumn()
        Me.colWSheet22 = New Xceed.Grid.DataBoundColumn()
        Me.colRefreshFunction22 = New Xceed.Grid.DataBoundColumn()
        Me.colRefreshAllPivot22 = New Xceed.Grid.DataBoundColumn()
        Me.colRefreshLiks22 = New Xceed.Grid.DataBoundColumn()
        Me.celldataRowTemplate1Name25 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1XlFile25 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1WSheet25 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1RefreshFunction25 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1RefreshAllPivot25 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1RefreshLiks25 = New Xceed.Grid.DataCell()
        Me.cellColumnManagerRow1Name25 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1XlFile25 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1WSheet25 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1RefreshFunction25 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1RefreshAllPivot25 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1RefreshLiks25 = New Xceed.Grid.ColumnManagerCell()
        Me.colName21 = New Xceed.Grid.DataBoundColumn()
        Me.colXlFile21 = New Xceed.Grid.DataBoundColumn()
        Me.colWSheet21 = New Xceed.Grid.DataBoundColumn()
        Me.colRefreshFunction21 = New Xceed.Grid.DataBoundColumn()
        Me.colRefreshAllPivot21 = New Xceed.Grid.DataBoundColumn()
        Me.colRefreshLiks21 = New Xceed.Grid.DataBoundColumn()
        Me.celldataRowTemplate1Name24 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1XlFile24 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1WSheet24 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1RefreshFunction24 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1RefreshAllPivot24 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1RefreshLiks24 = New Xceed.Grid.DataCell()
        Me.cellColumnManagerRow1Name24 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1XlFile24 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1WSheet24 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1RefreshFunction24 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1RefreshAllPivot24 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1RefreshLiks24 = New Xceed.Grid.ColumnManagerCell()
        Me.colName20 = New Xceed.Grid.DataBoundColumn()
        Me.colXlFile20 = New Xceed.Grid.DataBoundColumn()
        Me.colWSheet20 = New Xceed.Grid.DataBoundColumn()
        Me.colRefreshFunction20 = New Xceed.Grid.DataBoundColumn()
        Me.colRefreshAllPivot20 = New Xceed.Grid.DataBoundColumn()
        Me.colRefreshLiks20 = New Xceed.Grid.DataBoundColumn()
        Me.celldataRowTemplate1Name23 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1XlFile23 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1WSheet23 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1RefreshFunction23 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1RefreshAllPivot23 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1RefreshLiks23 = New Xceed.Grid.DataCell()
        Me.cellColumnManagerRow1Name23 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1XlFile23 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1WSheet23 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1RefreshFunction23 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1RefreshAllPivot23 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1RefreshLiks23 = New Xceed.Grid.ColumnManagerCell()
        Me.colName19 = New Xceed.Grid.DataBoundColumn()
        Me.colXlFile19 = New Xceed.Grid.DataBoundColumn()
        Me.colWSheet19 = New Xceed.Grid.DataBoundColumn()
        Me.colRefreshFunction19 = New Xceed.Grid.DataBoundColumn()
        Me.colRefreshAllPivot19 = New Xceed.Grid.DataBoundColumn()
        Me.colRefreshLiks19 = New Xceed.Grid.DataBoundColumn()
        Me.celldataRowTemplate1Name22 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1XlFile22 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1WSheet22 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1RefreshFunction22 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1RefreshAllPivot22 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1RefreshLiks22 = New Xceed.Grid.DataCell()
        Me.cellColumnManagerRow1Name22 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1XlFile22 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1WSheet22 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1RefreshFunction22 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1RefreshAllPivot22 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1RefreshLiks22 = New Xceed.Grid.ColumnManagerCell()
        Me.colName18 = New Xceed.Grid.DataBoundColumn()
        Me.colXlFile18 = New Xceed.Grid.DataBoundColumn()
        Me.colWSheet18 = New Xceed.Grid.DataBoundColumn()
        Me.colRefreshFunction18 = New Xceed.Grid.DataBoundColumn()
        Me.colRefreshAllPivot18 = New Xceed.Grid.DataBoundColumn()
        Me.colRefreshLiks18 = New Xceed.Grid.DataBoundColumn()
        Me.celldataRowTemplate1Name21 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1XlFile21 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1WSheet21 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1RefreshFunction21 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1RefreshAllPivot21 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1RefreshLiks21 = New Xceed.Grid.DataCell()
        Me.cellColumnManagerRow1Name21 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1XlFile21 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1WSheet21 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1RefreshFunction21 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1RefreshAllPivot21 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1RefreshLiks21 = New Xceed.Grid.ColumnManagerCell()
        Me.colName17 = New Xceed.Grid.DataBoundColumn()
        Me.colXlFile17 = New Xceed.Grid.DataBoundColumn()
        Me.colWSheet17 = New Xceed.Grid.DataBoundColumn()
        Me.colRefreshFunction17 = New Xceed.Grid.DataBoundColumn()
        Me.colRefreshAllPivot17 = New Xceed.Grid.DataBoundColumn()
        Me.colRefreshLiks17 = New Xceed.Grid.DataBoundColumn()
        Me.celldataRowTemplate1Name20 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1XlFile20 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1WSheet20 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1RefreshFunction20 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1RefreshAllPivot20 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1RefreshLiks20 = New Xceed.Grid.DataCell()
        Me.cellColumnManagerRow1Name20 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1XlFile20 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1WSheet20 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1RefreshFunction20 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1RefreshAllPivot20 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1RefreshLiks20 = New Xceed.Grid.ColumnManagerCell()
        Me.colName16 = New Xceed.Grid.DataBoundColumn()
        Me.colXlFile16 = New Xceed.Grid.DataBoundColumn()
        Me.colWSheet16 = New Xceed.Grid.DataBoundColumn()
        Me.colRefreshFunction16 = New Xceed.Grid.DataBoundColumn()
        Me.colRefreshAllPivot16 = New Xceed.Grid.DataBoundColumn()
        Me.colRefreshLiks16 = New Xceed.Grid.DataBoundColumn()
        Me.celldataRowTemplate1Name18 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1XlFile18 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1WSheet18 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1RefreshFunction18 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1RefreshAllPivot18 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1RefreshLiks18 = New Xceed.Grid.DataCell()
        Me.cellColumnManagerRow1Name18 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1XlFile18 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1WSheet18 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1RefreshFunction18 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1RefreshAllPivot18 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1RefreshLiks18 = New Xceed.Grid.ColumnManagerCell()
        Me.colName15 = New Xceed.Grid.DataBoundColumn()
        Me.colXlFile15 = New Xceed.Grid.DataBoundColumn()
        Me.colWSheet15 = New Xceed.Grid.DataBoundColumn()
        Me.colRefreshFunction15 = New Xceed.Grid.DataBoundColumn()
        Me.colRefreshAllPivot15 = New Xceed.Grid.DataBoundColumn()
        Me.colRefreshLiks15 = New Xceed.Grid.DataBoundColumn()
        Me.celldataRowTemplate1Name17 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1XlFile17 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1WSheet17 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1RefreshFunction17 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1RefreshAllPivot17 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1RefreshLiks17 = New Xceed.Grid.DataCell()
        Me.cellColumnManagerRow1Name17 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1XlFile17 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1WSheet17 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1RefreshFunction17 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1RefreshAllPivot17 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1RefreshLiks17 = New Xceed.Grid.ColumnManagerCell()
        Me.colName14 = New Xceed.Grid.DataBoundColumn()
        Me.colXlFile14 = New Xceed.Grid.DataBoundColumn()
        Me.colWSheet14 = New Xceed.Grid.DataBoundColumn()
        Me.colRefreshFunction14 = New Xceed.Grid.DataBoundColumn()
        Me.colRefreshAllPivot14 = New Xceed.Grid.DataBoundColumn()
        Me.colRefreshLiks14 = New Xceed.Grid.DataBoundColumn()
        Me.celldataRowTemplate1Name16 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1XlFile16 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1WSheet16 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1RefreshFunction16 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1RefreshAllPivot16 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1RefreshLiks16 = New Xceed.Grid.DataCell()
        Me.cellColumnManagerRow1Name16 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1XlFile16 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1WSheet16 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1RefreshFunction16 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1RefreshAllPivot16 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1RefreshLiks16 = New Xceed.Grid.ColumnManagerCell()
        Me.colName13 = New Xceed.Grid.DataBoundColumn()
        Me.colXlFile13 = New Xceed.Grid.DataBoundColumn()
        Me.colWSheet13 = New Xceed.Grid.DataBoundColumn()
        Me.colRefreshFunction13 = New Xceed.Grid.DataBoundColumn()
        Me.colRefreshAllPivot13 = New Xceed.Grid.DataBoundColumn()
        Me.colRefreshLiks13 = New Xceed.Grid.DataBoundColumn()
        Me.celldataRowTemplate1Name15 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1XlFile15 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1WSheet15 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1RefreshFunction15 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1RefreshAllPivot15 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1RefreshLiks15 = New Xceed.Grid.DataCell()
        Me.cellColumnManagerRow1Name15 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1XlFile15 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1WSheet15 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1RefreshFunction15 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1RefreshAllPivot15 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1RefreshLiks15 = New Xceed.Grid.ColumnManagerCell()
        Me.colName12 = New Xceed.Grid.DataBoundColumn()
        Me.colXlFile12 = New Xceed.Grid.DataBoundColumn()
        Me.colWSheet12 = New Xceed.Grid.DataBoundColumn()
        Me.colRefreshFunction12 = New Xceed.Grid.DataBoundColumn()
        Me.colRefreshAllPivot12 = New Xceed.Grid.DataBoundColumn()
        Me.colRefreshLiks12 = New Xceed.Grid.DataBoundColumn()
        Me.celldataRowTemplate1Name12 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1XlFile12 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1WSheet12 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1RefreshFunction12 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1RefreshAllPivot12 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1RefreshLiks12 = New Xceed.Grid.DataCell()
        Me.cellColumnManagerRow1Name12 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1XlFile12 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1WSheet12 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1RefreshFunction12 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1RefreshAllPivot12 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1RefreshLiks12 = New Xceed.Grid.ColumnManagerCell()
        Me.colName11 = New Xceed.Grid.DataBoundColumn()
        Me.colXlFile11 = New Xceed.Grid.DataBoundColumn()
        Me.colWSheet11 = New Xceed.Grid.DataBoundColumn()
        Me.colRefreshFunction11 = New Xceed.Grid.DataBoundColumn()
        Me.colRefreshAllPivot11 = New Xceed.Grid.DataBoundColumn()
        Me.colRefreshLiks11 = New Xceed.Grid.DataBoundColumn()
        Me.celldataRowTemplate1Name11 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1XlFile11 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1WSheet11 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1RefreshFunction11 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1RefreshAllPivot11 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1RefreshLiks11 = New Xceed.Grid.DataCell()
        Me.cellColumnManagerRow1Name11 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1XlFile11 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1WSheet11 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1RefreshFunction11 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1RefreshAllPivot11 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1RefreshLiks11 = New Xceed.Grid.ColumnManagerCell()
        Me.colName10 = New Xceed.Grid.DataBoundColumn()
        Me.colXlFile10 = New Xceed.Grid.DataBoundColumn()
        Me.colWSheet10 = New Xceed.Grid.DataBoundColumn()
        Me.colRefreshFunction10 = New Xceed.Grid.DataBoundColumn()
        Me.colRefreshAllPivot10 = New Xceed.Grid.DataBoundColumn()
        Me.colRefreshLiks10 = New Xceed.Grid.DataBoundColumn()
        Me.celldataRowTemplate1Name10 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1XlFile10 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1WSheet10 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1RefreshFunction10 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1RefreshAllPivot10 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1RefreshLiks10 = New Xceed.Grid.DataCell()
        Me.cellColumnManagerRow1Name10 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1XlFile10 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1WSheet10 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1RefreshFunction10 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1RefreshAllPivot10 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1RefreshLiks10 = New Xceed.Grid.ColumnManagerCell()
        Me.colName9 = New Xceed.Grid.DataBoundColumn()
        Me.colXlFile9 = New Xceed.Grid.DataBoundColumn()
        Me.colWSheet9 = New Xceed.Grid.DataBoundColumn()
        Me.colRefreshFunction9 = New Xceed.Grid.DataBoundColumn()
        Me.colRefreshAllPivot9 = New Xceed.Grid.DataBoundColumn()
        Me.colRefreshLiks9 = New Xceed.Grid.DataBoundColumn()
        Me.celldataRowTemplate1Name9 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1XlFile9 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1WSheet9 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1RefreshFunction9 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1RefreshAllPivot9 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1RefreshLiks9 = New Xceed.Grid.DataCell()
        Me.cellColumnManagerRow1Name9 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1XlFile9 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1WSheet9 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1RefreshFunction9 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1RefreshAllPivot9 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1RefreshLiks9 = New Xceed.Grid.ColumnManagerCell()
        Me.colName8 = New Xceed.Grid.DataBoundColumn()
        Me.colXlFile8 = New Xceed.Grid.DataBoundColumn()
        Me.colWSheet8 = New Xceed.Grid.DataBoundColumn()
        Me.colRefreshFunction8 = New Xceed.Grid.DataBoundColumn()
        Me.colRefreshAllPivot8 = New Xceed.Grid.DataBoundColumn()
        Me.colRefreshLiks8 = New Xceed.Grid.DataBoundColumn()
        Me.celldataRowTemplate1Name8 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1XlFile8 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1WSheet8 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1RefreshFunction8 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1RefreshAllPivot8 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1RefreshLiks8 = New Xceed.Grid.DataCell()
        Me.cellColumnManagerRow1Name8 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1XlFile8 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1WSheet8 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1RefreshFunction8 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1RefreshAllPivot8 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1RefreshLiks8 = New Xceed.Grid.ColumnManagerCell()
        Me.colName7 = New Xceed.Grid.DataBoundColumn()
        Me.colXlFile7 = New Xceed.Grid.DataBoundColumn()
        Me.colWSheet7 = New Xceed.Grid.DataBoundColumn()
        Me.colRefreshFunction7 = New Xceed.Grid.DataBoundColumn()
        Me.colRefreshAllPivot7 = New Xceed.Grid.DataBoundColumn()
        Me.colRefreshLiks7 = New Xceed.Grid.DataBoundColumn()
        Me.celldataRowTemplate1Name7 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1XlFile7 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1WSheet7 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1RefreshFunction7 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1RefreshAllPivot7 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1RefreshLiks7 = New Xceed.Grid.DataCell()
        Me.cellColumnManagerRow1Name7 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1XlFile7 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1WSheet7 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1RefreshFunction7 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1RefreshAllPivot7 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1RefreshLiks7 = New Xceed.Grid.ColumnManagerCell()
        Me.colName6 = New Xceed.Grid.DataBoundColumn()
        Me.colXlFile6 = New Xceed.Grid.DataBoundColumn()
        Me.colWSheet6 = New Xceed.Grid.DataBoundColumn()
        Me.colRefreshFunction6 = New Xceed.Grid.DataBoundColumn()
        Me.colRefreshAllPivot6 = New Xceed.Grid.DataBoundColumn()
        Me.colRefreshLiks6 = New Xceed.Grid.DataBoundColumn()
        Me.celldataRowTemplate1Name6 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1XlFile6 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1WSheet6 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1RefreshFunction6 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1RefreshAllPivot6 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1RefreshLiks6 = New Xceed.Grid.DataCell()
        Me.cellColumnManagerRow1Name6 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1XlFile6 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1WSheet6 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1RefreshFunction6 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1RefreshAllPivot6 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1RefreshLiks6 = New Xceed.Grid.ColumnManagerCell()
        Me.colName5 = New Xceed.Grid.DataBoundColumn()
        Me.colXlFile5 = New Xceed.Grid.DataBoundColumn()
        Me.colWSheet5 = New Xceed.Grid.DataBoundColumn()
        Me.colRefreshFunction5 = New Xceed.Grid.DataBoundColumn()
        Me.colRefreshAllPivot5 = New Xceed.Grid.DataBoundColumn()
        Me.colRefreshLiks5 = New Xceed.Grid.DataBoundColumn()
        Me.celldataRowTemplate1Name5 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1XlFile5 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1WSheet5 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1RefreshFunction5 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1RefreshAllPivot5 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1RefreshLiks5 = New Xceed.Grid.DataCell()
        Me.cellColumnManagerRow1Name5 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1XlFile5 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1WSheet5 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1RefreshFunction5 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1RefreshAllPivot5 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1RefreshLiks5 = New Xceed.Grid.ColumnManagerCell()
        Me.colName4 = New Xceed.Grid.DataBoundColumn()
        Me.colXlFile4 = New Xceed.Grid.DataBoundColumn()
        Me.colWSheet4 = New Xceed.Grid.DataBoundColumn()
        Me.colRefreshFunction4 = New Xceed.Grid.DataBoundColumn()
        Me.colRefreshAllPivot4 = New Xceed.Grid.DataBoundColumn()
        Me.colRefreshLiks4 = New Xceed.Grid.DataBoundColumn()
        Me.celldataRowTemplate1Name4 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1XlFile4 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1WSheet4 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1RefreshFunction4 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1RefreshAllPivot4 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1RefreshLiks4 = New Xceed.Grid.DataCell()
        Me.cellColumnManagerRow1Name4 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1XlFile4 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1WSheet4 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1RefreshFunction4 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1RefreshAllPivot4 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1RefreshLiks4 = New Xceed.Grid.ColumnManagerCell()
        Me.colName3 = New Xceed.Grid.DataBoundColumn()
        Me.colXlFile3 = New Xceed.Grid.DataBoundColumn()
        Me.colWSheet3 = New Xceed.Grid.DataBoundColumn()
        Me.colRefreshFunction3 = New Xceed.Grid.DataBoundColumn()
        Me.colRefreshAllPivot3 = New Xceed.Grid.DataBoundColumn()
        Me.colRefreshLiks3 = New Xceed.Grid.DataBoundColumn()
        Me.celldataRowTemplate1Name3 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1XlFile3 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1WSheet3 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1RefreshFunction3 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1RefreshAllPivot3 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1RefreshLiks3 = New Xceed.Grid.DataCell()
        Me.cellColumnManagerRow1Name3 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1XlFile3 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1WSheet3 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1RefreshFunction3 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1RefreshAllPivot3 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1RefreshLiks3 = New Xceed.Grid.ColumnManagerCell()
        Me.colName2 = New Xceed.Grid.DataBoundColumn()
        Me.colXlFile2 = New Xceed.Grid.DataBoundColumn()
        Me.colWSheet2 = New Xceed.Grid.DataBoundColumn()
        Me.colRefreshFunction2 = New Xceed.Grid.DataBoundColumn()
        Me.colRefreshAllPivot2 = New Xceed.Grid.DataBoundColumn()
        Me.colRefreshLiks2 = New Xceed.Grid.DataBoundColumn()
        Me.celldataRowTemplate1Name2 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1XlFile2 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1WSheet2 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1RefreshFunction2 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1RefreshAllPivot2 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1RefreshLiks2 = New Xceed.Grid.DataCell()
        Me.cellColumnManagerRow1Name2 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1XlFile2 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1WSheet2 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1RefreshFunction2 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1RefreshAllPivot2 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1RefreshLiks2 = New Xceed.Grid.ColumnManagerCell()
        Me.colName1 = New Xceed.Grid.DataBoundColumn()
        Me.colXlFile1 = New Xceed.Grid.DataBoundColumn()
        Me.colWSheet1 = New Xceed.Grid.DataBoundColumn()
        Me.colRefreshFunction1 = New Xceed.Grid.DataBoundColumn()
        Me.colRefreshAllPivot1 = New Xceed.Grid.DataBoundColumn()
        Me.colRefreshLiks1 = New Xceed.Grid.DataBoundColumn()
        Me.celldataRowTemplate1Name1 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1XlFile1 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1WSheet1 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1RefreshFunction1 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1RefreshAllPivot1 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1RefreshLiks1 = New Xceed.Grid.DataCell()
        Me.cellColumnManagerRow1Name1 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1XlFile1 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1WSheet1 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1RefreshFunction1 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1RefreshAllPivot1 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1RefreshLiks1 = New Xceed.Grid.ColumnManagerCell()
        Me.colName = New Xceed.Grid.DataBoundColumn()
        Me.colXlFile = New Xceed.Grid.DataBoundColumn()
        Me.colWSheet = New Xceed.Grid.DataBoundColumn()
        Me.colRefreshFunction = New Xceed.Grid.DataBoundColumn()
        Me.colRefreshAllPivot = New Xceed.Grid.DataBoundColumn()
        Me.colRefreshLiks = New Xceed.Grid.DataBoundColumn()
        Me.celldataRowTemplate1Name = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1XlFile = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1WSheet = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1RefreshFunction = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1RefreshAllPivot = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1RefreshLiks = New Xceed.Grid.DataCell()
        Me.cellColumnManagerRow1Name = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1XlFile = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1WSheet = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1RefreshFunction = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1RefreshAllPivot = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1RefreshLiks = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1Orders = New Xceed.Grid.ColumnManagerCell()
        Me.LabelName = New System.Windows.Forms.Label()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.SmartExplorerTaskPane1 = New Xceed.SmartUI.Controls.ExplorerTaskPane.SmartExplorerTaskPane(Me.components)
        Me.Group1Name = New Xceed.SmartUI.Controls.ExplorerTaskPane.Group("Set Name")
        Me.CmbNames = New Xceed.SmartUI.Controls.ToolBar.ComboBoxTool()
        Me.TaskAddName = New Xceed.SmartUI.Controls.ExplorerTaskPane.Task("Add Name")
        Me.TaskCopySet = New Xceed.SmartUI.Controls.ExplorerTaskPane.Task("&Copy")
        Me.TaskDelete = New Xceed.SmartUI.Controls.ExplorerTaskPane.Task("Delete")
        Me.TaskRename = New Xceed.SmartUI.Controls.ExplorerTaskPane.Task("Rename")
        Me.GroupFile = New Xceed.SmartUI.Controls.ExplorerTaskPane.Group("File Details")
        Me.TaskAddFile = New Xceed.SmartUI.Controls.ExplorerTaskPane.Task("Add File")
        Me.TaskDeleteRows = New Xceed.SmartUI.Controls.ExplorerTaskPane.Task("Delete Rows")
        Me.Group1 = New Xceed.SmartUI.Controls.ExplorerTaskPane.Group("Common")
        Me.TaskSave = New Xceed.SmartUI.Controls.ExplorerTaskPane.Task("Save")
        Me.TaskClose = New Xceed.SmartUI.Controls.ExplorerTaskPane.Task("Close")
        Me.grpOptions = New Xceed.SmartUI.Controls.ExplorerTaskPane.Group("Options")
        Me.IsAdvancedGUIcheckItem = New Xceed.SmartUI.Controls.CheckedListBox.CheckedListBoxItem("Advanced GUI")
        Me.CmbListCubeSetings = New Xceed.SmartUI.Controls.ToolBar.ComboBoxTool("List")
        Me.ComboBoxTool1 = New Xceed.SmartUI.Controls.ToolBar.ComboBoxTool("List")
        Me.IsRefreshSQLcheckItem = New Xceed.SmartUI.Controls.CheckedListBox.CheckedListBoxItem("Refresh SQL")
        Me.IsSafeRefreshcheckItem = New Xceed.SmartUI.Controls.CheckedListBox.CheckedListBoxItem("Safe Refresh large file")
        Me.Task4 = New Xceed.SmartUI.Controls.ExplorerTaskPane.Task("Task4")
        Me.cellColumnManagerRow1Name13 = New Xceed.Grid.ColumnManagerCell()
        Me.celldataRowTemplate1Name13 = New Xceed.Grid.DataCell()
        Me.cellColumnManagerRow1XlFile13 = New Xceed.Grid.ColumnManagerCell()
        Me.celldataRowTemplate1XlFile13 = New Xceed.Grid.DataCell()
        Me.cellColumnManagerRow1WSheet13 = New Xceed.Grid.ColumnManagerCell()
        Me.celldataRowTemplate1WSheet13 = New Xceed.Grid.DataCell()
        Me.cellColumnManagerRow1RefreshFunction13 = New Xceed.Grid.ColumnManagerCell()
        Me.celldataRowTemplate1RefreshFunction13 = New Xceed.Grid.DataCell()
        Me.cellColumnManagerRow1RefreshAllPivot13 = New Xceed.Grid.ColumnManagerCell()
        Me.celldataRowTemplate1RefreshAllPivot13 = New Xceed.Grid.DataCell()
        Me.cellColumnManagerRow1RefreshLiks13 = New Xceed.Grid.ColumnManagerCell()
        Me.celldataRowTemplate1RefreshLiks13 = New Xceed.Grid.DataCell()
        Me.cellColumnManagerRow1Name14 = New Xceed.Grid.ColumnManagerCell()
        Me.celldataRowTemplate1Name14 = New Xceed.Grid.DataCell()
        Me.cellColumnManagerRow1XlFile14 = New Xceed.Grid.ColumnManagerCell()
        Me.celldataRowTemplate1XlFile14 = New Xceed.Grid.DataCell()
        Me.cellColumnManagerRow1WSheet14 = New Xceed.Grid.ColumnManagerCell()
        Me.celldataRowTemplate1WSheet14 = New Xceed.Grid.DataCell()
        Me.cellColumnManagerRow1RefreshFunction14 = New Xceed.Grid.ColumnManagerCell()
        Me.celldataRowTemplate1RefreshFunction14 = New Xceed.Grid.DataCell()
        Me.cellColumnManagerRow1RefreshAllPivot14 = New Xceed.Grid.ColumnManagerCell()
        Me.celldataRowTemplate1RefreshAllPivot14 = New Xceed.Grid.DataCell()
        Me.cellColumnManagerRow1RefreshLiks14 = New Xceed.Grid.ColumnManagerCell()
        Me.celldataRowTemplate1RefreshLiks14 = New Xceed.Grid.DataCell()
        Me.cellColumnManagerRow1Name19 = New Xceed.Grid.ColumnManagerCell()
        Me.celldataRowTemplate1Name19 = New Xceed.Grid.DataCell()
        Me.cellColumnManagerRow1XlFile19 = New Xceed.Grid.ColumnManagerCell()
        Me.celldataRowTemplate1XlFile19 = New Xceed.Grid.DataCell()
        Me.cellColumnManagerRow1WSheet19 = New Xceed.Grid.ColumnManagerCell()
        Me.celldataRowTemplate1WSheet19 = New Xceed.Grid.DataCell()
        Me.cellColumnManagerRow1RefreshFunction19 = New Xceed.Grid.ColumnManagerCell()
        Me.celldataRowTemplate1RefreshFunction19 = New Xceed.Grid.DataCell()
        Me.cellColumnManagerRow1RefreshAllPivot19 = New Xceed.Grid.ColumnManagerCell()
        Me.celldataRowTemplate1RefreshAllPivot19 = New Xceed.Grid.DataCell()
        Me.cellColumnManagerRow1RefreshLiks19 = New Xceed.Grid.ColumnManagerCell()
        Me.celldataRowTemplate1RefreshLiks19 = New Xceed.Grid.DataCell()
        Me.TskAddNew = New Xceed.SmartUI.Controls.ExplorerTaskPane.Task("Add New Set")
        Me.GridFileName = New Xceed.Grid.GridControl()
        Me.dataRowTemplate1 = New Xceed.Grid.DataRow()
        Me.dataRowStyle1 = New Xceed.Grid.VisualGridElementStyle()
        Me.dataRowStyle2 = New Xceed.Grid.VisualGridElementStyle()
        Me.dataRowCountRow = New Xceed.Grid.TextRow()
        Me.ColumnManagerRow1 = New Xceed.Grid.ColumnManagerRow()
        Me.colName59 = New Xceed.Grid.DataBoundColumn()
        Me.colXlFile59 = New Xceed.Grid.DataBoundColumn()
        Me.colWSheet59 = New Xceed.Grid.DataBoundColumn()
        Me.colRefreshFunction59 = New Xceed.Grid.DataBoundColumn()
        Me.colRefreshAllPivot59 = New Xceed.Grid.DataBoundColumn()
        Me.colRefreshLiks59 = New Xceed.Grid.DataBoundColumn()
        Me.celldataRowTemplate1Name62 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1XlFile62 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1WSheet62 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1RefreshFunction62 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1RefreshAllPivot62 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1RefreshLiks62 = New Xceed.Grid.DataCell()
        Me.cellColumnManagerRow1Name62 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1XlFile62 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1WSheet62 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1RefreshFunction62 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1RefreshAllPivot62 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1RefreshLiks62 = New Xceed.Grid.ColumnManagerCell()
        Me.colName58 = New Xceed.Grid.DataBoundColumn()
        Me.colXlFile58 = New Xceed.Grid.DataBoundColumn()
        Me.colWSheet58 = New Xceed.Grid.DataBoundColumn()
        Me.colRefreshFunction58 = New Xceed.Grid.DataBoundColumn()
        Me.colRefreshAllPivot58 = New Xceed.Grid.DataBoundColumn()
        Me.colRefreshLiks58 = New Xceed.Grid.DataBoundColumn()
        Me.celldataRowTemplate1Name61 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1XlFile61 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1WSheet61 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1RefreshFunction61 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1RefreshAllPivot61 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1RefreshLiks61 = New Xceed.Grid.DataCell()
        Me.cellColumnManagerRow1Name61 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1XlFile61 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1WSheet61 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1RefreshFunction61 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1RefreshAllPivot61 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1RefreshLiks61 = New Xceed.Grid.ColumnManagerCell()
        Me.colName57 = New Xceed.Grid.DataBoundColumn()
        Me.colXlFile57 = New Xceed.Grid.DataBoundColumn()
        Me.colWSheet57 = New Xceed.Grid.DataBoundColumn()
        Me.colRefreshFunction57 = New Xceed.Grid.DataBoundColumn()
        Me.colRefreshAllPivot57 = New Xceed.Grid.DataBoundColumn()
        Me.colRefreshLiks57 = New Xceed.Grid.DataBoundColumn()
        Me.celldataRowTemplate1Name60 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1XlFile60 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1WSheet60 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1RefreshFunction60 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1RefreshAllPivot60 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1RefreshLiks60 = New Xceed.Grid.DataCell()
        Me.cellColumnManagerRow1Name60 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1XlFile60 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1WSheet60 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1RefreshFunction60 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1RefreshAllPivot60 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1RefreshLiks60 = New Xceed.Grid.ColumnManagerCell()
        Me.colName56 = New Xceed.Grid.DataBoundColumn()
        Me.colXlFile56 = New Xceed.Grid.DataBoundColumn()
        Me.colWSheet56 = New Xceed.Grid.DataBoundColumn()
        Me.colRefreshFunction56 = New Xceed.Grid.DataBoundColumn()
        Me.colRefreshAllPivot56 = New Xceed.Grid.DataBoundColumn()
        Me.colRefreshLiks56 = New Xceed.Grid.DataBoundColumn()
        Me.celldataRowTemplate1Name59 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1XlFile59 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1WSheet59 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1RefreshFunction59 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1RefreshAllPivot59 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1RefreshLiks59 = New Xceed.Grid.DataCell()
        Me.cellColumnManagerRow1Name59 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1XlFile59 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1WSheet59 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1RefreshFunction59 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1RefreshAllPivot59 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1RefreshLiks59 = New Xceed.Grid.ColumnManagerCell()
        Me.colName55 = New Xceed.Grid.DataBoundColumn()
        Me.colXlFile55 = New Xceed.Grid.DataBoundColumn()
        Me.colWSheet55 = New Xceed.Grid.DataBoundColumn()
        Me.colRefreshFunction55 = New Xceed.Grid.DataBoundColumn()
        Me.colRefreshAllPivot55 = New Xceed.Grid.DataBoundColumn()
        Me.colRefreshLiks55 = New Xceed.Grid.DataBoundColumn()
        Me.celldataRowTemplate1Name58 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1XlFile58 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1WSheet58 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1RefreshFunction58 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1RefreshAllPivot58 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1RefreshLiks58 = New Xceed.Grid.DataCell()
        Me.cellColumnManagerRow1Name58 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1XlFile58 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1WSheet58 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1RefreshFunction58 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1RefreshAllPivot58 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1RefreshLiks58 = New Xceed.Grid.ColumnManagerCell()
        Me.colName54 = New Xceed.Grid.DataBoundColumn()
        Me.colXlFile54 = New Xceed.Grid.DataBoundColumn()
        Me.colWSheet54 = New Xceed.Grid.DataBoundColumn()
        Me.colRefreshFunction54 = New Xceed.Grid.DataBoundColumn()
        Me.colRefreshAllPivot54 = New Xceed.Grid.DataBoundColumn()
        Me.colRefreshLiks54 = New Xceed.Grid.DataBoundColumn()
        Me.celldataRowTemplate1Name57 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1XlFile57 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1WSheet57 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1RefreshFunction57 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1RefreshAllPivot57 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1RefreshLiks57 = New Xceed.Grid.DataCell()
        Me.cellColumnManagerRow1Name57 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1XlFile57 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1WSheet57 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1RefreshFunction57 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1RefreshAllPivot57 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1RefreshLiks57 = New Xceed.Grid.ColumnManagerCell()
        Me.colName53 = New Xceed.Grid.DataBoundColumn()
        Me.colXlFile53 = New Xceed.Grid.DataBoundColumn()
        Me.colWSheet53 = New Xceed.Grid.DataBoundColumn()
        Me.colRefreshFunction53 = New Xceed.Grid.DataBoundColumn()
        Me.colRefreshAllPivot53 = New Xceed.Grid.DataBoundColumn()
        Me.colRefreshLiks53 = New Xceed.Grid.DataBoundColumn()
        Me.celldataRowTemplate1Name56 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1XlFile56 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1WSheet56 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1RefreshFunction56 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1RefreshAllPivot56 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1RefreshLiks56 = New Xceed.Grid.DataCell()
        Me.cellColumnManagerRow1Name56 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1XlFile56 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1WSheet56 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1RefreshFunction56 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1RefreshAllPivot56 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1RefreshLiks56 = New Xceed.Grid.ColumnManagerCell()
        Me.colName52 = New Xceed.Grid.DataBoundColumn()
        Me.colXlFile52 = New Xceed.Grid.DataBoundColumn()
        Me.colWSheet52 = New Xceed.Grid.DataBoundColumn()
        Me.colRefreshFunction52 = New Xceed.Grid.DataBoundColumn()
        Me.colRefreshAllPivot52 = New Xceed.Grid.DataBoundColumn()
        Me.colRefreshLiks52 = New Xceed.Grid.DataBoundColumn()
        Me.celldataRowTemplate1Name55 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1XlFile55 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1WSheet55 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1RefreshFunction55 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1RefreshAllPivot55 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1RefreshLiks55 = New Xceed.Grid.DataCell()
        Me.cellColumnManagerRow1Name55 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1XlFile55 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1WSheet55 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1RefreshFunction55 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1RefreshAllPivot55 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1RefreshLiks55 = New Xceed.Grid.ColumnManagerCell()
        Me.colName51 = New Xceed.Grid.DataBoundColumn()
        Me.colXlFile51 = New Xceed.Grid.DataBoundColumn()
        Me.colWSheet51 = New Xceed.Grid.DataBoundColumn()
        Me.colRefreshFunction51 = New Xceed.Grid.DataBoundColumn()
        Me.colRefreshAllPivot51 = New Xceed.Grid.DataBoundColumn()
        Me.colRefreshLiks51 = New Xceed.Grid.DataBoundColumn()
        Me.celldataRowTemplate1Name54 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1XlFile54 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1WSheet54 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1RefreshFunction54 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1RefreshAllPivot54 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1RefreshLiks54 = New Xceed.Grid.DataCell()
        Me.cellColumnManagerRow1Name54 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1XlFile54 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1WSheet54 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1RefreshFunction54 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1RefreshAllPivot54 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1RefreshLiks54 = New Xceed.Grid.ColumnManagerCell()
        Me.colName50 = New Xceed.Grid.DataBoundColumn()
        Me.colXlFile50 = New Xceed.Grid.DataBoundColumn()
        Me.colWSheet50 = New Xceed.Grid.DataBoundColumn()
        Me.colRefreshFunction50 = New Xceed.Grid.DataBoundColumn()
        Me.colRefreshAllPivot50 = New Xceed.Grid.DataBoundColumn()
        Me.colRefreshLiks50 = New Xceed.Grid.DataBoundColumn()
        Me.celldataRowTemplate1Name53 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1XlFile53 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1WSheet53 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1RefreshFunction53 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1RefreshAllPivot53 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1RefreshLiks53 = New Xceed.Grid.DataCell()
        Me.cellColumnManagerRow1Name53 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1XlFile53 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1WSheet53 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1RefreshFunction53 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1RefreshAllPivot53 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1RefreshLiks53 = New Xceed.Grid.ColumnManagerCell()
        Me.colName49 = New Xceed.Grid.DataBoundColumn()
        Me.colXlFile49 = New Xceed.Grid.DataBoundColumn()
        Me.colWSheet49 = New Xceed.Grid.DataBoundColumn()
        Me.colRefreshFunction49 = New Xceed.Grid.DataBoundColumn()
        Me.colRefreshAllPivot49 = New Xceed.Grid.DataBoundColumn()
        Me.colRefreshLiks49 = New Xceed.Grid.DataBoundColumn()
        Me.celldataRowTemplate1Name52 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1XlFile52 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1WSheet52 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1RefreshFunction52 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1RefreshAllPivot52 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1RefreshLiks52 = New Xceed.Grid.DataCell()
        Me.cellColumnManagerRow1Name52 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1XlFile52 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1WSheet52 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1RefreshFunction52 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1RefreshAllPivot52 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1RefreshLiks52 = New Xceed.Grid.ColumnManagerCell()
        Me.colName48 = New Xceed.Grid.DataBoundColumn()
        Me.colXlFile48 = New Xceed.Grid.DataBoundColumn()
        Me.colWSheet48 = New Xceed.Grid.DataBoundColumn()
        Me.colRefreshFunction48 = New Xceed.Grid.DataBoundColumn()
        Me.colRefreshAllPivot48 = New Xceed.Grid.DataBoundColumn()
        Me.colRefreshLiks48 = New Xceed.Grid.DataBoundColumn()
        Me.celldataRowTemplate1Name51 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1XlFile51 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1WSheet51 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1RefreshFunction51 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1RefreshAllPivot51 = New Xceed.Grid.DataCell()
        Me.celldataRowTemplate1RefreshLiks51 = New Xceed.Grid.DataCell()
        Me.cellColumnManagerRow1Name51 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1XlFile51 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1WSheet51 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1RefreshFunction51 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1RefreshAllPivot51 = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1RefreshLiks51 = New Xceed.Grid.ColumnManagerCell()
        Me.IsRefreshSQLcheckItem = New Xceed.SmartUI.Controls.CheckedListBox.CheckedListBoxItem("Refresh SQL")
        CType(Me.SmartExplorerTaskPane1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridFileName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dataRowTemplate1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ColumnManagerRow1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'colName47
        '
        Me.colName47.Title = "Name"
        Me.colName47.VisibleIndex = 0
        '
        'colXlFile47
        '
        Me.colXlFile47.Title = "XlFile"
        Me.colXlFile47.VisibleIndex = 1
        '
        'colWSheet47
        '
        Me.colWSheet47.Title = "WSheet"
        Me.colWSheet47.VisibleIndex = 2
        '
        'colRefreshFunction47
        '
        Me.colRefreshFunction47.Title = "RefreshFunction"
        Me.colRefreshFunction47.VisibleIndex = 3
        '
        'colRefreshAllPivot47
        '
        Me.colRefreshAllPivot47.Title = "RefreshAllPivot"
        Me.colRefreshAllPivot47.VisibleIndex = 4
        '
        'colRefreshLiks47
        '
        Me.colRefreshLiks47.Title = "RefreshLiks"
        Me.colRefreshLiks47.VisibleIndex = 5
        '
        'colName46
        '
        Me.colName46.Title = "Name"
        Me.colName46.VisibleIndex = 0
        '
        'colXlFile46
        '
        Me.colXlFile46.Title = "XlFile"
        Me.colXlFile46.VisibleIndex = 1
        '
        'colWSheet46
        '
        Me.colWSheet46.Title = "WSheet"
        Me.colWSheet46.VisibleIndex = 2
        '
        'colRefreshFunction46
        '
        Me.colRefreshFunction46.Title = "RefreshFunction"
        Me.colRefreshFunction46.VisibleIndex = 3
        '
        'colRefreshAllPivot46
        '
        Me.colRefreshAllPivot46.Title = "RefreshAllPivot"
        Me.colRefreshAllPivot46.VisibleIndex = 4
        '
        'colRefreshLiks46
        '
        Me.colRefreshLiks46.Title = "RefreshLiks"
        Me.colRefreshLiks46.VisibleIndex = 5
        '
        'colName45
        '
        Me.colName45.Title = "Name"
        Me.colName45.VisibleIndex = 0
        '
        'colXlFile45
        '
        Me.colXlFile45.Title = "XlFile"
        Me.colXlFile45.VisibleIndex = 1
        '
        'colWSheet45
        '
        Me.colWSheet45.Title = "WSheet"
        Me.colWSheet45.VisibleIndex = 2
        '
        'colRefreshFunction45
        '
        Me.colRefreshFunction45.Title = "RefreshFunction"
        Me.colRefreshFunction45.VisibleIndex = 3
        '
        'colRefreshAllPivot45
        '
        Me.colRefreshAllPivot45.Title = "RefreshAllPivot"
        Me.colRefreshAllPivot45.VisibleIndex = 4
        '
        'colRefreshLiks45
        '
        Me.colRefreshLiks45.Title = "RefreshLiks"
        Me.colRefreshLiks45.VisibleIndex = 5
        '
        'colName44
        '
        Me.colName44.Title = "Name"
        Me.colName44.VisibleIndex = 0
        '
        'colXlFile44
        '
        Me.colXlFile44.Title = "XlFile"
        Me.colXlFile44.VisibleIndex = 1
        '
        'colWSheet44
        '
        Me.colWSheet44.Title = "WSheet"
        Me.colWSheet44.VisibleIndex = 2
        '
        'colRefreshFunction44
        '
        Me.colRefreshFunction44.Title = "RefreshFunction"
        Me.colRefreshFunction44.VisibleIndex = 3
        '
        'colRefreshAllPivot44
        '
        Me.colRefreshAllPivot44.Title = "RefreshAllPivot"
        Me.colRefreshAllPivot44.VisibleIndex = 4
        '
        'colRefreshLiks44
        '
        Me.colRefreshLiks44.Title = "RefreshLiks"
        Me.colRefreshLiks44.VisibleIndex = 5
        '
        'colName43
        '
        Me.colName43.Title = "Name"
        Me.colName43.VisibleIndex = 0
        '
        'colXlFile43
        '
        Me.colXlFile43.Title = "XlFile"
        Me.colXlFile43.VisibleIndex = 1
        '
        'colWSheet43
        '
        Me.colWSheet43.Title = "WSheet"
        Me.colWSheet43.VisibleIndex = 2
        '
        'colRefreshFunction43
        '
        Me.colRefreshFunction43.Title = "RefreshFunction"
        Me.colRefreshFunction43.VisibleIndex = 3
        '
        'colRefreshAllPivot43
        '
        Me.colRefreshAllPivot43.Title = "RefreshAllPivot"
        Me.colRefreshAllPivot43.VisibleIndex = 4
        '
        'colRefreshLiks43
        '
        Me.colRefreshLiks43.Title = "RefreshLiks"
        Me.colRefreshLiks43.VisibleIndex = 5
        '
        'colName42
        '
        Me.colName42.Title = "Name"
        Me.colName42.VisibleIndex = 0
        '
        'colXlFile42
        '
        Me.colXlFile42.Title = "XlFile"
        Me.colXlFile42.VisibleIndex = 1
        '
        'colWSheet42
        '
        Me.colWSheet42.Title = "WSheet"
        Me.colWSheet42.VisibleIndex = 2
        '
        'colRefreshFunction42
        '
        Me.colRefreshFunction42.Title = "RefreshFunction"
        Me.colRefreshFunction42.VisibleIndex = 3
        '
        'colRefreshAllPivot42
        '
        Me.colRefreshAllPivot42.Title = "RefreshAllPivot"
        Me.colRefreshAllPivot42.VisibleIndex = 4
        '
        'colRefreshLiks42
        '
        Me.colRefreshLiks42.Title = "RefreshLiks"
        Me.colRefreshLiks42.VisibleIndex = 5
        '
        'colName41
        '
        Me.colName41.Title = "Name"
        Me.colName41.VisibleIndex = 0
        '
        'colXlFile41
        '
        Me.colXlFile41.Title = "XlFile"
        Me.colXlFile41.VisibleIndex = 1
        '
        'colWSheet41
        '
        Me.colWSheet41.Title = "WSheet"
        Me.colWSheet41.VisibleIndex = 2
        '
        'colRefreshFunction41
        '
        Me.colRefreshFunction41.Title = "RefreshFunction"
        Me.colRefreshFunction41.VisibleIndex = 3
        '
        'colRefreshAllPivot41
        '
        Me.colRefreshAllPivot41.Title = "RefreshAllPivot"
        Me.colRefreshAllPivot41.VisibleIndex = 4
        '
        'colRefreshLiks41
        '
        Me.colRefreshLiks41.Title = "RefreshLiks"
        Me.colRefreshLiks41.VisibleIndex = 5
        '
        'colName40
        '
        Me.colName40.Title = "Name"
        Me.colName40.VisibleIndex = 0
        '
        'colXlFile40
        '
        Me.colXlFile40.Title = "XlFile"
        Me.colXlFile40.VisibleIndex = 1
        '
        'colWSheet40
        '
        Me.colWSheet40.Title = "WSheet"
        Me.colWSheet40.VisibleIndex = 2
        '
        'colRefreshFunction40
        '
        Me.colRefreshFunction40.Title = "RefreshFunction"
        Me.colRefreshFunction40.VisibleIndex = 3
        '
        'colRefreshAllPivot40
        '
        Me.colRefreshAllPivot40.Title = "RefreshAllPivot"
        Me.colRefreshAllPivot40.VisibleIndex = 4
        '
        'colRefreshLiks40
        '
        Me.colRefreshLiks40.Title = "RefreshLiks"
        Me.colRefreshLiks40.VisibleIndex = 5
        '
        'colName39
        '
        Me.colName39.Title = "Name"
        Me.colName39.VisibleIndex = 0
        '
        'colXlFile39
        '
        Me.colXlFile39.Title = "XlFile"
        Me.colXlFile39.VisibleIndex = 1
        '
        'colWSheet39
        '
        Me.colWSheet39.Title = "WSheet"
        Me.colWSheet39.VisibleIndex = 2
        '
        'colRefreshFunction39
        '
        Me.colRefreshFunction39.Title = "RefreshFunction"
        Me.colRefreshFunction39.VisibleIndex = 3
        '
        'colRefreshAllPivot39
        '
        Me.colRefreshAllPivot39.Title = "RefreshAllPivot"
        Me.colRefreshAllPivot39.VisibleIndex = 4
        '
        'colRefreshLiks39
        '
        Me.colRefreshLiks39.Title = "RefreshLiks"
        Me.colRefreshLiks39.VisibleIndex = 5
        '
        'colName38
        '
        Me.colName38.Title = "Name"
        Me.colName38.VisibleIndex = 0
        '
        'colXlFile38
        '
        Me.colXlFile38.Title = "XlFile"
        Me.colXlFile38.VisibleIndex = 1
        '
        'colWSheet38
        '
        Me.colWSheet38.Title = "WSheet"
        Me.colWSheet38.VisibleIndex = 2
        '
        'colRefreshFunction38
        '
        Me.colRefreshFunction38.Title = "RefreshFunction"
        Me.colRefreshFunction38.VisibleIndex = 3
        '
        'colRefreshAllPivot38
        '
        Me.colRefreshAllPivot38.Title = "RefreshAllPivot"
        Me.colRefreshAllPivot38.VisibleIndex = 4
        '
        'colRefreshLiks38
        '
        Me.colRefreshLiks38.Title = "RefreshLiks"
        Me.colRefreshLiks38.VisibleIndex = 5
        '
        'colName37
        '
        Me.colName37.Title = "Name"
        Me.colName37.VisibleIndex = 0
        '
        'colXlFile37
        '
        Me.colXlFile37.Title = "XlFile"
        Me.colXlFile37.VisibleIndex = 1
        '
        'colWSheet37
        '
        Me.colWSheet37.Title = "WSheet"
        Me.colWSheet37.VisibleIndex = 2
        '
        'colRefreshFunction37
        '
        Me.colRefreshFunction37.Title = "RefreshFunction"
        Me.colRefreshFunction37.VisibleIndex = 3
        '
        'colRefreshAllPivot37
        '
        Me.colRefreshAllPivot37.Title = "RefreshAllPivot"
        Me.colRefreshAllPivot37.VisibleIndex = 4
        '
        'colRefreshLiks37
        '
        Me.colRefreshLiks37.Title = "RefreshLiks"
        Me.colRefreshLiks37.VisibleIndex = 5
        '
        'colName36
        '
        Me.colName36.Title = "Name"
        Me.colName36.VisibleIndex = 0
        '
        'colXlFile36
        '
        Me.colXlFile36.Title = "XlFile"
        Me.colXlFile36.VisibleIndex = 1
        '
        'colWSheet36
        '
        Me.colWSheet36.Title = "WSheet"
        Me.colWSheet36.VisibleIndex = 2
        '
        'colRefreshFunction36
        '
        Me.colRefreshFunction36.Title = "RefreshFunction"
        Me.colRefreshFunction36.VisibleIndex = 3
        '
        'colRefreshAllPivot36
        '
        Me.colRefreshAllPivot36.Title = "RefreshAllPivot"
        Me.colRefreshAllPivot36.VisibleIndex = 4
        '
        'colRefreshLiks36
        '
        Me.colRefreshLiks36.Title = "RefreshLiks"
        Me.colRefreshLiks36.VisibleIndex = 5
        '
        'colName35
        '
        Me.colName35.Title = "Name"
        Me.colName35.VisibleIndex = 0
        '
        'colXlFile35
        '
        Me.colXlFile35.Title = "XlFile"
        Me.colXlFile35.VisibleIndex = 1
        '
        'colWSheet35
        '
        Me.colWSheet35.Title = "WSheet"
        Me.colWSheet35.VisibleIndex = 2
        '
        'colRefreshFunction35
        '
        Me.colRefreshFunction35.Title = "RefreshFunction"
        Me.colRefreshFunction35.VisibleIndex = 3
        '
        'colRefreshAllPivot35
        '
        Me.colRefreshAllPivot35.Title = "RefreshAllPivot"
        Me.colRefreshAllPivot35.VisibleIndex = 4
        '
        'colRefreshLiks35
        '
        Me.colRefreshLiks35.Title = "RefreshLiks"
        Me.colRefreshLiks35.VisibleIndex = 5
        '
        'colName34
        '
        Me.colName34.Title = "Name"
        Me.colName34.VisibleIndex = 0
        '
        'colXlFile34
        '
        Me.colXlFile34.Title = "XlFile"
        Me.colXlFile34.VisibleIndex = 1
        '
        'colWSheet34
        '
        Me.colWSheet34.Title = "WSheet"
        Me.colWSheet34.VisibleIndex = 2
        '
        'colRefreshFunction34
        '
        Me.colRefreshFunction34.Title = "RefreshFunction"
        Me.colRefreshFunction34.VisibleIndex = 3
        '
        'colRefreshAllPivot34
        '
        Me.colRefreshAllPivot34.Title = "RefreshAllPivot"
        Me.colRefreshAllPivot34.VisibleIndex = 4
        '
        'colRefreshLiks34
        '
        Me.colRefreshLiks34.Title = "RefreshLiks"
        Me.colRefreshLiks34.VisibleIndex = 5
        '
        'colName33
        '
        Me.colName33.Title = "Name"
        Me.colName33.VisibleIndex = 0
        '
        'colXlFile33
        '
        Me.colXlFile33.Title = "XlFile"
        Me.colXlFile33.VisibleIndex = 1
        '
        'colWSheet33
        '
        Me.colWSheet33.Title = "WSheet"
        Me.colWSheet33.VisibleIndex = 2
        '
        'colRefreshFunction33
        '
        Me.colRefreshFunction33.Title = "RefreshFunction"
        Me.colRefreshFunction33.VisibleIndex = 3
        '
        'colRefreshAllPivot33
        '
        Me.colRefreshAllPivot33.Title = "RefreshAllPivot"
        Me.colRefreshAllPivot33.VisibleIndex = 4
        '
        'colRefreshLiks33
        '
        Me.colRefreshLiks33.Title = "RefreshLiks"
        Me.colRefreshLiks33.VisibleIndex = 5
        '
        'colName32
        '
        Me.colName32.Title = "Name"
        Me.colName32.VisibleIndex = 0
        '
        'colXlFile32
        '
        Me.colXlFile32.Title = "XlFile"
        Me.colXlFile32.VisibleIndex = 1
        '
        'colWSheet32
        '
        Me.colWSheet32.Title = "WSheet"
        Me.colWSheet32.VisibleIndex = 2
        '
        'colRefreshFunction32
        '
        Me.colRefreshFunction32.Title = "RefreshFunction"
        Me.colRefreshFunction32.VisibleIndex = 3
        '
        'colRefreshAllPivot32
        '
        Me.colRefreshAllPivot32.Title = "RefreshAllPivot"
        Me.colRefreshAllPivot32.VisibleIndex = 4
        '
        'colRefreshLiks32
        '
        Me.colRefreshLiks32.Title = "RefreshLiks"
        Me.colRefreshLiks32.VisibleIndex = 5
        '
        'colName31
        '
        Me.colName31.Title = "Name"
        Me.colName31.VisibleIndex = 0
        '
        'colXlFile31
        '
        Me.colXlFile31.Title = "XlFile"
        Me.colXlFile31.VisibleIndex = 1
        '
        'colWSheet31
        '
        Me.colWSheet31.Title = "WSheet"
        Me.colWSheet31.VisibleIndex = 2
        '
        'colRefreshFunction31
        '
        Me.colRefreshFunction31.Title = "RefreshFunction"
        Me.colRefreshFunction31.VisibleIndex = 3
        '
        'colRefreshAllPivot31
        '
        Me.colRefreshAllPivot31.Title = "RefreshAllPivot"
        Me.colRefreshAllPivot31.VisibleIndex = 4
        '
        'colRefreshLiks31
        '
        Me.colRefreshLiks31.Title = "RefreshLiks"
        Me.colRefreshLiks31.VisibleIndex = 5
        '
        'colName30
        '
        Me.colName30.Title = "Name"
        Me.colName30.VisibleIndex = 0
        '
        'colXlFile30
        '
        Me.colXlFile30.Title = "XlFile"
        Me.colXlFile30.VisibleIndex = 1
        '
        'colWSheet30
        '
        Me.colWSheet30.Title = "WSheet"
        Me.colWSheet30.VisibleIndex = 2
        '
        'colRefreshFunction30
        '
        Me.colRefreshFunction30.Title = "RefreshFunction"
        Me.colRefreshFunction30.VisibleIndex = 3
        '
        'colRefreshAllPivot30
        '
        Me.colRefreshAllPivot30.Title = "RefreshAllPivot"
        Me.colRefreshAllPivot30.VisibleIndex = 4
        '
        'colRefreshLiks30
        '
        Me.colRefreshLiks30.Title = "RefreshLiks"
        Me.colRefreshLiks30.VisibleIndex = 5
        '
        'colName29
        '
        Me.colName29.Title = "Name"
        Me.colName29.VisibleIndex = 0
        '
        'colXlFile29
        '
        Me.colXlFile29.Title = "XlFile"
        Me.colXlFile29.VisibleIndex = 1
        '
        'colWSheet29
        '
        Me.colWSheet29.Title = "WSheet"
        Me.colWSheet29.VisibleIndex = 2
        '
        'colRefreshFunction29
        '
        Me.colRefreshFunction29.Title = "RefreshFunction"
        Me.colRefreshFunction29.VisibleIndex = 3
        '
        'colRefreshAllPivot29
        '
        Me.colRefreshAllPivot29.Title = "RefreshAllPivot"
        Me.colRefreshAllPivot29.VisibleIndex = 4
        '
        'colRefreshLiks29
        '
        Me.colRefreshLiks29.Title = "RefreshLiks"
        Me.colRefreshLiks29.VisibleIndex = 5
        '
        'colName28
        '
        Me.colName28.Title = "Name"
        Me.colName28.VisibleIndex = 0
        '
        'colXlFile28
        '
        Me.colXlFile28.Title = "XlFile"
        Me.colXlFile28.VisibleIndex = 1
        '
        'colWSheet28
        '
        Me.colWSheet28.Title = "WSheet"
        Me.colWSheet28.VisibleIndex = 2
        '
        'colRefreshFunction28
        '
        Me.colRefreshFunction28.Title = "RefreshFunction"
        Me.colRefreshFunction28.VisibleIndex = 3
        '
        'colRefreshAllPivot28
        '
        Me.colRefreshAllPivot28.Title = "RefreshAllPivot"
        Me.colRefreshAllPivot28.VisibleIndex = 4
        '
        'colRefreshLiks28
        '
        Me.colRefreshLiks28.Title = "RefreshLiks"
        Me.colRefreshLiks28.VisibleIndex = 5
        '
        'colName27
        '
        Me.colName27.Title = "Name"
        Me.colName27.VisibleIndex = 0
        '
        'colXlFile27
        '
        Me.colXlFile27.Title = "XlFile"
        Me.colXlFile27.VisibleIndex = 1
        '
        'colWSheet27
        '
        Me.colWSheet27.Title = "WSheet"
        Me.colWSheet27.VisibleIndex = 2
        '
        'colRefreshFunction27
        '
        Me.colRefreshFunction27.Title = "RefreshFunction"
        Me.colRefreshFunction27.VisibleIndex = 3
        '
        'colRefreshAllPivot27
        '
        Me.colRefreshAllPivot27.Title = "RefreshAllPivot"
        Me.colRefreshAllPivot27.VisibleIndex = 4
        '
        'colRefreshLiks27
        '
        Me.colRefreshLiks27.Title = "RefreshLiks"
        Me.colRefreshLiks27.VisibleIndex = 5
        '
        'colName26
        '
        Me.colName26.Title = "Name"
        Me.colName26.VisibleIndex = 0
        '
        'colXlFile26
        '
        Me.colXlFile26.Title = "XlFile"
        Me.colXlFile26.VisibleIndex = 1
        '
        'colWSheet26
        '
        Me.colWSheet26.Title = "WSheet"
        Me.colWSheet26.VisibleIndex = 2
        '
        'colRefreshFunction26
        '
        Me.colRefreshFunction26.Title = "RefreshFunction"
        Me.colRefreshFunction26.VisibleIndex = 3
        '
        'colRefreshAllPivot26
        '
        Me.colRefreshAllPivot26.Title = "RefreshAllPivot"
        Me.colRefreshAllPivot26.VisibleIndex = 4
        '
        'colRefreshLiks26
        '
        Me.colRefreshLiks26.Title = "RefreshLiks"
        Me.colRefreshLiks26.VisibleIndex = 5
        '
        'colName25
        '
        Me.colName25.Title = "Name"
        Me.colName25.VisibleIndex = 0
        '
        'colXlFile25
        '
        Me.colXlFile25.Title = "XlFile"
        Me.colXlFile25.VisibleIndex = 1
        '
        'colWSheet25
        '
        Me.colWSheet25.Title = "WSheet"
        Me.colWSheet25.VisibleIndex = 2
        '
        'colRefreshFunction25
        '
        Me.colRefreshFunction25.Title = "RefreshFunction"
        Me.colRefreshFunction25.VisibleIndex = 3
        '
        'colRefreshAllPivot25
        '
        Me.colRefreshAllPivot25.Title = "RefreshAllPivot"
        Me.colRefreshAllPivot25.VisibleIndex = 4
        '
        'colRefreshLiks25
        '
        Me.colRefreshLiks25.Title = "RefreshLiks"
        Me.colRefreshLiks25.VisibleIndex = 5
        '
        'colName24
        '
        Me.colName24.Title = "Name"
        Me.colName24.VisibleIndex = 0
        '
        'colXlFile24
        '
        Me.colXlFile24.Title = "XlFile"
        Me.colXlFile24.VisibleIndex = 1
        '
        'colWSheet24
        '
        Me.colWSheet24.Title = "WSheet"
        Me.colWSheet24.VisibleIndex = 2
        '
        'colRefreshFunction24
        '
        Me.colRefreshFunction24.Title = "RefreshFunction"
        Me.colRefreshFunction24.VisibleIndex = 3
        '
        'colRefreshAllPivot24
        '
        Me.colRefreshAllPivot24.Title = "RefreshAllPivot"
        Me.colRefreshAllPivot24.VisibleIndex = 4
        '
        'colRefreshLiks24
        '
        Me.colRefreshLiks24.Title = "RefreshLiks"
        Me.colRefreshLiks24.VisibleIndex = 5
        '
        'colName23
        '
        Me.colName23.Title = "Name"
        Me.colName23.VisibleIndex = 0
        '
        'colXlFile23
        '
        Me.colXlFile23.Title = "XlFile"
        Me.colXlFile23.VisibleIndex = 1
        '
        'colWSheet23
        '
        Me.colWSheet23.Title = "WSheet"
        Me.colWSheet23.VisibleIndex = 2
        '
        'colRefreshFunction23
        '
        Me.colRefreshFunction23.Title = "RefreshFunction"
        Me.colRefreshFunction23.VisibleIndex = 3
        '
        'colRefreshAllPivot23
        '
        Me.colRefreshAllPivot23.Title = "RefreshAllPivot"
        Me.colRefreshAllPivot23.VisibleIndex = 4
        '
        'colRefreshLiks23
        '
        Me.colRefreshLiks23.Title = "RefreshLiks"
        Me.colRefreshLiks23.VisibleIndex = 5
        '
        'colName22
        '
        Me.colName22.Title = "Name"
        Me.colName22.VisibleIndex = 0
        '
        'colXlFile22
        '
        Me.colXlFile22.Title = "XlFile"
        Me.colXlFile22.VisibleIndex = 1
        '
        'colWSheet22
        '
        Me.colWSheet22.Title = "WSheet"
        Me.colWSheet22.VisibleIndex = 2
        '
        'colRefreshFunction22
        '
        Me.colRefreshFunction22.Title = "RefreshFunction"
        Me.colRefreshFunction22.VisibleIndex = 3
        '
        'colRefreshAllPivot22
        '
        Me.colRefreshAllPivot22.Title = "RefreshAllPivot"
        Me.colRefreshAllPivot22.VisibleIndex = 4
        '
        'colRefreshLiks22
        '
        Me.colRefreshLiks22.Title = "RefreshLiks"
        Me.colRefreshLiks22.VisibleIndex = 5
        '
        'colName21
        '
        Me.colName21.Title = "Name"
        Me.colName21.VisibleIndex = 0
        '
        'colXlFile21
        '
        Me.colXlFile21.Title = "XlFile"
        Me.colXlFile21.VisibleIndex = 1
        '
        'colWSheet21
        '
        Me.colWSheet21.Title = "WSheet"
        Me.colWSheet21.VisibleIndex = 2
        '
        'colRefreshFunction21
        '
        Me.colRefreshFunction21.Title = "RefreshFunction"
        Me.colRefreshFunction21.VisibleIndex = 3
        '
        'colRefreshAllPivot21
        '
        Me.colRefreshAllPivot21.Title = "RefreshAllPivot"
        Me.colRefreshAllPivot21.VisibleIndex = 4
        '
        'colRefreshLiks21
        '
        Me.colRefreshLiks21.Title = "RefreshLiks"
        Me.colRefreshLiks21.VisibleIndex = 5
        '
        'colName20
        '
        Me.colName20.Title = "Name"
        Me.colName20.VisibleIndex = 0
        '
        'colXlFile20
        '
        Me.colXlFile20.Title = "XlFile"
        Me.colXlFile20.VisibleIndex = 1
        '
        'colWSheet20
        '
        Me.colWSheet20.Title = "WSheet"
        Me.colWSheet20.VisibleIndex = 2
        '
        'colRefreshFunction20
        '
        Me.colRefreshFunction20.Title = "RefreshFunction"
        Me.colRefreshFunction20.VisibleIndex = 3
        '
        'colRefreshAllPivot20
        '
        Me.colRefreshAllPivot20.Title = "RefreshAllPivot"
        Me.colRefreshAllPivot20.VisibleIndex = 4
        '
        'colRefreshLiks20
        '
        Me.colRefreshLiks20.Title = "RefreshLiks"
        Me.colRefreshLiks20.VisibleIndex = 5
        '
        'colName19
        '
        Me.colName19.Title = "Name"
        Me.colName19.VisibleIndex = 0
        '
        'colXlFile19
        '
        Me.colXlFile19.Title = "XlFile"
        Me.colXlFile19.VisibleIndex = 1
        '
        'colWSheet19
        '
        Me.colWSheet19.Title = "WSheet"
        Me.colWSheet19.VisibleIndex = 2
        '
        'colRefreshFunction19
        '
        Me.colRefreshFunction19.Title = "RefreshFunction"
        Me.colRefreshFunction19.VisibleIndex = 3
        '
        'colRefreshAllPivot19
        '
        Me.colRefreshAllPivot19.Title = "RefreshAllPivot"
        Me.colRefreshAllPivot19.VisibleIndex = 4
        '
        'colRefreshLiks19
        '
        Me.colRefreshLiks19.Title = "RefreshLiks"
        Me.colRefreshLiks19.VisibleIndex = 5
        '
        'colName18
        '
        Me.colName18.Title = "Name"
        Me.colName18.VisibleIndex = 0
        '
        'colXlFile18
        '
        Me.colXlFile18.Title = "XlFile"
        Me.colXlFile18.VisibleIndex = 1
        '
        'colWSheet18
        '
        Me.colWSheet18.Title = "WSheet"
        Me.colWSheet18.VisibleIndex = 2
        '
        'colRefreshFunction18
        '
        Me.colRefreshFunction18.Title = "RefreshFunction"
        Me.colRefreshFunction18.VisibleIndex = 3
        '
        'colRefreshAllPivot18
        '
        Me.colRefreshAllPivot18.Title = "RefreshAllPivot"
        Me.colRefreshAllPivot18.VisibleIndex = 4
        '
        'colRefreshLiks18
        '
        Me.colRefreshLiks18.Title = "RefreshLiks"
        Me.colRefreshLiks18.VisibleIndex = 5
        '
        'colName17
        '
        Me.colName17.Title = "Name"
        Me.colName17.VisibleIndex = 0
        '
        'colXlFile17
        '
        Me.colXlFile17.Title = "XlFile"
        Me.colXlFile17.VisibleIndex = 1
        '
        'colWSheet17
        '
        Me.colWSheet17.Title = "WSheet"
        Me.colWSheet17.VisibleIndex = 2
        '
        'colRefreshFunction17
        '
        Me.colRefreshFunction17.Title = "RefreshFunction"
        Me.colRefreshFunction17.VisibleIndex = 3
        '
        'colRefreshAllPivot17
        '
        Me.colRefreshAllPivot17.Title = "RefreshAllPivot"
        Me.colRefreshAllPivot17.VisibleIndex = 4
        '
        'colRefreshLiks17
        '
        Me.colRefreshLiks17.Title = "RefreshLiks"
        Me.colRefreshLiks17.VisibleIndex = 5
        '
        'colName16
        '
        Me.colName16.Title = "Name"
        Me.colName16.VisibleIndex = 0
        '
        'colXlFile16
        '
        Me.colXlFile16.Title = "XlFile"
        Me.colXlFile16.VisibleIndex = 1
        '
        'colWSheet16
        '
        Me.colWSheet16.Title = "WSheet"
        Me.colWSheet16.VisibleIndex = 2
        '
        'colRefreshFunction16
        '
        Me.colRefreshFunction16.Title = "RefreshFunction"
        Me.colRefreshFunction16.VisibleIndex = 3
        '
        'colRefreshAllPivot16
        '
        Me.colRefreshAllPivot16.Title = "RefreshAllPivot"
        Me.colRefreshAllPivot16.VisibleIndex = 4
        '
        'colRefreshLiks16
        '
        Me.colRefreshLiks16.Title = "RefreshLiks"
        Me.colRefreshLiks16.VisibleIndex = 5
        '
        'colName15
        '
        Me.colName15.Title = "Name"
        Me.colName15.VisibleIndex = 0
        '
        'colXlFile15
        '
        Me.colXlFile15.Title = "XlFile"
        Me.colXlFile15.VisibleIndex = 1
        '
        'colWSheet15
        '
        Me.colWSheet15.Title = "WSheet"
        Me.colWSheet15.VisibleIndex = 2
        '
        'colRefreshFunction15
        '
        Me.colRefreshFunction15.Title = "RefreshFunction"
        Me.colRefreshFunction15.VisibleIndex = 3
        '
        'colRefreshAllPivot15
        '
        Me.colRefreshAllPivot15.Title = "RefreshAllPivot"
        Me.colRefreshAllPivot15.VisibleIndex = 4
        '
        'colRefreshLiks15
        '
        Me.colRefreshLiks15.Title = "RefreshLiks"
        Me.colRefreshLiks15.VisibleIndex = 5
        '
        'colName14
        '
        Me.colName14.Title = "Name"
        Me.colName14.VisibleIndex = 0
        '
        'colXlFile14
        '
        Me.colXlFile14.Title = "XlFile"
        Me.colXlFile14.VisibleIndex = 1
        '
        'colWSheet14
        '
        Me.colWSheet14.Title = "WSheet"
        Me.colWSheet14.VisibleIndex = 2
        '
        'colRefreshFunction14
        '
        Me.colRefreshFunction14.Title = "RefreshFunction"
        Me.colRefreshFunction14.VisibleIndex = 3
        '
        'colRefreshAllPivot14
        '
        Me.colRefreshAllPivot14.Title = "RefreshAllPivot"
        Me.colRefreshAllPivot14.VisibleIndex = 4
        '
        'colRefreshLiks14
        '
        Me.colRefreshLiks14.Title = "RefreshLiks"
        Me.colRefreshLiks14.VisibleIndex = 5
        '
        'colName13
        '
        Me.colName13.Title = "Name"
        Me.colName13.VisibleIndex = 0
        Me.colName13.Width = 178
        '
        'colXlFile13
        '
        Me.colXlFile13.Title = "XlFile"
        Me.colXlFile13.VisibleIndex = 1
        Me.colXlFile13.Width = 185
        '
        'colWSheet13
        '
        Me.colWSheet13.Title = "WSheet"
        Me.colWSheet13.VisibleIndex = 2
        Me.colWSheet13.Width = 91
        '
        'colRefreshFunction13
        '
        Me.colRefreshFunction13.Title = "RefreshFunction"
        Me.colRefreshFunction13.VisibleIndex = 3
        Me.colRefreshFunction13.Width = 105
        '
        'colRefreshAllPivot13
        '
        Me.colRefreshAllPivot13.Title = "RefreshAllPivot"
        Me.colRefreshAllPivot13.VisibleIndex = 4
        Me.colRefreshAllPivot13.Width = 105
        '
        'colRefreshLiks13
        '
        Me.colRefreshLiks13.Title = "RefreshLiks"
        Me.colRefreshLiks13.VisibleIndex = 5
        Me.colRefreshLiks13.Width = 105
        '
        'colName12
        '
        Me.colName12.Title = "Name"
        Me.colName12.VisibleIndex = 0
        '
        'colXlFile12
        '
        Me.colXlFile12.Title = "XlFile"
        Me.colXlFile12.VisibleIndex = 1
        '
        'colWSheet12
        '
        Me.colWSheet12.Title = "WSheet"
        Me.colWSheet12.VisibleIndex = 2
        '
        'colRefreshFunction12
        '
        Me.colRefreshFunction12.Title = "RefreshFunction"
        Me.colRefreshFunction12.VisibleIndex = 3
        '
        'colRefreshAllPivot12
        '
        Me.colRefreshAllPivot12.Title = "RefreshAllPivot"
        Me.colRefreshAllPivot12.VisibleIndex = 4
        '
        'colRefreshLiks12
        '
        Me.colRefreshLiks12.Title = "RefreshLiks"
        Me.colRefreshLiks12.VisibleIndex = 5
        '
        'colName11
        '
        Me.colName11.Title = "Name"
        Me.colName11.VisibleIndex = 0
        '
        'colXlFile11
        '
        Me.colXlFile11.Title = "XlFile"
        Me.colXlFile11.VisibleIndex = 1
        '
        'colWSheet11
        '
        Me.colWSheet11.Title = "WSheet"
        Me.colWSheet11.VisibleIndex = 2
        '
        'colRefreshFunction11
        '
        Me.colRefreshFunction11.Title = "RefreshFunction"
        Me.colRefreshFunction11.VisibleIndex = 3
        '
        'colRefreshAllPivot11
        '
        Me.colRefreshAllPivot11.Title = "RefreshAllPivot"
        Me.colRefreshAllPivot11.VisibleIndex = 4
        '
        'colRefreshLiks11
        '
        Me.colRefreshLiks11.Title = "RefreshLiks"
        Me.colRefreshLiks11.VisibleIndex = 5
        '
        'colName10
        '
        Me.colName10.Title = "Name"
        Me.colName10.VisibleIndex = 0
        '
        'colXlFile10
        '
        Me.colXlFile10.Title = "XlFile"
        Me.colXlFile10.VisibleIndex = 1
        '
        'colWSheet10
        '
        Me.colWSheet10.Title = "WSheet"
        Me.colWSheet10.VisibleIndex = 2
        '
        'colRefreshFunction10
        '
        Me.colRefreshFunction10.Title = "RefreshFunction"
        Me.colRefreshFunction10.VisibleIndex = 3
        '
        'colRefreshAllPivot10
        '
        Me.colRefreshAllPivot10.Title = "RefreshAllPivot"
        Me.colRefreshAllPivot10.VisibleIndex = 4
        '
        'colRefreshLiks10
        '
        Me.colRefreshLiks10.Title = "RefreshLiks"
        Me.colRefreshLiks10.VisibleIndex = 5
        '
        'colName9
        '
        Me.colName9.Title = "Name"
        Me.colName9.VisibleIndex = 0
        '
        'colXlFile9
        '
        Me.colXlFile9.Title = "XlFile"
        Me.colXlFile9.VisibleIndex = 1
        '
        'colWSheet9
        '
        Me.colWSheet9.Title = "WSheet"
        Me.colWSheet9.VisibleIndex = 2
        '
        'colRefreshFunction9
        '
        Me.colRefreshFunction9.Title = "RefreshFunction"
        Me.colRefreshFunction9.VisibleIndex = 3
        '
        'colRefreshAllPivot9
        '
        Me.colRefreshAllPivot9.Title = "RefreshAllPivot"
        Me.colRefreshAllPivot9.VisibleIndex = 4
        '
        'colRefreshLiks9
        '
        Me.colRefreshLiks9.Title = "RefreshLiks"
        Me.colRefreshLiks9.VisibleIndex = 5
        '
        'colName8
        '
        Me.colName8.Title = "Name"
        Me.colName8.VisibleIndex = 0
        '
        'colXlFile8
        '
        Me.colXlFile8.Title = "XlFile"
        Me.colXlFile8.VisibleIndex = 1
        '
        'colWSheet8
        '
        Me.colWSheet8.Title = "WSheet"
        Me.colWSheet8.VisibleIndex = 2
        '
        'colRefreshFunction8
        '
        Me.colRefreshFunction8.Title = "RefreshFunction"
        Me.colRefreshFunction8.VisibleIndex = 3
        '
        'colRefreshAllPivot8
        '
        Me.colRefreshAllPivot8.Title = "RefreshAllPivot"
        Me.colRefreshAllPivot8.VisibleIndex = 4
        '
        'colRefreshLiks8
        '
        Me.colRefreshLiks8.Title = "RefreshLiks"
        Me.colRefreshLiks8.VisibleIndex = 5
        '
        'colName7
        '
        Me.colName7.Title = "Name"
        Me.colName7.VisibleIndex = 0
        '
        'colXlFile7
        '
        Me.colXlFile7.Title = "XlFile"
        Me.colXlFile7.VisibleIndex = 1
        '
        'colWSheet7
        '
        Me.colWSheet7.Title = "WSheet"
        Me.colWSheet7.VisibleIndex = 2
        '
        'colRefreshFunction7
        '
        Me.colRefreshFunction7.Title = "RefreshFunction"
        Me.colRefreshFunction7.VisibleIndex = 3
        '
        'colRefreshAllPivot7
        '
        Me.colRefreshAllPivot7.Title = "RefreshAllPivot"
        Me.colRefreshAllPivot7.VisibleIndex = 4
        '
        'colRefreshLiks7
        '
        Me.colRefreshLiks7.Title = "RefreshLiks"
        Me.colRefreshLiks7.VisibleIndex = 5
        '
        'colName6
        '
        Me.colName6.Title = "Name"
        Me.colName6.VisibleIndex = 0
        '
        'colXlFile6
        '
        Me.colXlFile6.Title = "XlFile"
        Me.colXlFile6.VisibleIndex = 1
        '
        'colWSheet6
        '
        Me.colWSheet6.Title = "WSheet"
        Me.colWSheet6.VisibleIndex = 2
        '
        'colRefreshFunction6
        '
        Me.colRefreshFunction6.Title = "RefreshFunction"
        Me.colRefreshFunction6.VisibleIndex = 3
        '
        'colRefreshAllPivot6
        '
        Me.colRefreshAllPivot6.Title = "RefreshAllPivot"
        Me.colRefreshAllPivot6.VisibleIndex = 4
        '
        'colRefreshLiks6
        '
        Me.colRefreshLiks6.Title = "RefreshLiks"
        Me.colRefreshLiks6.VisibleIndex = 5
        '
        'colName5
        '
        Me.colName5.Title = "Name"
        Me.colName5.VisibleIndex = 0
        '
        'colXlFile5
        '
        Me.colXlFile5.Title = "XlFile"
        Me.colXlFile5.VisibleIndex = 1
        '
        'colWSheet5
        '
        Me.colWSheet5.Title = "WSheet"
        Me.colWSheet5.VisibleIndex = 2
        '
        'colRefreshFunction5
        '
        Me.colRefreshFunction5.Title = "RefreshFunction"
        Me.colRefreshFunction5.VisibleIndex = 3
        '
        'colRefreshAllPivot5
        '
        Me.colRefreshAllPivot5.Title = "RefreshAllPivot"
        Me.colRefreshAllPivot5.VisibleIndex = 4
        '
        'colRefreshLiks5
        '
        Me.colRefreshLiks5.Title = "RefreshLiks"
        Me.colRefreshLiks5.VisibleIndex = 5
        '
        'colName4
        '
        Me.colName4.Title = "Name"
        Me.colName4.VisibleIndex = 0
        '
        'colXlFile4
        '
        Me.colXlFile4.Title = "XlFile"
        Me.colXlFile4.VisibleIndex = 1
        '
        'colWSheet4
        '
        Me.colWSheet4.Title = "WSheet"
        Me.colWSheet4.VisibleIndex = 2
        '
        'colRefreshFunction4
        '
        Me.colRefreshFunction4.Title = "RefreshFunction"
        Me.colRefreshFunction4.VisibleIndex = 3
        '
        'colRefreshAllPivot4
        '
        Me.colRefreshAllPivot4.Title = "RefreshAllPivot"
        Me.colRefreshAllPivot4.VisibleIndex = 4
        '
        'colRefreshLiks4
        '
        Me.colRefreshLiks4.Title = "RefreshLiks"
        Me.colRefreshLiks4.VisibleIndex = 5
        '
        'colName3
        '
        Me.colName3.Title = "Name"
        Me.colName3.VisibleIndex = 0
        '
        'colXlFile3
        '
        Me.colXlFile3.Title = "XlFile"
        Me.colXlFile3.VisibleIndex = 1
        '
        'colWSheet3
        '
        Me.colWSheet3.Title = "WSheet"
        Me.colWSheet3.VisibleIndex = 2
        '
        'colRefreshFunction3
        '
        Me.colRefreshFunction3.Title = "RefreshFunction"
        Me.colRefreshFunction3.VisibleIndex = 3
        '
        'colRefreshAllPivot3
        '
        Me.colRefreshAllPivot3.Title = "RefreshAllPivot"
        Me.colRefreshAllPivot3.VisibleIndex = 4
        '
        'colRefreshLiks3
        '
        Me.colRefreshLiks3.Title = "RefreshLiks"
        Me.colRefreshLiks3.VisibleIndex = 5
        '
        'colName2
        '
        Me.colName2.Title = "Name"
        Me.colName2.VisibleIndex = 0
        '
        'colXlFile2
        '
        Me.colXlFile2.Title = "XlFile"
        Me.colXlFile2.VisibleIndex = 1
        '
        'colWSheet2
        '
        Me.colWSheet2.Title = "WSheet"
        Me.colWSheet2.VisibleIndex = 2
        '
        'colRefreshFunction2
        '
        Me.colRefreshFunction2.Title = "RefreshFunction"
        Me.colRefreshFunction2.VisibleIndex = 3
        '
        'colRefreshAllPivot2
        '
        Me.colRefreshAllPivot2.Title = "RefreshAllPivot"
        Me.colRefreshAllPivot2.VisibleIndex = 4
        '
        'colRefreshLiks2
        '
        Me.colRefreshLiks2.Title = "RefreshLiks"
        Me.colRefreshLiks2.VisibleIndex = 5
        '
        'colName1
        '
        Me.colName1.Title = "Name"
        Me.colName1.VisibleIndex = 0
        '
        'colXlFile1
        '
        Me.colXlFile1.Title = "XlFile"
        Me.colXlFile1.VisibleIndex = 1
        '
        'colWSheet1
        '
        Me.colWSheet1.Title = "WSheet"
        Me.colWSheet1.VisibleIndex = 2
        '
        'colRefreshFunction1
        '
        Me.colRefreshFunction1.Title = "RefreshFunction"
        Me.colRefreshFunction1.VisibleIndex = 3
        '
        'colRefreshAllPivot1
        '
        Me.colRefreshAllPivot1.Title = "RefreshAllPivot"
        Me.colRefreshAllPivot1.VisibleIndex = 4
        '
        'colRefreshLiks1
        '
        Me.colRefreshLiks1.Title = "RefreshLiks"
        Me.colRefreshLiks1.VisibleIndex = 5
        '
        'colName
        '
        Me.colName.SortDirection = Xceed.Grid.SortDirection.None
        Me.colName.Title = "Name"
        Me.colName.VisibleIndex = 0
        Me.colName.Width = 17
        '
        'colXlFile
        '
        Me.colXlFile.SortDirection = Xceed.Grid.SortDirection.Ascending
        Me.colXlFile.Title = "File"
        Me.colXlFile.VisibleIndex = 1
        Me.colXlFile.Width = 272
        '
        'colWSheet
        '
        Me.colWSheet.SortDirection = Xceed.Grid.SortDirection.None
        Me.colWSheet.Title = "Sheet"
        Me.colWSheet.VisibleIndex = 2
        Me.colWSheet.Width = 121
        '
        'colRefreshFunction
        '
        Me.colRefreshFunction.SortDirection = Xceed.Grid.SortDirection.None
        Me.colRefreshFunction.Title = "Refresh Function"
        Me.colRefreshFunction.VisibleIndex = 3
        Me.colRefreshFunction.Width = 102
        '
        'colRefreshAllPivot
        '
        Me.colRefreshAllPivot.SortDirection = Xceed.Grid.SortDirection.None
        Me.colRefreshAllPivot.Title = "Refresh Pivot"
        Me.colRefreshAllPivot.VisibleIndex = 4
        Me.colRefreshAllPivot.Width = 111
        '
        'colRefreshLiks
        '
        Me.colRefreshLiks.SortDirection = Xceed.Grid.SortDirection.None
        Me.colRefreshLiks.Title = "RefreshLiks"
        Me.colRefreshLiks.VisibleIndex = 5
        '
        'celldataRowTemplate1Name
        '
        Me.celldataRowTemplate1Name.Visible = False
        '
        'LabelName
        '
        Me.LabelName.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.LabelName.BackColor = System.Drawing.Color.Transparent
        Me.LabelName.Location = New System.Drawing.Point(16, 495)
        Me.LabelName.Name = "LabelName"
        Me.LabelName.Size = New System.Drawing.Size(72, 23)
        Me.LabelName.TabIndex = 19
        Me.LabelName.Text = "Name"
        '
        'SmartExplorerTaskPane1
        '
        Me.SmartExplorerTaskPane1.BackColor = System.Drawing.Color.White
        Me.SmartExplorerTaskPane1.Cursor = System.Windows.Forms.Cursors.Default
        Me.SmartExplorerTaskPane1.Items.AddRange(New Xceed.SmartUI.SmartItem() {Me.Group1Name, Me.GroupFile, Me.Group1, Me.grpOptions})
        Me.SmartExplorerTaskPane1.Location = New System.Drawing.Point(0, 0)
        Me.SmartExplorerTaskPane1.Name = "SmartExplorerTaskPane1"
        Me.SmartExplorerTaskPane1.Size = New System.Drawing.Size(219, 550)
        Me.SmartExplorerTaskPane1.TabIndex = 26
        Me.SmartExplorerTaskPane1.Text = "SmartExplorerTaskPane1"
        Me.SmartExplorerTaskPane1.UIStyle = Xceed.SmartUI.UIStyle.UIStyle.Office2003
        '
        'Group1Name
        '
        Me.Group1Name.FitHeightToLayout = True
        Me.Group1Name.Items.AddRange(New Xceed.SmartUI.SmartItem() {Me.CmbNames, Me.TaskAddName, Me.TaskCopySet, Me.TaskDelete, Me.TaskRename})
        Me.Group1Name.Name = "Group1Name"
        Me.Group1Name.Text = "Set Name"
        '
        'CmbNames
        '
        Me.CmbNames.Name = "CmbNames"
        Me.CmbNames.Width = 200
        '
        'TaskAddName
        '
        Me.TaskAddName.Image = CType(resources.GetObject("TaskAddName.Image"), System.Drawing.Image)
        Me.TaskAddName.Name = "TaskAddName"
        Me.TaskAddName.Text = "Add Name"
        '
        'TaskCopySet
        '
        Me.TaskCopySet.Image = CType(resources.GetObject("TaskCopySet.Image"), System.Drawing.Image)
        Me.TaskCopySet.Name = "TaskCopySet"
        Me.TaskCopySet.Text = "&Copy"
        '
        'TaskDelete
        '
        Me.TaskDelete.Image = CType(resources.GetObject("TaskDelete.Image"), System.Drawing.Image)
        Me.TaskDelete.Name = "TaskDelete"
        Me.TaskDelete.Text = "Delete"
        '
        'TaskRename
        '
        Me.TaskRename.Image = CType(resources.GetObject("TaskRename.Image"), System.Drawing.Image)
        Me.TaskRename.Name = "TaskRename"
        Me.TaskRename.Text = "Rename"
        '
        'GroupFile
        '
        Me.GroupFile.AccessibleName = ""
        Me.GroupFile.Items.AddRange(New Xceed.SmartUI.SmartItem() {Me.TaskAddFile, Me.TaskDeleteRows})
        Me.GroupFile.Name = "GroupFile"
        Me.GroupFile.Text = "File Details"
        '
        'TaskAddFile
        '
        Me.TaskAddFile.FitHeightToLayout = True
        Me.TaskAddFile.FitWidthToLayout = True
        Me.TaskAddFile.Image = CType(resources.GetObject("TaskAddFile.Image"), System.Drawing.Image)
        Me.TaskAddFile.Name = "TaskAddFile"
        Me.TaskAddFile.Tag = "Add File"
        Me.TaskAddFile.Text = "Add File"
        '
        'TaskDeleteRows
        '
        Me.TaskDeleteRows.Image = CType(resources.GetObject("TaskDeleteRows.Image"), System.Drawing.Image)
        Me.TaskDeleteRows.Name = "TaskDeleteRows"
        Me.TaskDeleteRows.Tag = "Delete Rows"
        Me.TaskDeleteRows.Text = "Delete Rows"
        '
        'Group1
        '
        Me.Group1.Items.AddRange(New Xceed.SmartUI.SmartItem() {Me.TaskSave, Me.TaskClose})
        Me.Group1.Name = "Group1"
        Me.Group1.Text = "Common"
        '
        'TaskSave
        '
        Me.TaskSave.Image = CType(resources.GetObject("TaskSave.Image"), System.Drawing.Image)
        Me.TaskSave.Name = "TaskSave"
        Me.TaskSave.Tag = "Save"
        Me.TaskSave.Text = "Save"
        '
        'TaskClose
        '
        Me.TaskClose.Image = CType(resources.GetObject("TaskClose.Image"), System.Drawing.Image)
        Me.TaskClose.Name = "TaskClose"
        Me.TaskClose.Tag = "Close"
        Me.TaskClose.Text = "Close"
        '
        'grpOptions
        '
        Me.grpOptions.Items.AddRange(New Xceed.SmartUI.SmartItem() {Me.IsAdvancedGUIcheckItem, Me.IsRefreshSQLcheckItem, Me.IsSafeRefreshcheckItem})
        Me.grpOptions.Name = "grpOptions"
        Me.grpOptions.Text = "Options"
        '
        'IsAdvancedGUIcheckItem
        '
        Me.IsAdvancedGUIcheckItem.Name = "IsAdvancedGUIcheckItem"
        Me.IsAdvancedGUIcheckItem.Text = "Advanced GUI"
        '
        'IsRefreshSQLcheckItem
        '
        Me.IsRefreshSQLcheckItem.Name = "IsRefreshSQLcheckItem"
        Me.IsRefreshSQLcheckItem.Text = "Refresh SQL"
        '
        'IsSafeRefreshcheckItem
        '
        Me.IsSafeRefreshcheckItem.Name = "IsSafeRefreshcheckItem"
        Me.IsSafeRefreshcheckItem.Text = "Safe Refresh large file"
        '
        'CmbListCubeSetings
        '
        Me.CmbListCubeSetings.FitWidthToLayout = True
        Me.CmbListCubeSetings.Name = "CmbListCubeSetings"
        Me.CmbListCubeSetings.Tag = "List"
        Me.CmbListCubeSetings.Text = "List"
        Me.CmbListCubeSetings.TextWidth = 85
        '
        'ComboBoxTool1
        '
        Me.ComboBoxTool1.FitWidthToLayout = True
        Me.ComboBoxTool1.Name = "ComboBoxTool1"
        Me.ComboBoxTool1.Tag = "List"
        Me.ComboBoxTool1.Text = "List"
        Me.ComboBoxTool1.TextWidth = 85
        '
        'Task4
        '
        Me.Task4.Name = "Task4"
        Me.Task4.Text = "Task4"
        '
        'TskAddNew
        '
        Me.TskAddNew.FitHeightToLayout = True
        Me.TskAddNew.FitWidthToLayout = True
        Me.TskAddNew.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.TskAddNew.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TskAddNew.Image = CType(resources.GetObject("TskAddNew.Image"), System.Drawing.Image)
        Me.TskAddNew.Name = "TskAddNew"
        Me.TskAddNew.OverFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.TskAddNew.OverForeColor = System.Drawing.Color.IndianRed
        Me.TskAddNew.Tag = "Add New Set"
        Me.TskAddNew.Text = "Add New Set"
        '
        'GridFileName
        '
        Me.GridFileName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.GridFileName.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.GridFileName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.GridFileName.DataMember = "tblRefreshXlWSheetDetails"
        Me.GridFileName.DataRowTemplate = Me.dataRowTemplate1
        Me.GridFileName.DataRowTemplateStyles.Add(Me.dataRowStyle1)
        Me.GridFileName.DataRowTemplateStyles.Add(Me.dataRowStyle2)
        Me.GridFileName.FixedFooterRows.Add(Me.dataRowCountRow)
        Me.GridFileName.FixedHeaderRows.Add(Me.ColumnManagerRow1)
        Me.GridFileName.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.GridFileName.ForeColor = System.Drawing.Color.Black
        Me.GridFileName.GridLineColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.GridFileName.GridLineStyle = System.Drawing.Drawing2D.DashStyle.Solid
        Me.GridFileName.InactiveSelectionBackColor = System.Drawing.Color.DarkSlateBlue
        Me.GridFileName.InactiveSelectionForeColor = System.Drawing.Color.White
        Me.GridFileName.Location = New System.Drawing.Point(225, 0)
        Me.GridFileName.Name = "GridFileName"
        Me.GridFileName.RowSelectorPane.BackColor = System.Drawing.Color.LightSteelBlue
        Me.GridFileName.ScrollBars = Xceed.Grid.GridScrollBars.None
        Me.GridFileName.SelectionBackColor = System.Drawing.Color.MediumSlateBlue
        Me.GridFileName.SelectionForeColor = System.Drawing.Color.White
        Me.GridFileName.SingleClickEdit = False
        Me.GridFileName.Size = New System.Drawing.Size(932, 550)
        Me.GridFileName.TabIndex = 0
        Me.GridFileName.Title = "Orders"
        Me.GridFileName.UIStyle = Xceed.UI.UIStyle.Office2003
        Me.GridFileName.ValueMember = "XlFile"
        '
        'dataRowTemplate1
        '
        Me.dataRowTemplate1.FitHeightToEditors = True
        '
        'dataRowStyle1
        '
        Me.dataRowStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        '
        'dataRowCountRow
        '
        Me.dataRowCountRow.BackColor = System.Drawing.Color.LightSteelBlue
        Me.dataRowCountRow.Font = New System.Drawing.Font("Tahoma", 8.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle))
        '
        'ColumnManagerRow1
        '
        Me.ColumnManagerRow1.BackColor = System.Drawing.Color.LightSteelBlue
        Me.ColumnManagerRow1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        '
        'colName59
        '
        Me.colName59.Title = "Name"
        Me.colName59.VisibleIndex = 0
        '
        'colXlFile59
        '
        Me.colXlFile59.Title = "XlFile"
        Me.colXlFile59.VisibleIndex = 1
        '
        'colWSheet59
        '
        Me.colWSheet59.Title = "WSheet"
        Me.colWSheet59.VisibleIndex = 2
        '
        'colRefreshFunction59
        '
        Me.colRefreshFunction59.Title = "RefreshFunction"
        Me.colRefreshFunction59.VisibleIndex = 3
        '
        'colRefreshAllPivot59
        '
        Me.colRefreshAllPivot59.Title = "RefreshAllPivot"
        Me.colRefreshAllPivot59.VisibleIndex = 4
        '
        'colRefreshLiks59
        '
        Me.colRefreshLiks59.Title = "RefreshLiks"
        Me.colRefreshLiks59.VisibleIndex = 5
        '
        'colName58
        '
        Me.colName58.Title = "Name"
        Me.colName58.VisibleIndex = 0
        '
        'colXlFile58
        '
        Me.colXlFile58.Title = "XlFile"
        Me.colXlFile58.VisibleIndex = 1
        '
        'colWSheet58
        '
        Me.colWSheet58.Title = "WSheet"
        Me.colWSheet58.VisibleIndex = 2
        '
        'colRefreshFunction58
        '
        Me.colRefreshFunction58.Title = "RefreshFunction"
        Me.colRefreshFunction58.VisibleIndex = 3
        '
        'colRefreshAllPivot58
        '
        Me.colRefreshAllPivot58.Title = "RefreshAllPivot"
        Me.colRefreshAllPivot58.VisibleIndex = 4
        '
        'colRefreshLiks58
        '
        Me.colRefreshLiks58.Title = "RefreshLiks"
        Me.colRefreshLiks58.VisibleIndex = 5
        '
        'colName57
        '
        Me.colName57.SortDirection = Xceed.Grid.SortDirection.None
        Me.colName57.Title = "Name"
        Me.colName57.VisibleIndex = 0
        '
        'colXlFile57
        '
        Me.colXlFile57.SortDirection = Xceed.Grid.SortDirection.None
        Me.colXlFile57.Title = "XlFile"
        Me.colXlFile57.VisibleIndex = 1
        Me.colXlFile57.Width = 400
        '
        'colWSheet57
        '
        Me.colWSheet57.SortDirection = Xceed.Grid.SortDirection.None
        Me.colWSheet57.Title = "WSheet"
        Me.colWSheet57.VisibleIndex = 2
        '
        'colRefreshFunction57
        '
        Me.colRefreshFunction57.SortDirection = Xceed.Grid.SortDirection.None
        Me.colRefreshFunction57.Title = "RefreshFunction"
        Me.colRefreshFunction57.VisibleIndex = 3
        '
        'colRefreshAllPivot57
        '
        Me.colRefreshAllPivot57.SortDirection = Xceed.Grid.SortDirection.None
        Me.colRefreshAllPivot57.Title = "RefreshAllPivot"
        Me.colRefreshAllPivot57.VisibleIndex = 4
        '
        'colRefreshLiks57
        '
        Me.colRefreshLiks57.SortDirection = Xceed.Grid.SortDirection.None
        Me.colRefreshLiks57.Title = "RefreshLiks"
        Me.colRefreshLiks57.VisibleIndex = 5
        '
        'colName56
        '
        Me.colName56.Title = "Name"
        Me.colName56.VisibleIndex = 0
        '
        'colXlFile56
        '
        Me.colXlFile56.Title = "XlFile"
        Me.colXlFile56.VisibleIndex = 1
        '
        'colWSheet56
        '
        Me.colWSheet56.Title = "WSheet"
        Me.colWSheet56.VisibleIndex = 2
        '
        'colRefreshFunction56
        '
        Me.colRefreshFunction56.Title = "RefreshFunction"
        Me.colRefreshFunction56.VisibleIndex = 3
        '
        'colRefreshAllPivot56
        '
        Me.colRefreshAllPivot56.Title = "RefreshAllPivot"
        Me.colRefreshAllPivot56.VisibleIndex = 4
        '
        'colRefreshLiks56
        '
        Me.colRefreshLiks56.Title = "RefreshLiks"
        Me.colRefreshLiks56.VisibleIndex = 5
        '
        'colName55
        '
        Me.colName55.Title = "Name"
        Me.colName55.VisibleIndex = 0
        '
        'colXlFile55
        '
        Me.colXlFile55.Title = "XlFile"
        Me.colXlFile55.VisibleIndex = 1
        '
        'colWSheet55
        '
        Me.colWSheet55.Title = "WSheet"
        Me.colWSheet55.VisibleIndex = 2
        '
        'colRefreshFunction55
        '
        Me.colRefreshFunction55.Title = "RefreshFunction"
        Me.colRefreshFunction55.VisibleIndex = 3
        '
        'colRefreshAllPivot55
        '
        Me.colRefreshAllPivot55.Title = "RefreshAllPivot"
        Me.colRefreshAllPivot55.VisibleIndex = 4
        '
        'colRefreshLiks55
        '
        Me.colRefreshLiks55.Title = "RefreshLiks"
        Me.colRefreshLiks55.VisibleIndex = 5
        '
        'colName54
        '
        Me.colName54.Title = "Name"
        Me.colName54.VisibleIndex = 0
        '
        'colXlFile54
        '
        Me.colXlFile54.Title = "XlFile"
        Me.colXlFile54.VisibleIndex = 1
        '
        'colWSheet54
        '
        Me.colWSheet54.Title = "WSheet"
        Me.colWSheet54.VisibleIndex = 2
        '
        'colRefreshFunction54
        '
        Me.colRefreshFunction54.Title = "RefreshFunction"
        Me.colRefreshFunction54.VisibleIndex = 3
        '
        'colRefreshAllPivot54
        '
        Me.colRefreshAllPivot54.Title = "RefreshAllPivot"
        Me.colRefreshAllPivot54.VisibleIndex = 4
        '
        'colRefreshLiks54
        '
        Me.colRefreshLiks54.Title = "RefreshLiks"
        Me.colRefreshLiks54.VisibleIndex = 5
        '
        'colName53
        '
        Me.colName53.Title = "Name"
        Me.colName53.VisibleIndex = 0
        '
        'colXlFile53
        '
        Me.colXlFile53.Title = "XlFile"
        Me.colXlFile53.VisibleIndex = 1
        '
        'colWSheet53
        '
        Me.colWSheet53.Title = "WSheet"
        Me.colWSheet53.VisibleIndex = 2
        '
        'colRefreshFunction53
        '
        Me.colRefreshFunction53.Title = "RefreshFunction"
        Me.colRefreshFunction53.VisibleIndex = 3
        '
        'colRefreshAllPivot53
        '
        Me.colRefreshAllPivot53.Title = "RefreshAllPivot"
        Me.colRefreshAllPivot53.VisibleIndex = 4
        '
        'colRefreshLiks53
        '
        Me.colRefreshLiks53.Title = "RefreshLiks"
        Me.colRefreshLiks53.VisibleIndex = 5
        '
        'colName52
        '
        Me.colName52.Title = "Name"
        Me.colName52.VisibleIndex = 0
        '
        'colXlFile52
        '
        Me.colXlFile52.Title = "XlFile"
        Me.colXlFile52.VisibleIndex = 1
        '
        'colWSheet52
        '
        Me.colWSheet52.Title = "WSheet"
        Me.colWSheet52.VisibleIndex = 2
        '
        'colRefreshFunction52
        '
        Me.colRefreshFunction52.Title = "RefreshFunction"
        Me.colRefreshFunction52.VisibleIndex = 3
        '
        'colRefreshAllPivot52
        '
        Me.colRefreshAllPivot52.Title = "RefreshAllPivot"
        Me.colRefreshAllPivot52.VisibleIndex = 4
        '
        'colRefreshLiks52
        '
        Me.colRefreshLiks52.Title = "RefreshLiks"
        Me.colRefreshLiks52.VisibleIndex = 5
        '
        'colName51
        '
        Me.colName51.Title = "Name"
        Me.colName51.VisibleIndex = 0
        '
        'colXlFile51
        '
        Me.colXlFile51.Title = "XlFile"
        Me.colXlFile51.VisibleIndex = 1
        '
        'colWSheet51
        '
        Me.colWSheet51.Title = "WSheet"
        Me.colWSheet51.VisibleIndex = 2
        '
        'colRefreshFunction51
        '
        Me.colRefreshFunction51.Title = "RefreshFunction"
        Me.colRefreshFunction51.VisibleIndex = 3
        '
        'colRefreshAllPivot51
        '
        Me.colRefreshAllPivot51.Title = "RefreshAllPivot"
        Me.colRefreshAllPivot51.VisibleIndex = 4
        '
        'colRefreshLiks51
        '
        Me.colRefreshLiks51.Title = "RefreshLiks"
        Me.colRefreshLiks51.VisibleIndex = 5
        '
        'colName50
        '
        Me.colName50.Title = "Name"
        Me.colName50.VisibleIndex = 0
        Me.colName50.Width = 200
        '
        'colXlFile50
        '
        Me.colXlFile50.Title = "XlFile"
        Me.colXlFile50.VisibleIndex = 1
        '
        'colWSheet50
        '
        Me.colWSheet50.Title = "WSheet"
        Me.colWSheet50.VisibleIndex = 2
        '
        'colRefreshFunction50
        '
        Me.colRefreshFunction50.Title = "RefreshFunction"
        Me.colRefreshFunction50.VisibleIndex = 3
        '
        'colRefreshAllPivot50
        '
        Me.colRefreshAllPivot50.Title = "RefreshAllPivot"
        Me.colRefreshAllPivot50.VisibleIndex = 4
        '
        'colRefreshLiks50
        '
        Me.colRefreshLiks50.Title = "RefreshLiks"
        Me.colRefreshLiks50.VisibleIndex = 5
        '
        'colName49
        '
        Me.colName49.Title = "Name"
        Me.colName49.VisibleIndex = 0
        '
        'colXlFile49
        '
        Me.colXlFile49.Title = "XlFile"
        Me.colXlFile49.VisibleIndex = 1
        '
        'colWSheet49
        '
        Me.colWSheet49.Title = "WSheet"
        Me.colWSheet49.VisibleIndex = 2
        '
        'colRefreshFunction49
        '
        Me.colRefreshFunction49.Title = "RefreshFunction"
        Me.colRefreshFunction49.VisibleIndex = 3
        '
        'colRefreshAllPivot49
        '
        Me.colRefreshAllPivot49.Title = "RefreshAllPivot"
        Me.colRefreshAllPivot49.VisibleIndex = 4
        '
        'colRefreshLiks49
        '
        Me.colRefreshLiks49.Title = "RefreshLiks"
        Me.colRefreshLiks49.VisibleIndex = 5
        '
        'colName48
        '
        Me.colName48.Title = "Name"
        Me.colName48.VisibleIndex = 0
        '
        'colXlFile48
        '
        Me.colXlFile48.Title = "XlFile"
        Me.colXlFile48.VisibleIndex = 1
        Me.colXlFile48.Width = My.MySettings.Default.ColxlFileWidth
        '
        'colWSheet48
        '
        Me.colWSheet48.Title = "WSheet"
        Me.colWSheet48.VisibleIndex = 2
        '
        'colRefreshFunction48
        '
        Me.colRefreshFunction48.Title = "RefreshFunction"
        Me.colRefreshFunction48.VisibleIndex = 3
        '
        'colRefreshAllPivot48
        '
        Me.colRefreshAllPivot48.Title = "RefreshAllPivot"
        Me.colRefreshAllPivot48.VisibleIndex = 4
        '
        'colRefreshLiks48
        '
        Me.colRefreshLiks48.Title = "RefreshLiks"
        Me.colRefreshLiks48.VisibleIndex = 5
        '
        'IsRefreshSQLcheckItem
        '
        Me.IsRefreshSQLcheckItem.Name = "IsRefreshSQLcheckItem"
        Me.IsRefreshSQLcheckItem.Text = "Refresh SQL"
        '
        'frmSelectPiv_Func
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(1162, 550)
        Me.Controls.Add(Me.SmartExplorerTaskPane1)
        Me.Controls.Add(Me.LabelName)
        Me.Controls.Add(Me.GridFileName)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmSelectPiv_Func"
        Me.Text = ChrW(&H200F) & "Select Refresh Files"
        CType(Me.SmartExplorerTaskPane1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridFileName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dataRowTemplate1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ColumnManagerRow1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
