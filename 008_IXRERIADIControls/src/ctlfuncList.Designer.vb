<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctlfuncList
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctlfuncList))
        Dim TreeNode1 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("COL")
        Dim TreeNode2 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("PREV_FUNCTION")
        Dim TreeNode3 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Melvotix", New System.Windows.Forms.TreeNode() {TreeNode1, TreeNode2})
        Dim TreeNode4 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("ADDCHARSL")
        Dim TreeNode5 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("ADDCHARSR", 1, 1)
        Dim TreeNode6 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("TAB", 1, 1)
        Dim TreeNode7 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("SPACE", 1, 1)
        Dim TreeNode8 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("NEWLINE", 1, 1)
        Dim TreeNode9 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("NULL", 1, 1)
        Dim TreeNode10 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("ASC", 1, 1, New System.Windows.Forms.TreeNode() {TreeNode6, TreeNode7, TreeNode8, TreeNode9})
        Dim TreeNode11 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("CHR", 1, 1)
        Dim TreeNode12 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("CLEANCHAR", 1, 1)
        Dim TreeNode13 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("CLEANUCFORMATS", 1, 1)
        Dim TreeNode14 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("EMPTY_TO_0", 1, 1)
        Dim TreeNode15 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("INSTR", 1, 1)
        Dim TreeNode16 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("LEFT", 1, 1)
        Dim TreeNode17 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("LEN", 1, 1)
        Dim TreeNode18 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("LTRIM", 1, 1)
        Dim TreeNode19 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("MID", 1, 1)
        Dim TreeNode20 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("NONENUMERICTOZERO", 1, 1)
        Dim TreeNode21 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("REPLACE", 1, 1)
        Dim TreeNode22 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("REVHEB", 1, 1)
        Dim TreeNode23 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("RIGHT", 1, 1)
        Dim TreeNode24 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("RTRIM", 1, 1)
        Dim TreeNode25 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("STRCOMP", 1, 1)
        Dim TreeNode26 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("STRREVERSE", 1, 1)
        Dim TreeNode27 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("TRIM", 1, 1)
        Dim TreeNode28 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("SHA1")
        Dim TreeNode29 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("TEXT", New System.Windows.Forms.TreeNode() {TreeNode4, TreeNode5, TreeNode10, TreeNode11, TreeNode12, TreeNode13, TreeNode14, TreeNode15, TreeNode16, TreeNode17, TreeNode18, TreeNode19, TreeNode20, TreeNode21, TreeNode22, TreeNode23, TreeNode24, TreeNode25, TreeNode26, TreeNode27, TreeNode28})
        Dim TreeNode30 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode(" - ", 3, 3)
        Dim TreeNode31 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("+", 3, 3)
        Dim TreeNode32 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode(" / ", 3, 3)
        Dim TreeNode33 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode(" * ", 3, 3)
        Dim TreeNode34 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("EXP", 3, 3)
        Dim TreeNode35 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("MAX", 3, 3)
        Dim TreeNode36 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("MIN", 3, 3)
        Dim TreeNode37 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Math", New System.Windows.Forms.TreeNode() {TreeNode30, TreeNode31, TreeNode32, TreeNode33, TreeNode34, TreeNode35, TreeNode36})
        Dim TreeNode38 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("IF", 4, 4)
        Dim TreeNode39 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("ISNUMERIC", 4, 4)
        Dim TreeNode40 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Logic", 4, 4, New System.Windows.Forms.TreeNode() {TreeNode38, TreeNode39})
        Dim TreeNode41 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("CDATE", 2, 2)
        Dim TreeNode42 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("DATEADD", 2, 2)
        Dim TreeNode43 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("DATESERIAL", 2, 2)
        Dim TreeNode44 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("DATEDIFF", 2, 2)
        Dim TreeNode45 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("DAY", 2, 2)
        Dim TreeNode46 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("MONTH", 2, 2)
        Dim TreeNode47 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("NOW", 2, 2)
        Dim TreeNode48 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("NUMTODATE", 2, 2)
        Dim TreeNode49 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("YEAR", 2, 2)
        Dim TreeNode50 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("DATE", 2, 2, New System.Windows.Forms.TreeNode() {TreeNode41, TreeNode42, TreeNode43, TreeNode44, TreeNode45, TreeNode46, TreeNode47, TreeNode48, TreeNode49})
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.BtnCheck = New IXRERIA.UI.Buttons.GradientButton()
        Me.ImageList2 = New System.Windows.Forms.ImageList(Me.components)
        Me.Btnclear = New IXRERIA.UI.Buttons.GradientButton()
        Me.TreeViewFunction = New System.Windows.Forms.TreeView()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.RichTextFORMULA = New System.Windows.Forms.RichTextBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.CmbZoom = New System.Windows.Forms.ComboBox()
        Me.BtnUndo = New IXRERIA.UI.Buttons.GradientButton()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'BtnCheck
        '
        Me.BtnCheck.BackColor = System.Drawing.Color.Transparent
        Me.BtnCheck.BorderColor = System.Drawing.Color.Black
        Me.BtnCheck.BorderFocusColor = System.Drawing.Color.DeepSkyBlue
        Me.BtnCheck.DownColor1 = System.Drawing.Color.AliceBlue
        Me.BtnCheck.DownColor2 = System.Drawing.Color.Lavender
        Me.BtnCheck.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BtnCheck.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.BtnCheck.FontHoverColor = System.Drawing.Color.DarkRed
        Me.BtnCheck.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.BtnCheck.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.BtnCheck.HoverColor1 = System.Drawing.Color.White
        Me.BtnCheck.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.BtnCheck.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.BtnCheck.ImageIndex = 1
        Me.BtnCheck.ImageList = Me.ImageList2
        Me.BtnCheck.Location = New System.Drawing.Point(0, 0)
        Me.BtnCheck.Name = "BtnCheck"
        Me.BtnCheck.NormalColor1 = System.Drawing.Color.White
        Me.BtnCheck.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.BtnCheck.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BtnCheck.Size = New System.Drawing.Size(22, 23)
        Me.BtnCheck.TabIndex = 36
        Me.ToolTip1.SetToolTip(Me.BtnCheck, "CHECK")
        Me.BtnCheck.UseVisualStyleBackColor = False
        '
        'ImageList2
        '
        Me.ImageList2.ImageStream = CType(resources.GetObject("ImageList2.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList2.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList2.Images.SetKeyName(0, "UNDO.jpg")
        Me.ImageList2.Images.SetKeyName(1, "CHECK.jpg")
        Me.ImageList2.Images.SetKeyName(2, "CLEAR.jpg")
        '
        'Btnclear
        '
        Me.Btnclear.BorderColor = System.Drawing.Color.Black
        Me.Btnclear.BorderFocusColor = System.Drawing.Color.DeepSkyBlue
        Me.Btnclear.DownColor1 = System.Drawing.Color.AliceBlue
        Me.Btnclear.DownColor2 = System.Drawing.Color.Lavender
        Me.Btnclear.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.Btnclear.FontHoverColor = System.Drawing.Color.DarkRed
        Me.Btnclear.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.Btnclear.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.Btnclear.HoverColor1 = System.Drawing.Color.White
        Me.Btnclear.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.Btnclear.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.Btnclear.ImageIndex = 2
        Me.Btnclear.ImageList = Me.ImageList2
        Me.Btnclear.Location = New System.Drawing.Point(20, 0)
        Me.Btnclear.Name = "Btnclear"
        Me.Btnclear.NormalColor1 = System.Drawing.Color.White
        Me.Btnclear.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.Btnclear.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.Btnclear.Size = New System.Drawing.Size(22, 23)
        Me.Btnclear.TabIndex = 37
        Me.ToolTip1.SetToolTip(Me.Btnclear, "CLEAR")
        Me.Btnclear.UseVisualStyleBackColor = True
        '
        'TreeViewFunction
        '
        Me.TreeViewFunction.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TreeViewFunction.ImageIndex = 0
        Me.TreeViewFunction.ImageList = Me.ImageList1
        Me.TreeViewFunction.Indent = 19
        Me.TreeViewFunction.ItemHeight = 16
        Me.TreeViewFunction.Location = New System.Drawing.Point(0, 0)
        Me.TreeViewFunction.Name = "TreeViewFunction"
        TreeNode1.ImageIndex = 0
        TreeNode1.Name = "COL"
        TreeNode1.Tag = " Col( COLUMN_NUMBER )"
        TreeNode1.Text = "COL"
        TreeNode1.ToolTipText = " Col(COLUMN_NUMBER as Numeric)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "-Return value from specified column"
        TreeNode2.ImageIndex = 0
        TreeNode2.Name = "PREV_FUNCTION"
        TreeNode2.Tag = " PREV_FUNCTION"
        TreeNode2.Text = "PREV_FUNCTION"
        TreeNode2.ToolTipText = "PREV_FUNCTION " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "-Returns the value of the previous function"
        TreeNode3.Name = "Melvotix"
        TreeNode3.Text = "Melvotix"
        TreeNode4.ImageKey = "Text.ico"
        TreeNode4.Name = "ADDCHARSL"
        TreeNode4.SelectedImageIndex = 1
        TreeNode4.Tag = " ADDCHARSL(  Expression ,  char , MaxLenght )"
        TreeNode4.Text = "ADDCHARSL"
        TreeNode4.ToolTipText = "ADDCHARSL( Expression as text,  char As text,MaxLenght as number) " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "-Returns a text in which a spe" &
    "cified substring has been replaced"
        TreeNode5.ImageIndex = 1
        TreeNode5.Name = "ADDCHARSR"
        TreeNode5.SelectedImageIndex = 1
        TreeNode5.Tag = " ADDCHARSR(  Expression ,  char , MaxLenght )"
        TreeNode5.Text = "ADDCHARSR"
        TreeNode5.ToolTipText = "ADDCHARSR( Expression as text,  char As text,MaxLenght as number." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & " -Returns a text in which a specifi" &
    "ed substring has been replaced"
        TreeNode6.ImageIndex = 1
        TreeNode6.Name = "TAB"
        TreeNode6.SelectedImageIndex = 1
        TreeNode6.Tag = "9"
        TreeNode6.Text = "TAB"
        TreeNode7.ImageIndex = 1
        TreeNode7.Name = "SPACE"
        TreeNode7.SelectedImageIndex = 1
        TreeNode7.Tag = "32"
        TreeNode7.Text = "SPACE"
        TreeNode8.ImageIndex = 1
        TreeNode8.Name = "NEWLINE"
        TreeNode8.SelectedImageIndex = 1
        TreeNode8.Tag = "13"
        TreeNode8.Text = "NEWLINE"
        TreeNode9.ImageIndex = 1
        TreeNode9.Name = "NULL"
        TreeNode9.SelectedImageIndex = 1
        TreeNode9.Tag = "0"
        TreeNode9.Text = "NULL"
        TreeNode10.ImageIndex = 1
        TreeNode10.Name = "ASC"
        TreeNode10.SelectedImageIndex = 1
        TreeNode10.Tag = "ASC(Char as Text)"
        TreeNode10.Text = "ASC"
        TreeNode10.ToolTipText = "ASC(Char as Text)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "-Returns the ASCII code for an specified Ch" &
    "aracter"
        TreeNode11.ImageIndex = 1
        TreeNode11.Name = "CHR"
        TreeNode11.SelectedImageIndex = 1
        TreeNode11.Tag = "CHR(CharCode as Number)"
        TreeNode11.Text = "CHR"
        TreeNode11.ToolTipText = "CHR(CharCode as Number)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "-Returns the character for an specified A" &
    "SCII code"
        TreeNode12.ImageIndex = 1
        TreeNode12.Name = "CLEANCHAR"
        TreeNode12.SelectedImageIndex = 1
        TreeNode12.Tag = "CLEANCHAR(txt as Text,CharToClean as text)"
        TreeNode12.Text = "CLEANCHAR"
        TreeNode12.ToolTipText = "CLEANCHAR(txt as Text,CharToClean as text)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "-Replace in speci" &
    "fied String , the Selected Character by an empty String"
        TreeNode13.ImageIndex = 1
        TreeNode13.Name = "CLEANUCFORMATS"
        TreeNode13.SelectedImageIndex = 1
        TreeNode13.Tag = " CLEANUCFORMATS( Expression )"
        TreeNode13.Text = "CLEANUCFORMATS"
        TreeNode13.ToolTipText = "CLEANUCFORMATS(any value as text)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "-Return a String in Which Unicode " &
    "characters are cleaned"
        TreeNode14.ImageIndex = 1
        TreeNode14.Name = "EMPTY_TO_0"
        TreeNode14.SelectedImageIndex = 1
        TreeNode14.Tag = "EMPTY_TO_0( Expression1 )"
        TreeNode14.Text = "EMPTY_TO_0"
        TreeNode14.ToolTipText = "  EMPTY_TO_0( Expression1  as text) " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "-Return 0  If : String1 is EM" &
    "PTY OR NULL"
        TreeNode15.ImageIndex = 1
        TreeNode15.Name = "INSTR"
        TreeNode15.SelectedImageIndex = 1
        TreeNode15.Tag = " InStr(  Expression1 ,  Expression2  ) "
        TreeNode15.Text = "INSTR"
        TreeNode15.ToolTipText = "  InStr( String1 as text, String2 as text) " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "-Return number  If : String1 is " &
    "zero l" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "length or Nothing " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "0r String2 is zero l" &
    "ength " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "or Nothing Start Position String2 is " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & " not found 0"
        TreeNode16.ImageIndex = 1
        TreeNode16.Name = "LEFT"
        TreeNode16.SelectedImageIndex = 1
        TreeNode16.Tag = " LEFT(Text as text,num_chars as number)"
        TreeNode16.Text = "LEFT"
        TreeNode16.ToolTipText = " LEFT(Text as text,num_chars as number)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "-Return the specified numbers of cha" &
    "racter from the Start of a text string "
        TreeNode17.ImageIndex = 1
        TreeNode17.Name = "LEN"
        TreeNode17.SelectedImageIndex = 1
        TreeNode17.Tag = "LEN( Expression )"
        TreeNode17.Text = "LEN"
        TreeNode17.ToolTipText = "LEN(any value as text) " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "-Return Len From a String"
        TreeNode18.ImageIndex = 1
        TreeNode18.Name = "LTRIM"
        TreeNode18.SelectedImageIndex = 1
        TreeNode18.Tag = " LTRIM( Expression )"
        TreeNode18.Text = "LTRIM"
        TreeNode18.ToolTipText = "LTRIM(any value as text)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "-Clean Spaces from  Left"
        TreeNode19.ImageIndex = 1
        TreeNode19.Name = "MID"
        TreeNode19.SelectedImageIndex = 1
        TreeNode19.Tag = "Mid(  Target  ,   Start  , len )"
        TreeNode19.Text = "MID"
        TreeNode19.ToolTipText = "Mid( Target As String,  ByVal Start As Integer,len as integer)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & " - Return a text"
        TreeNode20.ImageIndex = 1
        TreeNode20.Name = "NONENUMERICTOZERO"
        TreeNode20.SelectedImageIndex = 1
        TreeNode20.Tag = "NONENUMERICTOZERO( Expression1 )"
        TreeNode20.Text = "NONENUMERICTOZERO"
        TreeNode20.ToolTipText = "NONENUMERICTOZERO( Expression1  as text)  -Return 0  If : String1 is " &
    " Not a numeric value."
        TreeNode21.ImageIndex = 1
        TreeNode21.Name = "REPLACE"
        TreeNode21.SelectedImageIndex = 1
        TreeNode21.Tag = " REPLACE(  Expression ,   Find  , Replacement )"
        TreeNode21.Text = "REPLACE"
        TreeNode21.ToolTipText = "REPLACE( Expression as text,  Find As text,Replacement as text) " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "-Returns a tex" &
    "t in which a specified substring has been replaced"
        TreeNode22.ImageIndex = 1
        TreeNode22.Name = "REVHEB"
        TreeNode22.SelectedImageIndex = 1
        TreeNode22.Tag = " REVHEB( Expression )"
        TreeNode22.Text = "REVHEB"
        TreeNode22.ToolTipText = "  REVHEB(any value as text)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "-Return a String in Which the hebre" &
    "w character of a specified string is reversed"
        TreeNode23.ImageIndex = 1
        TreeNode23.Name = "RIGHT"
        TreeNode23.SelectedImageIndex = 1
        TreeNode23.Tag = " RIGHT(Text as text,num_chars as number)"
        TreeNode23.Text = "RIGHT"
        TreeNode23.ToolTipText = " RIGHT(Text as text,num_chars as number)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "-Return the specified numbers of ch" &
    "aracter from the end of a text string "
        TreeNode24.ImageIndex = 1
        TreeNode24.Name = "RTRIM"
        TreeNode24.SelectedImageIndex = 1
        TreeNode24.Tag = " RTRIM( Expression )"
        TreeNode24.Text = "RTRIM"
        TreeNode24.ToolTipText = "RTRIM(any value as text) " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "- Clean Spaces from  right"
        TreeNode25.ImageIndex = 1
        TreeNode25.Name = "STRCOMP"
        TreeNode25.SelectedImageIndex = 1
        TreeNode25.Tag = " STRCOMP ( Expression1 ,  Expression2 ) "
        TreeNode25.Text = "STRCOMP"
        TreeNode25.ToolTipText = " STRCOMP ( String1 as text, String2 as text) " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "-Return number" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & " If : String1 sorts" &
    " ahead of String2 -1 " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "String1 is equal to String2 0r String1 sorts after String2 1"
        TreeNode26.ImageIndex = 1
        TreeNode26.Name = "STRREVERSE"
        TreeNode26.SelectedImageIndex = 1
        TreeNode26.Tag = " STRREVERSE( Expression )"
        TreeNode26.Text = "STRREVERSE"
        TreeNode26.ToolTipText = "STRREVERSE(any value as text)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "-Return a String in Which the charac" &
    "ter Order of a specified string is reversed"
        TreeNode27.ImageIndex = 1
        TreeNode27.Name = "TRIM"
        TreeNode27.SelectedImageIndex = 1
        TreeNode27.Tag = " TRIM( Expression )"
        TreeNode27.Text = "TRIM"
        TreeNode27.ToolTipText = "TRIM(any value as text)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "-Clean Spaces from left and right"
        TreeNode28.ImageIndex = 1
        TreeNode28.Name = "SHA1"
        TreeNode28.Tag = "SHA1( Expression )"
        TreeNode28.Text = "SHA1"
        TreeNode28.ToolTipText = "SHA1(any value as text) - Returns 20 Character SHA1 code"
        TreeNode29.ImageKey = "Text.ico"
        TreeNode29.Name = "TEXT"
        TreeNode29.SelectedImageIndex = 1
        TreeNode29.Text = "TEXT"
        TreeNode30.ImageIndex = 3
        TreeNode30.Name = "MINUS"
        TreeNode30.SelectedImageIndex = 3
        TreeNode30.Text = " - "
        TreeNode31.ImageIndex = 3
        TreeNode31.Name = "SUME"
        TreeNode31.SelectedImageIndex = 3
        TreeNode31.Tag = "+"
        TreeNode31.Text = "+"
        TreeNode32.ImageIndex = 3
        TreeNode32.Name = "DIV"
        TreeNode32.SelectedImageIndex = 3
        TreeNode32.Tag = "/"
        TreeNode32.Text = " / "
        TreeNode33.ImageIndex = 3
        TreeNode33.Name = "MULT"
        TreeNode33.SelectedImageIndex = 3
        TreeNode33.Tag = "*"
        TreeNode33.Text = " * "
        TreeNode34.ImageIndex = 3
        TreeNode34.Name = "EXP"
        TreeNode34.SelectedImageIndex = 3
        TreeNode34.Tag = "( Expr1 as number ^ Expr2 as number)"
        TreeNode34.Text = "EXP"
        TreeNode34.ToolTipText = "EXP( Expr1 as number ^ Expr2 as number) -Return Exponent"
        TreeNode35.ImageIndex = 3
        TreeNode35.Name = "MAX"
        TreeNode35.SelectedImageIndex = 3
        TreeNode35.Tag = " MAX(  Expression1 , Expression n )"
        TreeNode35.Text = "MAX"
        TreeNode35.ToolTipText = "MAX( Expr1 as number,Expr2 as number,Exprn as number)"
        TreeNode36.ImageIndex = 3
        TreeNode36.Name = "MIN"
        TreeNode36.SelectedImageIndex = 3
        TreeNode36.Tag = " MIN(  Expression1 , Expression n )"
        TreeNode36.Text = "MIN"
        TreeNode36.ToolTipText = "MIN( Expr1 as number,Expr2 as number,Exprn as number)"
        TreeNode37.ImageKey = "Mathr.JPG"
        TreeNode37.Name = "Math"
        TreeNode37.SelectedImageIndex = 2
        TreeNode37.Text = "Math"
        TreeNode38.ImageIndex = 4
        TreeNode38.Name = "IF"
        TreeNode38.SelectedImageIndex = 4
        TreeNode38.Tag = " IF( Expression , truepart ,  falsepart )"
        TreeNode38.Text = "IF"
        TreeNode38.ToolTipText = "IF(Expresion as boolean,truepart as any, falsepart as any) " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "-Return the correct e" &
    "xpression"
        TreeNode39.ImageIndex = 4
        TreeNode39.Name = "ISNUMERIC"
        TreeNode39.SelectedImageIndex = 4
        TreeNode39.Tag = "ISNUMERIC( Expression1)"
        TreeNode39.Text = "ISNUMERIC"
        TreeNode39.ToolTipText = "ISNUMERIC( Expression1  as text)  - Return True  If : Expression1 is " &
    " a numeric value else return False."
        TreeNode40.ImageIndex = 4
        TreeNode40.Name = "Logic"
        TreeNode40.SelectedImageIndex = 4
        TreeNode40.Text = "Logic"
        TreeNode41.ImageIndex = 2
        TreeNode41.Name = "CDATE"
        TreeNode41.SelectedImageIndex = 2
        TreeNode41.Tag = " CDATE(Object as text)"
        TreeNode41.Text = "CDATE"
        TreeNode41.ToolTipText = "CDATE (Object as text)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "-Return date For Specified text"
        TreeNode42.ImageIndex = 2
        TreeNode42.Name = "DATEADD"
        TreeNode42.SelectedImageIndex = 2
        TreeNode42.Tag = "DATEADD(Interval as number, Numbers as number, date as date)"
        TreeNode42.Text = "DATEADD"
        TreeNode42.ToolTipText = " DATEADD(Interval as number, Numbers as number, date as date)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "-Return an" &
    " Added date  For specific Interval : " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & " 0= Day " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "  1 = Day of Week " &
    Global.Microsoft.VisualBasic.ChrW(10) & "  2 = Week of year " & Global.Microsoft.VisualBasic.ChrW(10) & "  3 = Month " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & " 4 = Quarter" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & " 5 =" &
    "Year "
        TreeNode43.ImageIndex = 2
        TreeNode43.Name = "DATESERIAL"
        TreeNode43.SelectedImageIndex = 2
        TreeNode43.Tag = " DATESERIAL(year as number, month as number, day as number)"
        TreeNode43.Text = "DATESERIAL"
        TreeNode43.ToolTipText = "DATESERIAL(year as number, month as number, day as number)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "-Return date" &
    " For specific numeric parameters"
        TreeNode44.ImageIndex = 2
        TreeNode44.Name = "DATEDIFF"
        TreeNode44.SelectedImageIndex = 2
        TreeNode44.Tag = " DATEDIFF(Interval as Number, DATE1 as DATE, DATE2 as DATE)"
        TreeNode44.Text = "DATEDIFF"
        TreeNode44.ToolTipText = " DATEDIFF(Interval as Number ,DATE1 as DATE, DATE2 as DATE)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "-Return" &
    " date1 -date2 For specific Interval : " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & " 0= Day " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "  1 = Day of Week " &
    Global.Microsoft.VisualBasic.ChrW(10) & "  2 = Week of year " & Global.Microsoft.VisualBasic.ChrW(10) & "  3 = Month " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & " 4 = Quarter" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & " 5 =" &
    "Year "
        TreeNode45.ImageIndex = 2
        TreeNode45.Name = "DAY"
        TreeNode45.SelectedImageIndex = 2
        TreeNode45.Tag = " DAY(date1 as DATE)"
        TreeNode45.Text = "DAY"
        TreeNode45.ToolTipText = "DAY(date1 as DATE)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "-Return Day For Specified Date"
        TreeNode46.ImageIndex = 2
        TreeNode46.Name = "MONTH"
        TreeNode46.SelectedImageIndex = 2
        TreeNode46.Tag = " MONTH(date1 as DATE)"
        TreeNode46.Text = "MONTH"
        TreeNode46.ToolTipText = "MONTH(date1 as DATE)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "-Return Month For Specified Date"
        TreeNode47.ImageIndex = 2
        TreeNode47.Name = "NOW"
        TreeNode47.SelectedImageIndex = 2
        TreeNode47.Tag = "NOW()"
        TreeNode47.Text = "NOW"
        TreeNode47.ToolTipText = "NOW()" & Global.Microsoft.VisualBasic.ChrW(13) & " Return current Date"
        TreeNode48.ImageIndex = 2
        TreeNode48.Name = "NUMTODATE"
        TreeNode48.SelectedImageIndex = 2
        TreeNode48.Tag = " NUMTODATE(Object as number)"
        TreeNode48.Text = "NUMTODATE"
        TreeNode48.ToolTipText = "NUMTODATE(Object as number)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "-Return date For Specified number"
        TreeNode49.ImageIndex = 2
        TreeNode49.Name = "YEAR"
        TreeNode49.SelectedImageIndex = 2
        TreeNode49.Tag = " YEAR(date1 as DATE)"
        TreeNode49.Text = "YEAR"
        TreeNode49.ToolTipText = "YEAR(date1 as DATE)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "-Return Year For Specified Date"
        TreeNode50.ImageIndex = 2
        TreeNode50.Name = "DATE"
        TreeNode50.SelectedImageIndex = 2
        TreeNode50.Text = "DATE"
        Me.TreeViewFunction.Nodes.AddRange(New System.Windows.Forms.TreeNode() {TreeNode3, TreeNode29, TreeNode37, TreeNode40, TreeNode50})
        Me.TreeViewFunction.SelectedImageIndex = 0
        Me.TreeViewFunction.ShowNodeToolTips = True
        Me.TreeViewFunction.Size = New System.Drawing.Size(177, 150)
        Me.TreeViewFunction.TabIndex = 0
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "C4.ico")
        Me.ImageList1.Images.SetKeyName(1, "Text.ico")
        Me.ImageList1.Images.SetKeyName(2, "date.jpg")
        Me.ImageList1.Images.SetKeyName(3, "Mathr.JPG")
        Me.ImageList1.Images.SetKeyName(4, "")
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.RichTextFORMULA)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Panel1)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.TreeViewFunction)
        Me.SplitContainer1.Size = New System.Drawing.Size(420, 150)
        Me.SplitContainer1.SplitterDistance = 237
        Me.SplitContainer1.SplitterWidth = 6
        Me.SplitContainer1.TabIndex = 1
        '
        'RichTextFORMULA
        '
        Me.RichTextFORMULA.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RichTextFORMULA.Location = New System.Drawing.Point(0, 0)
        Me.RichTextFORMULA.Name = "RichTextFORMULA"
        Me.RichTextFORMULA.Size = New System.Drawing.Size(237, 125)
        Me.RichTextFORMULA.TabIndex = 34
        Me.RichTextFORMULA.Text = ""
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.PictureBox1)
        Me.Panel1.Controls.Add(Me.CmbZoom)
        Me.Panel1.Controls.Add(Me.BtnUndo)
        Me.Panel1.Controls.Add(Me.Btnclear)
        Me.Panel1.Controls.Add(Me.BtnCheck)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 125)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(237, 25)
        Me.Panel1.TabIndex = 0
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = Global.IXRERIA.DI_Controls.My.Resources.Resources.zoom
        Me.PictureBox1.Location = New System.Drawing.Point(61, 2)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(19, 21)
        Me.PictureBox1.TabIndex = 41
        Me.PictureBox1.TabStop = False
        '
        'CmbZoom
        '
        Me.CmbZoom.FormattingEnabled = True
        Me.CmbZoom.Items.AddRange(New Object() {"50", "75", "100", "125", "150", "175", "200", "250", "300"})
        Me.CmbZoom.Location = New System.Drawing.Point(77, 1)
        Me.CmbZoom.Name = "CmbZoom"
        Me.CmbZoom.Size = New System.Drawing.Size(80, 21)
        Me.CmbZoom.TabIndex = 40
        '
        'BtnUndo
        '
        Me.BtnUndo.BorderColor = System.Drawing.Color.Black
        Me.BtnUndo.BorderFocusColor = System.Drawing.Color.DeepSkyBlue
        Me.BtnUndo.DownColor1 = System.Drawing.Color.AliceBlue
        Me.BtnUndo.DownColor2 = System.Drawing.Color.Lavender
        Me.BtnUndo.DownLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BtnUndo.FontHoverColor = System.Drawing.Color.DarkRed
        Me.BtnUndo.GradientDebt = New Decimal(New Integer() {1, 0, 0, 0})
        Me.BtnUndo.GradientLocation = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.BtnUndo.HoverColor1 = System.Drawing.Color.White
        Me.BtnUndo.HoverColor2 = System.Drawing.Color.AliceBlue
        Me.BtnUndo.HoverLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.BtnUndo.ImageIndex = 0
        Me.BtnUndo.ImageList = Me.ImageList2
        Me.BtnUndo.Location = New System.Drawing.Point(40, 0)
        Me.BtnUndo.Name = "BtnUndo"
        Me.BtnUndo.NormalColor1 = System.Drawing.Color.White
        Me.BtnUndo.NormalColor2 = System.Drawing.Color.WhiteSmoke
        Me.BtnUndo.NormalLinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BtnUndo.Size = New System.Drawing.Size(22, 23)
        Me.BtnUndo.TabIndex = 38
        Me.BtnUndo.UseVisualStyleBackColor = True
        '
        'ctlfuncList
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.SplitContainer1)
        Me.Name = "ctlfuncList"
        Me.Size = New System.Drawing.Size(420, 150)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents TreeViewFunction As System.Windows.Forms.TreeView
    Private WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Public WithEvents BtnCheck As IXRERIA.UI.Buttons.GradientButton
    Public WithEvents BtnUndo As IXRERIA.UI.Buttons.GradientButton
    Public WithEvents Btnclear As IXRERIA.UI.Buttons.GradientButton
    Friend WithEvents ImageList2 As System.Windows.Forms.ImageList
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Public WithEvents CmbZoom As System.Windows.Forms.ComboBox
    Public WithEvents RichTextFORMULA As System.Windows.Forms.RichTextBox

End Class
