'------------------------------------------------------------------------------
' The program's start (My.Application, MyType WindowsForms): frmMain1 is the main form and
' frmSplash17 the splash screen, as Application.myapp names them.
'------------------------------------------------------------------------------

Option Strict On
Option Explicit On

Namespace My

    Partial Friend Class MyApplication

        <Global.System.Diagnostics.DebuggerStepThroughAttribute()>
        Public Sub New()
            MyBase.New(Global.Microsoft.VisualBasic.ApplicationServices.AuthenticationMode.Windows)
            Me.IsSingleInstance = False
            Me.EnableVisualStyles = True
            Me.SaveMySettingsOnExit = True
            Me.ShutdownStyle = Global.Microsoft.VisualBasic.ApplicationServices.ShutdownMode.AfterMainFormCloses
        End Sub

        <Global.System.Diagnostics.DebuggerStepThroughAttribute()>
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.IXRERIA.MelvoTix.frmMain1
        End Sub

        <Global.System.Diagnostics.DebuggerStepThroughAttribute()>
        Protected Overrides Sub OnCreateSplashScreen()
            Me.SplashScreen = Global.IXRERIA.MelvoTix.frmSplash17
        End Sub

        ''' <summary>
        ''' The command line of a scheduled run, as 011's and 021's Copy give it: /MI /DB "db" /RUN "task" runs
        ''' the task on that database in 011's run window, which closes when the task ends; the program then
        ''' ends without its splash and main window, and the database in the settings is set back.
        ''' While the licence needs refreshing, only 033's update dialog shows and no task runs.
        ''' </summary>
        Protected Overrides Function OnInitialize(ByVal commandLineArgs As Global.System.Collections.ObjectModel.ReadOnlyCollection(Of String)) As Boolean
            Dim args As List(Of String) = commandLineArgs.Select(Function(a) a.ToUpperInvariant).ToList
            Dim run As Integer = args.IndexOf("/RUN"), db As Integer = args.IndexOf("/DB")
            If run < 0 OrElse run + 1 >= args.Count Then Return MyBase.OnInitialize(commandLineArgs)
            ' Behind the licence check, as frmMain1's Operations button: the update dialog, then the program ends.
            If Registration.RefreshLicence Then
                Call New Global.IXRERIA.Net.frmUpdateSettings().ShowDialog()
                Return False
            End If
            Dim oldDB As String = Registration.SQLDBName
            Try
                If db >= 0 AndAlso db + 1 < args.Count Then
                    Registration.SQLDBName = commandLineArgs(db + 1)
                    Registration.WriteSqlConnection()
                End If
                Using f As New Global.IXRERIA.Operations.frmRunOperations
                    ' The run starts inside the window's modal loop, so that its end (which closes the window) comes after it shows.
                    AddHandler f.Shown, Sub() f.RunTasks(commandLineArgs(run + 1), Registration.SQLServerName, Registration.SQLDBName, True)
                    f.ShowDialog()
                End Using
            Finally
                Registration.SQLDBName = oldDB
                Registration.WriteSqlConnection()
            End Try
            Return False
        End Function
    End Class
End Namespace
