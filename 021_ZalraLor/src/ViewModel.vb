' Manages named "operation combinations": ordered trees of operation menu items that are stored as
' one tblOperationsMain row plus tblOperationDetails rows, read and written through an Entity
' Framework context. The constructor runs Init at once, then queues InitLists (group shells, then
' their items) and LoadCombinations on the view model's dispatcher. Selecting a combination
' rebuilds its tree from the detail rows through MakeTree and derives a command line for it.
' Routed commands, bound once at class level, open pages in a RichNavigationContainer, edit
' checked items, save through SaveNode and run combinations in a modal frmRunOperations dialog.
' Context, Combinations, CurrentCombination, Owner and OperationsOwner are the state these
' handlers share.
Imports System.Windows.Interop
Imports System.Collections.ObjectModel
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Controls.Primitives
Imports IXRERIA.Melvotix
Imports IXRERIA.Operations
Imports IXRERIA.LANG
Imports System.Threading
Imports WpfControlLibraryBaseVB
Imports IXRERIA.Logs.Msg
Imports WpfControlLibraryCSH
Imports System.Runtime.InteropServices
Imports System.Windows.Markup
Imports IXRERIA.CQQ
Imports System.ComponentModel
Imports System.IO
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.Windows.Input
Imports System.Security.Principal
Imports IXRERIA.MelvoTix.Components
Imports IXRERIA.IDX
Imports System.Text.RegularExpressions
Imports System.Data.Entity

Partial Public Class ViewModel
    Inherits DependencyObject
    Implements IDisposable

    ''' <summary>
    ''' Searched by OpenOperationCombinations for a pgOperationCombinations page to reuse, and
    ''' walked by Dispose to detach each page's DataContext.
    ''' </summary>
    Friend Property PageHistory As New List(Of Page)
    ''' <summary>
    ''' Entity context shared by every load, save and delete here. Init creates it; LoadCombinations
    ''' replaces it when the registered database name no longer appears in its connection string or
    ''' when it holds unsaved changes.
    ''' </summary>
    Friend Property Context As Entities = Nothing

    ''' <summary>
    ''' Set by CurrentCombinationItemsChanged whenever the current combination's top-level items
    ''' change, cleared after a successful SaveCombinationExecuted, and read by
    ''' OpenOperationCombinations to ask before leaving a pgNewCombination page.
    ''' </summary>
    Friend Property IsCombinationEdited As Boolean

    Dim tv As New WpfControlLibraryCSH.IXRERIA_TreeView
    ''' <summary>
    ''' True only while RunCombinationExecuted is running; its Finally block puts it back to False
    ''' even when the run throws.
    ''' </summary>
    Public Property IsRunning As Object = False

    Friend Property PopUpWindows As New List(Of Window)


