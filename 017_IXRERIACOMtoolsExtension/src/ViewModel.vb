' Backs a WPF window that sums values from a delimited CSV file by period and keeps its settings
' in an .mdb database. Dependency properties hold the chosen data source, period set, OBS value,
' CSV path and measures, plus twelve PeriodDefenition rows. Their change callbacks copy values
' between those properties and the rows of mdbDataSet, whose three tables (DataSourceInfo,
' MoneySetsMeasures, Periods) LoadMDBData fills during construction. Static routed commands are
' bound once per process on Window and ComboBox, and each shared handler finds its ViewModel
' through the sender's DataContext. SaveSettingsExecuted writes the form back to the database, and
' RunQueryExecuted calls GetDataSoon and ExportToExcelSoon to build one summed table and save it
' as a workbook.
Imports System.Collections.ObjectModel
Imports System.Data.OleDb
Imports System.Globalization
Imports System.IO
Imports System.Threading
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input
Imports IXRERIA.Melvotix
Imports IXRERIA.LANG.Language
Imports IXRERIA.Logs
Imports IXRERIA.Logs.Msg

''' <summary>
''' Inherits DependencyObject so that the properties registered below can store values per instance
''' and run their change callbacks. Like any DependencyObject, an instance must be read and written
''' on the thread that created it.
''' </summary>
Public Class ViewModel
    Inherits DependencyObject


    ''' <summary>
    ''' Windows API call that returns the user's default locale identifier; the constructor turns it
    ''' into a CultureInfo for the current thread.
    ''' </summary>
    <System.Runtime.InteropServices.DllImport("kernel32.dll")>
    Private Shared Function GetUserDefaultLCID() As Integer
    End Function

    ''' <summary>
    ''' Runs setup in a fixed order: culture, empty period rows, database path, one empty entry per
    ''' list, class command bindings, database file creation, then loading. IsInit stays True for
    ''' the whole sequence, and the Finally resets it even when a step throws; after a throw the
    ''' remaining steps are skipped and only the log records it.
    ''' </summary>
    Sub New()
        Try
            IsInit = True
            MsgLogBox.LogWrite("ViewModel initializing, region settings are  " & RegionInfo.CurrentRegion.EnglishName)

            Dim lcid As Integer = GetUserDefaultLCID()
            ' CultureInfo.GetCultureInfo throws for an identifier it does not support; the Catch
            ' below then logs it, and everything after this point, including the database load, is
            ' skipped.
            Dim culture As CultureInfo = CultureInfo.GetCultureInfo(lcid)
            ' Both the formatting culture and the UI culture are set, so dates and numbers
            ' formatted later on this thread follow the user's regional setting rather than the
            ' process default.
            Thread.CurrentThread.CurrentCulture = culture
            Thread.CurrentThread.CurrentUICulture = culture
            MsgLogBox.LogWrite("ComToolsExtension.18 Started, culture " & Thread.CurrentThread.CurrentCulture.ToString())
            'Initial setup section
            InitPeriods()
            ' LoadMDBData rebuilds the same path, WorkPath plus the fixed file name, when it is
            ' called without an argument, so both places must change together.
            MDBPath = WorkPath & "\CubToTikNet.mdb"
            ' Each list starts with one empty string. LoadMDBData clears and refills all three
            ' when it reaches those steps, so the empty entry survives only if loading stops
            ' before them.
            OBSList.Add("")
            PeriodSets.Add("")
            DataSets.Add("")
            Title = "Cube To Tik Query - " & MDBPath

            'register bindings
            RegisterBindings()

            'check that mdb exists and create if not
            ModCreateDB.CreateMDB(MDBPath)

            'Load mdb data
            LoadMDBData(MDBPath)
            MsgLogBox.LogWrite("ViewModel finishing periods: " & PeriodSets.Count & " data sources: " & DataSets.Count)
        Catch ex As Exception
            MsgLogBox.LogWrite(ex)
        Finally
            IsInit = False
        End Try

    End Sub


    ''' <summary>
    ''' Chains to the parameterless constructor, so all loading has run before View is assigned. The
    ''' command handlers reach the ViewModel through the sender's DataContext, not through View.
    ''' </summary>
    Public Sub New(ByVal w As Window)
        Me.New()
        View = w

    End Sub

  
#Region " Properties "

#Region " View Model properies "
    Private _IsInit As Boolean
    Public Property IsInit As Boolean
        Get
            Return _IsInit
        End Get
        Set(value As Boolean)
            _IsInit = value
        End Set
    End Property

    Private _Title As String
    Public Property Title() As String
        Get
            Return _Title
        End Get
        Set(ByVal value As String)
            _Title = value
        End Set
    End Property

    Private _View As Window
    Public Property View() As Window
        Get
            Return _View
        End Get
        Set(ByVal value As Window)
            _View = value
        End Set
    End Property

    ''' <summary>
    ''' Collects every CommandBinding created by RegisterBindings. ClearBindings empties only this
    ''' list; the class bindings already given to CommandManager stay in effect.
    ''' </summary>
    Private _Bindings As ObservableCollection(Of CommandBinding) = New ObservableCollection(Of CommandBinding)()
    Public Property Bindings() As ObservableCollection(Of CommandBinding)
        Get
            Return _Bindings
        End Get
        Set(ByVal value As ObservableCollection(Of CommandBinding))
            _Bindings = value
        End Set
    End Property

    Public Sub ClearBindings()
        Bindings.Clear()
    End Sub

#End Region

#Region " Dependency properties "

    ''' <summary>
    ''' hold all period definitions
    ''' </summary>
    ''' <remarks></remarks>
    Public Shared ReadOnly PeriodsProperty As DependencyProperty = DependencyProperty.Register("Periods", GetType(ObservableCollection(Of PeriodDefenition)), GetType(ViewModel), New PropertyMetadata(New ObservableCollection(Of PeriodDefenition)))
    ''' <summary>
    ''' InitPeriods creates twelve entries. Entry i maps to the columns with suffix i + 1 in the
    ''' Periods and MoneySetsMeasures tables, for example Periods(0) to PeriodName1 and Measure1.
    ''' The metadata default is one collection object, so every ViewModel that never assigns this
    ''' property shares it; the same holds for PeriodSets, OBSList and DataSets.
    ''' </summary>
    Public Property Periods() As ObservableCollection(Of PeriodDefenition)
        Get
            Return GetValue(PeriodsProperty)
        End Get
        Set(ByVal value As ObservableCollection(Of PeriodDefenition))
            SetValue(PeriodsProperty, value)
        End Set
    End Property

    ''' <summary>
    ''' Available PeriodSets in mdb
    ''' </summary>
    ''' <remarks></remarks>
    Public Shared ReadOnly PeriodSetsProperty As DependencyProperty = DependencyProperty.Register("PeriodSets", GetType(ObservableCollection(Of String)), GetType(ViewModel), New PropertyMetadata(New ObservableCollection(Of String)))
    ''' <summary>
    ''' LoadMDBData strips ChrW(&amp;H200F) from these names and trims them, while lookups compare
    ''' SelectedPeriodSet with the stored SetName exactly.
    ''' </summary>
    Public Property PeriodSets() As ObservableCollection(Of String)
        Get
            Return GetValue(PeriodSetsProperty)
        End Get
        Set(ByVal value As ObservableCollection(Of String))
            SetValue(PeriodSetsProperty, value)
        End Set
    End Property

    ''' <summary>
    ''' Selected PeriodSet
    ''' </summary>
    ''' <remarks></remarks>
    Public Shared ReadOnly SelectedPeriodSetProperty As DependencyProperty = DependencyProperty.Register("SelectedPeriodSet", GetType(String), GetType(ViewModel), New PropertyMetadata("", AddressOf OnSelectedPeriodSetChanged))
    ''' <summary>
    ''' Each change runs OnSelectedPeriodSetChanged, which either registers a new set name copied
    ''' from the previous set or loads the existing set's row into Periods.
    ''' </summary>
    Public Property SelectedPeriodSet() As String
        Get
            Return GetValue(SelectedPeriodSetProperty)
        End Get
        Set(ByVal value As String)
            SetValue(SelectedPeriodSetProperty, value)
        End Set
    End Property

    ''' <summary>
    ''' Selected Measure
    ''' </summary>
    ''' <remarks></remarks>
    Public Shared ReadOnly SelectedMeasureProperty As DependencyProperty = DependencyProperty.Register("SelectedMeasure", GetType(String), GetType(ViewModel), New PropertyMetadata("", AddressOf SelectedMeasureChanged))
    ''' <summary>
    ''' SelectedMeasure and SelectedQtyMeasure both use SelectedMeasureChanged, so changing either
    ''' one rewrites both defaults in every period.
    ''' </summary>
    Public Property SelectedMeasure() As String
        Get
            Return GetValue(SelectedMeasureProperty)
        End Get
        Set(ByVal value As String)
            SetValue(SelectedMeasureProperty, value)
        End Set
    End Property
    ''' <summary>
    ''' Only DefaultMeasure and DefaultQtyMeasure change; each period's own Measure and QtyMeasure
    ''' keep their values. Exceptions are logged and not rethrown, so an update that fails midway
    ''' leaves the later periods with their old defaults.
    ''' </summary>
    Public Shared Sub SelectedMeasureChanged(d As DependencyObject, e As DependencyPropertyChangedEventArgs)
        Try
            Dim _vm As ViewModel = Nothing
            _vm = DirectCast(d, ViewModel)
            If IsNothing(_vm) Then
                Exit Sub
            End If

            For Each p As PeriodDefenition In _vm.Periods
                p.DefaultMeasure = _vm.SelectedMeasure
                p.DefaultQtyMeasure = _vm.SelectedQtyMeasure
            Next
        Catch ex As Exception
            MsgLogBox.LogWrite(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Selected Quantity Measure
    ''' </summary>
    ''' <remarks></remarks>
    Public Shared ReadOnly SelectedQtyMeasureProperty As DependencyProperty = DependencyProperty.Register("SelectedQtyMeasure", GetType(String), GetType(ViewModel), New PropertyMetadata("", AddressOf SelectedMeasureChanged))
    Public Property SelectedQtyMeasure() As String
        Get
            Return GetValue(SelectedQtyMeasureProperty)
        End Get
        Set(ByVal value As String)
            SetValue(SelectedQtyMeasureProperty, value)
        End Set
    End Property

    ''' <summary>
    ''' available obs 
    ''' </summary>
    ''' <remarks></remarks>
    Public Shared ReadOnly OBSListProperty As DependencyProperty = DependencyProperty.Register("OBSList", GetType(ObservableCollection(Of String)), GetType(ViewModel), New PropertyMetadata(New ObservableCollection(Of String)))
    ''' <summary>
    ''' LoadMDBData and UpdateOBS fill this list from the CSV ObsNum1 column. Both clear it first
    ''' and refill it only after the read succeeds.
    ''' </summary>
    Public Property OBSList() As ObservableCollection(Of String)
        Get
            Return GetValue(OBSListProperty)
        End Get
        Set(ByVal value As ObservableCollection(Of String))
            SetValue(OBSListProperty, value)
        End Set
    End Property

    ''' <summary>
    ''' selected OBS number
    ''' </summary>
    ''' <remarks></remarks>
    Public Shared ReadOnly OBSProperty As DependencyProperty = DependencyProperty.Register("OBS", GetType(String), GetType(ViewModel), New PropertyMetadata(""))
    Public Property OBS() As String
        Get
            Return GetValue(OBSProperty)
        End Get
        Set(ByVal value As String)
            SetValue(OBSProperty, value)
        End Set
    End Property


    ''' <summary>
    ''' All existing datasources 
    ''' </summary>
    ''' <remarks></remarks>
    Public Shared ReadOnly DataSetsProperty As DependencyProperty = DependencyProperty.Register("DataSets", GetType(ObservableCollection(Of String)), GetType(ViewModel), New PropertyMetadata(New ObservableCollection(Of String)))
    Public Property DataSets() As ObservableCollection(Of String)
        Get
            Return GetValue(DataSetsProperty)
        End Get
        Set(ByVal value As ObservableCollection(Of String))
            SetValue(DataSetsProperty, value)
        End Set
    End Property

    ''' <summary>
    ''' Selected Data source for query
    ''' </summary>
    ''' <remarks></remarks>
    Public Shared ReadOnly DataSourceProperty As DependencyProperty = DependencyProperty.Register("DataSource", GetType(String), GetType(ViewModel), New PropertyMetadata("", AddressOf OnMeasureDataSourceChange))
    ''' <summary>
    ''' The matching MoneySetsMeasures and DataSourceInfo rows share this name; each change runs
    ''' OnMeasureDataSourceChange.
    ''' </summary>
    Public Property DataSource() As String
        Get
            Return GetValue(DataSourceProperty)
        End Get
        Set(ByVal value As String)
            SetValue(DataSourceProperty, value)
        End Set
    End Property

    ''' <summary>
    ''' path to CSV file
    ''' </summary>
    ''' <remarks></remarks>
    Public Shared ReadOnly DPathProperty As DependencyProperty = DependencyProperty.Register("DPath", GetType(String), GetType(ViewModel),
                                                                                            New PropertyMetadata("", New PropertyChangedCallback(AddressOf OnDPathChange)), New ValidateValueCallback(AddressOf ValidateCSVPath))
    ''' <summary>
    ''' ValidateCSVPath runs before any assignment takes effect. WPF throws ArgumentException for a
    ''' value it rejects and keeps the old path, and OnMeasureDataSourceChange and
    ''' ChooseDataFileExecuted catch that. An accepted change runs OnDPathChange, which reloads
    ''' OBSList and the measure names from the new file.
    ''' </summary>
    Public Property DPath() As String
        Get
            Return GetValue(DPathProperty)
        End Get
        Set(ByVal value As String)
            SetValue(DPathProperty, value)
        End Set
    End Property

    ''' <summary>
    ''' path to mdb
    ''' </summary>
    ''' <remarks></remarks>
    Public Shared ReadOnly MDBPathProperty As DependencyProperty = DependencyProperty.Register("MDBPath", GetType(String), GetType(ViewModel), New PropertyMetadata(""))
    ''' <summary>
    ''' Has no change callback, so assigning it does not reopen the database; LoadMDBData takes its
    ''' path as an argument. OnMeasureDataSourceChange sets this value from the selected data source
    ''' row and copies it into new rows.
    ''' </summary>
    Public Property MDBPath() As String
        Get
            Return GetValue(MDBPathProperty)
        End Get
        Set(ByVal value As String)
            SetValue(MDBPathProperty, value)
        End Set
    End Property

    ''' <summary>
    ''' path to config file
    ''' </summary>
    ''' <remarks></remarks>
    Public Shared ReadOnly CFileProperty As DependencyProperty = DependencyProperty.Register("CFile", GetType(String), GetType(ViewModel), New PropertyMetadata(""))
    Public Property CFile() As String
        Get
            Return GetValue(CFileProperty)
        End Get
        Set(ByVal value As String)
            SetValue(CFileProperty, value)
        End Set
    End Property

    ''' <summary>
    ''' Automatic From 
    ''' </summary>
    ''' <remarks></remarks>
    Public Shared ReadOnly AutoFromProperty As DependencyProperty = DependencyProperty.Register("AutoFrom", GetType(Boolean), GetType(ViewModel), New PropertyMetadata(True, AddressOf OnAutoFromChanged))
    ''' <summary>
    ''' Default True. InitPeriods copies the current value into each new period, and
    ''' OnAutoFromChanged pushes later changes to all of them. AutoUntil below works the same way
    ''' for the until side.
    ''' </summary>
    Public Property AutoFrom() As Boolean
        Get
            Return GetValue(AutoFromProperty)
        End Get
        Set(ByVal value As Boolean)
            SetValue(AutoFromProperty, value)
        End Set
    End Property

    ''' <summary>
    ''' Automatic until 
    ''' </summary>
    ''' <remarks></remarks>
    Public Shared ReadOnly AutoUntilProperty As DependencyProperty = DependencyProperty.Register("AutoUntil", GetType(Boolean), GetType(ViewModel), New PropertyMetadata(True, AddressOf OnAutoUntilChanged))
    Public Property AutoUntil() As Boolean
        Get
            Return GetValue(AutoUntilProperty)
        End Get
        Set(ByVal value As Boolean)
            SetValue(AutoUntilProperty, value)
        End Set
    End Property
#End Region

#End Region

#Region " ViewModel routed commands "

    ''' <summary>
    ''' The commands are Shared, so every window in the process uses the same instances. Their
    ''' handlers are attached in RegisterBindings, not here.
    ''' </summary>
    Public Shared CheckOBCommand As RoutedCommand = New RoutedCommand("CheckOBCommand", GetType(Window))
    Public Shared GlobalMoneyMeasureCommand As RoutedCommand = New RoutedCommand("GlobalMoneyMeasureCommand", GetType(Window))
    Public Shared ClearAllCommand As RoutedCommand = New RoutedCommand("ClearAllCommand", GetType(Window))
    Public Shared ClearNamesCommand As RoutedCommand = New RoutedCommand("ClearNamesCommand", GetType(Window))
    Public Shared CleanDatesCommand As RoutedCommand = New RoutedCommand("CleanDatesCommand", GetType(Window))
    Public Shared AutoFillDatesCommand As RoutedCommand = New RoutedCommand("AutoFillDatesCommand", GetType(Window))
    Public Shared ChooseDataFileCommand As RoutedCommand = New RoutedCommand("ChooseDataFile", GetType(Window))
    Public Shared ClearRowCommand As RoutedCommand = New RoutedCommand("ClearRowCommand", GetType(Window))
    Public Shared ComupdCommand As RoutedCommand = New RoutedCommand("ComupdCommand", GetType(Window))
    Public Shared DeleteDBSetCommand As RoutedCommand = New RoutedCommand("DeleteDBSetCommand", GetType(ComboBox))
    Public Shared SaveSettingsCommand As RoutedCommand = New RoutedCommand("SaveSettingsCommand", GetType(Window))
    Public Shared RunQueryCommand As RoutedCommand = New RoutedCommand("RunQueryCommand", GetType(Window))

    ''' <summary>
    ''' Class command bindings apply to every Window (or ComboBox) in the process, so they are
    ''' registered once, by the first ViewModel. DeleteDBSet is bound on ComboBox, so its sender is
    ''' the ComboBox.
    ''' </summary>
    Sub RegisterBindings()
        ' BindingsRegistered is Shared, so only the first ViewModel registers the class bindings.
        ' Later instances return here at once and keep an empty Bindings list.
        If BindingsRegistered Then Return
        BindingsRegistered = True
        ' Each handler is Shared and receives the window as sender, so one binding serves every
        ' window whose DataContext is a ViewModel.
        Dim cb As New CommandBinding(CheckOBCommand, AddressOf CheckOBExecuted)
        CommandManager.RegisterClassCommandBinding(GetType(Window), cb)
        Bindings.Add(cb)
        cb = New CommandBinding(ClearAllCommand, AddressOf ClearAllExecuted)
        CommandManager.RegisterClassCommandBinding(GetType(Window), cb)
        Bindings.Add(cb)
        cb = New CommandBinding(ClearNamesCommand, AddressOf ClearNamesExecuted)
        CommandManager.RegisterClassCommandBinding(GetType(Window), cb)
        Bindings.Add(cb)
        cb = New CommandBinding(CleanDatesCommand, AddressOf CleanDatesExecuted)
        CommandManager.RegisterClassCommandBinding(GetType(Window), cb)
        Bindings.Add(cb)
        ' Only ClearRow, Comupd, GlobalMoneyMeasure and DeleteDBSet get a CanExecute handler. WPF
        ' treats a binding that has an Executed handler and no CanExecute handler as always
        ' enabled.
        cb = New CommandBinding(ClearRowCommand, AddressOf ClearRowExecuted, AddressOf ClearRowCanExecute)
        CommandManager.RegisterClassCommandBinding(GetType(Window), cb)
        Bindings.Add(cb)
        cb = New CommandBinding(ComupdCommand, AddressOf ComupdExecuted, AddressOf ComupdCanExecute)
        CommandManager.RegisterClassCommandBinding(GetType(Window), cb)
        Bindings.Add(cb)
        cb = New CommandBinding(AutoFillDatesCommand, AddressOf AutoFillDatesExecuted)
        CommandManager.RegisterClassCommandBinding(GetType(Window), cb)
        Bindings.Add(cb)
        cb = New CommandBinding(GlobalMoneyMeasureCommand, AddressOf GlobalMoneyMeasureExecuted, AddressOf GlobalMoneyMeasureCanExecute)
        CommandManager.RegisterClassCommandBinding(GetType(Window), cb)
        Bindings.Add(cb)
        cb = New CommandBinding(ChooseDataFileCommand, AddressOf ChooseDataFileExecuted)
        CommandManager.RegisterClassCommandBinding(GetType(Window), cb)
        Bindings.Add(cb)
        cb = New CommandBinding(SaveSettingsCommand, AddressOf SaveSettingsExecuted)
        CommandManager.RegisterClassCommandBinding(GetType(Window), cb)
        Bindings.Add(cb)
        cb = New CommandBinding(RunQueryCommand, AddressOf RunQueryExecuted)
        CommandManager.RegisterClassCommandBinding(GetType(Window), cb)
        Bindings.Add(cb)
        cb = New CommandBinding(DeleteDBSetCommand, AddressOf DeleteDBSetExecuted, AddressOf DeleteDBSetCanExecute)
        ' Bound on ComboBox instead of Window, so the command routes from a ComboBox and the
        ' handlers receive that ComboBox as sender; its DataContext must be the ViewModel.
        CommandManager.RegisterClassCommandBinding(GetType(ComboBox), cb)
        Bindings.Add(cb)
    End Sub
    Private Shared BindingsRegistered As Boolean = False

    Private Sub RegisterShortcuts()

    End Sub

#End Region

#Region " Initialize and Load data "

    ''' <summary>
    ''' Clears first and then builds exactly twelve rows, so repeated calls do not append. Many
    ''' methods index Periods(0) to Periods(11) directly, and the column loops run 1 to 12, so the
    ''' count must stay twelve.
    ''' </summary>
    Sub InitPeriods()
        Try
            Periods.Clear()
            For i As Integer = 0 To 11
                Dim p As New PeriodDefenition
                p.IsAutoFrom = AutoFrom
                p.IsAutoUntil = AutoUntil
                p.From = Date.MinValue
                p.Until = Date.MinValue
                ' After both pairs of assignments, From and Until hold no value.
                ' OnSelectedPeriodSetChanged uses the same two-step sequence.
                p.From = Nothing
                p.Until = Nothing
                Periods.Add(p)

            Next
        Catch ex As Exception
            MsgLogBox.LogWrite(ex)
            Debug.Print(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' The manager owns one OleDbConnection, which LoadMDBData assigns to all three table adapters.
    ''' Handlers open it before saving and close it in their Finally blocks, and LoadMDBData closes
    ''' it when it finishes.
    ''' </summary>
    Dim _mdbAdapter As New CubToTikDataSetTableAdapters.TableAdapterManager
    Property mdbAdapter As CubToTikDataSetTableAdapters.TableAdapterManager
        Get
            Return _mdbAdapter
        End Get
        Set(value As CubToTikDataSetTableAdapters.TableAdapterManager)
            _mdbAdapter = value
        End Set
    End Property

    ''' <summary>
    ''' In-memory copy of the three database tables. Row edits made by the change handlers stay here
    ''' until SaveSettingsExecuted or DeleteDBSetExecuted calls Update or UpdateAll.
    ''' </summary>
    Public Property mdbDataSet As New CubToTikDataSet
    ''' <summary>
    ''' Holds the tables derived from the CSV file: OBS, MES with the measure names, CSV with the
    ''' raw rows, one stage table per period, and the result table built by GetDataSoon. Several
    ''' methods replace it with a new dataset, which drops every table already in it.
    ''' </summary>
    Public Property cubeDataSet As New DataSet
    Public Property AccIndex As String
    Public Property ActIndex As String


    ''' <summary>
    ''' Opens the database, loads the three tables one by one, normalises their contents and writes
    ''' the normalised values back, then refills DataSets, PeriodSets and OBSList. Each table has
    ''' its own Try, so one failing table does not stop the others. A failure to open the connection
    ''' or to read the CSV goes to the outer Catch, which skips the rest; the Finally closes the
    ''' shared connection in every case.
    ''' </summary>
    Private Sub LoadMDBData(Optional dbpath As String = "")

        Try
            If String.IsNullOrEmpty(dbpath) Then
                dbpath = WorkPath & "\CubToTikNet.mdb"
            End If

            MsgLogBox.LogWrite("mdb path: " & dbpath)
            mdbAdapter.Connection = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & dbpath)
            mdbAdapter.Connection.Open()

            Try
                ' A new adapter is created on each call and given the shared connection
                ' explicitly. ClearBeforeFill empties the table first, so a reload replaces rows
                ' instead of adding them again; the two blocks below use the same pattern.
                mdbAdapter.DataSourceInfoTableAdapter = New CubToTikDataSetTableAdapters.DataSourceInfoTableAdapter
                mdbAdapter.DataSourceInfoTableAdapter.Connection = mdbAdapter.Connection
                mdbAdapter.DataSourceInfoTableAdapter.ClearBeforeFill = True
                mdbAdapter.DataSourceInfoTableAdapter.Fill(mdbDataSet.DataSourceInfo)
                For Each dsi As CubToTikDataSet.DataSourceInfoRow In mdbDataSet.DataSourceInfo
                    ' Every stored cube file path gets a .csv extension and keeps its folder and
                    ' base name: a path ending in sales.xls becomes the same folder with
                    ' sales.csv. Update then writes the changed paths back to the database.
                    dsi.CubeFile = IO.Path.Combine(IO.Path.GetDirectoryName(dsi.CubeFile), IO.Path.GetFileNameWithoutExtension(dsi.CubeFile) & ".csv")
                Next
                mdbAdapter.DataSourceInfoTableAdapter.Update(mdbDataSet.DataSourceInfo)
            Catch ex As Exception
                MsgLogBox.LogWrite(ex)
            End Try

            Try
                mdbAdapter.MoneySetsMeasuresTableAdapter = New CubToTikDataSetTableAdapters.MoneySetsMeasuresTableAdapter
                mdbAdapter.MoneySetsMeasuresTableAdapter.Connection = mdbAdapter.Connection
                mdbAdapter.MoneySetsMeasuresTableAdapter.ClearBeforeFill = True
                mdbAdapter.MoneySetsMeasuresTableAdapter.Fill(mdbDataSet.MoneySetsMeasures)
                'fix empty Measure/Qty pairs
                For Each ms As CubToTikDataSet.MoneySetsMeasuresRow In mdbDataSet.MoneySetsMeasures
                    ' For each pair 1 to 12, when only one of MeasureN and QtyN is set, the empty
                    ' one takes the row default Measure0 or Qty0. Example: Measure3 set and Qty3
                    ' empty gives Qty3 = Qty0; when both are empty nothing changes.
                    For i As Integer = 1 To 12
                        If String.IsNullOrEmpty(ms.Field(Of String)("Qty" & i)) AndAlso Not String.IsNullOrEmpty(ms.Field(Of String)("Measure" & i)) Then
                            ms.SetField(Of String)("Qty" & i, ms.Qty0)
                        End If
                        If String.IsNullOrEmpty(ms.Field(Of String)("Measure" & i)) AndAlso Not String.IsNullOrEmpty(ms.Field(Of String)("Qty" & i)) Then
                            ms.SetField(Of String)("Measure" & i, ms.Measure0)
                        End If
                    Next
                Next
                mdbAdapter.MoneySetsMeasuresTableAdapter.Update(mdbDataSet.MoneySetsMeasures)
            Catch ex As Exception
                MsgLogBox.LogWrite(ex)
            End Try
            Try
                mdbAdapter.PeriodsTableAdapter = New CubToTikDataSetTableAdapters.PeriodsTableAdapter
                mdbAdapter.PeriodsTableAdapter.Connection = mdbAdapter.Connection
                mdbAdapter.PeriodsTableAdapter.ClearBeforeFill = True
                mdbAdapter.PeriodsTableAdapter.Fill(mdbDataSet.Periods)
                'fix empty from/until date pairs
                For Each pd As CubToTikDataSet.PeriodsRow In mdbDataSet.Periods
                    For i As Integer = 1 To 12
                        ' Field(Of Date?) yields Nothing for a null column, so the non-nullable
                        ' read inside runs only on a real date. Any stored date whose year is 1970
                        ' or earlier is set to null before Update saves the table.
                        If Not IsNothing(pd.Field(Of Date?)("FromDate" & i)) Then
                            If pd.Field(Of Date)("FromDate" & i).Year <= 1970 Then pd.SetField(Of Date?)("FromDate" & i, Nothing)
                        End If
                        If Not IsNothing(pd.Field(Of Date?)("UntillDate" & i)) Then
                            If pd.Field(Of Date)("UntillDate" & i).Year <= 1970 Then pd.SetField(Of Date?)("UntillDate" & i, Nothing)
                        End If
                    Next
                Next
                mdbAdapter.PeriodsTableAdapter.Update(mdbDataSet.Periods)
            Catch ex As Exception
                MsgLogBox.LogWrite(ex)
            End Try

            DataSets.Clear()
            ' Holds the set names whose cube file extension contains csv. The query is deferred,
            ' so it is evaluated again for each Contains call below. DataSets gets the
            ' MoneySetsMeasures names, in SetName order, that also appear here; a name with only
            ' one of the two rows is not listed.
            Dim csvSets = (From ds In mdbDataSet.DataSourceInfo Where Path.GetExtension(ds.CubeFile).ToLower().Contains("csv") Select ds.SetName)
            For Each mes In (From r In mdbDataSet.MoneySetsMeasures.OrderBy(Function(r) r.SetName) Select r.SetName)
                If csvSets.Contains(mes) Then DataSets.Add(mes)
            Next

            PeriodSets.Clear()
            For Each periodset In (From r In mdbDataSet.Periods.OrderBy(Function(r) r.SetName) Select r.SetName)
                ' Names are shown with ChrW(&H200F) removed and trimmed, so a listed name can
                ' differ from the SetName stored in its row.
                PeriodSets.Add(periodset.Replace(ChrW(&H200F), "").Trim)
            Next

            'initialize OBS number list
            Dim mainRow = (From r In mdbDataSet.DataSourceInfo Where Path.GetExtension(r.CubeFile).ToLower().Contains("csv")).FirstOrDefault
            Dim sql As String = ""
            Dim csvPath As String = ""
            If String.IsNullOrEmpty(Me.DPath) AndAlso Not IsNothing(mainRow) Then
                csvPath = mainRow.CubeFile
                sql = "Select distinct ObsNum1 from [" & Path.GetFileName(mainRow.CubeFile) & "]"
            Else
                sql = "Select distinct ObsNum1 from [" & Path.GetFileName(Me.DPath) & "]"
                csvPath = Me.DPath
            End If
            MsgLogBox.LogWrite("csv path: " & csvPath)
            ' The ACE text driver takes the folder as Data Source and the file name in brackets as
            ' the table name, and HDR=Yes reads column names from the first line. GetData,
            ' GetDataSoon and UpdateOBS build the same kind of connection.
            Dim acscon = String.Format("Provider=Microsoft.ACE.OLEDB.12.0; Data Source={0};Extended Properties=""text;HDR=Yes;FMT=Delimited""",
                Path.GetDirectoryName(csvPath))

            Dim ada As New OleDbDataAdapter(sql, acscon)
            ada.SelectCommand.Connection.Open()
            ' Replacing cubeDataSet here drops any MES, CSV or result tables built earlier.
            cubeDataSet = New CubToTikDataSet
            Try
                ada.Fill(cubeDataSet, "OBS")
            Finally
                ada.SelectCommand.Connection.Close()
            End Try
            OBSList.Clear()
            For Each row In cubeDataSet.Tables("OBS").Rows
                OBSList.Add(row.Item(0).ToString)
            Next

        Catch ex As Exception
            MsgLogBox.LogWrite(ex)
            Debug.Print(ex.Message)
        Finally
            mdbAdapter.Connection.Close()
        End Try
    End Sub

#End Region

#Region " Before Anything commands "

    Public Shared Sub AlwaysCanExecute(ByVal sender As Object, ByVal e As CanExecuteRoutedEventArgs)
        e.CanExecute = True
    End Sub

    Public Shared Sub CheckOBExecuted(ByVal sender As Object, ByVal e As ExecutedRoutedEventArgs)
        Try

        Catch ex As Exception
            MsgLogBox.LogWrite(ex)
            Debug.Print(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Enables the command only when both a data source name and a CSV path are set.
    ''' sender.DataContext is resolved late-bound, and if anything throws, the Catch enables the
    ''' command.
    ''' </summary>
    Public Shared Sub GlobalMoneyMeasureCanExecute(ByVal sender As Object, ByVal e As CanExecuteRoutedEventArgs)
        Try
            Dim vm As ViewModel = sender.DataContext
            If vm Is Nothing Then
                e.CanExecute = False
                Exit Sub
            End If
            If String.IsNullOrEmpty(vm.DataSource) OrElse String.IsNullOrEmpty(vm.DPath) Then
                e.CanExecute = False
            Else
                e.CanExecute = True
            End If
        Catch ex As Exception
            Debug.Print(ex.Message)
            e.CanExecute = True
        End Try
    End Sub

    ''' <summary>
    ''' Fills the option dialog with the names in the MES table, so UpdateMeasureList must already
    ''' have run for the current CSV. On OK, a non-empty choice becomes SelectedMeasure or
    ''' SelectedQtyMeasure, which resets every period's defaults, and is copied into Measure0 or
    ''' Qty0 of the data source's MoneySetsMeasures row. That row change is saved only by a later
    ''' Update or UpdateAll; an empty choice leaves the current value.
    ''' </summary>
    Public Shared Sub GlobalMoneyMeasureExecuted(ByVal sender As Object, ByVal e As ExecutedRoutedEventArgs)
        Try
            Dim f As New frmOption
            Dim owner As Window = sender
            Dim vm As ViewModel = owner.DataContext
            f.Owner = owner
            f.FlowDirection = owner.FlowDirection

            f.Measures = New List(Of String)
            For Each r In vm.cubeDataSet.Tables("MES").Rows
                f.Measures.Add(r(0))
            Next
            f.SelectedQtyName = vm.SelectedQtyMeasure
            f.SelectedMeasureName = vm.SelectedMeasure
            f.FlowDirection = owner.FlowDirection
            ' The row is looked up before the dialog opens. When no row exists, the selection
            ' still changes but nothing is written to the dataset.
            Dim mdbRow = (From r In vm.mdbDataSet.MoneySetsMeasures Where r.SetName = vm.DataSource).FirstOrDefault
            If (f.ShowDialog()) Then
                If Not String.IsNullOrEmpty(f.SelectedMeasureName) Then
                    vm.SelectedMeasure = f.SelectedMeasureName
                    If Not IsNothing(mdbRow) AndAlso Not IsNothing(vm.SelectedMeasure) Then
                        mdbRow.Measure0 = vm.SelectedMeasure
                    End If
                End If
                If Not String.IsNullOrEmpty(f.SelectedQtyName) Then
                    vm.SelectedQtyMeasure = f.SelectedQtyName
                    If Not IsNothing(mdbRow) AndAlso Not IsNothing(vm.SelectedQtyMeasure) Then
                        mdbRow.Qty0 = vm.SelectedQtyMeasure
                    End If
                End If
            End If
            f.Close()
            f = Nothing
        Catch ex As Exception
            MsgLogBox.LogWrite(ex)
            Debug.Print(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Blanks every period. IsUpdating is True while the name, dates and check box are reset; the
    ''' defaults then take the current selections and the per-period Measure and QtyMeasure are
    ''' emptied. DeleteDBSetExecuted calls this with e set to Nothing, which works because e is not
    ''' read.
    ''' </summary>
    Public Shared Sub ClearAllExecuted(ByVal sender As Object, ByVal e As ExecutedRoutedEventArgs)
        Try
            Dim vm As ViewModel = sender.DataContext
            For Each p As PeriodDefenition In vm.Periods
                p.IsUpdating = True
                p.Text = ""
                p.From = Nothing
                p.Until = Nothing
                p.CheckIteratPticha = False
                p.IsUpdating = False
                p.DefaultMeasure = vm.SelectedMeasure
                p.DefaultQtyMeasure = vm.SelectedQtyMeasure
                p.Measure = ""
                p.QtyMeasure = ""
            Next

        Catch ex As Exception
            MsgLogBox.LogWrite(ex)
            Debug.Print(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Clears only the period names. Dates, check box and measures stay, and IsUpdating is not set.
    ''' </summary>
    Public Shared Sub ClearNamesExecuted(ByVal sender As Object, ByVal e As ExecutedRoutedEventArgs)
        Try
            Dim vm As ViewModel = sender.DataContext
            For Each p As PeriodDefenition In vm.Periods
                p.Text = ""
            Next

        Catch ex As Exception
            MsgLogBox.LogWrite(ex)
            Debug.Print(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Clears the dates and the check box of every period inside IsUpdating and leaves names and
    ''' measures as they are.
    ''' </summary>
    Public Shared Sub CleanDatesExecuted(ByVal sender As Object, ByVal e As ExecutedRoutedEventArgs)
        Try
            Dim vm As ViewModel = sender.DataContext
            For Each p As PeriodDefenition In vm.Periods
                p.IsUpdating = True
                p.CheckIteratPticha = False
                p.From = Nothing
                p.Until = Nothing
                p.IsUpdating = False
            Next

        Catch ex As Exception
            MsgLogBox.LogWrite(ex)
            Debug.Print(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' When the dialog is accepted, all twelve From and Until values are copied back, so f.Periods
    ''' must hold at least twelve entries.
    ''' </summary>
    Public Shared Sub AutoFillDatesExecuted(ByVal sender As Object, ByVal e As ExecutedRoutedEventArgs)

        Try
            Dim f As New frmLiniarDates
            Dim owner As Window = sender
            Dim vm As ViewModel = owner.DataContext
            f.FlowDirection = owner.FlowDirection

            f.ShowDialog()
            ' OK sets Tag to 1; Cancel, like activating the window, sets it to 0.
            If f.Tag = 1 Then
                ' Only From and Until are copied; names, check boxes and measures keep their
                ' values.
                For i As Integer = 0 To 11
                    vm.Periods(i).From = f.Periods(i).From
                    vm.Periods(i).Until = f.Periods(i).Until
                Next
            End If
            f.Close()
            f = Nothing
        Catch ex As Exception
            Debug.Print(ex.Message)
            MsgLogBox.LogWrite(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Assigning DPath runs ValidateCSVPath. If the chosen file does not end in .csv or does not
    ''' exist, the assignment throws and the Catch logs it with DPath unchanged. An accepted path
    ''' runs OnDPathChange, which reloads the OBS values and measure names.
    ''' </summary>
    Public Shared Sub ChooseDataFileExecuted(ByVal sender As Object, ByVal e As ExecutedRoutedEventArgs)
        Try
            Dim owner As Window = sender

            Dim f As New frmCube
            f.FlowDirection = owner.FlowDirection
            If f.ShowDialog Then
                Dim vm As ViewModel = owner.DataContext
                If IsNothing(vm) Then
                    Exit Sub
                End If
                vm.DPath = f.SourceFile
                f.Close()
            End If

        Catch ex As Exception
            Debug.Print(ex.Message)
            MsgLogBox.LogWrite(ex)
        End Try
    End Sub

#End Region

#Region " Per Row commands "

    ''' <summary>
    ''' e.Parameter is used as a zero-based index into Periods. The row is disabled only when it has
    ''' no name and neither date; any exception, such as a missing or out-of-range parameter,
    ''' enables the command.
    ''' </summary>
    Public Shared Sub ClearRowCanExecute(ByVal sender As Object, ByVal e As CanExecuteRoutedEventArgs)
        Try
            Dim vm As ViewModel = sender.DataContext
            Dim p As PeriodDefenition = vm.Periods(CInt(e.Parameter))
            If String.IsNullOrEmpty(p.Text) AndAlso Not p.From.HasValue AndAlso Not p.Until.HasValue Then
                e.CanExecute = False
            Else
                e.CanExecute = True

            End If
        Catch ex As Exception
            e.CanExecute = True
        End Try
    End Sub

    ''' <summary>
    ''' Unlike ClearAllExecuted, this sets the row's Measure and QtyMeasure to the current
    ''' selections instead of emptying them. The parameter is the same zero-based index as in
    ''' ClearRowCanExecute.
    ''' </summary>
    Public Shared Sub ClearRowExecuted(ByVal sender As Object, ByVal e As ExecutedRoutedEventArgs)
        Try
            Dim vm As ViewModel = sender.DataContext
            If IsNothing(vm) OrElse IsNothing(e.Parameter) Then
                Exit Sub
            End If


            Dim p As PeriodDefenition = vm.Periods(CInt(e.Parameter))
            p.IsUpdating = True
            p.Text = ""
            p.From = Nothing
            p.Until = Nothing
            p.CheckIteratPticha = False
            p.IsUpdating = False
            p.DefaultMeasure = vm.SelectedMeasure
            p.DefaultQtyMeasure = vm.SelectedQtyMeasure
            p.Measure = vm.SelectedMeasure
            p.QtyMeasure = vm.SelectedQtyMeasure

        Catch ex As Exception
            MsgLogBox.LogWrite(ex)
            Debug.Print(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Here e.Parameter is one-based: parameter 1 maps to Periods(0) and 12 to Periods(11), as in
    ''' ComupdExecuted. A missing or negative parameter disables the command, as does a missing data
    ''' source or CSV path, and so does a row with no name and no dates.
    ''' </summary>
    Public Shared Sub ComupdCanExecute(ByVal sender As Object, ByVal e As CanExecuteRoutedEventArgs)
        Try
            If e.Parameter Is Nothing OrElse CInt(e.Parameter) < 0 Then
                e.CanExecute = False
                Exit Sub
            End If
            Dim vm As ViewModel = sender.DataContext
            If vm Is Nothing Then
                e.CanExecute = False
                Exit Sub
            End If

            Dim p As PeriodDefenition = vm.Periods(CInt(e.Parameter) - 1)
            If String.IsNullOrEmpty(vm.DataSource) OrElse String.IsNullOrEmpty(vm.DPath) Then
                e.CanExecute = False
            Else
                If String.IsNullOrEmpty(p.Text) AndAlso Not p.From.HasValue AndAlso Not p.Until.HasValue Then
                    e.CanExecute = False
                Else
                    e.CanExecute = True

                End If
            End If
        Catch ex As Exception
            Debug.Print(ex.Message)
            e.CanExecute = True
        End Try
    End Sub

    ''' <summary>
    ''' Opens the option dialog for one period, preloaded with that row's measures and the names in
    ''' the MES table. On OK both values are copied back exactly as returned, empty or not, whereas
    ''' GlobalMoneyMeasureExecuted ignores empty choices.
    ''' </summary>
    Public Shared Sub ComupdExecuted(ByVal sender As Object, ByVal e As ExecutedRoutedEventArgs)
        Try
            Dim f As New frmOption
            Dim owner As Window = sender
            Dim vm As ViewModel = owner.DataContext
            f.Owner = owner
            f.FlowDirection = owner.FlowDirection

            f.Measures = New List(Of String)
            For Each r In vm.cubeDataSet.Tables("MES").Rows
                f.Measures.Add(r(0))
            Next
            f.SelectedQtyName = vm.Periods(CInt(e.Parameter) - 1).QtyMeasure
            f.SelectedMeasureName = vm.Periods(CInt(e.Parameter) - 1).Measure
            If (f.ShowDialog()) Then
                vm.Periods(CInt(e.Parameter) - 1).Measure = f.SelectedMeasureName
                vm.Periods(CInt(e.Parameter) - 1).QtyMeasure = f.SelectedQtyName
            End If
            f.Close()
            f = Nothing
        Catch ex As Exception
            MsgLogBox.LogWrite(ex)
            Debug.Print(ex.Message)
        End Try
    End Sub

#End Region

#Region " ComboBox commands "


    ''' <summary>
    ''' Enabled when the ComboBox shows non-blank text. If the cast or the read throws, CanExecute
    ''' keeps its default of False.
    ''' </summary>
    Public Shared Sub DeleteDBSetCanExecute(ByVal sender As Object, ByVal e As CanExecuteRoutedEventArgs)
        Try
            Dim cb As ComboBox = sender
            If Not String.IsNullOrWhiteSpace(cb.Text) Then
                e.CanExecute = True
            Else
                e.CanExecute = False
            End If
        Catch ex As Exception
            MsgLogBox.LogWrite(ex)
            Debug.Print(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' The parameter "PR" deletes the selected period set and "DS" deletes both rows of the current
    ''' data source. Pending in-memory changes are saved with UpdateAll first; then the row is
    ''' marked deleted, its adapter's Update sends the delete, the name leaves its list, and the
    ''' first remaining name is selected. A missing parameter makes ToString throw into the outer
    ''' Catch, and any other value runs only the two UpdateAll calls.
    ''' </summary>
    Public Shared Sub DeleteDBSetExecuted(ByVal sender As Object, ByVal e As ExecutedRoutedEventArgs)
        Dim vm As ViewModel = Nothing
        Try
            vm = sender.DataContext
            If IsNothing(vm) Then
                Exit Sub
            End If
            If Not IsNothing(vm.mdbAdapter) AndAlso Not IsNothing(vm.mdbAdapter.Connection) Then
                Try
                    ' OleDbConnection.Open throws when the connection is already open, so each
                    ' Open is wrapped and its failure only logged.
                    vm.mdbAdapter.Connection.Open()
                Catch ex As Exception
                    MsgLogBox.LogWrite(ex)
                End Try
                Try
                    vm.mdbAdapter.UpdateAll(vm.mdbDataSet)
                Catch ex As Exception
                    MsgLogBox.LogWrite(ex)
                End Try
            End If
            If e.Parameter.ToString() = "PR" Then
                Dim pr = (From row In vm.mdbDataSet.Periods Where row.SetName = vm.SelectedPeriodSet).FirstOrDefault
                If Not IsNothing(pr) Then
                    ' Delete only marks the row; the adapter Update below removes the record from
                    ' the database.
                    pr.Delete()
                End If
                Try
                    If vm.PeriodSets.Contains(vm.SelectedPeriodSet) Then
                        vm.PeriodSets.Remove(vm.SelectedPeriodSet)
                    End If
                Catch
                End Try

                Try
                    If IsNothing(vm.mdbAdapter.PeriodsTableAdapter.Connection) Then
                        vm.mdbAdapter.PeriodsTableAdapter.Connection = vm.mdbAdapter.Connection
                    End If
                    If vm.mdbAdapter.PeriodsTableAdapter.Connection.State <> ConnectionState.Open Then vm.mdbAdapter.PeriodsTableAdapter.Connection.Open()
                    vm.mdbAdapter.PeriodsTableAdapter.Update(vm.mdbDataSet.Periods)
                Catch ex As Exception
                    MsgLogBox.LogWrite("Problem delete Periods record")
                    MsgLogBox.LogWrite(ex)
                End Try
                If vm.PeriodSets.Count > 0 Then
                    ' Selecting the first remaining set runs OnSelectedPeriodSetChanged, which
                    ' loads that set into Periods. When no set is left, the selection becomes
                    ' empty, that handler returns early, and ClearAllExecuted blanks the rows
                    ' instead.
                    vm.SelectedPeriodSet = vm.PeriodSets(0)
                Else
                    vm.SelectedPeriodSet = ""
                    ClearAllExecuted(sender, Nothing)
                End If
            ElseIf e.Parameter.ToString() = "DS" Then
                ' Both tables key on the same set name. The DataSourceInfo row and the
                ' MoneySetsMeasures row are deleted and saved separately, each in its own Try, so
                ' one failing table does not block the other.
                Dim ds = (From row In vm.mdbDataSet.DataSourceInfo Where row.SetName = vm.DataSource).FirstOrDefault
                If Not IsNothing(ds) Then
                    ds.Delete()
                End If

                Try
                    If IsNothing(vm.mdbAdapter.DataSourceInfoTableAdapter.Connection) Then
                        vm.mdbAdapter.DataSourceInfoTableAdapter.Connection = vm.mdbAdapter.Connection
                    End If
                    If vm.mdbAdapter.DataSourceInfoTableAdapter.Connection.State <> ConnectionState.Open Then vm.mdbAdapter.DataSourceInfoTableAdapter.Connection.Open()
                    vm.mdbAdapter.DataSourceInfoTableAdapter.Update(vm.mdbDataSet.DataSourceInfo)
                Catch ex As Exception
                    MsgLogBox.LogWrite("Problem Delete Data Source Info Record")
                    MsgLogBox.LogWrite(ex)
                End Try

                Dim ms = (From row In vm.mdbDataSet.MoneySetsMeasures Where row.SetName = vm.DataSource).FirstOrDefault
                If Not IsNothing(ms) Then
                    ms.Delete()
                End If

                Try
                    If IsNothing(vm.mdbAdapter.MoneySetsMeasuresTableAdapter.Connection) Then
                        vm.mdbAdapter.MoneySetsMeasuresTableAdapter.Connection = vm.mdbAdapter.Connection
                    End If
                    If vm.mdbAdapter.MoneySetsMeasuresTableAdapter.Connection.State <> ConnectionState.Open Then vm.mdbAdapter.MoneySetsMeasuresTableAdapter.Connection.Open()
                    vm.mdbAdapter.MoneySetsMeasuresTableAdapter.Update(vm.mdbDataSet.MoneySetsMeasures)
                Catch ex As Exception
                    MsgLogBox.LogWrite("Problem Delete Money Set Measures Record")
                    MsgLogBox.LogWrite(ex)
                End Try
                Try
                    If vm.DataSets.Contains(vm.DataSource) Then
                        vm.DataSets.Remove(vm.DataSource)
                    End If
                Catch ex As Exception

                End Try
                ' Selecting the first remaining name runs OnMeasureDataSourceChange, which loads
                ' its measures, OBS value and CSV path. An empty name makes that handler return
                ' without changing Periods.
                If vm.DataSets.Count > 0 Then
                    vm.DataSource = vm.DataSets(0)
                Else
                    vm.DataSource = ""
                End If
            End If
            ' A second UpdateAll saves the rows that the change handlers run above may have added
            ' or edited in memory.
            If Not IsNothing(vm.mdbAdapter) AndAlso Not IsNothing(vm.mdbAdapter.Connection) Then
                Try
                    vm.mdbAdapter.Connection.Open()
                Catch ex As Exception
                    MsgLogBox.LogWrite(ex)
                End Try
                Try
                    vm.mdbAdapter.UpdateAll(vm.mdbDataSet)
                Catch ex As Exception
                    MsgLogBox.LogWrite(ex)
                End Try
            End If

        Catch ex As Exception
            MsgLogBox.LogWrite(ex)
            Debug.Print(ex.Message)
        Finally
            If Not IsNothing(vm) AndAlso Not IsNothing(vm.mdbAdapter) AndAlso Not IsNothing(vm.mdbAdapter.Connection) Then
                vm.mdbAdapter.Connection.Close()
            End If
        End Try
    End Sub

#End Region

#Region " Save / Read Config "
    ''' <summary>
    ''' Requires Helper.IsValid(owner) and a CSV path. It writes the twelve periods into the row of
    ''' SelectedPeriodSet, the selections and per-period measures into the MoneySetsMeasures row of
    ''' DataSource, and OBS into its DataSourceInfo row, creating and inserting any missing row
    ''' first. Each table is saved by its own adapter, a final UpdateAll saves whatever remains, and
    ''' the Finally closes the connection.
    ''' </summary>
    Public Shared Sub SaveSettingsExecuted(ByVal sender As Object, ByVal e As ExecutedRoutedEventArgs)
        Dim vm As ViewModel = Nothing
        Try
            Dim owner As Window = sender
            vm = owner.DataContext
            If IsNothing(vm) Then
                Exit Sub
            End If

            If Not Helper.IsValid(owner) OrElse String.IsNullOrEmpty(vm.DPath) Then
                MsgLogBox.MsgBox(TXT("Please check form valid"), MsgBoxStyle.Critical, TXT("Errors found"))
                Exit Sub
            End If
            ' A missing connection is only logged. The Open below then throws, its Catch logs
            ' again, and saving continues.
            If IsNothing(vm.mdbAdapter) OrElse IsNothing(vm.mdbAdapter.Connection) Then
                MsgLogBox.LogWrite("Connection not set.")
            End If


            Try
                If IsNothing(vm.mdbDataSet) Then
                    vm.mdbDataSet = New CubToTikDataSet
                End If
                vm.mdbAdapter.Connection.Open()
            Catch ex As Exception
                MsgLogBox.LogWrite(ex)
            End Try

            ' Moving keyboard focus to the next element makes the focused input lose focus. That
            ' commits a TextBox binding that updates on LostFocus, so the last typed value is in
            ' Periods before it is read.
            Dim tRequest As New TraversalRequest(FocusNavigationDirection.Next)
            Dim keyboardFocus As UIElement = DirectCast(Keyboard.FocusedElement, UIElement)

            If Not IsNothing(keyboardFocus) Then
                keyboardFocus.MoveFocus(tRequest)
            End If

            Dim pRow As CubToTikDataSet.PeriodsRow
            ' update periods
            If Not String.IsNullOrEmpty(vm.SelectedPeriodSet) Then

                pRow = (From r In vm.mdbDataSet.Periods Where r.SetName = vm.SelectedPeriodSet).FirstOrDefault
                If IsNothing(pRow) Then
                    Try
                        ' A missing row is added and saved at once with UpdateAll. If that fails,
                        ' the row stays in memory and is still filled below.
                        pRow = vm.mdbDataSet.Periods.NewRow
                        pRow.SetName = vm.SelectedPeriodSet
                        vm.mdbDataSet.Periods.AddPeriodsRow(pRow)
                        vm.mdbAdapter.UpdateAll(vm.mdbDataSet)
                    Catch ex As Exception
                        MsgLogBox.LogWrite(ex)
                    End Try
                End If
                For Each p As PeriodDefenition In vm.Periods
                    ' The column suffix is the list position plus one: Periods(0) writes
                    ' PeriodName1, FromDate1, UntillDate1 and includeOpenBalans1.
                    Dim pe As Integer = vm.Periods.IndexOf(p) + 1
                    If String.IsNullOrEmpty(p.Text) Then
                        ' An empty name is stored as ChrW(&H200F) instead of an empty value.
                        ' OnSelectedPeriodSetChanged and GetDataSoon strip that character when
                        ' they read the name back.
                        pRow("PeriodName" & pe) = ChrW(&H200F)
                    Else
                        pRow("PeriodName" & pe) = p.Text
                    End If
                    If Not p.From.HasValue Then
                        pRow("FromDate" & pe) = DBNull.Value
                    Else
                        pRow("FromDate" & pe) = p.From
                    End If

                    If Not p.Until.HasValue Then
                        pRow("UntillDate" & pe) = DBNull.Value
                    Else
                        pRow("UntillDate" & pe) = p.Until
                    End If
                    ' Stored as a Boolean; an unset check box is written as False.
                    pRow("includeOpenBalans" & pe) = Not IsNothing(p.CheckIteratPticha) AndAlso p.CheckIteratPticha
                Next

                Try
                    If IsNothing(vm.mdbAdapter.PeriodsTableAdapter.Connection) Then
                        vm.mdbAdapter.PeriodsTableAdapter.Connection = vm.mdbAdapter.Connection
                    End If
                    If vm.mdbAdapter.PeriodsTableAdapter.Connection.State <> ConnectionState.Open Then vm.mdbAdapter.PeriodsTableAdapter.Connection.Open()
                    vm.mdbAdapter.PeriodsTableAdapter.Update(vm.mdbDataSet.Periods)
                Catch ex As Exception
                    MsgLogBox.LogWrite("Problem save periods")
                    MsgLogBox.LogWrite(ex)
                End Try
            End If
            ' update money sets and measures
            If Not String.IsNullOrEmpty(vm.DataSource) Then
                Dim msRow As CubToTikDataSet.MoneySetsMeasuresRow
                msRow = (From r In vm.mdbDataSet.MoneySetsMeasures Where r.SetName = vm.DataSource).FirstOrDefault
                If IsNothing(msRow) Then
                    ' A missing row is created and saved at once, the same pattern used for the
                    ' Periods and DataSourceInfo rows.
                    msRow = vm.mdbDataSet.MoneySetsMeasures.NewRow
                    msRow.SetName = vm.DataSource
                    vm.mdbDataSet.MoneySetsMeasures.AddMoneySetsMeasuresRow(msRow)
                    Try
                        If IsNothing(vm.mdbAdapter.MoneySetsMeasuresTableAdapter.Connection) Then
                            vm.mdbAdapter.MoneySetsMeasuresTableAdapter.Connection = vm.mdbAdapter.Connection
                        End If
                        If vm.mdbAdapter.MoneySetsMeasuresTableAdapter.Connection.State <> ConnectionState.Open Then vm.mdbAdapter.MoneySetsMeasuresTableAdapter.Connection.Open()
                        vm.mdbAdapter.MoneySetsMeasuresTableAdapter.Update(vm.mdbDataSet.MoneySetsMeasures)
                    Catch ex As Exception
                        MsgLogBox.LogWrite("Problem save measures")
                        MsgLogBox.LogWrite(ex)
                    End Try
                End If
                ' Each default moves in one direction only: an empty selection takes the stored
                ' Measure0 or Qty0, and a set selection overwrites it. Example: SelectedMeasure
                ' empty and Measure0 "Sales" gives SelectedMeasure "Sales", which in turn resets
                ' every period's default through SelectedMeasureChanged.
                If String.IsNullOrWhiteSpace(vm.SelectedMeasure) Then
                    vm.SelectedMeasure = msRow.Measure0
                Else
                    msRow.Measure0 = vm.SelectedMeasure
                End If
                If String.IsNullOrWhiteSpace(vm.SelectedQtyMeasure) Then
                    vm.SelectedQtyMeasure = msRow.Qty0
                Else
                    msRow.Qty0 = vm.SelectedQtyMeasure
                End If
                ' All twelve per-period pairs are written, empty values included, so the row
                ' mirrors Periods exactly. On the next load, LoadMDBData fills the empty half of a
                ' pair from the defaults.
                For i As Integer = 1 To 12
                    msRow.SetField(Of String)("Qty" & i, vm.Periods(i - 1).QtyMeasure)
                    msRow.SetField(Of String)("Measure" & i, vm.Periods(i - 1).Measure)
                Next
                Try
                    If IsNothing(vm.mdbAdapter.MoneySetsMeasuresTableAdapter.Connection) Then
                        vm.mdbAdapter.MoneySetsMeasuresTableAdapter.Connection = vm.mdbAdapter.Connection
                    End If
                    If vm.mdbAdapter.MoneySetsMeasuresTableAdapter.Connection.State <> ConnectionState.Open Then vm.mdbAdapter.MoneySetsMeasuresTableAdapter.Connection.Open()
                    vm.mdbAdapter.MoneySetsMeasuresTableAdapter.Update(vm.mdbDataSet.MoneySetsMeasures)
                Catch ex As Exception
                    MsgLogBox.LogWrite("Problem save measures")
                    MsgLogBox.LogWrite(ex)
                End Try

                Dim dsRow As CubToTikDataSet.DataSourceInfoRow  'DataSource table
                dsRow = (From r In vm.mdbDataSet.DataSourceInfo Where r.SetName = vm.DataSource).FirstOrDefault
                If IsNothing(dsRow) Then
                    dsRow = vm.mdbDataSet.DataSourceInfo.NewRow
                    dsRow.SetName = vm.DataSource
                    vm.mdbDataSet.DataSourceInfo.AddDataSourceInfoRow(dsRow)
                    Try
                        If IsNothing(vm.mdbAdapter.DataSourceInfoTableAdapter.Connection) Then
                            vm.mdbAdapter.DataSourceInfoTableAdapter.Connection = vm.mdbAdapter.Connection
                        End If
                        If vm.mdbAdapter.DataSourceInfoTableAdapter.Connection.State <> ConnectionState.Open Then vm.mdbAdapter.DataSourceInfoTableAdapter.Connection.Open()
                        vm.mdbAdapter.DataSourceInfoTableAdapter.Update(vm.mdbDataSet.DataSourceInfo)
                    Catch ex As Exception
                        MsgLogBox.LogWrite("Problem save data source info")
                        MsgLogBox.LogWrite(ex)
                    End Try
                End If
                ' Only OBS is set here. OnDPathChange has already changed CubeFile in memory, and
                ' the Update below saves it.
                dsRow.OBS = vm.OBS
                Try
                    If IsNothing(vm.mdbAdapter.DataSourceInfoTableAdapter.Connection) Then
                        vm.mdbAdapter.DataSourceInfoTableAdapter.Connection = vm.mdbAdapter.Connection
                    End If
                    If vm.mdbAdapter.DataSourceInfoTableAdapter.Connection.State <> ConnectionState.Open Then vm.mdbAdapter.DataSourceInfoTableAdapter.Connection.Open()
                    vm.mdbAdapter.DataSourceInfoTableAdapter.Update(vm.mdbDataSet.DataSourceInfo)

                Catch ex As Exception
                    MsgLogBox.LogWrite("Problem save data source info")
                    MsgLogBox.LogWrite(ex)
                End Try
            End If
            ' Runs outside the inner Try blocks, so a failure here goes to the outer Catch. It
            ' saves pending changes in all three tables.
            vm.mdbAdapter.UpdateAll(vm.mdbDataSet)
        Catch ex As Exception
            MsgLogBox.LogWrite(ex)
            Debug.Print(ex.Message)
        Finally
            If Not IsNothing(vm) AndAlso Not IsNothing(vm.mdbAdapter) AndAlso Not IsNothing(vm.mdbAdapter.Connection) Then
                vm.mdbAdapter.Connection.Close()
            End If
        End Try

    End Sub

#End Region

#Region " Run Query "

    ''' <summary>
    ''' The steps run in this order: remember the chosen data source and period set, build the
    ''' CubeDB table, write it to CubeDB.xlsx in WorkPath, close the database connection, record the
    ''' CSV's write time, and set DialogResult to True. Setting DialogResult closes a window opened
    ''' with ShowDialog. If building or exporting throws, the Catch logs it and the window stays
    ''' open.
    ''' </summary>
    Public Shared Sub RunQueryExecuted(ByVal sender As Object, ByVal e As ExecutedRoutedEventArgs)
        Try
            Mouse.SetCursor(Cursors.Wait)
            Dim owner As Window = sender
            Dim vm As ViewModel = owner.DataContext
            If Not Helper.IsValid(owner) OrElse String.IsNullOrEmpty(vm.DPath) Then
                MsgLogBox.MsgBox(TXT("Please check form valid"), MsgBoxStyle.Critical, TXT("Errors found"))
                Exit Sub
            End If

            vm.PutLastDataSource()
            vm.PutLastPeriodSet()
            vm.GetDataSoon("CubeDB")
            ' ExportToExcelSoon deletes an existing file of this name before saving.
            vm.ExportToExcelSoon(vm.cubeDataSet.Tables("CubeDB"), WorkPath & "\CubeDB.xlsx")
            If vm.mdbAdapter.Connection IsNot Nothing Then
                vm.mdbAdapter.Connection.Close()
            End If
            ' Runs only after the export succeeded, because an exception before this line goes
            ' straight to the Catch.
            vm.PutCubeDate()
            owner.DialogResult = True
        Catch ex As Exception
            MsgLogBox.LogWrite(ex)
            Debug.Print(ex.Message)
        Finally
            Mouse.SetCursor(Cursors.Arrow)
        End Try
    End Sub


#End Region

#Region " Property Changed handlers "
    ''' <summary>
    ''' Runs when DataSource changes to a non-empty name, and adds that name to DataSets if it is
    ''' missing. For MoneySetsMeasures, an existing row loads its defaults and per-period measures
    ''' into the ViewModel; otherwise a new row copies the previous set's row, or the first row, and
    ''' takes its defaults from the MES table. For DataSourceInfo, an existing row supplies OBS, the
    ''' database path and the CSV path; otherwise a new row is built from the current values. New
    ''' rows stay in memory until a save.
    ''' </summary>
    Private Shared Sub OnMeasureDataSourceChange(ByVal d As DependencyObject, ByVal e As DependencyPropertyChangedEventArgs)
        Dim _vm As ViewModel = Nothing
        Try

            _vm = DirectCast(d, ViewModel)
            If IsNothing(_vm) OrElse String.IsNullOrEmpty(e.NewValue) Then
                Exit Sub
            End If

            If Not _vm.DataSets.Contains(e.NewValue) Then
                _vm.DataSets.Add(e.NewValue.ToString)
            End If

            'update MoneySetsMeasures 
            Try
                ' Falls back to the first row when the previous name has no row, so a new set
                ' still inherits a full set of measure columns.
                Dim ms As CubToTikDataSet.MoneySetsMeasuresRow = (From r In _vm.mdbDataSet.MoneySetsMeasures Where r.SetName = e.OldValue).FirstOrDefault
                If IsNothing(ms) Then
                    ms = _vm.mdbDataSet.MoneySetsMeasures.FirstOrDefault
                End If
                Dim ds As CubToTikDataSet.MoneySetsMeasuresRow = (From r In _vm.mdbDataSet.MoneySetsMeasures Where r.SetName = e.NewValue).FirstOrDefault
                If IsNothing(ds) Then


                    ds = _vm.mdbDataSet.MoneySetsMeasures.NewRow
                    If Not IsNothing(ms) Then

                        ' The copied values include the old name in column 0, which the next line
                        ' overwrites, so SetName must stay the first column of the table.
                        ds.ItemArray = DirectCast(ms.ItemArray.Clone, Object())
                    End If
                    ds.SetField(Of Object)(0, e.NewValue)

                    'set default money and quantity
                    If String.IsNullOrEmpty(_vm.SelectedMeasure) Then
                        ' Needs the MES table with at least one row. When it is missing, the
                        ' exception ends this block and the new row is never added to the table.
                        Dim Dvalue = _vm.cubeDataSet.Tables("MES").Rows(0).Item(0)
                        If Not String.IsNullOrEmpty(Dvalue) Then
                            _vm.SelectedMeasure = Dvalue
                            ds.SetField(Of String)("Measure0", _vm.SelectedMeasure)
                        End If
                    End If
                    If String.IsNullOrEmpty(_vm.SelectedQtyMeasure) Then
                        Dim Dvalue As String = Nothing
                        ' The default quantity is the first measure name matching the Like pattern
                        ' "q*t*y*" (case-insensitive), for example "Qty" or "Quantity". Otherwise the last measure
                        ' column in the file is used.
                        Dim Qrow = _vm.cubeDataSet.Tables("MES").Select().FirstOrDefault(Function(r) r(0).ToString().ToLower() Like "q*t*y*")
                        If IsNothing(Qrow) Then
                            ' With no matching name, the last MES row is used. An empty MES table
                            ' makes this line throw into the block's Catch.
                            Qrow = _vm.cubeDataSet.Tables("MES").Rows(_vm.cubeDataSet.Tables("MES").Rows.Count - 1)
                        End If
                        If Not IsNothing(Qrow) Then
                            Dvalue = Qrow(0)
                        End If
                        If Not String.IsNullOrEmpty(Dvalue) Then
                            _vm.SelectedQtyMeasure = Dvalue
                            ds.SetField(Of String)("Qty0", _vm.SelectedQtyMeasure)
                        End If
                    End If
                    ' New rows start with IsCalculated1 to IsCalculated12 set to 0.
                    For i = 1 To 12
                        ds.SetField(Of Integer)("IsCalculated" & i, 0)
                    Next
                    _vm.mdbDataSet.MoneySetsMeasures.Rows.Add(ds)
                Else
                    ' Setting the two selections already pushes them to every period's defaults
                    ' through SelectedMeasureChanged. The loop also loads each period's own
                    ' Measure and QtyMeasure from columns 1 to 12.
                    _vm.SelectedMeasure = ds.Measure0
                    _vm.SelectedQtyMeasure = ds.Qty0
                    For i As Integer = 1 To 12
                        _vm.Periods(i - 1).DefaultMeasure = _vm.SelectedMeasure
                        _vm.Periods(i - 1).DefaultQtyMeasure = _vm.SelectedQtyMeasure
                        _vm.Periods(i - 1).Measure = ds.Field(Of String)("Measure" & i)
                        _vm.Periods(i - 1).QtyMeasure = ds.Field(Of String)("Qty" & i)
                    Next
                End If
            Catch ex As Exception
                MsgLogBox.LogWrite(ex)
            End Try
            'update DataSourceInfo 
            Try
                ' The old name's row is found first because a new row copies all its values before
                ' its name and file details are replaced.
                Dim oldDSource As CubToTikDataSet.DataSourceInfoRow = (From r In _vm.mdbDataSet.DataSourceInfo Where r.SetName = e.OldValue).FirstOrDefault
                Dim newDSource As CubToTikDataSet.DataSourceInfoRow = (From r In _vm.mdbDataSet.DataSourceInfo Where r.SetName = e.NewValue).FirstOrDefault
                If IsNothing(newDSource) Then
                    newDSource = _vm.mdbDataSet.DataSourceInfo.NewRow
                    If Not IsNothing(oldDSource) Then

                        newDSource.ItemArray = DirectCast(oldDSource.ItemArray.Clone, Object())
                    End If
                    newDSource.SetField(Of Object)(0, e.NewValue)
                    ' A new data source takes the CSV path, OBS value and database path currently
                    ' on screen. The cube name is the fixed literal, and both extra file columns
                    ' are empty.
                    newDSource.CubeFile = _vm.DPath
                    newDSource.CubeName = "1TIK"
                    newDSource.OBS = _vm.OBS

                    newDSource.MelvoTixMDB = _vm.MDBPath
                    newDSource.AccFile = ""
                    newDSource.ActFile = ""

                    _vm.mdbDataSet.DataSourceInfo.Rows.Add(newDSource)
                Else
                    ' OBS and MDBPath are set before DPath so that OnDPathChange, which the DPath
                    ' assignment runs, sees the stored OBS value; UpdateOBS keeps it if the new
                    ' file lists it. When the stored path equals the current DPath, no change
                    ' callback runs and the lists are not reloaded.
                    _vm.OBS = newDSource.OBS
                    _vm.MDBPath = newDSource.MelvoTixMDB
                    Try
                        ' A stored path that fails ValidateCSVPath, such as a file that has been
                        ' moved, makes this assignment throw. The path is then cleared both in the
                        ' row and on screen.
                        _vm.DPath = newDSource.CubeFile
                    Catch ex As Exception
                        MsgLogBox.LogWrite("Problem to set CSV Path")
                        MsgLogBox.LogWrite(ex)
                        newDSource.CubeFile = ""
                        _vm.DPath = ""
                    End Try
                End If
            Catch ex As Exception
                MsgLogBox.LogWrite(ex)
            End Try
        Catch ex As Exception
            MsgLogBox.LogWrite(ex)
            Debug.Print(ex.Message)

        Finally

        End Try

    End Sub
    ''' <summary>
    ''' Copies the new path into the current data source's DataSourceInfo row in memory, clears both
    ''' selections, and rebuilds the OBS values and measure names from the file. The selections are
    ''' then taken from the data source's Measure0 and Qty0, and any that are still empty fall back
    ''' to the first and last MES names. Example: a header ending in Sales, Cost, Qty with no stored
    ''' defaults gives SelectedMeasure "Sales" and SelectedQtyMeasure "Qty".
    ''' </summary>
    Private Shared Sub OnDPathChange(ByVal d As DependencyObject, ByVal e As DependencyPropertyChangedEventArgs)
        Dim _vm As ViewModel = Nothing
        Try
            _vm = DirectCast(d, ViewModel)
            If IsNothing(_vm) Then
                Exit Sub
            End If
            Try
                'update row values in mdbDataSet.DataSourceInfo
                Dim ds = (From r In _vm.mdbDataSet.DataSourceInfo Where r.SetName = _vm.DataSource).FirstOrDefault
                If Not IsNothing(ds) AndAlso Not ds.CubeFile = _vm.DPath Then
                    ds.CubeFile = _vm.DPath
                End If
            Catch ex As Exception
                MsgLogBox.LogWrite("Problem to update CSV Path in mdb")
                MsgLogBox.LogWrite(ex)
            End Try
            ' Clearing first makes the fallback checks below see empty selections even when the
            ' previous file's measure names were still selected.
            _vm.SelectedMeasure = Nothing
            _vm.SelectedQtyMeasure = Nothing

            ' The calls run in this order: CreateCSVSchema, then UpdateOBS, then
            ' UpdateMeasureList, whose MES table the fallbacks below read.
            ModCreateDB.CreateCSVSchema(_vm.DPath)
            _vm.UpdateOBS()
            _vm.UpdateMeasureList()
            'fill money and qty measures
            If Not String.IsNullOrEmpty(_vm.DataSource) Then
                Dim ms As CubToTikDataSet.MoneySetsMeasuresRow = (From r In _vm.mdbDataSet.MoneySetsMeasures Where r.SetName = _vm.DataSource).FirstOrDefault
                If Not IsNothing(ms) Then
                    If Not String.IsNullOrEmpty(ms.Measure0) Then
                        _vm.SelectedMeasure = ms.Measure0
                    End If
                    If Not String.IsNullOrEmpty(ms.Qty0) Then
                        _vm.SelectedQtyMeasure = ms.Qty0
                    End If
                End If
            End If
            ' Tables.Contains guards against a missing MES table. An empty MES table makes Rows(0)
            ' throw, and the Catch below then tries the same fallback once more.
            If String.IsNullOrEmpty(_vm.SelectedMeasure) AndAlso _vm.cubeDataSet.Tables.Contains("MES") Then
                _vm.SelectedMeasure = (CStr(_vm.cubeDataSet.Tables("MES").Rows(0).Item(0)))
            End If
            If String.IsNullOrEmpty(_vm.SelectedQtyMeasure) AndAlso _vm.cubeDataSet.Tables.Contains("MES") Then
                _vm.SelectedQtyMeasure = (CStr(_vm.cubeDataSet.Tables("MES").Rows(_vm.cubeDataSet.Tables("MES").Rows.Count - 1).Item(0)))
            End If

        Catch ex As Exception
            Debug.Print(ex.Message)
            MsgLogBox.LogWrite(ex)
            Try
                _vm.SelectedMeasure = IIf(IsNothing(_vm.cubeDataSet) OrElse IsNothing(_vm.cubeDataSet.Tables("MES")), "", (_vm.cubeDataSet.Tables("MES").Rows(0).Item(0)))
                _vm.SelectedQtyMeasure = IIf(IsNothing(_vm.cubeDataSet) OrElse IsNothing(_vm.cubeDataSet.Tables("MES")), "", _vm.cubeDataSet.Tables("MES").Rows(_vm.cubeDataSet.Tables("MES").Rows.Count - 1).Item(0))
            Catch exx As Exception
                Debug.Print(exx.Message)
                MsgLogBox.LogWrite(exx)
            End Try
        End Try

    End Sub

    ''' <summary>
    ''' A name that is not yet listed is added, and a new Periods row is created as a copy of the
    ''' previous set's row with column 0 renamed. Periods itself is not changed, so the next
    ''' SaveSettingsExecuted saves the rows on screen under the new name. A listed name loads its
    ''' row into the twelve periods; when no row matches, a detached new row with default column
    ''' values is read, which blanks the periods.
    ''' </summary>
    Public Shared Sub OnSelectedPeriodSetChanged(ByVal d As DependencyObject, ByVal e As DependencyPropertyChangedEventArgs)
        Dim _vm As ViewModel = Nothing
        Try
            _vm = DirectCast(d, ViewModel)
            If String.IsNullOrEmpty(e.NewValue) Then
                Exit Sub
            End If
            ' The check compares against the displayed names, which LoadMDBData stripped of
            ' ChrW(&H200F), while the lookup below compares SetName exactly.
            If Not _vm.PeriodSets.Contains(e.NewValue) Then
                _vm.PeriodSets.Add(e.NewValue.ToString)
                Try
                    Dim per As CubToTikDataSet.PeriodsRow = (From r In _vm.mdbDataSet.Periods Where r.SetName = e.OldValue).FirstOrDefault
                    Dim newPeriodRow As DataRow = _vm.mdbDataSet.Periods.NewRow
                    If Not IsNothing(per) Then
                        newPeriodRow.ItemArray = DirectCast(per.ItemArray.Clone, Object())
                    End If
                    newPeriodRow.SetField(Of Object)(0, e.NewValue)
                    _vm.mdbDataSet.Periods.Rows.Add(newPeriodRow)
                Catch
                End Try

            Else

                If Not IsNothing(_vm.mdbDataSet) AndAlso Not IsNothing(_vm.mdbDataSet.Periods) Then
                    Dim pRow As CubToTikDataSet.PeriodsRow
                    pRow = (From r In _vm.mdbDataSet.Periods Where r.SetName = _vm.SelectedPeriodSet).FirstOrDefault
                    If IsNothing(pRow) Then
                        pRow = _vm.mdbDataSet.Periods.NewRow
                        pRow.SetName = _vm.SelectedPeriodSet
                    End If

                    For Each p As PeriodDefenition In _vm.Periods
                        ' IsUpdating stays True while the name, dates and check box are loaded,
                        ' and is reset after each row.
                        p.IsUpdating = True
                        Dim pe As Integer = _vm.Periods.IndexOf(p) + 1
                        If IsDBNull(pRow("PeriodName" & pe)) Then
                            p.Text = ""
                        Else
                            ' Removes the ChrW(&H200F) that SaveSettingsExecuted stores for empty
                            ' names, so such periods show an empty name.
                            p.Text = pRow("PeriodName" & pe).trim.replace(ChrW(&H200F), "")
                        End If
                        If IsDBNull(pRow("FromDate" & pe)) Then
                            p.From = Date.MinValue
                            p.From = Nothing
                        Else
                            p.From = pRow("FromDate" & pe)
                        End If
                        If IsDBNull(pRow("UntillDate" & pe)) Then
                            p.Until = Date.MinValue
                            p.Until = Nothing
                        Else
                            p.Until = pRow("UntillDate" & pe)
                        End If
                        If IsDBNull(pRow("includeOpenBalans" & pe)) Then
                            p.CheckIteratPticha = False
                        Else
                            p.CheckIteratPticha = pRow("includeOpenBalans" & pe)
                        End If
                        p.IsUpdating = False
                    Next

                End If


            End If
        Catch ex As Exception
            MsgLogBox.LogWrite(ex)
            Debug.Print(ex.Message)

        Finally

        End Try

    End Sub

    ''' <summary>
    ''' Applies the new value to every period. InitPeriods reads AutoFrom directly when it builds
    ''' rows, so both paths stay in step; OnAutoUntilChanged does the same for IsAutoUntil.
    ''' </summary>
    Public Shared Sub OnAutoFromChanged(ByVal d As DependencyObject, ByVal e As DependencyPropertyChangedEventArgs)
        Dim _vm As ViewModel
        Try
            _vm = DirectCast(d, ViewModel)
            For Each p As PeriodDefenition In _vm.Periods
                p.IsAutoFrom = CBool(e.NewValue)
            Next
        Catch ex As Exception
            MsgLogBox.LogWrite(ex)
        End Try
    End Sub

    Public Shared Sub OnAutoUntilChanged(ByVal d As DependencyObject, ByVal e As DependencyPropertyChangedEventArgs)
        Dim _vm As ViewModel
        Try
            _vm = DirectCast(d, ViewModel)
            For Each p As PeriodDefenition In _vm.Periods
                p.IsAutoUntil = CBool(e.NewValue)
            Next
        Catch ex As Exception
            MsgLogBox.LogWrite(ex)
        End Try
    End Sub
#End Region

#Region " GetData from required period "

    ''' <summary>
    ''' Builds one grouped SQL statement for the text driver. The main file is grouped by its short
    ''' Tik columns and inner-joined once per named period to a subquery that selects that period's
    ''' measure and quantity columns within its date range. Periods without a name contribute NULL
    ''' columns, and the result is filled into cubeDataSet under tableName.
    ''' </summary>
    Private Sub GetData(tableName As String)
        Try
            Dim select1 As String = "Select Min(OpenBalance) as OB, "
            Dim group1 As String = " Group By "
            Dim from1 As String = "[" & IO.Path.GetFileName(DPath) & "] tblMain "
            Dim onkey As String = " On {0}.[Tik] = {1}.[Tik] "
            Dim where1 As String = " where ObsNum1 = @obs "

            Dim p As CubToTikDataSet.PeriodsRow = (From row In mdbDataSet.Periods Where row.SetName = SelectedPeriodSet).FirstOrDefault
            Dim m = (From row In mdbDataSet.MoneySetsMeasures Where row.SetName = DataSource).FirstOrDefault

            ' Takes the header names that contain tik and are shorter than five characters: Tik
            ' and Tik1 qualify, Tik10 does not.
            For Each s As String In (From hd In ModCreateDB.lstHeaders Where hd.ToLower.Contains("tik") AndAlso hd.Length < 5)
                select1 += " tblMain.[" & s & "], "
                group1 += " tblMain.[" & s & "], "
            Next

            ' Removes the trailing comma and space left by the loop; select1 is trimmed the same
            ' way further down.
            group1 = group1.Substring(0, group1.Length - 2)
            Dim pRem As New List(Of Integer)
            For i As Integer = 1 To 12
                If Not String.IsNullOrEmpty(p("PeriodName" & i)) Then
                    select1 += " Sum(tbl" & i & ".Measure) as [M" & i & "], Sum(tbl" & i & ".Qty) as [Q" & i & "], "

                    ' Each period wraps the FROM clause built so far in parentheses before adding
                    ' its join, because the ACE SQL dialect needs nested parentheses when several
                    ' joins are chained. Example with periods 1 and 2: ((main inner join (...)
                    ' tbl1 On ...) inner join (...) tbl2 On ...).
                    from1 = "(" & from1 & " inner join (select tik, ["
                    from1 += m("Measure" & i) & "] as [Measure] "
                    from1 += " , ["
                    from1 += m("Qty" & i) & "] as [Qty]"
                    from1 = from1 & " from [" & IO.Path.GetFileName(DPath) & "] where Dates BETWEEN @f" & i & " AND @u" & i & " "
                    ' With the check box cleared, only rows whose OpenBalance is 1 are joined.
                    If Not p("includeOpenBalans" & i) Then
                        from1 &= " AND OpenBalance = 1 "
                    End If
                    from1 &= ") tbl" & i & String.Format(onkey, "tblMain", "tbl" & i) & ")"
                    pRem.Add(i)
                Else
                    select1 += " NULL as M" & i & ", NULL as Q" & i & ", "
                End If
            Next
            from1 = " From " & from1
            select1 = select1.Substring(0, select1.Length - 2)
            select1 = select1 & from1 & where1 & group1

            Dim acscon = String.Format("Provider=Microsoft.ACE.OLEDB.12.0; Data Source={0};Extended Properties=""text;HDR=Yes;FMT=Delimited""",
                 Path.GetDirectoryName(DPath))

            Dim ada As New OleDbDataAdapter(select1, acscon)

            'ok DB is good
            For Each pp As Integer In pRem
                ' OLE DB binds parameters by position, so they are added in the order their
                ' markers appear in the text: the date pairs in the FROM clause first, then @obs
                ' in the WHERE clause. Both dates must be present; a null date fails the cast and
                ' the method logs the error.
                ada.SelectCommand.Parameters.AddWithValue("@f" & pp, DirectCast(p("FromDate" & pp), Date))
                ada.SelectCommand.Parameters.AddWithValue("@u" & pp, DirectCast(p("UntillDate" & pp), Date))
            Next
            ada.SelectCommand.Parameters.AddWithValue("@obs", If(OBS, ""))
            ada.SelectCommand.Connection.Open()

            If IsNothing(cubeDataSet) Then
                cubeDataSet = New CubToTikDataSet
            End If

            Try
                ada.Fill(cubeDataSet, tableName)
            Finally
                ada.SelectCommand.Connection.Close()
            End Try

        Catch ex As Exception
            MsgLogBox.LogWrite(ex)
            Debug.Print(ex.Message)
        End Try
    End Sub


    ''' <summary>
    ''' Reads every CSV row for the OBS value within the dates of the named periods into table CSV,
    ''' and sums measure and quantity per combination of the ten Tik columns into one stage table
    ''' per period. It then builds tableName with one row per combination and a Q and M column per
    ''' period. Combinations whose absolute values total 0.1 or less are left out, and exceptions
    ''' are logged and rethrown to the caller.
    ''' </summary>
    Public Sub GetDataSoon(tableName As String)

        Try

            MsgLogBox.LogWrite("Getting Data For: " & DataSource & " in periods: " & SelectedPeriodSet)
            Dim select1 As String = "Select * from [" & IO.Path.GetFileName(DPath) & "] "
            Dim where1 As String = " Where ObsNum1 = @obs AND ( "
            Dim p As CubToTikDataSet.PeriodsRow = (From row In mdbDataSet.Periods Where row.SetName = SelectedPeriodSet).FirstOrDefault
            If IsNothing(p) Then
                MsgLogBox.LogWrite("No period records returned!")
                Exit Sub
            End If
            Dim m = (From row In mdbDataSet.MoneySetsMeasures Where row.SetName = DataSource).FirstOrDefault
            If IsNothing(m) Then
                MsgLogBox.LogWrite("No Measure records returned!")
                Exit Sub
            End If
            'check wheter its possible to run it
            If p.PeriodName1.ToString() & p.PeriodName2.ToString() & p.PeriodName3.ToString() & p.PeriodName4.ToString() & p.PeriodName5.ToString() &
                    p.PeriodName6.ToString & p.PeriodName7.ToString & p.PeriodName8.ToString & p.PeriodName9.ToString & p.PeriodName10.ToString &
                    p.PeriodName11.ToString & p.PeriodName12.ToString = String.Empty Then
                'something goes wrong!
                MsgLogBox.LogWrite("Can't get basic period defenition, trying reload mdb")
                ' This branch runs only when the twelve names joined give the empty string; a name
                ' holding only ChrW(&H200F) counts as set. LoadMDBData then reloads the database,
                ' which also replaces cubeDataSet and refills DataSets, PeriodSets and OBSList,
                ' before both rows are looked up once more.
                mdbDataSet = New CubToTikDataSet
                LoadMDBData()
                p = (From row In mdbDataSet.Periods Where row.SetName = SelectedPeriodSet).FirstOrDefault
                m = (From row In mdbDataSet.MoneySetsMeasures Where row.SetName = DataSource).FirstOrDefault
                If IsNothing(p) OrElse IsNothing(m) Then
                    MsgLogBox.LogWrite("Failed...")
                    Exit Sub
                End If
            Else
                MsgLogBox.LogWrite("Period Definition OK, continued...")
            End If

            Dim pRem As New List(Of Integer)
            For i As Integer = 1 To 12
                ' A period counts as defined only when it has a from date and its name, with
                ' ChrW(&H200F) removed and trimmed, is not empty. SaveSettingsExecuted stores that
                ' character for periods with no name.
                Dim pName As String = p.Field(Of String)("PeriodName" & i).Replace(ChrW(&H200F), "").Trim
                If Not String.IsNullOrEmpty(pName) AndAlso p.Field(Of Date?)("FromDate" & i).HasValue Then
                    where1 &= " (Dates BETWEEN @f" & i & " AND @u" & i & " ) OR"
                    pRem.Add(i)
                End If
            Next
            ' Drops the trailing OR and closes the group. Example with periods 1 and 3: Where
            ' ObsNum1 = @obs AND ( (Dates BETWEEN @f1 AND @u1 ) OR (Dates BETWEEN @f3 AND @u3 ) ).
            ' At least one period must qualify; with none, the text ends in AND ) and Fill throws.
            where1 = where1.Substring(0, where1.Length - 2) & " )"
            select1 &= where1
            MsgLogBox.LogWrite("CSV Select Command: " & select1)
            Dim acscon = String.Format("Provider=Microsoft.ACE.OLEDB.12.0; Data Source={0};Extended Properties=""text;HDR=Yes;FMT=Delimited""",
                 Path.GetDirectoryName(DPath))

            Dim ada As New OleDbDataAdapter(select1, acscon)
            ' @obs is added first because it is the first marker in the text. The date pairs
            ' follow in period order, matching their order in the WHERE clause, because OLE DB
            ' binds by position.
            ada.SelectCommand.Parameters.AddWithValue("@obs", If(OBS, ""))

            'ok DB is good

            For Each f As Integer In pRem
                Dim fd As Date? = p.Field(Of Date?)("FromDate" & f)
                Dim ud As Date? = p.Field(Of Date?)("UntillDate" & f)
                ' A period with no from date was left out of pRem and of the SQL text above, so
                ' it never reaches this point.
                If Not fd.HasValue Then
                    Continue For
                End If
                ' A period without an until date covers its from date alone.
                If Not ud.HasValue Then ud = fd
                ada.SelectCommand.Parameters.AddWithValue("@f" & f, fd.Value)
                ada.SelectCommand.Parameters.AddWithValue("@u" & f, ud.Value)
            Next

            ada.SelectCommand.Connection.Open()
            Try
                If IsNothing(cubeDataSet) Then
                    cubeDataSet = New CubToTikDataSet
                End If
                ada.Fill(cubeDataSet, "CSV")
            Finally
                ada.SelectCommand.Connection.Close()
            End Try
            If cubeDataSet.Tables.Contains(tableName) Then cubeDataSet.Tables.Remove(tableName)
            'Create new table that will contain the entire data set
            Dim newTable As New DataTable
            newTable.TableName = tableName
            ' The result table is rebuilt on each run. It has eleven text columns, Updated plus
            ' the ten Tik columns, followed by a Q and M pair per period; ExportToExcelSoon relies
            ' on this layout.
            newTable.Columns.Add("Updated", GetType(String))
            newTable.Columns.Add("Tik", GetType(String))
            newTable.Columns.Add("Tik1", GetType(String))
            newTable.Columns.Add("Tik4", GetType(String))
            newTable.Columns.Add("Tik7", GetType(String))
            newTable.Columns.Add("Tik8", GetType(String))
            newTable.Columns.Add("Tik9", GetType(String))
            newTable.Columns.Add("Tik5", GetType(String))
            newTable.Columns.Add("Tik6", GetType(String))
            newTable.Columns.Add("Tik2", GetType(String))
            newTable.Columns.Add("Tik3", GetType(String))
            For i As Integer = 1 To 12
                ' Names combine the position with the period's on-screen text, for example
                ' Q2>Spring and M2>Spring, so two periods with the same text still get distinct
                ' columns.
                newTable.Columns.Add("Q" & i & ">" & Periods(i - 1).Text, GetType(Double))
                newTable.Columns.Add("M" & i & ">" & Periods(i - 1).Text, GetType(Double))
            Next
            cubeDataSet.Tables.Add(newTable)

            'loop over selected periods
            For Each pp As Integer In pRem.ToList()
                ' The loop iterates a copy of pRem because a period that has neither its own nor a
                ' default measure or quantity is removed from pRem inside the loop. The removal
                ' keeps that period out of the final sums.
                Try
                    Dim measure As String
                    Dim qty As String
                    If String.IsNullOrEmpty(CStr(p.Item("FromDate" & pp))) Then
                        Continue For
                    End If
                    'take MoneyAndMeasures from current row
                    measure = m.Item("Measure" & pp).ToString
                    qty = m.Item("Qty" & pp).ToString
                    ' An empty per-period measure or quantity falls back to Measure0 or Qty0. If
                    ' that is empty too, the period is dropped, and an exception ends only this
                    ' iteration and is logged by the Catch below.
                    If String.IsNullOrEmpty(measure) Then
                        MsgLogBox.LogWrite("Wrong measure (not set) for period: " & pp)
                        measure = m.Item("Measure0").ToString
                        If String.IsNullOrEmpty(measure) Then
                            pRem.Remove(pp)
                            Throw New Exception("Wrong measure/qty setting for period: " & pp & " ; Measure: " & measure & " ; Quantity: " & qty)
                        End If
                        MsgLogBox.LogWrite("  fixing buy set it to default: " & measure)
                    End If
                    If String.IsNullOrEmpty(qty) Then
                        MsgLogBox.LogWrite("Wrong quantity (not set) for period: " & pp)
                        qty = m.Item("Qty0").ToString
                        If String.IsNullOrEmpty(qty) Then
                            pRem.Remove(pp)
                            Throw New Exception("Wrong measure/qty setting for period: " & pp & " ; Measure: " & measure & " ; Quantity: " & qty)
                        End If
                        MsgLogBox.LogWrite("  fixing buy set it to default: " & qty)
                    End If
                    'Query cubeDataSet for given period
                    Dim fDate As Nullable(Of Date) = p.Field(Of Date?)("FromDate" & pp)
                    Dim uDate As Nullable(Of Date) = p.Field(Of Date?)("UntillDate" & pp)
                    Dim includeOB As Boolean = False
                    ' includeOB is True only for a period that has no until date and has its check
                    ' box set.
                    If Not uDate.HasValue Then
                        uDate = fDate
                        includeOB = p.Field(Of Boolean)("includeOpenBalans" & pp)
                    End If
                    ' Dates must come back as a date type and the measure and quantity columns as
                    ' Double; otherwise Field throws and this period is skipped. Empty values
                    ' count as 0.
                    Dim rows = (From csv As DataRow In cubeDataSet.Tables("CSV") Where
                                csv.Field(Of Date?)("Dates") IsNot Nothing AndAlso
                                csv.Field(Of Date?)("Dates") >= fDate AndAlso
                                csv.Field(Of Date?)("Dates") <= uDate).Select(Function(csv) New With
                                                                              {
                                                                                 .Tik = csv("TiK").ToString,
                                                                                 .Tik1 = csv("Tik1").ToString,
                                                                                 .Tik2 = csv("Tik2").ToString,
                                                                                 .Tik3 = csv("Tik3").ToString,
                                                                                 .Tik4 = csv("Tik4").ToString,
                                                                                 .Tik5 = csv("Tik5").ToString,
                                                                                 .Tik6 = csv("Tik6").ToString,
                                                                                 .Tik7 = csv("Tik7").ToString,
                                                                                 .Tik8 = csv("Tik8").ToString,
                                                                                 .Tik9 = csv("Tik9").ToString,
                                                                                 .Measure = csv.Field(Of Nullable(Of Double))(measure).GetValueOrDefault,
                                                                                 .Qty = csv.Field(Of Nullable(Of Double))(qty).GetValueOrDefault,
                                                                                 .OB = csv("OpenBalance").ToString
                                                                             })

                    'per a client request if iteration option not checked - use only strict dates and not OB 
                    If p.Item("includeOpenBalans" & pp) = False Then
                        ' The open-balance filter works in three cases. With the check box
                        ' cleared, only rows with OpenBalance 1 are kept. With the box set and no
                        ' until date, only rows with 0 are kept. With the box set and an until
                        ' date, every row is kept.
                        rows = (From r In rows Where r.OB = "1")
                    ElseIf includeOB Then
                        rows = (From r In rows Where r.OB = "0")
                    Else
                        rows = (From r In rows Where True = True)
                    End If
                    ' Anonymous types declared with Key compare by value, so rows with identical
                    ' Tik values fall into one group and their measures and quantities are summed.
                    Dim rowGroup = rows.GroupBy(Function(t) New With {Key t.Tik, Key t.Tik1, Key t.Tik2, Key t.Tik3, Key t.Tik4, Key t.Tik5, Key t.Tik6, Key t.Tik7, Key t.Tik8, Key t.Tik9})
                    Dim newRows = rowGroup.Select(Function(grp) New With {.tik = grp.Key.Tik, .tik1 = grp.Key.Tik1, .tik2 = grp.Key.Tik2, .tik3 = grp.Key.Tik3, .tik4 = grp.Key.Tik4, .tik5 = grp.Key.Tik5, .tik6 = grp.Key.Tik6, .tik7 = grp.Key.Tik7, .tik8 = grp.Key.Tik8, .tik9 = grp.Key.Tik9, .measure = grp.Sum(Function(x) x.Measure), .qty = grp.Sum(Function(x) x.Qty)})
                    'create dataTable for the period    
                    Dim tblName As String = "tbl" & pp
                    ' The stage tables tbl1 to tbl12 persist in cubeDataSet, and a later run
                    ' clears and refills them.
                    If Not cubeDataSet.Tables.Contains(tblName) Then
                        Dim stagetbl As New DataTable
                        stagetbl.TableName = tblName
                        stagetbl.Columns.Add("Tik", GetType(String))
                        stagetbl.Columns.Add("Tik1", GetType(String))
                        stagetbl.Columns.Add("Tik4", GetType(String))
                        stagetbl.Columns.Add("Tik7", GetType(String))
                        stagetbl.Columns.Add("Tik8", GetType(String))
                        stagetbl.Columns.Add("Tik9", GetType(String))
                        stagetbl.Columns.Add("Tik5", GetType(String))
                        stagetbl.Columns.Add("Tik6", GetType(String))
                        stagetbl.Columns.Add("Tik2", GetType(String))
                        stagetbl.Columns.Add("Tik3", GetType(String))
                        stagetbl.Columns.Add("Qty", GetType(Double))
                        stagetbl.Columns.Add("Measure", GetType(Double))
                        cubeDataSet.Tables.Add(stagetbl)

                    Else
                        cubeDataSet.Tables(tblName).Clear()
                    End If
                    'insert data
                    Dim stageRow As DataRow
                    For Each r In newRows
                        stageRow = cubeDataSet.Tables(tblName).NewRow
                        stageRow.Item("Tik") = r.tik
                        stageRow.Item("Tik1") = r.tik1
                        stageRow.Item("Tik2") = r.tik2
                        stageRow.Item("Tik3") = r.tik3
                        stageRow.Item("Tik4") = r.tik4
                        stageRow.Item("Tik5") = r.tik5
                        stageRow.Item("Tik6") = r.tik6
                        stageRow.Item("Tik7") = r.tik7
                        stageRow.Item("Tik8") = r.tik8
                        stageRow.Item("Tik9") = r.tik9
                        stageRow.Item("Measure") = r.measure
                        stageRow.Item("Qty") = r.qty
                        cubeDataSet.Tables(tblName).Rows.Add(stageRow)
                    Next
                Catch ex As Exception
                    MsgLogBox.LogWrite("Problem in GetData. Period iteration: " & pp)
                    MsgLogBox.LogWrite(ex)
                    Debug.Print(ex.Message)
                End Try
            Next

            ' The candidate output rows are every distinct Tik combination in the CSV rows,
            ' whichever period or open-balance filter matched them. They are ordered in the same
            ' column order the result table uses.
            Dim rws = cubeDataSet.Tables("CSV").Select()
            Dim q = From r As DataRow In rws
                    Group By
                        TiK = r.Field(Of String)("TiK"),
                        Tik1 = r.Field(Of String)("Tik1"),
                        Tik2 = r.Field(Of String)("Tik2"),
                        Tik3 = r.Field(Of String)("Tik3"),
                        Tik4 = r.Field(Of String)("Tik4"),
                        Tik5 = r.Field(Of String)("Tik5"),
                        Tik6 = r.Field(Of String)("Tik6"),
                        Tik7 = r.Field(Of String)("Tik7"),
                        Tik8 = r.Field(Of String)("Tik8"),
                        Tik9 = r.Field(Of String)("Tik9") Into g = Group
                    Select TiK, Tik1, Tik2, Tik3, Tik4, Tik5, Tik6, Tik7, Tik8, Tik9
            For Each a In (From row In q Order By row.TiK, row.Tik1, row.Tik4, row.Tik7, row.Tik8, row.Tik9, row.Tik5, row.Tik6, row.Tik2, row.Tik3)
                Try
                    Dim newRow As DataRow = cubeDataSet.Tables(tableName).NewRow
                    newRow("Updated") = "0"
                    newRow("Tik") = a.TiK
                    newRow("Tik1") = a.Tik1
                    newRow("Tik2") = a.Tik2
                    newRow("Tik3") = a.Tik3
                    newRow("Tik4") = a.Tik4
                    newRow("Tik5") = a.Tik5
                    newRow("Tik6") = a.Tik6
                    newRow("Tik7") = a.Tik7
                    newRow("Tik8") = a.Tik8
                    newRow("Tik9") = a.Tik9
                    Dim valueSum As Double = 0
                    For Each pp In pRem
                        'put values to row for given pp
                        If Not cubeDataSet.Tables.Contains("tbl" & pp) Then Exit For
                        ' The check just above stops at the first period without a stage table, so
                        ' that period and any later ones stay null in this row.
                        Dim colm As String = "M" & pp & ">" & Periods(pp - 1).Text
                        Dim colq As String = "Q" & pp & ">" & Periods(pp - 1).Text
                        Dim mySrc As DataTable = cubeDataSet.Tables("tbl" & pp)
                        Dim tik As String = a.TiK
                        Dim t1 = a.Tik1
                        Dim t2 = a.Tik2
                        Dim t3 = a.Tik3
                        Dim t4 = a.Tik4
                        Dim t5 = a.Tik5
                        Dim t6 = a.Tik6
                        Dim t7 = a.Tik7
                        Dim t8 = a.Tik8
                        Dim t9 = a.Tik9
                        Dim filterRows As IEnumerable(Of DataRow) = (From tk As DataRow In mySrc.Select Where tk("Tik") = tik AndAlso tk("Tik1") = t1 AndAlso tk("Tik2") = t2 AndAlso tk("Tik3") = t3 AndAlso tk("Tik4") = t4 AndAlso tk("Tik5") = t5 AndAlso tk("Tik6") = t6 AndAlso tk("Tik7") = t7 AndAlso tk("Tik8") = t8 AndAlso tk("Tik9") = t9)
                        ' Sums the staged rows that match all ten Tik values; no match gives 0.
                        newRow.SetField(Of Double)(colm, (From r As DataRow In filterRows Select r.Field(Of Double)("Measure")).Sum)
                        newRow.SetField(Of Double)(colq, (From r As DataRow In filterRows Select r.Field(Of Double)("Qty")).Sum)
                        ' Adds absolute values so that positive and negative amounts do not
                        ' cancel. Example: M1 = 5 and Q1 = -2 give 7, so the row is kept; all
                        ' zeros give 0 and the row is skipped.
                        valueSum = valueSum + Math.Abs(newRow.Field(Of Double)(colm)) + Math.Abs(newRow.Field(Of Double)(colq))
                    Next
                    If valueSum > 0.1 Then
                        cubeDataSet.Tables(tableName).Rows.Add(newRow)
                    End If
                Catch ex As Exception
                    MsgLogBox.LogWrite(ex)
                    Debug.Print(ex.Message)
                End Try

            Next
        Catch ex As Exception
            MsgLogBox.LogWrite(ex)
            Debug.Print(ex.Message)
            Throw
        Finally
        End Try
    End Sub


#End Region

#Region " ExportToExcel "

    ''' <summary>
    ''' Builds the header and the body as object arrays and assigns each to a Range in one call. The
    ''' first eleven columns get empty headings and a text format, matching the Updated and ten Tik
    ''' columns that GetDataSoon puts first. Text values get a leading apostrophe, numeric zeros are
    ''' written empty, and an existing file is deleted before SaveAs runs with alerts off. Per-cell
    ''' errors are logged and skipped; other errors are logged and rethrown, and Excel is quit in
    ''' the Finally.
    ''' </summary>
    Public Sub ExportToExcelSoon(ByVal dtTemp As DataTable, ByVal filepath As String)
        Dim appExcel As Microsoft.Office.Interop.Excel.Application = Nothing
        Try
            Dim colNum As Integer = dtTemp.Columns.Count

            'Start a new workbook in Excel.
            appExcel = New Microsoft.Office.Interop.Excel.Application
            Dim workBook As Microsoft.Office.Interop.Excel.Workbook = appExcel.Workbooks.Add()
            Dim workSheet As Microsoft.Office.Interop.Excel.Worksheet = CType(workBook.ActiveSheet, Microsoft.Office.Interop.Excel.Worksheet)
            workSheet.Name = "Data"

            ' VB array bounds are inclusive, so heading and data each have one spare slot. The
            ' ranges below cover only colNum columns and rowsNum rows.
            Dim heading(colNum) As Object
            For c = 0 To colNum - 1
                ' Indexes 0 to 10 are the eleven columns A to K, which are formatted as text
                ' below; their heading cells stay empty.
                If c > 10 Then
                    heading(c) = dtTemp.Columns(c).ColumnName
                Else
                    heading(c) = ""
                End If
            Next

            Dim hRange As Microsoft.Office.Interop.Excel.Range = workSheet.Range(workSheet.Cells(1, 1), workSheet.Cells(1, colNum))
            hRange.Value = heading
            Dim rowsNum As Integer = dtTemp.Rows.Count
            Dim data(rowsNum, colNum) As Object

            'this will try to protect Tik column values to being auto corrupted by excel
            workSheet.Columns.NumberFormat = "0;-0;;@"
            ' The format 0;-0;;@ shows integers, hides zeros and keeps text. Columns A to K are
            ' then set to plain text so Tik codes with leading zeros are not turned into numbers.
            workSheet.Columns("A:K").NumberFormat = "@"

            For i As Integer = 0 To rowsNum - 1
                For j As Integer = 0 To colNum - 1
                    Try
                        If IsDBNull(dtTemp.Rows(i)(j)) Then
                            data(i, j) = ""
                        Else
                            If dtTemp.Columns(j).DataType() Is GetType(String) Then
                                ' The apostrophe prefix makes Excel store the value as text even
                                ' where a column format would convert it.
                                data(i, j) = "'" & dtTemp.Rows(i)(j)
                            Else
                                If dtTemp.Rows(i)(j) = 0 Then
                                    data(i, j) = ""   'do not print zeros
                                Else
                                    data(i, j) = dtTemp.Rows(i)(j)
                                End If

                            End If
                        End If
                    Catch ex As Exception
                        MsgLogBox.LogWrite("Problem to put data to a cell j=" & i & " i=" & j)
                        MsgLogBox.LogWrite(ex)
                    End Try
                Next
            Next
            ' The body starts at row 2, under the headings, and spans rowsNum rows.
            workSheet.Range(workSheet.Cells(2, 1), workSheet.Cells(rowsNum + 1, colNum)).Value = data

            workSheet.Columns.AutoFit()
            Dim DisplayAlerts As Boolean = appExcel.DisplayAlerts
            ' Alerts are turned off so SaveAs does not stop on a prompt; the previous setting is
            ' restored after saving.
            appExcel.DisplayAlerts = False

            If File.Exists(filepath) Then
                Try
                    Kill(filepath)
                Catch ex As Exception
                    MsgLogBox.LogWrite("Problem delete " & filepath)
                    MsgLogBox.LogWrite(ex)
                End Try
            End If

            workBook.SaveAs(filepath)

            ReleaseObject(workSheet)
            appExcel.DisplayAlerts = DisplayAlerts
        Catch ex As Exception
            MsgLogBox.LogWrite(ex)
            Throw
        Finally
            If appExcel IsNot Nothing Then
                ' Quitting, releasing the COM object and then collecting lets the Excel process
                ' exit instead of staying in the background.
                appExcel.Quit()
                ReleaseObject(appExcel)
                GC.Collect()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Deletes any existing file, writes the headers and then every cell with one COM call each,
    ''' and saves with exclusive access. Exceptions are not reported; the Finally still quits and
    ''' releases Excel.
    ''' </summary>
    Public Sub ExportToExcel(ByVal dtTemp As DataTable, ByVal filepath As String)
        Dim appExcel As Microsoft.Office.Interop.Excel.Application = Nothing
        Try
            Dim strFileName As String = filepath

            If File.Exists(strFileName) Then
                File.Delete(strFileName)
            End If

            'Start a new workbook in Excel.
            appExcel = New Microsoft.Office.Interop.Excel.Application
            Dim workBook As Microsoft.Office.Interop.Excel.Workbook = appExcel.Workbooks.Add()
            Dim workSheet As Microsoft.Office.Interop.Excel.Worksheet = CType(workBook.ActiveSheet, Microsoft.Office.Interop.Excel.Worksheet)
            workSheet.Name = "Data"

            Dim dt As DataTable = dtTemp
            Dim columnIndex As Integer = 0
            Dim rowIndex As Integer = 0
            For Each col As DataColumn In dt.Columns
                columnIndex += 1
                workSheet.Cells(1, columnIndex) = col.ColumnName

            Next

            For Each row As DataRow In dt.Rows

                rowIndex += 1
                columnIndex = 0
                For Each col As DataColumn In dt.Columns
                    columnIndex += 1
                    workSheet.Cells(rowIndex + 1, columnIndex) = row(col.ColumnName)
                Next

            Next


            workSheet.Columns.AutoFit()
            MsgLogBox.LogWrite("Saving Excel to:   " & strFileName)
            workBook.SaveAs(strFileName, , , , , , Microsoft.Office.Interop.Excel.XlSaveAsAccessMode.xlExclusive)
            ReleaseObject(workSheet)
            workBook.Close(False)
            ReleaseObject(workBook)
        Catch
        Finally
            If appExcel IsNot Nothing Then
                appExcel.Quit()
                ReleaseObject(appExcel)
                GC.Collect()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Calls ReleaseComObject until the reference count reaches zero, so the runtime wrapper no
    ''' longer holds the COM object. Exceptions are ignored, such as the one for an object that is
    ''' not a COM wrapper.
    ''' </summary>
    Private Sub ReleaseObject(ByVal o As Object)
        Try
            While (System.Runtime.InteropServices.Marshal.ReleaseComObject(o) > 0)
            End While
        Catch
        Finally
            o = Nothing
        End Try
    End Sub
#End Region

#Region " Validation handlers "
    ''' <summary>
    ''' Validation callback for DPath. An empty string is allowed so the path can be cleared; any
    ''' other value must end in .csv, in any letter case, and name a file that exists when it is
    ''' set.
    ''' </summary>
    Public Shared Function ValidateCSVPath(ByVal o As Object) As Boolean
        If String.IsNullOrEmpty(o.ToString()) Then
            Return True
        ElseIf o.ToString().ToLower().EndsWith(".csv") AndAlso File.Exists(o.ToString()) Then
            Return True
        End If
        Return False
    End Function

#End Region

#Region " Update dependency props from UI "
    ''' <summary>
    ''' Stores the data source name in the ini file through ModPublics.IniTikWrite.
    ''' GetLastDataSource reads the same key back, and assigning it there runs
    ''' OnMeasureDataSourceChange; PutLastPeriodSet and GetLastPeriodSet form the same pair for the
    ''' period set.
    ''' </summary>
    Sub PutLastDataSource()
        Try
            ModPublics.IniTikWrite("MelvoTix", "LastCubeQueryData", DataSource)
        Catch ex As Exception
            MsgLogBox.LogWrite(ex)
        End Try
    End Sub

    Sub PutCubeDate()
        Try
            ' The CSV's last write time is stored as fourteen digits, from year to second, with a
            ' 24-hour clock and no separators.
            ModPublics.IniTikWrite("MelvoTix", "CubeDate", File.GetLastWriteTime(DPath).ToString("yyyyMMddHHmmss"))
        Catch ex As Exception
            MsgLogBox.LogWrite(ex)
        End Try
    End Sub

    Sub GetLastDataSource()
        Try
            DataSource = ModPublics.IniTikRead("MelvoTix", "LastCubeQueryData")
        Catch ex As Exception
            MsgLogBox.LogWrite(ex)
        End Try
    End Sub
    Sub PutLastPeriodSet()
        Try
            ModPublics.IniTikWrite("MelvoTix", "LastCubeQueryPeriods", SelectedPeriodSet)
        Catch ex As Exception
            MsgLogBox.LogWrite(ex)
        End Try
    End Sub
    Sub GetLastPeriodSet()
        Try
            SelectedPeriodSet = ModPublics.IniTikRead("MelvoTix", "LastCubeQueryPeriods")
        Catch ex As Exception
            MsgLogBox.LogWrite(ex)
        End Try
    End Sub
#End Region

#Region " Update used measures in cubeDataSet "

    ''' <summary>
    ''' Reads distinct pairs of ObsNum1 and TikXlFileName, so the same ObsNum1 can appear in OBSList
    ''' more than once when it pairs with several file names. OBS keeps its value if the list
    ''' contains it. Otherwise it takes the current data source's stored OBS, and if that is not
    ''' listed either, the first list entry, or Nothing for an empty list.
    ''' </summary>
    Private Sub UpdateOBS()
        Try
            Dim sql As String = ""
            Dim csvPath As String = DPath
            If Not String.IsNullOrEmpty(DPath) Then
                sql = "Select distinct ObsNum1, TikXlFileName from [" & IO.Path.GetFileName(DPath) & "]"
            Else
                ' Without a CSV path, the first data source with a csv file is read. When there is
                ' none, mainRow is Nothing and the resulting exception is logged.
                Dim mainRow = (From r In mdbDataSet.DataSourceInfo Where Path.GetExtension(r.CubeFile).ToLower().Contains("csv")).FirstOrDefault
                sql = "select distinct ObsNum1, TikXlFileName from [" & IO.Path.GetFileName(mainRow.CubeFile) & "]"
                csvPath = mainRow.CubeFile
            End If
            Dim acscon = String.Format("Provider=Microsoft.ACE.OLEDB.12.0; Data Source={0};Extended Properties=""text;FMT=Delimited;HDR=Yes"";",
                 Path.GetDirectoryName(csvPath))
            If IsNothing(cubeDataSet) Then
                cubeDataSet = New DataSet
            End If

            ' The OBS table is emptied before Fill so that a repeated call does not add the same
            ' values again.
            If IsNothing(cubeDataSet.Tables("OBS")) Then
                cubeDataSet.Tables.Add("OBS")
            Else
                cubeDataSet.Tables("OBS").Clear()
            End If
            Dim ada As New OleDbDataAdapter(sql, acscon)
            ada.SelectCommand.Connection.Open()
            Try
                ada.Fill(cubeDataSet, "OBS")
            Finally
                ada.SelectCommand.Connection.Close()
            End Try
            OBSList.Clear()
            For Each row In cubeDataSet.Tables("OBS").Rows
                OBSList.Add(row(0))
            Next
            If String.IsNullOrEmpty(OBS) OrElse Not OBSList.Contains(OBS) Then
                'try to get obs from config table
                If Not IsNothing(mdbDataSet) AndAlso Not String.IsNullOrEmpty(DataSource) Then
                    Dim ds As CubToTikDataSet.DataSourceInfoRow = (From i In mdbDataSet.DataSourceInfo Where i.SetName = DataSource).FirstOrDefault
                    If Not IsNothing(ds) Then
                        OBS = ds.OBS
                    End If
                End If

            End If
            If String.IsNullOrEmpty(OBS) OrElse Not OBSList.Contains(OBS) Then
                OBS = OBSList.FirstOrDefault
            End If
        Catch ex As Exception
            MsgLogBox.LogWrite(ex)
            Debug.Print(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Builds the MES table from the first line of the CSV file, split on tabs. It walks from the
    ''' last header backwards, stops at the first empty header or one containing tik, and inserts
    ''' each name at position 0 to keep file order. Example: Tik, Tik1, Sales, Cost, Qty gives
    ''' Sales, Cost, Qty. The reader is closed in the Finally.
    ''' </summary>
    Private Sub UpdateMeasureList()
        Dim sr As StreamReader = Nothing
        Try
            If IsNothing(cubeDataSet) Then
                cubeDataSet = New CubToTikDataSet
            End If

            If Not cubeDataSet.Tables.Contains("MES") Then
                cubeDataSet.Tables.Add("MES")
                cubeDataSet.Tables("MES").Columns.Add("Measure", GetType(String))

            End If
            ' Cleared on every call, so the table holds only the current file's names; a failed
            ' read leaves it empty.
            cubeDataSet.Tables("MES").Clear()
            Dim adrow As DataRow
            'Fill with measures: read the header line of the csv file and take the columns after the last Tik column
            sr = New StreamReader(DPath)
            Dim headers As List(Of String) = sr.ReadLine.Split(vbTab).ToList
            For i As Integer = headers.Count - 1 To 0 Step -1
                If String.IsNullOrEmpty(headers(i)) OrElse headers(i).ToLower.Contains("tik") Then
                    Exit For
                End If
                adrow = cubeDataSet.Tables("MES").NewRow
                adrow(0) = headers(i)
                cubeDataSet.Tables("MES").Rows.InsertAt(adrow, 0)
            Next

        Catch ex As Exception
            MsgLogBox.LogWrite(ex)
            Debug.Print(ex.Message)
        Finally
            If Not IsNothing(sr) Then sr.Close()
        End Try

    End Sub

#End Region

End Class
