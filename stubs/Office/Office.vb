' Stand-in for Microsoft Office's "Office" interop assembly (Microsoft.Office.Core): the ribbon
' interfaces, the CommandBar family and the document properties that the add-ins call. There is no
' Office here; the command bars live in memory, and the Excel host raises a button's Click through
' Execute, as Office does when a user clicks it.
<Assembly: Runtime.CompilerServices.InternalsVisibleTo("Microsoft.Office.Interop.Excel")>

Namespace Microsoft.Office.Core

    Public Enum MsoControlType
        msoControlCustom = 0
        msoControlButton = 1
        msoControlEdit = 2
        msoControlDropdown = 3
        msoControlComboBox = 4
        msoControlPopup = 10
    End Enum

    Public Enum MsoButtonStyle
        msoButtonAutomatic = 0
        msoButtonIcon = 1
        msoButtonCaption = 2
        msoButtonIconAndCaption = 3
    End Enum

    Public Enum MsoBarPosition
        msoBarLeft = 0
        msoBarTop = 1
        msoBarRight = 2
        msoBarBottom = 3
        msoBarFloating = 4
        msoBarPopup = 5
        msoBarMenuBar = 6
    End Enum

    Public Enum MsoTriState
        msoTrue = -1
        msoFalse = 0
        msoCTrue = 1
        msoTriStateToggle = -3
        msoTriStateMixed = -2
    End Enum

    Public Enum MsoAppLanguageID
        msoLanguageIDInstall = 1
        msoLanguageIDUI = 2
        msoLanguageIDHelp = 3
        msoLanguageIDExeMode = 4
        msoLanguageIDUIPrevious = 5
    End Enum

    Public Enum MsoLanguageID
        msoLanguageIDEnglishUS = 1033
        msoLanguageIDHebrew = 1037
    End Enum

    Public Enum MsoDocProperties
        msoPropertyTypeNumber = 1
        msoPropertyTypeBoolean = 2
        msoPropertyTypeDate = 3
        msoPropertyTypeString = 4
        msoPropertyTypeFloat = 5
    End Enum

    ''' <summary>What a ribbon callback gets for the control that the user acted on.</summary>
    Public Interface IRibbonControl
        ReadOnly Property Id As String
        ReadOnly Property Context As Object
        ReadOnly Property Tag As String
    End Interface

    ''' <summary>The loaded ribbon, handed to the customUI onLoad callback.</summary>
    Public Interface IRibbonUI
        Sub Invalidate()
        Sub InvalidateControl(ControlID As String)
        Sub ActivateTab(ControlID As String)
        Sub ActivateTabQ(ControlID As String, [Namespace] As String)
    End Interface

    ''' <summary>An add-in that gives the host its ribbon XML.</summary>
    Public Interface IRibbonExtensibility
        Function GetCustomUI(RibbonID As String) As String
    End Interface

    ''' <summary>Accessibility view of a command bar (only passed on to Win32).</summary>
    Public Interface IAccessible
    End Interface

    Public Class LanguageSettings
        Private ReadOnly ids As New Dictionary(Of MsoAppLanguageID, Integer)
        Public Sub New(uiLanguage As Integer)
            ids(MsoAppLanguageID.msoLanguageIDUI) = uiLanguage
            ids(MsoAppLanguageID.msoLanguageIDInstall) = uiLanguage
            ids(MsoAppLanguageID.msoLanguageIDHelp) = uiLanguage
        End Sub
        Public ReadOnly Property LanguageID(Id As MsoAppLanguageID) As Integer
            Get
                Dim v As Integer
                If ids.TryGetValue(Id, v) Then Return v
                Return MsoLanguageID.msoLanguageIDEnglishUS
            End Get
        End Property
    End Class

    Public Class DocumentProperty
        Public Sub New(name As String, type As MsoDocProperties, value As Object)
            Me.Name = name : Me.Type = type : Me.Value = value
        End Sub
        Public Property Name As String
        Public Property Value As Object
        Public Property Type As MsoDocProperties
        Public Property LinkToContent As Boolean
        Public Sub Delete()
            If Parent IsNot Nothing Then Parent.Remove(Me)
        End Sub
        Friend Parent As DocumentProperties
    End Class

    ''' <summary>A workbook's custom document properties (1-based, looked up by name too).</summary>
    Public Class DocumentProperties
        Implements IEnumerable
        Private ReadOnly items As New List(Of DocumentProperty)

        Public ReadOnly Property Count As Integer
            Get
                Return items.Count
            End Get
        End Property

        ''' <summary>By 1-based number or by name (ignoring case); setting by name writes the Value.</summary>
        Default Public Property Item(Index As Object) As Object
            Get
                Return Find(Index)
            End Get
            Set(value As Object)
                Dim p = Find(Index)
                If TypeOf value Is DocumentProperty Then value = DirectCast(value, DocumentProperty).Value
                p.Value = value
            End Set
        End Property

        Private Function Find(Index As Object) As DocumentProperty
            If TypeOf Index Is String Then
                For Each p In items
                    If String.Equals(p.Name, CStr(Index), StringComparison.OrdinalIgnoreCase) Then Return p
                Next
                Throw New ArgumentException("No document property named " & CStr(Index))
            End If
            ' A number outside 1 to Count raises ArgumentOutOfRangeException from the list here,
            ' where Office raises a COM error.
            Return items(Convert.ToInt32(Index) - 1)
        End Function

        Public Function Add(Name As String, LinkToContent As Boolean, Optional Type As Object = Nothing,
                            Optional Value As Object = Nothing, Optional LinkSource As Object = Nothing) As DocumentProperty
            ' LinkSource is ignored, and a missing Type becomes a string property here; Office
            ' needs Type and Value when LinkToContent is False and a LinkSource when it is True,
            ' and raises without them.
            Dim t = If(Type Is Nothing, MsoDocProperties.msoPropertyTypeString, CType(Convert.ToInt32(Type), MsoDocProperties))
            Dim p As New DocumentProperty(Name, t, Value) With {.LinkToContent = LinkToContent, .Parent = Me}
            items.Add(p)
            Return p
        End Function

        Friend Sub Remove(p As DocumentProperty)
            items.Remove(p)
        End Sub

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return items.ToArray().GetEnumerator()
        End Function
    End Class

    Public Delegate Sub _CommandBarButtonEvents_ClickEventHandler(Ctrl As CommandBarButton, ByRef CancelDefault As Boolean)

    Public Class CommandBarControl
        Friend Sub New(parent As CommandBar, type As MsoControlType, id As Integer)
            Me.Parent = parent : Me.Type = type : Me.Id = id
        End Sub
        Public ReadOnly Property Parent As CommandBar
        Public ReadOnly Property Type As MsoControlType
        Public ReadOnly Property Id As Integer
        Public Property Caption As String = ""
        Public Property Tag As String = ""
        Public Property TooltipText As String = ""
        Public Property DescriptionText As String = ""
        Public Property OnAction As String = ""
        Public Property Parameter As String = ""
        Public Property BeginGroup As Boolean
        Public Property Visible As Boolean = True
        Public Property Enabled As Boolean = True
        Public Property HelpFile As String = ""
        Public Property HelpContextId As Integer
        Public Property Temporary As Boolean

        ''' <summary>
        ''' The Temporary argument is ignored here: the control is simply taken out of its bar's
        ''' list.
        ''' </summary>
        Public Sub Delete(Optional Temporary As Object = Nothing)
            Parent.Controls.Remove(Me)
        End Sub

        ''' <summary>Back to the built-in state: a control added by code has none to go back to.</summary>
        Public Sub Reset()
        End Sub

        ''' <summary>What Office does when the control is clicked.</summary>
        Public Overridable Sub Execute()
        End Sub
    End Class

    Public Class CommandBarButton
        Inherits CommandBarControl
        Friend Sub New(parent As CommandBar, id As Integer)
            MyBase.New(parent, MsoControlType.msoControlButton, id)
        End Sub
        Public Property FaceId As Integer
        Public Property Style As MsoButtonStyle
        Public Property State As MsoTriState = MsoTriState.msoFalse
        ''' <summary>stdole.IPictureDisp in Office; kept as given.</summary>
        Public Property Picture As Object
        Public Property Mask As Object

        Public Event Click As _CommandBarButtonEvents_ClickEventHandler

        ''' <summary>
        ''' Only the Click event is raised here. OnAction is not run, and a CancelDefault that a
        ''' handler sets is never read; in Office a click also runs the OnAction macro.
        ''' </summary>
        Public Overrides Sub Execute()
            Dim cancel As Boolean = False
            RaiseEvent Click(Me, cancel)
        End Sub
    End Class

    Public Class CommandBarPopup
        Inherits CommandBarControl
        Friend Sub New(parent As CommandBar, id As Integer)
            MyBase.New(parent, MsoControlType.msoControlPopup, id)
            CommandBar = New CommandBar(Nothing, "", MsoBarPosition.msoBarPopup, Me)
        End Sub
        ''' <summary>The pop-up's own bar, which holds its controls.</summary>
        Public ReadOnly Property CommandBar As CommandBar
        Public ReadOnly Property Controls As CommandBarControls
            Get
                Return CommandBar.Controls
            End Get
        End Property
    End Class

    ''' <summary>What the collections of the Office and Excel stand-ins share: an item by 1-based number or by
    ''' name (case ignored; a missing one raises, as in Office), Count, and For Each over a copy.</summary>
    Public Class NamedItems(Of T)
        Implements IEnumerable
        Friend ReadOnly Items As List(Of T)
        Private ReadOnly nameOfItem As Func(Of T, String)
        Protected Sub New(nameOfItem As Func(Of T, String), Optional items As List(Of T) = Nothing)
            Me.nameOfItem = nameOfItem
            Me.Items = If(items, New List(Of T))
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return Items.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(Index As Object) As T
            Get
                If TypeOf Index Is String Then
                    For Each x In Items
                        If String.Equals(nameOfItem(x), CStr(Index), StringComparison.OrdinalIgnoreCase) Then Return x
                    Next
                    Throw New ArgumentException("Invalid procedure call or argument: no item " & CStr(Index))
                End If
                Return Items(Convert.ToInt32(Index) - 1)
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return Items.ToArray().GetEnumerator()
        End Function
    End Class

    ''' <summary>A bar's controls, by 1-based number or by caption.</summary>
    Public Class CommandBarControls
        Inherits NamedItems(Of CommandBarControl)
        Private ReadOnly owner As CommandBar
        Friend Sub New(owner As CommandBar)
            MyBase.New(Function(c) c.Caption)
            Me.owner = owner
        End Sub

        Public Function Add(Optional Type As Object = Nothing, Optional Id As Object = Nothing, Optional Parameter As Object = Nothing,
                            Optional Before As Object = Nothing, Optional Temporary As Object = Nothing) As CommandBarControl
            Dim t = If(Type Is Nothing, MsoControlType.msoControlButton, CType(Convert.ToInt32(Type), MsoControlType))
            ' An Id, 1 by default, is only stored here. A built-in control number does not copy
            ' that control's caption or action, as it does in Office.
            Dim i = If(Id Is Nothing, 1, Convert.ToInt32(Id))
            Dim c As CommandBarControl
            Select Case t
                Case MsoControlType.msoControlButton : c = New CommandBarButton(owner, i)
                Case MsoControlType.msoControlPopup : c = New CommandBarPopup(owner, i)
                Case Else : c = New CommandBarControl(owner, t, i)
            End Select
            If Parameter IsNot Nothing Then c.Parameter = CStr(Parameter)
            If Temporary IsNot Nothing Then c.Temporary = CBool(Temporary)
            Dim pos = If(Before Is Nothing, 0, Convert.ToInt32(Before))
            If pos >= 1 AndAlso pos <= items.Count Then items.Insert(pos - 1, c) Else items.Add(c)
            Return c
        End Function

        Friend Sub Remove(c As CommandBarControl)
            items.Remove(c)
        End Sub
    End Class

    Public Class CommandBar
        Implements IAccessible
        Friend Sub New(bars As CommandBars, name As String, position As MsoBarPosition, Optional popup As CommandBarPopup = Nothing)
            Me.bars = bars : Me.Name = name : Me.Position = position : Me.popup = popup
            Controls = New CommandBarControls(Me)
        End Sub
        Private ReadOnly bars As CommandBars
        Private ReadOnly popup As CommandBarPopup
        Public Property Name As String
        Public Property NameLocal As String
        Public Property Position As MsoBarPosition
        ''' <summary>MsoBarType: 2 for a pop-up bar, 1 for the worksheet menu bar, else 0.</summary>
        Public ReadOnly Property Type As Integer
            Get
                If Position = MsoBarPosition.msoBarPopup Then Return 2
                Return If(Name = "Worksheet Menu Bar", 1, 0)
            End Get
        End Property
        Public Property Visible As Boolean
        Public Property Enabled As Boolean = True
        Public ReadOnly Property Controls As CommandBarControls

        ''' <summary>The pop-up control that owns this bar, or the CommandBars collection.</summary>
        Public ReadOnly Property Parent As Object
            Get
                If popup IsNot Nothing Then Return popup.Parent
                Return bars
            End Get
        End Property

        Public Sub Delete()
            If bars IsNot Nothing Then bars.Remove(Me)
        End Sub

        ''' <summary>Back to the built-in controls: those added by code go.</summary>
        Public Sub Reset()
            Controls.Items.Clear()
        End Sub

        ''' <summary>The first control that fits every criterion given (Recursive looks into pop-ups).</summary>
        Public Function FindControl(Optional Type As Object = Nothing, Optional Id As Object = Nothing, Optional Tag As Object = Nothing,
                                    Optional Visible As Object = Nothing, Optional Recursive As Object = Nothing) As CommandBarControl
            Dim deep = Recursive IsNot Nothing AndAlso CBool(Recursive)
            Return CommandBars.Search(Controls, Type, Id, Tag, Visible, deep)
        End Function
    End Class

    ''' <summary>The application's command bars ("Worksheet Menu Bar", "Cell", ... and added ones).</summary>
    Public Class CommandBars
        Inherits NamedItems(Of CommandBar)

        Public Sub New()
            MyBase.New(Function(b) b.Name)
            ' Only these four built-in bars exist here. Asking by name for any other built-in bar
            ' that Office has, such as "Standard", raises.
            For Each n In {"Worksheet Menu Bar", "Cell", "PivotTable Context Menu", "Ribbon"}
                Items.Add(New CommandBar(Me, n, If(n = "Worksheet Menu Bar", MsoBarPosition.msoBarMenuBar, MsoBarPosition.msoBarPopup)) With {.Visible = True})
            Next
        End Sub

        Public Function Add(Optional Name As Object = Nothing, Optional Position As Object = Nothing, Optional MenuBar As Object = Nothing,
                            Optional Temporary As Object = Nothing) As CommandBar
            Dim p = If(Position Is Nothing, MsoBarPosition.msoBarFloating, CType(Convert.ToInt32(Position), MsoBarPosition))
            ' The MenuBar and Temporary arguments are ignored here. A name already in use is
            ' accepted and gives a second bar of that name, where Office raises on a duplicate
            ' name.
            Dim b As New CommandBar(Me, If(Name Is Nothing, "Custom " & (Items.Count + 1), CStr(Name)), p)
            Items.Add(b)
            Return b
        End Function

        Friend Sub Remove(b As CommandBar)
            Items.Remove(b)
        End Sub

        Public Function FindControl(Optional Type As Object = Nothing, Optional Id As Object = Nothing, Optional Tag As Object = Nothing,
                                    Optional Visible As Object = Nothing) As CommandBarControl
            For Each b In Items
                Dim c = Search(b.Controls, Type, Id, Tag, Visible, True)
                If c IsNot Nothing Then Return c
            Next
            Return Nothing
        End Function

        ''' <summary>Every control on every bar whose tag or caption is the given text.</summary>
        Public Function FindControls(Optional Type As Object = Nothing, Optional Id As Object = Nothing, Optional Tag As Object = Nothing,
                                     Optional Visible As Object = Nothing) As List(Of CommandBarControl)
            Dim found As New List(Of CommandBarControl)
            For Each b In Items
                Collect(b.Controls, Type, Id, Tag, Visible, found)
            Next
            ' No match gives an empty list here, where Office's FindControls gives Nothing.
            Return found
        End Function

        ''' <summary>Office keeps drawing the bars; nothing to do here.</summary>
        Public Sub CommitRenderingTransaction(hwnd As Integer)
        End Sub

        Private Shared Function Fits(c As CommandBarControl, Type As Object, Id As Object, Tag As Object, Visible As Object) As Boolean
            If Type IsNot Nothing AndAlso c.Type <> CType(Convert.ToInt32(Type), MsoControlType) Then Return False
            If Id IsNot Nothing AndAlso c.Id <> Convert.ToInt32(Id) Then Return False
            If Tag IsNot Nothing AndAlso Not String.Equals(c.Tag, CStr(Tag), StringComparison.Ordinal) Then Return False
            If Visible IsNot Nothing AndAlso CBool(Visible) AndAlso Not c.Visible Then Return False
            Return True
        End Function

        Friend Shared Function Search(ctrls As CommandBarControls, Type As Object, Id As Object, Tag As Object, Visible As Object, deep As Boolean) As CommandBarControl
            For Each c In ctrls.Items
                If Fits(c, Type, Id, Tag, Visible) Then Return c
            Next
            If deep Then
                For Each c In ctrls.Items
                    Dim p = TryCast(c, CommandBarPopup)
                    If p Is Nothing Then Continue For
                    Dim r = Search(p.Controls, Type, Id, Tag, Visible, True)
                    If r IsNot Nothing Then Return r
                Next
            End If
            Return Nothing
        End Function

        Private Shared Sub Collect(ctrls As CommandBarControls, Type As Object, Id As Object, Tag As Object, Visible As Object, found As List(Of CommandBarControl))
            For Each c In ctrls.Items
                If Fits(c, Type, Id, Tag, Visible) Then found.Add(c)
                Dim p = TryCast(c, CommandBarPopup)
                If p IsNot Nothing Then Collect(p.Controls, Type, Id, Tag, Visible, found)
            Next
        End Sub
    End Class

    ''' <summary>One COM add-in known to the application.</summary>
    Public Class COMAddIn
        Public Sub New(progId As String, [object] As Object)
            Me.ProgId = progId : Me.Object = [object]
        End Sub
        Public ReadOnly Property ProgId As String
        Public Property [Object] As Object
        ''' <summary>
        ''' Setting Connect only changes this flag here; in Office, setting it to False unloads the
        ''' add-in.
        ''' </summary>
        Public Property Connect As Boolean = True
        Public Property Description As String = ""
    End Class

    ''' <summary>The loaded COM add-ins, by 1-based number or by ProgId.</summary>
    Public Class COMAddIns
        Inherits NamedItems(Of COMAddIn)
        Public Sub New()
            MyBase.New(Function(a) a.ProgId)
        End Sub
        ''' <summary>Called by the host when it loads an add-in.</summary>
        Public Function Register(progId As String, [object] As Object) As COMAddIn
            Dim a As New COMAddIn(progId, [object])
            items.Add(a)
            Return a
        End Function
    End Class
End Namespace
