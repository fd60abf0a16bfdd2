''' <summary>
''' Name-entry control: each text change disables OK, then re-enables it and raises evTxt only if
''' the text has no invalid characters and is not numeric; clicking OK raises evOK.
''' </summary>
Public Class teldenoInputBox
    Public Event evTxt()
    Public Event evOK()

    Public Property txtsize() As Size
        Get
            Return TxtName.Size
        End Get
        Set(ByVal Value As Size)
            TxtName.Size = Value
        End Set
    End Property
    Public ReadOnly Property TxtValue() As String
        Get
            Return TxtName.Text
        End Get
    End Property
    Public Sub New()
        ' This call is required by the Windows Form Designer.
        ' Add any initialization after the InitializeComponent() call.
        InitializeComponent()

        ' The caption is looked up with the button's Tag as the key, so the Tag must already be
        ' set here.
        BtnOK.Text = IXRERIA.LANG.Language.ModLang.TXT(CStr(BtnOK.Tag), Nothing)
    End Sub

#Region "Generic Functions"

    Private Sub TxtName_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtName.TextChanged
        ' Disabling first means any failed check leaves OK off; each keystroke that leaves the
        ' text invalid shows a message box.
        BtnOK.Enabled = False
        If MivibexStrings.FindInvalidChars(TxtName.Text).Length > 0 Then
            MsgBox("Invalid Characters in Name : " & vbCrLf & vbCrLf & TxtName.Text, MsgBoxStyle.Critical)
        Else
            ' For example, "123" is rejected while "a1" passes.
            If IsNumeric(TxtName.Text) Then
                MsgBox("This Name cann't be Numeric" & vbCrLf & vbCrLf & TxtName.Text, MsgBoxStyle.Critical)
            Else
                BtnOK.Enabled = True
                RaiseEvent evTxt()
            End If
        End If
    End Sub

    Private Sub teldenoInputBox_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
    End Sub
    Private Sub BtnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnOK.Click
        RaiseEvent evOK()
    End Sub
#End Region

End Class
