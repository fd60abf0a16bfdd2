' Shows a database's recovery model and lets the user switch it to simple mode. The constructor
' reads the model into Label2 through ClDbUtilities. Load then compares it with the target: it
' closes the form if they match, or explains the change otherwise. The close button applies the
' target and reads the model back.
Imports IXRERIA.LANG.Language.ModLang
Imports IXRERIA.UI.Forms
Imports IXRERIA.Logs.Msg
Imports IXRERIA.Utilities.Utilities
Imports IXRERIA.Utilities.cSql

Public Class frmRecovery
    Inherits frmGradient
    Private cl As ClDbUtilities
    ''' <summary>
    ''' Target model; Load compares it case-insensitively with the value read from the server.
    ''' </summary>
    Const RecoveryMode As String = "SIMPLE"

    Sub New()
        InitializeComponent()


        Me.Text = TXT(Me.Text)
        Label1.Text = TXT(Label1.Text)

        Try
            ' If this fails, cl stays Nothing and Label2 keeps its designer text, so a later click
            ' throws inside its own Try and is reported.
            cl = New ClDbUtilities(IXRERIA.Melvotix.Registration.SQLServerName, IXRERIA.Melvotix.Registration.SQLDBName)
            Label2.Text = cl.RecoveryModel
        Catch ex As Exception
            MsgBox(ex, False)

        End Try
    End Sub


    Private Sub ButtonClose_Click(sender As Object, e As EventArgs) Handles ButtonClose.Click
        Try
            Me.Cursor = Cursors.WaitCursor

            cl.RecoveryModel = RecoveryMode
            ' Reading back shows what the server now reports rather than echoing the constant.
            Label2.Text = cl.RecoveryModel

        Catch ex As Exception
            MsgBox(ex, False)
        Finally
            Me.Cursor = Cursors.Default

        End Try
    End Sub


    Private Sub BtnCancel_Click(sender As Object, e As EventArgs) Handles BtnCancel.Click
        DialogResult = DialogResult.Cancel
    End Sub

    Private Sub frmRecovery_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Load runs after the constructor has filled Label2.
        If Label2.Text.ToLower() = RecoveryMode.ToLower() Then
            MsgBox("The correct Recovery mode detected" & vbNewLine & "No need to make changes")
            Me.Close()
        Else
            MsgBox("Your Recovery Model is " & Label2.Text.ToLower & vbNewLine & " This can make Unneccesary big log Files " & vbNewLine & " It's Recommended to Set it to Simple Mode", MsgBoxStyle.Information)

        End If
    End Sub
End Class
