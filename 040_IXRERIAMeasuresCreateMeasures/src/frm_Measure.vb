' Edits and saves calculated measures for one OLAP cube connection, held in ClDataSettings. Load
' points the metadata and measures trees at the ADO connection and loads the cube's measures XML
' if it exists. Load, save and close each derive that XML path again from the source type, source
' path, cube name and g_MelvotixPath. The user builds an expression in UserQryPane1 by
' double-clicking metadata, functions or saved measures, which insert their tag text at the caret.
' ChkSyntax checks the name and expression before tskSave_Click stores the measure in
' TreeMeasures1 and writes the XML.
Imports IXRERIA.CubeControls
Imports ADODB
Imports System.IO
Public Class frm_Measure
    Inherits IXRERIA.UI.Forms.frmGradient
    ''' <summary>
    ''' Connection settings read by Load, ChkSyntax, save and close: the open ADO connection,
    ''' catalog, cube name, source path and source type. Only the ClDataSettings constructor sets
    ''' it, and tskClose_Click sets it to Nothing after closing the connection.
    ''' </summary>
    Private ClCubeDef As ClDataSettings

    ''' <summary>
    ''' Localizes the captions and fills the format list, but leaves ClCubeDef Nothing, and the Load
    ''' handler reads ClCubeDef.
    ''' </summary>
    Public Sub New()
        Xceed.SmartUI.Licenser.LicenseKey = "XXXXX-XXXXX-XXXXX-XXXX"

        InitializeComponent()

        ' Each caption holds the designer's text as a lookup key and is replaced by its
        ' ModLang.TXT result, so this must run after InitializeComponent has created the controls.
        tskCAncel.Text = LANG.Language.ModLang.TXT(tskCAncel.Text)
        tskCheck.Text = LANG.Language.ModLang.TXT(tskCheck.Text)
        TskClear.Text = LANG.Language.ModLang.TXT(TskClear.Text)
        TskClose.Text = LANG.Language.ModLang.TXT(TskClose.Text)
        TskSave.Text = LANG.Language.ModLang.TXT(TskSave.Text)
        lblDescription.Text = LANG.Language.ModLang.TXT(lblDescription.Text)
        LblName.Text = LANG.Language.ModLang.TXT(LblName.Text)
        TskDelete.Text = LANG.Language.ModLang.TXT(TskDelete.Text)
        LblFormat.Text = LANG.Language.ModLang.TXT(LblFormat.Text)

        ' Index 0 is a blank entry, which tskSave_Click saves as no format. The other entries are
        ' named formats and custom numeric patterns. In custom format syntax a trailing comma
        ' divides by 1000: "##0," shows 12345 as 12, and "##0,," divides by a million. A backslash
        ' marks the next character as a literal.
        Dim cmbx As ComboBox
        cmbx = CmbFormat
        With cmbx
            ' BeginUpdate and EndUpdate stop the box from repainting after each added item.
            .BeginUpdate()
            .Items.Clear()
            .Items.Add("")
            .Items.Add("Percent")
            .Items.Add("Currency")
            .Items.Add("0")
            .Items.Add("0.00")
            .Items.Add("$ 0")
            .Items.Add("$ 0.00")

            .Items.Add("#,##0")
            .Items.Add("#,##0.00")
            .Items.Add("$ #,##0")
            .Items.Add("$ #,##0.00")
            .Items.Add("$#,##0")
            .Items.Add("$#,##0.00")
            .Items.Add("##0,,")
            .Items.Add("##0,")
            .Items.Add("$ ##0,,")
            .Items.Add("$ ##0,")

            .Items.Add("#.00 \K\G ")
            .Items.Add("#,##0 \K\G ")
            .Items.Add("#,##0.00 \K\G ")
            .Items.Add("\K\G #,##0")
            .Items.Add("\K\G #,##0.00")
            .Items.Add("\$ #,##0")
            .Items.Add("\$ #,##0.00")
            .Items.Add("\£ #,##0")
            .Items.Add("\£ #,##0.00")
            .Items.Add("0.00E+00")
            .Items.Add("##0.0E+0")
            .EndUpdate()
        End With
    End Sub
    ''' <summary>
    ''' Constructor For Create New Measures
    ''' </summary>
    ''' <remarks></remarks>
    <CLSCompliant(False)> _
    Public Sub New(ByVal ClDef As ClDataSettings)

        Xceed.SmartUI.Licenser.LicenseKey = "XXXXX-XXXXX-XXXXX-XXXX"

        ' Stored before anything else so that every later handler has the connection settings.
        ClCubeDef = ClDef
        InitializeComponent()

        tskCAncel.Text = LANG.Language.ModLang.TXT(tskCAncel.Text)
        tskCheck.Text = LANG.Language.ModLang.TXT(tskCheck.Text)
        TskClear.Text = LANG.Language.ModLang.TXT(TskClear.Text)
        TskClose.Text = LANG.Language.ModLang.TXT(TskClose.Text)
        TskSave.Text = LANG.Language.ModLang.TXT(TskSave.Text)
        lblDescription.Text = LANG.Language.ModLang.TXT(lblDescription.Text)
        LblName.Text = LANG.Language.ModLang.TXT(LblName.Text)
        LblFormat.Text = LANG.Language.ModLang.TXT(LblFormat.Text)
        ' Same entries as the parameterless constructor. UserQryPane1_ChangeFormat selects an
        ' entry by exact text match, so a saved format string shows as a list item only if it
        ' appears here exactly.
        Dim cmbx As ComboBox
        cmbx = CmbFormat

        With cmbx

            .BeginUpdate()
            .Items.Clear()
            .Items.Add("")
            .Items.Add("Percent")
            .Items.Add("Currency")
            .Items.Add("0")
            .Items.Add("0.00")
            .Items.Add("$ 0")
            .Items.Add("$ 0.00")

            .Items.Add("#,##0")
            .Items.Add("#,##0.00")
            .Items.Add("$ #,##0")
            .Items.Add("$ #,##0.00")
            .Items.Add("$#,##0")
            .Items.Add("$#,##0.00")
            .Items.Add("##0,,")
            .Items.Add("##0,")
            .Items.Add("$ ##0,,")
            .Items.Add("$ ##0,")

            .Items.Add("#.00 \K\G ")
            .Items.Add("#,##0 \K\G ")
            .Items.Add("#,##0.00 \K\G ")
            .Items.Add("\K\G #,##0")
            .Items.Add("\K\G #,##0.00")
            .Items.Add("\$ #,##0")
            .Items.Add("\$ #,##0.00")
            .Items.Add("\£ #,##0")
            .Items.Add("\£ #,##0.00")
            .Items.Add("0.00E+00")
            .Items.Add("##0.0E+0")
            .EndUpdate()
        End With

    End Sub

    Private Sub FrmMeasure_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' HelpNamespace is made absolute only when a file of that name sits in the startup folder;
        ' otherwise the designer value is kept.
        If File.Exists(Application.StartupPath & "\" & Me.HelpProv.HelpNamespace) Then _
                    Me.HelpProv.HelpNamespace = Application.StartupPath & "\" & Me.HelpProv.HelpNamespace
        ' The SetUi setter ignores its value, and the getter always returns OutlookXP.
        SetUi = Xceed.SmartUI.UIStyle.UIStyle.OutlookXP
        ' Setting the default database before either tree starts means their metadata queries run
        ' against the configured catalog.
        ClCubeDef.adoCn.DefaultDatabase = ClCubeDef.ConnectionCatalog
        Me.List_Tree1.subStart(ClCubeDef.adoCn, ClCubeDef.ConnectionCube)
        Me.TreeMeasures1.subStart(ClCubeDef.adoCn, ClCubeDef.ConnectionCube)
        Dim fi As FileInfo
        Dim sXml As String
        Dim fiFile As New FileInfo(ClCubeDef.ConnectionSource)
        ' For XML sources, dropping the last four characters of the source path strips a dot and a
        ' three-letter extension. The cube's XML then lives in a folder named after the source
        ' file.
        If ClCubeDef.ConnectionsType = SourceTypeCube.XML Then
            fi = New FileInfo(ClCubeDef.ConnectionSource.ToString)
            sXml = fi.DirectoryName
            If g_MelvotixPath Is Nothing Then
                sXml = ClCubeDef.ConnectionSource.Substring(0, ClCubeDef.ConnectionSource.Length - 4) & "\" & ClCubeDef.ConnectionCube & ".xml"
            Else
                sXml = g_MelvotixPath.ToString() & "\" & fiFile.Name.Substring(0, fiFile.Name.Length - 4) & "\" & ClCubeDef.ConnectionCube & ".xml"
            End If
        Else
            ' Non-XML sources need g_MelvotixPath set. The folder is created here so the later
            ' write has a target.
            sXml = g_MelvotixPath.ToString() & "\OlapMeasures\" & ClCubeDef.ConnectionCube & ".xml"
            fi = New FileInfo(sXml)
            If Not fi.Directory.Exists Then fi.Directory.Create()
        End If
        ' The saved measures are loaded only if the file exists, so a cube with no saved file
        ' starts with an empty measures tree. SetXmlName is set before the template is loaded.
        If System.IO.File.Exists(sXml) Then
            TreeMeasures1.SetXmlName = sXml
            TreeMeasures1.SetTemplateMeasures(sXml, 2)
        End If
        fi = Nothing
        ' Each session starts at 100% zoom in the expression pane.
        Me.UserQryPane1.SetZoom(100)

    End Sub
    ''' <summary>
    ''' Always reports OutlookXP. Any assigned value is discarded.
    ''' </summary>
    Property SetUi() As Xceed.SmartUI.UIStyle.UIStyle
        Get
            Return Xceed.SmartUI.UIStyle.UIStyle.OutlookXP
        End Get
        Set(ByVal value As Xceed.SmartUI.UIStyle.UIStyle)
        End Set
    End Property

    Private Sub UserQryPane1_Validated(ByVal sender As Object, ByVal e As System.EventArgs)
        If Len(Me.UserQryPane1.txtPane.Text) > 3 Then
        End If
    End Sub

    Private Sub BtnSave_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
        Me.UserQryPane1.ChckStartEnd()
        If Len(Me.TxtName.Text.Trim) = 0 Then
            Me.ErrorProvider1.SetError(Me.TxtName, LANG.Language.ModLang.TXT("Insert Name"))
        End If
        If Len(Me.UserQryPane1.txtPane.Text.Trim) = 0 Then
            Me.ErrorProvider1.SetError(Me.TxtName, LANG.Language.ModLang.TXT("Insert Name"))
        End If
        If Len(Me.TxtDescript.Text.Trim) = 0 Then
            Me.ErrorProvider1.SetError(Me.TxtName, LANG.Language.ModLang.TXT("Insert Name"))
        End If

    End Sub

    ''' <summary>
    ''' Clears the name error once the name has at least two characters. TxtName_LostFocus applies
    ''' the same rule.
    ''' </summary>
    Private Sub TxtName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtName.TextChanged
        If Me.TxtName.Text.Length > 1 Then
            Me.ErrorProvider1.SetError(Me.TxtName, "")
        End If
        If Me.TxtName.Text.Length > 1 And Me.TxtDescript.Text.Length > 1 And Me.UserQryPane1.txtPane.Text.Length > 3 Then
        End If

    End Sub

    Private Sub TxtDescript_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If Me.TxtName.Text.Length > 1 And Me.TxtDescript.Text.Length > 1 And Me.UserQryPane1.txtPane.Text.Length > 3 Then
        End If
    End Sub
    ''' <summary>
    ''' Returns 0 when the expression passes and 1000 when a failure has been reported to the user.
    ''' It fails on an empty name, a local pane error or a server check result of 1. The result
    ''' stays at the Long default 0 when the server returns 0 or any other number. bChkMode only
    ''' controls whether success is announced with an OK box.
    ''' </summary>
    Public Function ChkSyntax(ByVal bChkMode As Boolean) As Long
        Try
            Dim ChkClass As New IXRERIA.CubSettings.ClsCheckSyntax
            Me.Cursor = Cursors.WaitCursor
            If Len(Trim(Me.TxtName.Text)) = 0 Then
                Me.ErrorProvider1.SetError(Me.TxtName, LANG.Language.ModLang.TXT("Insert Name"))
                Me.Cursor = Cursors.Default
                Return 1000
            End If
            ' chk is an Object because SetErrorChk returns a number when the text passes and a
            ' message string when it does not. That message is shown both on the pane and in a
            ' dialog.
            Dim chk As Object = Me.UserQryPane1.SetErrorChk(Me.UserQryPane1.txtPane.Text, 0, True)
            If IsNumeric(chk) Then
            Else
                Me.ErrorProvider1.SetError(Me.UserQryPane1.txtPane, chk)
                MessageBox.Show(chk, LANG.Language.ModLang.TXT("Syntax Error"), MessageBoxButtons.OK, MessageBoxIcon.Error)
                Me.Cursor = Cursors.Default
                Return 1000
            End If
            chk = 0
            ' The server check gets the live connection, the expression, the measure name and the
            ' cube name. A numeric result is a status code, and any other value is error text.
            chk = ChkClass.CheckSyntaxFunction(ClCubeDef.adoCn, Me.UserQryPane1.txtPane.Text, Me.TxtName.Text, ClCubeDef.ConnectionCube.ToString)
            If IsNumeric(chk) Then
                Select Case CInt(chk)
                    Case 0 ' Syntax is O.K.
                        If bChkMode Then MessageBox.Show(LANG.Language.ModLang.TXT("OK")) : ChkSyntax = 0
                    ' Code 1 means the syntax is valid but the expression returned no data. This
                    ' counts as a failure, so tskSave_Click asks before saving.
                    Case 1 'Syntax O.K. No Data Return - Run Message
                        MessageBox.Show(LANG.Language.ModLang.TXT("No Any Data in Function"))
                        ChkSyntax = 1000
                End Select
            Else

                ' Non-numeric results are server error text, shown through the log message box
                ' with the form caption as title.
                IXRERIA.Logs.Msg.MsgLogBox.MsgBox(chk.ToString, Microsoft.VisualBasic.MsgBoxStyle.Critical, Me.Text)
                ChkSyntax = 1000
            End If

            ' Reached after every server result, so the wait cursor is cleared. The early returns
            ' above reset it themselves.
            Me.Cursor = Cursors.Default
        Catch ex As Exception

        End Try
    End Function
    Private Sub TxtDescript_TextChanged1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtDescript.TextChanged
        If Me.TxtName.Text.Length > 1 And Me.TxtDescript.Text.Length > 1 And Me.UserQryPane1.txtPane.Text.Length > 3 Then
        End If
    End Sub

    ''' <summary>
    ''' Save Data Measures
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub tskSave_Click(ByVal sender As System.Object, ByVal e As Xceed.SmartUI.SmartItemClickEventArgs) Handles TskSave.Click
        ' Checks for a name first, so ChkSyntax never sees an empty name from here. Its own name
        ' check remains for the Check button.
        If Me.TxtName.Text.Trim.Length = 0 Then
            Me.ErrorProvider1.SetError(Me.TxtName, LANG.Language.ModLang.TXT("Insert Name"))
            Exit Sub
        End If

        ' Passing False keeps a successful check silent. Any nonzero result asks whether to save
        ' anyway, and No leaves the form as it is.
        Dim rChk As Integer = Me.ChkSyntax(False)
        If rChk <> 0 Then
            If MessageBox.Show(LANG.Language.ModLang.TXT("Save XML"), Me.Text, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            Else : Exit Sub
            End If
        Else

        End If
        ' SelectedItem is Nothing when the user typed into the box or never chose an item, so the
        ' typed text is saved, possibly "". Index 0 is the blank entry and is saved as "". Other
        ' indices save the entry text. Example: typing "0.000" saves "0.000", and picking
        ' "Percent" saves "Percent".
        If Me.CmbFormat.SelectedItem Is Nothing Then
            Me.TreeMeasures1.SaveMeasures(Me.TxtName.Text, Me.UserQryPane1.txtPane.Text, Me.TxtDescript.Text, Me.CmbFormat.Text)
        Else
            If Me.CmbFormat.SelectedIndex > 0 Then
                Me.TreeMeasures1.SaveMeasures(Me.TxtName.Text, Me.UserQryPane1.txtPane.Text, Me.TxtDescript.Text, CStr(Me.CmbFormat.SelectedItem))
            Else
                Me.TreeMeasures1.SaveMeasures(Me.TxtName.Text, Me.UserQryPane1.txtPane.Text, Me.TxtDescript.Text, "")
            End If
        End If
        ' The same path FrmMeasure_Load reads. Example: an XML ConnectionSource
        ' "C:\Data\Sales.cub" and cube "Sales" give "C:\Data\Sales\Sales.xml" when g_MelvotixPath
        ' is Nothing, and "D:\Work\Sales\Sales.xml" when it is "D:\Work".
        Dim sXml As String
        Dim fiFile As New FileInfo(ClCubeDef.ConnectionSource)
        If ClCubeDef.ConnectionsType = SourceTypeCube.XML Then
            If g_MelvotixPath Is Nothing Then
                sXml = ClCubeDef.ConnectionSource.Substring(0, ClCubeDef.ConnectionSource.Length - 4) & "\" & ClCubeDef.ConnectionCube & ".xml"
            Else
                sXml = g_MelvotixPath.ToString() & "\" & fiFile.Name.Substring(0, fiFile.Name.Length - 4) & "\" & ClCubeDef.ConnectionCube & ".xml"
            End If
        Else
            sXml = g_MelvotixPath.ToString() & "\OlapMeasures\" & ClCubeDef.ConnectionCube & ".xml"

        End If
        ' The folder is created before SaveXml because the path may point to a new folder, for
        ' example on the first save for a cube. I/O and other errors go to the log message box and
        ' the form stays open.
        Try
            Dim fiF As FileInfo = New FileInfo(sXml)
            If fiF.Directory.Exists Then
            Else
                fiF.Directory.Create()
            End If
            Me.TreeMeasures1.SaveXml(sXml)
        Catch exIo As IOException


            IXRERIA.Logs.Msg.MsgLogBox.MsgBox(exIo, MsgBoxStyle.Critical, False)
        Catch ex As Exception

            IXRERIA.Logs.Msg.MsgLogBox.MsgBox(ex, MsgBoxStyle.Critical, False)
        End Try
    End Sub

    ''' <summary>
    ''' Writes the measures XML without a syntax check, closes the ADO connection and drops the
    ''' settings. It then sets DialogResult to OK and hides the form rather than disposing it, so
    ''' the caller can read the result.
    ''' </summary>
    Private Sub tskClose_Click(ByVal sender As System.Object, ByVal e As Xceed.SmartUI.SmartItemClickEventArgs) Handles TskClose.Click
        Dim sXml As String = ""
        Dim fiFile As New FileInfo(ClCubeDef.ConnectionSource.ToString)
        If ClCubeDef.ConnectionsType = SourceTypeCube.XML Then
            ' The path that FrmMeasure_Load reads and tskSave_Click writes.
            If g_MelvotixPath Is Nothing Then
                sXml = ClCubeDef.ConnectionSource.Substring(0, ClCubeDef.ConnectionSource.Length - 4) & "\" & ClCubeDef.ConnectionCube & ".xml"
            Else
                sXml = g_MelvotixPath.ToString() & "\" & fiFile.Name.Substring(0, fiFile.Name.Length - 4) & "\" & ClCubeDef.ConnectionCube & ".xml"
            End If
        Else
            sXml = g_MelvotixPath.ToString() & "\OlapMeasures\" & ClCubeDef.ConnectionCube & ".xml"
        End If
        Dim fi As FileInfo = New FileInfo(sXml)
        ' Creates the folder only when it is missing: the Then part is empty.
        If fi.Directory.Exists Then Else fi.Directory.Create()
        Me.TreeMeasures1.SaveXml(sXml)
        If Not ClCubeDef.adoCn Is Nothing Then ClCubeDef.adoCn.Close()
        ' From here on ClCubeDef is Nothing, so Load, ChkSyntax, save and close must not run again
        ' on this form instance.
        ClCubeDef = Nothing
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Hide()
    End Sub

    Private Sub TskCancel_Click(ByVal sender As System.Object, ByVal e As Xceed.SmartUI.SmartItemClickEventArgs) Handles tskCAncel.Click
        ' Hides without writing the XML or closing the connection, and leaves DialogResult
        ' unchanged.
        Me.Hide()
    End Sub

    Private Sub tskCheck_Click(ByVal sender As System.Object, ByVal e As Xceed.SmartUI.SmartItemClickEventArgs) Handles tskCheck.Click
        ' Runs the pane's ChckStartEnd before ChkSyntax(True), which reports success with an OK
        ' box.
        Me.UserQryPane1.ChckStartEnd()
        ChkSyntax(True)
    End Sub

    Private Sub tskClear_Click(ByVal sender As System.Object, ByVal e As Xceed.SmartUI.SmartItemClickEventArgs) Handles TskClear.Click
        Me.UserQryPane1.Clear()
    End Sub

    ''' <summary>
    ''' Each zoom item resets to 100 and then applies its own caption converted with CSng. The
    ''' caption must therefore be numeric, for example "150".
    ''' </summary>
    Private Sub ComboBoxItem7_Click(ByVal sender As System.Object, ByVal e As Xceed.SmartUI.SmartItemClickEventArgs) Handles ComboBoxItem7.Click
        Me.UserQryPane1.SetZoom(100)
        Me.UserQryPane1.SetZoom(CSng(e.Item.Text))

    End Sub

    Private Sub ComboBoxItem8_Click(ByVal sender As System.Object, ByVal e As Xceed.SmartUI.SmartItemClickEventArgs) Handles ComboBoxItem8.Click
        Me.UserQryPane1.SetZoom(100)
        Me.UserQryPane1.SetZoom(CSng(e.Item.Text))

    End Sub

    Private Sub ComboBoxItem12_Click(ByVal sender As System.Object, ByVal e As Xceed.SmartUI.SmartItemClickEventArgs) Handles ComboBoxItem12.Click
        Me.UserQryPane1.SetZoom(100)
        Me.UserQryPane1.SetZoom(CSng(e.Item.Text))
    End Sub

    Private Sub ComboBoxItem9_Click(ByVal sender As System.Object, ByVal e As Xceed.SmartUI.SmartItemClickEventArgs) Handles ComboBoxItem9.Click
        Me.UserQryPane1.SetZoom(100)
        Me.UserQryPane1.SetZoom(CSng(e.Item.Text))

    End Sub

    Private Sub ComboBoxItem10_Click(ByVal sender As System.Object, ByVal e As Xceed.SmartUI.SmartItemClickEventArgs) Handles ComboBoxItem10.Click
        Me.UserQryPane1.SetZoom(100)
        Me.UserQryPane1.SetZoom(CSng(e.Item.Text))

    End Sub

    Private Sub ComboBoxItem11_Click(ByVal sender As System.Object, ByVal e As Xceed.SmartUI.SmartItemClickEventArgs) Handles ComboBoxItem11.Click
        ' Unlike the other zoom items, this one applies its value without first resetting to 100.
        Me.UserQryPane1.SetZoom(CSng(e.Item.Text))

    End Sub

    Private Sub ComboBoxItem13_Click(ByVal sender As System.Object, ByVal e As Xceed.SmartUI.SmartItemClickEventArgs) Handles ComboBoxItem13.Click
        Me.UserQryPane1.SetZoom(100)
        Me.UserQryPane1.SetZoom(CSng(e.Item.Text))

    End Sub

    Private Sub TreeFunction1_DbClk1() Handles TreeFunction1.DbClk
        ' Inserts the function's tageName at the caret. Nothing is inserted when no function is
        ' selected, but focus still moves to the name box.
        If Not Me.TreeFunction1.tageName Is Nothing Then
            Me.UserQryPane1.txtPane.Text = Me.UserQryPane1.txtPane.Text.Insert(Me.UserQryPane1.txtPane.SelectionStart, Me.TreeFunction1.tageName)
        End If
        Me.TxtName.Focus()
    End Sub
    Private Sub List_Tree1_DbClk_lvwMetadata1() Handles List_Tree1.DbClk_lvwMetadata
        Dim Nod As TreeNode
        Nod = Me.List_Tree1.lvwMetadata.SelectedNode
        ' The selected node's Tag holds the text to insert. CStr of a Nothing tag inserts an empty
        ' string.
        Me.UserQryPane1.txtPane.Text = Me.UserQryPane1.txtPane.Text.Insert(Me.UserQryPane1.txtPane.SelectionStart, CStr(Nod.Tag))
        Nod = Nothing
        Me.TxtName.Focus()
    End Sub
    Private Sub List_Tree1_DbClk_TvwMetadata1() Handles List_Tree1.DbClk_TvwMetadata
        Dim Nod As TreeNode
        Nod = Me.List_Tree1.TvwMetadata.SelectedNode
        ' Root nodes are skipped, so only child nodes insert their Tag text.
        If Nod.Parent Is Nothing Then Exit Sub

        Me.UserQryPane1.txtPane.Text = Me.UserQryPane1.txtPane.Text.Insert(Me.UserQryPane1.txtPane.SelectionStart, CStr(Nod.Tag))
        Nod = Nothing
        Me.TxtName.Focus()
    End Sub
    Private Sub List_Tree1_DbClk_TvwMetadata()
        Dim Nod As TreeNode = Me.List_Tree1.TvwMetadata.SelectedNode
        If Nod.Parent Is Nothing Then Exit Sub
        Me.UserQryPane1.txtPane.Text = Me.UserQryPane1.txtPane.Text.Insert(Me.UserQryPane1.txtPane.SelectionStart, CStr(Nod.Tag))
        Nod = Nothing
        Me.TxtName.Focus()
    End Sub
    ''' <summary>
    ''' Double-clicking a measures node either loads a saved measure or inserts the node's Tag at
    ''' the caret. FindSpecialTxt then runs on the pane and focus moves to the name box.
    ''' </summary>
    Private Sub TreeMeasures1_Dr1() Handles TreeMeasures1.Dr
        Dim Nod As TreeNode
        Nod = Me.TreeMeasures1.TreeMeas.SelectedNode
        ' A Nothing SelectedNode makes Nod.Parent throw. The exception is caught and treated like
        ' a root node: nothing happens.
        Try
            If Nod.Parent Is Nothing Then Exit Sub
        Catch ne As Exception
            Exit Sub
        End Try

        ' Nodes with image index 1 or 2 are saved measures, with Tag
        ' "description|expression|format". Example: Tag "Margin|[Sales]-[Cost]|Percent" sets the
        ' description to "Margin", inserts "[Sales]-[Cost]" and selects "Percent". A measure node
        ' whose Tag has no "|" is ignored.
        If Nod.ImageIndex > 0 And Nod.ImageIndex < 3 Then
            If InStr(CStr(Nod.Tag), "|") Then
                Me.TxtName.Text = Nod.Text
                Dim st() As String
                ' Tag is an Object, so this Split is late bound. The name comes from the node
                ' text, not from the Tag.
                st = Nod.Tag.Split("|")
                Me.TxtDescript.Text = st(0)
                Me.UserQryPane1.txtPane.Text = Me.UserQryPane1.txtPane.Text.Insert(Me.UserQryPane1.txtPane.SelectionStart, st(1))
                ' Only tags with a third field carry a format. Two-field tags leave the format box
                ' as it is.
                If UBound(st) > 1 Then
                    Me.UserQryPane1_ChangeFormat(st(2))
                End If
            Else
            End If
        Else
            Me.UserQryPane1.txtPane.Text = Me.UserQryPane1.txtPane.Text.Insert(Me.UserQryPane1.txtPane.SelectionStart, CStr(Nod.Tag))

        End If
        Nod = Nothing
        Me.UserQryPane1.FindSpecialTxt()
        Me.TxtName.Focus()
    End Sub

    Private Sub TskRedo_Click(ByVal sender As System.Object, ByVal e As Xceed.SmartUI.SmartItemClickEventArgs) Handles TskRedo.Click
        ' Undo and Redo pass straight through to the expression pane's own history.
        Me.UserQryPane1.TxtRedo()
    End Sub

    Private Sub TskUndo_Click(ByVal sender As System.Object, ByVal e As Xceed.SmartUI.SmartItemClickEventArgs) Handles TskUndo.Click
        Me.UserQryPane1.TxtUndo()
    End Sub

    Private Sub frm_Measure_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested

    End Sub

    Private Sub TxtName_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtName.LostFocus
        If Me.TxtName.Text.Length > 1 Then
            Me.ErrorProvider1.SetError(Me.TxtName, "")
        End If
    End Sub

    Private Sub TskDelete_Click(ByVal sender As System.Object, ByVal e As Xceed.SmartUI.SmartItemClickEventArgs) Handles TskDelete.Click
        ' Deletion is delegated to the measures tree. tskSave_Click and tskClose_Click write the
        ' XML file through SaveXml.
        Me.TreeMeasures1.DeleteXml()
    End Sub

    Private Sub CmbZoom_Click(ByVal sender As System.Object, ByVal e As Xceed.SmartUI.SmartItemClickEventArgs) Handles CmbZoom.Click

    End Sub

    ''' <summary>
    ''' Selects the list entry that exactly matches sformat and stops at the first match. If none
    ''' matches, a non-empty sformat is placed as the box's free text, so SelectedItem becomes
    ''' Nothing and tskSave_Click saves that text. Example: "" matches the blank entry at index 0,
    ''' while "0.000" ends up as typed text.
    ''' </summary>
    Private Sub UserQryPane1_ChangeFormat(ByVal sformat As String) Handles UserQryPane1.ChangeFormat
        Dim i As Integer
        Dim bb As Boolean
        Try

            With Me.CmbFormat
                For i = 0 To .Items.Count - 1
                    ' Items are Objects compared to a String, so this comparison is late bound.
                    ' Any exception during the search is swallowed and the box stays as it was.
                    If .Items.Item(i) = sformat Then
                        .SelectedIndex = i
                        bb = True
                        Exit Sub
                    End If
                    If Not bb And sformat.Length > 0 Then
                        .Text = sformat
                    End If
                Next
            End With

        Catch ex As Exception

        End Try
    End Sub
End Class
