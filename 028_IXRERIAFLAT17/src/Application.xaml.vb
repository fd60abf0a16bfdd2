' Hosts the WPF application object, hooking its Startup and Exit events and exposing metadata
' about the running assembly through the Info property.
Imports System.Windows

''' <summary>
''' Interaction logic for Application.xaml
''' </summary>
Partial Public Class Application
    Inherits System.Windows.Application
    Private Sub Application_Startup(sender As Object, e As StartupEventArgs) Handles Me.Startup


    End Sub
    Private Sub Application_Exit(sender As Object, e As ExitEventArgs) Handles Me.Exit

    End Sub

    Friend ReadOnly Property Info() As Global.Microsoft.VisualBasic.ApplicationServices.AssemblyInfo
        <Global.System.Diagnostics.DebuggerHidden()>
        Get
            ' A new AssemblyInfo is built on every read, over the assembly holding this code
            ' rather than any caller's assembly.
            Return New Global.Microsoft.VisualBasic.ApplicationServices.AssemblyInfo(System.Reflection.Assembly.GetExecutingAssembly)
        End Get
    End Property
End Class
