Partial Class frmStatus
    Inherits IXRERIA.UI.Forms.frmGradient

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

#Region "Form Designer"
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmStatus))
        Me.GridControlAcc = New Xceed.Grid.GridControl
        Me.colStatus1 = New Xceed.Grid.DataBoundColumn
        Me.colAccXName = New Xceed.Grid.DataBoundColumn
        Me.colActXName1 = New Xceed.Grid.DataBoundColumn
        Me.colObsName1 = New Xceed.Grid.DataBoundColumn
        Me.colCount1 = New Xceed.Grid.DataBoundColumn
        Me.ColStatDesAcc = New Xceed.Grid.Column
        Me.dataRowTemplate1 = New Xceed.Grid.DataRow
        Me.celldataRowTemplate1Status = New Xceed.Grid.DataCell
        Me.celldataRowTemplate1AccXName = New Xceed.Grid.DataCell
        Me.celldataRowTemplate1ActXName = New Xceed.Grid.DataCell
        Me.celldataRowTemplate1ObsName = New Xceed.Grid.DataCell
        Me.celldataRowTemplate1Count = New Xceed.Grid.DataCell
        Me.celldataRowTemplate1Column2 = New Xceed.Grid.DataCell
        Me.VisualGridElementStyle3 = New Xceed.Grid.VisualGridElementStyle
        Me.VisualGridElementStyle4 = New Xceed.Grid.VisualGridElementStyle
        Me.DsStatusSumary1 = New IXRERIA.MelvoTix.Data.dsStatusSumary
        Me.TextRowAcc = New Xceed.Grid.TextRow
        Me.GroupByRow1 = New Xceed.Grid.GroupByRow
        Me.ColumnManagerRow1 = New Xceed.Grid.ColumnManagerRow
        Me.cellColumnManagerRow1Status = New Xceed.Grid.ColumnManagerCell
        Me.cellColumnManagerRow1AccXName = New Xceed.Grid.ColumnManagerCell
        Me.cellColumnManagerRow1ActXName = New Xceed.Grid.ColumnManagerCell
        Me.cellColumnManagerRow1ObsName = New Xceed.Grid.ColumnManagerCell
        Me.cellColumnManagerRow1Count = New Xceed.Grid.ColumnManagerCell
        Me.cellColumnManagerRow1Column2 = New Xceed.Grid.ColumnManagerCell
        Me.GridControlAct = New Xceed.Grid.GridControl
        Me.colStatus = New Xceed.Grid.DataBoundColumn
        Me.colActXName = New Xceed.Grid.DataBoundColumn
        Me.colObsName = New Xceed.Grid.DataBoundColumn
        Me.colCount = New Xceed.Grid.DataBoundColumn
        Me.ColStatDesAct = New Xceed.Grid.Column
        Me.dataRowTemplate2 = New Xceed.Grid.DataRow
        Me.celldataRowTemplate2Status = New Xceed.Grid.DataCell
        Me.celldataRowTemplate2ActXName = New Xceed.Grid.DataCell
        Me.celldataRowTemplate2ObsName = New Xceed.Grid.DataCell
        Me.celldataRowTemplate2Count = New Xceed.Grid.DataCell
        Me.celldataRowTemplate2Column1 = New Xceed.Grid.DataCell
        Me.VisualGridElementStyle1 = New Xceed.Grid.VisualGridElementStyle
        Me.VisualGridElementStyle2 = New Xceed.Grid.VisualGridElementStyle
        Me.TextRowAct = New Xceed.Grid.TextRow
        Me.GroupByRow2 = New Xceed.Grid.GroupByRow
        Me.ColumnManagerRow2 = New Xceed.Grid.ColumnManagerRow
        Me.cellColumnManagerRow2Status = New Xceed.Grid.ColumnManagerCell
        Me.cellColumnManagerRow2ActXName = New Xceed.Grid.ColumnManagerCell
        Me.cellColumnManagerRow2ObsName = New Xceed.Grid.ColumnManagerCell
        Me.cellColumnManagerRow2Count = New Xceed.Grid.ColumnManagerCell
        Me.cellColumnManagerRow2Column1 = New Xceed.Grid.ColumnManagerCell
        Me.daStatusSumAct = New System.Data.SqlClient.SqlDataAdapter
        Me.SqlSelectCommand1 = New System.Data.SqlClient.SqlCommand
        Me.SqlCon = New System.Data.SqlClient.SqlConnection
        Me.daStatusSumAcc = New System.Data.SqlClient.SqlDataAdapter
        Me.SqlSelectCommand2 = New System.Data.SqlClient.SqlCommand
        Me.ButtonClose = New IXRERIA.UI.Buttons.GradientButton
        Me.Label1 = New System.Windows.Forms.Label
        Me.ButtonGotoIdx = New IXRERIA.UI.Buttons.GradientButton
        CType(Me.GridControlAcc, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dataRowTemplate1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DsStatusSumary1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ColumnManagerRow1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridControlAct, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dataRowTemplate2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ColumnManagerRow2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GridControlAcc
        '
        Me.GridControlAcc.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.GridControlAcc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.GridControlAcc.Columns.Add(Me.colStatus1)
        Me.GridControlAcc.Columns.Add(Me.colAccXName)
        Me.GridControlAcc.Columns.Add(Me.colActXName1)
        Me.GridControlAcc.Columns.Add(Me.colObsName1)
        Me.GridControlAcc.Columns.Add(Me.colCount1)
        Me.GridControlAcc.Columns.Add(Me.ColStatDesAcc)
        Me.GridControlAcc.DataRowTemplate = Me.dataRowTemplate1
        Me.GridControlAcc.DataRowTemplateStyles.Add(Me.VisualGridElementStyle3)
        Me.GridControlAcc.DataRowTemplateStyles.Add(Me.VisualGridElementStyle4)
        Me.GridControlAcc.DataSource = Me.DsStatusSumary1.StatusSummeryAcc
        Me.GridControlAcc.FixedHeaderRows.Add(Me.TextRowAcc)
        Me.GridControlAcc.FixedHeaderRows.Add(Me.GroupByRow1)
        Me.GridControlAcc.FixedHeaderRows.Add(Me.ColumnManagerRow1)
        Me.GridControlAcc.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.GridControlAcc.ForeColor = System.Drawing.Color.Black
        Me.GridControlAcc.GridLineColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.GridControlAcc.GridLineStyle = System.Drawing.Drawing2D.DashStyle.Solid
        Me.GridControlAcc.InactiveSelectionBackColor = System.Drawing.Color.DarkSlateBlue
        Me.GridControlAcc.InactiveSelectionForeColor = System.Drawing.Color.White
        Me.GridControlAcc.Location = New System.Drawing.Point(8, 184)
        Me.GridControlAcc.Name = "GridControlAcc"
        Me.GridControlAcc.RowSelectorPane.BackColor = System.Drawing.Color.LightSteelBlue
        Me.GridControlAcc.SelectionBackColor = System.Drawing.Color.MediumSlateBlue
        Me.GridControlAcc.SelectionForeColor = System.Drawing.Color.White
        Me.GridControlAcc.Size = New System.Drawing.Size(584, 184)
        Me.GridControlAcc.SortedColumns.AddRange(New Xceed.Grid.Column() {Me.colActXName1})
        Me.GridControlAcc.TabIndex = 0
        Me.GridControlAcc.UIStyle = CType(1, Xceed.UI.UIStyle)
        '
        'colStatus1
        '
        Me.colStatus1.SortDirection = Xceed.Grid.SortDirection.Ascending
        Me.colStatus1.Title = "Status"
        Me.colStatus1.VisibleIndex = 1
        Me.colStatus1.Width = 42
        '
        'colAccXName
        '
        Me.colAccXName.SortDirection = Xceed.Grid.SortDirection.Ascending
        Me.colAccXName.Title = "AccXName"
        Me.colAccXName.VisibleIndex = 2
        '
        'colActXName1
        '
        Me.colActXName1.SortDirection = Xceed.Grid.SortDirection.Descending
        Me.colActXName1.Title = "ActXName"
        Me.colActXName1.VisibleIndex = 3
        '
        'colObsName1
        '
        Me.colObsName1.SortDirection = Xceed.Grid.SortDirection.Ascending
        Me.colObsName1.Title = "ObsName"
        Me.colObsName1.VisibleIndex = 4
        Me.colObsName1.Width = 106
        '
        'colCount1
        '
        Me.colCount1.SortDirection = Xceed.Grid.SortDirection.Ascending
        Me.colCount1.Title = "Count"
        Me.colCount1.VisibleIndex = 5
        '
        'ColStatDesAcc
        '
        Me.ColStatDesAcc.SortDirection = Xceed.Grid.SortDirection.Ascending
        Me.ColStatDesAcc.Title = "Status Description"
        Me.ColStatDesAcc.VisibleIndex = 0
        Me.ColStatDesAcc.Width = 141
        '
        'dataRowTemplate1
        '
        Me.dataRowTemplate1.CanBeCurrent = False
        Me.dataRowTemplate1.CanBeSelected = False
        Me.dataRowTemplate1.Cells.Add(Me.celldataRowTemplate1Status)
        Me.dataRowTemplate1.Cells.Add(Me.celldataRowTemplate1AccXName)
        Me.dataRowTemplate1.Cells.Add(Me.celldataRowTemplate1ActXName)
        Me.dataRowTemplate1.Cells.Add(Me.celldataRowTemplate1ObsName)
        Me.dataRowTemplate1.Cells.Add(Me.celldataRowTemplate1Count)
        Me.dataRowTemplate1.Cells.Add(Me.celldataRowTemplate1Column2)
        Me.dataRowTemplate1.ReadOnly = True
        Me.celldataRowTemplate1Count.HorizontalAlignment = CType(1, Xceed.Grid.HorizontalAlignment)
        Me.celldataRowTemplate1Column2.AccessibleName = "StatusText"
        '
        'VisualGridElementStyle3
        '
        Me.VisualGridElementStyle3.BackColor = System.Drawing.Color.PowderBlue
        '
        'VisualGridElementStyle4
        '
        Me.VisualGridElementStyle4.BackColor = System.Drawing.Color.FromArgb(CType(CType(195, Byte), Integer), CType(CType(231, Byte), Integer), CType(CType(236, Byte), Integer))
        '
        'DsStatusSumary1
        '
        Me.DsStatusSumary1.DataSetName = "dsStatusSumary"
        Me.DsStatusSumary1.Locale = New System.Globalization.CultureInfo("he-IL")
        Me.DsStatusSumary1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'TextRowAcc
        '
        Me.TextRowAcc.BackColor = System.Drawing.Color.LightSteelBlue
        Me.TextRowAcc.CanBeCurrent = False
        Me.TextRowAcc.Font = New System.Drawing.Font("Tahoma", 8.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle))
        Me.TextRowAcc.Text = "Account summary with none default status"
        '
        'GroupByRow1
        '
        Me.GroupByRow1.BackColor = System.Drawing.Color.LightSlateGray
        Me.GroupByRow1.CellBackColor = System.Drawing.Color.LightSteelBlue
        Me.GroupByRow1.CellFont = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.GroupByRow1.CellLayout = CType(1, Xceed.Grid.GroupByCellLayout)
        '
        'ColumnManagerRow1
        '
        Me.ColumnManagerRow1.BackColor = System.Drawing.Color.LightSteelBlue
        Me.ColumnManagerRow1.Cells.Add(Me.cellColumnManagerRow1Status)
        Me.ColumnManagerRow1.Cells.Add(Me.cellColumnManagerRow1AccXName)
        Me.ColumnManagerRow1.Cells.Add(Me.cellColumnManagerRow1ActXName)
        Me.ColumnManagerRow1.Cells.Add(Me.cellColumnManagerRow1ObsName)
        Me.ColumnManagerRow1.Cells.Add(Me.cellColumnManagerRow1Count)
        Me.ColumnManagerRow1.Cells.Add(Me.cellColumnManagerRow1Column2)
        Me.ColumnManagerRow1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.ColumnManagerRow1.ReadOnly = True
        '
        'GridControlAct
        '
        Me.GridControlAct.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.GridControlAct.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.GridControlAct.Columns.Add(Me.colStatus)
        Me.GridControlAct.Columns.Add(Me.colActXName)
        Me.GridControlAct.Columns.Add(Me.colObsName)
        Me.GridControlAct.Columns.Add(Me.colCount)
        Me.GridControlAct.Columns.Add(Me.ColStatDesAct)
        Me.GridControlAct.DataRowTemplate = Me.dataRowTemplate2
        Me.GridControlAct.DataRowTemplateStyles.Add(Me.VisualGridElementStyle1)
        Me.GridControlAct.DataRowTemplateStyles.Add(Me.VisualGridElementStyle2)
        Me.GridControlAct.DataSource = Me.DsStatusSumary1.StatusSummeryAct
        Me.GridControlAct.FixedHeaderRows.Add(Me.TextRowAct)
        Me.GridControlAct.FixedHeaderRows.Add(Me.GroupByRow2)
        Me.GridControlAct.FixedHeaderRows.Add(Me.ColumnManagerRow2)
        Me.GridControlAct.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.GridControlAct.ForeColor = System.Drawing.Color.Black
        Me.GridControlAct.GridLineColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.GridControlAct.GridLineStyle = System.Drawing.Drawing2D.DashStyle.Solid
        Me.GridControlAct.InactiveSelectionBackColor = System.Drawing.Color.DarkSlateBlue
        Me.GridControlAct.InactiveSelectionForeColor = System.Drawing.Color.White
        Me.GridControlAct.Location = New System.Drawing.Point(8, 8)
        Me.GridControlAct.Name = "GridControlAct"
        Me.GridControlAct.RowSelectorPane.BackColor = System.Drawing.Color.LightSteelBlue
        Me.GridControlAct.SelectionBackColor = System.Drawing.Color.MediumSlateBlue
        Me.GridControlAct.SelectionForeColor = System.Drawing.Color.White
        Me.GridControlAct.Size = New System.Drawing.Size(584, 160)
        Me.GridControlAct.SortedColumns.AddRange(New Xceed.Grid.Column() {Me.colObsName})
        Me.GridControlAct.TabIndex = 1
        Me.GridControlAct.UIStyle = CType(1, Xceed.UI.UIStyle)
        '
        'colStatus
        '
        Me.colStatus.SortDirection = Xceed.Grid.SortDirection.Ascending
        Me.colStatus.Title = "Status"
        Me.colStatus.VisibleIndex = 1
        Me.colStatus.Width = 40
        '
        'colActXName
        '
        Me.colActXName.SortDirection = Xceed.Grid.SortDirection.Ascending
        Me.colActXName.Title = "ActXName"
        Me.colActXName.VisibleIndex = 2
        '
        'colObsName
        '
        Me.colObsName.SortDirection = Xceed.Grid.SortDirection.Descending
        Me.colObsName.Title = "ObsName"
        Me.colObsName.VisibleIndex = 3
        '
        'colCount
        '
        Me.colCount.SortDirection = Xceed.Grid.SortDirection.Ascending
        Me.colCount.Title = "Count"
        Me.colCount.VisibleIndex = 4
        '
        'ColStatDesAct
        '
        Me.ColStatDesAct.SortDirection = Xceed.Grid.SortDirection.Ascending
        Me.ColStatDesAct.Title = "Status Description"
        Me.ColStatDesAct.VisibleIndex = 0
        Me.ColStatDesAct.Width = 137
        '
        'dataRowTemplate2
        '
        Me.dataRowTemplate2.CanBeCurrent = False
        Me.dataRowTemplate2.CanBeSelected = False
        Me.dataRowTemplate2.Cells.Add(Me.celldataRowTemplate2Status)
        Me.dataRowTemplate2.Cells.Add(Me.celldataRowTemplate2ActXName)
        Me.dataRowTemplate2.Cells.Add(Me.celldataRowTemplate2ObsName)
        Me.dataRowTemplate2.Cells.Add(Me.celldataRowTemplate2Count)
        Me.dataRowTemplate2.Cells.Add(Me.celldataRowTemplate2Column1)
        Me.dataRowTemplate2.ReadOnly = True
        Me.celldataRowTemplate2Count.HorizontalAlignment = CType(1, Xceed.Grid.HorizontalAlignment)
        Me.celldataRowTemplate2Column1.AccessibleName = "StatusText"
        '
        'VisualGridElementStyle1
        '
        Me.VisualGridElementStyle1.BackColor = System.Drawing.Color.PowderBlue
        '
        'VisualGridElementStyle2
        '
        Me.VisualGridElementStyle2.BackColor = System.Drawing.Color.FromArgb(CType(CType(195, Byte), Integer), CType(CType(231, Byte), Integer), CType(CType(236, Byte), Integer))
        '
        'TextRowAct
        '
        Me.TextRowAct.BackColor = System.Drawing.Color.LightSteelBlue
        Me.TextRowAct.CanBeCurrent = False
        Me.TextRowAct.Font = New System.Drawing.Font("Tahoma", 8.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle))
        Me.TextRowAct.Text = "Activity summary with none default status"
        '
        'GroupByRow2
        '
        Me.GroupByRow2.BackColor = System.Drawing.Color.LightSlateGray
        Me.GroupByRow2.CellBackColor = System.Drawing.Color.LightSteelBlue
        Me.GroupByRow2.CellFont = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.GroupByRow2.CellLayout = CType(1, Xceed.Grid.GroupByCellLayout)
        '
        'ColumnManagerRow2
        '
        Me.ColumnManagerRow2.BackColor = System.Drawing.Color.LightSteelBlue
        Me.ColumnManagerRow2.Cells.Add(Me.cellColumnManagerRow2Status)
        Me.ColumnManagerRow2.Cells.Add(Me.cellColumnManagerRow2ActXName)
        Me.ColumnManagerRow2.Cells.Add(Me.cellColumnManagerRow2ObsName)
        Me.ColumnManagerRow2.Cells.Add(Me.cellColumnManagerRow2Count)
        Me.ColumnManagerRow2.Cells.Add(Me.cellColumnManagerRow2Column1)
        Me.ColumnManagerRow2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.ColumnManagerRow2.ReadOnly = True
        '
        'daStatusSumAct
        '
        Me.daStatusSumAct.SelectCommand = Me.SqlSelectCommand1
        Me.daStatusSumAct.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "StatusSummeryAct", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("Status", "Status"), New System.Data.Common.DataColumnMapping("ActXName", "ActXName"), New System.Data.Common.DataColumnMapping("ObsName", "ObsName"), New System.Data.Common.DataColumnMapping("Count", "Count")})})
        '
        'SqlSelectCommand1
        '
        Me.SqlSelectCommand1.CommandText = "SELECT Status, ActXName, ObsName, [Count] FROM StatusSummeryAct"
        Me.SqlSelectCommand1.Connection = Me.SqlCon
        '
        'SqlCon
        '
        Me.SqlCon.ConnectionString = "Data Source=dbhost.example\SQL2000;Initial Catalog=EmptyScripts;Integrated Security=True"
        Me.SqlCon.FireInfoMessageEventOnUserErrors = False
        '
        'daStatusSumAcc
        '
        Me.daStatusSumAcc.SelectCommand = Me.SqlSelectCommand2
        Me.daStatusSumAcc.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "StatusSummeryAcc", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("Status", "Status"), New System.Data.Common.DataColumnMapping("AccXName", "AccXName"), New System.Data.Common.DataColumnMapping("ActXName", "ActXName"), New System.Data.Common.DataColumnMapping("ObsName", "ObsName"), New System.Data.Common.DataColumnMapping("Count", "Count")})})
        '
        'SqlSelectCommand2
        '
        Me.SqlSelectCommand2.CommandText = "SELECT Status, AccXName, ActXName, ObsName, [Count] FROM StatusSummeryAcc"
        Me.SqlSelectCommand2.Connection = Me.SqlCon
        '
        'ButtonClose
        '
        Me.ButtonClose.BorderColor = System.Drawing.Color.Black
        Me.ButtonClose.BorderFocusColor = System.Drawing.Color.DeepSkyBlue
        Me.ButtonClose.DownColor1 = System.Drawing.Color.AliceBlue
        Me.ButtonClose.DownColor2 = System.Drawing.Color.Lavender
        Me.ButtonClose.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.ButtonClose.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtonClose.FontHoverColor = System.Drawing.Color.DarkRed
        Me.ButtonClose.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.ButtonClose.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.ButtonClose.HoverColor1 = System.Drawing.Color.White
        Me.ButtonClose.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.ButtonClose.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.ButtonClose.Location = New System.Drawing.Point(504, 376)
        Me.ButtonClose.Name = "ButtonClose"
        Me.ButtonClose.NormalColor1 = System.Drawing.Color.White
        Me.ButtonClose.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.ButtonClose.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.ButtonClose.Size = New System.Drawing.Size(88, 32)
        Me.ButtonClose.TabIndex = 2
        Me.ButtonClose.Text = "&Close"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Info
        Me.Label1.Location = New System.Drawing.Point(8, 376)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(400, 32)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Accounts and Activity  Summary of new and auto changed items that need your attent" & _
            "ion if found"
        '
        'ButtonGotoIdx
        '
        Me.ButtonGotoIdx.BorderColor = System.Drawing.Color.Black
        Me.ButtonGotoIdx.BorderFocusColor = System.Drawing.Color.DeepSkyBlue
        Me.ButtonGotoIdx.DownColor1 = System.Drawing.Color.AliceBlue
        Me.ButtonGotoIdx.DownColor2 = System.Drawing.Color.Lavender
        Me.ButtonGotoIdx.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.ButtonGotoIdx.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtonGotoIdx.FontHoverColor = System.Drawing.Color.DarkRed
        Me.ButtonGotoIdx.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.ButtonGotoIdx.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.ButtonGotoIdx.HoverColor1 = System.Drawing.Color.White
        Me.ButtonGotoIdx.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.ButtonGotoIdx.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.ButtonGotoIdx.Location = New System.Drawing.Point(408, 376)
        Me.ButtonGotoIdx.Name = "ButtonGotoIdx"
        Me.ButtonGotoIdx.NormalColor1 = System.Drawing.Color.White
        Me.ButtonGotoIdx.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.ButtonGotoIdx.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.ButtonGotoIdx.Size = New System.Drawing.Size(88, 32)
        Me.ButtonGotoIdx.TabIndex = 4
        Me.ButtonGotoIdx.Text = "Open Dimensions"
        Me.ButtonGotoIdx.Visible = False
        '
        'frmStatus
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(602, 424)
        Me.Controls.Add(Me.ButtonGotoIdx)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.ButtonClose)
        Me.Controls.Add(Me.GridControlAct)
        Me.Controls.Add(Me.GridControlAcc)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmStatus"
        Me.Text = "Status Summary"
        CType(Me.GridControlAcc, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dataRowTemplate1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DsStatusSumary1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ColumnManagerRow1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridControlAct, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dataRowTemplate2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ColumnManagerRow2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

#End Region
#Region "Variables defininitions"

    Friend WithEvents GroupByRow1 As Xceed.Grid.GroupByRow
    Friend WithEvents ColumnManagerRow1 As Xceed.Grid.ColumnManagerRow
    Friend WithEvents dataRowTemplate1 As Xceed.Grid.DataRow
    Friend WithEvents GroupByRow2 As Xceed.Grid.GroupByRow
    Friend WithEvents ColumnManagerRow2 As Xceed.Grid.ColumnManagerRow
    Friend WithEvents dataRowTemplate2 As Xceed.Grid.DataRow
    Friend WithEvents SqlSelectCommand1 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlCon As System.Data.SqlClient.SqlConnection
    Friend WithEvents daStatusSumAct As System.Data.SqlClient.SqlDataAdapter
    Friend WithEvents DsStatusSumary1 As IXRERIA.MelvoTix.Data.dsStatusSumary
    Friend WithEvents colStatus As Xceed.Grid.DataBoundColumn
    Friend WithEvents cellColumnManagerRow2Status As Xceed.Grid.ColumnManagerCell
    Friend WithEvents celldataRowTemplate2Status As Xceed.Grid.DataCell
    Friend WithEvents colActXName As Xceed.Grid.DataBoundColumn
    Friend WithEvents cellColumnManagerRow2ActXName As Xceed.Grid.ColumnManagerCell
    Friend WithEvents celldataRowTemplate2ActXName As Xceed.Grid.DataCell
    Friend WithEvents colObsName As Xceed.Grid.DataBoundColumn
    Friend WithEvents cellColumnManagerRow2ObsName As Xceed.Grid.ColumnManagerCell
    Friend WithEvents celldataRowTemplate2ObsName As Xceed.Grid.DataCell
    Friend WithEvents colCount As Xceed.Grid.DataBoundColumn
    Friend WithEvents cellColumnManagerRow2Count As Xceed.Grid.ColumnManagerCell
    Friend WithEvents celldataRowTemplate2Count As Xceed.Grid.DataCell
    Friend WithEvents daStatusSumAcc As System.Data.SqlClient.SqlDataAdapter
    Friend WithEvents SqlSelectCommand2 As System.Data.SqlClient.SqlCommand
    Friend WithEvents colStatus1 As Xceed.Grid.DataBoundColumn
    Friend WithEvents cellColumnManagerRow1Status As Xceed.Grid.ColumnManagerCell
    Friend WithEvents celldataRowTemplate1Status As Xceed.Grid.DataCell
    Friend WithEvents colAccXName As Xceed.Grid.DataBoundColumn
    Friend WithEvents cellColumnManagerRow1AccXName As Xceed.Grid.ColumnManagerCell
    Friend WithEvents celldataRowTemplate1AccXName As Xceed.Grid.DataCell
    Friend WithEvents colActXName1 As Xceed.Grid.DataBoundColumn
    Friend WithEvents cellColumnManagerRow1ActXName As Xceed.Grid.ColumnManagerCell
    Friend WithEvents celldataRowTemplate1ActXName As Xceed.Grid.DataCell
    Friend WithEvents colObsName1 As Xceed.Grid.DataBoundColumn
    Friend WithEvents cellColumnManagerRow1ObsName As Xceed.Grid.ColumnManagerCell
    Friend WithEvents celldataRowTemplate1ObsName As Xceed.Grid.DataCell
    Friend WithEvents colCount1 As Xceed.Grid.DataBoundColumn
    Friend WithEvents cellColumnManagerRow1Count As Xceed.Grid.ColumnManagerCell
    Friend WithEvents celldataRowTemplate1Count As Xceed.Grid.DataCell
    Friend WithEvents TextRowAct As Xceed.Grid.TextRow
    Friend WithEvents TextRowAcc As Xceed.Grid.TextRow
    Friend WithEvents ButtonClose As IXRERIA.UI.Buttons.GradientButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ButtonGotoIdx As IXRERIA.UI.Buttons.GradientButton
    Friend WithEvents cellColumnManagerRow2Column1 As Xceed.Grid.ColumnManagerCell
    Friend WithEvents celldataRowTemplate2Column1 As Xceed.Grid.DataCell
    Friend WithEvents cellColumnManagerRow1Column2 As Xceed.Grid.ColumnManagerCell
    Friend WithEvents celldataRowTemplate1Column2 As Xceed.Grid.DataCell
    Friend WithEvents GridControlAcc As Xceed.Grid.GridControl
    Friend WithEvents GridControlAct As Xceed.Grid.GridControl
    Friend WithEvents ColStatDesAcc As Xceed.Grid.Column
    Friend WithEvents ColStatDesAct As Xceed.Grid.Column
    Friend WithEvents VisualGridElementStyle1 As Xceed.Grid.VisualGridElementStyle
    Friend WithEvents VisualGridElementStyle2 As Xceed.Grid.VisualGridElementStyle
    Friend WithEvents VisualGridElementStyle3 As Xceed.Grid.VisualGridElementStyle
    Friend WithEvents VisualGridElementStyle4 As Xceed.Grid.VisualGridElementStyle
#End Region
End Class
