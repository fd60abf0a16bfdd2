' A small popup menu form that hides itself and opens one of several dialogs modally: a server
' index manager, an index viewer, an import and export settings editor, and a date definition
' window. At construction it translates the button captions through the language module and sets
' its height to three button heights. The Advanced button grows the form to four button heights
' and puts all its controls in the tab order. F1 opens a help topic from the help file if that
' file exists.
Imports System.Windows.Forms
Imports IXRERIA.UI
Imports IXRERIA.IDX
Imports IXRERIA.Logs
Imports IXRERIA.LANG

Public Class frmPopupIndexes

    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        ButtonAdvanced.Text = Language.ModLang.TXT(ButtonAdvanced.Text, Nothing)
        ButtonMelvoTixIndexes.Text = Language.ModLang.TXT(ButtonMelvoTixIndexes.Text, Nothing)
        ButtonServerIndexes.Text = Language.ModLang.TXT(ButtonServerIndexes.Text, Nothing)

        ' Sized from the button height. With 30 pixel buttons the form starts at 90 pixels, and
        ' ButtonAdvanced_Click later makes it 120.
        Me.Height = ButtonAdvanced.Height * 3

        ' The help file is assigned only if it is found on disk; otherwise HelpNamespace keeps its
        ' designer value.
        If System.IO.File.Exists(Language.ModLang.HelpFilePath) Then
            HelpProvider1.HelpNamespace = Language.ModLang.HelpFilePath
        End If
    End Sub

    Private Sub ButtonServerIndexes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonServerIndexes.Click
        Try
            ' The popup is hidden before the dialog opens and is not made visible again in this
            ' method.
            Me.Visible = False

            Dim fIdxMan As frmIndexes = Nothing
            Try
                Me.Cursor = Cursors.WaitCursor
                fIdxMan = New frmIndexes
                Text = Language.ModLang.TXT(Text, Nothing)
                Me.Cursor = Cursors.Default
                Me.Visible = False
                fIdxMan.ShowDialog()
            Catch ex As Exception
                Msg.MsgLogBox.MsgBox(ex, False)
            Finally
                ' Runs whether ShowDialog returned or threw, and the null check covers a failed
                ' constructor. The forced collection then waits for pending finalizers before the
                ' handler returns.
                If fIdxMan IsNot Nothing Then fIdxMan.Dispose()
                GC.Collect()
                GC.WaitForPendingFinalizers()
            End Try
        Catch ex As Exception
            IXRERIA.Logs.Msg.MsgLogBox.MsgBox(ex, False)
        Finally
        End Try
    End Sub

    Private Sub ButtonMelvoTixIndexes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonMelvoTixIndexes.Click

        Try
            Try
                Me.Cursor = Cursors.WaitCursor
                ' Using disposes the viewer when its dialog closes or throws, and the Finally
                ' block restores the cursor in both cases.
                Using ft As New frmShowIdxinExcel
                    Me.Visible = False
                    ft.ShowDialog()
                End Using

            Catch ex As Exception
                Msg.MsgLogBox.MsgBox(ex, False)
            Finally
                Me.Cursor = Cursors.Default
            End Try

        Catch ex As Exception
            IXRERIA.Logs.Msg.MsgLogBox.MsgBox(ex, False)
        Finally
        End Try

    End Sub

    Private Sub ButtonAdvanced_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonAdvanced.Click
        Me.Height = ButtonAdvanced.Height * 4
        ' The Try inside the loop lets one control that throws on TabStop be skipped without
        ' stopping the loop.
        For Each c As Control In Me.Controls

            Try
                c.TabStop = True
            Catch ex As Exception
            End Try
        Next
        ' Once expanded, the Advanced button is hidden and taken out of the tab order, so the
        ' expansion happens only once.
        With ButtonAdvanced
            .Visible = False
            .TabStop = False
        End With
    End Sub

    Private Sub ButtonImpExpSettings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonImpExpSettings.Click

        Try
            Try
                Me.Visible = False
                Try
                    Dim fImpExpSettings As frmEditImpExportIDXxml = Nothing
                    Try
                        fImpExpSettings = New frmEditImpExportIDXxml
                        fImpExpSettings.ShowDialog()
                    Catch ex As Exception
                        Msg.MsgLogBox.MsgBox(ex, False)
                    Finally
                        fImpExpSettings.Dispose()
                    End Try
                Catch ex As Exception
                End Try

            Catch ex As Exception
                Msg.MsgLogBox.MsgBox(ex, False)
            Finally
                Me.Cursor = Cursors.Default
            End Try
        Catch ex As Exception
            Msg.MsgLogBox.MsgBox(ex, False)
        Finally
        End Try

    End Sub

    Private Sub frmPopupIndexes_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.F1 Then
            ' Opens this form's topic inside whatever help namespace the constructor left in
            ' place.
            Help.ShowHelp(Me, HelpProvider1.HelpNamespace, HelpNavigator.Topic, "Main1220.htm")
        End If
    End Sub


    Private Sub btnDateDefinition_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDateDefinition.Click
        Try
            ' ShowDateDefinition is called as a separate method so that a load failure reaches
            ' this Catch.
            ShowDateDefinition()
        Catch ex As Exception
            ' Errors here reach debug output and are shown to the user.
            Debug.Print(ex.Message)
            Msg.MsgLogBox.MsgBox(ex, False)
        End Try
    End Sub

    ' Built in a method of its own: Mono compiles a whole method before it runs, and one that names a WPF type fails
    ' there (no PresentationFramework under Mono) before the caller's Try can take the error.
    Private Sub ShowDateDefinition()
        Dim frm As New DateDefinitionControls.frmDateDefinitionWpf
        ' The date window's caller is this popup's owner, not the popup itself.
        frm.Caller = Me.Owner
        frm.ShowDialog()
    End Sub
End Class
