' A toolbar user control on a gradient background that groups record-editing buttons and turns
' each button click into a parameterless event for the host form. Setting TopButtons picks a
' layout mode and calls OrderButtons, which reorders, shows, hides, moves, anchors or enables
' buttons for that mode. Each click handler first switches button states, mostly according to the
' current TopButtons value, and only then raises its event, so host handlers run after the bar has
' already changed state. Save and Cancel re-enable the buttons that the Add, Edit, New, Delete,
' Copy and Rename handlers disable.
Option Explicit On
Option Strict On
Imports IXRERIA.Lang
Imports IXRERIA.UI.Buttons

Public Class teldenoEditBar
    Inherits UI.UserControls.UserControlGradient

    'Constructor
    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Each button gets its own parameterless delegate and event, so handlers receive no sender or
    ''' arguments and must read TopButtons themselves if they need the current mode.
    ''' </summary>
    Public Delegate Sub evAddEventHandler()
    Public Event evAdd As evAddEventHandler

    Public Delegate Sub evNewEventHandler()
    Public Event evNew As evNewEventHandler

    Public Delegate Sub evCancelEventHandler()
    Public Event evCancel As evCancelEventHandler

    Public Delegate Sub evSaveEventHandler()
    Public Event evSave As evSaveEventHandler

    Public Delegate Sub evEditEventHandler()
    Public Event evEdit As evEditEventHandler

    Public Delegate Sub evCopyEventHandler()
    Public Event evCopy As evCopyEventHandler

    Public Delegate Sub evRenameEventHandler()
    Public Event evRename As evRenameEventHandler

    Public Delegate Sub evSaveCloseEventHandler()
    Public Event evSaveClose As evSaveCloseEventHandler

    Public Delegate Sub evDeleteEventHandler()
    Public Event evDelete As evDeleteEventHandler

#Region " PUBLIC PROPERTIES "

    ''' <summary>
    ''' Holds the current layout mode and defaults to 0, so click handlers treat a bar whose
    ''' TopButtons was never set as mode 0.
    ''' </summary>
    Private p_TopButtons As Integer
    Public Property TopButtons() As Integer
        Get
            Return p_TopButtons
        End Get
        Set(ByVal value As Integer)
            ' The field is stored before OrderButtons runs, and every set reapplies the layout,
            ' even with an unchanged value. OrderButtons changes only the properties named in its
            ' case, so switching modes can leave visibility, position or anchoring from an earlier
            ' mode in place.
            p_TopButtons = value
            OrderButtons(value)
        End Set
    End Property

