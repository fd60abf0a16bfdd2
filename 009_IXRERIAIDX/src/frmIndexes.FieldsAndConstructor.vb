' Sets up the indexes form. The constructor shows a splash window, sets the grid and menu
' licensing, creates the dataset and builds the controls. It then translates the task captions,
' loads and binds the data, opens the first tab and closes the splash. Data is loaded before it is
' bound, and ViewsInitiated turns true only after the first tab click, so handlers can tell setup
' apart from user actions. Dispose releases the designer component container.
Imports System.Data.SqlClient
Imports Xceed.Grid
Imports Xceed.SmartUI
Imports Xceed.SmartUI.Controls.MenuBar

Partial Public Class frmIndexes
    Inherits System.Windows.Forms.Form

    '== Tables
    Private WithEvents NewIDXValues As IXRERIA.MelvoTix.Data.NewIDXdata
    Private WithEvents CurrentGrid As GridControl
#Region "Globals Vars"
    ''' <summary>
    ''' Form-wide selection state, starting at "1" and "0", an empty note and status zero.
    ''' </summary>
    Dim selActX As String = "1"
    Dim selAccX As String = "0"
    Dim selObs As String = ""
    Dim selStatus As Int16 = 0
    Dim ViewsInitiated As Boolean = False
#End Region
    Private WithEvents LeftCorner As Xceed.Grid.RowSelector = New Xceed.Grid.RowSelector()


    Public Sub New()
        MyBase.New()

        Dim frmSp As New IXRERIA.Melvotix.Splash.frmSplash("Loading Indexes")
        frmSp.Show()
        ' Keys are set before InitializeComponent, so the grid and SmartUI controls are created
        ' only after licensing.
        Xceed.Grid.Licenser.LicenseKey = "YOUR-XCEED-GRID-LICENSE-KEY"
        Xceed.SmartUI.Licenser.LicenseKey = "YOUR-XCEED-SMARTUI-LICENSE-KEY"
        dsIDXs = New DefIndexes()
        InitializeComponent()

        If IO.File.Exists(LANG.Language.ModLang.HelpFilePath) Then
            Me.HelpProv.HelpNamespace = LANG.Language.ModLang.HelpFilePath
        End If
        ' Captions are first translated from their designer text. After loading, the five task
        ' items that carry a Tag are translated again from that Tag.
        TaskAddAccount.Text = LANG.Language.ModLang.TXT(TaskAddAccount.Text, Nothing)
        TaskAddRow.Text = LANG.Language.ModLang.TXT(TaskAddRow.Text, Nothing)
        TaskAddSSG3.Text = LANG.Language.ModLang.TXT(TaskAddSSG3.Text, Nothing)
        TaskDeleteRows.Text = LANG.Language.ModLang.TXT(TaskDeleteRows.Text, Nothing)
        TaskExportXL.Text = LANG.Language.ModLang.TXT(TaskExportXL.Text, Nothing)
        TaskImportXL.Text = LANG.Language.ModLang.TXT(TaskImportXL.Text, Nothing)
        TaskRefresh.Text = LANG.Language.ModLang.TXT(TaskRefresh.Text, Nothing)
        TaskReorderRank.Text = LANG.Language.ModLang.TXT(TaskReorderRank.Text, Nothing)
        TaskUpdate.Text = LANG.Language.ModLang.TXT(TaskUpdate.Text, Nothing)
        GroupFilter.Text = LANG.Language.ModLang.TXT(GroupFilter.Text, Nothing)
        GroupData.Text = LANG.Language.ModLang.TXT(GroupData.Text, Nothing)
        TaskReturn.Text = LANG.Language.ModLang.TXT(TaskReturn.Text, Nothing)
        Me.Cursor = Cursors.WaitCursor
        ' Only the first line of the splash text is translated; the second line names the step in
        ' progress.
        frmSp.InfoText = LANG.Language.ModLang.TXT("Loading Indexes", Nothing) + vbCrLf + "LoaddsIDX"
        LoaddsIDX()
        frmSp.InfoText = "Loading Indexes" + vbCrLf + "BindDataToControls"
        BindDataToControls()
        frmSp.InfoText = "Loading Indexes" + vbCrLf + "SetStatusColor"
        ' The splash reads SetStatusColor, but this step clicks TabAccXs in code, which runs its
        ' handler as if the user had chosen the tab.
        TabAccXs.DoClick()
        Me.Cursor = Cursors.Default
        TaskAddAccount.Text = LANG.Language.ModLang.TXT(CStr(TaskAddAccount.Tag), Nothing)
        TaskAddSSG3.Text = LANG.Language.ModLang.TXT(CStr(TaskAddSSG3.Tag), Nothing)
        TaskDeleteRows.Text = LANG.Language.ModLang.TXT(CStr(TaskDeleteRows.Tag), Nothing)
        TaskRefresh.Text = LANG.Language.ModLang.TXT(CStr(TaskRefresh.Tag), Nothing)
        TaskUpdate.Text = LANG.Language.ModLang.TXT(CStr(TaskUpdate.Tag), Nothing)

        ' Set last, so event code that runs during construction still sees False.
        ViewsInitiated = True
        frmSp.Close()
    End Sub


    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Designer components are released only when disposing is true; the base call runs in both
        ' cases.
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

End Class
