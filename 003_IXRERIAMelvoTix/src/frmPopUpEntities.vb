' Shows a small pop-up menu whose buttons each hide the pop-up and open a modal editor for one
' lookup table or the entity-names wizard. Most handlers build a frmSettings from four strings: a
' SELECT over the whole table, the table name, a display column and a key column. They pass a
' RatesSettings that is Nothing, call ShowDialog, and dispose of the dialog in a Finally block.
' The form opens collapsed to the height of ButtonAdvanced, and that button expands it. Errors are
' shown through Msg.MsgLogBox and not rethrown.
Imports IXRERIA.LANG.Language
Imports IXRERIA.Logs

Imports IXRERIA.Melvotix.Data

Public Class frmPopUpEntities

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        MinimumSize = New Size(0, ButtonAdvanced.Height)
        ' Starts collapsed to one button height. For example, a 30 px button gives a 30 px form,
        ' and ButtonAdvanced_Click later grows it to 240 px.
        Height = ButtonAdvanced.Height * 1
    End Sub

#Region "select entities"
    ''' <summary>
    ''' Edits table tblIDXActX. The inner Try reports dialog errors with MsgBox(ex, False). The
    ''' outer Try catches anything else and shows it as critical, with a translated caption from
    ''' TXT.
    ''' </summary>
    Private Sub ButtonActX_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonActX.Click
        Dim ratesSet As MelvoTix.Data.RatesSettings = Nothing
        Try
            ' VB sets a local object variable to Nothing by default, so the IsNot Nothing test in
            ' Finally also covers a constructor that throws.
            Dim settingsForm As MelvoTix.Data.frmSettings
            Try
                Const commandText = "SELECT  tblIDXActX.* FROM tblIDXActX "
                Const tableName = "tblIDXActX"
                Const field = "ActXName"
                Const primaryKey = "ID_ActX"
                ' The four strings tell frmSettings which rows to load, which table to write back
                ' to, which column to show and which column identifies a row.
                settingsForm = New MelvoTix.Data.frmSettings(commandText, tableName, field, primaryKey, ratesSet)
                ' Hides the pop-up before the modal dialog opens, so only the editor is shown.
                Visible = False
                settingsForm.ShowDialog()
            Catch ex As Exception
                Msg.MsgLogBox.MsgBox(ex, False)
            Finally
                ' Dispose runs in Finally, so the dialog's window resources are released even when
                ' ShowDialog throws.
                If settingsForm IsNot Nothing Then settingsForm.Dispose()
                settingsForm = Nothing
                ratesSet = Nothing
            End Try
        Catch ex As Exception
            Msg.MsgLogBox.MsgBox(ex.ToString, MsgBoxStyle.Critical, TXT("General Leadge", Nothing))
        Finally
            ratesSet = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Same pattern as ButtonActX_Click, applied to table tblIDXAccX with AccXName shown and
    ''' ID_AccX as key.
    ''' </summary>
    Private Sub ButtonAccX_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonAccX.Click
        Dim ratesSet As MelvoTix.Data.RatesSettings = Nothing
        Try
            Dim settingsForm As MelvoTix.Data.frmSettings
            Try
                Const commandText = "SELECT  tblIDXAccX.* FROM tblIDXAccX "
                Const tableName = "tblIDXAccX"
                Const field = "AccXName"
                Const primaryKey = "ID_AccX"
                settingsForm = New MelvoTix.Data.frmSettings(commandText, tableName, field, primaryKey, ratesSet)
                Visible = False
                settingsForm.ShowDialog()
            Catch ex As Exception
                Msg.MsgLogBox.MsgBox(ex, False)
            Finally
                If settingsForm IsNot Nothing Then settingsForm.Dispose()
                settingsForm = Nothing
                ratesSet = Nothing
            End Try
        Catch ex As Exception
            Msg.MsgLogBox.MsgBox(ex.ToString, MsgBoxStyle.Critical, TXT("General Leadge", Nothing))
        Finally
            ratesSet = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' The dialog is built outside the inner Try here. A constructor failure goes to the outer
    ''' handler, MsgBox(ex, False), while ShowDialog errors show the full exception text under the
    ''' caption "Select Money Set".
    ''' </summary>
    Private Sub ButtonMoneySets_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonMoneySets.Click
        Try
            Dim ratesSet As MelvoTix.Data.RatesSettings = Nothing
            Const commandText = "SELECT  tblNumGroupNames.* FROM tblNumGroupNames "
            Const tableName = "tblNumGroupNames"
            Const field = "GroupName"
            Const primaryKey = "ID_Group"
            Dim settingsForm As New MelvoTix.Data.frmSettings(commandText, tableName, field, primaryKey, ratesSet)
            Try
                Visible = False
                settingsForm.ShowDialog()
            Catch ex As Exception
                Msg.MsgLogBox.MsgBox(ex.ToString, MsgBoxStyle.Critical, "Select Money Set")
            Finally
                If settingsForm IsNot Nothing Then settingsForm.Dispose()
                settingsForm = Nothing
                ratesSet = Nothing
            End Try
        Catch ex As Exception
            Msg.MsgLogBox.MsgBox(ex, False)
        Finally
        End Try
    End Sub

    ''' <summary>
    ''' Same pattern as ButtonActX_Click for tblIDXObsName. The key column string is passed to
    ''' frmSettings exactly as written.
    ''' </summary>
    Private Sub ButtonOBS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOBS.Click
        Dim ratesSet As MelvoTix.Data.RatesSettings = Nothing
        Try
            Dim settingsForm As MelvoTix.Data.frmSettings
            Try
                Const commandText = "SELECT  tblIDXObsName.* FROM tblIDXObsName "
                Const tableName = "tblIDXObsName"
                Const field = "ObsName"
                Const primaryKey = "ID_ActX"
                settingsForm = New MelvoTix.Data.frmSettings(commandText, tableName, field, primaryKey, ratesSet)
                Visible = False
                settingsForm.ShowDialog()
            Catch ex As Exception
                Msg.MsgLogBox.MsgBox(ex, False)
            Finally
                If settingsForm IsNot Nothing Then settingsForm.Dispose()
                settingsForm = Nothing
                ratesSet = Nothing
            End Try
        Catch ex As Exception
            Msg.MsgLogBox.MsgBox(ex.ToString, MsgBoxStyle.Critical, TXT("General Leadge", Nothing))
        Finally
            ratesSet = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Expands the pop-up from one button height to eight and hides ButtonAdvanced itself, so this
    ''' can happen only once per form instance.
    ''' </summary>
    Private Sub ButtonAdvanced_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonAdvanced.Click

        ButtonAdvanced.Visible = False
        ' Height grows by the button height, for example 30 px × 8 = 240 px, so the form fits the
        ' rest of the buttons.
        Height = ButtonAdvanced.Height * 8
        ' Controls lists only the form's direct children, so controls nested inside containers
        ' keep their own TabStop value.
        For Each c As Control In Controls
            ' Each assignment has its own empty Catch, so an exception on one control does not
            ' stop the rest of the loop.
            Try
                c.TabStop = True
            Catch ex As Exception
            End Try
        Next
    End Sub


    Private Sub ButtonDates_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonDates.Click
        Try
            ' Hidden here before anything else, so the pop-up is already hidden if the frmSettings
            ' constructor fails.
            Visible = False
            Dim ratesSet As MelvoTix.Data.RatesSettings = Nothing
            ' Edits table tblDIDateTypes, showing DateName and keyed on ID_DateName.
            Const commandText = "SELECT  tblDIDateTypes.* FROM tblDIDateTypes"
            Const tableName = "tblDIDateTypes"
            Const field = "DateName"
            Const primaryKey = "ID_DateName"
            Dim settingsForm As MelvoTix.Data.frmSettings
            Try
                settingsForm = New MelvoTix.Data.frmSettings(commandText, tableName, field, primaryKey, ratesSet)
                Visible = False
                settingsForm.ShowDialog()
            Catch ex As Exception
                Msg.MsgLogBox.MsgBox(ex, False)
            Finally
                If settingsForm IsNot Nothing Then settingsForm.Dispose()
                settingsForm = Nothing
                ratesSet = Nothing
            End Try

        Catch ex As Exception
            Msg.MsgLogBox.MsgBox(ex.ToString, MsgBoxStyle.Critical, "Select Date")

        Finally

        End Try
    End Sub

    ''' <summary>
    ''' Same layout as ButtonDates_Click for tblNumCurNames. Errors from the inner block show
    ''' MsgBox(ex, False), and the outer Catch reuses the caption "Select Date".
    ''' </summary>
    Private Sub ButtonDataTypes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonDataTypes.Click
        Try
            Dim ratesSet As MelvoTix.Data.RatesSettings = Nothing
            Dim settingsForm As MelvoTix.Data.frmSettings
            Try
                Const commandText = "SELECT  tblNumCurNames.* FROM tblNumCurNames "
                Const tableName = "tblNumCurNames"
                Const field = "CurName"
                Const primaryKey = "ID_Cur"
                settingsForm = New MelvoTix.Data.frmSettings(commandText, tableName, field, primaryKey, ratesSet)
                Visible = False
                settingsForm.ShowDialog()
            Catch ex As Exception
                Msg.MsgLogBox.MsgBox(ex, False)
            Finally
                If settingsForm IsNot Nothing Then settingsForm.Dispose()
                settingsForm = Nothing
                ratesSet = Nothing
            End Try

        Catch ex As Exception
            Msg.MsgLogBox.MsgBox(ex.ToString, MsgBoxStyle.Critical, "Select Date")

        Finally

        End Try
    End Sub

    ''' <summary>
    ''' Same layout as ButtonDataTypes_Click for tblNumType, showing NumTypeName and keyed on
    ''' ID_NumType.
    ''' </summary>
    Private Sub ButtonMoneyTypes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonMoneyTypes.Click
        Try
            Dim ratesSet As MelvoTix.Data.RatesSettings = Nothing
            Dim settingsForm As MelvoTix.Data.frmSettings
            Try
                Const commandText = "SELECT  tblNumType.* FROM tblNumType "
                Const tableName = "tblNumType"
                Const field = "NumTypeName"
                Const primaryKey = "ID_NumType"
                settingsForm = New MelvoTix.Data.frmSettings(commandText, tableName, field, primaryKey, ratesSet)
                Visible = False
                settingsForm.ShowDialog()
            Catch ex As Exception
                Msg.MsgLogBox.MsgBox(ex, False)
            Finally
                If settingsForm IsNot Nothing Then settingsForm.Dispose()
                settingsForm = Nothing
                ratesSet = Nothing
            End Try

        Catch ex As Exception
            Msg.MsgLogBox.MsgBox(ex.ToString, MsgBoxStyle.Critical, "Select Date")

        Finally

        End Try
    End Sub

    ''' <summary>
    ''' Opens FrmUINamesWizzard with no table arguments instead of frmSettings. It hides the pop-up
    ''' and disposes of the wizard in Finally, like the other handlers.
    ''' </summary>
    Private Sub ButtonEntityDeclarations_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonEntityDeclarations.Click
        Try
            Dim fEntities As Melvotix.Data.FrmUINamesWizzard = Nothing
            Try
                fEntities = New Melvotix.Data.FrmUINamesWizzard
                Visible = False
                fEntities.ShowDialog()
            Catch ex As Exception
                Msg.MsgLogBox.MsgBox(ex, False)
            Finally
                If fEntities IsNot Nothing Then fEntities.Dispose()
            End Try
        Catch ex As Exception
            Msg.MsgLogBox.MsgBox(ex, False)
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Only F1 is acted on, and every other key is ignored. It opens topic "Main1210.htm" in the
    ''' help file named by HelpProv.HelpNamespace, with this form as the parent.
    ''' </summary>
    Private Sub frmPopUpEntities_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F1 Then Help.ShowHelp(Me, HelpProv.HelpNamespace, HelpNavigator.Topic, "Main1210.htm")
    End Sub


End Class
