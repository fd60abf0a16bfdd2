<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmUpdateWarning
    Inherits IXRERIA.UI.Forms.frmGradient

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmUpdateWarning))
        Me.LabelWebserviceHttpRequest = New System.Windows.Forms.Label()
        Me.LabelIsAdmin = New System.Windows.Forms.Label()
        Me.GradientButtonHttpWebRequest = New IXRERIA.UI.Buttons.GradientButton()
        Me.PictureBoxLogo = New System.Windows.Forms.PictureBox()
        Me.GradientButtonClose = New IXRERIA.UI.Buttons.GradientButton()
        Me.LabelHeaderEn = New System.Windows.Forms.Label()
        Me.LinkLabelMelvoTix = New System.Windows.Forms.LinkLabel()
        Me.Label1En = New System.Windows.Forms.Label()
        Me.Label2En = New System.Windows.Forms.Label()
        Me.Label3En = New System.Windows.Forms.Label()
        Me.Label4En = New System.Windows.Forms.Label()
        Me.Label5En = New System.Windows.Forms.Label()
        Me.Label6En = New System.Windows.Forms.Label()
        Me.LinkLabelmailSupport = New System.Windows.Forms.LinkLabel()
        Me.LabelHeaderHe = New System.Windows.Forms.Label()
        Me.Label1He = New System.Windows.Forms.Label()
        Me.Label2He = New System.Windows.Forms.Label()
        Me.Label3He = New System.Windows.Forms.Label()
        Me.Label4He = New System.Windows.Forms.Label()
        Me.Label5He = New System.Windows.Forms.Label()
        Me.Label6He = New System.Windows.Forms.Label()
        Me.GradientButtonLan = New IXRERIA.UI.Buttons.GradientButton()
        Me.LabelStatus = New System.Windows.Forms.Label()
        CType(Me.PictureBoxLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LabelWebserviceHttpRequest
        '
        Me.LabelWebserviceHttpRequest.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.LabelWebserviceHttpRequest.AutoSize = True
        Me.LabelWebserviceHttpRequest.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.LabelWebserviceHttpRequest.Location = New System.Drawing.Point(217, 221)
        Me.LabelWebserviceHttpRequest.Name = "LabelWebserviceHttpRequest"
        Me.LabelWebserviceHttpRequest.Size = New System.Drawing.Size(162, 14)
        Me.LabelWebserviceHttpRequest.TabIndex = 1
        Me.LabelWebserviceHttpRequest.Text = "HttpWebRequest to *.vendor.example"
        Me.LabelWebserviceHttpRequest.Visible = False
        '
        'LabelIsAdmin
        '
        Me.LabelIsAdmin.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.LabelIsAdmin.AutoSize = True
        Me.LabelIsAdmin.BackColor = System.Drawing.Color.Transparent
        Me.LabelIsAdmin.Font = New System.Drawing.Font("Arial", 7.25!)
        Me.LabelIsAdmin.Location = New System.Drawing.Point(217, 234)
        Me.LabelIsAdmin.Name = "LabelIsAdmin"
        Me.LabelIsAdmin.Size = New System.Drawing.Size(45, 13)
        Me.LabelIsAdmin.TabIndex = 2
        Me.LabelIsAdmin.Text = "IsAdmin"
        Me.LabelIsAdmin.Visible = False
        '
        'GradientButtonHttpWebRequest
        '
        Me.GradientButtonHttpWebRequest.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GradientButtonHttpWebRequest.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.GradientButtonHttpWebRequest.BorderColor = System.Drawing.Color.Green
        Me.GradientButtonHttpWebRequest.BorderFocusColor = System.Drawing.Color.DeepSkyBlue
        Me.GradientButtonHttpWebRequest.DownColor1 = System.Drawing.Color.AliceBlue
        Me.GradientButtonHttpWebRequest.DownColor2 = System.Drawing.Color.Lavender
        Me.GradientButtonHttpWebRequest.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.GradientButtonHttpWebRequest.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.GradientButtonHttpWebRequest.FontHoverColor = System.Drawing.Color.DarkRed
        Me.GradientButtonHttpWebRequest.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.GradientButtonHttpWebRequest.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.GradientButtonHttpWebRequest.HoverColor1 = System.Drawing.Color.White
        Me.GradientButtonHttpWebRequest.HoverColor2 = System.Drawing.Color.GreenYellow
        Me.GradientButtonHttpWebRequest.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.GradientButtonHttpWebRequest.Image = Global.IXRERIA.Net.My.Resources.Resources.jpgInfo
        Me.GradientButtonHttpWebRequest.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.GradientButtonHttpWebRequest.Location = New System.Drawing.Point(12, 203)
        Me.GradientButtonHttpWebRequest.Name = "GradientButtonHttpWebRequest"
        Me.GradientButtonHttpWebRequest.NormalColor1 = System.Drawing.Color.White
        Me.GradientButtonHttpWebRequest.NormalColor2 = System.Drawing.Color.PaleTurquoise
        Me.GradientButtonHttpWebRequest.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.GradientButtonHttpWebRequest.Size = New System.Drawing.Size(199, 61)
        Me.GradientButtonHttpWebRequest.TabIndex = 3
        Me.GradientButtonHttpWebRequest.Text = "Test Internet"
        Me.GradientButtonHttpWebRequest.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.GradientButtonHttpWebRequest.UseVisualStyleBackColor = True
        Me.GradientButtonHttpWebRequest.Visible = False
        '
        'PictureBoxLogo
        '
        Me.PictureBoxLogo.Image = CType(resources.GetObject("PictureBoxLogo.Image"), System.Drawing.Image)
        Me.PictureBoxLogo.InitialImage = CType(resources.GetObject("PictureBoxLogo.InitialImage"), System.Drawing.Image)
        Me.PictureBoxLogo.Location = New System.Drawing.Point(12, 12)
        Me.PictureBoxLogo.Name = "PictureBoxLogo"
        Me.PictureBoxLogo.Size = New System.Drawing.Size(150, 60)
        Me.PictureBoxLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBoxLogo.TabIndex = 4
        Me.PictureBoxLogo.TabStop = False
        '
        'GradientButtonClose
        '
        Me.GradientButtonClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GradientButtonClose.BorderColor = System.Drawing.Color.Black
        Me.GradientButtonClose.BorderFocusColor = System.Drawing.Color.DeepSkyBlue
        Me.GradientButtonClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.GradientButtonClose.DownColor1 = System.Drawing.Color.AliceBlue
        Me.GradientButtonClose.DownColor2 = System.Drawing.Color.Lavender
        Me.GradientButtonClose.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.GradientButtonClose.FontHoverColor = System.Drawing.Color.DarkRed
        Me.GradientButtonClose.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.GradientButtonClose.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.GradientButtonClose.HoverColor1 = System.Drawing.Color.White
        Me.GradientButtonClose.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.GradientButtonClose.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.GradientButtonClose.Location = New System.Drawing.Point(582, 240)
        Me.GradientButtonClose.Name = "GradientButtonClose"
        Me.GradientButtonClose.NormalColor1 = System.Drawing.Color.White
        Me.GradientButtonClose.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.GradientButtonClose.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.GradientButtonClose.Size = New System.Drawing.Size(96, 24)
        Me.GradientButtonClose.TabIndex = 5
        Me.GradientButtonClose.Text = "&Close"
        Me.GradientButtonClose.UseVisualStyleBackColor = True
        '
        'LabelHeaderEn
        '
        Me.LabelHeaderEn.AutoSize = True
        Me.LabelHeaderEn.BackColor = System.Drawing.Color.Transparent
        Me.LabelHeaderEn.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelHeaderEn.Location = New System.Drawing.Point(169, 31)
        Me.LabelHeaderEn.Name = "LabelHeaderEn"
        Me.LabelHeaderEn.Size = New System.Drawing.Size(458, 20)
        Me.LabelHeaderEn.TabIndex = 6
        Me.LabelHeaderEn.Text = "The Melvotix version that you are using is about to expire."
        Me.LabelHeaderEn.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LinkLabelMelvoTix
        '
        Me.LinkLabelMelvoTix.BackColor = System.Drawing.Color.Transparent
        Me.LinkLabelMelvoTix.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LinkLabelMelvoTix.LinkColor = System.Drawing.Color.Blue
        Me.LinkLabelMelvoTix.Location = New System.Drawing.Point(14, 97)
        Me.LinkLabelMelvoTix.Name = "LinkLabelMelvoTix"
        Me.LinkLabelMelvoTix.Size = New System.Drawing.Size(150, 16)
        Me.LinkLabelMelvoTix.TabIndex = 7
        Me.LinkLabelMelvoTix.TabStop = True
        Me.LinkLabelMelvoTix.Text = "https://service.vendor.example/"
        Me.LinkLabelMelvoTix.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label1En
        '
        Me.Label1En.AutoSize = True
        Me.Label1En.BackColor = System.Drawing.Color.Transparent
        Me.Label1En.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.Label1En.Location = New System.Drawing.Point(169, 81)
        Me.Label1En.Name = "Label1En"
        Me.Label1En.Size = New System.Drawing.Size(210, 16)
        Me.Label1En.TabIndex = 8
        Me.Label1En.Text = "Melvotix Web Update failed X times"
        Me.Label1En.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2En
        '
        Me.Label2En.AutoSize = True
        Me.Label2En.BackColor = System.Drawing.Color.Transparent
        Me.Label2En.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.Label2En.Location = New System.Drawing.Point(170, 105)
        Me.Label2En.Name = "Label2En"
        Me.Label2En.Size = New System.Drawing.Size(314, 16)
        Me.Label2En.TabIndex = 9
        Me.Label2En.Text = "You have Y more attempts before Melvotix will expire."
        Me.Label2En.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label3En
        '
        Me.Label3En.AutoSize = True
        Me.Label3En.BackColor = System.Drawing.Color.Transparent
        Me.Label3En.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.Label3En.Location = New System.Drawing.Point(170, 129)
        Me.Label3En.Name = "Label3En"
        Me.Label3En.Size = New System.Drawing.Size(420, 16)
        Me.Label3En.TabIndex = 10
        Me.Label3En.Text = "Please use Melvotix Web Update to automatically get the latest version"
        Me.Label3En.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label4En
        '
        Me.Label4En.AutoSize = True
        Me.Label4En.BackColor = System.Drawing.Color.Transparent
        Me.Label4En.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.Label4En.Location = New System.Drawing.Point(170, 153)
        Me.Label4En.Name = "Label4En"
        Me.Label4En.Size = New System.Drawing.Size(426, 16)
        Me.Label4En.TabIndex = 11
        Me.Label4En.Text = "Internet access is required  in order to get the latest version(s) of Melvotix"
        Me.Label4En.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label5En
        '
        Me.Label5En.AutoSize = True
        Me.Label5En.BackColor = System.Drawing.Color.Transparent
        Me.Label5En.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.Label5En.Location = New System.Drawing.Point(9, 186)
        Me.Label5En.Name = "Label5En"
        Me.Label5En.Size = New System.Drawing.Size(633, 16)
        Me.Label5En.TabIndex = 12
        Me.Label5En.Text = "Please make sure Firewall, system settings and other rights needed for the Contik" & _
    "i update are set correctly"
        Me.Label5En.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label6En
        '
        Me.Label6En.AutoSize = True
        Me.Label6En.BackColor = System.Drawing.Color.Transparent
        Me.Label6En.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.Label6En.Location = New System.Drawing.Point(9, 210)
        Me.Label6En.Name = "Label6En"
        Me.Label6En.Size = New System.Drawing.Size(647, 16)
        Me.Label6En.TabIndex = 13
        Me.Label6En.Text = "If you have problems please contact Melvotix Support mail at support@vendor.example" & _
    " or tel. [+000 or 0]0-5550 100"
        Me.Label6En.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LinkLabelmailSupport
        '
        Me.LinkLabelmailSupport.BackColor = System.Drawing.Color.Transparent
        Me.LinkLabelmailSupport.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LinkLabelmailSupport.LinkColor = System.Drawing.Color.Blue
        Me.LinkLabelmailSupport.Location = New System.Drawing.Point(14, 81)
        Me.LinkLabelmailSupport.Name = "LinkLabelmailSupport"
        Me.LinkLabelmailSupport.Size = New System.Drawing.Size(152, 16)
        Me.LinkLabelmailSupport.TabIndex = 14
        Me.LinkLabelmailSupport.TabStop = True
        Me.LinkLabelmailSupport.Text = "mailto:support@vendor.example"
        Me.LinkLabelmailSupport.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabelHeaderHe
        '
        Me.LabelHeaderHe.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelHeaderHe.BackColor = System.Drawing.Color.Transparent
        Me.LabelHeaderHe.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.LabelHeaderHe.Location = New System.Drawing.Point(168, 31)
        Me.LabelHeaderHe.Name = "LabelHeaderHe"
        Me.LabelHeaderHe.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.LabelHeaderHe.Size = New System.Drawing.Size(488, 20)
        Me.LabelHeaderHe.TabIndex = 15
        Me.LabelHeaderHe.Text = "תוקף גרסת Melvotix שאתה מפעיל עומד לפוג"
        Me.LabelHeaderHe.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label1He
        '
        Me.Label1He.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1He.BackColor = System.Drawing.Color.Transparent
        Me.Label1He.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.Label1He.Location = New System.Drawing.Point(185, 81)
        Me.Label1He.Name = "Label1He"
        Me.Label1He.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label1He.Size = New System.Drawing.Size(460, 16)
        Me.Label1He.TabIndex = 16
        Me.Label1He.Text = "תוכנת Melvotix לא מצליחה לבצע עדכוני תוכנה  דרך האינטרנט"
        Me.Label1He.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2He
        '
        Me.Label2He.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2He.BackColor = System.Drawing.Color.Transparent
        Me.Label2He.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.Label2He.Location = New System.Drawing.Point(184, 105)
        Me.Label2He.Name = "Label2He"
        Me.Label2He.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label2He.Size = New System.Drawing.Size(460, 16)
        Me.Label2He.TabIndex = 17
        Me.Label2He.Text = "העדכון נכשל X פעמים. יש לך עוד Y ניסיונות לפני ש Melvotix ייסגר ויפסיק לעבוד"
        Me.Label2He.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label3He
        '
        Me.Label3He.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label3He.BackColor = System.Drawing.Color.Transparent
        Me.Label3He.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.Label3He.Location = New System.Drawing.Point(27, 129)
        Me.Label3He.Name = "Label3He"
        Me.Label3He.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label3He.Size = New System.Drawing.Size(617, 16)
        Me.Label3He.TabIndex = 18
        Me.Label3He.Text = "אנא השתמש במנגנון העדכונים האוטומאטיים של Melvotix באינטרנט על מנת לעדכן את גרסת " & _
    "Melvotix שברשותך"
        Me.Label3He.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label4He
        '
        Me.Label4He.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label4He.BackColor = System.Drawing.Color.Transparent
        Me.Label4He.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.Label4He.Location = New System.Drawing.Point(185, 153)
        Me.Label4He.Name = "Label4He"
        Me.Label4He.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label4He.Size = New System.Drawing.Size(460, 16)
        Me.Label4He.TabIndex = 19
        Me.Label4He.Text = "שים לב! נדרש חיבור לאינטרנט"
        Me.Label4He.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label5He
        '
        Me.Label5He.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label5He.BackColor = System.Drawing.Color.Transparent
        Me.Label5He.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.Label5He.Location = New System.Drawing.Point(17, 186)
        Me.Label5He.Name = "Label5He"
        Me.Label5He.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label5He.Size = New System.Drawing.Size(628, 16)
        Me.Label5He.TabIndex = 20
        Me.Label5He.Text = "ויש לוודא שחומת האש, הגדרות המערכת והרשאות נוספות מוגדרות כנדרש על מנת שמנגנון ה" & _
    "עדכונים יעבוד."
        Me.Label5He.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label6He
        '
        Me.Label6He.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label6He.BackColor = System.Drawing.Color.Transparent
        Me.Label6He.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.Label6He.Location = New System.Drawing.Point(17, 210)
        Me.Label6He.Name = "Label6He"
        Me.Label6He.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label6He.Size = New System.Drawing.Size(628, 16)
        Me.Label6He.TabIndex = 21
        Me.Label6He.Text = "אם נתקלת בבעיות אנא צור קשר לתמיכה בדוא""ל support@vendor.example  או בט" & _
    "לפון 00-5550100"
        Me.Label6He.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GradientButtonLan
        '
        Me.GradientButtonLan.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GradientButtonLan.BorderColor = System.Drawing.Color.Black
        Me.GradientButtonLan.BorderFocusColor = System.Drawing.Color.DeepSkyBlue
        Me.GradientButtonLan.DownColor1 = System.Drawing.Color.AliceBlue
        Me.GradientButtonLan.DownColor2 = System.Drawing.Color.Lavender
        Me.GradientButtonLan.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.GradientButtonLan.FontHoverColor = System.Drawing.Color.DarkRed
        Me.GradientButtonLan.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.GradientButtonLan.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.GradientButtonLan.HoverColor1 = System.Drawing.Color.White
        Me.GradientButtonLan.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.GradientButtonLan.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.GradientButtonLan.Location = New System.Drawing.Point(480, 240)
        Me.GradientButtonLan.Name = "GradientButtonLan"
        Me.GradientButtonLan.NormalColor1 = System.Drawing.Color.White
        Me.GradientButtonLan.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.GradientButtonLan.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.GradientButtonLan.Size = New System.Drawing.Size(96, 24)
        Me.GradientButtonLan.TabIndex = 22
        Me.GradientButtonLan.Text = "Language"
        Me.GradientButtonLan.UseVisualStyleBackColor = True
        Me.GradientButtonLan.Visible = False
        '
        'LabelStatus
        '
        Me.LabelStatus.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.LabelStatus.AutoSize = True
        Me.LabelStatus.BackColor = System.Drawing.Color.Transparent
        Me.LabelStatus.Font = New System.Drawing.Font("Arial", 7.25!)
        Me.LabelStatus.Location = New System.Drawing.Point(9, 254)
        Me.LabelStatus.Name = "LabelStatus"
        Me.LabelStatus.Size = New System.Drawing.Size(33, 13)
        Me.LabelStatus.TabIndex = 23
        Me.LabelStatus.Text = "status"
        '
        'frmUpdateWarning
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(688, 276)
        Me.Controls.Add(Me.LabelStatus)
        Me.Controls.Add(Me.GradientButtonLan)
        Me.Controls.Add(Me.Label6He)
        Me.Controls.Add(Me.Label5He)
        Me.Controls.Add(Me.Label4He)
        Me.Controls.Add(Me.Label3He)
        Me.Controls.Add(Me.Label2He)
        Me.Controls.Add(Me.Label1He)
        Me.Controls.Add(Me.LabelHeaderHe)
        Me.Controls.Add(Me.LinkLabelmailSupport)
        Me.Controls.Add(Me.Label6En)
        Me.Controls.Add(Me.Label5En)
        Me.Controls.Add(Me.Label4En)
        Me.Controls.Add(Me.Label3En)
        Me.Controls.Add(Me.Label2En)
        Me.Controls.Add(Me.Label1En)
        Me.Controls.Add(Me.LinkLabelMelvoTix)
        Me.Controls.Add(Me.LabelHeaderEn)
        Me.Controls.Add(Me.GradientButtonClose)
        Me.Controls.Add(Me.PictureBoxLogo)
        Me.Controls.Add(Me.GradientButtonHttpWebRequest)
        Me.Controls.Add(Me.LabelIsAdmin)
        Me.Controls.Add(Me.LabelWebserviceHttpRequest)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.FormGradientColor1 = System.Drawing.Color.LightSteelBlue
        Me.FormGradientColor2 = System.Drawing.Color.White
        Me.MaximizeBox = False
        Me.Name = "frmUpdateWarning"
        Me.Text = "Expiration Warning"
        CType(Me.PictureBoxLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LabelWebserviceHttpRequest As System.Windows.Forms.Label
    Friend WithEvents LabelIsAdmin As System.Windows.Forms.Label
    Friend WithEvents PictureBoxLogo As System.Windows.Forms.PictureBox
    Friend WithEvents GradientButtonClose As IXRERIA.UI.Buttons.GradientButton
    Friend WithEvents GradientButtonHttpWebRequest As IXRERIA.UI.Buttons.GradientButton
    Friend WithEvents LabelHeaderEn As System.Windows.Forms.Label
    Friend WithEvents LinkLabelMelvoTix As System.Windows.Forms.LinkLabel
    Friend WithEvents Label1En As System.Windows.Forms.Label
    Friend WithEvents Label2En As System.Windows.Forms.Label
    Friend WithEvents Label3En As System.Windows.Forms.Label
    Friend WithEvents Label4En As System.Windows.Forms.Label
    Friend WithEvents Label5En As System.Windows.Forms.Label
    Friend WithEvents Label6En As System.Windows.Forms.Label
    Friend WithEvents LinkLabelmailSupport As System.Windows.Forms.LinkLabel
    Friend WithEvents LabelHeaderHe As System.Windows.Forms.Label
    Friend WithEvents Label1He As System.Windows.Forms.Label
    Friend WithEvents Label2He As System.Windows.Forms.Label
    Friend WithEvents Label3He As System.Windows.Forms.Label
    Friend WithEvents Label4He As System.Windows.Forms.Label
    Friend WithEvents Label5He As System.Windows.Forms.Label
    Friend WithEvents Label6He As System.Windows.Forms.Label
    Friend WithEvents GradientButtonLan As IXRERIA.UI.Buttons.GradientButton
    Friend WithEvents LabelStatus As System.Windows.Forms.Label
End Class
