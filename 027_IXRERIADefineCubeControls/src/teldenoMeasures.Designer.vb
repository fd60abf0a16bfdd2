<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class teldenoMeasures
    Inherits IXRERIA.UI.UserControls.UserControlGradient

    'UserControl esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtDescription = New System.Windows.Forms.TextBox
        Me.CmbRates = New System.Windows.Forms.ComboBox
        Me.TxtValue = New System.Windows.Forms.TextBox
        Me.CmbQtyMonetary = New System.Windows.Forms.ComboBox
        Me.lblType = New System.Windows.Forms.Label
        Me.CmbConvertion = New System.Windows.Forms.ComboBox
        Me.LblMonetary = New System.Windows.Forms.Label
        Me.CmbMoneyGroup = New System.Windows.Forms.ListBox
        Me.LblRate = New System.Windows.Forms.Label
        Me.Cmb_IDCurDest = New System.Windows.Forms.ComboBox
        Me.CmbMeasuresType = New System.Windows.Forms.ComboBox
        Me.LblTypeMeasure = New System.Windows.Forms.Label
        Me.CheckBoxAllMoneySet = New System.Windows.Forms.CheckBox
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.ListID_Cur = New System.Windows.Forms.ListBox
        Me.CheckBoxAllID_Cur = New System.Windows.Forms.CheckBox
        Me.LblId_Cur = New System.Windows.Forms.Label
        Me.CmbFormat = New System.Windows.Forms.ComboBox
        Me.LblFormat = New System.Windows.Forms.Label
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Location = New System.Drawing.Point(8, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(112, 23)
        Me.Label1.TabIndex = 13
        Me.Label1.Tag = "Money Group"
        Me.Label1.Text = "Money Group"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Location = New System.Drawing.Point(8, 80)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(104, 23)
        Me.Label2.TabIndex = 14
        Me.Label2.Tag = "Rates"
        Me.Label2.Text = "Rates"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Location = New System.Drawing.Point(8, 83)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(112, 23)
        Me.Label3.TabIndex = 17
        Me.Label3.Tag = "Description"
        Me.Label3.Text = "Description"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtDescription
        '
        Me.txtDescription.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDescription.Location = New System.Drawing.Point(128, 83)
        Me.txtDescription.Name = "txtDescription"
        Me.txtDescription.Size = New System.Drawing.Size(246, 20)
        Me.txtDescription.TabIndex = 2
        '
        'CmbRates
        '
        Me.CmbRates.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbRates.Location = New System.Drawing.Point(120, 80)
        Me.CmbRates.Name = "CmbRates"
        Me.CmbRates.Size = New System.Drawing.Size(120, 21)
        Me.CmbRates.TabIndex = 3
        '
        'TxtValue
        '
        Me.TxtValue.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtValue.Location = New System.Drawing.Point(256, 80)
        Me.TxtValue.Name = "TxtValue"
        Me.TxtValue.Size = New System.Drawing.Size(110, 20)
        Me.TxtValue.TabIndex = 4
        '
        'CmbQtyMonetary
        '
        Me.CmbQtyMonetary.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CmbQtyMonetary.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbQtyMonetary.Location = New System.Drawing.Point(128, 142)
        Me.CmbQtyMonetary.Name = "CmbQtyMonetary"
        Me.CmbQtyMonetary.Size = New System.Drawing.Size(246, 21)
        Me.CmbQtyMonetary.TabIndex = 4
        '
        'lblType
        '
        Me.lblType.BackColor = System.Drawing.Color.Transparent
        Me.lblType.Location = New System.Drawing.Point(8, 139)
        Me.lblType.Name = "lblType"
        Me.lblType.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblType.Size = New System.Drawing.Size(112, 23)
        Me.lblType.TabIndex = 22
        Me.lblType.Tag = "Type"
        Me.lblType.Text = "Type"
        Me.lblType.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'CmbConvertion
        '
        Me.CmbConvertion.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CmbConvertion.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbConvertion.Location = New System.Drawing.Point(120, 8)
        Me.CmbConvertion.Name = "CmbConvertion"
        Me.CmbConvertion.Size = New System.Drawing.Size(246, 21)
        Me.CmbConvertion.TabIndex = 0
        '
        'LblMonetary
        '
        Me.LblMonetary.BackColor = System.Drawing.Color.Transparent
        Me.LblMonetary.Location = New System.Drawing.Point(8, 8)
        Me.LblMonetary.Name = "LblMonetary"
        Me.LblMonetary.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LblMonetary.Size = New System.Drawing.Size(104, 23)
        Me.LblMonetary.TabIndex = 24
        Me.LblMonetary.Tag = "Convert"
        Me.LblMonetary.Text = "Convert"
        Me.LblMonetary.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'CmbMoneyGroup
        '
        Me.CmbMoneyGroup.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CmbMoneyGroup.Location = New System.Drawing.Point(128, 8)
        Me.CmbMoneyGroup.Name = "CmbMoneyGroup"
        Me.CmbMoneyGroup.SelectionMode = System.Windows.Forms.SelectionMode.MultiSimple
        Me.CmbMoneyGroup.Size = New System.Drawing.Size(246, 69)
        Me.CmbMoneyGroup.TabIndex = 1
        '
        'LblRate
        '
        Me.LblRate.BackColor = System.Drawing.Color.Transparent
        Me.LblRate.Location = New System.Drawing.Point(8, 40)
        Me.LblRate.Name = "LblRate"
        Me.LblRate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LblRate.Size = New System.Drawing.Size(104, 23)
        Me.LblRate.TabIndex = 27
        Me.LblRate.Tag = "Rate Name"
        Me.LblRate.Text = "Rate Name"
        Me.LblRate.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.LblRate.Visible = False
        '
        'Cmb_IDCurDest
        '
        Me.Cmb_IDCurDest.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Cmb_IDCurDest.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cmb_IDCurDest.ItemHeight = 13
        Me.Cmb_IDCurDest.Location = New System.Drawing.Point(120, 40)
        Me.Cmb_IDCurDest.Name = "Cmb_IDCurDest"
        Me.Cmb_IDCurDest.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Cmb_IDCurDest.Size = New System.Drawing.Size(246, 21)
        Me.Cmb_IDCurDest.TabIndex = 1
        '
        'CmbMeasuresType
        '
        Me.CmbMeasuresType.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CmbMeasuresType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbMeasuresType.Location = New System.Drawing.Point(128, 112)
        Me.CmbMeasuresType.Name = "CmbMeasuresType"
        Me.CmbMeasuresType.Size = New System.Drawing.Size(246, 21)
        Me.CmbMeasuresType.TabIndex = 3
        '
        'LblTypeMeasure
        '
        Me.LblTypeMeasure.BackColor = System.Drawing.Color.Transparent
        Me.LblTypeMeasure.Location = New System.Drawing.Point(8, 111)
        Me.LblTypeMeasure.Name = "LblTypeMeasure"
        Me.LblTypeMeasure.Size = New System.Drawing.Size(112, 23)
        Me.LblTypeMeasure.TabIndex = 30
        Me.LblTypeMeasure.Tag = "Aggregations"
        Me.LblTypeMeasure.Text = "Aggregations"
        Me.LblTypeMeasure.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'CheckBoxAllMoneySet
        '
        Me.CheckBoxAllMoneySet.BackColor = System.Drawing.Color.Transparent
        Me.CheckBoxAllMoneySet.Checked = True
        Me.CheckBoxAllMoneySet.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxAllMoneySet.Location = New System.Drawing.Point(8, 48)
        Me.CheckBoxAllMoneySet.Name = "CheckBoxAllMoneySet"
        Me.CheckBoxAllMoneySet.Size = New System.Drawing.Size(112, 24)
        Me.CheckBoxAllMoneySet.TabIndex = 0
        Me.CheckBoxAllMoneySet.Tag = "All Money Group"
        Me.CheckBoxAllMoneySet.Text = "All Money Group"
        Me.CheckBoxAllMoneySet.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.CheckBoxAllMoneySet.UseVisualStyleBackColor = False
        Me.CheckBoxAllMoneySet.Visible = False
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.Controls.Add(Me.TxtValue)
        Me.Panel1.Controls.Add(Me.LblMonetary)
        Me.Panel1.Controls.Add(Me.CmbConvertion)
        Me.Panel1.Controls.Add(Me.LblRate)
        Me.Panel1.Controls.Add(Me.Cmb_IDCurDest)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.CmbRates)
        Me.Panel1.Location = New System.Drawing.Point(8, 288)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(374, 104)
        Me.Panel1.TabIndex = 34
        '
        'ListID_Cur
        '
        Me.ListID_Cur.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListID_Cur.Location = New System.Drawing.Point(128, 200)
        Me.ListID_Cur.Name = "ListID_Cur"
        Me.ListID_Cur.SelectionMode = System.Windows.Forms.SelectionMode.MultiSimple
        Me.ListID_Cur.Size = New System.Drawing.Size(246, 82)
        Me.ListID_Cur.TabIndex = 5
        '
        'CheckBoxAllID_Cur
        '
        Me.CheckBoxAllID_Cur.BackColor = System.Drawing.Color.Transparent
        Me.CheckBoxAllID_Cur.Checked = True
        Me.CheckBoxAllID_Cur.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxAllID_Cur.Location = New System.Drawing.Point(8, 232)
        Me.CheckBoxAllID_Cur.Name = "CheckBoxAllID_Cur"
        Me.CheckBoxAllID_Cur.Size = New System.Drawing.Size(112, 24)
        Me.CheckBoxAllID_Cur.TabIndex = 6
        Me.CheckBoxAllID_Cur.Tag = "All Current Name"
        Me.CheckBoxAllID_Cur.Text = "All Current Name"
        Me.CheckBoxAllID_Cur.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.CheckBoxAllID_Cur.UseVisualStyleBackColor = False
        Me.CheckBoxAllID_Cur.Visible = False
        '
        'LblId_Cur
        '
        Me.LblId_Cur.BackColor = System.Drawing.Color.Transparent
        Me.LblId_Cur.Location = New System.Drawing.Point(8, 200)
        Me.LblId_Cur.Name = "LblId_Cur"
        Me.LblId_Cur.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LblId_Cur.Size = New System.Drawing.Size(112, 23)
        Me.LblId_Cur.TabIndex = 33
        Me.LblId_Cur.Tag = "Current Name"
        Me.LblId_Cur.Text = "Current Name"
        Me.LblId_Cur.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'CmbFormat
        '
        Me.CmbFormat.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CmbFormat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbFormat.Location = New System.Drawing.Point(128, 172)
        Me.CmbFormat.Name = "CmbFormat"
        Me.CmbFormat.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CmbFormat.Size = New System.Drawing.Size(246, 21)
        Me.CmbFormat.TabIndex = 35
        '
        'LblFormat
        '
        Me.LblFormat.BackColor = System.Drawing.Color.Transparent
        Me.LblFormat.Location = New System.Drawing.Point(8, 170)
        Me.LblFormat.Name = "LblFormat"
        Me.LblFormat.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LblFormat.Size = New System.Drawing.Size(112, 23)
        Me.LblFormat.TabIndex = 36
        Me.LblFormat.Tag = "Format"
        Me.LblFormat.Text = "Format"
        Me.LblFormat.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'teldenoMeasures
        '
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.Controls.Add(Me.CmbFormat)
        Me.Controls.Add(Me.LblFormat)
        Me.Controls.Add(Me.CheckBoxAllID_Cur)
        Me.Controls.Add(Me.LblId_Cur)
        Me.Controls.Add(Me.CheckBoxAllMoneySet)
        Me.Controls.Add(Me.LblTypeMeasure)
        Me.Controls.Add(Me.CmbMeasuresType)
        Me.Controls.Add(Me.CmbMoneyGroup)
        Me.Controls.Add(Me.CmbQtyMonetary)
        Me.Controls.Add(Me.lblType)
        Me.Controls.Add(Me.txtDescription)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.ListID_Cur)
        Me.HelpProv.SetHelpKeyword(Me, "Main1267.htm")
        Me.HelpProv.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.Topic)
        Me.Name = "teldenoMeasures"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.HelpProv.SetShowHelp(Me, True)
        Me.Size = New System.Drawing.Size(390, 430)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents txtDescription As System.Windows.Forms.TextBox
    Public WithEvents CmbRates As System.Windows.Forms.ComboBox
    Public WithEvents TxtValue As System.Windows.Forms.TextBox
    Friend WithEvents lblType As System.Windows.Forms.Label
    Friend WithEvents LblMonetary As System.Windows.Forms.Label
    Public WithEvents CmbConvertion As System.Windows.Forms.ComboBox
    Public WithEvents CmbMoneyGroup As System.Windows.Forms.ListBox
    Public WithEvents CmbMeasuresType As System.Windows.Forms.ComboBox
    Friend WithEvents LblTypeMeasure As System.Windows.Forms.Label
    Public WithEvents CmbQtyMonetary As System.Windows.Forms.ComboBox
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents CheckBoxAllMoneySet As System.Windows.Forms.CheckBox
    Friend WithEvents LblRate As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Public WithEvents ListID_Cur As System.Windows.Forms.ListBox
    Public WithEvents CheckBoxAllID_Cur As System.Windows.Forms.CheckBox
    Friend WithEvents LblId_Cur As System.Windows.Forms.Label
    Public WithEvents CmbFormat As System.Windows.Forms.ComboBox
    Friend WithEvents LblFormat As System.Windows.Forms.Label
    Public WithEvents Cmb_IDCurDest As System.Windows.Forms.ComboBox
End Class
