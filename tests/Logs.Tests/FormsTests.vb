Imports System.IO
Imports System.Threading
Imports IXRERIA.Logs.Msg
Imports Xunit

''' <summary>
''' The "Logs" collection gives these classes one shared LogFolder, and xUnit runs the classes of
''' one collection one at a time. This matters because they change the same registry value and the
''' same MsgLogBox state.
''' </summary>
<Collection("Logs")>
Public Class FormsTests
    Private ReadOnly Folder As LogFolder
    ''' <summary>
    ''' xUnit passes the collection's single LogFolder instance in through the constructor.
    ''' </summary>
    Public Sub New(f As LogFolder)
        Folder = f
    End Sub

    ' MsgBox shows frmMsgBox (with its resources) and logs the user's answer.
    <Fact>
    Public Sub MsgBoxShowsTheBoxAndLogsTheAnswer()
        ' Application.Idle fires once the modal box's message loop has nothing to do. Setting
        ' DialogResult on the open frmMsgBox then closes it with No, as a user would. ToArray
        ' copies OpenForms first, because closing a form changes that collection.
        Dim answer As EventHandler = Sub(s, e)
                                         For Each f As Form In Application.OpenForms.Cast(Of Form).ToArray()
                                             If f.GetType().Name = "frmMsgBox" Then f.DialogResult = DialogResult.No
                                         Next
                                     End Sub
        AddHandler Application.Idle, answer
        ' LogSilent is switched off so that the box is really shown. Finally switches it back on
        ' so the other tests in the collection stay silent.
        MsgLogBox.LogSilent = False
        Try
            Assert.Equal(DialogResult.No, CType(MsgLogBox.MsgBox("Delete the cube?", MsgBoxStyle.YesNo), DialogResult))
        Finally
            MsgLogBox.LogSilent = True
            RemoveHandler Application.Idle, answer
        End Try
        ' The log file is named after today's date in yyyy-MM-dd form plus " - Log.txt", and it is
        ' read as UTF-16.
        Dim log As String = File.ReadAllText(Path.Combine(Folder.Dir, Now.ToString("yyyy-MM-dd") & " - Log.txt"), System.Text.Encoding.Unicode)
        Assert.Contains("Delete the cube?", log)
        Assert.Contains("User Responded with : No", log)
    End Sub

    ' 035 "Quick send all logs": zips the *.txt of the log folder and uploads the zip to the
    ' service address of its settings (the stand-in on 127.0.0.1:8740); the window's title
    ' says "Uploaded" at the end.
    <Fact>
    Public Sub QuickSendZipsTheLogFilesAndSendsThem()
        File.WriteAllText(Path.Combine(Folder.Dir, "quick.txt"), "quick send", System.Text.Encoding.Unicode)
        Dim dir As String = Path.Combine(Folder.Dir, "support")
        Dim server As New FileTransferService.StandIn(8740, dir)
        ' The server runs on a background thread, so it cannot keep the test process alive if Stop
        ' is never reached.
        Dim t As New Thread(AddressOf server.Run) With {.IsBackground = True}
        t.Start()
        ' The window ends with a plain "finished" message box: close it.
        Dim closer As New System.Windows.Forms.Timer With {.Interval = 100}
        ' Every 100 ms, on the UI thread, the timer closes any open form other than the transfer
        ' window. This is how the "finished" box gets answered.
        AddHandler closer.Tick, Sub(s, e)
                                    For Each box As Form In Application.OpenForms.Cast(Of Form).ToArray()
                                        If Not TypeOf box Is IXRERIA.FileTransfer.frmFileTransferor Then box.Close()
                                    Next
                                End Sub
        closer.Start()
        Dim context As New TestThreadContext
        Try
            Using f As New IXRERIA.Logs.frmFileTransferor
                f.Show()
                Application.DoEvents()
                ' The context is installed after the form has been shown, so it replaces the
                ' context that showing a form may install. Completions posted during the upload
                ' then queue up for context.Run.
                SynchronizationContext.SetSynchronizationContext(context)
                CType(f.Controls.Find("ButtonQuikSendAllLogs", True)(0), Button).PerformClick()
                ' LastZipfile is written during the click. Only its file name is kept and joined
                ' to the folder where the server stores what it receives.
                Dim zipName As String = Path.GetFileName(CStr(Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\IXRERIA\ZipManager").GetValue("LastZipfile")))
                Dim arrived As String = Path.Combine(dir, zipName)
                Dim until As Date = Now.AddSeconds(30)
                ' The loop waits up to 30 seconds for the title to read "Uploaded". Each pass runs
                ' queued completions, pumps messages so the timer can tick, and sleeps 50 ms.
                While Now < until AndAlso f.Text <> "Uploaded"
                    context.Run()
                    Application.DoEvents()
                    Thread.Sleep(50)
                End While
                Using zip = Ionic.Zip.ZipFile.Read(arrived)
                    Assert.Contains("quick.txt", zip.EntryFileNames)
                End Using
                ' The copy of the zip left under the same name in the temp folder is deleted.
                File.Delete(Path.Combine(Path.GetTempPath(), zipName))
            End Using
        Finally
            closer.Dispose()
            ' The timer and the server are stopped in Finally, even when an assertion fails.
            server.Stop()
        End Try
    End Sub
End Class
