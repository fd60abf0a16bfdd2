<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGrouping
    Inherits IXRERIA.UI.Forms.frmGradient

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents TaskRename As Xceed.SmartUI.Controls.ExplorerTaskPane.Task
    Friend WithEvents Group1 As Xceed.SmartUI.Controls.ExplorerTaskPane.Group
    Friend WithEvents Group1Name As Xceed.SmartUI.Controls.ExplorerTaskPane.Group
    Friend WithEvents TaskAddName As Xceed.SmartUI.Controls.ExplorerTaskPane.Task
    Friend WithEvents TaskDelete As Xceed.SmartUI.Controls.ExplorerTaskPane.Task
    Friend WithEvents TaskSave As Xceed.SmartUI.Controls.ExplorerTaskPane.Task
    Friend WithEvents TaskClose As Xceed.SmartUI.Controls.ExplorerTaskPane.Task
    Friend WithEvents SmartExplorerTaskPane1 As Xceed.SmartUI.Controls.ExplorerTaskPane.SmartExplorerTaskPane
    Friend WithEvents GridFileName As Xceed.Grid.GridControl
    Friend WithEvents dataRowTemplate1 As Xceed.Grid.DataRow
    Friend WithEvents dataRowStyle1 As Xceed.Grid.VisualGridElementStyle
    Friend WithEvents ColumnManagerRow1 As Xceed.Grid.ColumnManagerRow
    Friend WithEvents InsertionRow1 As Xceed.Grid.InsertionRow

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmGrouping))
        Me.TaskRename = New Xceed.SmartUI.Controls.ExplorerTaskPane.Task("Rename")
        Me.Group1 = New Xceed.SmartUI.Controls.ExplorerTaskPane.Group("Group1")
        Me.Group1Name = New Xceed.SmartUI.Controls.ExplorerTaskPane.Group("Set Name")
        Me.TaskDelete = New Xceed.SmartUI.Controls.ExplorerTaskPane.Task("Delete")
        Me.TaskSave = New Xceed.SmartUI.Controls.ExplorerTaskPane.Task("Save")
        Me.TaskClose = New Xceed.SmartUI.Controls.ExplorerTaskPane.Task("Close")
        Me.TaskAddName = New Xceed.SmartUI.Controls.ExplorerTaskPane.Task("Add Name")
        Me.SmartExplorerTaskPane1 = New Xceed.SmartUI.Controls.ExplorerTaskPane.SmartExplorerTaskPane(Me.components)
        Me.GridFileName = New Xceed.Grid.GridControl()
        Me.dataRowTemplate1 = New Xceed.Grid.DataRow()
        Me.dataRowStyle1 = New Xceed.Grid.VisualGridElementStyle()
        Me.ColumnManagerRow1 = New Xceed.Grid.ColumnManagerRow()
        Me.InsertionRow1 = New Xceed.Grid.InsertionRow()
        CType(Me.SmartExplorerTaskPane1,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.GridFileName,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.dataRowTemplate1,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.ColumnManagerRow1,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.InsertionRow1,System.ComponentModel.ISupportInitialize).BeginInit
        Me.SuspendLayout
        '
        'TaskRename
        '
        Me.TaskRename.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TaskRename.Image = CType(resources.GetObject("TaskRename.Image"),System.Drawing.Image)
        Me.TaskRename.Text = "Rename"
        '
        'Group1
        '
        Me.Group1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Group1.Text = "Group1"
        '
        'Group1Name
        '
        Me.Group1Name.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Group1Name.Items.AddRange(New Xceed.SmartUI.SmartItem() {Me.TaskDelete, Me.TaskSave, Me.TaskClose})
        Me.Group1Name.Text = "Set Name"
        '
        'TaskDelete
        '
        Me.TaskDelete.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TaskDelete.Image = CType(resources.GetObject("TaskDelete.Image"),System.Drawing.Image)
        Me.TaskDelete.Text = "Delete"
        '
        'TaskSave
        '
        Me.TaskSave.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TaskSave.Image = CType(resources.GetObject("TaskSave.Image"),System.Drawing.Image)
        Me.TaskSave.Tag = "Save"
        Me.TaskSave.Text = "Save"
        '
        'TaskClose
        '
        Me.TaskClose.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TaskClose.Image = CType(resources.GetObject("TaskClose.Image"),System.Drawing.Image)
        Me.TaskClose.Tag = "Close"
        Me.TaskClose.Text = "Close"
        '
        'TaskAddName
        '
        Me.TaskAddName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TaskAddName.Image = CType(resources.GetObject("TaskAddName.Image"),System.Drawing.Image)
        Me.TaskAddName.Text = "Add Name"
        '
        'SmartExplorerTaskPane1
        '
        Me.SmartExplorerTaskPane1.BackColor = System.Drawing.Color.White
        Me.SmartExplorerTaskPane1.Cursor = System.Windows.Forms.Cursors.Default
        Me.SmartExplorerTaskPane1.Items.AddRange(New Xceed.SmartUI.SmartItem() {Me.Group1Name})
        Me.SmartExplorerTaskPane1.Location = New System.Drawing.Point(0, 0)
        Me.SmartExplorerTaskPane1.Name = "SmartExplorerTaskPane1"
        Me.SmartExplorerTaskPane1.Size = New System.Drawing.Size(152, 302)
        Me.SmartExplorerTaskPane1.TabIndex = 27
        Me.SmartExplorerTaskPane1.Text = "SmartExplorerTaskPane1"
        Me.SmartExplorerTaskPane1.UIStyle = Xceed.SmartUI.UIStyle.UIStyle.OutlookExpressClassic
        '
        'GridFileName
        '
        Me.GridFileName.BackColor = System.Drawing.Color.FromArgb(CType(CType(235,Byte),Integer), CType(CType(240,Byte),Integer), CType(CType(246,Byte),Integer))
        Me.GridFileName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.GridFileName.DataRowTemplate = Me.dataRowTemplate1
        Me.GridFileName.DataRowTemplateStyles.Add(Me.dataRowStyle1)
        Me.GridFileName.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridFileName.FixedHeaderRows.Add(Me.ColumnManagerRow1)
        Me.GridFileName.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.GridFileName.FooterRows.Add(Me.InsertionRow1)
        Me.GridFileName.ForeColor = System.Drawing.Color.Black
        Me.GridFileName.GridLineColor = System.Drawing.Color.FromArgb(CType(CType(235,Byte),Integer), CType(CType(240,Byte),Integer), CType(CType(246,Byte),Integer))
        Me.GridFileName.GridLineStyle = System.Drawing.Drawing2D.DashStyle.Solid
        Me.GridFileName.InactiveSelectionBackColor = System.Drawing.Color.DarkSlateBlue
        Me.GridFileName.InactiveSelectionForeColor = System.Drawing.Color.White
        Me.GridFileName.Location = New System.Drawing.Point(152, 0)
        Me.GridFileName.Name = "GridFileName"
        Me.GridFileName.RowSelectorPane.BackColor = System.Drawing.Color.SlateBlue
        Me.GridFileName.ScrollBars = Xceed.Grid.GridScrollBars.Both
        Me.GridFileName.SelectionBackColor = System.Drawing.Color.MediumSlateBlue
        Me.GridFileName.SelectionForeColor = System.Drawing.Color.White
        Me.GridFileName.SingleClickEdit = false
        Me.GridFileName.Size = New System.Drawing.Size(392, 302)
        Me.GridFileName.TabIndex = 28
        Me.GridFileName.Title = "Orders"
        Me.GridFileName.ValueMember = ""
        '
        'dataRowTemplate1
        '
        Me.dataRowTemplate1.FitHeightToEditors = true
        '
        'dataRowStyle1
        '
        Me.dataRowStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177,Byte))
        '
        'ColumnManagerRow1
        '
        Me.ColumnManagerRow1.BackColor = System.Drawing.Color.LightSteelBlue
        Me.ColumnManagerRow1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        '
        'InsertionRow1
        '
        '
        'frmGrouping
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(544, 302)
        Me.Controls.Add(Me.GridFileName)
        Me.Controls.Add(Me.SmartExplorerTaskPane1)
        Me.Icon = CType(resources.GetObject("$this.Icon"),System.Drawing.Icon)
        Me.MaximizeBox = false
        Me.Name = "frmGrouping"
        Me.Text = "Grouping"
        CType(Me.SmartExplorerTaskPane1,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.GridFileName,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.dataRowTemplate1,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.ColumnManagerRow1,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.InsertionRow1,System.ComponentModel.ISupportInitialize).EndInit
        Me.ResumeLayout(false)

End Sub
End Class
