' Popup that opens the import dialogs. Each import button hides this popup, shows one import form
' modally and disposes that form when it closes, reporting exceptions through MsgLogBox. The popup
' opens at twice the advanced button's height, and F1 opens a help topic.
Option Strict On
Option Explicit On

Imports IXRERIA.UI.Controls
Imports IXRERIA.Logs.Msg
Public Class frmPopUpImport
  Inherits IXRERIA.UI.Forms.frmGradient

#Region "Start"

  Public Sub New()

    ' This call is required by the Windows Form Designer.
    InitializeComponent()
    ' Add any initialization after the InitializeComponent() call.

    Height = ButtonAdvanced.Height * 2
  End Sub

#End Region

#Region "Advanced"


  Private Sub ButtonImportIdx_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonImportIdx.Click
    Try
      Dim Importidx As New IXRERIA.Melvotix.Data.frmImportIDXTik(True)
      Try
        ' The popup is hidden before the modal dialog appears and is not made visible again here.
        Visible = False
        Importidx.ShowDialog()
      Catch ex As Exception
        IXRERIA.Logs.Msg.MsgLogBox.MsgBox(ex, False)
      Finally
        Importidx.Dispose() : Importidx = Nothing
      End Try
    Catch ex As Exception
      IXRERIA.Logs.Msg.MsgLogBox.MsgBox(ex, False)
    Finally

    End Try

  End Sub


  Private Sub ButtonImportSettings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonImportSettings.Click
    Try
      ' Declared as Nothing outside the inner Try so the Finally can skip Dispose if the
      ' constructor throws.
      Dim ImportSettings As IXRERIA.Melvotix.Data.frmImport = Nothing
      Try
        Try
          ImportSettings = New IXRERIA.Melvotix.Data.frmImport
          Visible = False
          ImportSettings.ShowDialog()
        Catch ex As Exception
          IXRERIA.Logs.Msg.MsgLogBox.MsgBox(ex, False)
        Finally
          If ImportSettings IsNot Nothing Then ImportSettings.Dispose()
          ImportSettings = Nothing
        End Try
      Catch ex As Exception
        IXRERIA.Logs.Msg.MsgLogBox.MsgBox(ex, False)
      Finally

      End Try
    Catch ex As Exception

    End Try
  End Sub


  Private Sub ButtonAdvanced_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonAdvanced.Click
    Dim ctrl As Control

    Height = ButtonAdvanced.Height * 2
    For Each ctrl In Controls
      ' Each control's TabStop is set inside its own Try, so one failing control does not stop the
      ' rest.
      Try
        ctrl.TabStop = True
      Catch ex As Exception

      End Try
    Next

    ' This runs after the loop because the loop also turns ButtonAdvanced's tab stop back on.
    With ButtonAdvanced
      .Visible = False
      .TabStop = False
    End With

  End Sub

#End Region

#Region "Eventos Teclado"

  Private Sub frmPopUpImport_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles MyBase.KeyDown
    Try
      ' Only F1 is acted on.
      If e.KeyCode = Keys.F1 Then Help.ShowHelp(Me, HelpProv.HelpNamespace, HelpNavigator.Topic, "Main1210.htm")
    Catch ex As Exception

    End Try
  End Sub

#End Region

End Class
