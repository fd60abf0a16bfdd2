Imports System.IO
Imports System.Threading
Imports IXRERIA.Logs.Msg
Imports Xunit

' 035's Quick "Send Logs" where no LogPath was stored, and its error path.
<Collection("Logs")>
Public Class SendLogsTests
    Private ReadOnly Folder As LogFolder
    Public Sub New(f As LogFolder)
        Folder = f
    End Sub

    ''' <summary>Clicks Quick "Send Logs" and waits for the upload, if one starts, to end.</summary>
    Private Shared Sub QuickSend()
        Dim context As New TestThreadContext
        Using f As New IXRERIA.Logs.frmFileTransferor
            f.Show()
            SynchronizationContext.SetSynchronizationContext(context)
            CType(f.Controls.Find("ButtonQuikSendAllLogs", True)(0), Button).PerformClick()
            Dim until As Date = Now.AddSeconds(30)
            While Now < until AndAlso f.Controls.Find("btnStop", True)(0).Enabled
                context.Run()
                Application.DoEvents()
                Thread.Sleep(50)
            End While
        End Using
    End Sub

    ' The suite's default log folder is zipped and uploaded (the stand-in on 127.0.0.1:8740, the
    ' settings' address); the "finished" box at the end is closed as a user would.
    <Fact>
    Public Sub QuickSendOnFreshSettingsSendsTheDefaultLogFolder()
        Dim logs As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "IXRERIA", "Melvotix17", "Log")
        Directory.CreateDirectory(logs)
        File.WriteAllText(Path.Combine(logs, "fresh.txt"), "fresh")
        Dim server As New FileTransferService.StandIn(8740, Path.Combine(Folder.Dir, "fresh"))
        Dim t As New Thread(AddressOf server.Run) With {.IsBackground = True}
        t.Start()
        Dim closer As New System.Windows.Forms.Timer With {.Interval = 100, .Enabled = True}
        AddHandler closer.Tick, Sub(s, e)
                                    For Each box In Application.OpenForms.Cast(Of Form).Where(Function(x) Not TypeOf x Is IXRERIA.FileTransfer.frmFileTransferor).ToArray()
                                        box.Close()
                                    Next
                                End Sub
        Folder.SetLogPath(Nothing)
        Try
            QuickSend()
            Dim zipName As String = Path.GetFileName(CStr(Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\IXRERIA\ZipManager").GetValue("LastZipfile")))
            Using zip = Ionic.Zip.ZipFile.Read(Path.Combine(Folder.Dir, "fresh", zipName))
                Assert.Contains("fresh.txt", zip.EntryFileNames)
            End Using
        Finally
            Folder.SetLogPath(Folder.Dir)
            closer.Dispose()
            server.Stop()
        End Try
    End Sub

    ' An error on the way (a stored log folder that isn't there) goes to the suite's error box, which logs it.
    <Fact>
    Public Sub QuickSendErrorGoesToTheSuitesErrorBox()
        Dim missing As String = Path.Combine(Folder.Dir, "no-such-folder")
        Folder.SetLogPath(missing)
        MsgLogBox.ErrorFound = False
        Try
            QuickSend()
        Finally
            Folder.SetLogPath(Folder.Dir)
        End Try
        Assert.Contains(missing, File.ReadAllText(Path.Combine(Folder.Dir, Now.ToString("yyyy-MM-dd") & " - Error.txt"), System.Text.Encoding.Unicode))
    End Sub
End Class
