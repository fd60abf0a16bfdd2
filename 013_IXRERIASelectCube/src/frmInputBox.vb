Imports IXRERIA.UI.Forms
Imports IXRERIA.LANG.Language

Public Class frmInputBox : Inherits frmGradient

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.
        Me.Text = ModLang.TXT(Me.Text, Nothing)

    End Sub
    ''' <summary>
    ''' Unlike the parameterless constructor, the caption is used as given, not passed through
    ''' ModLang.TXT.
    ''' </summary>
    Public Sub New(ByVal frmCAption As String, ByVal strLevel As String, ByVal strDefault As String)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.
        Me.Text = frmCAption
        Label1.Text = strLevel
        TXTName.Text = strDefault
    End Sub

    Private Sub frmInputBox_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Load runs after the constructor's default text has already raised TextChanged, so this
        ' blue marks the untouched default.
        TXTName.ForeColor = Color.Blue
    End Sub
    Private Sub BtnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCancel.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Hide()
    End Sub
    Private Sub BtnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnOK.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Hide()
    End Sub
    Private Sub TXTName_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TXTName.TextChanged
        ' The first edit turns it black.
        TXTName.ForeColor = Color.Black
    End Sub
End Class
