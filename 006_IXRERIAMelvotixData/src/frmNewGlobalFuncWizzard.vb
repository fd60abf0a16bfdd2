' Runs a two-step wizard that collects a global name and then a function with up to six property
' values. OrderPos holds the current step, and SelectTop shows the matching panel and sets the
' wizard bar buttons. The first panel's text event stores the trimmed name in StrGlobal. The
' finish handler copies the function name and six properties from the selector only when its
' SelectData call returns 0, then sets the dialog result to OK. Callers read the read-only
' properties after the dialog closes.
Imports IXRERIA.DI_Controls
Imports IXRERIA.UI.Forms

Public Class frmNewGlobalFuncWizzard
    Dim StrGlobal As String
    Dim StrFunction As String

    Dim StrProp1 As String
    Dim StrProp2 As String
    Dim StrProp3 As String
    Dim StrProp4 As String
    Dim StrProp5 As String
    Dim StrProp6 As String

    Dim OrderPos As Integer

    Public ReadOnly Property [Global]() As String
        Get
            Return StrGlobal
        End Get

    End Property

    Public ReadOnly Property FunctionName() As String
        Get
            Return StrFunction
        End Get

    End Property
    Public ReadOnly Property Prop1() As String
        Get

            Return StrProp1
        End Get
    End Property

    Public ReadOnly Property Prop2() As String
        Get
            Return StrProp2
        End Get

    End Property

    Public ReadOnly Property Prop3() As String
        Get
            Return StrProp3
        End Get

    End Property

    Public ReadOnly Property Prop4() As String
        Get

            Return StrProp4
        End Get
    End Property
    Public ReadOnly Property Prop5() As String
        Get

            Return StrProp5
        End Get
    End Property
    Public ReadOnly Property Prop6() As String
        Get

            Return StrProp6
        End Get
    End Property


    Public Sub New()
        InitializeComponent()


        Me.Text = LANG.Language.ModLang.TXT(Me.Text, Nothing)
    End Sub

    ''' <summary>
    ''' Text that is empty or only whitespace is ignored, so StrGlobal keeps its previous value and
    ''' the More button is left as it was.
    ''' </summary>
    Private Sub TeldenoInputBox1_evTxt() Handles TeldenoInputBox1.evTxt
        If Trim(TeldenoInputBox1.TxtValue).Length > 0 Then
            StrGlobal = Trim(TeldenoInputBox1.TxtValue)
            TeldenoWizzardBar1.BtnMore.Enabled = True
        End If
    End Sub

    Private Sub frmNewGlobalFuncWizzard_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.TeldenoSelectFunction1.LabInfo.Text = ""
        ' The wizard starts on step 1, the name input panel.
        OrderPos = 1
    End Sub

    Sub SelectTop()
        With TeldenoWizzardBar1
            ' Only steps 1 and 2 are handled; any other OrderPos value leaves the panels and
            ' buttons unchanged.
            Select Case OrderPos
                Case 1
                    TeldenoInputBox1.BringToFront()
                    .BtnMore.Enabled = True
                    .BtnMinus.Enabled = False
                    .BtnFinsih.Enabled = False
                    TeldenoSelectFunction1.LabInfo.Text = ""

                Case 2
                    .BtnMinus.Enabled = True
                    .BtnMore.Enabled = False
                    .BtnFinsih.Enabled = True
                    TeldenoSelectFunction1.BringToFront()
                    ' The selection is reset to the first function each time step 2 is shown,
                    ' which needs cmbFuncList to hold at least one item.
                    TeldenoSelectFunction1.cmbFuncList.SelectedIndex = 0

            End Select

        End With

    End Sub
    Private Sub TeldenoSelectFunction1_Checkfunction() Handles TeldenoSelectFunction1.Checkfunction
        Dim strCheck As String = ""
        Try
            ' The syntax-check result is shown to the user as-is, and any exception is shown as
            ' its full text instead.
            strCheck = checksyntax(TeldenoSelectFunction1.CtlfuncList1.RichTextFORMULA.Text)
            Logs.Msg.MsgLogBox.MsgBox(strCheck)
        Catch ex As Exception
            Logs.Msg.MsgLogBox.MsgBox(ex.ToString)
        Finally

        End Try
    End Sub

    Private Sub TeldenoSelectFunction1_chtxt(strCheck As String) Handles TeldenoSelectFunction1.chtxt
        Dim str As String = ""
        Try
            str = checksyntax(TeldenoSelectFunction1.CtlfuncList1.RichTextFORMULA.Text)
            Logs.Msg.MsgLogBox.MsgBox(str)
        Catch ex As Exception
            Logs.Msg.MsgLogBox.MsgBox(ex.ToString)
        Finally
        End Try
    End Sub

    Private Sub TeldenoSelectFunction1_evSelect() Handles TeldenoSelectFunction1.evSelect
        TeldenoWizzardBar1.BtnFinsih.Enabled = True
    End Sub

    Private Sub TeldenoWizzardBar1_evMinus() Handles TeldenoWizzardBar1.evMinus
        ' Each step change is followed by SelectTop so that the visible panel and button states
        ' follow OrderPos.
        OrderPos -= 1
        Me.SelectTop()
    End Sub

    Private Sub TeldenoWizzardBar1_evMore() Handles TeldenoWizzardBar1.evMore
        OrderPos += 1
        Me.SelectTop()


    End Sub

    Private Sub TeldenoWizzardBar1_evCancel() Handles TeldenoWizzardBar1.evCancel
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub TeldenoWizzardBar1_evFinish() Handles TeldenoWizzardBar1.evFinish

        With TeldenoSelectFunction1
            ' If SelectData returns anything other than 0, the dialog stays open and every
            ' returned property keeps its earlier value.
            If .SelectData() = 0 Then
                StrFunction = .getFunctionName
                StrProp1 = .getprop1
                StrProp2 = .getprop2
                StrProp3 = .getprop3
                StrProp4 = .getprop4
                StrProp5 = .getprop5
                StrProp6 = .getprop6
                ' Setting DialogResult closes a form that was opened with ShowDialog.
                Me.DialogResult = System.Windows.Forms.DialogResult.OK

            End If

        End With
    End Sub

    Private Sub TeldenoInputBox1_Load(sender As Object, e As EventArgs) Handles TeldenoInputBox1.Load

    End Sub
End Class
