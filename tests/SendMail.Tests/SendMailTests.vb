Imports IXRERIA.Melvotix

''' <summary>
''' 014's SendMail: the group mailing that 011's SendMail task runs, delivered to the SMTP stand-in
''' (stubs/Smtp) on a free port of 127.0.0.1, and the mail tables that it makes in the SQL Server stand-in's database.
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

    Private Function Attachment(name As String) As String
        Dim file As String = Path.Combine(Dir, name)
        IO.File.WriteAllText(file, "data of " & name)
        Return file
    End Function

    Private Function Received() As String()
        Return Directory.GetFiles(Mail.Folder, "*.eml").OrderBy(Function(f) f).Select(Function(f) IO.File.ReadAllText(f)).ToArray()
    End Function

    ''' <summary>Runs the action against the SQL Server stand-in, on a new database.</summary>
    Private Sub OnStandIn(action As Action)
        Dim restore As Action = UseStandIn()
        Try
            action()
        Finally
            restore()
        End Try
    End Sub

    ''' <summary>
    ''' Makes the mail tables in a new database, puts in the settings row (pointed at the stand-in, no SSL: it offers
    ''' no STARTTLS), the rows of group Sales (recipient, attachment) and one of group Other, and runs
    ''' sendmail("Sales") as 011's SendMail task does.
    ''' </summary>
    Private Sub SendSales(maxLenght As Integer, ParamArray rows As String()())
        OnStandIn(Sub()
                      Call New IXRERIA.SendMailList.SendMail().createTables()
                      Insert("tblMailDefinitions", "SetName, SenderEmail, SenderDisplayName, SenderEmailPassword, SMTPSERVER, PORT, ISSSL, MaxLenght, TSL",
                             {"MelvotixMail", "logs@melvotix.example", "Melvotix", "plain", "127.0.0.1", Mail.Port.ToString(), False, maxLenght, False})
                      Insert("tblMailGroup", "GroupName", {"Sales"}, {"Other"})
                      Insert("tblMailList", "GroupName, RecipientEmail, Body, AttachFile1, Subject",
                             rows.Select(Function(r) New Object() {"Sales", r(0), "Hello|see the file", r(1), "Report"}).Concat(
                                 {New Object() {"Other", "carl@example.test", "Hello", Nothing, "Report"}}).ToArray())
                      Call New IXRERIA.SendMailList.SendMail().sendmail("Sales")
                  End Sub)
    End Sub

    <Fact>
    Public Sub SendmailOfAGroupMailsEachRowOfTheGroupWithItsAttachment()
        SendSales(10, {"anna@example.test", Attachment("anna.txt")}, {"ben@example.test", Attachment("ben.txt")})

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
        SendSales(10, {"anna@example.test", Path.Combine(Dir, "missing.txt")}, {"ben@example.test", Attachment("ben.txt")})

        Dim mails As String() = Received()
        Assert.Single(mails)
        Assert.Contains("X-Envelope-To: ben@example.test" & vbCrLf, mails(0))
    End Sub

    <Fact>
    Public Sub GoesOnPastARowWithoutRecipient()
        SendSales(10, {Nothing, Attachment("anna.txt")}, {"ben@example.test", Attachment("ben.txt")})

        Dim mails As String() = Received()
        Assert.Single(mails)
        Assert.Contains("X-Envelope-To: ben@example.test" & vbCrLf, mails(0))
    End Sub

    <Fact>
    Public Sub HoldsBackAnAttachmentOverMaxLenghtMegabytes()
        SendSales(0, {"anna@example.test", Attachment("anna.txt")})

        Assert.Empty(Received())
    End Sub

    <Fact>
    Public Sub CreateTablesMakesTheMailTablesWithTheTslColumn()
        Dim tables As String() = Nothing, tsl As DataRow() = Nothing
        OnStandIn(Sub()
                      Call New IXRERIA.SendMailList.SendMail().createTables()
                      tables = Rows("SELECT name FROM sysobjects WHERE xtype = 'U' AND name LIKE 'tblMail%' ORDER BY name").Select(Function(r) CStr(r(0))).ToArray()
                      tsl = Rows("SELECT DATA_TYPE FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'tblMailDefinitions' AND COLUMN_NAME = 'TSL'")
                  End Sub)
        Assert.Equal({"tblMailDefinitions", "tblMailGroup", "tblMailList"}, tables)
        Assert.Equal("bit", Assert.Single(tsl)(0))
    End Sub
End Class
