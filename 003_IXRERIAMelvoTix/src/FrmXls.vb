' A menu of Excel tools: each button hides this form and opens one modal tool window, and most
' handlers show any exception through MsgLogBox rather than letting it propagate. The constructor
' attaches the help file when it exists. The Shown handler localizes two button captions from keys
' stored in their Tag. The add-in button alone asks for confirmation and closes Excel first, then
' reactivates the owner form.
Imports IXRERIA.UI.Buttons
Imports IXRERIA.LANG.Language

Public Class FrmXls

    Public Sub New()
        InitializeComponent()
        ' Help is bound only when the file exists, so a missing help file leaves HelpProvider1
        ' unconfigured.
        If System.IO.File.Exists(ModLang.HelpFilePath) Then HelpProvider1.HelpNamespace = ModLang.HelpFilePath
    End Sub

    Private Sub BtnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnRefresh.Click
        Dim selectPivotForm As IXRERIA.MSExcel.frmSelectPiv_Func
        Try
            ' The form is hidden before the dialog opens, and this handler does not make it
            ' visible again.
            Me.Visible = False
            selectPivotForm = New IXRERIA.MSExcel.frmSelectPiv_Func
            selectPivotForm.ShowDialog()
        Catch ex As Exception
            IXRERIA.Logs.Msg.MsgLogBox.MsgBox(ex, False)
        Finally
            ' The Finally runs on success and on failure, and the check covers the case where the
            ' constructor threw and the variable was never assigned.
            If selectPivotForm IsNot Nothing Then selectPivotForm.Dispose()
            selectPivotForm = Nothing
        End Try
    End Sub


    Private Sub BtnRefreshFlatPlan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnRefreshFlatPlan.Click
        Try
            Me.Visible = False
            ShowFlatPlan()
        Catch ex As Exception
            IXRERIA.Logs.Msg.MsgLogBox.MsgBox(ex, False)
        Finally
            ' Collection runs whether the flat plan window closed normally or threw.
            GC.Collect()
        End Try
    End Sub

    Private Sub BtnZipXlsFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnZipXlsFile.Click
        Try
            Me.Visible = False
            ShowSelectFileToZip()
        Catch ex As Exception
            IXRERIA.Logs.Msg.MsgLogBox.MsgBox(ex, False)
        Finally
            GC.Collect()
        End Try
    End Sub


    Private Sub BtnConvertXlstoPDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnConvertXlstoPDF.Click
        Try
            Me.Visible = False
            ShowExcelToPDFDetails()
        Catch ex As Exception
            IXRERIA.Logs.Msg.MsgLogBox.MsgBox(ex, False)
        Finally
            GC.Collect()
        End Try
    End Sub

    Private Sub BtnTikReports_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnTikReports.Click
        Try
            Me.Visible = False
            ShowReportTik()
        Catch ex As Exception
            IXRERIA.Logs.Msg.MsgLogBox.MsgBox(ex, False)
        Finally
            GC.Collect()
        End Try
    End Sub

    ' The WPF windows are built in methods of their own: Mono compiles a whole method before it runs, and one that
    ' names a WPF type fails there (no PresentationFramework under Mono) before the caller's Try can take the error.
    Private Sub ShowFlatPlan()
        ' Call lets a method be invoked directly on a New expression, and because the window is
        ' modal, this returns only after it closes.
        Call New IXRERIA.FLAT17.frmFlatPlan().ShowDialog()
    End Sub

    Private Sub ShowSelectFileToZip()
        Call New IXRERIA.XlsPivot.frmSelectFileToZip().ShowDialog()
    End Sub

    Private Sub ShowExcelToPDFDetails()
        Call New IXRERIA.XlsPivot.frmExcelToPDFDetails().ShowDialog()
    End Sub

    Private Sub ShowReportTik()
        Call New IXRERIA.FLAT17.frmReportTik().ShowDialog()
    End Sub

    Private Sub BtnMeasuresPath_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub btnFreezeTikHeaders_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFreezeTikHeaders.Click
        Me.Visible = False
        Dim FreezingList As XLHeaderFreezer.FreezingList = New XLHeaderFreezer.FreezingList
        ' This is a WPF window, so its placement is set through its own WindowStartupLocation
        ' rather than the WinForms StartPosition.
        FreezingList.WindowStartupLocation = System.Windows.WindowStartupLocation.CenterScreen
        FreezingList.ShowDialog()
    End Sub

    Private Sub FrmXls_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' Each button's Tag holds the text key passed to ModLang.TXT, so the captions follow the
        ' current language when the form is first shown.
        btnFreezeTikHeaders.Text = ModLang.TXT(CStr(btnFreezeTikHeaders.Tag), Nothing)
        btnManageAddIns.Text = ModLang.TXT(CStr(btnManageAddIns.Tag), Nothing)
    End Sub

    Private Sub btnManageAddIns_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnManageAddIns.Click
        Try
            ' The owner is captured before hiding so it can be reactivated at the end, whether the
            ' user confirmed or cancelled.
            Dim parent As Form = Me.Owner
            Me.Visible = False
            If IXRERIA.Logs.Msg.MsgLogBox.MsgBox("Please check Excel closed otherwise data can be corrupted!", MsgBoxStyle.OkCancel) = System.Windows.Forms.DialogResult.OK Then
                ' Excel is closed only after OK, before the registration dialog opens.
                IXRERIA.MSExcel.Helper.KillExcel()
                ' Threads in this AppDomain then get WindowsPrincipal objects for the current
                ' Windows user, so role checks made during registration see that identity.
                System.AppDomain.CurrentDomain.SetPrincipalPolicy(System.Security.Principal.PrincipalPolicy.WindowsPrincipal)
                Dim AddIn As New IXRERIA.RegisterAddIn.RegAddin
                AddIn.IsCloseAfterAction = False
                AddIn.ShowDialog()
                ' ShowDialog does not dispose a modal form, so it is released here once the user
                ' closes it.
                AddIn.Dispose()
            End If

            If Not IsNothing(parent) Then parent.Activate()
        Catch ex As Exception
            ' As in the other handlers, errors here are shown to the user.
            IXRERIA.Logs.Msg.MsgLogBox.MsgBox(ex, False)
        End Try
    End Sub
End Class
