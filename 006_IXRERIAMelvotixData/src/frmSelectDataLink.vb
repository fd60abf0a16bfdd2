' Shows a dialog that asks for a name and an index option for a link built on a given DataView.
' The constructor translates the labels and every combo entry through ModLang.TXT. OK refuses an
' empty name, maps the chosen combo entry to IsIdx and closes with OK, after which callers read
' returnName and IsIdx.
Imports IXRERIA.Logs
Imports IXRERIA.UI.Forms
Imports IXRERIA.DI_Controls

Public Class frmSelectDataLink

    Public DvLink As DataView
    Private p_IsIdx As Boolean
    Public ActAccMode As Integer

    Private p_returnAccAct As String
    Public ReadOnly Property IsIdx() As Boolean
        Get


            Return p_IsIdx
        End Get
    End Property
    Public ReadOnly Property returnName() As String
        Get
            Return txtName.Text


        End Get
    End Property
    Public ReadOnly Property returnAccAct() As String
        Get
            Return p_returnAccAct


        End Get
    End Property
    Public Sub New(ByVal Dv As DataView)


        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        Dim i As Integer
        ' Add any initialization after the InitializeComponent() call.
        Label1.Text = LANG.Language.ModLang.TXT(Label1.Text, Nothing)

        LabName.Text = LANG.Language.ModLang.TXT(LabName.Text, Nothing)

        DvLink = Dv
        ' Each combo entry is replaced in place by its translated text, so the item order, and
        ' with it the meaning of each SelectedIndex, stays the same.
        For i = 0 To CmbIndex.Items.Count - 1
            CmbIndex.Items.Item(i) = LANG.Language.ModLang.TXT(CmbIndex.Items.Item(i), Nothing)
        Next

    End Sub

    Private Sub BtnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCancel.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub BtnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnOk.Click
        ' An empty name shows a message and leaves the dialog open.
        If Len(txtName.Text) = 0 Then
            Logs.Msg.MsgLogBox.MsgBox(LANG.Language.ModLang.TXT("Please Insert Name", Nothing), MsgBoxStyle.Critical)
        Else
            ' Entry 0 means no index and entries 1 or 2 mean an index. With no selection (-1),
            ' p_IsIdx keeps its previous value, which starts as False.
            Select Case CmbIndex.SelectedIndex
                Case 0

                    p_IsIdx = False

                Case 1, 2
                    p_IsIdx = True

            End Select
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
        End If
    End Sub

    Private Sub frmSelectDataLink_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load


    End Sub
End Class
