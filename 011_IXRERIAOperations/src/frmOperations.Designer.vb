Partial Class frmOperations
    Inherits IXRERIA.UI.Forms.frmGradient

    Public Sub New()
        _ActiveActionGroup = frmOperations._ActionGroup.Utilities
        ServerName = IXRERIA.Melvotix.Registration.SQLServerName
        DbName = IXRERIA.Melvotix.Registration.SQLDBName
        IXRERIA.Logs.Msg.MsgLogBox.LogTo = IXRERIA.Logs.Msg.LogFile.LogDestiny.FileAndScreen
        Dim splash As New IXRERIA.Melvotix.Splash.frmSplash(IXRERIA.LANG.Language.ModLang.TXT("Loading Operations", Nothing))
        splash.Show()
        splash.InfoText = IXRERIA.LANG.Language.ModLang.TXT("Loading Form Objects", Nothing)
        InitializeComponent()
        Me.Text = IXRERIA.LANG.Language.ModLang.TXT("Operations", Nothing) & " " & IXRERIA.Melvotix.Registration.InstallVersion
        LabelRepeatTimes.Text = IXRERIA.LANG.Language.ModLang.TXT(LabelRepeatTimes.Text, Nothing)
        LabelRepeatType.Text = IXRERIA.LANG.Language.ModLang.TXT(LabelRepeatType.Text, Nothing)
        LabelRepeatUnits.Text = IXRERIA.LANG.Language.ModLang.TXT(LabelRepeatUnits.Text, Nothing)
        LabelRunSchedule.Text = IXRERIA.LANG.Language.ModLang.TXT(LabelRunSchedule.Text, Nothing)
        LabelTaskName.Text = IXRERIA.LANG.Language.ModLang.TXT(LabelTaskName.Text, Nothing)
        LabelTimeSeperator.Text = IXRERIA.LANG.Language.ModLang.TXT(LabelTimeSeperator.Text, Nothing)
        GroupBoxType.Text = IXRERIA.LANG.Language.ModLang.TXT(GroupBoxType.Text, Nothing)
        RadioButtonCheckUnassigned.Text = IXRERIA.LANG.Language.ModLang.TXT(RadioButtonCheckUnassigned.Text, Nothing)
        RadioButtonCubes.Text = IXRERIA.LANG.Language.ModLang.TXT(RadioButtonCubes.Text, Nothing)
        RadioButtonDeletes.Text = IXRERIA.LANG.Language.ModLang.TXT(RadioButtonDeletes.Text, Nothing)
        RadioButtonExportIDX.Text = IXRERIA.LANG.Language.ModLang.TXT(RadioButtonExportIDX.Text, Nothing)
        RadioButtonImportAll.Text = IXRERIA.LANG.Language.ModLang.TXT(RadioButtonImportAll.Text, Nothing)
        RadioButtonUtilities.Text = IXRERIA.LANG.Language.ModLang.TXT(RadioButtonUtilities.Text, Nothing)
        RadioButtonImportIDX.Text = IXRERIA.LANG.Language.ModLang.TXT(RadioButtonImportIDX.Text, Nothing)
        RadioButtonRefreshXls.Text = IXRERIA.LANG.Language.ModLang.TXT(RadioButtonRefreshXls.Text, Nothing)
        RadioButtonCmdBat.Text = IXRERIA.LANG.Language.ModLang.TXT(CStr(RadioButtonCmdBat.Tag), Nothing)
        RadioButtonSendMail.Text = IXRERIA.LANG.Language.ModLang.TXT(CStr(RadioButtonSendMail.Tag), Nothing)
        RadioButtonFlatPlan.Text = IXRERIA.LANG.Language.ModLang.TXT(CStr(RadioButtonFlatPlan.Tag), Nothing)
        RadioButtonZipXls.Text = IXRERIA.LANG.Language.ModLang.TXT(CStr(RadioButtonZipXls.Tag), Nothing)
        RadioButtonPDFToExcel.Text = IXRERIA.LANG.Language.ModLang.TXT(CStr(RadioButtonPDFToExcel.Tag), Nothing)
        RadioButtonExcelHeaders.Text = IXRERIA.LANG.Language.ModLang.TXT(CStr(RadioButtonExcelHeaders.Tag), Nothing)
        splash.InfoText = IXRERIA.LANG.Language.ModLang.TXT("Loading Data", Nothing)
        iniFrm()
        splash.Close()
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If components IsNot Nothing Then components.Dispose()
            If Me.Operations IsNot Nothing Then Me.Operations.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents LabelRepeatUnits As System.Windows.Forms.Label
    Friend WithEvents LabelRepeatType As System.Windows.Forms.Label
    Friend WithEvents LabelRunSchedule As System.Windows.Forms.Label
    Friend WithEvents LabelRepeatTimes As System.Windows.Forms.Label
    Friend WithEvents PanelGlobalSettings As System.Windows.Forms.Panel
    Friend WithEvents PanelOperations As System.Windows.Forms.Panel
    Friend WithEvents PanelSplit As System.Windows.Forms.Panel
    Friend WithEvents ButtonAdd As System.Windows.Forms.Button
    Friend WithEvents ButtonRemove As System.Windows.Forms.Button
    Friend WithEvents GroupBoxType As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButtonImportIDX As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonImportAll As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonCubes As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonExportIDX As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonDeletes As System.Windows.Forms.RadioButton
    Friend WithEvents PanelAllActions As System.Windows.Forms.Panel
    Friend WithEvents PanelInnerActions As System.Windows.Forms.Panel
    Friend WithEvents TreeViewSummary As System.Windows.Forms.TreeView
    Friend WithEvents PanelTreeView As System.Windows.Forms.Panel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents Splitter3 As System.Windows.Forms.Splitter
    Friend WithEvents ComboBoxRepeatUnits As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBoxRepeatTimes As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBoxRepeatType As System.Windows.Forms.ComboBox
    Friend WithEvents ButtonRunScheduledTasks As IXRERIA.UI.Buttons.GradientButton
    Friend WithEvents RadioButtonCmdBat As RadioButton
    Friend WithEvents ListViewRunCommand As ListView
    Friend WithEvents RadioButtonFlatPlan As RadioButton
    Friend WithEvents ListViewFlatPlan As ListView
    Friend WithEvents ImageListFlatPlan As ImageList
    Friend WithEvents RadioButtonSendMail As RadioButton
    Friend WithEvents ImageListSendMail As ImageList
    Friend WithEvents ListViewSendMail As ListView
    Friend WithEvents ListViewZipExcel As ListView
    Friend WithEvents ImageListZipXls As ImageList
    Friend WithEvents RadioButtonZipXls As RadioButton
    Friend WithEvents ListViewPDFToExcel As ListView
    Friend WithEvents RadioButtonPDFToExcel As RadioButton
    Friend WithEvents ImageListPDFToExcel As ImageList
    Friend WithEvents ListViewTikReports As ListView
    Friend WithEvents RadioButtontikReports As RadioButton
    Friend WithEvents ImageListTokReports As ImageList
    Friend WithEvents RadioButtonExcelHeaders As RadioButton
    Friend WithEvents ListViewExcelHeaders As ListView
    Friend WithEvents ImageListExcelHeaders As ImageList
    Friend WithEvents LinkLabel1 As LinkLabel
    Friend WithEvents btnCopy As IXRERIA.UI.Buttons.GradientButton
    Friend WithEvents txtCmdLine As TextBox
    Friend WithEvents lblCmdLine As Label
End Class
