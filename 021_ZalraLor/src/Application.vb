Partial Public Class Application
    Inherits Windows.Application

    ''' <summary>
    ''' Each access builds a new AssemblyInfo for the running assembly. The debugger does not step
    ''' into it.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerHidden()>
    Friend ReadOnly Property Info() As Global.Microsoft.VisualBasic.ApplicationServices.AssemblyInfo
        Get
            Return New Global.Microsoft.VisualBasic.ApplicationServices.AssemblyInfo(Global.System.Reflection.Assembly.GetExecutingAssembly())
        End Get
    End Property

End Class