#Region "Combinations"


    ''' <summary>
    ''' Sorted copy of Combinations for binding. It has no change callback; CombinationsSorted
    ''' assigns it a freshly built list each time.
    ''' </summary>
    Public Shared ReadOnly CombinationsListProperty As DependencyProperty _
        = DependencyProperty.Register("CombinationsList", GetType(List(Of OperationCombination)),
            GetType(ViewModel))

    ''' <summary>
    ''' Change callback of CurrentCombination. It sets the command line, builds the item tree only
    ''' when the new combination has none yet, and then subscribes to item changes, in that order.
    ''' </summary>
    Private Shared Sub CurrentCombinationChanged(ByVal d As System.Windows.DependencyObject, ByVal e As System.Windows.DependencyPropertyChangedEventArgs)

        Dim vm As ViewModel = Nothing
        Try
            ' Implicit conversion from DependencyObject; any other type throws here and the
            ' exception is logged by the Catch below.
            vm = d
            ' Both a missing combination and the "<New>" placeholder name get an empty command
            ' line.
            If IsNothing(vm.CurrentCombination) = False AndAlso vm.CurrentCombination.Name <> "<New>" Then

                ' For a combination "Nightly" in database "Sales" this gives: "<install
                ' path>\IXRERIA.MelvoTix.17.exe" /MI  /DB "Sales"  /RUN  "Nightly". The name and the
                ' database are quoted so spaces survive on the command line.
                vm.CommandLineString =
                    ControlChars.Quote + Path.Combine(IXRERIA.Melvotix.Registration.GetInstallPath, "IXRERIA.MelvoTix.17.exe") + ControlChars.Quote +
                    " /MI  /DB """ + Registration.SQLDBName + """  /RUN  " +
                     ControlChars.Quote + vm.CurrentCombination.Name + ControlChars.Quote

            Else
                ' An empty string here makes CopyCommandLineExecuted fail, since the clipboard
                ' rejects empty text; that exception is logged there.
                vm.CommandLineString = ""
            End If
            If IsNothing(vm.CurrentCombination) = False Then
                ' A combination that already holds items keeps them, so reselecting a combination
                ' after editing it in memory does not reload it from the database.
                If (IsNothing(vm.CurrentCombination.MenuItems) OrElse vm.CurrentCombination.MenuItems.Count = 0) Then
                    ' A fresh collection is attached first because MakeTree fills the current
                    ' combination's MenuItems in place.
                    vm.CurrentCombination.MenuItems = New ObservableCollection(Of OperationMenuItem)()
                    ' No combination is passed, so MakeTree works on CurrentCombination; the task
                    ' name comes from the new value's ToString.
                    vm.MakeTree(e.NewValue.ToString)
                End If
            End If


            ' The subscription is added after MakeTree, so filling the tree from the database does
            ' not mark the combination as edited. Each run of this callback adds one more
            ' subscription; because the handler only sets a flag, repeats change nothing further.
            If IsNothing(vm.CurrentCombination) = False AndAlso IsNothing(vm.CurrentCombination.MenuItems) = False Then
                AddHandler vm.CurrentCombination.MenuItems.CollectionChanged, AddressOf vm.CurrentCombinationItemsChanged
            End If
        Catch ex As Exception
            ' Errors are logged and swallowed; the new CurrentCombination value stays in place
            ' whatever step failed.
            Debug.Print(ex.Message)
            MsgLogBox.LogWrite(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Any add, remove, move, replace or reset on the top-level item collection marks the
    ''' combination as edited. Changes inside an item's ChildItems do not reach this handler.
    ''' </summary>
    Private Sub CurrentCombinationItemsChanged(ByVal sender As Object, ByVal e As System.Collections.Specialized.NotifyCollectionChangedEventArgs)
        Try
            IsCombinationEdited = True
        Catch ex As Exception
            Debug.Print(ex.Message)
            MsgLogBox.LogWrite(ex)
        End Try
    End Sub
    Public Property CombinationsList As List(Of OperationCombination)
        Get
            Return GetValue(CombinationsListProperty)
        End Get
        Set(ByVal value As List(Of OperationCombination))
            SetValue(CombinationsListProperty, value)
        End Set
    End Property
    ''' <summary>
    ''' The callback fires only when a different collection instance is assigned, not when items are
    ''' added or removed, which is why LoadCombinations, DeleteCombinationExecuted and
    ''' SaveCombinationExecuted call CombinationsSorted themselves.
    ''' </summary>
    Public Shared ReadOnly CombinationsProperty As DependencyProperty _
        = DependencyProperty.Register("Combinations", GetType(ObservableCollection(Of OperationCombination)),
            GetType(ViewModel), New PropertyMetadata(Nothing, AddressOf CombinationsSorted))

    ''' <summary>
    ''' Also called directly with e = Nothing; e is never read, so that is allowed.
    ''' </summary>
    Private Shared Sub CombinationsSorted(d As DependencyObject, e As DependencyPropertyChangedEventArgs)
        Try

            ' Implicit cast; d is always the ViewModel that owns the property when WPF raises the
            ' callback.
            Dim vm As ViewModel = d

            ' Orders by name with the default string comparer, e.g. "Weekly", "Daily", "Monthly"
            ' become "Daily", "Monthly", "Weekly". A new List is assigned so bindings see a
            ' changed reference. When Combinations is Nothing, OrderBy throws; the exception is
            ' logged and CombinationsList keeps its old list.
            vm.CombinationsList = vm.Combinations.OrderBy(Function(c) c.Name).ToList
        Catch ex As Exception
            Debug.Print(ex.Message)
            MsgLogBox.LogWrite(ex)
        End Try
    End Sub
    Public Property Combinations As ObservableCollection(Of OperationCombination)
        Get
            Return GetValue(CombinationsProperty)
        End Get
        Set(ByVal value As ObservableCollection(Of OperationCombination))
            SetValue(CombinationsProperty, value)
        End Set
    End Property
    ''' <summary>
    ''' PropertyMetadata built from a callback alone, so the default value is Nothing and
    ''' CurrentCombinationChanged runs on every change.
    ''' </summary>
    Public Shared ReadOnly CurrentCombinationProperty As DependencyProperty _
        = DependencyProperty.Register("CurrentCombination", GetType(OperationCombination),
            GetType(ViewModel), New PropertyMetadata(AddressOf CurrentCombinationChanged))
    Public Property CurrentCombination As OperationCombination
        Get
            Return GetValue(CurrentCombinationProperty)
        End Get
        Set(ByVal value As OperationCombination)
            SetValue(CurrentCombinationProperty, value)
        End Set
    End Property
#End Region
#Region "Groups"
    ''' <summary>
    ''' Reentrancy guard for LoadCombinations; set at its start and reset in its Finally block.
    ''' </summary>
    Private isLoadingCombinations As Object = False
    Public Shared ReadOnly CurrentOperationGroupProperty As DependencyProperty _
        = DependencyProperty.Register("CurrentOperationGroup", GetType(OperationGroup),
            GetType(ViewModel), New PropertyMetadata(Nothing, AddressOf CurrentGroupChanged))
    ''' <summary>
    ''' When the user switches to another source group, every root item and its direct children in
    ''' the previous group are unchecked, so a later RunSeparateExecuted only sees checks made in
    ''' the newly chosen group. Items deeper than the first child level keep their check state.
    ''' </summary>
    Private Shared Sub CurrentGroupChanged(d As DependencyObject, e As DependencyPropertyChangedEventArgs)
        Try
            If Not IsNothing(e.OldValue) Then
                Dim OldGroup = DirectCast(e.OldValue, OperationGroup)
                For Each OldMenuItem In OldGroup.MenuItems

                    OldMenuItem.IsChecked = False
                    For Each ChildItem In OldMenuItem.ChildItems
                        ChildItem.IsChecked = False
                    Next
                Next
            End If

        Catch ex As Exception
            Debug.Print(ex.Message)
        End Try
    End Sub
    Public Property CurrentOperationGroup As OperationGroup
        Get
            Return GetValue(CurrentOperationGroupProperty)
        End Get
        Set(ByVal value As OperationGroup)
            SetValue(CurrentOperationGroupProperty, value)
        End Set
    End Property

    ''' <summary>
    ''' Source groups offered for building combinations; FillSourceOperations creates the group
    ''' shells and FillLists and FillStopUnassignedTree add their items.
    ''' </summary>
    Public Shared ReadOnly SourceOperationsProperty As DependencyProperty _
        = DependencyProperty.Register("SourceOperations", GetType(ObservableCollection(Of OperationGroup)),
            GetType(ViewModel))
    Public Property SourceOperations As ObservableCollection(Of OperationGroup)
        Get
            Return GetValue(SourceOperationsProperty)
        End Get
        Set(ByVal value As ObservableCollection(Of OperationGroup))
            SetValue(SourceOperationsProperty, value)
        End Set
    End Property
    ''' <summary>
    ''' Defaults to an empty string, the same value CurrentCombinationChanged sets when there is no
    ''' usable combination.
    ''' </summary>
    Public Shared ReadOnly CommandLineStringProperty As DependencyProperty _
        = DependencyProperty.Register("CommandLineString", GetType(String),
            GetType(ViewModel), New PropertyMetadata(""))
    Public Property CommandLineString As String
        Get
            Return GetValue(CommandLineStringProperty)
        End Get
        Set(ByVal value As String)
            SetValue(CommandLineStringProperty, value)
        End Set
    End Property
#End Region
    ''' <summary>
    ''' The Dispatcher is the one of the thread that creates the view model, so the work queued from
    ''' the thread-pool task runs back on that thread, where these dependency properties may be set.
    ''' </summary>
    Public Sub New()

        Init()
        ' The continuation fires once BeginInvoke has queued InitLists, not once InitLists has
        ' run. LoadCombinations is queued at ContextIdle, which ranks below the Background
        ' priority used for InitLists.
        Task.Run(Sub()
                     Dispatcher.BeginInvoke(Sub() InitLists(), System.Windows.Threading.DispatcherPriority.Background)
                 End Sub).ContinueWith(Sub() Dispatcher.BeginInvoke(
                    Sub() LoadCombinations, System.Windows.Threading.DispatcherPriority.ContextIdle))

    End Sub


    ''' <summary>
    ''' Runs synchronously from the constructor. Context is assigned only at the end, after
    ''' RegisterBindings and CheckOperationMainTable, so anything reached from the earlier property
    ''' sets runs before this view model has a context of its own.
    ''' </summary>
    Friend Sub Init()
        Try
            SourceOperations = New ObservableCollection(Of OperationGroup)
            Combinations = New ObservableCollection(Of OperationCombination)
            ' Assigning a combination here fires CurrentCombinationChanged.
            CurrentCombination = New OperationCombination

            SourceOperations = New ObservableCollection(Of OperationGroup)


            ' Only the first ViewModel in the process actually registers the class bindings; later
            ' calls return at once.
            RegisterBindings()

            CheckOperationMainTable()
            ' The connection string comes from Registration using its taskMaxTimeOut setting;
            ' LoadCombinations builds its replacement contexts the same way.
            Context = New Entities(Registration.SqlConstr(Registration.TimeOut.taskMaxTimeOut))

        Catch ex As Exception
            Debug.Print(ex.Message)
            MsgLogBox.LogWrite(ex)
        End Try

    End Sub
    ''' <summary>
    ''' FillLists is posted from the continuation, after FillSourceOperations has already been
    ''' queued at the same Background priority. Same-priority dispatcher items run in the order they
    ''' were queued, so the group shells exist before FillLists looks them up by group.
    ''' </summary>
    Friend Sub InitLists()
        Try
            Task.Run(Sub() Dispatcher.BeginInvoke(Sub() FillSourceOperations(), System.Windows.Threading.DispatcherPriority.Background)).ContinueWith(
         Sub() Dispatcher.BeginInvoke(Sub() FillLists(), System.Windows.Threading.DispatcherPriority.Background))

        Catch ex As Exception
            Debug.Print(ex.Message)
            MsgLogBox.LogWrite(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Rebuilds Settings as a list of "key = value" strings for display: admin state, database,
    ''' server, work path, file date of the running executable and install version.
    ''' </summary>
    Public Sub InitSettings()
        Try
            Settings.Clear()
            ' The principal of the Windows user running the program.
            Dim principal As New WindowsPrincipal(WindowsIdentity.GetCurrent())
            ' Checks whether the current Windows user's token is in the built-in Administrators
            ' role; without elevation that role is usually absent from the token.
            If principal.IsInRole(WindowsBuiltInRole.Administrator) Then
                Settings.Add("admin = on")
            Else
                Settings.Add("admin = off")
            End If
            Settings.Add("DB = " & IXRERIA.Melvotix.Registration.SQLDBName)
            Settings.Add("Server = " & IXRERIA.Melvotix.Registration.SQLServerName)
            Settings.Add("Files = " & IXRERIA.Melvotix.Registration.WorkPath)
            ' The date is the last write time of the running process's main module, formatted as
            ' year, abbreviated month name and day.
            Settings.Add("Release Date = " & IO.File.GetLastWriteTime(Process.GetCurrentProcess().MainModule.FileName).ToString("yyyy-MMM-dd"))
            Settings.Add("Version = " & IXRERIA.Melvotix.Registration.InstallVersion)

        Catch ex As Exception
            Debug.Print(ex.Message)
            MsgLogBox.LogWrite(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Rebuilds Combinations from tblOperationsMains and tries to keep the previously selected
    ''' combination. Returns at once if a load is already in progress.
    ''' </summary>
    Friend Sub LoadCombinations()
        If isLoadingCombinations Then Exit Sub
        isLoadingCombinations = True
        Dim dp = ""
        Try
            ' Case-insensitive substring test of the registered database name against the
            ' context's connection string; when it fails or there is no context, the selection and
            ' list are dropped and a new context is created for the current database.
            If IsNothing(Context) OrElse Not Context.Database.Connection.ConnectionString.ToLower.Contains(Registration.SQLDBName.ToLower) Then
                ' Clearing the selection leaves dp empty, so the first loaded combination is
                ' selected afterwards. Setting Combinations to Nothing runs CombinationsSorted,
                ' whose failure on a missing collection is logged there.
                CurrentCombination = Nothing
                Combinations = Nothing
                Context = New Entities(Registration.SqlConstr(Registration.TimeOut.taskMaxTimeOut))
            End If

            ' Only the name is kept, because the objects are rebuilt below and the old instance
            ' will not be in the new list.
            If IsNothing(CurrentCombination) = False Then dp = CurrentCombination.Name

            If IsNothing(Combinations) Then Combinations = New ObservableCollection(Of OperationCombination)

            ' Clearing raises CollectionChanged but not the dependency-property callback, so
            ' CombinationsList stays stale until CombinationsSorted runs at the end.
            Combinations.Clear()

            ' A context holding unsaved edits is replaced, so the list below is read from the
            ' database rather than from half-edited tracked entities.
            If Context.ChangeTracker.HasChanges Then
                Context = New Entities(Registration.SqlConstr(Registration.TimeOut.taskMaxTimeOut))
            End If

            ' ToList materializes the rows before the loop. Each row yields a combination carrying
            ' only its name; its item tree is built later by MakeTree, once it is selected.
            For Each crow As tblOperationsMain In Context.tblOperationsMains.ToList
                Dim o As New OperationCombination
                ' Rows whose name starts with tempCombination hold the scratch combination written
                ' by RunSeparateExecuted and are kept out of the list.
                If crow.GlobalName.StartsWith(tempCombination) Then Continue For

                o.Name = crow.GlobalName
                Combinations.Add(o)

            Next

            If dp <> "" Then
                ' Matches by exact name. If the previous combination is gone, this yields Nothing
                ' and the fallback below picks the first entry; either assignment fires
                ' CurrentCombinationChanged, which builds the tree of the selected object.
                CurrentCombination = Combinations.Where(Function(c) c.Name = dp).FirstOrDefault
            End If
            If IsNothing(CurrentCombination) Then
                CurrentCombination = Combinations.FirstOrDefault()
            End If
            ' Called directly because adding items to an existing collection does not fire the
            ' Combinations change callback.
            CombinationsSorted(Me, Nothing)
        Catch ex As Exception
            Debug.Print(ex.Message)
            MsgLogBox.LogWrite(ex)
        Finally
            ' The guard is reset even after an exception, so a failed load does not block later
            ' loads.
            isLoadingCombinations = False
        End Try
    End Sub
    ''' <summary>
    ''' Main window. OpenMainMenuExecuted creates it as a StartRichGUI when missing, and
    ''' OpenDefinitionsExecuted casts it to that type.
    ''' </summary>
    Public Property Owner As Window
    ''' <summary>
    ''' Navigation window that hosts the combination, editor and run pages. Handlers recreate it
    ''' when it is Nothing or no longer has a presentation source.
    ''' </summary>
    Public Property OperationsOwner As RichNavigationContainer
    Private Shared Sub SettingsCollectionChanged(d As DependencyObject, e As DependencyPropertyChangedEventArgs)
        Try

        Catch ex As Exception
            Debug.Print(ex.Message)
            MsgLogBox.LogWrite(ex)
        End Try
    End Sub
#Region "SystemSettings"
    ''' <summary>
    ''' The default value in the metadata is one collection instance created once, so every
    ''' ViewModel that never assigns Settings shares that same list, and InitSettings on any of them
    ''' clears it for all.
    ''' </summary>
    Public Shared ReadOnly SettingsProperty As DependencyProperty =
        DependencyProperty.Register("Settings", GetType(ObservableCollection(Of String)), GetType(ViewModel), New PropertyMetadata(New ObservableCollection(Of String), AddressOf SettingsCollectionChanged))
    Public Property Settings As ObservableCollection(Of String)
        Get
            Return GetValue(SettingsProperty)
        End Get
        Set(ByVal value As ObservableCollection(Of String))
            SetValue(SettingsProperty, value)
        End Set
    End Property
#End Region
#Region "Control Bindings"
    ''' <summary>
    ''' Collects each CommandBinding that RegisterBindings registers; it is filled only on the
    ''' ViewModel that performed the registration.
    ''' </summary>
    Public Property Bindings() As New ObservableCollection(Of CommandBinding)

    ''' <summary>
    ''' Command to open Operations form
    ''' </summary>
    Public Property OpenOperationsCommand As New RoutedUICommand("Open Operations Form", "OpenOperationsCommand", GetType(Window))
    ''' <summary>
    ''' Command to open Definitions form
    ''' </summary>
    Public Property OpenDefinitionsCommand As New RoutedUICommand("Open Definitions Form", "OpenDefinitionsCommand", GetType(Window))
    ''' <summary>
    ''' Command to create new combination
    ''' </summary>
    Public Property NewCombinationCommand As New RoutedUICommand("New Combination", "NewCombinationCommand", GetType(Page))
    ''' <summary>
    ''' The owner type only identifies the command. Which elements handle it is decided by the class
    ''' bindings in RegisterBindings, which are registered with the first ViewModel's command
    ''' instances; WPF matches a binding to its command by instance, so commands taken from another
    ''' ViewModel find no handler there.
    ''' </summary>
    Public Property EditCombinationCommand As New RoutedUICommand("Edit Combination", "EditCombinationCommand", GetType(Page))
    Public Property OpenOperation2RunCommand As New RoutedUICommand("Open Run Operation", "OpenOperation2RunCommand", GetType(Page))
    Public Property OpenMainMenuCommand As New RoutedUICommand("Open Main Menu", "OpenMainMenuCommand", GetType(Page))

    Public Property RunCombinationCommand As New RoutedUICommand("Run Combination", "RunCombinationCommand", GetType(Page))
    Public Property CopyCommandLineCommand As New RoutedUICommand("Copy Command Line", "CopyCommandLineCommand", GetType(Page))
    Public Property SaveCombinationCommand As New RoutedUICommand("Save Combination", "SaveCombinationCommand", GetType(Page))
    Public Property DeleteCombinationCommand As New RoutedUICommand("Delete Combination", "DeleteCombinationCommand", GetType(Page))
    Public Property CopyCombinationCommand As New RoutedUICommand("Copy Combination", "CopyCombinationCommand", GetType(Page))

    Public Property RunSeparateCommand As New RoutedUICommand("Run Separate Operation", "RunSeparateCommand", GetType(Page))
    Public Property MoveSelectedUpCommand As New RoutedUICommand("Move Selected Items Up", "MoveSelectedUp", GetType(Page))
    Public Property MoveSelectedDownCommand As New RoutedUICommand("Move Selected Items Down", "MoveSelectedDown", GetType(Page))
    Public Property DeleteSelectedCommand As New RoutedUICommand("Deletet Selected Items", "DeleteSelected", GetType(Page))

    Public Property ShowDefinitionCommand As New RoutedUICommand("Show Definition", "ShowDefinitionCommand", GetType(Page))
    Public Property OpenExcelCommand As New RoutedUICommand("Open Excel", "OpenExcelCommand", GetType(Window))

#End Region
#Region "Navigation"
    ''' <summary>
    ''' Name of the scratch combination that RunSeparateExecuted deletes and rewrites before every
    ''' run. LoadCombinations hides every combination whose name starts with it.
    ''' </summary>
    Private Const tempCombination = "RunNowFromNewGUI"
    ''' <summary>
    ''' Class command bindings apply to every Window or Page in the application, and CommandManager
    ''' offers no way to remove them, so they are registered once, by the first ViewModel. Handlers
    ''' read sender.DataContext because sender is the element that handled the command.
    ''' </summary>
    Public Sub RegisterBindings()
        ' The shared flag makes this a once-per-process step; handlers bound here are methods of
        ' the ViewModel that set it.
        If BindingsRegistered Then Return
        BindingsRegistered = True


        ' Window-level bindings such as this one handle the command wherever it is raised inside
        ' any Window, including the RichNavigationContainer and the main window.
        Dim openOperationBinding As New CommandBinding(OpenOperationsCommand, AddressOf OpenOperationsExecuted)
        CommandManager.RegisterClassCommandBinding(GetType(Window), openOperationBinding)
        Bindings.Add(openOperationBinding)

        Dim openDefinitionBinding As New CommandBinding(OpenDefinitionsCommand, AddressOf OpenDefinitionsExecuted)
        CommandManager.RegisterClassCommandBinding(GetType(Window), openDefinitionBinding)
        Bindings.Add(openDefinitionBinding)

        ' Page-level bindings only fire when the command routes through a Page, so these commands
        ' need their source inside one of the hosted pages.
        Dim newCombinationBinding As New CommandBinding(NewCombinationCommand, AddressOf NewCombinationExecuted)
        CommandManager.RegisterClassCommandBinding(GetType(Page), newCombinationBinding)
        Bindings.Add(newCombinationBinding)

        ' Edit shares DeleteCombinationCanExecute with delete and copy: all three are enabled only
        ' while the sender's DataContext has a current combination.
        Dim editCombinationBinding As New CommandBinding(EditCombinationCommand, AddressOf EditCombinationExecuted, AddressOf DeleteCombinationCanExecute)
        CommandManager.RegisterClassCommandBinding(GetType(Page), editCombinationBinding)
        Bindings.Add(editCombinationBinding)

        Dim OpenMainMenuBinding As New CommandBinding(OpenMainMenuCommand, AddressOf OpenMainMenuExecuted)
        CommandManager.RegisterClassCommandBinding(GetType(Page), OpenMainMenuBinding)
        Bindings.Add(OpenMainMenuBinding)

        Dim OpenOperation2RunBinding As New CommandBinding(OpenOperation2RunCommand, AddressOf OpenOperation2RunExecuted)
        CommandManager.RegisterClassCommandBinding(GetType(Page), OpenOperation2RunBinding)
        Bindings.Add(OpenOperation2RunBinding)


        ' RunCombinationExecuted reads the view model from sender.DataContext and falls back to
        ' Me.
        Dim RunCombinationBinding As New CommandBinding(RunCombinationCommand, AddressOf RunCombinationExecuted)
        CommandManager.RegisterClassCommandBinding(GetType(Page), RunCombinationBinding)
        Bindings.Add(RunCombinationBinding)

        Dim RunSeparateBinding As New CommandBinding(RunSeparateCommand, AddressOf RunSeparateExecuted)
        CommandManager.RegisterClassCommandBinding(GetType(Page), RunSeparateBinding)
        Bindings.Add(RunSeparateBinding)

        Dim CopyCommandLineBinding As New CommandBinding(CopyCommandLineCommand, AddressOf CopyCommandLineExecuted)
        CommandManager.RegisterClassCommandBinding(GetType(Page), CopyCommandLineBinding)
        Bindings.Add(CopyCommandLineBinding)

        Dim saveCombinationBinding As New CommandBinding(SaveCombinationCommand, AddressOf SaveCombinationExecuted)
        CommandManager.RegisterClassCommandBinding(GetType(Page), saveCombinationBinding)
        Bindings.Add(saveCombinationBinding)

        ' DeleteCombinationExecuted itself works on this ViewModel's CurrentCombination and
        ' Context, not on the sender's DataContext.
        Dim removeCombinationBinding As New CommandBinding(DeleteCombinationCommand, AddressOf DeleteCombinationExecuted, AddressOf DeleteCombinationCanExecute)
        CommandManager.RegisterClassCommandBinding(GetType(Page), removeCombinationBinding)
        Bindings.Add(removeCombinationBinding)

        Dim copyCombinationBinding As New CommandBinding(CopyCombinationCommand, AddressOf CopyCombinationExecuted, AddressOf DeleteCombinationCanExecute)
        CommandManager.RegisterClassCommandBinding(GetType(Page), copyCombinationBinding)
        Bindings.Add(copyCombinationBinding)


        Dim OpenExcelBinding As New CommandBinding(OpenExcelCommand, AddressOf OpenExcelExecuted)
        CommandManager.RegisterClassCommandBinding(GetType(Window), OpenExcelBinding)
        Bindings.Add(OpenExcelBinding)


#Region "Group Operation CommandBindings"
        ' Move up, move down and delete share one CanExecute, enabled while at least one root, or
        ' a direct child of an unchecked root, in the current combination is checked.
        Dim moveSelectedUpBinding As New CommandBinding(MoveSelectedUpCommand, AddressOf MoveSelectedUpExecuted, AddressOf MoveSelectedItemsCanExecute)
        CommandManager.RegisterClassCommandBinding(GetType(Window), moveSelectedUpBinding)
        Bindings.Add(moveSelectedUpBinding)

        Dim moveSelectedDownBinding As New CommandBinding(MoveSelectedDownCommand, AddressOf MoveSelectedDownExecuted, AddressOf MoveSelectedItemsCanExecute)
        CommandManager.RegisterClassCommandBinding(GetType(Window), moveSelectedDownBinding)
        Bindings.Add(moveSelectedDownBinding)
        Dim deleteSelectedBinding As New CommandBinding(DeleteSelectedCommand, AddressOf DeleteSelectedItemsExecuted, AddressOf MoveSelectedItemsCanExecute)
        CommandManager.RegisterClassCommandBinding(GetType(Window), deleteSelectedBinding)
        Bindings.Add(deleteSelectedBinding)
#End Region
        ' Registered at Window level; its CanExecute always reports true.
        Dim showDefinitionBinding As New CommandBinding(ShowDefinitionCommand, AddressOf ShowDefinitionExecuted, AddressOf ShowDefinitionCanExecute)
        CommandManager.RegisterClassCommandBinding(GetType(Window), showDefinitionBinding)
        Bindings.Add(showDefinitionBinding)

    End Sub
    ''' <summary>
    ''' Shared across all instances, so only the first ViewModel registers class bindings.
    ''' </summary>
    Private Shared BindingsRegistered As Boolean = False
    ''' <summary>
    ''' Enables ShowDefinitionCommand unconditionally and writes the sender to debug output.
    ''' </summary>
    Private Sub ShowDefinitionCanExecute(sender As Object, e As CanExecuteRoutedEventArgs)
        Try
            Debug.Print(sender.ToString)
            e.CanExecute = True
        Catch ex As Exception
            Debug.Print(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Only writes the sender to debug output.
    ''' </summary>
    Private Sub ShowDefinitionExecuted(sender As Object, e As ExecutedRoutedEventArgs)
        Try
            Debug.Print(sender.ToString)
        Catch ex As Exception
            Debug.Print(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Opens Excel through IXRERIA.MSExcel.OpenExcel and minimizes the main window. When Owner is
    ''' Nothing, the minimize throws and the exception goes to debug output only.
    ''' </summary>
    Private Sub OpenExcelExecuted(sender As Object, e As ExecutedRoutedEventArgs)
        Dim openIXRERIA As New IXRERIA.MSExcel.OpenExcel
        Try
            openIXRERIA.OpenExcel2013()
            Owner.WindowState = WindowState.Minimized
        Catch ex As Exception
            Debug.Print(ex.Message)
        Finally
            openIXRERIA = Nothing

            ' Two collect-and-wait passes: objects whose finalizers ran in the first pass are
            ' reclaimed by the second.
            GC.Collect()
            GC.WaitForPendingFinalizers()
            GC.Collect()
            GC.WaitForPendingFinalizers()
        End Try
    End Sub

    Private Sub CheckCombinationChosen(sender As Object, e As CanExecuteRoutedEventArgs)
        Try

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Shows a new pgRunOperation bound to this view model. The container is shown only when it had
    ''' to be created here; a live existing one is navigated in place.
    ''' </summary>
    Private Sub OpenOperation2RunExecuted(sender As Object, e As ExecutedRoutedEventArgs)
        Dim isOwnerHidden = True
        Dim newPage As pgRunOperation = Nothing
        Try
            ' PresentationSource.FromVisual returns Nothing for a window with no live window
            ' source, such as one that was closed, so a closed container is replaced rather than
            ' reused.
            If IsNothing(OperationsOwner) OrElse IsNothing(PresentationSource.FromVisual(OperationsOwner)) Then
                OperationsOwner = New RichNavigationContainer()
                OperationsOwner.Owner = Owner
                isOwnerHidden = False
            End If
            newPage = New pgRunOperation
            newPage.DataContext = Me
            OperationsOwner.Navigate2(newPage)
            If isOwnerHidden = False Then OperationsOwner.Show()

        Catch ex As Exception
            Debug.Print(ex.Message)
            MsgLogBox.LogWrite(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Returns to the main menu: closes and forgets the navigation container, then makes sure a
    ''' main window exists and restores it. The two Try blocks are separate so a failure while
    ''' closing the container does not stop the main window from coming back.
    ''' </summary>
    Private Sub OpenMainMenuExecuted(sender As Object, e As ExecutedRoutedEventArgs)
        Try
            If IsNothing(OperationsOwner) = False Then
                OperationsOwner.Close()
                OperationsOwner = Nothing
            End If
        Catch ex As Exception
            Debug.Print(ex.Message)
            MsgLogBox.LogWrite(ex)
        End Try

        Try
            If IsNothing(Owner) Then
                ' A new StartRichGUI becomes Owner when none exists; it is shown before its window
                ' state is set.
                Owner = New StartRichGUI
                Owner.Show()
            End If
            Owner.WindowState = WindowState.Normal


        Catch ex As Exception
            Debug.Print(ex.Message)
            MsgLogBox.LogWrite(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Opens or brings forward the combinations page, asking first when unsaved edits would be left
    ''' behind on the editor page, then reloads the combination list and reselects the current
    ''' combination by name.
    ''' </summary>
    Friend Sub OpenOperationCombinations()
        Dim isOwnerHidden = True, CombinationName As String = ""
        Try

            Dim newPage As pgOperationCombinations
            If IsNothing(OperationsOwner) OrElse IsNothing(PresentationSource.FromVisual(OperationsOwner)) Then
                OperationsOwner = New RichNavigationContainer()
                isOwnerHidden = False
            Else

                ' The question is asked only when the combination was edited, the container shows
                ' content and that content is a pgNewCombination page. A False answer keeps the
                ' user on the editor and just brings the container to the front.
                If IsCombinationEdited AndAlso OperationsOwner.HasContent AndAlso OperationsOwner.CurrentPage.GetType = GetType(pgNewCombination) Then
                    Dim changesMade = New QuestionBox().Ask(IXRERIA.LANG.Language.ModLang.TXT("Leaving Page", Nothing), IXRERIA.LANG.Language.ModLang.TXT("Confirm to cancel changes", Nothing) + vbNewLine + CurrentCombination.Name)
                    If changesMade = False Then
                        OperationsOwner.WindowState = WindowState.Normal
                        OperationsOwner.Activate()
                        Exit Sub
                    End If
                End If
            End If
            ' The name is captured before the reload because LoadCombinations replaces every
            ' combination object.
            If IsNothing(CurrentCombination) Then
                CombinationName = ""
            Else
                CombinationName = CurrentCombination.Name
            End If

            OperationsOwner.DataContext = Me

            ' An existing pgOperationCombinations in PageHistory is reused; otherwise a new one
            ' bound to this view model is created.
            newPage = PageHistory.FirstOrDefault(Function(p) p.GetType = GetType(pgOperationCombinations))
            If IsNothing(newPage) Then
                newPage = New pgOperationCombinations With {
                .DataContext = Me}
            End If


            OperationsOwner.Navigate2(newPage)

            ' The load is queued at ContextIdle. The continuation uses Invoke on the application
            ' dispatcher, which runs at Send priority by default, higher than ContextIdle, and
            ' selects the combination whose name matches the captured one; when none matches, the
            ' selection becomes Nothing.
            Task.Run(Sub() Dispatcher.BeginInvoke(Sub() LoadCombinations, System.Windows.Threading.DispatcherPriority.ContextIdle)).ContinueWith(
                Sub() Application.Current.Dispatcher.Invoke(Sub() CurrentCombination = Combinations.FirstOrDefault(Function(cmb) cmb.Name = CombinationName)))


            ' The container is restored before and after Show, and the main window is minimized,
            ' so the combinations page ends up as the visible, active window.
            OperationsOwner.WindowState = WindowState.Normal
            If IsNothing(Owner) = False Then Owner.WindowState = WindowState.Minimized
            If isOwnerHidden = False Then OperationsOwner.Show()
            OperationsOwner.WindowState = WindowState.Normal
            OperationsOwner.Activate()
        Catch ex As Exception
            Debug.Print(ex.Message)
            MsgLogBox.LogWrite(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Asks for a new combination name and opens the editor for it. A Nothing or empty answer, for
    ''' instance from a cancelled box, does nothing.
    ''' </summary>
    Private Sub NewCombinationExecuted(sender As Object, e As ExecutedRoutedEventArgs)
        Dim isOwnerHidden = True
        Dim NewCombinationBox As QuestionBox = Nothing
        Try
            If IsNothing(OperationsOwner) OrElse IsNothing(PresentationSource.FromVisual(OperationsOwner)) Then
                OperationsOwner = New RichNavigationContainer()
                OperationsOwner.Owner = Owner

                isOwnerHidden = False
            End If

            NewCombinationBox = New QuestionBox With {
                .FlowDirection = FlowDirection.RightToLeft
            }
            ' The name is not checked against existing combinations; saving under a name that
            ' already exists replaces that combination, because SaveCombinationExecuted deletes
            ' every row with that name before writing.
            Dim combinationName = NewCombinationBox.Input(IXRERIA.LANG.Language.ModLang.TXT("New combination", Nothing), IXRERIA.LANG.Language.ModLang.TXT("Combination name", Nothing), "")
            If Not String.IsNullOrEmpty(combinationName) Then
                ' CurrentCombination is assigned before its Name is set, so
                ' CurrentCombinationChanged runs while the object still has the name it was
                ' constructed with.
                CurrentCombination = New OperationCombination
                CurrentCombination.Name = combinationName
                EditCombinationExecuted(sender, e)

            End If
        Catch ex As Exception
            Debug.Print(ex.Message)
            MsgLogBox.LogWrite(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Puts pgNewCombination into name-entry mode: editable box shown, label and edit button
    ''' hidden, and the text focused and fully selected so typing replaces it.
    ''' </summary>
    Private Sub NewCombinationLoaded(sender As Object, e As RoutedEventArgs)
        Dim tpage As pgNewCombination = Nothing

        Try
            tpage = sender
            tpage.tbName.Visibility = Visibility.Collapsed
            tpage.txtName.Visibility = Visibility.Visible
            tpage.btnEditName.Visibility = Visibility.Collapsed
            tpage.txtName.Focus()
            tpage.txtName.SelectAll()


        Catch ex As Exception
            Debug.Print(ex.Message)
            MsgLogBox.LogWrite(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Puts pgNewCombination into read-only name mode: label and edit button shown, editable box
    ''' hidden. Loaded fires each time the page enters the visual tree, so this resets the mode on
    ''' every return to the page.
    ''' </summary>
    Private Sub EditCombinationLoaded(sender As Object, e As RoutedEventArgs)
        Dim tpage As pgNewCombination = Nothing
        Try
            tpage = sender
            tpage.tbName.Visibility = Visibility.Visible
            tpage.txtName.Visibility = Visibility.Collapsed
            tpage.btnEditName.Visibility = Visibility.Visible
        Catch ex As Exception
            Debug.Print(ex.Message)
            MsgLogBox.LogWrite(ex)
        End Try

    End Sub
    ''' <summary>
    ''' Opens a new pgNewCombination bound to this view model for CurrentCombination. When the
    ''' container had to be created, both it and the main window are shown; when Owner is Nothing,
    ''' that second Show throws after the container is already visible and the exception is logged.
    ''' </summary>
    Private Sub EditCombinationExecuted(sender As Object, e As ExecutedRoutedEventArgs)
        Dim isOwnerHidden = True
        Dim newPage As pgNewCombination
        Try
            If IsNothing(OperationsOwner) OrElse IsNothing(PresentationSource.FromVisual(OperationsOwner)) Then
                OperationsOwner = New RichNavigationContainer()
                OperationsOwner.Owner = Owner
                isOwnerHidden = False
            End If
            Dim tempTree As New WpfControlLibraryCSH.IXRERIA_TreeView
            newPage = New pgNewCombination
            newPage.DataContext = Me
            ' The handler is attached before navigation so it is in place when the page first
            ' loads.
            AddHandler newPage.Loaded, AddressOf EditCombinationLoaded
            OperationsOwner.Navigate2(newPage)
            If isOwnerHidden = False Then
                OperationsOwner.Show()
                Owner.Show()
            Else
            End If
        Catch ex As Exception
            Debug.Print(ex.Message)
            MsgLogBox.LogWrite(ex)
        End Try

    End Sub

#End Region
#Region "Operation Methods"
    ''' <summary>
    ''' Saves and then runs the current combination in a modal frmRunOperations dialog, and
    ''' afterwards reopens the combinations page.
    ''' </summary>
    Private Sub RunCombinationExecuted(sender As Object, e As ExecutedRoutedEventArgs)
        Dim vm As ViewModel = Nothing
        Dim fm As IXRERIA.Operations.frmRunOperations = Nothing
        Try
            IsRunning = True
            ' Late-bound access; a sender without a DataContext member throws, and the exception
            ' is logged.
            If IsNothing(sender) = False Then vm = sender.DataContext
            If IsNothing(vm) Then vm = Me
            Dim saveToOperations2Run As Boolean = True
            ' RunTasks receives only the combination name, server and database, so the in-memory
            ' tree is written to the database first. SaveCombination2Run works on this ViewModel's
            ' current combination.
            SaveCombination2Run()
            fm = New IXRERIA.Operations.frmRunOperations
            fm.RunTasks(vm.CurrentCombination.Name, Registration.SQLServerName, Registration.SQLDBName, False)
            If IsNothing(OperationsOwner) = False Then OperationsOwner.Close()
            If IsNothing(Owner) = False Then Owner.WindowState = WindowState.Minimized

            ' TopMost and Normal state keep the dialog in view while the container is closed and
            ' the main window is minimized.
            fm.TopMost = True
            fm.WindowState = Forms.FormWindowState.Normal
            Dim reply = fm.ShowDialog
            ' The container was closed above, so OpenOperationCombinations creates a new one after
            ' the dialog returns.
            OpenOperationsExecuted(Nothing, Nothing)


            If IsNothing(fm) = False Then fm.Dispose()

        Catch ex As Exception
            Debug.Print(ex.Message)
            MsgLogBox.LogWrite(ex)
        Finally
            ' Reset in Finally so an exception during the run does not leave IsRunning set.
            IsRunning = False
        End Try
    End Sub
    ''' <summary>
    ''' Runs just the checked items of the current source group as a throwaway combination named
    ''' tempCombination: old scratch rows are deleted, a new tree is saved under that name and run
    ''' in a dialog owned by the container window.
    ''' </summary>
    Private Sub RunSeparateExecuted(sender As Object, e As ExecutedRoutedEventArgs)
        Dim newCombination As OperationCombination = Nothing
        Dim vm As ViewModel = Nothing
        Dim fm As IXRERIA.Operations.frmRunOperations = Nothing
        Try
            If IsNothing(sender) = False Then vm = sender.DataContext
            If IsNothing(vm) Then vm = Me
            With vm.Context
                ' Detail rows are removed before main rows, and the deletion is committed before
                ' new rows are built, so items from an earlier scratch run never mix with this
                ' one.
                .tblOperationDetails.RemoveRange(.tblOperationDetails.Where(Function(od) od.GlobalName = tempCombination).ToList)
                .tblOperationsMains.RemoveRange(.tblOperationsMains.Where(Function(om) om.GlobalName = tempCombination).ToList)
                .SaveChanges()
            End With

            newCombination = New OperationCombination

            newCombination.Name = tempCombination
            ' Checked children are taken only from unchecked roots; a checked root brings its
            ' whole subtree.
            Dim NotCheckedRoots = vm.CurrentOperationGroup.MenuItems.Where(Function(i) i.IsChecked = False)

            Dim CheckedChildItems As IEnumerable(Of OperationMenuItem) = NotCheckedRoots.SelectMany(Function(c) c.ChildItems.Where(Function(chi) chi.IsChecked))
            Dim CheckedRoots = vm.CurrentOperationGroup.MenuItems.Where(Function(p) p.IsChecked)

            ' Checked children come first, then checked roots, not in display order. Example:
            ' roots A (checked) and B (unchecked, child b1 checked, b2 not) give the list b1, A.
            ' The group's own item objects are added, not clones.
            Dim mi = CheckedChildItems.Concat(CheckedRoots)
            For Each om In mi.ToList
                newCombination.MenuItems.Add(om)
            Next

            ' The main row is not added to the context here; it is passed to SaveNode together
            ' with each item. RepeatTimes is assigned twice and the later 0 is the value stored.
            Dim operationsMainRow As New tblOperationsMain
            With operationsMainRow
                .RunID = -1
                .GlobalName = tempCombination
                .RepeatTimes = 1
                .RepeatType = "D"
                .RepeatTypeUnits = 1
                .RepeatTimes = 0
                .StartDateTime = Date.Now
            End With

            ' True only for the first top-level item; it is set to False after that call whatever
            ' SaveNode did with it. With no checked items, SaveNode is never called.
            Dim FirstNode As Boolean = True
            For Each item In newCombination.MenuItems
                SaveNode(item, tempCombination, operationsMainRow, FirstNode)
                FirstNode = False
            Next
            Context.SaveChanges()

            fm = New IXRERIA.Operations.frmRunOperations
            fm.RunTasks(tempCombination, Registration.SQLServerName, Registration.SQLDBName, False)
            ' NativeWindow wraps the container's window handle so the WinForms dialog can be shown
            ' modally with the WPF container as its owner.
            Dim ow As New Forms.NativeWindow
            ow.AssignHandle(New WindowInteropHelper(OperationsOwner).Handle)

            If IsNothing(Owner) = False Then Owner.WindowState = WindowState.Minimized
            If IsNothing(OperationsOwner) = False Then OperationsOwner.Visibility = Visibility.Hidden
            Dim reply = fm.ShowDialog(ow)
            ' ReleaseHandle detaches the wrapper without destroying the WPF window.
            ow.ReleaseHandle()
            fm.Dispose()
            If IsNothing(OperationsOwner) = False Then OperationsOwner.Visibility = Visibility.Visible
            If IsNothing(Owner) = False Then Owner.Visibility = Visibility.Visible

        Catch ex As Exception
            Debug.Print(ex.Message)
            MsgLogBox.LogWrite(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Copies the sender's view-model command line to the clipboard after clearing it. An empty
    ''' command line is rejected by SetText, so the clipboard stays empty and the exception is
    ''' logged.
    ''' </summary>
    Private Sub CopyCommandLineExecuted(sender As Object, e As ExecutedRoutedEventArgs)
        Dim vm As ViewModel = Nothing
        Try
            vm = sender.DataContext
            My.Computer.Clipboard.Clear()
            My.Computer.Clipboard.SetText(vm.CommandLineString)
        Catch ex As Exception
            Debug.Print(ex.Message)
            MsgLogBox.LogWrite(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Shared CanExecute for edit, delete and copy. CanExecute starts out False, so a sender
    ''' without a usable DataContext, which throws and is logged, leaves the command disabled.
    ''' </summary>
    Private Sub DeleteCombinationCanExecute(sender As Object, e As CanExecuteRoutedEventArgs)
        Dim vm As ViewModel = Nothing
        Try
            If IsNothing(sender.DataContext) Then e.CanExecute = False : Exit Sub
            vm = sender.DataContext
            e.CanExecute = Not IsNothing(vm.CurrentCombination)
        Catch ex As Exception
            Debug.Print(ex.Message)
            MsgLogBox.LogWrite(ex)
        End Try
    End Sub

    ''' <summary>
    ''' After confirmation, removes every detail row and then every main row named like the current
    ''' combination, commits, and drops the combination from the list. Any failure, including a
    ''' missing current combination, shows a critical message instead of being rethrown.
    ''' </summary>
    Private Sub DeleteCombinationExecuted(sender As Object, e As ExecutedRoutedEventArgs)

        Try
            Dim DeleteCombinationBox As New QuestionBox With {
                .FlowDirection = FlowDirection.RightToLeft
            }

            If DeleteCombinationBox.Ask(IXRERIA.LANG.Language.ModLang.TXT("Removing Combination", Nothing), IXRERIA.LANG.Language.ModLang.TXT("Confirm Deleting Current Combination", Nothing) + vbNewLine + CurrentCombination.Name) Then
                Dim oldDetailRowsToRemove = (From r In Context.tblOperationDetails Where r.GlobalName = CurrentCombination.Name).ToList()
                Context.tblOperationDetails.RemoveRange(oldDetailRowsToRemove)
                Dim oldMainRowsToRemove = (From r In Context.tblOperationsMains Where r.GlobalName = CurrentCombination.Name).ToList()
                Context.tblOperationsMains.RemoveRange(oldMainRowsToRemove)
                Context.SaveChanges()
                ' A combination that was never added to the list, such as a new unsaved one, is
                ' removed only from the database and stays selected.
                If Combinations.Contains(CurrentCombination) Then
                    Combinations.Remove(CurrentCombination)
                    ' The first remaining combination becomes current, which fires
                    ' CurrentCombinationChanged and builds its tree; with an empty list it becomes
                    ' Nothing.
                    CurrentCombination = Combinations.FirstOrDefault
                    CombinationsSorted(Me, Nothing)
                End If


            End If


        Catch ex As Exception
            MsgLogBox.MsgBox("Can't delete operation combination.", MsgBoxStyle.Critical)
        End Try
    End Sub

    ''' <summary>
    ''' True when any root is checked, or any unchecked root has a checked direct child; deeper
    ''' levels are not examined. Example: roots A (unchecked, child a1 checked) and B (unchecked)
    ''' give True. A missing current combination throws and yields False.
    ''' </summary>
    Private Sub MoveSelectedItemsCanExecute(sender As Object, e As CanExecuteRoutedEventArgs)
        Try
            e.CanExecute = CurrentCombination.MenuItems.Any(Function(mi) If(mi.IsChecked = False,
                                                                            mi.ChildItems.Any(Function(cmi) cmi.IsChecked),
                                                                            True))
        Catch ex As Exception
            e.CanExecute = False
            Debug.Print(ex.Message)
            MsgLogBox.LogWrite(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Up moves each selected item one position toward the start of its collection.
    ''' </summary>
    Private Sub MoveSelectedUpExecuted(sender As Object, e As ExecutedRoutedEventArgs)
        MoveOperationItems(True)
    End Sub

    ''' <summary>
    ''' Down moves each selected item one position toward the end of its collection.
    ''' </summary>
    Private Sub MoveSelectedDownExecuted(sender As Object, e As ExecutedRoutedEventArgs)
        MoveOperationItems(False)
    End Sub
    ''' <summary>
    ''' Move selected menuitems up or down
    ''' </summary>
    ''' <param name="isDirectionUp">Set to true for move up and False to move down</param>
    Public Sub MoveOperationItems(Optional isDirectionUp As Boolean = True)
        ' -1 for up, +1 for down, added to each item's index in its own collection.
        Dim direction As Integer
        Dim FlattenSelectedItems As List(Of OperationMenuItem)
        Dim FlattenOrederedItems As IOrderedEnumerable(Of OperationMenuItem)
        Try
            direction = If(isDirectionUp = True, -1, 1)
            FlattenSelectedItems = GetFlattenCheckedItems(CurrentCombination.MenuItems)

            If isDirectionUp Then
                ' Items are processed nearest-first in the direction of travel so a block of
                ' selected neighbours shifts as a unit. Example, moving up in A, B, C, D with B
                ' and C selected: B goes first giving B, A, C, D, then C giving B, C, A, D.
                ' Handling C first would give A, C, B, D and then B back to A, B, C, D. Child
                ' items are not in the root list, so IndexOf gives them -1 and they sort before
                ' roots going up and after them going down.
                FlattenOrederedItems = FlattenSelectedItems.OrderBy(Function(id) CurrentCombination.MenuItems.ToList.IndexOf(id))
            Else
                FlattenOrederedItems = FlattenSelectedItems.OrderByDescending(Function(id) CurrentCombination.MenuItems.ToList.IndexOf(id))
            End If


            For Each mi In FlattenOrederedItems
                'First check if ParentItem is in reordered items to move

                If IsNothing(mi.ParentItem) = False AndAlso FlattenOrederedItems.Contains(mi.ParentItem) Then
                    Continue For
                End If
                ' Items built with only ParentItem, such as import source children, fall back to
                ' the parent's ChildItems; an item with neither is skipped.
                Dim ParentCollection = mi.ParentCollection
                If IsNothing(ParentCollection) AndAlso IsNothing(mi.ParentItem) = False Then
                    ParentCollection = mi.ParentItem.ChildItems
                End If
                If IsNothing(ParentCollection) Then Continue For

                Dim oldIndex = ParentCollection.IndexOf(mi)
                'check if move is out of index
                Dim newIndex = oldIndex + direction
                ' Example: an item at index 0 moving up gets -1 and stays where it is; the same
                ' applies to the last item moving down.
                If newIndex < 0 OrElse newIndex > ParentCollection.Count - 1 Then
                    'out of range to move
                Else ' inside the range
                    ' A target at the first or last position always uses a plain
                    ' remove-and-insert, so merging is only considered for interior targets, and
                    ' only when CheckMerging accepts the pair.
                    If newIndex = 0 OrElse newIndex = ParentCollection.Count - 1 OrElse
                        Not CheckMerging(ParentCollection(newIndex), mi) Then
                        ParentCollection.RemoveAt(oldIndex)
                        ParentCollection.Insert(newIndex, mi)
                    Else ' merge childitems of to parentitems

                        MergeNodes(ParentCollection(newIndex), mi)
                    End If
                End If
            Next


        Catch ex As Exception
            Debug.Print(ex.Message)
            MsgLogBox.LogWrite(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Removes each checked root with its subtree, and checked direct children of unchecked roots;
    ''' deeper checked items stay. The loop runs over a ToList snapshot so removing from the live
    ''' collection does not break the enumeration. Root removals mark the combination as edited
    ''' through its collection handler; child removals do not.
    ''' </summary>
    Private Sub DeleteSelectedItemsExecuted(sender As Object, e As ExecutedRoutedEventArgs)
        Try
            For Each mi In CurrentCombination.MenuItems.ToList
                If mi.IsChecked Then
                    CurrentCombination.MenuItems.Remove(mi)
                Else
                    Dim subItemsToRemove = mi.ChildItems.Where(Function(i) i.IsChecked).ToList
                    For Each subItem In subItemsToRemove
                        mi.ChildItems.Remove(subItem)
                    Next

                End If
            Next
        Catch ex As Exception
            Debug.Print(ex.Message)
            MsgLogBox.LogWrite(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Clones the current combination under a name the user confirms, adds it to the list, selects
    ''' it and saves it at once.
    ''' </summary>
    Private Sub CopyCombinationExecuted(sender As Object, e As ExecutedRoutedEventArgs)
        Dim CopyCombinationBox As QuestionBox = Nothing
        Dim CombName As String = ""
        Dim newCombination As OperationCombination = Nothing
        Try

            CopyCombinationBox = New QuestionBox With {
           .FlowDirection = FlowDirection.RightToLeft
       }
            ' Rnd returns a value in [0, 1); times 99, rounded up and plus 1 gives 1 to 100.
            ' Example: Rnd = 0.5 gives 49.5, then 50, then 51, so "Nightly" yields the translated
            ' prefix, a space and "Nightly51". Without Randomize, Rnd repeats the same sequence on
            ' every program start.
            CombName = IXRERIA.LANG.Language.ModLang.TXT("Copy of", Nothing) + " " + CurrentCombination.Name + CStr(CInt(Math.Ceiling(Rnd() * 99)) + 1)
            CombName = CopyCombinationBox.Input(IXRERIA.LANG.Language.ModLang.TXT("Clone combination", Nothing), IXRERIA.LANG.Language.ModLang.TXT("Combination name", Nothing), CombName)

            ' A Nothing or empty answer, for instance from a cancelled box, creates nothing.
            If Not String.IsNullOrEmpty(CombName) Then
                newCombination = New OperationCombination

                newCombination.Name = CombName
                For Each item In CurrentCombination.MenuItems
                    ' Each top-level item is cloned and its ParentCollection pointed at the new
                    ' list, so later moves on the copy act on the copy's own collection.
                    Dim clonedChild = item.Clone
                    clonedChild.ParentCollection = newCombination.MenuItems
                    newCombination.MenuItems.Add(clonedChild)
                Next
                Combinations.Add(newCombination)
                ' The copy already has items, so the change callback skips MakeTree and only
                ' subscribes to the new collection.
                CurrentCombination = newCombination
                ' Called with Nothing, so the save falls back to this ViewModel.
                SaveCombinationExecuted(Nothing, Nothing)


            End If

        Catch ex As Exception
            Debug.Print(ex.Message)
            MsgLogBox.LogWrite(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Replaces the stored rows of the current combination with its in-memory tree, then re-sorts
    ''' the list, clears the edited flag and informs the user. Failures show a critical message and
    ''' are logged.
    ''' </summary>
    Private Sub SaveCombinationExecuted(sender As Object, e As ExecutedRoutedEventArgs)
        Dim vm As ViewModel = Nothing
        Try
            If IsNothing(sender) = False Then vm = sender.DataContext
            If IsNothing(vm) Then vm = Me

            ' Nothing, an empty name or OperationCombination.DefaultName is refused with a message
            ' and nothing is written.
            If IsNothing(vm.CurrentCombination) OrElse String.IsNullOrEmpty(vm.CurrentCombination.Name) OrElse vm.CurrentCombination.Name = OperationCombination.DefaultName Then
                IXRERIA.Logs.Msg.MsgLogBox.MsgBox(IXRERIA.LANG.Language.ModLang.TXT("No Operations choosen", Nothing))
                Exit Sub
            End If
            If Not vm.Combinations.Contains(CurrentCombination) Then
                vm.Combinations.Add(CurrentCombination)
            End If
            With vm.Context

                ' Every main row with this name is removed, together with all detail rows of that
                ' name.
                For Each oldRow In (From omr As tblOperationsMain In .tblOperationsMains Where omr.GlobalName = vm.CurrentCombination.Name).ToList

                    .tblOperationDetails.RemoveRange(From odr In .tblOperationDetails Where odr.GlobalName = vm.CurrentCombination.Name)
                    .tblOperationsMains.Remove(oldRow)


                Next
                ' The deletion is committed on its own before new rows are written, so a failure
                ' in the second SaveChanges leaves the combination with no stored rows.
                .SaveChanges()
            End With
            Dim operationsMainRow As New tblOperationsMain
            With operationsMainRow
                .RunID = -1
                .GlobalName = vm.CurrentCombination.Name
                .RepeatTimes = 1
                .RepeatType = "D"
                .RepeatTypeUnits = 1
                .RepeatTimes = 0
                .StartDateTime = Date.Now
            End With


            ' True only for the first top-level item passed to SaveNode, as in
            ' RunSeparateExecuted.
            Dim FirstNode As Boolean = True
            For Each mi In vm.CurrentCombination.MenuItems
                SaveNode(mi, vm.CurrentCombination.Name, operationsMainRow, FirstNode)
                FirstNode = False
            Next

            vm.Context.SaveChanges()
            CombinationsSorted(Me, Nothing)
            ' Cleared only after both SaveChanges calls succeed, so a failed save still triggers
            ' the leave-page question.
            IsCombinationEdited = False
            Common.Inform(IXRERIA.LANG.Language.ModLang.TXT("Save combination", Nothing), IXRERIA.LANG.Language.ModLang.TXT("Done!", Nothing))
        Catch ex As Exception

            MsgLogBox.MsgBox("Can't save combination", MsgBoxStyle.Critical, "Fatal error")
            MsgLogBox.LogWrite(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Same delete-then-write sequence as SaveCombinationExecuted but silent: an invalid
    ''' combination is skipped without a message, the list is not re-sorted, the edited flag is left
    ''' alone, and errors are only logged.
    ''' </summary>
    Private Sub SaveCombination2Run()
        Dim vm As ViewModel = Nothing
        Try
            vm = Me

            If IsNothing(vm.CurrentCombination) OrElse String.IsNullOrEmpty(vm.CurrentCombination.Name) OrElse vm.CurrentCombination.Name = OperationCombination.DefaultName Then
                Exit Sub
            End If
            If Not vm.Combinations.Contains(CurrentCombination) Then
                vm.Combinations.Add(CurrentCombination)
            End If
            With vm.Context

                For Each oldRow In (From omr As tblOperationsMain In .tblOperationsMains Where omr.GlobalName = vm.CurrentCombination.Name).ToList

                    .tblOperationDetails.RemoveRange(From odr In .tblOperationDetails Where odr.GlobalName = vm.CurrentCombination.Name)
                    .tblOperationsMains.Remove(oldRow)


                Next
                .SaveChanges()
            End With
            Dim operationsMainRow As New tblOperationsMain
            With operationsMainRow
                .RunID = -1
                .GlobalName = vm.CurrentCombination.Name
                .RepeatTimes = 1
                .RepeatType = "D"
                .RepeatTypeUnits = 1
                .RepeatTimes = 0
                .StartDateTime = Date.Now
            End With


            Dim FirstNode As Boolean = True
            For Each mi In vm.CurrentCombination.MenuItems
                SaveNode(mi, vm.CurrentCombination.Name, operationsMainRow, FirstNode)
                FirstNode = False
            Next

            vm.Context.SaveChanges()

        Catch ex As Exception
            MsgLogBox.LogWrite(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Hands each direct child of tNode to SaveNode after setting its ParentItem to tNode.
    ''' firstNode is ByRef, so a change SaveNode makes through a ByRef parameter stays visible to
    ''' the siblings that follow and to the caller.
    ''' </summary>
    Private Sub SaveChildNodes(ByVal tNode As OperationMenuItem, ByVal name As String, ByVal operationsMainRow As tblOperationsMain, ByRef firstNode As Boolean)

        Try
            'load child nodes
            If Not IsNothing(tNode.ChildItems) AndAlso tNode.ChildItems.Count > 0 Then
                For Each child In tNode.ChildItems
                    child.ParentItem = tNode
                    SaveNode(child, name, operationsMainRow, firstNode)


                Next
            End If
        Catch ex As Exception
            Debug.Print(ex.Message)
            MsgLogBox.LogWrite(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Routed entry point for OpenOperationCombinations; also called with Nothing arguments after a
    ''' run finishes.
    ''' </summary>
    Private Sub OpenOperationsExecuted(sender As Object, e As ExecutedRoutedEventArgs)
        OpenOperationCombinations()
    End Sub
    ''' <summary>
    ''' Closes the container and hands over to the main window. DirectCast throws when Owner is some
    ''' other window type, and a Nothing Owner fails on the call; both are logged.
    ''' </summary>
    Private Sub OpenDefinitionsExecuted(sender As Object, e As ExecutedRoutedEventArgs)
        Try
            If IsNothing(OperationsOwner) = False Then OperationsOwner.Close()
            DirectCast(Owner, StartRichGUI).OpenDefinitionsExecuted()
        Catch ex As Exception
            Debug.Print(ex.Message)
            MsgLogBox.LogWrite(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds a combination's item tree from the tblOperationDetails rows whose GlobalName equals
    ''' TaskName. Each row describes a path of up to four levels: the operation, then
    ''' OperationDetail1, 2 and 3.
    ''' </summary>
    Friend Sub MakeTree(TaskName As String, Optional _combination As OperationCombination = Nothing)
        Try
            ' Without an explicit combination, CurrentCombination is used; assigning a new one
            ' here fires CurrentCombinationChanged before the tree is built.
            If IsNothing(_combination) Then
                If IsNothing(CurrentCombination) Then CurrentCombination = New OperationCombination
                _combination = CurrentCombination
            End If

            If IsNothing(_combination.MenuItems) Then
                _combination.MenuItems = New ObservableCollection(Of OperationMenuItem)
            End If
            ' The collection is emptied even when no rows follow, so a missing or DefaultName task
            ' leaves an empty tree rather than stale items.
            _combination.MenuItems.Clear()

            ' If nothing is choosen get out
            If TaskName = OperationCombination.DefaultName Then Exit Sub

            ' Last node built at each level. A row reuses them while names match and replaces them
            ' when a name changes, which is how consecutive rows share parents.
            Dim omi As New OperationMenuItem
            Dim omc As New OperationMenuItem
            Dim omf As New OperationMenuItem
            Dim omb As New OperationMenuItem
            ' Holds the previous row's OperationType, so a change of type starts a new root even
            ' when the display name repeats.
            Dim previousID As RunOperationThread.TaskTypeID = 255
            Try

                ' Rows are taken in query order with no sorting, and only adjacent rows are
                ' merged, so two runs of the same root name separated by other rows yield two
                ' roots.
                For Each operation In Context.tblOperationDetails.Where(Function(o) o.GlobalName = TaskName).ToList
                    Try
                        Dim operationName As String = ""
                        Dim selectedRow As Object = Nothing
                        ' NewAcc and NewAct rows store a numeric ID in OperationName; it is
                        ' converted to Short, looked up by key and replaced by the AccX or ActX
                        ' name for display. Other types display OperationName as it is.
                        Select Case operation.OperationType
                            Case RunOperationThread.TaskTypeID.NewAcc
                                ' A non-numeric OperationName makes CShort throw; the per-row
                                ' Catch reports it and the loop moves on to the next row.
                                selectedRow = Context.tblIDXAccXes.Find(CShort(operation.OperationName))
                                If IsNothing(selectedRow) = False Then operationName = selectedRow.AccXName.ToString
                            Case RunOperationThread.TaskTypeID.NewAct
                                selectedRow = Context.tblIDXActXes.Find(CShort(operation.OperationName))
                                If IsNothing(selectedRow) = False Then operationName = selectedRow.ActXName.ToString
                            Case Else
                                operationName = operation.OperationName
                        End Select
                        ' Rows whose display name ends up empty, such as an ID with no matching
                        ' record, are dropped entirely.
                        If String.IsNullOrEmpty(operationName) Then Continue For

                        ' Example with rows (Sales, S1), (Sales, S2), (Costs, S1) of one type: the
                        ' first creates root Sales with child S1, the second keeps Sales and adds
                        ' S2, the third starts root Costs with its own S1, giving Sales{S1, S2}
                        ' and Costs{S1}.
                        If omi.Name <> operationName OrElse operation.OperationType <> previousID Then
                            omi = New OperationMenuItem()
                            With omi
                                ' Tag keeps the raw OperationName, which for NewAcc and NewAct is
                                ' the ID rather than the display name.
                                .Tag = operation.OperationName
                                .OperationType = operation.OperationType
                                .Name = operationName

                                If String.IsNullOrEmpty(operation.OperationDetail1) Then
                                End If
                            End With


                            ' The lower-level trackers are reset so the new root never reuses a
                            ' child of the previous root.
                            omi.ParentCollection = _combination.MenuItems
                            _combination.MenuItems.Add(omi)
                            omc = New OperationMenuItem()
                            omf = New OperationMenuItem()
                            omb = New OperationMenuItem()
                        End If

                        ' A detail level is added only when present and different from the last
                        ' node at that level; deeper trackers are then reset for the same reason
                        ' as above.
                        If Not String.IsNullOrEmpty(operation.OperationDetail1) AndAlso omc.Name <> operation.OperationDetail1 Then

                            omc = New OperationMenuItem()
                            With omc
                                .Tag = operation.OperationDetail1
                                .OperationType = operation.OperationType
                                .Name = operation.OperationDetail1
                                If String.IsNullOrEmpty(operation.OperationDetail2) Then
                                End If
                            End With
                            omc.ParentCollection = omi.ChildItems
                            omc.ParentItem = omi
                            omi.ChildItems.Add(omc)
                            omf = New OperationMenuItem()
                            omb = New OperationMenuItem()
                        End If
                        If Not String.IsNullOrEmpty(operation.OperationDetail2) AndAlso omf.Name <> operation.OperationDetail2 Then

                            omf = New OperationMenuItem()
                            With omf
                                .Tag = operation.OperationDetail2
                                .OperationType = operation.OperationType
                                .Name = operation.OperationDetail2
                                If String.IsNullOrEmpty(operation.OperationDetail3) Then
                                End If
                            End With
                            omf.ParentCollection = omc.ChildItems
                            omf.ParentItem = omc
                            omc.ChildItems.Add(omf)
                            omb = New OperationMenuItem()
                        End If
                        If Not String.IsNullOrEmpty(operation.OperationDetail3) AndAlso omb.Name <> operation.OperationDetail3 Then

                            omb = New OperationMenuItem()
                            With omb
                                .Tag = operation.OperationDetail3
                                .OperationType = operation.OperationType
                                .Name = operation.OperationDetail3
                            End With
                            omb.ParentCollection = omf.ChildItems
                            omb.ParentItem = omf
                            omf.ChildItems.Add(omb)
                        End If
                        previousID = operation.OperationType
                    Catch ex As Exception
                        ' A failing row is reported and skipped; the remaining rows are still
                        ' processed.
                        MsgLogBox.MsgBox(ex, False)
                    End Try
                Next
            Catch ex As Exception
                MsgLogBox.MsgBox(ex, False)
            Finally

            End Try
        Catch ex As Exception
            MsgLogBox.MsgBox(ex, False)
        Finally

        End Try
    End Sub

    ''' <summary>
    ''' Clears SourceOperations and adds empty shells for all fifteen action groups in a fixed
    ''' order, which is the order they are shown. Names are translated through ModLang.TXT;
    ''' FillLists adds the items afterwards.
    ''' </summary>
    Private Sub FillSourceOperations()
        Dim Gp As OperationGroup = Nothing
        Try
            If IsNothing(SourceOperations) Then SourceOperations = New ObservableCollection(Of OperationGroup)

            SourceOperations.Clear()
            Gp = New OperationGroup With {
            .Group = ActionGroup.ImportDataFile
        }
            With Gp
                .Name = Language.ModLang.TXT("Import Data", Nothing)
            End With
            SourceOperations.Add(Gp)


            Gp = New OperationGroup With {
            .Group = ActionGroup.Cubes
        }
            With Gp
                .Name = Language.ModLang.TXT("Cubes", Nothing)
            End With
            SourceOperations.Add(Gp)

            Gp = New OperationGroup With {
            .Group = ActionGroup.ImportIDX
        }
            With Gp
                .Name = Language.ModLang.TXT("Import Dimensions from Excel", Nothing)
            End With
            SourceOperations.Add(Gp)

            Gp = New OperationGroup With {
            .Group = ActionGroup.ExportIDX
        }
            With Gp
                .Name = Language.ModLang.TXT("Export Dimensions to Excel", Nothing)
            End With
            SourceOperations.Add(Gp)
            Gp = New OperationGroup With {
            .Group = ActionGroup.Deletes
        }
            With Gp
                .Name = Language.ModLang.TXT("Deletes", Nothing)
            End With
            SourceOperations.Add(Gp)

            Gp = New OperationGroup With {
            .Group = ActionGroup.Utilities
        }
            With Gp
                .Name = Language.ModLang.TXT("Utilities", Nothing)
            End With
            SourceOperations.Add(Gp)
            Gp = New OperationGroup With {
            .Group = ActionGroup.StopIfUnassigned
        }
            With Gp
                .Name = Language.ModLang.TXT("Stop If Unassigned", Nothing)
            End With
            SourceOperations.Add(Gp)

            Gp = New OperationGroup With {
            .Group = ActionGroup.RunCommand
        }
            With Gp
                .Name = Language.ModLang.TXT("Run Batch", Nothing)
            End With
            SourceOperations.Add(Gp)


            Gp = New OperationGroup With {
            .Group = ActionGroup.SendMail
        }
            With Gp
                .Name = Language.ModLang.TXT("Send Mail", Nothing)
            End With
            SourceOperations.Add(Gp)


            Gp = New OperationGroup With {
            .Group = ActionGroup.RefreshXls
        }
            With Gp
                .Name = Language.ModLang.TXT("Refresh Excel", Nothing)
            End With
            SourceOperations.Add(Gp)


            Gp = New OperationGroup With {
            .Group = ActionGroup.FlatPlan
        }
            With Gp
                .Name = Language.ModLang.TXT("Flat Plan", Nothing)
            End With
            SourceOperations.Add(Gp)

            Gp = New OperationGroup With {
            .Group = ActionGroup.ZipXls
        }
            With Gp
                .Name = Language.ModLang.TXT("Remove PP Feature", Nothing)
            End With
            SourceOperations.Add(Gp)


            Gp = New OperationGroup With {
            .Group = ActionGroup.TikReports
        }
            With Gp
                .Name = Language.ModLang.TXT("Tik Reports", Nothing)
            End With
            SourceOperations.Add(Gp)


            Gp = New OperationGroup With {
            .Group = ActionGroup.PDFToXls
        }
            With Gp
                .Name = Language.ModLang.TXT("Excel to PDF", Nothing)
            End With
            SourceOperations.Add(Gp)

            Gp = New OperationGroup With {
            .Group = ActionGroup.ExcelHeaders
        }
            With Gp
                .Name = Language.ModLang.TXT("TIK Headers", Nothing)
            End With
            SourceOperations.Add(Gp)

        Catch ex As Exception
            Debug.Print(ex.Message)
            MsgLogBox.LogWrite(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Fills each source group with its items from the database and fixed lists. Each group has its
    ''' own Try, so one failing table does not stop the others. Groups missing from SourceOperations
    ''' are created, and items are appended without clearing; only the TIK headers group checks for
    ''' existing entries, so running this twice without FillSourceOperations in between repeats the
    ''' others.
    ''' </summary>
    Private Sub FillLists()
        Dim gp As OperationGroup = Nothing
        Dim mi As OperationMenuItem = Nothing
        Dim cmi As OperationMenuItem = Nothing
        ' Runs first so the tables read below exist.
        FixTables()

        'ImportData
        Try
            Dim existingImportDataGroup = SourceOperations.Where(Function(g) g.Group = ActionGroup.ImportDataFile).FirstOrDefault
            If IsNothing(existingImportDataGroup) Then
                existingImportDataGroup = New OperationGroup
                With existingImportDataGroup
                    .Group = ActionGroup.ImportDataFile
                    .Name = Language.ModLang.TXT("Import Data", Nothing)
                End With
                SourceOperations.Add(existingImportDataGroup)
            End If

            With existingImportDataGroup
                If IsNothing(.MenuItems) Then .MenuItems = New ObservableCollection(Of OperationMenuItem)
                'LoadLists
                For Each gImport In Context.tblDI_Global.ToList
                    ' Inside the object initializer, .Tag and .Name refer to the item being built,
                    ' not the group of the surrounding With, so Name is set to the Tag just
                    ' assigned.
                    mi = New OperationMenuItem With {
                        .Tag = gImport.GlobalName,
                        .Name = .Tag,
                        .OperationType = RunOperationThread.TaskTypeID.Import,
                        .Group = ActionGroup.ImportDataFile
                        }

                    Dim sourcenames = Context.tblDI_SourceName.ToList
                    sourcenames = sourcenames.Where(Function(sn) sn.GlobalName = gImport.GlobalName).ToList
                    For Each sourcename In sourcenames
                        cmi = New OperationMenuItem With {
                            .Tag = sourcename.SourceName,
                            .Name = .Tag,
                            .OperationType = RunOperationThread.TaskTypeID.Import,
                            .Group = ActionGroup.ImportDataFile
                        }
                        cmi.ParentItem = mi
                        mi.ChildItems.Add(cmi)
                    Next

                    mi.ParentCollection = .MenuItems
                    .MenuItems.Add(mi)
                Next
            End With
        Catch ex As Exception
            MsgLogBox.MsgBox(ex, False)
        End Try

        'Cubes
        Try

            Dim existingCubeGroup = SourceOperations.Where(Function(g) g.Group = ActionGroup.Cubes).FirstOrDefault
            If IsNothing(existingCubeGroup) Then
                existingCubeGroup = New OperationGroup
                With existingCubeGroup
                    .Group = ActionGroup.Cubes
                    .Name = Language.ModLang.TXT("Cubes", Nothing)
                End With
                SourceOperations.Add(existingCubeGroup)
            End If

            With existingCubeGroup
                If IsNothing(.MenuItems) Then .MenuItems = New ObservableCollection(Of OperationMenuItem)

                'LoadLists
                For Each cubeName In Context.tblCrCCreateCubes.ToList

                    ' Cube names are shown translated, with the raw SetName as the lookup key,
                    ' while Tag keeps the raw SetName.
                    mi = New OperationMenuItem With {
                    .Tag = cubeName.SetName,
                    .Name = Language.ModLang.TXT(.Tag, Nothing),
                    .OperationType = RunOperationThread.TaskTypeID.CreateCube,
                    .Group = ActionGroup.Cubes
                    }

                    mi.ParentCollection = .MenuItems
                    .MenuItems.Add(mi)
                Next
            End With
        Catch ex As Exception
            MsgLogBox.MsgBox(ex, False)
        End Try

        'ExcelImport
        Try
            Dim existingImportExcelGroup = SourceOperations.Where(Function(g) g.Group = ActionGroup.ImportIDX).FirstOrDefault
            If IsNothing(existingImportExcelGroup) Then
                existingImportExcelGroup = New OperationGroup
                With existingImportExcelGroup
                    .Group = ActionGroup.ImportIDX
                    .Name = Language.ModLang.TXT("Import Dimensions from Excel", Nothing)
                End With
                SourceOperations.Add(existingImportExcelGroup)
            End If

            With existingImportExcelGroup
                If IsNothing(.MenuItems) Then .MenuItems = New ObservableCollection(Of OperationMenuItem)
            End With

            Dim existingExportExcelGroup = SourceOperations.Where(Function(g) g.Group = ActionGroup.ExportIDX).FirstOrDefault
            If IsNothing(existingExportExcelGroup) Then
                existingExportExcelGroup = New OperationGroup
                With existingExportExcelGroup
                    .Group = ActionGroup.ExportIDX
                    .Name = Language.ModLang.TXT("Export Dimensions to Excel", Nothing)
                End With
                SourceOperations.Add(existingExportExcelGroup)
            End If

            With existingExportExcelGroup
                If IsNothing(.MenuItems) Then .MenuItems = New ObservableCollection(Of OperationMenuItem)
            End With

            ' Each entry in the ExportIDX data produces two items with the same path: one in the
            ' export group and one in the import group.
            Dim csvxls = New ExportIDX()
            Dim csvxlsrow = csvxls.XmlData
            If IsNothing(csvxlsrow) = False Then
                For Each xlfile In csvxlsrow.tblImExportIDX
                    Dim xlFilePath = Trim(xlfile.FilePath)
                    ' A path whose file is missing is prefixed with "!Not found!;", and the prefix
                    ' ends up in both Tag and Name of the items.
                    If Not File.Exists(xlFilePath) Then xlFilePath = "!Not found!;" & xlFilePath
                    With existingExportExcelGroup
                        mi = New OperationMenuItem With {
                        .Tag = xlFilePath,
                        .Name = .Tag,
                        .OperationType = RunOperationThread.TaskTypeID.ExportIDX,
                        .Group = ActionGroup.ExportIDX
                        }

                        mi.ParentCollection = .MenuItems
                        .MenuItems.Add(mi)
                    End With

                    With existingImportExcelGroup
                        mi = New OperationMenuItem With {
                        .Tag = xlFilePath,
                        .Name = .Tag,
                        .OperationType = RunOperationThread.TaskTypeID.ImportIDX,
                        .Group = ActionGroup.ImportIDX
                        }

                        mi.ParentCollection = .MenuItems
                        .MenuItems.Add(mi)
                    End With
                Next
            End If
        Catch ex As Exception
            MsgLogBox.MsgBox(ex, False)
        End Try

        'Deletes
        Try

            Dim existingDeleteGroup = SourceOperations.Where(Function(g) g.Group = ActionGroup.Deletes).FirstOrDefault
            If IsNothing(existingDeleteGroup) Then
                existingDeleteGroup = New OperationGroup
                With existingDeleteGroup
                    .Group = ActionGroup.Deletes
                    .Name = Language.ModLang.TXT("Deletes", Nothing)
                End With
                SourceOperations.Add(existingDeleteGroup)
            End If

            With existingDeleteGroup
                If IsNothing(.MenuItems) Then .MenuItems = New ObservableCollection(Of OperationMenuItem)
                ' Two built-in delete items come before the user-defined delete definitions from
                ' tblDeleteDatas.
                mi = New OperationMenuItem With {
                    .Tag = "Empty Fact Table",
                    .Name = Language.ModLang.TXT(.Tag, Nothing),
                    .OperationType = RunOperationThread.TaskTypeID.EmptyDb,
                    .Group = ActionGroup.Deletes
                }

                mi.ParentCollection = .MenuItems
                .MenuItems.Add(mi)
                mi = New OperationMenuItem With {
                    .Tag = "Empty All Dimensions",
                    .Name = Language.ModLang.TXT(.Tag, Nothing),
                    .OperationType = RunOperationThread.TaskTypeID.EmptyIndexes,
                    .Group = ActionGroup.Deletes
                }

                mi.ParentCollection = .MenuItems
                .MenuItems.Add(mi)
                'LoadLists
                For Each DeleteData In Context.tblDeleteDatas.ToList
                    mi = New OperationMenuItem With {
                        .Tag = DeleteData.Name,
                        .Name = .Tag,
                        .OperationType = RunOperationThread.TaskTypeID.DeleteData,
                        .Group = ActionGroup.Deletes
                    }

                    mi.ParentCollection = .MenuItems
                    .MenuItems.Add(mi)
                Next


            End With
        Catch ex As Exception
            MsgLogBox.MsgBox(ex, False)
        End Try

        'Utilities
        Try

            Dim existingUtilsGroup = SourceOperations.Where(Function(g) g.Group = ActionGroup.Utilities).FirstOrDefault
            If IsNothing(existingUtilsGroup) Then
                existingUtilsGroup = New OperationGroup
                With existingUtilsGroup
                    .Group = ActionGroup.Utilities
                    .Name = Language.ModLang.TXT("Utilities", Nothing)
                End With
                SourceOperations.Add(existingUtilsGroup)
            End If

            With existingUtilsGroup
                If IsNothing(.MenuItems) Then .MenuItems = New ObservableCollection(Of OperationMenuItem)
                ' Fixed utility list of ten items. The first seven are shown translated; the last
                ' three show their Tag untranslated.
                mi = New OperationMenuItem With {
                    .Tag = "BackUp",
                    .Name = Language.ModLang.TXT(.Tag, Nothing),
                    .OperationType = RunOperationThread.TaskTypeID.BackUp,
                    .Group = ActionGroup.Utilities
                }

                mi.ParentCollection = .MenuItems
                .MenuItems.Add(mi)
                mi = New OperationMenuItem With {
                    .Tag = "Shrink Database",
                    .Name = Language.ModLang.TXT(.Tag, Nothing),
                    .OperationType = RunOperationThread.TaskTypeID.ShrinkDB,
                    .Group = ActionGroup.Utilities
                }

                mi.ParentCollection = .MenuItems
                .MenuItems.Add(mi)
                mi = New OperationMenuItem With {
                    .Tag = "Syncronize Data with IDX",
                    .Name = Language.ModLang.TXT(.Tag, Nothing),
                    .OperationType = RunOperationThread.TaskTypeID.SyncDatawithIDX,
                    .Group = ActionGroup.Utilities
                }

                mi.ParentCollection = .MenuItems
                .MenuItems.Add(mi)

                mi = New OperationMenuItem With {
                    .Tag = "Kill Excel",
                    .Name = Language.ModLang.TXT(.Tag, Nothing),
                    .OperationType = RunOperationThread.TaskTypeID.KillExcel,
                    .Group = ActionGroup.Utilities
                }

                mi.ParentCollection = .MenuItems
                .MenuItems.Add(mi)


                mi = New OperationMenuItem With {
                    .Tag = "Show failed to refresh",
                    .Name = Language.ModLang.TXT(.Tag, Nothing),
                    .OperationType = RunOperationThread.TaskTypeID.ReportFailed,
                    .Group = ActionGroup.Utilities
                }

                mi.ParentCollection = .MenuItems
                .MenuItems.Add(mi)
                mi = New OperationMenuItem With {
                    .Tag = "Show problematic dates",
                    .Name = Language.ModLang.TXT(.Tag, Nothing),
                    .OperationType = RunOperationThread.TaskTypeID.ReportProblematicDates,
                    .Group = ActionGroup.Utilities
                }

                mi.ParentCollection = .MenuItems
                .MenuItems.Add(mi)

                mi = New OperationMenuItem With {
                    .Tag = "Restore Excel Add-Ins",
                    .Name = Language.ModLang.TXT(.Tag, Nothing),
                    .OperationType = RunOperationThread.TaskTypeID.RestoreAddIns,
                    .Group = ActionGroup.Utilities
                }

                mi.ParentCollection = .MenuItems
                .MenuItems.Add(mi)

                mi = New OperationMenuItem With {
                    .Tag = "Disable alarm",
                    .Name = .Tag,
                    .OperationType = RunOperationThread.TaskTypeID.Silent,
                    .Group = ActionGroup.Utilities
                }

                mi.ParentCollection = .MenuItems
                .MenuItems.Add(mi)

                mi = New OperationMenuItem With {
                    .Tag = "Alarm On",
                    .Name = .Tag,
                    .OperationType = RunOperationThread.TaskTypeID.AlarmOn,
                    .Group = ActionGroup.Utilities
                }

                mi.ParentCollection = .MenuItems
                .MenuItems.Add(mi)

                mi = New OperationMenuItem With {
                    .Tag = "Recommended Alarm Settings",
                    .Name = .Tag,
                    .OperationType = RunOperationThread.TaskTypeID.RecommendedAlarmSettings,
                    .Group = ActionGroup.Utilities
                }

                mi.ParentCollection = .MenuItems
                .MenuItems.Add(mi)

            End With
        Catch ex As Exception
            MsgLogBox.MsgBox(ex, False)
        End Try

        'StopIfUnAssigned
        FillStopUnassignedTree()

        'Run Batch
        Try

            Dim existingRunBatchGroup = SourceOperations.Where(Function(g) g.Group = ActionGroup.RunCommand).FirstOrDefault
            If IsNothing(existingRunBatchGroup) Then
                existingRunBatchGroup = New OperationGroup
                With existingRunBatchGroup
                    .Group = ActionGroup.RunCommand
                    .Name = Language.ModLang.TXT("Run Batch", Nothing)
                End With
                SourceOperations.Add(existingRunBatchGroup)
            End If

            With existingRunBatchGroup

                If IsNothing(.MenuItems) Then .MenuItems = New ObservableCollection(Of OperationMenuItem)
                'LoadLists
                For Each RunBatch In Context.tblRunBatchHeaders
                    mi = New OperationMenuItem With {
                                .Tag = RunBatch.Name,
                                .Name = .Tag,
                                .OperationType = RunOperationThread.TaskTypeID.RunBatch,
                                .Group = ActionGroup.RunCommand
                            }

                    mi.ParentCollection = .MenuItems
                    .MenuItems.Add(mi)
                Next

            End With
        Catch ex As Exception
            MsgLogBox.MsgBox(ex, False)
        End Try

        'Send Mail
        Try

            Dim existingSendMailGroup = SourceOperations.Where(Function(g) g.Group = ActionGroup.SendMail).FirstOrDefault
            If IsNothing(existingSendMailGroup) Then
                existingSendMailGroup = New OperationGroup
                With existingSendMailGroup
                    .Group = ActionGroup.SendMail
                    .Name = Language.ModLang.TXT("Send Mail", Nothing)
                End With
                SourceOperations.Add(existingSendMailGroup)
            End If

            With existingSendMailGroup
                If IsNothing(.MenuItems) Then .MenuItems = New ObservableCollection(Of OperationMenuItem)
                'LoadLists
                For Each MailGroup In Context.tblMailGroups
                    mi = New OperationMenuItem With {
                    .Tag = MailGroup.GroupName,
                    .Name = .Tag,
                    .OperationType = RunOperationThread.TaskTypeID.SendMail,
                    .Group = ActionGroup.SendMail
                    }

                    mi.ParentCollection = .MenuItems
                    .MenuItems.Add(mi)
                Next
            End With
        Catch ex As Exception
            MsgLogBox.MsgBox(ex, False)
        End Try

        'RefreshExcel
        Try

            Dim existingRefreshExcelGroup = SourceOperations.Where(Function(g) g.Group = ActionGroup.RefreshXls).FirstOrDefault
            If IsNothing(existingRefreshExcelGroup) Then
                existingRefreshExcelGroup = New OperationGroup
                With existingRefreshExcelGroup
                    .Group = ActionGroup.RefreshXls
                    .Name = Language.ModLang.TXT("Refresh Excel", Nothing)
                End With
                SourceOperations.Add(existingRefreshExcelGroup)
            End If

            With existingRefreshExcelGroup
                If IsNothing(.MenuItems) Then .MenuItems = New ObservableCollection(Of OperationMenuItem)
                'LoadLists
                For Each RefreshExcel In Context.VwRefreshxlsNameLists.ToList
                    mi = New OperationMenuItem With {
                    .Tag = RefreshExcel.Name,
                    .Name = .Tag,
                    .OperationType = RunOperationThread.TaskTypeID.RefreshXls,
                    .Group = ActionGroup.RefreshXls
                    }

                    mi.ParentCollection = .MenuItems
                    .MenuItems.Add(mi)
                Next
            End With
        Catch ex As Exception
            MsgLogBox.MsgBox(ex, False)
        End Try

        'Flat PLan
        Try

            Dim existingFlatPlanGroup = SourceOperations.Where(Function(g) g.Group = ActionGroup.FlatPlan).FirstOrDefault
            If IsNothing(existingFlatPlanGroup) Then
                existingFlatPlanGroup = New OperationGroup
                With existingFlatPlanGroup
                    .Group = ActionGroup.FlatPlan
                    .Name = Language.ModLang.TXT("Flat Plan", Nothing)
                End With
                SourceOperations.Add(existingFlatPlanGroup)
            End If

            With existingFlatPlanGroup
                .Group = ActionGroup.FlatPlan
                .Name = Language.ModLang.TXT("Flat Plan", Nothing)
                If IsNothing(.MenuItems) Then .MenuItems = New ObservableCollection(Of OperationMenuItem)
                'LoadLists
                For Each FlatPlan In Context.tblRefreshPlans
                    mi = New OperationMenuItem With {
                    .Tag = FlatPlan.PageName,
                    .Name = .Tag,
                    .OperationType = RunOperationThread.TaskTypeID.FlatPlan,
                    .Group = ActionGroup.FlatPlan
                    }

                    mi.ParentCollection = .MenuItems
                    .MenuItems.Add(mi)
                Next
            End With
        Catch ex As Exception
            MsgLogBox.MsgBox(ex, False)
        End Try

        'Remove PP
        Try

            Dim existingRemovePPGroup = SourceOperations.Where(Function(g) g.Group = ActionGroup.ZipXls).FirstOrDefault
            If IsNothing(existingRemovePPGroup) Then
                existingRemovePPGroup = New OperationGroup
                With existingRemovePPGroup
                    .Group = ActionGroup.ZipXls
                    .Name = Language.ModLang.TXT("Remove PP Feature", Nothing)
                End With
                SourceOperations.Add(existingRemovePPGroup)
            End If

            With existingRemovePPGroup
                .Group = ActionGroup.ZipXls
                .Name = Language.ModLang.TXT("Remove PP Feature", Nothing)
                If IsNothing(.MenuItems) Then .MenuItems = New ObservableCollection(Of OperationMenuItem)
                'LoadLists
                For Each MailGroup In Context.tblZipXlsHeaders
                    mi = New OperationMenuItem With {
                    .Tag = MailGroup.SetName,
                    .Name = .Tag,
                    .OperationType = RunOperationThread.TaskTypeID.ZipXls,
                    .Group = ActionGroup.ZipXls
                    }

                    mi.ParentCollection = .MenuItems
                    .MenuItems.Add(mi)
                Next
            End With
        Catch ex As Exception
            MsgLogBox.MsgBox(ex, False)
        End Try

        'TikReports
        Try

            Dim existingTikReportsGroup = SourceOperations.Where(Function(g) g.Group = ActionGroup.TikReports).FirstOrDefault
            If IsNothing(existingTikReportsGroup) Then
                existingTikReportsGroup = New OperationGroup
                With existingTikReportsGroup
                    .Group = ActionGroup.TikReports
                    .Name = Language.ModLang.TXT("Tik Reports", Nothing)
                End With
                SourceOperations.Add(existingTikReportsGroup)
            End If

            With existingTikReportsGroup
                .Group = ActionGroup.TikReports
                .Name = Language.ModLang.TXT("Tik Reports", Nothing)
                If IsNothing(.MenuItems) Then .MenuItems = New ObservableCollection(Of OperationMenuItem)
                'LoadLists
                For Each TikReport In Context.tbltikReports
                    mi = New OperationMenuItem With {
                    .Tag = TikReport.WorkSheet,
                    .Name = .Tag,
                    .OperationType = RunOperationThread.TaskTypeID.TikReports,
                    .Group = ActionGroup.TikReports
                    }

                    mi.ParentCollection = .MenuItems
                    .MenuItems.Add(mi)
                Next
            End With
        Catch ex As Exception
            MsgLogBox.MsgBox(ex, False)
        End Try

        'PDFConvert
        Try

            Dim existingExcelPDFGroup = SourceOperations.Where(Function(g) g.Group = ActionGroup.PDFToXls).FirstOrDefault
            If IsNothing(existingExcelPDFGroup) Then
                existingExcelPDFGroup = New OperationGroup
                With existingExcelPDFGroup
                    .Group = ActionGroup.PDFToXls
                    .Name = Language.ModLang.TXT("Excel to PDF", Nothing)
                End With
                SourceOperations.Add(existingExcelPDFGroup)
            End If

            With existingExcelPDFGroup
                .Group = ActionGroup.PDFToXls
                .Name = Language.ModLang.TXT("Excel to PDF", Nothing)
                If IsNothing(.MenuItems) Then .MenuItems = New ObservableCollection(Of OperationMenuItem)
                'LoadLists
                For Each XLS2PDF In Context.tblConvertToPDFHeaders
                    mi = New OperationMenuItem With {
                    .Tag = XLS2PDF.SetName,
                    .Name = .Tag,
                    .OperationType = RunOperationThread.TaskTypeID.PDFToXls,
                    .Group = ActionGroup.PDFToXls
                    }

                    mi.ParentCollection = .MenuItems
                    .MenuItems.Add(mi)
                Next
            End With
        Catch ex As Exception
            MsgLogBox.MsgBox(ex, False)
        End Try

        'TIKHeaders Freezing List
        Try

            Dim existingTikHeadersGroup = SourceOperations.Where(Function(g) g.Group = ActionGroup.ExcelHeaders).FirstOrDefault
            If IsNothing(existingTikHeadersGroup) Then
                existingTikHeadersGroup = New OperationGroup
                With existingTikHeadersGroup
                    .Group = ActionGroup.ExcelHeaders
                    .Name = Language.ModLang.TXT("Tik Headers", Nothing)
                End With
                SourceOperations.Add(existingTikHeadersGroup)
            End If

            With existingTikHeadersGroup
                If IsNothing(.MenuItems) Then .MenuItems = New ObservableCollection(Of OperationMenuItem)
                'LoadLists
                For Each TIKH In Context.tblFreezingLists
                    ' tblFreezingList holds one row per file of a group, so several rows can share
                    ' a GroupName; only the first row of each group becomes an item.
                    If .MenuItems.Any(Function(existingItem) existingItem.Tag = TIKH.GroupName) = False Then
                        mi = New OperationMenuItem With {
                    .Tag = TIKH.GroupName,
                    .Name = .Tag,
                    .OperationType = RunOperationThread.TaskTypeID.ExcelHeaders,
                    .Group = ActionGroup.ExcelHeaders
                    }

                        mi.ParentCollection = .MenuItems
                        .MenuItems.Add(mi)
                    End If
                Next
            End With
        Catch ex As Exception
            MsgLogBox.MsgBox(ex, False)
        End Try
    End Sub
    ''' <summary>
    ''' Warns when the configured database cannot be found, then creates four tables used by the
    ''' groups above if they do not exist yet. Each script checks sysobjects for a user table of
    ''' that name first, so running it again changes nothing. Each script has its own Try and
    ''' failures only reach debug output.
    ''' </summary>
    Private Sub FixTables()
        Dim dbexist As Boolean = True
        Try
            Dim b As New SqlConnectionStringBuilder(Registration.SqlConstr(Registration.TimeOut.taskMaxTimeOut))
            dbexist = CheckDatabaseExists(b.DataSource, b.InitialCatalog)
        Catch ex As Exception
            dbexist = False
        End Try
        ' The warning does not stop the table scripts; against an unreachable database they fail
        ' one by one inside their own Try blocks.
        If dbexist = False Then MsgLogBox.MsgBox(New Exception("Problem connect DB try check in the definitions."), False)

        Try
            Context.Database.ExecuteSqlCommand("if not exists (select * from sysobjects where name='tblFreezingList' and xtype='U') " +
                                               "CREATE TABLE [dbo].[tblFreezingList](" + vbTab + "[ID] [int] IDENTITY(1,1) NOT NULL, [GroupName] [nvarchar](50) NOT NULL," + vbCrLf +
                                               vbTab + "                [FilePath] [nvarchar](250) NULL, CONSTRAINT [PK_tblFreezingList] PRIMARY KEY CLUSTERED " + vbCrLf +
                                               "                    (" + vbCrLf +
                                               vbTab + "                    [ID] ASC" + vbCrLf +
                                               "                    )WITH (PAD_INDEX = OFF, STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) ON [PRIMARY]" + vbCrLf +
                                               "                    ) ON [PRIMARY]")
        Catch ex As Exception
            Debug.Print(ex.Message)
        End Try

        Try
            Context.Database.ExecuteSqlCommand("if not exists (select * from sysobjects where name='tbltikReports' and xtype='U') " +
                    "CREATE TABLE [dbo].[tbltikReports](" + vbCrLf +
                                vbTab + "                                [WorkSheet] [nvarchar](244) NULL," + vbCrLf +
                                vbTab + "                                [ID] [numeric](18, 0) IDENTITY(1,1) NOT NULL," + vbCrLf +
                                "                                 CONSTRAINT [PK_tbltikReports] PRIMARY KEY CLUSTERED " + vbCrLf +
                                "                                (" + vbCrLf +
                                vbTab + "                                [ID] ASC" + vbCrLf +
                                "                                ) WITH (PAD_INDEX = OFF, STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) ON [PRIMARY]" + vbCrLf +
                                "                                ) ON [PRIMARY]")
        Catch ex As Exception
            Debug.Print(ex.Message)
        End Try

        Try
            ' Details are keyed by SetName plus an identity ID, so one set can hold many file
            ' entries; the header table below is keyed by SetName alone.
            Context.Database.ExecuteSqlCommand("if not exists (select * from sysobjects where name='tblConvertToPDFDetails' and xtype='U') " +
                                               "CREATE TABLE [dbo].[tblConvertToPDFDetails](" + vbCrLf +
                                               vbTab + "                                            [SetName] [nvarchar](20) NOT NULL," + vbCrLf +
                                               vbTab + "                                            [FileName] [nvarchar](244) NOT NULL," + vbCrLf +
                                               vbTab + "                                            [RangeAll] [bit] NOT NULL," + vbCrLf +
                                               vbTab + "                                            [PageRange] [nvarchar](244) NULL," + vbCrLf +
                                               vbTab + "                                            [PublishWhat] [smallint] NOT NULL," + vbCrLf +
                                               vbTab + "                                            [DocumentProperties] [bit] NOT NULL," + vbCrLf +
                                               vbTab + "                                            [PDFacompliant] [bit] NOT NULL," + vbCrLf +
                                               vbTab + "                                            [Optimizefor] [smallint] NOT NULL," + vbCrLf +
                                               vbTab + "                                            [DocumentStruct] [bit] NOT NULL," + vbCrLf +
                                               vbTab + "                                            [ID] [numeric](18, 0) IDENTITY(1,1) NOT NULL," + vbCrLf +
                                               "                                             CONSTRAINT [PK_tblConvertToPDFDetails_1] PRIMARY KEY CLUSTERED " + vbCrLf +
                                               "                                            (" + vbCrLf +
                                               vbTab + "                                            [SetName] ASC," + vbCrLf +
                                               vbTab + "                                            [ID] ASC" + vbCrLf +
                                               "                                            )WITH (PAD_INDEX = OFF, STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) ON [PRIMARY]" + vbCrLf +
                                               "                                            ) ON [PRIMARY]")
        Catch ex As Exception
            Debug.Print(ex.Message)
        End Try

        Try
            Context.Database.ExecuteSqlCommand("if not exists (select * from sysobjects where name='tblConvertToPDFHeader' and xtype='U') " +
                                               "CREATE TABLE [dbo].[tblConvertToPDFHeader](" + vbCrLf +
                                               vbTab + "                                            [SetName] [nvarchar](20) NOT NULL," + vbCrLf +
                                               "                                             CONSTRAINT [PK_tblConvertToPDFHeader] PRIMARY KEY CLUSTERED " + vbCrLf +
                                               "                                            (" + vbCrLf +
                                               vbTab + "                                            [SetName] ASC" + vbCrLf +
                                               "                                            )WITH (PAD_INDEX = OFF, STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) ON [PRIMARY]" + vbCrLf +
                                               "                                            ) ON [PRIMARY]")
        Catch ex As Exception
            Debug.Print(ex.Message)
        End Try


    End Sub
    ''' <summary>
    ''' Only the database argument is read; the server and credentials come from Registration's
    ''' connection string with the catalog switched to master. Any failure, including a failed
    ''' connection, returns False.
    ''' </summary>
    Public Shared Function CheckDatabaseExists(ByVal server As String, ByVal database As String) As Boolean
        Dim result As Boolean = False
        Try
            Dim SQLb As New SqlConnectionStringBuilder(Registration.SqlConstr(Registration.TimeOut.taskMaxTimeOut))
            SQLb.InitialCatalog = "master"
            Dim sqlCreateDBQuery As String
            ' The name is passed as a parameter, so it is never spliced into the SQL text.
            sqlCreateDBQuery = "select * from master.dbo.sysdatabases where name = @name"
            Using tmpConn As New SqlConnection(SQLb.ConnectionString)
                tmpConn.Open()
                Using sqlCmd As New System.Data.SqlClient.SqlCommand(sqlCreateDBQuery, tmpConn)
                    ' A Nothing name becomes an empty string so the parameter always carries a
                    ' value.
                    sqlCmd.Parameters.AddWithValue("@name", If(database, ""))
                    Using reader As SqlDataReader = sqlCmd.ExecuteReader()
                        ' True when sysdatabases has at least one row with that name.
                        result = reader.HasRows
                    End Using
                    tmpConn.Close()
                End Using
            End Using
        Catch ex As Exception
            Debug.Print(ex.Message)
        End Try
        Return result
    End Function


    ''' <summary>
    ''' Builds the stop-if-unassigned group: AccX records as flat items, and ActX records as items
    ''' whose children are their observation names. Tag holds the record ID as text, which MakeTree
    ''' later converts with CShort to look the name up again.
    ''' </summary>
    Private Sub FillStopUnassignedTree()
        Dim mi As OperationMenuItem
        Dim cmi As OperationMenuItem
        Dim obsItem As OperationMenuItem
        Dim gp As OperationGroup
        Try
            ' The shared Operations object is created on demand before its name data is loaded.
            If IsNothing(RunOperationThread.Operations) Then RunOperationThread.Operations = New comOperations

            RunOperationThread.Operations.FillAccXActXObsNamesData()
            Dim existingStopUnAssignedGroup = SourceOperations.Where(Function(g) g.Group = ActionGroup.StopIfUnassigned).FirstOrDefault
            If IsNothing(existingStopUnAssignedGroup) Then
                existingStopUnAssignedGroup = New OperationGroup
                With existingStopUnAssignedGroup
                    .Group = ActionGroup.StopIfUnassigned
                    .Name = Language.ModLang.TXT("Stop If Unassigned", Nothing)
                End With
                SourceOperations.Add(existingStopUnAssignedGroup)
            End If

            gp = existingStopUnAssignedGroup

            'LoadLists
            For Each items In Context.tblIDXAccXes
                mi = New OperationMenuItem With {
                    .Tag = CStr(items.ID_AccX),
                    .Name = items.AccXName,
                    .OperationType = RunOperationThread.TaskTypeID.NewAcc
                }

                mi.ParentCollection = existingStopUnAssignedGroup.MenuItems
                existingStopUnAssignedGroup.MenuItems.Add(mi)
            Next

            ' Each ActX item gets one child per tblIDXObsNames row with the same ID_ActX, queried
            ' separately for each ActX.
            For Each ids In Context.tblIDXActXes
                cmi = New OperationMenuItem With {
                    .Tag = CStr(ids.ID_ActX),
                    .Name = ids.ActXName,
                    .OperationType = RunOperationThread.TaskTypeID.NewAct
                }

                cmi.ParentCollection = existingStopUnAssignedGroup.MenuItems
                existingStopUnAssignedGroup.MenuItems.Add(cmi)
                'Add Observations

                For Each child In Context.tblIDXObsNames.Where(Function(obs) obs.ID_ActX = ids.ID_ActX).ToList

                    ' Tag is set from Name while Name still holds ObsName; the friendly name, when
                    ' present, replaces only the displayed Name.
                    obsItem = New OperationMenuItem With {
                        .Name = child.ObsName,
                         .Tag = .Name,
                         .OperationType = RunOperationThread.TaskTypeID.NewAct
                    }


                    If Not String.IsNullOrEmpty(child.ObsFriendlyName) Then obsItem.Name = child.ObsFriendlyName

                    obsItem.ParentItem = cmi
                    obsItem.ParentCollection = cmi.ChildItems
                    cmi.ChildItems.Add(obsItem)
                Next
            Next
        Catch ex As Exception
            Debug.Print(ex.Message)
            MsgLogBox.LogWrite(ex)
        End Try
    End Sub
#End Region


    ''' <summary>
    ''' Disposes the entity context and detaches this view model from every page in PageHistory, so
    ''' those pages no longer reference it through their DataContext.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Try

            If IsNothing(Context) = False Then Context.Dispose()
            For Each p In PageHistory
                p.DataContext = Nothing
            Next

        Catch ex As Exception
            Debug.Print(ex.Message)
        End Try

    End Sub
End Class
