Imports IXRERIA.UI.Buttons

''' <summary>
''' The Definitions window that frmMain1's Settings button opens: one gradient button a pop-up menu, each showing its menu beside
''' the button, owned by this window. Back (the accept button) returns OK; closing the window otherwise returns Cancel,
''' which ends the application (frmMain1). frmPopUpLanguage closes it with OK after a language change.
''' </summary>
Public Class frmSettings1
    Inherits IXRERIA.UI.Forms.frmGradient

    Private Popup As Form

    Public Sub New()
        Me.Text = "Melvotix17"
        Me.FormBorderStyle = FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = FormStartPosition.CenterParent
        Dim menus As New List(Of KeyValuePair(Of String, Func(Of Form))) From {
            New KeyValuePair(Of String, Func(Of Form))("&Database", Function() New frmPopupDataBase),
            New KeyValuePair(Of String, Func(Of Form))("E&xtras", Function() New frmPopupExtras),
            New KeyValuePair(Of String, Func(Of Form))("E&ntities", Function() New frmPopUpEntities),
            New KeyValuePair(Of String, Func(Of Form))("&Import", Function() New frmPopUpImport),
            New KeyValuePair(Of String, Func(Of Form))("In&dexes", Function() New frmPopupIndexes),
            New KeyValuePair(Of String, Func(Of Form))("&Cubes", Function() New frmPopupCubes),
            New KeyValuePair(Of String, Func(Of Form))("&Excel", Function() New FrmXls),
            New KeyValuePair(Of String, Func(Of Form))("&Language", Function() New frmPopUpLanguage),
            New KeyValuePair(Of String, Func(Of Form))("&View", Function() New frmPopUpView),
            New KeyValuePair(Of String, Func(Of Form))("&Back", Nothing)}
        Me.ClientSize = New Size(190, menus.Count * 36 + 10)
        For i As Integer = 0 To menus.Count - 1
            Dim menu = menus(i)
            Dim btn As New GradientButton With {.Name = "Button" & menu.Key.Replace("&", ""), .Tag = menu.Key,
                .Text = IXRERIA.LANG.Language.ModLang.TXT(menu.Key, Nothing), .Location = New Point(10, 10 + i * 36), .Size = New Size(169, 30)}
            If menu.Value Is Nothing Then
                btn.DialogResult = DialogResult.OK
                Me.AcceptButton = btn
            Else
                AddHandler btn.Click, Sub() ShowPopup(btn, menu.Value)
            End If
            Me.Controls.Add(btn)
        Next
        ' An error that leaves a pop-up item's click (Freeze headers has no Try) makes Mono end the application,
        ' where .NET offers to go on: while this window is open, such an error is shown and the window stays.
        AddHandler Load, Sub() AddHandler Application.ThreadException, AddressOf ItemFailed
        AddHandler FormClosed, Sub() RemoveHandler Application.ThreadException, AddressOf ItemFailed
    End Sub

    ''' <summary>Shows a new pop-up menu at the right edge of the button; it hides when it loses the focus.</summary>
    Private Sub ShowPopup(ByVal btn As Control, ByVal create As Func(Of Form))
        Try
            If Popup IsNot Nothing Then Popup.Dispose()
            Popup = create()
            Popup.Location = btn.PointToScreen(New Point(btn.Width, 0))
            AddHandler Popup.Deactivate, Sub(s, e) CType(s, Form).Visible = False
            Popup.Show(Me)
        Catch ex As Exception
            IXRERIA.Logs.Msg.MsgLogBox.MsgBox(ex, False)
        End Try
    End Sub

    Private Sub ItemFailed(ByVal sender As Object, ByVal e As Threading.ThreadExceptionEventArgs)
        IXRERIA.Logs.Msg.MsgLogBox.MsgBox(e.Exception, False)
    End Sub
End Class
