<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class teldenoEditBar
    Inherits UI.UserControls.UserControlGradient

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Control Designer
    Private components As System.ComponentModel.IContainer

    Public WithEvents BtnSave As UI.Buttons.GradientButton
    Public WithEvents BtnNew As UI.Buttons.GradientButton
    Public WithEvents BtnAdd As UI.Buttons.GradientButton
    Public WithEvents BtnEdit As UI.Buttons.GradientButton
    Public WithEvents BtnDelete As UI.Buttons.GradientButton
    Public WithEvents BtnRename As UI.Buttons.GradientButton
    Public WithEvents BtnCancel As UI.Buttons.GradientButton
    Public WithEvents BtnCopy As UI.Buttons.GradientButton
    Public WithEvents BtnSaveClose As UI.Buttons.GradientButton


    'NOTE: The following procedure is required by the Control Designer
    'It can be modified using the Control Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.BtnEdit = New IXRERIA.UI.Buttons.GradientButton
        Me.BtnDelete = New IXRERIA.UI.Buttons.GradientButton
        Me.BtnRename = New IXRERIA.UI.Buttons.GradientButton
        Me.BtnSave = New IXRERIA.UI.Buttons.GradientButton
        Me.BtnNew = New IXRERIA.UI.Buttons.GradientButton
        Me.BtnAdd = New IXRERIA.UI.Buttons.GradientButton
        Me.BtnCopy = New IXRERIA.UI.Buttons.GradientButton
        Me.BtnCancel = New IXRERIA.UI.Buttons.GradientButton
        Me.BtnSaveClose = New IXRERIA.UI.Buttons.GradientButton
        Me.SuspendLayout()
        '
        'BtnEdit
        '
        Me.BtnEdit.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.BtnEdit.BackColor = System.Drawing.SystemColors.ControlLight
        Me.BtnEdit.BorderColor = System.Drawing.Color.Black
        Me.BtnEdit.BorderFocusColor = System.Drawing.Color.DeepSkyBlue
        Me.BtnEdit.DownColor1 = System.Drawing.Color.AliceBlue
        Me.BtnEdit.DownColor2 = System.Drawing.Color.Lavender
        Me.BtnEdit.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BtnEdit.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.BtnEdit.FontHoverColor = System.Drawing.Color.DarkRed
        Me.BtnEdit.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.BtnEdit.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.BtnEdit.HoverColor1 = System.Drawing.Color.White
        Me.BtnEdit.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.BtnEdit.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.BtnEdit.Location = New System.Drawing.Point(96, 8)
        Me.BtnEdit.Name = "BtnEdit"
        Me.BtnEdit.NormalColor1 = System.Drawing.Color.White
        Me.BtnEdit.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.BtnEdit.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BtnEdit.Size = New System.Drawing.Size(88, 23)
        Me.BtnEdit.TabIndex = 3
        Me.BtnEdit.Tag = "Edit"
        Me.BtnEdit.Text = "Edit"
        '
        'BtnDelete
        '
        Me.BtnDelete.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.BtnDelete.BackColor = System.Drawing.SystemColors.ControlLight
        Me.BtnDelete.BorderColor = System.Drawing.Color.Black
        Me.BtnDelete.BorderFocusColor = System.Drawing.Color.DeepSkyBlue
        Me.BtnDelete.DownColor1 = System.Drawing.Color.AliceBlue
        Me.BtnDelete.DownColor2 = System.Drawing.Color.Lavender
        Me.BtnDelete.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BtnDelete.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.BtnDelete.FontHoverColor = System.Drawing.Color.DarkRed
        Me.BtnDelete.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.BtnDelete.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.BtnDelete.HoverColor1 = System.Drawing.Color.White
        Me.BtnDelete.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.BtnDelete.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.BtnDelete.Location = New System.Drawing.Point(272, 8)
        Me.BtnDelete.Name = "BtnDelete"
        Me.BtnDelete.NormalColor1 = System.Drawing.Color.White
        Me.BtnDelete.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.BtnDelete.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BtnDelete.Size = New System.Drawing.Size(88, 23)
        Me.BtnDelete.TabIndex = 6
        Me.BtnDelete.Tag = "Delete"
        Me.BtnDelete.Text = "Delete"
        '
        'BtnRename
        '
        Me.BtnRename.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.BtnRename.BackColor = System.Drawing.SystemColors.ControlLight
        Me.BtnRename.BorderColor = System.Drawing.Color.Black
        Me.BtnRename.BorderFocusColor = System.Drawing.Color.DeepSkyBlue
        Me.BtnRename.DownColor1 = System.Drawing.Color.AliceBlue
        Me.BtnRename.DownColor2 = System.Drawing.Color.Lavender
        Me.BtnRename.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BtnRename.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.BtnRename.FontHoverColor = System.Drawing.Color.DarkRed
        Me.BtnRename.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.BtnRename.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.BtnRename.HoverColor1 = System.Drawing.Color.White
        Me.BtnRename.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.BtnRename.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.BtnRename.Location = New System.Drawing.Point(184, 8)
        Me.BtnRename.Name = "BtnRename"
        Me.BtnRename.NormalColor1 = System.Drawing.Color.White
        Me.BtnRename.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.BtnRename.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BtnRename.Size = New System.Drawing.Size(88, 23)
        Me.BtnRename.TabIndex = 4
        Me.BtnRename.Tag = "Rename"
        Me.BtnRename.Text = "Rename"
        '
        'BtnSave
        '
        Me.BtnSave.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.BtnSave.BackColor = System.Drawing.SystemColors.ControlLight
        Me.BtnSave.BorderColor = System.Drawing.Color.Black
        Me.BtnSave.BorderFocusColor = System.Drawing.Color.DeepSkyBlue
        Me.BtnSave.DownColor1 = System.Drawing.Color.AliceBlue
        Me.BtnSave.DownColor2 = System.Drawing.Color.Lavender
        Me.BtnSave.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BtnSave.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.BtnSave.FontHoverColor = System.Drawing.Color.DarkRed
        Me.BtnSave.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.BtnSave.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.BtnSave.HoverColor1 = System.Drawing.Color.White
        Me.BtnSave.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.BtnSave.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.BtnSave.Location = New System.Drawing.Point(360, 8)
        Me.BtnSave.Name = "BtnSave"
        Me.BtnSave.NormalColor1 = System.Drawing.Color.White
        Me.BtnSave.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.BtnSave.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BtnSave.Size = New System.Drawing.Size(88, 23)
        Me.BtnSave.TabIndex = 8
        Me.BtnSave.Tag = "Save"
        Me.BtnSave.Text = "Save"
        '
        'BtnNew
        '
        Me.BtnNew.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.BtnNew.BackColor = System.Drawing.SystemColors.ControlLight
        Me.BtnNew.BorderColor = System.Drawing.Color.Black
        Me.BtnNew.BorderFocusColor = System.Drawing.Color.DeepSkyBlue
        Me.BtnNew.DownColor1 = System.Drawing.Color.AliceBlue
        Me.BtnNew.DownColor2 = System.Drawing.Color.Lavender
        Me.BtnNew.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BtnNew.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.BtnNew.FontHoverColor = System.Drawing.Color.DarkRed
        Me.BtnNew.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.BtnNew.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.BtnNew.HoverColor1 = System.Drawing.Color.White
        Me.BtnNew.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.BtnNew.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.BtnNew.Location = New System.Drawing.Point(8, 8)
        Me.BtnNew.Name = "BtnNew"
        Me.BtnNew.NormalColor1 = System.Drawing.Color.White
        Me.BtnNew.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.BtnNew.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BtnNew.Size = New System.Drawing.Size(88, 23)
        Me.BtnNew.TabIndex = 1
        Me.BtnNew.Tag = "New"
        Me.BtnNew.Text = "New"
        '
        'BtnAdd
        '
        Me.BtnAdd.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.BtnAdd.BackColor = System.Drawing.SystemColors.ControlLight
        Me.BtnAdd.BorderColor = System.Drawing.Color.Black
        Me.BtnAdd.BorderFocusColor = System.Drawing.Color.DeepSkyBlue
        Me.BtnAdd.DownColor1 = System.Drawing.Color.AliceBlue
        Me.BtnAdd.DownColor2 = System.Drawing.Color.Lavender
        Me.BtnAdd.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BtnAdd.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.BtnAdd.FontHoverColor = System.Drawing.Color.DarkRed
        Me.BtnAdd.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.BtnAdd.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.BtnAdd.HoverColor1 = System.Drawing.Color.White
        Me.BtnAdd.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.BtnAdd.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.BtnAdd.Location = New System.Drawing.Point(8, 8)
        Me.BtnAdd.Name = "BtnAdd"
        Me.BtnAdd.NormalColor1 = System.Drawing.Color.White
        Me.BtnAdd.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.BtnAdd.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BtnAdd.Size = New System.Drawing.Size(88, 23)
        Me.BtnAdd.TabIndex = 0
        Me.BtnAdd.Tag = "Add"
        Me.BtnAdd.Text = "Add"
        '
        'BtnCopy
        '
        Me.BtnCopy.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.BtnCopy.BackColor = System.Drawing.SystemColors.ControlLight
        Me.BtnCopy.BorderColor = System.Drawing.Color.Black
        Me.BtnCopy.BorderFocusColor = System.Drawing.Color.DeepSkyBlue
        Me.BtnCopy.DownColor1 = System.Drawing.Color.AliceBlue
        Me.BtnCopy.DownColor2 = System.Drawing.Color.Lavender
        Me.BtnCopy.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BtnCopy.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.BtnCopy.FontHoverColor = System.Drawing.Color.DarkRed
        Me.BtnCopy.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.BtnCopy.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.BtnCopy.HoverColor1 = System.Drawing.Color.White
        Me.BtnCopy.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.BtnCopy.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.BtnCopy.Location = New System.Drawing.Point(96, 8)
        Me.BtnCopy.Name = "BtnCopy"
        Me.BtnCopy.NormalColor1 = System.Drawing.Color.White
        Me.BtnCopy.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.BtnCopy.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BtnCopy.Size = New System.Drawing.Size(88, 23)
        Me.BtnCopy.TabIndex = 2
        Me.BtnCopy.Tag = "Copy"
        Me.BtnCopy.Text = "Copy"
        '
        'BtnCancel
        '
        Me.BtnCancel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.BtnCancel.BackColor = System.Drawing.SystemColors.ControlLight
        Me.BtnCancel.BorderColor = System.Drawing.Color.Black
        Me.BtnCancel.BorderFocusColor = System.Drawing.Color.DeepSkyBlue
        Me.BtnCancel.DownColor1 = System.Drawing.Color.AliceBlue
        Me.BtnCancel.DownColor2 = System.Drawing.Color.Lavender
        Me.BtnCancel.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BtnCancel.Enabled = False
        Me.BtnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.BtnCancel.FontHoverColor = System.Drawing.Color.DarkRed
        Me.BtnCancel.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.BtnCancel.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.BtnCancel.HoverColor1 = System.Drawing.Color.White
        Me.BtnCancel.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.BtnCancel.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.BtnCancel.Location = New System.Drawing.Point(184, 8)
        Me.BtnCancel.Name = "BtnCancel"
        Me.BtnCancel.NormalColor1 = System.Drawing.Color.White
        Me.BtnCancel.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.BtnCancel.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BtnCancel.Size = New System.Drawing.Size(88, 23)
        Me.BtnCancel.TabIndex = 5
        Me.BtnCancel.Tag = "Cancel Edit"
        Me.BtnCancel.Text = "Cancel Edit"
        '
        'BtnSaveClose
        '
        Me.BtnSaveClose.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.BtnSaveClose.BackColor = System.Drawing.SystemColors.ControlLight
        Me.BtnSaveClose.BorderColor = System.Drawing.Color.Black
        Me.BtnSaveClose.BorderFocusColor = System.Drawing.Color.DeepSkyBlue
        Me.BtnSaveClose.DownColor1 = System.Drawing.Color.AliceBlue
        Me.BtnSaveClose.DownColor2 = System.Drawing.Color.Lavender
        Me.BtnSaveClose.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BtnSaveClose.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.BtnSaveClose.FontHoverColor = System.Drawing.Color.DarkRed
        Me.BtnSaveClose.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.BtnSaveClose.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.BtnSaveClose.HoverColor1 = System.Drawing.Color.White
        Me.BtnSaveClose.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.BtnSaveClose.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.BtnSaveClose.Location = New System.Drawing.Point(360, 8)
        Me.BtnSaveClose.Name = "BtnSaveClose"
        Me.BtnSaveClose.NormalColor1 = System.Drawing.Color.White
        Me.BtnSaveClose.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.BtnSaveClose.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BtnSaveClose.Size = New System.Drawing.Size(88, 23)
        Me.BtnSaveClose.TabIndex = 7
        Me.BtnSaveClose.Tag = "Close"
        Me.BtnSaveClose.Text = "Close"
        '
        'teldenoEditBar
        '
        Me.BackColor = System.Drawing.SystemColors.InactiveCaption
        Me.Controls.Add(Me.BtnSaveClose)
        Me.Controls.Add(Me.BtnCopy)
        Me.Controls.Add(Me.BtnRename)
        Me.Controls.Add(Me.BtnEdit)
        Me.Controls.Add(Me.BtnDelete)
        Me.Controls.Add(Me.BtnCancel)
        Me.Controls.Add(Me.BtnAdd)
        Me.Controls.Add(Me.BtnNew)
        Me.Controls.Add(Me.BtnSave)
        Me.Name = "teldenoEditBar"
        Me.Size = New System.Drawing.Size(456, 40)
        Me.ResumeLayout(False)

    End Sub
End Class
