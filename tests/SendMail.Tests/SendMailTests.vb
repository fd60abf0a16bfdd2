Imports IXRERIA.Melvotix

''' <summary>
''' 014's SendMail: the group mailing that 011's SendMail task runs, delivered to the SMTP stand-in
''' (stubs/Smtp) on a free port of 127.0.0.1, and the table script sent to the SQL Server stand-in.
''' </summary>
Public Class SendMailTests
    Implements IDisposable

    Private ReadOnly Dir As String = Path.Combine(Path.GetTempPath(), "sendmail-tests-" & Guid.NewGuid().ToString("N"))
    Private ReadOnly Mail As New Smtp.Server(0, Path.Combine(Dir, "mail"))

    Public Sub New()
        IXRERIA.Logs.Msg.MsgLogBox.LogSilent = True
        Mail.Start()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Mail.Stop()
        Directory.Delete(Dir, True)
    End Sub

    ''' <summary>The settings row, pointed at the stand-in (no SSL: it offers no STARTTLS).</summary>
    Private Function Settings() As tblMailDefinition
        Return New tblMailDefinition With {.SetName = "MelvotixMail", .SenderEmail = "logs@melvotix.example", .SenderDisplayName = "Melvotix",
            .SenderEmailPassword = "plain", .SMTPSERVER = "127.0.0.1", .PORT = Mail.Port.ToString(), .ISSSL = False, .MaxLenght = 10}
    End Function

    Private Function Row(recipient As String, attachment As String) As tblMailList
        Return New tblMailList With {.GroupName = "Sales", .RecipientEmail = recipient, .Subject = "Report",
            .Body = "Hello|see the file", .AttachFile1 = attachment}
    End Function

    Private Function Attachment(name As String) As String
        Dim file As String = Path.Combine(Dir, name)
        IO.File.WriteAllText(file, "data of " & name)
        Return file
    End Function

    Private Function Received() As String()
        Return Directory.GetFiles(Mail.Folder, "*.eml").OrderBy(Function(f) f).Select(Function(f) IO.File.ReadAllText(f)).ToArray()
    End Function

    <Fact>
    Public Sub SendsOneMailPerRecipientWithItsAttachment()
        Dim result As String = New IXRERIA.SendMailList.SendMail().sendmail(Settings(), {Row("anna@example.test", Attachment("anna.txt")), Row("ben@example.test", Attachment("ben.txt"))})

        Assert.Equal("OK", result)
        Dim mails As String() = Received()
        Assert.Equal(2, mails.Length)
        Assert.Contains("X-Envelope-To: anna@example.test" & vbCrLf, mails(0))
        Assert.Contains("filename=anna.txt", mails(0))
        Assert.DoesNotContain("ben.txt", mails(0))
        Assert.Contains("X-Envelope-To: ben@example.test" & vbCrLf, mails(1))
        Assert.Contains("filename=ben.txt", mails(1))
        Assert.Contains("Subject: Report", mails(1))
    End Sub

    <Fact>
    Public Sub SkipsTheRowWhoseAttachmentIsMissing()
        Call New IXRERIA.SendMailList.SendMail().sendmail(Settings(), {Row("anna@example.test", Path.Combine(Dir, "missing.txt")), Row("ben@example.test", Attachment("ben.txt"))})

        Dim mails As String() = Received()
        Assert.Single(mails)
        Assert.Contains("X-Envelope-To: ben@example.test" & vbCrLf, mails(0))
    End Sub

    <Fact>
    Public Sub HoldsBackAnAttachmentOverMaxLenghtMegabytes()
        Dim limited As tblMailDefinition = Settings()
        limited.MaxLenght = 0
        Call New IXRERIA.SendMailList.SendMail().sendmail(limited, {Row("anna@example.test", Attachment("anna.txt"))})

        Assert.Empty(Received())
    End Sub

    ''' <summary>
    ''' Points 029's settings at the SQL Server stand-in (stubs/servers.sh: 127.0.0.1, IXRERIA_SQLSERVER_PORT) and
    ''' returns the statements that it logged while the action ran.
    ''' </summary>
    Private Function SqlStatements(action As Action) As String
        Dim port As String = Environment.GetEnvironmentVariable("IXRERIA_SQLSERVER_PORT")
        Dim log As String = If(Environment.GetEnvironmentVariable("IXRERIA_SQLSERVER_LOG"), "/tmp/ixreria-sqlserver.log")
        Registration.SQLServerName = If(String.IsNullOrEmpty(port) OrElse port = "1433", "127.0.0.1", "127.0.0.1," & port)
        Registration.SQLDBName = "SendMailTests"
        Registration.NTAuthentication = False
        Registration.SSPIMode = False
        Registration.SQLUser = "sa"
        Registration.SQLPwd = "stand-in"
        Dim mark As Long = If(IO.File.Exists(log), New FileInfo(log).Length, 0)
        action()
        Threading.Thread.Sleep(200)
        Using s As New FileStream(log, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
            s.Position = mark
            Return New StreamReader(s).ReadToEnd()
        End Using
    End Function

    <Fact>
    Public Sub SendmailOfAGroupReadsTheSettingsRowFromTheDatabase()
        Dim result As String = Nothing
        Dim sql As String = SqlStatements(Sub() result = New IXRERIA.SendMailList.SendMail().sendmail("Sales"))

        ' The stand-in keeps no rows: the settings row is missing, so nothing is sent.
        Assert.Contains("FROM [dbo].[tblMailDefinitions]", sql)
        Assert.Equal("OK", result)
        Assert.Empty(Received())
    End Sub

    <Fact>
    Public Sub CreateTablesSendsTheMailTablesScript()
        Dim sql As String = SqlStatements(Sub() Call New IXRERIA.SendMailList.SendMail().createTables())

        Assert.Contains("CREATE TABLE [dbo].[tblMailList]", sql)
        Assert.Contains("REFERENCES [dbo].[tblMailGroup] ([GroupName])  ON DELETE CASCADE", sql)
        Assert.Contains("alter table tblMailDefinitions add [TSL]", sql)
    End Sub
End Class
