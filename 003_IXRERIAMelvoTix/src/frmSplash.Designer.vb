<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSplash
    Inherits System.Windows.Forms.Form

    ' ###################################################################################################################################
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSplash))
        Me.LabelVersion = New System.Windows.Forms.Label
        Me.SmartStatusBar1 = New Xceed.SmartUI.Controls.StatusBar.SmartStatusBar(Me.components)
        Me.Panel1 = New Xceed.SmartUI.Controls.StatusBar.Panel
        Me.LabelMajorVersion = New System.Windows.Forms.Label()
        CType(Me.SmartStatusBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LabelVersion
        '
        Me.LabelVersion.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelVersion.BackColor = System.Drawing.Color.Transparent
        Me.LabelVersion.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.LabelVersion.Location = New System.Drawing.Point(8, 247)
        Me.LabelVersion.Name = "LabelVersion"
        Me.LabelVersion.Size = New System.Drawing.Size(187, 18)
        Me.LabelVersion.TabIndex = 3
        Me.LabelVersion.Text = "Version"
        Me.LabelVersion.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'SmartStatusBar1
        '
        Me.SmartStatusBar1.BackColor = System.Drawing.Color.White
        Me.SmartStatusBar1.ForeColor = System.Drawing.Color.Black
        Me.SmartStatusBar1.Items.AddRange(New Xceed.SmartUI.SmartItem() {Me.Panel1})
        Me.SmartStatusBar1.Location = New System.Drawing.Point(0, 268)
        Me.SmartStatusBar1.Name = "SmartStatusBar1"
        Me.SmartStatusBar1.Size = New System.Drawing.Size(203, 23)
        Me.SmartStatusBar1.TabIndex = 4
        Me.SmartStatusBar1.Text = "SmartStatusBar1"
        '
        'Panel1
        '
        Me.Panel1.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.Panel1.Name = "Panel1"
        '
        'LabelMajorVersion
        '
        Me.LabelMajorVersion.AutoSize = True
        Me.LabelMajorVersion.BackColor = System.Drawing.Color.Transparent
        Me.LabelMajorVersion.Font = New System.Drawing.Font("Arial", 14.0!, System.Drawing.FontStyle.Bold)
        Me.LabelMajorVersion.ForeColor = System.Drawing.Color.Black
        Me.LabelMajorVersion.Location = New System.Drawing.Point(116, 57)
        Me.LabelMajorVersion.Name = "LabelMajorVersion"
        Me.LabelMajorVersion.Size = New System.Drawing.Size(48, 22)
        Me.LabelMajorVersion.TabIndex = 5
        Me.LabelMajorVersion.Text = "17.0"
        Me.LabelMajorVersion.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'frmSplash
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(7, 15)
        Me.BackColor = System.Drawing.Color.White
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.ClientSize = New System.Drawing.Size(203, 291)
        Me.ControlBox = False
        Me.Controls.Add(Me.LabelMajorVersion)
        Me.Controls.Add(Me.SmartStatusBar1)
        Me.Controls.Add(Me.LabelVersion)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.ForeColor = System.Drawing.Color.White
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSplash"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "MelvoTix Splash"
        Me.TopMost = True
        Me.TransparencyKey = System.Drawing.Color.Magenta
        CType(Me.SmartStatusBar1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents LabelVersion As System.Windows.Forms.Label
    Friend WithEvents SmartStatusBar1 As Xceed.SmartUI.Controls.StatusBar.SmartStatusBar
    Friend WithEvents Panel1 As Xceed.SmartUI.Controls.StatusBar.Panel
    Friend WithEvents LabelMajorVersion As Label
End Class
