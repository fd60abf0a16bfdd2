' A two-step wizard dialog that takes a name for a new UI field and then reads the identifiers
' chosen on a selection control. The wizard bar's More and Minus buttons move OrderPos between
' steps 1 and 2, and SelectTop brings the matching panel to the front and sets which buttons are
' enabled. A typed name is trimmed and rejected if it contains a listed punctuation character or
' equals a reserved word. Rejection clears the text and disables More. Finish copies the selection
' control's values into private fields behind the read-only properties and sets DialogResult to
' OK, so those properties hold Nothing or the default date until Finish has run.
Imports IXRERIA.Melvotix.DI_Data.IDX
Imports IXRERIA.LANG.Language
Imports IXRERIA.Melvotix.DI_Data.IDX.Login
Imports IXRERIA.Melvotix.DI_Data.Scenario
Imports IXRERIA.UI.Forms
Imports IXRERIA.Logs

Public Class frmAddNewUIFields
    Inherits frmGradient

    ''' <summary>
    ''' Current wizard step, set to 1 on Load. SelectTop acts only on 1 and 2, so any other value
    ''' leaves the panels and buttons as they were.
    ''' </summary>
    Dim OrderPos As Integer
    ''' <summary>
    ''' Index from the constructor, used to preselect the UI field combo box.
    ''' </summary>
    Private IniField As Integer
    Private p_ID_AccX As String
    Private p_ID_ActX As String
    Private p_ID_Acredit As String
    Private p_ID_Date As String
    Private p_ID_Group As String
    Private p_ID_NumType As String
    Private p_RateDate As Date
    Private p_CurName As String
    Private p_ObsName As String
    Public ReadOnly Property OBSName() As String
        Get
            Return p_ObsName
        End Get
    End Property
    Public ReadOnly Property CurName() As String
        Get
            Return p_CurName
        End Get
    End Property

    ''' <summary>
    ''' Set to the trimmed text of every non-empty entry before validation, so after a rejected
    ''' entry it still holds the rejected value.
    ''' </summary>
    Dim StrField As String

    Public ReadOnly Property UIField() As String
        Get
            Return StrField
        End Get
    End Property

    Public ReadOnly Property ID_AccX() As String
        Get
            Return p_ID_AccX
        End Get
    End Property

    Public ReadOnly Property ID_ActX() As String
        Get
            Return p_ID_ActX
        End Get
    End Property

    Public ReadOnly Property ID_Acredit() As String
        Get
            Return p_ID_Acredit
        End Get
    End Property

    Public ReadOnly Property ID_Date() As String
        Get
            Return p_ID_Date
        End Get
    End Property

    Public ReadOnly Property ID_group() As String
        Get
            Return p_ID_Group
        End Get
    End Property

    Public ReadOnly Property ID_NumType() As String
        Get
            Return p_ID_NumType
        End Get
    End Property

    Public ReadOnly Property RateDate() As Date
        Get
            Return p_RateDate
        End Get
    End Property

    ''' <summary>
    ''' val becomes the combo's SelectedIndex, so it must be -1 or an existing item index, or the
    ''' assignment throws. A non-empty strTxt enables More at once, letting the user move on without
    ''' retyping.
    ''' </summary>
    Sub New(ByVal val As Integer, _
            ByVal strTxt As String)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Step 1 is the input box, so it must be on top before Load sets OrderPos to 1.
        TeldenoInputBox1.BringToFront()

        IniField = val
        TeldenoInputBox1.TxtName.Text = strTxt
        If Len(strTxt) > 0 Then
            TeldenoWizzardBar1.BtnMore.Enabled = True
        End If
        TeldenoSelectUIName1.ComboBoxID_UI_Fields.SelectedIndex = IniField
        ' Add any initialization after the InitializeComponent() call.

    End Sub

