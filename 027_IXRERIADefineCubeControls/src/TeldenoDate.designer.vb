<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TeldenoDate
    Inherits IXRERIA.UI.UserControls.UserControlGradient

    'UserControl overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents dataRowTemplate1 As Xceed.Grid.DataRow
    Public WithEvents GridDate As Xceed.Grid.GridControl
    Public WithEvents ColumnManagerRow1 As Xceed.Grid.ColumnManagerRow
    Public WithEvents CmbDateType As System.Windows.Forms.ComboBox
    Public WithEvents LblDateType As System.Windows.Forms.Label
    Public WithEvents TxtToDate As System.Windows.Forms.DateTimePicker
    Public WithEvents LblToDAte As System.Windows.Forms.Label
    Public WithEvents TxtFromDate As System.Windows.Forms.DateTimePicker
    Public WithEvents ChkDates As System.Windows.Forms.CheckBox
    Public WithEvents chkLimitSlicers As System.Windows.Forms.CheckBox
    Friend WithEvents VisualGridElementStyle1 As Xceed.Grid.VisualGridElementStyle
    Friend WithEvents VisualGridElementStyle2 As Xceed.Grid.VisualGridElementStyle

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.GridDate = New Xceed.Grid.GridControl
        Me.dataRowTemplate1 = New Xceed.Grid.DataRow
        Me.VisualGridElementStyle1 = New Xceed.Grid.VisualGridElementStyle
        Me.VisualGridElementStyle2 = New Xceed.Grid.VisualGridElementStyle
        Me.ColumnManagerRow1 = New Xceed.Grid.ColumnManagerRow
        Me.CmbDateType = New System.Windows.Forms.ComboBox
        Me.LblDateType = New System.Windows.Forms.Label
        Me.TxtToDate = New System.Windows.Forms.DateTimePicker
        Me.LblToDAte = New System.Windows.Forms.Label
        Me.TxtFromDate = New System.Windows.Forms.DateTimePicker
        Me.ChkDates = New System.Windows.Forms.CheckBox
        Me.chkLimitSlicers = New System.Windows.Forms.CheckBox
        CType(Me.GridDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dataRowTemplate1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ColumnManagerRow1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GridDate
        '
        Me.GridDate.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.GridDate.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.GridDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.GridDate.DataMember = Nothing
        Me.GridDate.DataRowTemplate = Me.dataRowTemplate1
        Me.GridDate.DataRowTemplateStyles.Add(Me.VisualGridElementStyle1)
        Me.GridDate.DataRowTemplateStyles.Add(Me.VisualGridElementStyle2)
        Me.GridDate.FixedHeaderRows.Add(Me.ColumnManagerRow1)
        Me.GridDate.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.GridDate.ForeColor = System.Drawing.Color.Black
        Me.GridDate.GridLineColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.GridDate.GridLineStyle = System.Drawing.Drawing2D.DashStyle.Solid
        Me.GridDate.InactiveSelectionBackColor = System.Drawing.Color.DarkSlateBlue
        Me.GridDate.InactiveSelectionForeColor = System.Drawing.Color.White
        Me.GridDate.Location = New System.Drawing.Point(11, 112)
        Me.GridDate.Name = "GridDate"
        Me.GridDate.RowSelectorPane.BackColor = System.Drawing.Color.LightSteelBlue
        Me.GridDate.SelectionBackColor = System.Drawing.Color.MediumSlateBlue
        Me.GridDate.SelectionForeColor = System.Drawing.Color.White
        Me.GridDate.Size = New System.Drawing.Size(368, 280)
        Me.GridDate.TabIndex = 3
        Me.GridDate.UIStyle = Xceed.UI.UIStyle.Office2006Black
        '
        'dataRowTemplate1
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
        'ColumnManagerRow1
        '
        Me.ColumnManagerRow1.BackColor = System.Drawing.Color.LightSteelBlue
        Me.ColumnManagerRow1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        '
        'CmbDateType
        '
        Me.CmbDateType.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CmbDateType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbDateType.Location = New System.Drawing.Point(136, 24)
        Me.CmbDateType.Name = "CmbDateType"
        Me.CmbDateType.Size = New System.Drawing.Size(240, 21)
        Me.CmbDateType.TabIndex = 0
        '
        'LblDateType
        '
        Me.LblDateType.BackColor = System.Drawing.Color.Transparent
        Me.LblDateType.Location = New System.Drawing.Point(8, 24)
        Me.LblDateType.Name = "LblDateType"
        Me.LblDateType.Size = New System.Drawing.Size(104, 23)
        Me.LblDateType.TabIndex = 2
        Me.LblDateType.Tag = "Date Type"
        Me.LblDateType.Text = "Date Type"
        '
        'TxtToDate
        '
        Me.TxtToDate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtToDate.CalendarMonthBackground = System.Drawing.Color.PowderBlue
        Me.TxtToDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.TxtToDate.Location = New System.Drawing.Point(288, 54)
        Me.TxtToDate.Name = "TxtToDate"
        Me.TxtToDate.Size = New System.Drawing.Size(88, 20)
        Me.TxtToDate.TabIndex = 2
        Me.TxtToDate.Value = New Date(2004, 8, 29, 10, 13, 47, 968)
        '
        'LblToDAte
        '
        Me.LblToDAte.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LblToDAte.BackColor = System.Drawing.Color.Transparent
        Me.LblToDAte.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.LblToDAte.Location = New System.Drawing.Point(240, 54)
        Me.LblToDAte.Name = "LblToDAte"
        Me.LblToDAte.Size = New System.Drawing.Size(24, 20)
        Me.LblToDAte.TabIndex = 64
        Me.LblToDAte.Tag = "To"
        Me.LblToDAte.Text = "To"
        '
        'TxtFromDate
        '
        Me.TxtFromDate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtFromDate.CalendarMonthBackground = System.Drawing.Color.PowderBlue
        Me.TxtFromDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.TxtFromDate.Location = New System.Drawing.Point(144, 54)
        Me.TxtFromDate.Name = "TxtFromDate"
        Me.TxtFromDate.Size = New System.Drawing.Size(88, 20)
        Me.TxtFromDate.TabIndex = 1
        Me.TxtFromDate.Value = New Date(2004, 8, 29, 10, 13, 47, 890)
        '
        'ChkDates
        '
        Me.ChkDates.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ChkDates.BackColor = System.Drawing.Color.Transparent
        Me.ChkDates.Checked = True
        Me.ChkDates.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ChkDates.Location = New System.Drawing.Point(8, 54)
        Me.ChkDates.Name = "ChkDates"
        Me.ChkDates.Size = New System.Drawing.Size(120, 16)
        Me.ChkDates.TabIndex = 68
        Me.ChkDates.Text = "Between"
        Me.ChkDates.UseVisualStyleBackColor = False
        '
        'chkLimitSlicers
        '
        Me.chkLimitSlicers.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkLimitSlicers.BackColor = System.Drawing.Color.Transparent
        Me.chkLimitSlicers.Location = New System.Drawing.Point(8, 83)
        Me.chkLimitSlicers.Name = "chkLimitSlicers"
        Me.chkLimitSlicers.Size = New System.Drawing.Size(120, 16)
        Me.chkLimitSlicers.TabIndex = 67
        Me.chkLimitSlicers.Tag = "Limit Slicers"
        Me.chkLimitSlicers.Text = "Limit Slicers"
        Me.chkLimitSlicers.UseVisualStyleBackColor = False
        '
        'TeldenoDate
        '
        Me.Controls.Add(Me.chkLimitSlicers)
        Me.Controls.Add(Me.ChkDates)
        Me.Controls.Add(Me.TxtToDate)
        Me.Controls.Add(Me.LblToDAte)
        Me.Controls.Add(Me.TxtFromDate)
        Me.Controls.Add(Me.LblDateType)
        Me.Controls.Add(Me.CmbDateType)
        Me.Controls.Add(Me.GridDate)
        Me.HelpProv.SetHelpKeyword(Me, "Main1268.htm")
        Me.HelpProv.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.Topic)
        Me.Name = "TeldenoDate"
        Me.HelpProv.SetShowHelp(Me, True)
        Me.Size = New System.Drawing.Size(390, 430)
        CType(Me.GridDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dataRowTemplate1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ColumnManagerRow1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
