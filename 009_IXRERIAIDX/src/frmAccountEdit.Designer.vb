<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAccountEdit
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
    Friend WithEvents blbFirma As System.Windows.Forms.Label
    Friend WithEvents lblAccNum As System.Windows.Forms.Label
    Friend WithEvents lblAccName As System.Windows.Forms.Label
    Friend WithEvents ComboFirma As System.Windows.Forms.ComboBox
    Friend WithEvents ComboSG3 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboAccX As System.Windows.Forms.ComboBox
    Friend WithEvents LabelAccX As System.Windows.Forms.Label
    Friend WithEvents daSG3Unique As System.Data.SqlClient.SqlDataAdapter
    Friend WithEvents LabelSG3 As System.Windows.Forms.Label
    Friend WithEvents btnExit As IXRERIA.UI.Buttons.GradientButton
    Friend WithEvents btnUpdate As IXRERIA.UI.Buttons.GradientButton
    Friend WithEvents SqlSelectCommand1 As System.Data.SqlClient.SqlCommand
    Friend WithEvents ComboAccName As System.Windows.Forms.ComboBox
    Friend WithEvents cellColumnManagerRow1ID_ActX As Xceed.Grid.ColumnManagerCell
    Friend WithEvents cellColumnManagerRow1ObsName As Xceed.Grid.ColumnManagerCell
    Friend WithEvents cellColumnManagerRow1ObsFriendlyName As Xceed.Grid.ColumnManagerCell
    Friend WithEvents cellColumnManagerRow1tblIDXObsNametblIDXObs As Xceed.Grid.ColumnManagerCell
    Friend WithEvents cellColumnManagerRow1Column1 As Xceed.Grid.ColumnManagerCell
    Friend WithEvents GridControl1 As Xceed.Grid.GridControl
    Friend WithEvents ColumnManagerRow1 As Xceed.Grid.ColumnManagerRow
    Friend WithEvents dataRowTemplate1 As Xceed.Grid.DataRow
    Friend WithEvents SqlConnection1 As System.Data.SqlClient.SqlConnection

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.blbFirma = New System.Windows.Forms.Label()
        Me.lblAccNum = New System.Windows.Forms.Label()
        Me.lblAccName = New System.Windows.Forms.Label()
        Me.ComboFirma = New System.Windows.Forms.ComboBox()
        Me.ComboSG3 = New System.Windows.Forms.ComboBox()
        Me.ComboAccX = New System.Windows.Forms.ComboBox()
        Me.LabelAccX = New System.Windows.Forms.Label()
        Me.daSG3Unique = New System.Data.SqlClient.SqlDataAdapter()
        Me.SqlSelectCommand1 = New System.Data.SqlClient.SqlCommand()
        Me.SqlConnection1 = New System.Data.SqlClient.SqlConnection()
        Me.LabelSG3 = New System.Windows.Forms.Label()
        Me.btnExit = New IXRERIA.UI.Buttons.GradientButton()
        Me.btnUpdate = New IXRERIA.UI.Buttons.GradientButton()
        Me.ComboAccName = New System.Windows.Forms.ComboBox()
        Me.cellColumnManagerRow1ID_ActX = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1ObsName = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1ObsFriendlyName = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1tblIDXObsNametblIDXObs = New Xceed.Grid.ColumnManagerCell()
        Me.cellColumnManagerRow1Column1 = New Xceed.Grid.ColumnManagerCell()
        Me.GridControl1 = New Xceed.Grid.GridControl()
        Me.dataRowTemplate1 = New Xceed.Grid.DataRow()
        Me.ColumnManagerRow1 = New Xceed.Grid.ColumnManagerRow()
        Me.ComboAccCode = New System.Windows.Forms.ComboBox()
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dataRowTemplate1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ColumnManagerRow1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'blbFirma
        '
        Me.blbFirma.BackColor = System.Drawing.Color.Transparent
        Me.blbFirma.Location = New System.Drawing.Point(8, 41)
        Me.blbFirma.Name = "blbFirma"
        Me.blbFirma.Size = New System.Drawing.Size(112, 16)
        Me.blbFirma.TabIndex = 0
        Me.blbFirma.Text = "Firma"
        '
        'lblAccNum
        '
        Me.lblAccNum.BackColor = System.Drawing.Color.Transparent
        Me.lblAccNum.Location = New System.Drawing.Point(8, 104)
        Me.lblAccNum.Name = "lblAccNum"
        Me.lblAccNum.Size = New System.Drawing.Size(112, 16)
        Me.lblAccNum.TabIndex = 1
        Me.lblAccNum.Text = "Account #"
        '
        'lblAccName
        '
        Me.lblAccName.BackColor = System.Drawing.Color.Transparent
        Me.lblAccName.Location = New System.Drawing.Point(8, 144)
        Me.lblAccName.Name = "lblAccName"
        Me.lblAccName.Size = New System.Drawing.Size(112, 16)
        Me.lblAccName.TabIndex = 2
        Me.lblAccName.Text = "Account"
        '
        'ComboFirma
        '
        Me.ComboFirma.DisplayMember = "Firma"
        Me.ComboFirma.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboFirma.Location = New System.Drawing.Point(120, 39)
        Me.ComboFirma.Name = "ComboFirma"
        Me.ComboFirma.Size = New System.Drawing.Size(144, 21)
        Me.ComboFirma.TabIndex = 1
        Me.ComboFirma.ValueMember = "Firma"
        '
        'ComboSG3
        '
        Me.ComboSG3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboSG3.Location = New System.Drawing.Point(120, 70)
        Me.ComboSG3.Name = "ComboSG3"
        Me.ComboSG3.Size = New System.Drawing.Size(144, 21)
        Me.ComboSG3.TabIndex = 2
        '
        'ComboAccX
        '
        Me.ComboAccX.DisplayMember = "AccXName"
        Me.ComboAccX.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboAccX.Location = New System.Drawing.Point(120, 8)
        Me.ComboAccX.Name = "ComboAccX"
        Me.ComboAccX.Size = New System.Drawing.Size(144, 21)
        Me.ComboAccX.TabIndex = 0
        Me.ComboAccX.ValueMember = "ID_AccX"
        '
        'LabelAccX
        '
        Me.LabelAccX.BackColor = System.Drawing.Color.Transparent
        Me.LabelAccX.Location = New System.Drawing.Point(8, 10)
        Me.LabelAccX.Name = "LabelAccX"
        Me.LabelAccX.Size = New System.Drawing.Size(112, 16)
        Me.LabelAccX.TabIndex = 14
        Me.LabelAccX.Text = "AccX"
        '
        'daSG3Unique
        '
        Me.daSG3Unique.SelectCommand = Me.SqlSelectCommand1
        Me.daSG3Unique.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "tblIDXSumGroup3", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("ID_AccX", "ID_AccX"), New System.Data.Common.DataColumnMapping("SumCode3", "SumCode3"), New System.Data.Common.DataColumnMapping("SumName3", "SumName3")})})
        '
        'SqlSelectCommand1
        '
        Me.SqlSelectCommand1.CommandText = "SELECT DISTINCT ID_AccX, SumCode3, SumName3 FROM tblIDXSumGroup3"
        Me.SqlSelectCommand1.Connection = Me.SqlConnection1
        '
        'SqlConnection1
        '
        Me.SqlConnection1.ConnectionString = "Data Source=dbserver.example\SQL2000;Initial Catalog=EmptyScripts;Integrated Security=True"
        Me.SqlConnection1.FireInfoMessageEventOnUserErrors = False
        '
        'LabelSG3
        '
        Me.LabelSG3.BackColor = System.Drawing.Color.Transparent
        Me.LabelSG3.Location = New System.Drawing.Point(8, 72)
        Me.LabelSG3.Name = "LabelSG3"
        Me.LabelSG3.Size = New System.Drawing.Size(112, 16)
        Me.LabelSG3.TabIndex = 16
        Me.LabelSG3.Text = "Summery Grouping 3"
        '
        'btnExit
        '
        Me.btnExit.BorderColor = System.Drawing.Color.Black
        Me.btnExit.BorderFocusColor = System.Drawing.Color.DeepSkyBlue
        Me.btnExit.DialogResult = System.Windows.Forms.DialogResult.Abort
        Me.btnExit.DownColor1 = System.Drawing.Color.AliceBlue
        Me.btnExit.DownColor2 = System.Drawing.Color.Lavender
        Me.btnExit.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.btnExit.FontHoverColor = System.Drawing.Color.DarkRed
        Me.btnExit.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.btnExit.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.btnExit.HoverColor1 = System.Drawing.Color.White
        Me.btnExit.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.btnExit.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.btnExit.Location = New System.Drawing.Point(8, 168)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.NormalColor1 = System.Drawing.Color.White
        Me.btnExit.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.btnExit.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.btnExit.Size = New System.Drawing.Size(112, 23)
        Me.btnExit.TabIndex = 6
        Me.btnExit.Text = "E&xit"
        '
        'btnUpdate
        '
        Me.btnUpdate.BorderColor = System.Drawing.Color.Black
        Me.btnUpdate.BorderFocusColor = System.Drawing.Color.DeepSkyBlue
        Me.btnUpdate.DownColor1 = System.Drawing.Color.AliceBlue
        Me.btnUpdate.DownColor2 = System.Drawing.Color.Lavender
        Me.btnUpdate.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.btnUpdate.FontHoverColor = System.Drawing.Color.DarkRed
        Me.btnUpdate.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.btnUpdate.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.btnUpdate.HoverColor1 = System.Drawing.Color.White
        Me.btnUpdate.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.btnUpdate.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.btnUpdate.Location = New System.Drawing.Point(152, 168)
        Me.btnUpdate.Name = "btnUpdate"
        Me.btnUpdate.NormalColor1 = System.Drawing.Color.White
        Me.btnUpdate.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.btnUpdate.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.btnUpdate.Size = New System.Drawing.Size(112, 23)
        Me.btnUpdate.TabIndex = 5
        Me.btnUpdate.Text = "Up&date"
        '
        'ComboAccName
        '
        Me.ComboAccName.ItemHeight = 13
        Me.ComboAccName.Location = New System.Drawing.Point(120, 136)
        Me.ComboAccName.Name = "ComboAccName"
        Me.ComboAccName.Size = New System.Drawing.Size(144, 21)
        Me.ComboAccName.TabIndex = 4
        '
        'cellColumnManagerRow1tblIDXObsNametblIDXObs
        '
        Me.cellColumnManagerRow1tblIDXObsNametblIDXObs.ReadOnly = True
        '
        'GridControl1
        '
        Me.GridControl1.DataRowTemplate = Me.dataRowTemplate1
        Me.GridControl1.FixedHeaderRows.Add(Me.ColumnManagerRow1)
        Me.GridControl1.Location = New System.Drawing.Point(8, 208)
        Me.GridControl1.Name = "GridControl1"
        Me.GridControl1.Size = New System.Drawing.Size(256, 64)
        Me.GridControl1.TabIndex = 20
        Me.GridControl1.Visible = False
        '
        'ComboAccCode
        '
        Me.ComboAccCode.ItemHeight = 13
        Me.ComboAccCode.Location = New System.Drawing.Point(120, 104)
        Me.ComboAccCode.Name = "ComboAccCode"
        Me.ComboAccCode.Size = New System.Drawing.Size(144, 21)
        Me.ComboAccCode.TabIndex = 3
        '
        'frmAccountEdit
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(274, 200)
        Me.Controls.Add(Me.ComboAccCode)
        Me.Controls.Add(Me.GridControl1)
        Me.Controls.Add(Me.btnUpdate)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.LabelSG3)
        Me.Controls.Add(Me.ComboAccX)
        Me.Controls.Add(Me.LabelAccX)
        Me.Controls.Add(Me.ComboSG3)
        Me.Controls.Add(Me.ComboAccName)
        Me.Controls.Add(Me.ComboFirma)
        Me.Controls.Add(Me.lblAccName)
        Me.Controls.Add(Me.lblAccNum)
        Me.Controls.Add(Me.blbFirma)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "frmAccountEdit"
        Me.Text = "frmAccountEdit"
        Me.TopMost = True
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dataRowTemplate1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ColumnManagerRow1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ComboAccCode As System.Windows.Forms.ComboBox
End Class
