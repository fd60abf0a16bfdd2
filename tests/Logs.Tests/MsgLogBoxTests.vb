Imports System.IO
Imports IXRERIA.Logs.Msg
Imports Xunit

<Collection("Logs")>
Public Class MsgLogBoxTests
    Inherits MsgLogBox ' for the Protected Friend LogPath()
    Private ReadOnly Folder As LogFolder
    Public Sub New(f As LogFolder)
        Folder = f
    End Sub

    ''' <summary>
    ''' Dated builds the name of today's log file in the suite's folder: yyyy-MM-dd, then " - ",
    ''' then the given name.
    ''' </summary>
    Private Function Dated(name As String) As String
        Return Path.Combine(Folder.Dir, Now.ToString("yyyy-MM-dd") & " - " & name)
    End Function

    <Fact>
    Public Sub LogWriteWritesTheDatedLogFileInLogPath()
        MsgLogBox.LogWrite("first line written")
        Assert.Contains("first line written", File.ReadAllText(Dated("Log.txt"), System.Text.Encoding.Unicode))
    End Sub

    ' An exception goes to the error log and marks ErrorFound; the next MsgBox(exception) then
    ' writes and shows nothing.
    <Fact>
    Public Sub LoggedExceptionGoesToErrorLogAndStopsTheNextErrorBox()
        ' ErrorFound is shared state, so it is cleared first. The check then sees only this test's
        ' exception.
        MsgLogBox.ErrorFound = False
        MsgLogBox.LogWrite(New InvalidOperationException("disk gone"))
        Assert.True(MsgLogBox.ErrorFound)
        Dim errLog As String = File.ReadAllText(Dated("Error.txt"), System.Text.Encoding.Unicode)
        Assert.Contains("disk gone", errLog)
        ' With ErrorFound already set, MsgBox(exception) returns OK at once. The second message
        ' never reaches Error.txt.
        Assert.Equal(DialogResult.OK, MsgLogBox.MsgBox(New Exception("second error")))
        Assert.DoesNotContain("second error", File.ReadAllText(Dated("Error.txt"), System.Text.Encoding.Unicode))
    End Sub

    ' LogPath: the registry value, else the application-data folder (empty value or no value).
    <Fact>
    Public Sub LogPathFallsBackToApplicationDataWithoutARegistryValue()
        ' The expected fallback ends in a backslash, just as the registry value comes back with
        ' one added (see the next assertion).
        Dim appData As String = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\IXRERIA\Melvotix17\Log\"
        Try
            Assert.Equal(Folder.Dir & "\", LogPath())
            ' An empty value and a removed value both lead to the same fallback. Finally points
            ' LogPath back at the suite's folder so later tests log there.
            Folder.SetLogPath("")
            Assert.Equal(appData, LogPath())
            Folder.SetLogPath(Nothing)
            Assert.Equal(appData, LogPath())
        Finally
            Folder.SetLogPath(Folder.Dir)
        End Try
    End Sub
End Class
