Imports System.IO
Imports Microsoft.Win32
Imports IXRERIA.Logs.Msg
Imports Xunit

''' <summary>
''' Points the suite's LogPath registry value at a new folder before MsgLogBox first runs (its
''' writers take the folder once), and puts the old value back at the end.
''' </summary>
Public Class LogFolder
    Implements IDisposable
    Public Const Key As String = "Software\IXRERIA\Melvotix 17"
    Public ReadOnly Dir As String = Path.Combine(Path.GetTempPath(), "logstest" & Guid.NewGuid().ToString("N"))
    Private ReadOnly OldValue As Object

    Public Sub New()
        Directory.CreateDirectory(Dir)
        Using k = Registry.CurrentUser.CreateSubKey(Key)
            OldValue = k.GetValue("LogPath")
            k.SetValue("LogPath", Dir)
        End Using
        MsgLogBox.LogSilent = True
    End Sub

    Public Sub SetLogPath(ByVal value As String)
        Using k = Registry.CurrentUser.CreateSubKey(Key)
            If value Is Nothing Then k.DeleteValue("LogPath", False) Else k.SetValue("LogPath", value)
        End Using
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        SetLogPath(If(OldValue Is Nothing, Nothing, CStr(OldValue)))
        Try
            Directory.Delete(Dir, True)
        Catch ex As IOException
        End Try
    End Sub
End Class

<CollectionDefinition("Logs")>
Public Class LogsCollection
    Implements ICollectionFixture(Of LogFolder)
End Class

''' <summary>
''' The upload's completions, run on the test's thread when it calls Run, as a window's message loop runs
''' them on its own thread. Under Mono, WinForms posts them to the thread that first made a control, which
''' may be another test's thread, where nothing runs them.
''' </summary>
Public Class TestThreadContext
    Inherits Threading.SynchronizationContext
    Private ReadOnly Posted As New Concurrent.ConcurrentQueue(Of Action)

    Public Overrides Sub Post(ByVal d As Threading.SendOrPostCallback, ByVal state As Object)
        Posted.Enqueue(Sub() d(state))
    End Sub

    Public Sub Run()
        Dim callback As Action = Nothing
        While Posted.TryDequeue(callback)
            callback()
        End While
    End Sub
End Class
