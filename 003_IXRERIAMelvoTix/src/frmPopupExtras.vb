' Hosts a popup of extra tools in which each button hides the popup and then opens another tool,
' usually as a modal dialog. Button captions are looked up through TXT by each button's Tag,
' except Show Tables, which uses a literal key. The popup starts collapsed at four button heights,
' and Advanced expands it to reveal the lower rows. Errors from building or showing a tool are
' shown through Msg.MsgLogBox.MsgBox instead of reaching the caller, and none of the handlers
' makes the popup visible again.
Imports IXRERIA.Melvotix.Data
Imports IXRERIA.Lang.Language
Imports IXRERIA.Logs

Public Class frmPopupExtras
    Public Sub New()
        InitializeComponent()
        BtnMailLIst.Text = TXT(BtnMailLIst.Tag, Nothing)
        BtnMailSettings.Text = TXT(BtnMailSettings.Tag, Nothing)
        GradientButtonSendFiles.Text = TXT(GradientButtonSendFiles.Tag, Nothing)
        ButtonAdvanced.Text = TXT(ButtonAdvanced.Tag, Nothing)
        Button1RunAdoCommand.Text = TXT(Button1RunAdoCommand.Tag, Nothing)
        ButtonShowTables.Text = TXT("Show Tables", Nothing)
        ' A minimum width of zero leaves the width free, while the height cannot shrink below one
        ' button row.
        Me.MinimumSize = New Size(0, ButtonAdvanced.Height)
        ' Collapsed height is four button rows, so a 24 px button gives 4 * 24 = 96 px and hides
        ' the rows below.
        Me.Height = ButtonAdvanced.Height * 4
        ' The help file is attached only when it exists, so a missing file leaves HelpNamespace at
        ' its designer value.
        If System.IO.File.Exists(HelpFilePath) Then
            HelpProvider1.HelpNamespace = HelpFilePath
        End If
    End Sub

    Private Sub ButtonAdvanced_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ButtonAdvanced.Click
        ' Expanded height 24 * 9 + 2 = 218 px clears Excel To Text, the lowest row, which ends at
        ' 193 + 24 = 217 (it lay under Mail Settings at 0, reachable only by Alt+E). With no border,
        ' Height equals the client height.
        Me.Height = (ButtonAdvanced.Height * 9) + 2
        Dim teldeno As Control
        'Enables tab stops on all buttons
        For Each teldeno In Me.Controls
            ' With the per-control Try, a control whose TabStop assignment throws is skipped, and
            ' the loop still reaches the controls after it.
            Try
                teldeno.TabStop = True
            Catch ex As Exception
            End Try
        Next
    End Sub

    Private Sub ButtonExcelToText_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ButtonExcelToText.Click
        Try

            ' The outer Try catches a failing frmXlData constructor, and the inner Finally
            ' disposes the dialog even when ShowDialog throws.
            Dim frmxldata As New frmXlData
            Try
                ' The popup is hidden before the modal dialog opens and stays hidden after the
                ' dialog closes.
                Me.Visible = False
                frmxldata.ShowDialog()
            Catch ex As Exception
                Msg.MsgLogBox.MsgBox(ex, False)
            Finally
                frmxldata.Dispose()
                frmxldata = Nothing
            End Try
        Catch ex As Exception
            Msg.MsgLogBox.MsgBox(ex, False)
        End Try
    End Sub

    Private Sub ButtonFileConvert_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ButtonFileConvert.Click
        Try
            Dim FileConverse As New frmFileConverse
            Try
                Me.Visible = False
                FileConverse.ShowDialog()
            Catch ex As Exception
                Msg.MsgLogBox.MsgBox(ex, False)
            Finally
                FileConverse.Dispose()
                FileConverse = Nothing
            End Try
        Catch ex As Exception
            Msg.MsgLogBox.MsgBox(ex, False)
        End Try
    End Sub
    Private Sub ButtonColorControl_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ButtonColorControl.Click
        Try
            ' Dispose sits after ShowDialog inside the same Try, so it runs only when the dialog
            ' returns normally.
            Dim frmX As New IXRERIA.UI.frmColorGradients
            Me.Visible = False
            frmX.ShowDialog()
            frmX.Dispose()
        Catch ex As Exception
            Msg.MsgLogBox.MsgBox(ex, False)
        End Try
    End Sub
    Private Sub Button1RunAdoCommand_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button1RunAdoCommand.Click
        ' Hiding happens outside the Try, so the popup stays hidden even if the command fails.
        Me.Visible = False
        Try
            Dim AdoCommand As New IXRERIA.Data.FileCommandTemp
            AdoCommand.RunFileCommand()
            AdoCommand = Nothing
        Catch ex As Exception
            Msg.MsgLogBox.MsgBox(ex, False)
        End Try
    End Sub

    Private Sub BtnCheckDatabase_Click(ByVal sender As Object, ByVal e As EventArgs)
    End Sub
    Private Sub BtnRefresh_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' frmSPF remains Nothing if the constructor throws, and the Finally only clears the
        ' reference without disposing the dialog.
        Dim frmSPF As IXRERIA.MSExcel.frmSelectPiv_Func
        Try
            Me.Visible = False
            frmSPF = New IXRERIA.MSExcel.frmSelectPiv_Func
            frmSPF.ShowDialog()
        Catch ex As Exception
            Msg.MsgLogBox.MsgBox(ex, False)
        Finally
            frmSPF = Nothing
        End Try
    End Sub
    Private Sub GradientButtonFlat_Click(ByVal sender As Object, ByVal e As EventArgs)
        Try
            ' Unlike the other tools, this one opens without hiding the popup first.
            Dim frmX As New IXRERIA.FLAT17.frmFlatPlan
            frmX.ShowDialog()
        Catch ex As Exception
            Msg.MsgLogBox.MsgBox(ex, False)
        End Try
    End Sub
    Private Sub GradientButtonCheckUpdates_Click(ByVal sender As Object, ByVal e As EventArgs)

    End Sub

    Private Sub GradientButtonSendFiles_Click(ByVal sender As Object, ByVal e As EventArgs) Handles GradientButtonSendFiles.Click
        Me.Visible = False
        Dim frmFileTransferor As IXRERIA.Logs.frmFileTransferor
        Try
            Me.Visible = False
            frmFileTransferor = New IXRERIA.Logs.frmFileTransferor
            frmFileTransferor.ShowDialog()
        Catch ex As Exception
            Msg.MsgLogBox.MsgBox(ex, False)
        Finally
            ' The variable is Nothing when the constructor threw before assignment, and the check
            ' keeps Dispose from being called on it.
            If frmFileTransferor IsNot Nothing Then frmFileTransferor.Dispose()
            frmFileTransferor = Nothing
        End Try
    End Sub

    Private Sub btnSystemInfo_Click(ByVal sender As Object, ByVal e As EventArgs)

    End Sub

    Private Sub BtnMailSettings_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnMailSettings.Click
        Me.Visible = False
        Try
            Me.Visible = False
            ShowMailSettings()
        Catch ex As Exception
            Msg.MsgLogBox.MsgBox(ex, False)
        End Try
    End Sub

    Private Sub BtnMailLIst_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnMailLIst.Click
        ' The height and width are read before and after the mail list runs, but the method does
        ' nothing with them.
        Dim h As Integer = Me.Height
        Dim w As Integer = Me.Width
        Me.Visible = False
        Try
            Me.Visible = False
            ShowMailList()
        Catch ex As Exception
            Msg.MsgLogBox.MsgBox(ex, False)
        End Try
        h = Me.Height
        w = Me.Width
    End Sub

    ' The WPF windows are built in methods of their own: Mono compiles a whole method before it runs, and one that
    ' names a WPF type fails there (no PresentationFramework under Mono) before the caller's Try can take the error.
    Private Sub ShowMailSettings()
        ' Call lets the statement begin with New, and the dialog result is discarded.
        Call New IXRERIA.SendMailList.frmMailSettings().ShowDialog()
    End Sub

    Private Sub ShowMailList()
        Call New IXRERIA.SendMailList.MailList().ShowDialog()
    End Sub

    Private Sub ButtonShowTables_Click(sender As Object, e As EventArgs) Handles ButtonShowTables.Click
        Try
            Me.Visible = False
            Dim gridForm As IXRERIA.Melvotix.Data.frmGrid
            Try
                Me.Visible = False
                ' Assignment happens inside the inner Try, so a constructor failure leaves
                ' gridForm Nothing and the Finally check skips Dispose.
                gridForm = New IXRERIA.Melvotix.Data.frmGrid
                gridForm.ShowDialog()
            Catch ex As Exception
                Msg.MsgLogBox.MsgBox(ex, False)
            Finally
                If gridForm IsNot Nothing Then gridForm.Dispose()
                gridForm = Nothing
            End Try
        Catch ex As Exception
            Msg.MsgLogBox.MsgBox(ex, False)
        End Try

    End Sub
End Class