#Region " Sub Control Events"
    Private Sub TeldenoInputBox1_evTxt() Handles TeldenoInputBox1.evTxt
        ' Blank or whitespace-only input is ignored and leaves StrField and the buttons unchanged.
        If Trim(TeldenoInputBox1.TxtValue).Length > 0 Then
            StrField = Trim(TeldenoInputBox1.TxtValue)
            ' For example, "Net-Sales" is rejected for the "-" while "NetSales" goes on to the
            ' reserved-word check.
            If CheckNotValidChar(StrField) Then
                IXRERIA.Logs.Msg.MsgLogBox.MsgBox(IXRERIA.LANG.Language.ModLang.TXT("Not Valid Name ", Nothing) & _
                                                vbCrLf & vbCrLf & IXRERIA.LANG.Language.ModLang.TXT("Please Try Again", Nothing), MsgBoxStyle.Critical)
                TeldenoInputBox1.TxtName.Focus()
                TeldenoInputBox1.TxtName.Text = ""
                TeldenoWizzardBar1.BtnMore.Enabled = False
            Else
                ' Names that clash with built-in field names are refused. "Obs" is rejected, but
                ' "MyObs" passes because only whole-string matches count.
                Select Case StrField
                    Case "AccCode", "AccName", "AccAtt", "NdAcc", "ActCode", "ActAtt", _
                        "ActName", "NdAct", "Accounts", "Activities", "General", "Firma", _
                         "Extra", "GenAtt", "Money", "Dates", "Month", "Year", "Day", _
                         "Value", "Obs", "SumGroup", "ObsL1", "ObsL2", "ObsL3", "ObsL4", _
                         "ObsL5", "ObsL6", "ObsL7", "ObsL8", "Sum Group", "SumCode3", "SumName3", _
                         "Profit/Loss", "CCNameDef", "CCName", "CCRank", "UnitName3"

                        IXRERIA.Logs.Msg.MsgLogBox.MsgBox(IXRERIA.LANG.Language.ModLang.TXT("Not Valid Name ", Nothing) & _
                                                        vbCrLf & vbCrLf & IXRERIA.LANG.Language.ModLang.TXT("Please Try Again", Nothing), MsgBoxStyle.Critical)
                        TeldenoInputBox1.TxtName.Focus()
                        TeldenoInputBox1.TxtName.Text = ""
                        TeldenoWizzardBar1.BtnMore.Enabled = False
                    Case Else
                        TeldenoWizzardBar1.BtnMore.Enabled = True
                End Select
            End If
        End If
    End Sub

    ''' <summary>
    ''' Step 1 allows only More. Step 2 allows Minus and Finish, and it also enables Finish before a
    ''' selection is made.
    ''' </summary>
    Sub SelectTop()
        With TeldenoWizzardBar1
            Select Case OrderPos
                Case 1
                    TeldenoInputBox1.BringToFront()
                    .BtnMore.Enabled = True
                    .BtnMinus.Enabled = False
                    .BtnFinsih.Enabled = False
                Case 2
                    .BtnMinus.Enabled = True
                    .BtnMore.Enabled = False
                    .BtnFinsih.Enabled = True
                    TeldenoSelectUIName1.BringToFront()
            End Select
        End With
    End Sub

    Private Sub TeldenoWizzardBar1_evMinus() Handles TeldenoWizzardBar1.evMinus
        ' There is no bound check here. Minus is disabled at step 1, so the step cannot drop below
        ' 1 through the UI.
        OrderPos -= 1
        SelectTop()
    End Sub

    Private Sub TeldenoWizzardBar1_evMore() Handles TeldenoWizzardBar1.evMore
        ' More is disabled at step 2, so the step cannot rise above 2 through the UI.
        OrderPos += 1
        SelectTop()
    End Sub

    Private Sub TeldenoWizzardBar1_evCancel() Handles TeldenoWizzardBar1.evCancel
        ' Setting DialogResult closes a form shown with ShowDialog and leaves the ID properties
        ' unset.
        Me.DialogResult = DialogResult.Cancel
    End Sub

    Private Sub TeldenoWizzardBar1_evFinish() Handles TeldenoWizzardBar1.evFinish
        With TeldenoSelectUIName1
            ' Called before any value is read, so the copies reflect what this call leaves in the
            ' control's properties.
            .SelectUINames()
            p_ID_AccX = .ID_AccX
            p_ID_ActX = .ID_ActX
            p_ID_Acredit = .ID_Acredit
            p_ID_Date = .ID_Date
            p_ID_Group = .ID_group
            p_ID_NumType = .ID_NumType
            p_RateDate = .RateDate
            p_CurName = .NumCurNames
            p_ObsName = .ObsName
        End With
        ' Closes a modal dialog with OK only after all nine values have been copied.
        Me.DialogResult = DialogResult.OK
    End Sub

    Private Sub TeldenoSelectUIName1_evSelect() Handles TeldenoSelectUIName1.evSelect
        ' A selection re-enables Finish, which SelectTop may have left either way.
        TeldenoWizzardBar1.BtnFinsih.Enabled = True
    End Sub

    Private Sub TeldenoWizzardBar1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TeldenoWizzardBar1.Load

    End Sub

    Private Sub TeldenoInputBox1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TeldenoInputBox1.Load

    End Sub

#End Region

    Private Sub frmAddNewUIFields_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Starts the wizard at step 1, matching the input box brought to front in the constructor.
        OrderPos = 1
        Dim objsize As Size
        objsize.Width = 200
        objsize.Height = 20
        ' Fixes the input box text area at 200 by 20 pixels.
        TeldenoInputBox1.txtsize = objsize
        TeldenoInputBox1.TxtName.Refresh()
    End Sub

    ''' <summary>
    ''' Returns True as soon as any of the 11 listed characters occurs. InStr returns 0 when a
    ''' character is absent, so an empty string returns False.
    ''' </summary>
    Function CheckNotValidChar(ByVal StrValid As String) As Boolean
        Dim invalidFound As Boolean = False
        Dim v As String() = {"'", """", "?", "+", "-", "*", ";", ",", "&", "%", "#"}
        Dim i As Integer
        For i = 0 To v.Length - 1
            If InStr(StrValid, v(i)) > 0 Then
                invalidFound = True
                Exit For
            End If
        Next
        Return invalidFound
    End Function

End Class
