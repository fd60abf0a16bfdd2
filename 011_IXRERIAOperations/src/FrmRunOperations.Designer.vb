Partial Class frmRunOperations
    Inherits IXRERIA.UI.Forms.frmGradient

    ' Form overide dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
            If (Not Timer Is Nothing) Then
                Timer.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    ' Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    <DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRunOperations))
        Me.PanelMain = New System.Windows.Forms.Panel
        Me.PanelMiddle = New System.Windows.Forms.Panel
        Me.RichTextBox1 = New System.Windows.Forms.RichTextBox
        Me.PanelMidMid = New System.Windows.Forms.Panel
        Me.Splitter1 = New System.Windows.Forms.Splitter
        Me.GridControl1 = New Xceed.Grid.GridControl
        Me.colGlobalName = New Xceed.Grid.DataBoundColumn
        Me.colStartDateTime = New Xceed.Grid.DataBoundColumn
        Me.colRepeatType = New Xceed.Grid.DataBoundColumn
        Me.colRepeatTypeUnits = New Xceed.Grid.DataBoundColumn
        Me.colRepeatTimes = New Xceed.Grid.DataBoundColumn
        Me.colRunID = New Xceed.Grid.DataBoundColumn
        Me.coltblOperationsMaintblOperationDetails = New Xceed.Grid.DataBoundColumn
        Me.dataRowTemplate2 = New Xceed.Grid.DataRow
        Me.celldataRowTemplate2GlobalName = New Xceed.Grid.DataCell
        Me.celldataRowTemplate2StartDateTime = New Xceed.Grid.DataCell
        Me.celldataRowTemplate2RepeatType = New Xceed.Grid.DataCell
        Me.celldataRowTemplate2RepeatTypeUnits = New Xceed.Grid.DataCell
        Me.celldataRowTemplate2RepeatTimes = New Xceed.Grid.DataCell
        Me.celldataRowTemplate2RunID = New Xceed.Grid.DataCell
        Me.celldataRowTemplate2tblOperationsMaintblOperationDetails = New Xceed.Grid.DataCell
        Me.VisualGridElementStyle3 = New Xceed.Grid.VisualGridElementStyle
        Me.VisualGridElementStyle4 = New Xceed.Grid.VisualGridElementStyle
        Me.DsOperationSchedules1 = New IXRERIA.Operations.dsOperationSchedules
        Me.detailGridTemplate2 = New Xceed.Grid.DetailGrid
        Me.colRunID1 = New Xceed.Grid.DataBoundColumn
        Me.colGlobalName1 = New Xceed.Grid.DataBoundColumn
        Me.colOperationOrder = New Xceed.Grid.DataBoundColumn
        Me.colOperationType = New Xceed.Grid.DataBoundColumn
        Me.colOperationName = New Xceed.Grid.DataBoundColumn
        Me.colOperationDetail1 = New Xceed.Grid.DataBoundColumn
        Me.colOperationDetail2 = New Xceed.Grid.DataBoundColumn
        Me.colOperationDetail3 = New Xceed.Grid.DataBoundColumn
        Me.dataRowTemplate3 = New Xceed.Grid.DataRow
        Me.celldataRowTemplate3RunID = New Xceed.Grid.DataCell
        Me.celldataRowTemplate3GlobalName = New Xceed.Grid.DataCell
        Me.celldataRowTemplate3OperationOrder = New Xceed.Grid.DataCell
        Me.celldataRowTemplate3OperationType = New Xceed.Grid.DataCell
        Me.celldataRowTemplate3OperationName = New Xceed.Grid.DataCell
        Me.celldataRowTemplate3OperationDetail1 = New Xceed.Grid.DataCell
        Me.celldataRowTemplate3OperationDetail2 = New Xceed.Grid.DataCell
        Me.celldataRowTemplate3OperationDetail3 = New Xceed.Grid.DataCell
        Me.VisualGridElementStyle7 = New Xceed.Grid.VisualGridElementStyle
        Me.VisualGridElementStyle8 = New Xceed.Grid.VisualGridElementStyle
        Me.ColumnManagerRow3 = New Xceed.Grid.ColumnManagerRow
        Me.cellColumnManagerRow3RunID = New Xceed.Grid.ColumnManagerCell
        Me.cellColumnManagerRow3GlobalName = New Xceed.Grid.ColumnManagerCell
        Me.cellColumnManagerRow3OperationOrder = New Xceed.Grid.ColumnManagerCell
        Me.cellColumnManagerRow3OperationType = New Xceed.Grid.ColumnManagerCell
        Me.cellColumnManagerRow3OperationName = New Xceed.Grid.ColumnManagerCell
        Me.cellColumnManagerRow3OperationDetail1 = New Xceed.Grid.ColumnManagerCell
        Me.cellColumnManagerRow3OperationDetail2 = New Xceed.Grid.ColumnManagerCell
        Me.cellColumnManagerRow3OperationDetail3 = New Xceed.Grid.ColumnManagerCell
        Me.ColumnManagerRow2 = New Xceed.Grid.ColumnManagerRow
        Me.cellColumnManagerRow2GlobalName = New Xceed.Grid.ColumnManagerCell
        Me.cellColumnManagerRow2StartDateTime = New Xceed.Grid.ColumnManagerCell
        Me.cellColumnManagerRow2RepeatType = New Xceed.Grid.ColumnManagerCell
        Me.cellColumnManagerRow2RepeatTypeUnits = New Xceed.Grid.ColumnManagerCell
        Me.cellColumnManagerRow2RepeatTimes = New Xceed.Grid.ColumnManagerCell
        Me.cellColumnManagerRow2RunID = New Xceed.Grid.ColumnManagerCell
        Me.cellColumnManagerRow2tblOperationsMaintblOperationDetails = New Xceed.Grid.ColumnManagerCell
        Me.PanelButtom = New System.Windows.Forms.Panel
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar
        Me.ButtonCancel = New IXRERIA.UI.Buttons.GradientButton
        Me.PanelAniPic = New System.Windows.Forms.Panel
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.PanelTopButs = New System.Windows.Forms.Panel
        Me.ButtonAbort = New IXRERIA.UI.Buttons.GradientButton
        Me.ButtonPause = New IXRERIA.UI.Buttons.GradientButton
        Me.ButtonStop = New IXRERIA.UI.Buttons.GradientButton
        Me.ButtonRun = New IXRERIA.UI.Buttons.GradientButton
        Me.ColumnManagerRow1 = New Xceed.Grid.ColumnManagerRow
        Me.dataRowTemplate1 = New Xceed.Grid.DataRow
        Me.detailGridTemplate1 = New Xceed.Grid.DetailGrid
        Me.VisualGridElementStyle1 = New Xceed.Grid.VisualGridElementStyle
        Me.VisualGridElementStyle2 = New Xceed.Grid.VisualGridElementStyle
        Me.celldataRowTemplate2ServerName1 = New Xceed.Grid.DataCell
        Me.celldataRowTemplate2DBname1 = New Xceed.Grid.DataCell
        Me.celldataRowTemplate2StartDateTime1 = New Xceed.Grid.DataCell
        Me.celldataRowTemplate2RepeatType1 = New Xceed.Grid.DataCell
        Me.celldataRowTemplate2RepeatTimes1 = New Xceed.Grid.DataCell
        Me.celldataRowTemplate2tblOperationsMaintblOperationDetails1 = New Xceed.Grid.DataCell
        Me.celldataRowTemplate2GlobalName1 = New Xceed.Grid.DataCell
        Me.celldataRowTemplate2RepeatTypeUnits1 = New Xceed.Grid.DataCell
        Me.VisualGridElementStyle5 = New Xceed.Grid.VisualGridElementStyle
        Me.VisualGridElementStyle6 = New Xceed.Grid.VisualGridElementStyle
        Me.VisualGridElementStyle11 = New Xceed.Grid.VisualGridElementStyle
        Me.VisualGridElementStyle12 = New Xceed.Grid.VisualGridElementStyle
        Me.VisualGridElementStyle13 = New Xceed.Grid.VisualGridElementStyle
        Me.VisualGridElementStyle14 = New Xceed.Grid.VisualGridElementStyle
        Me.cellColumnManagerRow2tblPendingtblPendingDetails = New Xceed.Grid.ColumnManagerCell
        Me.cellColumnManagerRow2tblPendingtblPendingDetails1 = New Xceed.Grid.ColumnManagerCell
        Me.PanelMain.SuspendLayout()
        Me.PanelMiddle.SuspendLayout()
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dataRowTemplate2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DsOperationSchedules1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.detailGridTemplate2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dataRowTemplate3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ColumnManagerRow3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ColumnManagerRow2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelButtom.SuspendLayout()
        Me.PanelAniPic.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelTopButs.SuspendLayout()
        CType(Me.ColumnManagerRow1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dataRowTemplate1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.detailGridTemplate1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PanelMain
        '
        Me.PanelMain.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PanelMain.BackColor = System.Drawing.Color.Transparent
        Me.PanelMain.Controls.Add(Me.PanelMiddle)
        Me.PanelMain.Controls.Add(Me.PanelButtom)
        Me.PanelMain.Controls.Add(Me.PanelTopButs)
        Me.PanelMain.Location = New System.Drawing.Point(8, 8)
        Me.PanelMain.Name = "PanelMain"
        Me.PanelMain.Size = New System.Drawing.Size(576, 552)
        Me.PanelMain.TabIndex = 0
        '
        'PanelMiddle
        '
        Me.PanelMiddle.Controls.Add(Me.RichTextBox1)
        Me.PanelMiddle.Controls.Add(Me.PanelMidMid)
        Me.PanelMiddle.Controls.Add(Me.Splitter1)
        Me.PanelMiddle.Controls.Add(Me.GridControl1)
        Me.PanelMiddle.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelMiddle.Location = New System.Drawing.Point(0, 56)
        Me.PanelMiddle.Name = "PanelMiddle"
        Me.PanelMiddle.Size = New System.Drawing.Size(576, 448)
        Me.PanelMiddle.TabIndex = 3
        '
        'RichTextBox1
        '
        Me.RichTextBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RichTextBox1.Location = New System.Drawing.Point(0, 155)
        Me.RichTextBox1.Name = "RichTextBox1"
        Me.RichTextBox1.Size = New System.Drawing.Size(576, 293)
        Me.RichTextBox1.TabIndex = 2
        Me.RichTextBox1.Text = ""
        '
        'PanelMidMid
        '
        Me.PanelMidMid.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelMidMid.Location = New System.Drawing.Point(0, 139)
        Me.PanelMidMid.Name = "PanelMidMid"
        Me.PanelMidMid.Size = New System.Drawing.Size(576, 16)
        Me.PanelMidMid.TabIndex = 1
        '
        'Splitter1
        '
        Me.Splitter1.BackColor = System.Drawing.Color.White
        Me.Splitter1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Splitter1.Location = New System.Drawing.Point(0, 136)
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(576, 3)
        Me.Splitter1.TabIndex = 3
        Me.Splitter1.TabStop = False
        '
        'GridControl1
        '
        Me.GridControl1.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.GridControl1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.GridControl1.Columns.Add(Me.colGlobalName)
        Me.GridControl1.Columns.Add(Me.colStartDateTime)
        Me.GridControl1.Columns.Add(Me.colRepeatType)
        Me.GridControl1.Columns.Add(Me.colRepeatTypeUnits)
        Me.GridControl1.Columns.Add(Me.colRepeatTimes)
        Me.GridControl1.Columns.Add(Me.colRunID)
        Me.GridControl1.Columns.Add(Me.coltblOperationsMaintblOperationDetails)
        Me.GridControl1.DataMember = "tblOperationsMain"
        Me.GridControl1.DataRowTemplate = Me.dataRowTemplate2
        Me.GridControl1.DataRowTemplateStyles.Add(Me.VisualGridElementStyle3)
        Me.GridControl1.DataRowTemplateStyles.Add(Me.VisualGridElementStyle4)
        Me.GridControl1.DataSource = Me.DsOperationSchedules1
        Me.GridControl1.DetailGridTemplates.Add(Me.detailGridTemplate2)
        Me.GridControl1.Dock = System.Windows.Forms.DockStyle.Top
        Me.GridControl1.FixedHeaderRows.Add(Me.ColumnManagerRow2)
        Me.GridControl1.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.GridControl1.ForeColor = System.Drawing.Color.Black
        Me.GridControl1.GridLineColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.GridControl1.GridLineStyle = System.Drawing.Drawing2D.DashStyle.Solid
        Me.GridControl1.InactiveSelectionBackColor = System.Drawing.Color.DarkSlateBlue
        Me.GridControl1.InactiveSelectionForeColor = System.Drawing.Color.White
        Me.GridControl1.Location = New System.Drawing.Point(0, 0)
        Me.GridControl1.Name = "GridControl1"
        Me.GridControl1.ReadOnly = True
        Me.GridControl1.RowSelectorPane.BackColor = System.Drawing.Color.LightSteelBlue
        Me.GridControl1.SelectionBackColor = System.Drawing.Color.MediumSlateBlue
        Me.GridControl1.SelectionForeColor = System.Drawing.Color.White
        Me.GridControl1.Size = New System.Drawing.Size(576, 136)
        Me.GridControl1.TabIndex = 0
        Me.GridControl1.UIStyle = Xceed.UI.UIStyle.System
        '
        'colGlobalName
        '
        Me.colGlobalName.SortDirection = Xceed.Grid.SortDirection.Ascending
        Me.colGlobalName.Title = "GlobalName"
        Me.colGlobalName.VisibleIndex = 1
        Me.colGlobalName.Initialize("GlobalName")
        '
        'colStartDateTime
        '
        Me.colStartDateTime.SortDirection = Xceed.Grid.SortDirection.Ascending
        Me.colStartDateTime.Title = "StartDateTime"
        Me.colStartDateTime.VisibleIndex = 0
        Me.colStartDateTime.Width = 126
        Me.colStartDateTime.Initialize("StartDateTime")
        '
        'colRepeatType
        '
        Me.colRepeatType.SortDirection = Xceed.Grid.SortDirection.Ascending
        Me.colRepeatType.Title = "RepeatType"
        Me.colRepeatType.Visible = False
        Me.colRepeatType.VisibleIndex = 2
        Me.colRepeatType.Initialize("RepeatType")
        '
        'colRepeatTypeUnits
        '
        Me.colRepeatTypeUnits.SortDirection = Xceed.Grid.SortDirection.Ascending
        Me.colRepeatTypeUnits.Title = "RepeatTypeUnits"
        Me.colRepeatTypeUnits.Visible = False
        Me.colRepeatTypeUnits.VisibleIndex = 3
        Me.colRepeatTypeUnits.Initialize("RepeatTypeUnits")
        '
        'colRepeatTimes
        '
        Me.colRepeatTimes.SortDirection = Xceed.Grid.SortDirection.Ascending
        Me.colRepeatTimes.Title = "RepeatTimes"
        Me.colRepeatTimes.Visible = False
        Me.colRepeatTimes.VisibleIndex = 4
        Me.colRepeatTimes.Initialize("RepeatTimes")
        '
        'colRunID
        '
        Me.colRunID.SortDirection = Xceed.Grid.SortDirection.Ascending
        Me.colRunID.Title = "RunID"
        Me.colRunID.Visible = False
        Me.colRunID.VisibleIndex = 5
        Me.colRunID.Initialize("RunID")
        '
        'coltblOperationsMaintblOperationDetails
        '
        Me.coltblOperationsMaintblOperationDetails.SortDirection = Xceed.Grid.SortDirection.Ascending
        Me.coltblOperationsMaintblOperationDetails.Title = "tblOperationsMaintblOperationDetails"
        Me.coltblOperationsMaintblOperationDetails.Visible = False
        Me.coltblOperationsMaintblOperationDetails.VisibleIndex = 6
        Me.coltblOperationsMaintblOperationDetails.Initialize("tblOperationsMaintblOperationDetails")
        '
        'dataRowTemplate2
        '
        Me.dataRowTemplate2.AccessibleName = "Data row 1 in data row template"
        Me.dataRowTemplate2.CanBeSelected = True
        Me.dataRowTemplate2.Cells.Add(Me.celldataRowTemplate2GlobalName)
        Me.dataRowTemplate2.Cells.Add(Me.celldataRowTemplate2StartDateTime)
        Me.dataRowTemplate2.Cells.Add(Me.celldataRowTemplate2RepeatType)
        Me.dataRowTemplate2.Cells.Add(Me.celldataRowTemplate2RepeatTypeUnits)
        Me.dataRowTemplate2.Cells.Add(Me.celldataRowTemplate2RepeatTimes)
        Me.dataRowTemplate2.Cells.Add(Me.celldataRowTemplate2RunID)
        Me.dataRowTemplate2.Cells.Add(Me.celldataRowTemplate2tblOperationsMaintblOperationDetails)
        Me.dataRowTemplate2.Height = 17
        Me.dataRowTemplate2.ReadOnly = True
        '
        'celldataRowTemplate2GlobalName
        '
        Me.celldataRowTemplate2GlobalName.Initialize("GlobalName")
        '
        'celldataRowTemplate2StartDateTime
        '
        Me.celldataRowTemplate2StartDateTime.Initialize("StartDateTime")
        '
        'celldataRowTemplate2RepeatType
        '
        Me.celldataRowTemplate2RepeatType.Initialize("RepeatType")
        '
        'celldataRowTemplate2RepeatTypeUnits
        '
        Me.celldataRowTemplate2RepeatTypeUnits.Initialize("RepeatTypeUnits")
        '
        'celldataRowTemplate2RepeatTimes
        '
        Me.celldataRowTemplate2RepeatTimes.Initialize("RepeatTimes")
        '
        'celldataRowTemplate2RunID
        '
        Me.celldataRowTemplate2RunID.Initialize("RunID")
        '
        'celldataRowTemplate2tblOperationsMaintblOperationDetails
        '
        Me.celldataRowTemplate2tblOperationsMaintblOperationDetails.Initialize("tblOperationsMaintblOperationDetails")
        '
        'VisualGridElementStyle3
        '
        Me.VisualGridElementStyle3.BackColor = System.Drawing.Color.Azure
        '
        'VisualGridElementStyle4
        '
        Me.VisualGridElementStyle4.BackColor = System.Drawing.Color.FromArgb(CType(CType(195, Byte), Integer), CType(CType(231, Byte), Integer), CType(CType(236, Byte), Integer))
        '
        'DsOperationSchedules1
        '
        Me.DsOperationSchedules1.DataSetName = "dsOperationSchedules"
        Me.DsOperationSchedules1.Locale = New System.Globalization.CultureInfo("he-IL")
        Me.DsOperationSchedules1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'detailGridTemplate2
        '
        Me.detailGridTemplate2.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.detailGridTemplate2.Collapsed = True
        Me.detailGridTemplate2.Columns.Add(Me.colRunID1)
        Me.detailGridTemplate2.Columns.Add(Me.colGlobalName1)
        Me.detailGridTemplate2.Columns.Add(Me.colOperationOrder)
        Me.detailGridTemplate2.Columns.Add(Me.colOperationType)
        Me.detailGridTemplate2.Columns.Add(Me.colOperationName)
        Me.detailGridTemplate2.Columns.Add(Me.colOperationDetail1)
        Me.detailGridTemplate2.Columns.Add(Me.colOperationDetail2)
        Me.detailGridTemplate2.Columns.Add(Me.colOperationDetail3)
        Me.detailGridTemplate2.DataMember = "tblOperationsMain.tblOperationsMaintblOperationDetails"
        Me.detailGridTemplate2.DataRowTemplate = Me.dataRowTemplate3
        Me.detailGridTemplate2.DataRowTemplateStyles.Add(Me.VisualGridElementStyle7)
        Me.detailGridTemplate2.DataRowTemplateStyles.Add(Me.VisualGridElementStyle8)
        Me.detailGridTemplate2.DataSource = Me.DsOperationSchedules1
        Me.detailGridTemplate2.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.detailGridTemplate2.ForeColor = System.Drawing.Color.Black
        Me.detailGridTemplate2.HeaderRows.Add(Me.ColumnManagerRow3)
        Me.detailGridTemplate2.InactiveSelectionBackColor = System.Drawing.Color.DarkSlateBlue
        Me.detailGridTemplate2.InactiveSelectionForeColor = System.Drawing.Color.White
        Me.detailGridTemplate2.SelectionBackColor = System.Drawing.Color.MediumSlateBlue
        Me.detailGridTemplate2.SelectionForeColor = System.Drawing.Color.White
        '
        'colRunID1
        '
        Me.colRunID1.Title = "RunID"
        Me.colRunID1.Visible = False
        Me.colRunID1.VisibleIndex = 0
        Me.colRunID1.Initialize("RunID")
        '
        'colGlobalName1
        '
        Me.colGlobalName1.Title = "GlobalName"
        Me.colGlobalName1.Visible = False
        Me.colGlobalName1.VisibleIndex = 1
        Me.colGlobalName1.Initialize("GlobalName")
        '
        'colOperationOrder
        '
        Me.colOperationOrder.Title = "OperationOrder"
        Me.colOperationOrder.VisibleIndex = 2
        Me.colOperationOrder.Initialize("OperationOrder")
        '
        'colOperationType
        '
        Me.colOperationType.Title = "OperationType"
        Me.colOperationType.Visible = False
        Me.colOperationType.VisibleIndex = 3
        Me.colOperationType.Initialize("OperationType")
        '
        'colOperationName
        '
        Me.colOperationName.Title = "OperationName"
        Me.colOperationName.VisibleIndex = 4
        Me.colOperationName.Initialize("OperationName")
        '
        'colOperationDetail1
        '
        Me.colOperationDetail1.Title = "OperationDetail1"
        Me.colOperationDetail1.VisibleIndex = 5
        Me.colOperationDetail1.Initialize("OperationDetail1")
        '
        'colOperationDetail2
        '
        Me.colOperationDetail2.Title = "OperationDetail2"
        Me.colOperationDetail2.VisibleIndex = 6
        Me.colOperationDetail2.Initialize("OperationDetail2")
        '
        'colOperationDetail3
        '
        Me.colOperationDetail3.Title = "OperationDetail3"
        Me.colOperationDetail3.VisibleIndex = 7
        Me.colOperationDetail3.Initialize("OperationDetail3")
        '
        'dataRowTemplate3
        '
        Me.dataRowTemplate3.Cells.Add(Me.celldataRowTemplate3RunID)
        Me.dataRowTemplate3.Cells.Add(Me.celldataRowTemplate3GlobalName)
        Me.dataRowTemplate3.Cells.Add(Me.celldataRowTemplate3OperationOrder)
        Me.dataRowTemplate3.Cells.Add(Me.celldataRowTemplate3OperationType)
        Me.dataRowTemplate3.Cells.Add(Me.celldataRowTemplate3OperationName)
        Me.dataRowTemplate3.Cells.Add(Me.celldataRowTemplate3OperationDetail1)
        Me.dataRowTemplate3.Cells.Add(Me.celldataRowTemplate3OperationDetail2)
        Me.dataRowTemplate3.Cells.Add(Me.celldataRowTemplate3OperationDetail3)
        '
        'celldataRowTemplate3RunID
        '
        Me.celldataRowTemplate3RunID.Initialize("RunID")
        '
        'celldataRowTemplate3GlobalName
        '
        Me.celldataRowTemplate3GlobalName.Initialize("GlobalName")
        '
        'celldataRowTemplate3OperationOrder
        '
        Me.celldataRowTemplate3OperationOrder.Initialize("OperationOrder")
        '
        'celldataRowTemplate3OperationType
        '
        Me.celldataRowTemplate3OperationType.Initialize("OperationType")
        '
        'celldataRowTemplate3OperationName
        '
        Me.celldataRowTemplate3OperationName.Initialize("OperationName")
        '
        'celldataRowTemplate3OperationDetail1
        '
        Me.celldataRowTemplate3OperationDetail1.Initialize("OperationDetail1")
        '
        'celldataRowTemplate3OperationDetail2
        '
        Me.celldataRowTemplate3OperationDetail2.Initialize("OperationDetail2")
        '
        'celldataRowTemplate3OperationDetail3
        '
        Me.celldataRowTemplate3OperationDetail3.Initialize("OperationDetail3")
        '
        'VisualGridElementStyle7
        '
        Me.VisualGridElementStyle7.BackColor = System.Drawing.Color.Azure
        '
        'VisualGridElementStyle8
        '
        Me.VisualGridElementStyle8.BackColor = System.Drawing.Color.FromArgb(CType(CType(195, Byte), Integer), CType(CType(231, Byte), Integer), CType(CType(236, Byte), Integer))
        '
        'ColumnManagerRow3
        '
        Me.ColumnManagerRow3.AllowColumnReorder = False
        Me.ColumnManagerRow3.AllowSort = False
        Me.ColumnManagerRow3.BackColor = System.Drawing.Color.LightSteelBlue
        Me.ColumnManagerRow3.Cells.Add(Me.cellColumnManagerRow3RunID)
        Me.ColumnManagerRow3.Cells.Add(Me.cellColumnManagerRow3GlobalName)
        Me.ColumnManagerRow3.Cells.Add(Me.cellColumnManagerRow3OperationOrder)
        Me.ColumnManagerRow3.Cells.Add(Me.cellColumnManagerRow3OperationType)
        Me.ColumnManagerRow3.Cells.Add(Me.cellColumnManagerRow3OperationName)
        Me.ColumnManagerRow3.Cells.Add(Me.cellColumnManagerRow3OperationDetail1)
        Me.ColumnManagerRow3.Cells.Add(Me.cellColumnManagerRow3OperationDetail2)
        Me.ColumnManagerRow3.Cells.Add(Me.cellColumnManagerRow3OperationDetail3)
        Me.ColumnManagerRow3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        '
        'cellColumnManagerRow3RunID
        '
        Me.cellColumnManagerRow3RunID.Initialize("RunID")
        '
        'cellColumnManagerRow3GlobalName
        '
        Me.cellColumnManagerRow3GlobalName.Initialize("GlobalName")
        '
        'cellColumnManagerRow3OperationOrder
        '
        Me.cellColumnManagerRow3OperationOrder.Initialize("OperationOrder")
        '
        'cellColumnManagerRow3OperationType
        '
        Me.cellColumnManagerRow3OperationType.Initialize("OperationType")
        '
        'cellColumnManagerRow3OperationName
        '
        Me.cellColumnManagerRow3OperationName.Initialize("OperationName")
        '
        'cellColumnManagerRow3OperationDetail1
        '
        Me.cellColumnManagerRow3OperationDetail1.Initialize("OperationDetail1")
        '
        'cellColumnManagerRow3OperationDetail2
        '
        Me.cellColumnManagerRow3OperationDetail2.Initialize("OperationDetail2")
        '
        'cellColumnManagerRow3OperationDetail3
        '
        Me.cellColumnManagerRow3OperationDetail3.Initialize("OperationDetail3")
        '
        'ColumnManagerRow2
        '
        Me.ColumnManagerRow2.AccessibleName = "Column manager row 1 in fixed header"
        Me.ColumnManagerRow2.AllowColumnReorder = False
        Me.ColumnManagerRow2.AllowSort = False
        Me.ColumnManagerRow2.BackColor = System.Drawing.Color.LightSteelBlue
        Me.ColumnManagerRow2.Cells.Add(Me.cellColumnManagerRow2GlobalName)
        Me.ColumnManagerRow2.Cells.Add(Me.cellColumnManagerRow2StartDateTime)
        Me.ColumnManagerRow2.Cells.Add(Me.cellColumnManagerRow2RepeatType)
        Me.ColumnManagerRow2.Cells.Add(Me.cellColumnManagerRow2RepeatTypeUnits)
        Me.ColumnManagerRow2.Cells.Add(Me.cellColumnManagerRow2RepeatTimes)
        Me.ColumnManagerRow2.Cells.Add(Me.cellColumnManagerRow2RunID)
        Me.ColumnManagerRow2.Cells.Add(Me.cellColumnManagerRow2tblOperationsMaintblOperationDetails)
        Me.ColumnManagerRow2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.ColumnManagerRow2.Height = 18
        Me.ColumnManagerRow2.ReadOnly = True
        '
        'cellColumnManagerRow2GlobalName
        '
        Me.cellColumnManagerRow2GlobalName.Initialize("GlobalName")
        '
        'cellColumnManagerRow2StartDateTime
        '
        Me.cellColumnManagerRow2StartDateTime.Initialize("StartDateTime")
        '
        'cellColumnManagerRow2RepeatType
        '
        Me.cellColumnManagerRow2RepeatType.Initialize("RepeatType")
        '
        'cellColumnManagerRow2RepeatTypeUnits
        '
        Me.cellColumnManagerRow2RepeatTypeUnits.Initialize("RepeatTypeUnits")
        '
        'cellColumnManagerRow2RepeatTimes
        '
        Me.cellColumnManagerRow2RepeatTimes.Initialize("RepeatTimes")
        '
        'cellColumnManagerRow2RunID
        '
        Me.cellColumnManagerRow2RunID.Initialize("RunID")
        '
        'cellColumnManagerRow2tblOperationsMaintblOperationDetails
        '
        Me.cellColumnManagerRow2tblOperationsMaintblOperationDetails.Initialize("tblOperationsMaintblOperationDetails")
        '
        'PanelButtom
        '
        Me.PanelButtom.Controls.Add(Me.ProgressBar1)
        Me.PanelButtom.Controls.Add(Me.ButtonCancel)
        Me.PanelButtom.Controls.Add(Me.PanelAniPic)
        Me.PanelButtom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PanelButtom.Location = New System.Drawing.Point(0, 504)
        Me.PanelButtom.Name = "PanelButtom"
        Me.PanelButtom.Size = New System.Drawing.Size(576, 48)
        Me.PanelButtom.TabIndex = 1
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ProgressBar1.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ProgressBar1.Location = New System.Drawing.Point(24, 16)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(336, 16)
        Me.ProgressBar1.TabIndex = 1
        '
        'ButtonCancel
        '
        Me.ButtonCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonCancel.BorderColor = System.Drawing.Color.Black
        Me.ButtonCancel.BorderFocusColor = System.Drawing.Color.DeepSkyBlue
        Me.ButtonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButtonCancel.DownColor1 = System.Drawing.Color.AliceBlue
        Me.ButtonCancel.DownColor2 = System.Drawing.Color.Lavender
        Me.ButtonCancel.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.ButtonCancel.FontHoverColor = System.Drawing.Color.DarkRed
        Me.ButtonCancel.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.ButtonCancel.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.ButtonCancel.HoverColor1 = System.Drawing.Color.White
        Me.ButtonCancel.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.ButtonCancel.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.ButtonCancel.Location = New System.Drawing.Point(480, 8)
        Me.ButtonCancel.Name = "ButtonCancel"
        Me.ButtonCancel.NormalColor1 = System.Drawing.Color.White
        Me.ButtonCancel.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.ButtonCancel.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.ButtonCancel.Size = New System.Drawing.Size(88, 32)
        Me.ButtonCancel.TabIndex = 0
        Me.ButtonCancel.Text = "Cancel"
        '
        'PanelAniPic
        '
        Me.PanelAniPic.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PanelAniPic.Controls.Add(Me.PictureBox1)
        Me.PanelAniPic.Location = New System.Drawing.Point(384, 8)
        Me.PanelAniPic.Name = "PanelAniPic"
        Me.PanelAniPic.Size = New System.Drawing.Size(80, 32)
        Me.PanelAniPic.TabIndex = 2
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.PictureBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(80, 32)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 3
        Me.PictureBox1.TabStop = False
        '
        'PanelTopButs
        '
        Me.PanelTopButs.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PanelTopButs.Controls.Add(Me.ButtonAbort)
        Me.PanelTopButs.Controls.Add(Me.ButtonPause)
        Me.PanelTopButs.Controls.Add(Me.ButtonStop)
        Me.PanelTopButs.Controls.Add(Me.ButtonRun)
        Me.PanelTopButs.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelTopButs.Location = New System.Drawing.Point(0, 0)
        Me.PanelTopButs.Name = "PanelTopButs"
        Me.PanelTopButs.Size = New System.Drawing.Size(576, 56)
        Me.PanelTopButs.TabIndex = 0
        '
        'ButtonAbort
        '
        Me.ButtonAbort.BorderColor = System.Drawing.Color.Black
        Me.ButtonAbort.BorderFocusColor = System.Drawing.Color.DeepSkyBlue
        Me.ButtonAbort.DownColor1 = System.Drawing.Color.AliceBlue
        Me.ButtonAbort.DownColor2 = System.Drawing.Color.Lavender
        Me.ButtonAbort.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.ButtonAbort.FontHoverColor = System.Drawing.Color.DarkRed
        Me.ButtonAbort.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.ButtonAbort.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.ButtonAbort.HoverColor1 = System.Drawing.Color.White
        Me.ButtonAbort.HoverColor2 = System.Drawing.Color.OrangeRed
        Me.ButtonAbort.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.ButtonAbort.Location = New System.Drawing.Point(32, 14)
        Me.ButtonAbort.Name = "ButtonAbort"
        Me.ButtonAbort.NormalColor1 = System.Drawing.Color.White
        Me.ButtonAbort.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.ButtonAbort.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.ButtonAbort.Size = New System.Drawing.Size(126, 23)
        Me.ButtonAbort.TabIndex = 0
        Me.ButtonAbort.Text = "Shutdown Melvotix"
        '
        'ButtonPause
        '
        Me.ButtonPause.BorderColor = System.Drawing.Color.Black
        Me.ButtonPause.BorderFocusColor = System.Drawing.Color.DeepSkyBlue
        Me.ButtonPause.DownColor1 = System.Drawing.Color.AliceBlue
        Me.ButtonPause.DownColor2 = System.Drawing.Color.Lavender
        Me.ButtonPause.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.ButtonPause.FontHoverColor = System.Drawing.Color.DarkRed
        Me.ButtonPause.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.ButtonPause.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.ButtonPause.HoverColor1 = System.Drawing.Color.White
        Me.ButtonPause.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.ButtonPause.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.ButtonPause.Location = New System.Drawing.Point(165, 14)
        Me.ButtonPause.Name = "ButtonPause"
        Me.ButtonPause.NormalColor1 = System.Drawing.Color.White
        Me.ButtonPause.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.ButtonPause.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.ButtonPause.Size = New System.Drawing.Size(126, 23)
        Me.ButtonPause.TabIndex = 1
        Me.ButtonPause.Text = "Pause Task"
        '
        'ButtonStop
        '
        Me.ButtonStop.BorderColor = System.Drawing.Color.Black
        Me.ButtonStop.BorderFocusColor = System.Drawing.Color.DeepSkyBlue
        Me.ButtonStop.DownColor1 = System.Drawing.Color.AliceBlue
        Me.ButtonStop.DownColor2 = System.Drawing.Color.Lavender
        Me.ButtonStop.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.ButtonStop.FontHoverColor = System.Drawing.Color.DarkRed
        Me.ButtonStop.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.ButtonStop.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.ButtonStop.HoverColor1 = System.Drawing.Color.White
        Me.ButtonStop.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.ButtonStop.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.ButtonStop.Location = New System.Drawing.Point(298, 14)
        Me.ButtonStop.Name = "ButtonStop"
        Me.ButtonStop.NormalColor1 = System.Drawing.Color.White
        Me.ButtonStop.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.ButtonStop.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.ButtonStop.Size = New System.Drawing.Size(126, 23)
        Me.ButtonStop.TabIndex = 2
        Me.ButtonStop.Text = "Cancel next Task"
        '
        'ButtonRun
        '
        Me.ButtonRun.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonRun.BorderColor = System.Drawing.Color.Black
        Me.ButtonRun.BorderFocusColor = System.Drawing.Color.DeepSkyBlue
        Me.ButtonRun.DownColor1 = System.Drawing.Color.AliceBlue
        Me.ButtonRun.DownColor2 = System.Drawing.Color.Lavender
        Me.ButtonRun.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.ButtonRun.FontHoverColor = System.Drawing.Color.DarkRed
        Me.ButtonRun.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.ButtonRun.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.ButtonRun.HoverColor1 = System.Drawing.Color.White
        Me.ButtonRun.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.ButtonRun.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.ButtonRun.Location = New System.Drawing.Point(431, 14)
        Me.ButtonRun.Name = "ButtonRun"
        Me.ButtonRun.NormalColor1 = System.Drawing.Color.White
        Me.ButtonRun.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.ButtonRun.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.ButtonRun.Size = New System.Drawing.Size(126, 23)
        Me.ButtonRun.TabIndex = 3
        Me.ButtonRun.Text = "Run"
        Me.ButtonRun.Visible = False
        '
        'ColumnManagerRow1
        '
        '
        'dataRowTemplate1
        '
        '
        'detailGridTemplate1
        '
        '
        'VisualGridElementStyle1
        '
        Me.VisualGridElementStyle1.BackColor = System.Drawing.Color.PowderBlue
        '
        'VisualGridElementStyle2
        '
        Me.VisualGridElementStyle2.BackColor = System.Drawing.Color.FromArgb(CType(CType(195, Byte), Integer), CType(CType(231, Byte), Integer), CType(CType(236, Byte), Integer))
        '
        'celldataRowTemplate2ServerName1
        '
        '
        'celldataRowTemplate2DBname1
        '
        '
        'celldataRowTemplate2StartDateTime1
        '
        '
        'celldataRowTemplate2RepeatType1
        '
        '
        'celldataRowTemplate2RepeatTimes1
        '
        '
        'celldataRowTemplate2tblOperationsMaintblOperationDetails1
        '
        '
        'celldataRowTemplate2GlobalName1
        '
        '
        'celldataRowTemplate2RepeatTypeUnits1
        '
        '
        'VisualGridElementStyle5
        '
        Me.VisualGridElementStyle5.BackColor = System.Drawing.Color.PowderBlue
        '
        'VisualGridElementStyle6
        '
        Me.VisualGridElementStyle6.BackColor = System.Drawing.Color.FromArgb(CType(CType(195, Byte), Integer), CType(CType(231, Byte), Integer), CType(CType(236, Byte), Integer))
        '
        'VisualGridElementStyle11
        '
        Me.VisualGridElementStyle11.BackColor = System.Drawing.Color.Azure
        '
        'VisualGridElementStyle12
        '
        Me.VisualGridElementStyle12.BackColor = System.Drawing.Color.FromArgb(CType(CType(195, Byte), Integer), CType(CType(231, Byte), Integer), CType(CType(236, Byte), Integer))
        '
        'VisualGridElementStyle13
        '
        Me.VisualGridElementStyle13.BackColor = System.Drawing.Color.Azure
        '
        'VisualGridElementStyle14
        '
        Me.VisualGridElementStyle14.BackColor = System.Drawing.Color.FromArgb(CType(CType(195, Byte), Integer), CType(CType(231, Byte), Integer), CType(CType(236, Byte), Integer))
        '
        'cellColumnManagerRow2tblPendingtblPendingDetails
        '
        '
        'cellColumnManagerRow2tblPendingtblPendingDetails1
        '
        '
        'frmRunOperations
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(592, 566)
        Me.Controls.Add(Me.PanelMain)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(540, 540)
        Me.Name = "frmRunOperations"
        Me.Text = "Run Operations"
        Me.PanelMain.ResumeLayout(False)
        Me.PanelMiddle.ResumeLayout(False)
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dataRowTemplate2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DsOperationSchedules1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.detailGridTemplate2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dataRowTemplate3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ColumnManagerRow3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ColumnManagerRow2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelButtom.ResumeLayout(False)
        Me.PanelAniPic.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelTopButs.ResumeLayout(False)
        CType(Me.ColumnManagerRow1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dataRowTemplate1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.detailGridTemplate1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents PanelMain As System.Windows.Forms.Panel
    Friend WithEvents ColumnManagerRow1 As Xceed.Grid.ColumnManagerRow
    Friend WithEvents dataRowTemplate1 As Xceed.Grid.DataRow
    Friend WithEvents detailGridTemplate1 As Xceed.Grid.DetailGrid
    Friend WithEvents PanelTopButs As System.Windows.Forms.Panel
    Friend WithEvents PanelButtom As System.Windows.Forms.Panel
    Friend WithEvents PanelMiddle As System.Windows.Forms.Panel
    Friend WithEvents ButtonCancel As IXRERIA.UI.Buttons.GradientButton
    Friend WithEvents DsOperationSchedules1 As IXRERIA.Operations.dsOperationSchedules
    Friend WithEvents RichTextBox1 As System.Windows.Forms.RichTextBox
    Friend WithEvents PanelMidMid As System.Windows.Forms.Panel
    Friend WithEvents ButtonRun As IXRERIA.UI.Buttons.GradientButton
    Friend WithEvents VisualGridElementStyle1 As Xceed.Grid.VisualGridElementStyle
    Friend WithEvents VisualGridElementStyle2 As Xceed.Grid.VisualGridElementStyle
    Friend WithEvents ColumnManagerRow2 As Xceed.Grid.ColumnManagerRow
    Friend WithEvents dataRowTemplate2 As Xceed.Grid.DataRow
    Friend WithEvents GridControl1 As Xceed.Grid.GridControl
    Friend WithEvents celldataRowTemplate2ServerName1 As Xceed.Grid.DataCell
    Friend WithEvents celldataRowTemplate2DBname1 As Xceed.Grid.DataCell
    Friend WithEvents celldataRowTemplate2StartDateTime1 As Xceed.Grid.DataCell
    Friend WithEvents celldataRowTemplate2RepeatType1 As Xceed.Grid.DataCell
    Friend WithEvents celldataRowTemplate2RepeatTimes1 As Xceed.Grid.DataCell
    Friend WithEvents celldataRowTemplate2tblOperationsMaintblOperationDetails1 As Xceed.Grid.DataCell
    Friend WithEvents celldataRowTemplate2GlobalName1 As Xceed.Grid.DataCell
    Friend WithEvents celldataRowTemplate2RepeatTypeUnits1 As Xceed.Grid.DataCell
    Friend WithEvents VisualGridElementStyle5 As Xceed.Grid.VisualGridElementStyle
    Friend WithEvents VisualGridElementStyle6 As Xceed.Grid.VisualGridElementStyle
    Friend WithEvents detailGridTemplate2 As Xceed.Grid.DetailGrid
    Friend WithEvents ColumnManagerRow3 As Xceed.Grid.ColumnManagerRow
    Friend WithEvents dataRowTemplate3 As Xceed.Grid.DataRow
    Friend WithEvents VisualGridElementStyle7 As Xceed.Grid.VisualGridElementStyle
    Friend WithEvents VisualGridElementStyle8 As Xceed.Grid.VisualGridElementStyle
    Friend WithEvents VisualGridElementStyle3 As Xceed.Grid.VisualGridElementStyle
    Friend WithEvents VisualGridElementStyle4 As Xceed.Grid.VisualGridElementStyle
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents ButtonStop As IXRERIA.UI.Buttons.GradientButton
    Friend WithEvents ButtonPause As IXRERIA.UI.Buttons.GradientButton
    Friend WithEvents ButtonAbort As IXRERIA.UI.Buttons.GradientButton
    Friend WithEvents PanelAniPic As System.Windows.Forms.Panel
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents VisualGridElementStyle11 As Xceed.Grid.VisualGridElementStyle
    Friend WithEvents VisualGridElementStyle12 As Xceed.Grid.VisualGridElementStyle
    Friend WithEvents VisualGridElementStyle13 As Xceed.Grid.VisualGridElementStyle
    Friend WithEvents VisualGridElementStyle14 As Xceed.Grid.VisualGridElementStyle
    Friend WithEvents cellColumnManagerRow2tblPendingtblPendingDetails As Xceed.Grid.ColumnManagerCell
    Friend WithEvents cellColumnManagerRow2tblPendingtblPendingDetails1 As Xceed.Grid.ColumnManagerCell
    Friend WithEvents colGlobalName As Xceed.Grid.DataBoundColumn
    Friend WithEvents cellColumnManagerRow2GlobalName As Xceed.Grid.ColumnManagerCell
    Friend WithEvents celldataRowTemplate2GlobalName As Xceed.Grid.DataCell
    Friend WithEvents colStartDateTime As Xceed.Grid.DataBoundColumn
    Friend WithEvents cellColumnManagerRow2StartDateTime As Xceed.Grid.ColumnManagerCell
    Friend WithEvents celldataRowTemplate2StartDateTime As Xceed.Grid.DataCell
    Friend WithEvents colRepeatType As Xceed.Grid.DataBoundColumn
    Friend WithEvents cellColumnManagerRow2RepeatType As Xceed.Grid.ColumnManagerCell
    Friend WithEvents celldataRowTemplate2RepeatType As Xceed.Grid.DataCell
    Friend WithEvents colRepeatTypeUnits As Xceed.Grid.DataBoundColumn
    Friend WithEvents cellColumnManagerRow2RepeatTypeUnits As Xceed.Grid.ColumnManagerCell
    Friend WithEvents celldataRowTemplate2RepeatTypeUnits As Xceed.Grid.DataCell
    Friend WithEvents colRepeatTimes As Xceed.Grid.DataBoundColumn
    Friend WithEvents cellColumnManagerRow2RepeatTimes As Xceed.Grid.ColumnManagerCell
    Friend WithEvents celldataRowTemplate2RepeatTimes As Xceed.Grid.DataCell
    Friend WithEvents colRunID As Xceed.Grid.DataBoundColumn
    Friend WithEvents cellColumnManagerRow2RunID As Xceed.Grid.ColumnManagerCell
    Friend WithEvents celldataRowTemplate2RunID As Xceed.Grid.DataCell
    Friend WithEvents coltblOperationsMaintblOperationDetails As Xceed.Grid.DataBoundColumn
    Friend WithEvents cellColumnManagerRow2tblOperationsMaintblOperationDetails As Xceed.Grid.ColumnManagerCell
    Friend WithEvents celldataRowTemplate2tblOperationsMaintblOperationDetails As Xceed.Grid.DataCell
    Friend WithEvents colRunID1 As Xceed.Grid.DataBoundColumn
    Friend WithEvents cellColumnManagerRow3RunID As Xceed.Grid.ColumnManagerCell
    Friend WithEvents celldataRowTemplate3RunID As Xceed.Grid.DataCell
    Friend WithEvents colGlobalName1 As Xceed.Grid.DataBoundColumn
    Friend WithEvents cellColumnManagerRow3GlobalName As Xceed.Grid.ColumnManagerCell
    Friend WithEvents celldataRowTemplate3GlobalName As Xceed.Grid.DataCell
    Friend WithEvents colOperationOrder As Xceed.Grid.DataBoundColumn
    Friend WithEvents cellColumnManagerRow3OperationOrder As Xceed.Grid.ColumnManagerCell
    Friend WithEvents celldataRowTemplate3OperationOrder As Xceed.Grid.DataCell
    Friend WithEvents colOperationType As Xceed.Grid.DataBoundColumn
    Friend WithEvents cellColumnManagerRow3OperationType As Xceed.Grid.ColumnManagerCell
    Friend WithEvents celldataRowTemplate3OperationType As Xceed.Grid.DataCell
    Friend WithEvents colOperationName As Xceed.Grid.DataBoundColumn
    Friend WithEvents cellColumnManagerRow3OperationName As Xceed.Grid.ColumnManagerCell
    Friend WithEvents celldataRowTemplate3OperationName As Xceed.Grid.DataCell
    Friend WithEvents colOperationDetail1 As Xceed.Grid.DataBoundColumn
    Friend WithEvents cellColumnManagerRow3OperationDetail1 As Xceed.Grid.ColumnManagerCell
    Friend WithEvents celldataRowTemplate3OperationDetail1 As Xceed.Grid.DataCell
    Friend WithEvents colOperationDetail2 As Xceed.Grid.DataBoundColumn
    Friend WithEvents cellColumnManagerRow3OperationDetail2 As Xceed.Grid.ColumnManagerCell
    Friend WithEvents celldataRowTemplate3OperationDetail2 As Xceed.Grid.DataCell
    Friend WithEvents colOperationDetail3 As Xceed.Grid.DataBoundColumn
    Friend WithEvents cellColumnManagerRow3OperationDetail3 As Xceed.Grid.ColumnManagerCell
    Friend WithEvents celldataRowTemplate3OperationDetail3 As Xceed.Grid.DataCell
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
End Class
