' Code-behind for a WPF window that works on an Excel application through a ViewModel. The
' constructor makes sure the Xceed toolkit assembly is available before the XAML is built. On
' load, the window creates the ViewModel from XLApp and itself, and on closing it disposes that
' ViewModel. XLApp must be set before the window loads.
Imports Microsoft.Office.Core
Imports Excel = Microsoft.Office.Interop.Excel
Imports System.Runtime.InteropServices
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Media.Animation
Imports IXRERIA
Imports IXRERIA.Logs


Public Class SlicerOptions

    Property XLApp As Excel.Application = Nothing

    ''' <summary>
    ''' The toolkit must be resolved before InitializeComponent, because the XAML uses its
    ''' ColorPicker.
    ''' </summary>
    Sub New()
        MyResolveWPFToolBoxAssembly()       'библиотека для ColorPicker
        InitializeComponent()
    End Sub

    Sub MyResolveWPFToolBoxAssembly()
        Try
            Dim currassembly = Reflection.Assembly.GetExecutingAssembly
            Dim refers() = currassembly.GetReferencedAssemblies
            ' The DLL is loaded from the install folder only when no referenced assembly name
            ' contains the toolkit name, and any failure is logged rather than raised.
            Dim refassembly = (From ass In refers Where ass.FullName.Contains("Xceed.Wpf.Toolkit") Select ass).FirstOrDefault

            If IsNothing(refassembly) Then
                Reflection.Assembly.LoadFile(IO.Path.Combine(Melvotix.Registration.GetInstallPath, "Xceed.Wpf.Toolkit.dll"))
            End If
        Catch ex As Exception
            Msg.MsgLogBox.LogWrite(ex)
        End Try

    End Sub

    Private Sub Window_Loaded(sender As Object, e As RoutedEventArgs)
        Try
            Me.DataContext = New ViewModel(XLApp, Me)
            ' While the window is open, Excel takes no keyboard or mouse input.
            XLApp.Interactive = False
        Catch ex As Exception
            Debug.Print(ex.Message)
        End Try
    End Sub

    Private Sub Window_Closing(sender As Object, e As ComponentModel.CancelEventArgs)
        Try
            ' If loading failed, DataContext is empty, so Dispose throws and the error is only
            ' printed.
            Dim vm = DirectCast(Me.DataContext, ViewModel)
            vm.Dispose()
        Catch ex As Exception
            Debug.Print(ex.Message)
        End Try
    End Sub

    Private Sub Button_Click_1(sender As Object, e As RoutedEventArgs)
        Close()
    End Sub

    ''' <summary>
    ''' Hovering gives the combo box focus, and Focus is late-bound on sender.
    ''' </summary>
    Private Sub ComboBox_MouseEnter(sender As Object, e As Input.MouseEventArgs)
        sender.Focus()
    End Sub

End Class
