' Stand-in for Excel as the host of the suite's COM add-ins: it does Excel's part and no more. It makes
' the stand-in Excel.Application, opens a workbook, loads the add-ins registered for Excel (or the one
' named), and calls them as Excel does: IDTExtensibility2 (039's interface, found on the add-in's class),
' the ribbon (GetCustomUI, onLoad, a control's getEnabled and onAction for each --click) or a CommandBar
' button's Click, and at the end OnBeginShutdown and OnDisconnection.
'
'   ExcelHost.exe [--open FILE] [--addin PROGID]... [--click ID]...
'
' Add-in classes are looked for, by their ProgId attribute, in the assemblies of this folder and of the
' folders listed in EXCEL_ADDINS_PATH (separated by the path separator).
Imports System.IO
Imports System.Reflection
Imports Microsoft.Win32
Imports Excel = Microsoft.Office.Interop.Excel

Public Module Host
    Private Const AddinsKey As String = "Software\Microsoft\Office\Excel\Addins"
    Private Const ext_cm_Startup As Integer = 1
    Private Const ext_dm_HostShutdown As Integer = 0

    <STAThread>
    Public Function Main(args As String()) As Integer
        Dim openFile As String = Nothing
        Dim progIds As New List(Of String), clicks As New List(Of String)
        Dim i = 0
        While i < args.Length
            Dim value = If(i + 1 < args.Length, args(i + 1), Nothing)
            Select Case args(i).ToLowerInvariant()
                Case "--open" : openFile = value : i += 1
                Case "--addin" : progIds.Add(value) : i += 1
                Case "--click" : clicks.Add(value) : i += 1
                Case Else
                    Console.Error.WriteLine("usage: ExcelHost [--open FILE] [--addin PROGID]... [--click ID]...")
                    Return 2
            End Select
            i += 1
        End While

        System.Windows.Forms.Application.EnableVisualStyles()
        Dim app As New Excel.Application With {.Visible = True, .UserControl = True}
        If openFile IsNot Nothing Then app.Workbooks.Open(Path.GetFullPath(openFile)) Else app.Workbooks.Add()
        If progIds.Count = 0 Then progIds = RegisteredAddins()
        If progIds.Count = 0 Then Console.Error.WriteLine("No add-in is registered for Excel (LoadBehavior 3 under " & AddinsKey & ").")

        Dim loaded As New List(Of LoadedAddin)
        For Each id In progIds
            Dim a = LoadAddin(app, id)
            If a IsNot Nothing Then loaded.Add(a)
        Next
        Dim failed = 0
        For Each id In clicks
            If Not Click(app, loaded, id) Then failed += 1
            ' Messages are pumped only here, after each click, unlike Excel, whose message loop
            ' runs the whole time; anything an add-in posts or times while loading waits for the
            ' first click, and is never handled if there is none.
            PumpWhileFormsOpen()
        Next
        For Each a In loaded
            a.Call("OnBeginShutdown")
        Next
        For Each a In loaded
            a.Call("OnDisconnection", ext_dm_HostShutdown)
        Next
        app.Quit()
        Console.WriteLine("Excel host: " & loaded.Count & " add-in(s) loaded, " & clicks.Count & " click(s), " & failed & " failed.")
        For Each r In app.Requests
            Console.WriteLine("  asked of Excel: " & r)
        Next
        Return If(failed = 0 AndAlso loaded.Count = progIds.Count, 0, 1)
    End Function

    ''' <summary>ProgIds under Software\Microsoft\Office\Excel\Addins (current user, then machine) with LoadBehavior 3.</summary>
    Private Function RegisteredAddins() As List(Of String)
        Dim ids As New List(Of String)
        For Each root In {Registry.CurrentUser, Registry.LocalMachine}
            Try
                Using k = root.OpenSubKey(AddinsKey)
                    If k Is Nothing Then Continue For
                    For Each name In k.GetSubKeyNames()
                        Using sub1 = k.OpenSubKey(name)
                            ' Only a LoadBehavior of exactly 3 is taken here, unlike Excel, which
                            ' also loads add-ins registered to load on demand (9) or on first
                            ' start (16).
                            If Convert.ToInt32(If(sub1.GetValue("LoadBehavior"), 0)) = 3 AndAlso Not ids.Contains(name, StringComparer.OrdinalIgnoreCase) Then ids.Add(name)
                        End Using
                    Next
                End Using
            Catch ex As Exception
                Console.Error.WriteLine("Registry " & root.Name & ": " & ex.Message)
            End Try
        Next
        Return ids
    End Function

    ''' <summary>The class whose ProgId attribute is progId, in loaded assemblies or the add-in folders.</summary>
    Private Function FindProgId(progId As String) As Type
        ' Excel finds the class of a ProgId through its COM registration; this stub ignores that
        ' registration and instead takes the first class with a matching ProgId attribute among
        ' the assemblies already loaded or found in the folders searched.
        Dim dirs As New List(Of String) From {AppDomain.CurrentDomain.BaseDirectory}
        Dim extra = Environment.GetEnvironmentVariable("EXCEL_ADDINS_PATH")
        If Not String.IsNullOrEmpty(extra) Then dirs.AddRange(extra.Split(Path.PathSeparator).Where(Function(d) d <> ""))
        Dim loadedNames = New HashSet(Of String)(AppDomain.CurrentDomain.GetAssemblies().Select(Function(a) a.GetName().Name), StringComparer.OrdinalIgnoreCase)
        For Each d In dirs.Where(AddressOf Directory.Exists)
            For Each f In Directory.GetFiles(d, "*.dll").Concat(Directory.GetFiles(d, "*.exe"))
                If loadedNames.Contains(Path.GetFileNameWithoutExtension(f)) Then Continue For
                Try
                    Dim asm = Assembly.LoadFrom(f)
                    loadedNames.Add(asm.GetName().Name)
                Catch ex As Exception
                End Try
            Next
        Next
        For Each asm In AppDomain.CurrentDomain.GetAssemblies()
            Dim types As Type()
            Try
                types = asm.GetTypes()
            Catch ex As ReflectionTypeLoadException
                types = ex.Types.Where(Function(t) t IsNot Nothing).ToArray()
            Catch ex As Exception
                Continue For
            End Try
            For Each t In types
                Dim p = t.GetCustomAttribute(Of Runtime.InteropServices.ProgIdAttribute)(False)
                If p IsNot Nothing AndAlso String.Equals(p.Value, progId, StringComparison.OrdinalIgnoreCase) Then Return t
            Next
        Next
        Return Nothing
    End Function

    Private Function LoadAddin(app As Excel.Application, progId As String) As LoadedAddin
        Dim t = FindProgId(progId)
        If t Is Nothing Then
            Console.Error.WriteLine("Add-in " & progId & ": no class with this ProgId was found.")
            Return Nothing
        End If
        Try
            Dim a As New LoadedAddin(progId, Activator.CreateInstance(t))
            Dim entry = app.COMAddIns.Register(progId, a.Instance)
            a.Call("OnConnection", app, ext_cm_Startup, entry)
            a.Call("OnAddInsUpdate")
            ' In Excel, OnStartupComplete comes only after every add-in loaded at startup has been
            ' connected; in this stub each add-in gets it before the next one's OnConnection.
            a.Call("OnStartupComplete")
            Dim ribbon = TryCast(a.Instance, IRibbonExtensibility)
            If ribbon IsNot Nothing Then
                Dim xml = ribbon.GetCustomUI("Microsoft.Excel.Workbook")
                If Not String.IsNullOrEmpty(xml) Then
                    a.Ribbon = XDocument.Parse(xml)
                    Dim onLoad = a.Ribbon.Root.Attribute("onLoad")
                    If onLoad IsNot Nothing Then a.Callback(onLoad.Value, New RibbonUI(progId))
                End If
            End If
            Console.WriteLine("Add-in " & progId & " loaded (" & t.FullName & ").")
            Return a
        Catch ex As Exception
            Console.Error.WriteLine("Add-in " & progId & " failed to load: " & Unwrap(ex).ToString())
            Return Nothing
        End Try
    End Function

    ''' <summary>What Excel does when the user clicks the ribbon control with this id (or, failing that, the
    ''' CommandBar button with this tag or caption).</summary>
    Private Function Click(app As Excel.Application, addins As List(Of LoadedAddin), id As String) As Boolean
        Try
            For Each a In addins.Where(Function(x) x.Ribbon IsNot Nothing)
                Dim el = a.Ribbon.Descendants().FirstOrDefault(Function(e) CStr(e.Attribute("id")) = id)
                If el Is Nothing Then Continue For
                Dim control As New RibbonControl(id, CStr(el.Attribute("tag")), app.ActiveWindow)
                Dim getEnabled = CStr(el.Attribute("getEnabled"))
                If getEnabled IsNot Nothing AndAlso Not CBool(a.Callback(getEnabled, control)) Then
                    Console.Error.WriteLine("Click " & id & ": the control is disabled.")
                    Return False
                End If
                Dim onAction = CStr(el.Attribute("onAction"))
                If onAction Is Nothing Then
                    Console.Error.WriteLine("Click " & id & ": the control has no onAction.")
                    Return False
                End If
                a.Callback(onAction, control)
                Console.WriteLine("Click " & id & " -> " & a.ProgId & "." & onAction)
                Return True
            Next
            Dim buttons = app.CommandBars.FindControls(Tag:=id)
            If buttons.Count = 0 Then
                For Each bar As CommandBar In app.CommandBars
                    buttons.AddRange(AllControls(bar.Controls).Where(Function(c) String.Equals(c.Caption.Replace("&", ""), id, StringComparison.OrdinalIgnoreCase)))
                Next
            End If
            If buttons.Count > 0 Then
                buttons(0).Execute()
                Console.WriteLine("Click " & id & " -> command bar button " & buttons(0).Caption)
                Return True
            End If
            Console.Error.WriteLine("Click " & id & ": no ribbon control or command bar button has this id, tag or caption.")
        Catch ex As Exception
            Console.Error.WriteLine("Click " & id & " failed: " & Unwrap(ex).ToString())
        End Try
        Return False
    End Function

    Private Function AllControls(ctrls As CommandBarControls) As IEnumerable(Of CommandBarControl)
        Dim list As New List(Of CommandBarControl)
        For Each c As CommandBarControl In ctrls
            list.Add(c)
            Dim p = TryCast(c, CommandBarPopup)
            If p IsNot Nothing Then list.AddRange(AllControls(p.Controls))
        Next
        Return list
    End Function

    ''' <summary>Excel keeps running its message loop while an add-in's modeless form is open.</summary>
    Private Sub PumpWhileFormsOpen()
        While System.Windows.Forms.Application.OpenForms.Count > 0
            System.Windows.Forms.Application.DoEvents()
            Threading.Thread.Sleep(20)
        End While
    End Sub

    Friend Function Unwrap(ex As Exception) As Exception
        While TypeOf ex Is TargetInvocationException AndAlso ex.InnerException IsNot Nothing
            ex = ex.InnerException
        End While
        Return ex
    End Function
End Module

''' <summary>A loaded add-in: calls through its IDTExtensibility2 interface and its ribbon callbacks.</summary>
Friend Class LoadedAddin
    Public ReadOnly ProgId As String
    Public ReadOnly Instance As Object
    Public Ribbon As XDocument
    Private ReadOnly extensibility As Type

    Public Sub New(progId As String, instance As Object)
        Me.ProgId = progId : Me.Instance = instance
        extensibility = instance.GetType().GetInterfaces().FirstOrDefault(Function(i) i.Name = "IDTExtensibility2")
        If extensibility Is Nothing Then Throw New InvalidOperationException(progId & " does not implement IDTExtensibility2")
    End Sub

    ''' <summary>Calls an IDTExtensibility2 method: the given arguments, then an empty "custom" array.</summary>
    Public Sub [Call](name As String, ParamArray args As Object())
        Dim m = extensibility.GetMethod(name)
        Dim ps = m.GetParameters()
        Dim values(ps.Length - 1) As Object
        For i = 0 To ps.Length - 1
            Dim pt = If(ps(i).ParameterType.IsByRef, ps(i).ParameterType.GetElementType(), ps(i).ParameterType)
            If i < args.Length Then
                values(i) = If(pt.IsEnum, [Enum].ToObject(pt, args(i)), args(i))
            ElseIf pt.IsArray Then
                values(i) = Array.CreateInstance(pt.GetElementType(), 0)
            ElseIf pt Is GetType(Array) Then
                values(i) = New Object() {}
            End If
        Next
        Try
            m.Invoke(Instance, values)
        Catch ex As TargetInvocationException
            Throw Host.Unwrap(ex)
        End Try
    End Sub

    ''' <summary>Calls a ribbon callback by name, with the control and, for toggle buttons, pressed = True.</summary>
    Public Function Callback(name As String, arg As Object) As Object
        ' Non-public methods are found too, unlike Excel, which reaches a callback through the
        ' add-in's COM dispatch interface and so only sees public ones.
        Dim m = Instance.GetType().GetMethods(BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.Instance).
            FirstOrDefault(Function(x) String.Equals(x.Name, name, StringComparison.OrdinalIgnoreCase) AndAlso x.GetParameters().Length >= 1)
        If m Is Nothing Then Throw New MissingMethodException(ProgId & " has no callback " & name)
        Dim values(m.GetParameters().Length - 1) As Object
        values(0) = arg
        For i = 1 To values.Length - 1
            values(i) = True
        Next
        Try
            Return m.Invoke(Instance, values)
        Catch ex As TargetInvocationException
            Throw Host.Unwrap(ex)
        End Try
    End Function