#End Region
#Region " FORM "

    ''' <summary>
    ''' Load does no work; layout is applied only through TopButtons or a direct OrderButtons call.
    ''' </summary>
    Private Sub teldenoEditBar_Load(sender As Object, e As EventArgs) Handles Me.Load
    End Sub
    ''' <summary>
    ''' Where buttons share a position, the one brought to the front last is the one shown. Values
    ''' without a case, such as 4 or anything above 8, leave the bar unchanged, and any exception
    ''' raised while arranging is caught and ignored.
    ''' </summary>
    Public Sub OrderButtons(ByVal iTop As Integer)
        Try
            Select Case iTop
                Case 0                              'MODULE
                    BtnNew.BringToFront()
                    BtnCopy.BringToFront()
                    ' Save starts disabled while New is enabled, so the bar opens in its browsing
                    ' state.
                    BtnSave.Enabled = False
                    BtnRename.BringToFront()
                    BtnSaveClose.BringToFront()
                    BtnNew.Enabled = True
                Case 1                              'DETAIL
                    BtnAdd.BringToFront()
                    BtnEdit.BringToFront()
                    BtnCancel.BringToFront()
                    BtnCancel.Enabled = False
                    BtnSaveClose.BringToFront()
                Case 2
                    BtnAdd.BringToFront()
                    BtnEdit.BringToFront()
                    BtnEdit.Enabled = False
                    BtnCancel.BringToFront()
                    BtnCancel.Enabled = False
                    BtnSave.BringToFront()
                    BtnSave.Enabled = False
                    ' In mode 2 the Add and Edit handlers change no states, so Save is enabled
                    ' only through New, Delete, Copy or Rename.
                    BtnSaveClose.Visible = False
                    BtnRename.Visible = False
                Case 3                              'ISSUES DETAIL
                    BtnNew.Visible = False
                    BtnCopy.Visible = False
                    BtnEdit.Enabled = False
                    BtnCancel.BringToFront()
                    BtnCancel.Enabled = False
                    BtnSave.Enabled = False
                    BtnSave.BringToFront()
                    BtnSaveClose.Visible = False
                    BtnRename.Visible = False
                ' Visible is set to True explicitly for New, Copy and Rename so that hiding left
                ' by modes such as 3 or 6 is undone.
                Case 5                              'PART NUMBERS
                    BtnNew.Visible = True
                    BtnCopy.Visible = True
                    BtnEdit.Visible = False
                    BtnCancel.Visible = False
                    BtnSave.Enabled = False
                    BtnSave.Visible = False
                    BtnSaveClose.Visible = False
                    BtnRename.Visible = True
                Case 6                              'DETAIL w Search Cancel on the Bottom
                    ' Save, Cancel and Edit take the current Left of Rename, Copy and New, which
                    ' are hidden below, so the visible buttons move into those slots; because
                    ' positions are copied from the buttons' present places, a mode that moved
                    ' them earlier changes where they land.
                    BtnSave.Left = BtnRename.Left
                    BtnCancel.Left = BtnCopy.Left
                    BtnEdit.Left = BtnNew.Left
                    BtnCancel.Visible = True
                    BtnSave.Enabled = False
                    BtnSave.Visible = True
                    BtnCancel.Enabled = False
                    BtnEdit.Visible = True
                    BtnEdit.Enabled = True
                    BtnNew.Visible = False
                    BtnCopy.Visible = False
                    BtnDelete.Visible = False
                    BtnSaveClose.Visible = False
                    BtnRename.Visible = False
                    BtnAdd.Visible = False
                    ' Shown buttons keep their distance from the left edge when the bar resizes;
                    ' the hidden ones are released from edge anchoring.
                    BtnCancel.Anchor = AnchorStyles.Left
                    BtnSave.Anchor = AnchorStyles.Left
                    BtnEdit.Anchor = AnchorStyles.Left
                    BtnNew.Anchor = AnchorStyles.None
                    BtnCopy.Anchor = AnchorStyles.None
                    BtnDelete.Anchor = AnchorStyles.None
                    BtnSaveClose.Anchor = AnchorStyles.None
                    BtnRename.Anchor = AnchorStyles.None
                    BtnAdd.Anchor = AnchorStyles.None
                Case 7
                    ' Order matters: SaveClose copies Delete's Left before Delete moves onto
                    ' Cancel's Left, so SaveClose ends in Delete's old slot, not Cancel's.
                    BtnRename.Left = BtnEdit.Left
                    BtnSaveClose.Left = BtnDelete.Left
                    BtnDelete.Left = BtnCancel.Left
                    BtnCancel.Visible = False
                    BtnSave.Visible = False
                    BtnEdit.Visible = False
                    BtnEdit.Enabled = True
                    BtnNew.Visible = False
                    BtnCopy.Visible = False
                    BtnDelete.Visible = True
                    BtnSaveClose.Visible = True
                    BtnRename.Visible = True
                    BtnAdd.Visible = True
                    ' These anchors repeat mode 6, so Delete, SaveClose, Rename and Add, visible
                    ' in this mode, get AnchorStyles.None.
                    BtnCancel.Anchor = AnchorStyles.Left
                    BtnSave.Anchor = AnchorStyles.Left
                    BtnEdit.Anchor = AnchorStyles.Left
                    BtnNew.Anchor = AnchorStyles.None
                    BtnCopy.Anchor = AnchorStyles.None
                    BtnDelete.Anchor = AnchorStyles.None
                    BtnSaveClose.Anchor = AnchorStyles.None
                    BtnRename.Anchor = AnchorStyles.None
                    BtnAdd.Anchor = AnchorStyles.None

                ' Unlike mode 0, Save's enabled state is left as it was.
                Case 8                               'Dials 
                    BtnNew.BringToFront()
                    BtnCopy.BringToFront()
                    BtnRename.BringToFront()
                    BtnSave.BringToFront()
                    BtnNew.Enabled = True
            End Select
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Shows the wait cursor while evSave handlers run and restores the browsing state before
    ''' raising the event; Save itself stays enabled.
    ''' </summary>
    Private Sub BtnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnSave.Click
        Cursor = Cursors.WaitCursor
        BtnAdd.Enabled = True
        BtnCancel.Enabled = False
        BtnCopy.Enabled = True
        BtnDelete.Enabled = True
        BtnEdit.Enabled = True
        BtnNew.Enabled = True
        BtnRename.Enabled = True
        ' In a single-line If every colon-separated statement belongs to Then, so for modes 0 and
        ' 1 SaveClose is both enabled and brought forward, and for mode 2 and above neither
        ' happens.
        If TopButtons < 2 Then BtnSaveClose.Enabled = True : BtnSaveClose.BringToFront()
        RaiseEvent evSave()
        Cursor = Cursors.Default
    End Sub
    Private Sub BtnAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnAdd.Click
        ' Modes 0, 1 and 3 enter the same editing state, leaving only Cancel and Save enabled;
        ' mode 2 and any other value change nothing, but evAdd is raised in every mode.
        Select Case TopButtons
            Case 0
                BtnAdd.Enabled = False
                BtnCancel.Enabled = True
                BtnCopy.Enabled = False
                BtnDelete.Enabled = False
                BtnEdit.Enabled = False
                BtnNew.Enabled = False
                BtnRename.Enabled = False
                BtnSave.Enabled = True
            Case 1
                BtnAdd.Enabled = False
                BtnCancel.Enabled = True
                BtnCopy.Enabled = False
                BtnDelete.Enabled = False
                BtnEdit.Enabled = False
                BtnNew.Enabled = False
                BtnRename.Enabled = False
                BtnSave.Enabled = True
            Case 2

            Case 3
                BtnAdd.Enabled = False
                BtnCancel.Enabled = True
                BtnCopy.Enabled = False
                BtnDelete.Enabled = False
                BtnEdit.Enabled = False
                BtnNew.Enabled = False
                BtnRename.Enabled = False
                BtnSave.Enabled = True
        End Select
        RaiseEvent evAdd()
    End Sub
    ''' <summary>
    ''' Modes 0, 1 and 3 match Add but also bring Save forward over whatever shares its slot; mode 6
    ''' toggles only Cancel, Edit and Save because its layout hides the rest.
    ''' </summary>
    Private Sub BtnEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnEdit.Click
        Select Case TopButtons
            Case 0
                BtnAdd.Enabled = False
                BtnCancel.Enabled = True
                BtnCopy.Enabled = False
                BtnDelete.Enabled = False
                BtnEdit.Enabled = False
                BtnNew.Enabled = False
                BtnRename.Enabled = False
                BtnSave.Enabled = True
                BtnSave.BringToFront()
            Case 1
                BtnAdd.Enabled = False
                BtnCancel.Enabled = True
                BtnCopy.Enabled = False
                BtnDelete.Enabled = False
                BtnEdit.Enabled = False
                BtnNew.Enabled = False
                BtnRename.Enabled = False
                BtnSave.Enabled = True
                BtnSave.BringToFront()
            Case 2

            Case 3
                BtnAdd.Enabled = False
                BtnCancel.Enabled = True
                BtnCopy.Enabled = False
                BtnDelete.Enabled = False
                BtnEdit.Enabled = False
                BtnNew.Enabled = False
                BtnRename.Enabled = False
                BtnSave.Enabled = True
                BtnSave.BringToFront()
            Case 6
                BtnCancel.Enabled = True
                BtnEdit.Enabled = False
                BtnSave.Enabled = True
        End Select
        RaiseEvent evEdit()
    End Sub
    ''' <summary>
    ''' Unlike Save, this shows no wait cursor and leaves Save's enabled state as the earlier click
    ''' set it.
    ''' </summary>
    Private Sub BtnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnCancel.Click
        BtnAdd.Enabled = True
        BtnCancel.Enabled = False
        BtnCopy.Enabled = True
        BtnDelete.Enabled = True
        BtnEdit.Enabled = True
        BtnNew.Enabled = True
        BtnRename.Enabled = True
        RaiseEvent evCancel()
    End Sub
    Private Sub BtnNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnNew.Click
        ' For modes 0 through 4 this enters the editing state and brings Save forward. For 5 and
        ' above only the event is raised: with TopButtons = 5, New stays enabled and each click
        ' raises evNew again.
        If Me.TopButtons < 5 Then BtnNew.Enabled = False : BtnAdd.Enabled = False : BtnCancel.Enabled = True : BtnCopy.Enabled = False : BtnDelete.Enabled = False : _
            BtnEdit.Enabled = False : BtnRename.Enabled = False : BtnSave.Enabled = True : BtnSave.BringToFront()
        RaiseEvent evNew()
    End Sub
    Private Sub BtnSaveClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnSaveClose.Click
        ' Only modes 0 and 1 enable SaveClose and bring it forward; no other button changes.
        If TopButtons < 2 Then BtnSaveClose.Enabled = True : BtnSaveClose.BringToFront()
        RaiseEvent evSaveClose()
    End Sub
    Private Sub BtnDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnDelete.Click
        ' For modes below 5 this enters the editing state, then brings Save and then Copy forward,
        ' so where they overlap Copy ends on top.
        Cursor = Cursors.WaitCursor
        If TopButtons < 5 Then BtnAdd.Enabled = False : BtnCancel.Enabled = True : BtnCopy.Enabled = False : BtnDelete.Enabled = False : BtnEdit.Enabled = False : BtnNew.Enabled = False : BtnRename.Enabled = False : BtnSave.Enabled = True : BtnSave.BringToFront() : BtnCopy.BringToFront()
        RaiseEvent evDelete()
        Cursor = Cursors.Default
    End Sub
    Private Sub BtnCopy_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnCopy.Click
        Cursor = Cursors.WaitCursor
        If TopButtons < 5 Then
            ' Copy is brought forward before Save, so Save ends on top of Copy, the reverse of
            ' Delete's order.
            If TopButtons < 5 Then BtnAdd.Enabled = False : BtnCancel.Enabled = True : BtnCopy.Enabled = False : BtnDelete.Enabled = False : BtnEdit.Enabled = False : BtnNew.Enabled = False : BtnRename.Enabled = False : BtnSave.Enabled = True : BtnCopy.BringToFront() : BtnSave.BringToFront()
        End If
        RaiseEvent evCopy()
        Cursor = Cursors.Default
    End Sub
    Private Sub BtnRename_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnRename.Click
        ' Modes below 5 enter the editing state with Save forward and no wait cursor; from mode 5
        ' up, including 5 where Rename is shown, only evRename is raised.
        If TopButtons < 5 Then BtnAdd.Enabled = False : BtnCancel.Enabled = True : BtnCopy.Enabled = False : BtnDelete.Enabled = False : BtnEdit.Enabled = False : BtnNew.Enabled = False : BtnRename.Enabled = False : BtnSave.Enabled = True : BtnSave.BringToFront()
        RaiseEvent evRename()
    End Sub

#End Region

End Class
