Partial Public Class TreeMeasures
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents TreeMeas As System.Windows.Forms.TreeView
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(TreeMeasures))
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.TreeMeas = New System.Windows.Forms.TreeView()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.SuspendLayout()
        '
        'ImageList1
        '
        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'TreeMeas
        '
        Me.TreeMeas.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TreeMeas.HotTracking = True
        Me.TreeMeas.ImageList = Me.ImageList1
        Me.TreeMeas.Indent = 19
        Me.TreeMeas.ItemHeight = 16
        Me.TreeMeas.Location = New System.Drawing.Point(0, 0)
        Me.TreeMeas.Name = "TreeMeas"
        Me.TreeMeas.Nodes.AddRange(New System.Windows.Forms.TreeNode() {New System.Windows.Forms.TreeNode("Cube Measures"), New System.Windows.Forms.TreeNode("Template Library", 1, 1), New System.Windows.Forms.TreeNode("Customized Measures", 2, 2)})
        Me.TreeMeas.Size = New System.Drawing.Size(150, 150)
        Me.TreeMeas.TabIndex = 0
        '
        'TreeMeasures
        '
        Me.Controls.Add(Me.TreeMeas)
        Me.Name = "TreeMeasures"
        Me.ResumeLayout(False)

    End Sub
End Class
