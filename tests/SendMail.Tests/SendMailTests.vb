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

    ''' <summary>Runs the action against the SQL Server stand-in and returns the statements that it logged meanwhile.</summary>
    Private Function SqlStatements(action As Action) As String
        Dim restore As Action = UseStandIn()
        Try
            Return String.Join(vbLf, Statements(action))
        Finally
            restore()
        End Try
    End Function

    <Fact>
    Public Sub SendmailOfAGroupMailsTheGroupsRowsWithTheSettingsRowOfTheDatabase()
        Dim result As String = Nothing, sql As String = Nothing
        WithTables(Sub() sql = SqlStatements(Sub() result = New IXRERIA.SendMailList.SendMail().sendmail("Sales")),
            {"tblMailDefinitions", "SetName|SenderEmail|SenderDisplayName|SenderEmailPassword|SMTPSERVER|Body|PORT|Subject|ISSSL:bit|MaxLenght:int|TSL:bit",
                "MelvotixMail|logs@melvotix.example|Melvotix|plain|127.0.0.1|\N|" & Mail.Port & "|\N|0|10|0"},
            {"tblMailList", "GroupName|RecipientEmail|Body|AttachFile1|AttachFile2|AttachFile3|AttachFile4|BCC|CC|Subject|ID:int",
                "Sales|anna@example.test|Hello|" & Attachment("anna.txt") & "|\N|\N|\N|\N|\N|Report|1",
                "Other|ben@example.test|Hello|\N|\N|\N|\N|\N|\N|Report|2"})

        Assert.Matches("FROM \[dbo\].\[tblMailList\] AS \[t0\] WHERE \[t0\].\[GroupName\] = @p0.*@p0=N'Sales'", sql)
        Assert.Equal("OK", result)
        Dim mails As String() = Received()
        Assert.Equal(1, mails.Length)
        Assert.Contains("X-Envelope-To: anna@example.test" & vbCrLf, mails(0))
        Assert.Contains("filename=anna.txt", mails(0))
    End Sub

    <Fact>
    Public Sub CreateTablesSendsTheMailTablesScript()
        Dim sql As String = SqlStatements(Sub() Call New IXRERIA.SendMailList.SendMail().createTables())

        Assert.Contains("CREATE TABLE [dbo].[tblMailList]", sql)
        Assert.Contains("REFERENCES [dbo].[tblMailGroup] ([GroupName])  ON DELETE CASCADE", sql)
        Assert.Contains("alter table tblMailDefinitions add [TSL]", sql)
    End Sub
End Class
