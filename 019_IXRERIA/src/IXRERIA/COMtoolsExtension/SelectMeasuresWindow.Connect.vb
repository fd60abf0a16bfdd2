Namespace IXRERIA.COMtoolsExtension
Partial Public Class SelectMeasuresWindow
    Inherits System.Windows.Window

    ''' <summary>
    ''' Joins the elements of SelectMeasuresWindow.xaml to the window's fields and handlers while
    ''' InitializeComponent loads it: connectionId numbers the named elements and the elements with
    ''' events in the order of the XAML.
    ''' </summary>
    Public Sub Connect(connectionId As Integer, target As Object) Implements System.Windows.Markup.IComponentConnector.Connect
        ' Each case casts target to the element type declared at that position in the XAML, so
        ' reordering the XAML without matching these ids would cast the wrong element and throw
        ' InvalidCastException.
        Select Case connectionId
            Case 1
                ' Id 1 is the window itself. Its Loaded handler reads the settings, sets the title
                ' and culture, and enables cancellation on every background worker.
                AddHandler CType(target, SelectMeasuresWindow).Loaded, AddressOf Me.Window_Loaded
                AddHandler CType(target, SelectMeasuresWindow).Closing, AddressOf Me.Window_Closing
                AddHandler CType(target, SelectMeasuresWindow).IsVisibleChanged, AddressOf Me.Window_IsVisibleChanged
                AddHandler CType(target, SelectMeasuresWindow).SizeChanged, AddressOf Me.Window_SizeChanged
            Case 2
                ' WPF raises Filter for each item whenever the view is refreshed, and
                ' TargetMeasures_Filter decides whether that item is shown.
                AddHandler CType(target, System.Windows.Data.CollectionViewSource).Filter, AddressOf Me.TargetMeasures_Filter
            Case 3
                ' Elements that only raise events get no field, so their handlers can reach them
                ' only through sender.
                AddHandler CType(target, System.Windows.Controls.MenuItem).Click, AddressOf Me.MenuItem_Click
            Case 4
                Me.root = CType(target, System.Windows.Controls.Grid)
            Case 5
                Me.rowMain = CType(target, System.Windows.Controls.RowDefinition)
            Case 6
                Me.rowAdditional = CType(target, System.Windows.Controls.RowDefinition)
            Case 7
                ' OnSourceFileChanged switches the ribbon tab through this field, so a file-name
                ' change handled before this case runs would find rbMain still Nothing.
                Me.rbMain = CType(target, System.Windows.Controls.Ribbon.Ribbon)
            Case 8
                Me.btnCloseSource = CType(target, System.Windows.Controls.Ribbon.RibbonButton)
                AddHandler Me.btnCloseSource.Click, AddressOf Me.BtnCloseSource_Click
            Case 9
                Me.btnCloseTarget = CType(target, System.Windows.Controls.Ribbon.RibbonButton)
                AddHandler Me.btnCloseTarget.Click, AddressOf Me.BtnCloseTarget_Click
            Case 10
                ' These ribbon buttons keep no field, so their handlers are the only code tied to
                ' them.
                AddHandler CType(target, System.Windows.Controls.Ribbon.RibbonButton).Click, AddressOf Me.BtnRefreshPT_Click
            Case 11
                AddHandler CType(target, System.Windows.Controls.Ribbon.RibbonButton).Click, AddressOf Me.BtnRefreshConnections_Click
            Case 12
                AddHandler CType(target, System.Windows.Controls.Ribbon.RibbonButton).Click, AddressOf Me.Settings_Click
            Case 13
                AddHandler CType(target, System.Windows.Controls.Ribbon.RibbonButton).Click, AddressOf Me.About_Click
            Case 14
                Me.btnDeleteSourceFile = CType(target, System.Windows.Controls.Button)
            Case 15
                Me.btnSearchSourceFile = CType(target, System.Windows.Controls.Button)
            Case 16
                Me.txtSourceFile = CType(target, System.Windows.Controls.TextBox)
                ' Both file text boxes share txt_PreviewKeyUp, so that handler has to tell them
                ' apart by sender.
                AddHandler Me.txtSourceFile.PreviewKeyUp, AddressOf Me.txt_PreviewKeyUp
            Case 17
                Me.btnDeleteSheet = CType(target, System.Windows.Controls.Button)
            Case 18
                Me.cmbSheets = CType(target, System.Windows.Controls.ComboBox)
                AddHandler Me.cmbSheets.SelectionChanged, AddressOf Me.CmbSheets_SelectionChanged
                AddHandler Me.cmbSheets.KeyUp, AddressOf Me.CmbSheets_KeyUp
                ' Because PreviewMouseDown tunnels, its handler runs before the combo box handles
                ' the click itself.
                AddHandler Me.cmbSheets.PreviewMouseDown, AddressOf Me.CmbSheets_PreviewMouseDown
            Case 19
                Me.btnCancelList = CType(target, System.Windows.Controls.Button)
                AddHandler Me.btnCancelList.Click, AddressOf Me.BtnCancelList_Click
            Case 20
                ' FormatDAX makes this bar visible while it formats a sheet.
                Me.pbList = CType(target, System.Windows.Controls.ProgressBar)
            Case 21
                Me.lstSource = CType(target, System.Windows.Controls.ListView)
                ' Both measure lists share the SelectionChanged and KeyUp handlers. Only the
                ' source list adds PreviewKeyUp and DragEnter, and only the target list adds
                ' PreviewMouseLeftButtonDown.
                AddHandler Me.lstSource.SelectionChanged, AddressOf Me.Lst_SelectionChanged
                AddHandler Me.lstSource.KeyUp, AddressOf Me.lst_KeyUp
                AddHandler Me.lstSource.PreviewKeyUp, AddressOf Me.LstSource_PreviewKeyUp
                AddHandler Me.lstSource.PreviewMouseMove, AddressOf Me.LstSource_PreviewMouseMove
                AddHandler Me.lstSource.DragEnter, AddressOf Me.LstSource_DragEnter
            Case 22
                Me.btnSearchTargetFile = CType(target, System.Windows.Controls.Button)
            Case 23
                Me.txtTargetFile = CType(target, System.Windows.Controls.TextBox)
                AddHandler Me.txtTargetFile.PreviewKeyUp, AddressOf Me.txt_PreviewKeyUp
            Case 24
                Me.cmbTargetTables = CType(target, System.Windows.Controls.ComboBox)
            Case 25
                Me.btnCancelModel = CType(target, System.Windows.Controls.Button)
                AddHandler Me.btnCancelModel.Click, AddressOf Me.BtnCancelModel_Click
            Case 26
                Me.pbModel = CType(target, System.Windows.Controls.ProgressBar)
            Case 27
                Me.lstTarget = CType(target, System.Windows.Controls.ListView)
                AddHandler Me.lstTarget.SelectionChanged, AddressOf Me.Lst_SelectionChanged
                AddHandler Me.lstTarget.KeyUp, AddressOf Me.lst_KeyUp
                AddHandler Me.lstTarget.PreviewMouseMove, AddressOf Me.LstTarget_PreviewMouseMove
                ' PreviewMouseMove and PreviewMouseLeftButtonDown tunnel, so these handlers see
                ' the mouse before the ListView acts on it.
                AddHandler Me.lstTarget.PreviewMouseLeftButtonDown, AddressOf Me.LstTarget_PreviewMouseLeftButtonDown
            Case 28
                AddHandler CType(target, System.Windows.Controls.GridSplitter).PreviewMouseDown, AddressOf Me.GridSplitter_PreviewMouseDown
            Case 29
                Me.Expander = CType(target, System.Windows.Controls.Expander)
                ' The field has the same name as its type, and it is wired for both state changes
                ' as well as a tunnelling left-button press.
                AddHandler Me.Expander.Collapsed, AddressOf Me.Expander_Collapsed
                AddHandler Me.Expander.Expanded, AddressOf Me.Expander_Expanded
                AddHandler Me.Expander.PreviewMouseLeftButtonDown, AddressOf Me.Expander_PreviewMouseLeftButtonDown
            Case 30
                Me.lstAdditionalModelFiles = CType(target, System.Windows.Controls.ListBox)
                ' Id 30 is the last element listed, and it also sets _contentLoaded.
                Me._contentLoaded = true
            Case Else
                ' Any id outside 1 to 30 raises no error and only sets _contentLoaded.
                _contentLoaded = True
        End Select
    End Sub

    ''' <summary>No style or template of the window's XAML wires an event.</summary>
    Public Sub ConnectStyle(connectionId As Integer, target As Object) Implements System.Windows.Markup.IStyleConnector.Connect
    End Sub

End Class
End Namespace