End Class

Friend Class RibbonControl
    Implements IRibbonControl
    Public Sub New(id As String, tag As String, context As Object)
        Me.Id = id : Me.Tag = If(tag, "") : Me.Context = context
    End Sub
    Public ReadOnly Property Id As String Implements IRibbonControl.Id
    Public ReadOnly Property Tag As String Implements IRibbonControl.Tag
    Public ReadOnly Property Context As Object Implements IRibbonControl.Context
End Class

''' <summary>The loaded ribbon: there is no ribbon drawn, so invalidation and tab changes are only told.</summary>
Friend Class RibbonUI
    Implements IRibbonUI
    Private ReadOnly progId As String
    Public Sub New(progId As String)
        Me.progId = progId
    End Sub
    Public Sub Invalidate() Implements IRibbonUI.Invalidate
        Console.WriteLine("Ribbon of " & progId & " invalidated.")
    End Sub
    Public Sub InvalidateControl(ControlID As String) Implements IRibbonUI.InvalidateControl
        Console.WriteLine("Ribbon control " & ControlID & " invalidated.")
    End Sub
    Public Sub ActivateTab(ControlID As String) Implements IRibbonUI.ActivateTab
        Console.WriteLine("Ribbon tab " & ControlID & " activated.")
    End Sub
    Public Sub ActivateTabQ(ControlID As String, [Namespace] As String) Implements IRibbonUI.ActivateTabQ
        Console.WriteLine("Ribbon tab " & ControlID & " (" & [Namespace] & ") activated.")
    End Sub
End Class
