' Sends email over SMTP in several ways and maintains the mail-settings tables it reads from. One
' sendmail overload builds a System.Net.Mail message from its arguments. sendmailSMTP and testmail
' each read a tblMailDefinitions row and send a message to that row's own sender address, the
' second through CDO. The groupName overload walks the tblMailList rows of a group and sends one
' CDO message per row once the shared validators accept its attachments and addresses. Stored SMTP
' passwords pass through Encrypt and Decrypt, which must share passPhrase and identical salt, IV
' and key settings; createTables builds the tables when they are missing, and each sending method
' that returns at all returns "OK", reporting failures through MsgLogBox instead.
Imports IXRERIA.Logs.Msg
Imports System.Security.Cryptography
Imports System.Text
Imports System.IO
Imports IXRERIA.Lang
Imports System.Text.RegularExpressions
Imports IXRERIA.Melvotix

Public Class SendMail


    ''' <summary>
    ''' Key-derivation input shared by Encrypt and Decrypt; changing it means passwords already
    ''' stored in tblMailDefinitions no longer decrypt to their original text.
    ''' </summary>
    Dim passPhrase As String = "PASSPHRASE_PLACEHOLDER"        'can be any string

    ''' <summary>
    ''' Returns "OK" even when sending fails, because the exception is only shown through MsgLogBox,
    ''' so callers cannot tell success from failure by the result.
    ''' </summary>
    Function sendmail(ByVal MySubject As String, ByVal MyMessageBody As String, ByVal RecipientEmail As String, ByVal SenderEmail As String, ByVal SenderDisplayName As String, SenderEmailPassword As String, ByVal Host As String, Port As String, Optional ByVal AttachmentFile As String = "", Optional ByVal CC As String = "", Optional ByVal BCC As String = "") As String
        Dim ret As String = "OK"
        'define a new object of type MailMessage class
        Dim Mail As New System.Net.Mail.MailMessage()
        Dim SmtpMail As System.Net.Mail.SmtpClient = Nothing
        Try


            With Mail
                .Subject = MySubject
                .Body = MyMessageBody
                Dim s As String() = RecipientEmail.Split(";")
                For Each mystr As String In s
                    .To.Add(mystr)
                Next

                .From = New System.Net.Mail.MailAddress(SenderEmail, SenderDisplayName)
                .IsBodyHtml = False

                Dim Attach As System.Net.Mail.Attachment


                ' A missing or empty AttachmentFile is silently skipped rather than treated as an
                ' error.
                If File.Exists(AttachmentFile) Then
                    Attach = New System.Net.Mail.Attachment(AttachmentFile)
                    .Attachments.Add(Attach)
                End If
                    ' CC and BCC are added only when non-empty, split on ";" like the recipients.
                    If CC <> "" Then
                        Dim ss As String() = CC.Split(";")
                        For Each mystr As String In ss
                            .CC.Add(mystr)
                        Next
                    End If


                    If BCC <> "" Then
                        Dim ss As String() = BCC.Split(";")
                        For Each mystr As String In ss
                            .Bcc.Add(mystr)
                        Next
                    End If

            End With


            ' The client is created only after the message is fully built, so a failure while
            ' building leaves SmtpMail as Nothing, and the Finally disposes only what exists.
            SmtpMail = New System.Net.Mail.SmtpClient(Host) 'Specify the mail server address

            With SmtpMail
                ' SSL is always on here, whatever the server.
                .EnableSsl = True
                .Credentials = New System.Net.NetworkCredential(SenderEmail.Trim, SenderEmailPassword.Trim)
                .DeliveryMethod = System.Net.Mail.SmtpDeliveryMethod.Network
                ' Port arrives as a string and is converted implicitly; a non-numeric value throws
                ' and is reported by the Catch.
                .Port = Port
                .Send(Mail)
            End With

            MsgLogBox.MsgBox("Sent Message To : " & RecipientEmail, MsgBoxStyle.Information, "Sent!")

        Catch ex As Exception
            MsgLogBox.MsgBox(ex, False)
        Finally
            ' Disposing the MailMessage also disposes its attachments, releasing the handle on
            ' AttachmentFile.
            Mail.Dispose()
            If SmtpMail IsNot Nothing Then SmtpMail.Dispose()
        End Try
        Return ret
    End Function

    ''' <summary>
    ''' Reads one settings row by its trimmed SetName and sends its Subject and Body to the row's
    ''' own SenderEmail, so it checks that the stored account can send.
    ''' </summary>
    Function sendmailSMTP(ByVal SetName As String) As String
        Dim ret As String = "OK"
        SetName = SetName.Trim
        Dim param As tblMailDefinition
        Dim i As Int16 = 0
        Dim db As New MailSettingsDataContext(Registration.ConnectionString)
        ' This lookup is outside the main Try, so an unknown SetName raises to the caller instead of
        ' being shown by MsgLogBox.
        Try
            ' ToList()(0) throws when no row matches, which is how an unknown SetName surfaces.
            param = (From p In db.tblMailDefinitions Where p.SetName = SetName Select p).ToList()(0)
        Catch
            ' The Finally of the main Try below is never reached on this path, so the context is
            ' disposed here before rethrowing.
            db.Dispose()
            Throw
        End Try
        Try
            Dim Mail As New System.Net.Mail.MailMessage()
            With Mail
                .Subject = param.Subject
                .Body = param.Body
                ' The only recipient is the sender address itself.
                .To.Add(param.SenderEmail)
                .From = New System.Net.Mail.MailAddress(param.SenderEmail, param.SenderDisplayName)
                .IsBodyHtml = False
            End With


            Dim SmtpMail As System.Net.Mail.SmtpClient = New System.Net.Mail.SmtpClient(param.SMTPSERVER) 'Specify the mail server address

            With SmtpMail
                .EnableSsl = True
                ' The password column holds Encrypt output; Decrypt returns text that is not
                ' Base64 unchanged, so a plain password stored there is also accepted.
                .Credentials = New System.Net.NetworkCredential(param.SenderEmail.Trim, Decrypt(param.SenderEmailPassword).Trim)
                .DeliveryMethod = System.Net.Mail.SmtpDeliveryMethod.Network
                ' PORT is an nvarchar column converted implicitly to an Integer; a non-numeric
                ' value throws and is shown by the Catch.
                .Port = param.PORT

                .Send(Mail)
            End With

            MsgLogBox.MsgBox("Sent Message To : " & param.SenderEmail, MsgBoxStyle.Information, "Sent!")

        Catch ex As Exception
            MsgLogBox.MsgBox(ex, False)
        Finally
            db.Dispose()
            db = Nothing
        End Try
        Return ret
    End Function

    ''' <summary>
    ''' Sends one message per tblMailList row whose GroupName matches, using the first
    ''' tblMailDefinitions row for server, account and SSL settings. A row that fails validation is
    ''' skipped while the loop goes on with the next row.
    ''' </summary>
    Function sendmail(ByVal groupName As String) As String
        Dim ret As String = "OK"
        Dim sendMailSuccess As Boolean = True
        Dim i As Integer
        Dim CDOMessage As New CDO.Message
        Dim CDOMsgConfig As New CDO.Configuration
        Dim CDOMsgFields As ADODB.Fields
        Dim messageBody As Object
        Dim param As tblMailDefinition
        Dim msgError As Boolean


        Dim db As New MailSettingsDataContext(Registration.ConnectionString)
        Dim msg As New MsgOut
        Try

            ' Takes the first definition row regardless of SetName; an empty table throws and is
            ' shown by the outer Catch.
            param = (From p In db.tblMailDefinitions Select p).ToList()(0)

            Dim allMails = From l In db.tblMailLists Where l.GroupName = groupName

            ' One configuration object is built once and shared by every message in the loop;
            ' Update commits the field values before any message uses them.
            CDOMsgFields = CDOMsgConfig.Fields
            ' In CDO, sendusing 2 sends through the SMTP server over the network, and
            ' smtpauthenticate 1 selects basic authentication with the username and password set
            ' here.
            CDOMsgFields("http://schemas.microsoft.com/cdo/configuration/sendusing").Value = 2
            CDOMsgFields("http://schemas.microsoft.com/cdo/configuration/sendusername").Value = param.SenderEmail
            CDOMsgFields("http://schemas.microsoft.com/cdo/configuration/smtpserver").Value = param.SMTPSERVER
            CDOMsgFields("http://schemas.microsoft.com/cdo/configuration/smtpserverport").Value = param.PORT
            CDOMsgFields("http://schemas.microsoft.com/cdo/configuration/sendpassword").Value = Trim(Decrypt(param.SenderEmailPassword))
            CDOMsgFields("http://schemas.microsoft.com/cdo/configuration/smtpauthenticate").Value = 1
            ' smtpusessl is set only when ISSSL is true; otherwise the CDO default applies.
            If param.ISSSL Then
                CDOMsgFields("http://schemas.microsoft.com/cdo/configuration/smtpusessl").Value = True
            End If


            CDOMsgFields.Update()
            For Each p In allMails
                ' Reset for each row so a failed row does not block the rows after it.
                sendMailSuccess = True
                ' Each non-empty attachment must exist and fit within MaxLenght megabytes;
                ' file_Validating shows its own message for the rejected file.
                If Not p.AttachFile1 = vbNullString Then
                    If Not file_Validating(p.RecipientEmail, " Attach1 ", p.AttachFile1.Trim, param.MaxLenght) Then
                        sendMailSuccess = False
                    End If
                End If

                If Not p.AttachFile2 = vbNullString Then
                    If Not file_Validating(p.RecipientEmail, " Attach2 ", p.AttachFile2.Trim, param.MaxLenght) Then
                        sendMailSuccess = False
                    End If
                End If

                If Not p.AttachFile3 = vbNullString Then
                    If Not file_Validating(p.RecipientEmail, " Attach3 ", p.AttachFile3.Trim, param.MaxLenght) Then
                        sendMailSuccess = False
                    End If
                End If

                If Not p.AttachFile4 = vbNullString Then
                    If Not file_Validating(p.RecipientEmail, " Attach4 ", p.AttachFile4.Trim, param.MaxLenght) Then
                        sendMailSuccess = False
                    End If
                End If

                ' BCC, CC and RecipientEmail may each hold several addresses separated by "," or
                ' ";", and every one must parse.
                If Not p.BCC = vbNullString Then
                    If Not txtemailid_Validating(p.BCC) Then
                        sendMailSuccess = False
                    End If
                End If

                If Not p.CC = vbNullString Then
                    If Not txtemailid_Validating(p.CC) Then
                        sendMailSuccess = False
                    End If
                End If

                If Not p.RecipientEmail = vbNullString Then
                    If Not txtemailid_Validating(p.RecipientEmail) Then
                        sendMailSuccess = False
                    End If
                End If

                ' Body pieces become HTML lines; for example "Hello|World" yields "Hello", a
                ' newline and "<br>", then "World", a newline and "<br>".
                Dim s As String() = p.Body.Split("|", System.Environment.NewLine, Chr(13), Chr(10), Chr(13))
                messageBody = ""
                If s.Length > 0 Then
                    For i = 0 To s.Length - 1
                        messageBody = messageBody + s(i) + Environment.NewLine + "<br>"
                    Next
                Else
                    messageBody += s(0)
                End If
                ' A fresh CDO message per row keeps the recipients and attachments of one row from
                ' carrying into the next.
                CDOMessage = New CDO.Message
                Dim mymessage As CDO.Message = CDOMessage
                mymessage.Configuration = CDOMsgConfig

                If Not p.RecipientEmail = vbNullString Then
                    If String.IsNullOrEmpty(p.RecipientEmail) = False Then
                        mymessage.To = p.RecipientEmail
                    End If
                End If

                If Not p.BCC = vbNullString Then
                    If String.IsNullOrEmpty(p.BCC) = False Then
                        mymessage.BCC = p.BCC
                    End If

                End If

                If Not p.CC = vbNullString Then
                    If String.IsNullOrEmpty(p.CC) = False Then
                        mymessage.CC = p.CC
                    End If

                End If


                mymessage.From = param.SenderDisplayName + "<" & Trim(param.SenderEmail) & ">"

                ' Failures while setting body or subject are only printed to debug output, and the
                ' message is still sent below.
                Try
                    mymessage.TextBody = ""
                    mymessage.TextBodyPart.Charset = "utf-8"
                    ' AutoGenerateTextBody makes CDO derive the plain-text part from HTMLBody, so
                    ' the empty TextBody does not stay empty.
                    mymessage.AutoGenerateTextBody = True
                    mymessage.HTMLBody = messageBody
                    If Not p.Subject = vbNullString Then
                        mymessage.Subject = p.Subject
                    End If
                Catch ex As Exception
                    Debug.Print(ex.Message)
                End Try

                ' The counter restarts per message and is raised before each AttachFile call, so
                ' the first attachment added is index 1, the next 2, matching the order of
                ' AddAttachment.
                i = 0
                If Not p.AttachFile1 = vbNullString Then
                    If Not String.IsNullOrEmpty(p.AttachFile1.ToString()) Then
                        i += 1
                        AttachFile(CDOMessage, p.AttachFile1.ToString(), p.AttachFile1.ToString(), i)
                    End If
                End If

                If Not p.AttachFile2 = vbNullString Then
                    If Not String.IsNullOrEmpty(p.AttachFile2.ToString()) Then
                        i += 1
                        AttachFile(CDOMessage, p.AttachFile2.ToString(), p.AttachFile2.ToString(), i)
                    End If
                End If

                If Not p.AttachFile3 = vbNullString Then
                    If Not String.IsNullOrEmpty(p.AttachFile3.ToString()) Then
                        i += 1
                        AttachFile(CDOMessage, p.AttachFile3.ToString(), p.AttachFile3.ToString(), i)
                    End If
                End If

                If Not p.AttachFile4 = vbNullString Then
                    If Not String.IsNullOrEmpty(p.AttachFile4.ToString()) Then
                        i += 1
                        AttachFile(CDOMessage, p.AttachFile4.ToString(), p.AttachFile4.ToString(), i)
                    End If
                End If

                ' Rows that failed validation are never sent; a send error is logged, shown for
                ' that recipient, and remembered in msgError for the summary message after the
                ' loop.
                If sendMailSuccess Then
                    Try
                        mymessage.Send()
                    Catch ex As Exception
                        MsgLogBox.LogWrite(ex)
                        MsgLogBox.MsgBox("Mail to " + p.RecipientEmail + " failed ")
                        msgError = True
                    End Try
                End If
                mymessage = Nothing
            Next
            ' The summary uses msgError from any row, but sendMailSuccess only from the last row
            ' processed.
            If msgError Or sendMailSuccess = False Then
                MsgLogBox.MsgBox("Error occured. Please check log files", MsgBoxStyle.Exclamation)
            End If
        Catch ex As Exception
            MsgLogBox.MsgBox(ex, False)
        Finally
            CDOMessage = Nothing
            CDOMsgConfig = Nothing
            CDOMsgFields = Nothing
            msg = Nothing
            db.Dispose()
        End Try
        Return ret

    End Function


    ''' <summary>
    ''' Opens its own connection from Registration.ConnectionString, runs the table-creation script
    ''' and then the TSL column script, and disposes the connection.
    ''' </summary>
    Public Sub createTables()
        Dim cn As New SqlClient.SqlConnection(Registration.ConnectionString)

        Dim dta As SqlClient.SqlDataReader = Nothing
        Try
            Dim Cmda As New SqlClient.SqlCommand
            If Not cn.State = ConnectionState.Open Then
                cn.Open()
            End If
            With Cmda
                .Connection = cn
                .CommandType = CommandType.Text
                .CommandText = getScript()
                ' Each reader is read and closed before the next command runs, since a
                ' SqlConnection serves one open reader at a time unless multiple active result
                ' sets are enabled.
                dta = .ExecuteReader
            End With
            dta.Read()
            dta.Close()

            With Cmda
                .Connection = cn
                .CommandType = CommandType.Text
                .CommandText = getScript2()
                dta = .ExecuteReader
            End With
            dta.Read()
            dta.Close()

        Catch ex As Exception
            MsgLogBox.MsgBox(ex, False)
        Finally
            ' Closes a reader left open when an exception skipped the Close calls above.
            If dta IsNot Nothing Then dta.Close()
            cn.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Same two scripts on a caller-supplied connection, which is opened if needed and left open
    ''' and undisposed for the caller.
    ''' </summary>
    Public Sub createTables(cn As SqlClient.SqlConnection)

        Dim dta As SqlClient.SqlDataReader = Nothing
        Try
            Dim Cmda As New SqlClient.SqlCommand
            If Not cn.State = ConnectionState.Open Then
                cn.Open()
            End If
            With Cmda
                .Connection = cn
                .CommandType = CommandType.Text
                .CommandText = getScript()
                dta = .ExecuteReader
            End With
            dta.Read()
            dta.Close()

            With Cmda
                .Connection = cn
                .CommandType = CommandType.Text
                .CommandText = getScript2()
                dta = .ExecuteReader
            End With
            dta.Read()
            dta.Close()

        Catch ex As Exception
            MsgLogBox.MsgBox(ex, False)
        Finally
            If dta IsNot Nothing Then dta.Close()
        End Try
    End Sub


    ''' <summary>
    ''' Creates tblMailDefinitions, tblMailGroup and tblMailList inside one begin/End block that
    ''' runs only when tblMailDefinitions is missing, so if that table already exists the other two
    ''' are not checked or created. tblMailList rows are removed by cascade when their tblMailGroup
    ''' row is deleted, and MaxLenght defaults to 10.
    ''' </summary>
    Private Function getScript() As String
        Dim sql As String = " SET ANSI_NULLS ON SET QUOTED_IDENTIFIER ON " & _
                       " IF not EXISTS " & _
                       "(SELECT 1 FROM INFORMATION_SCHEMA.TABLES  WHERE TABLE_TYPE='BASE TABLE'  AND TABLE_NAME='tblMailDefinitions')  begin " & _
                        " CREATE TABLE [dbo].[tblMailDefinitions](  [SetName] [nvarchar](50) NOT NULL,[SenderEmail] [nvarchar](100) NULL, " & _
                        " [SenderDisplayName] [nvarchar](100) NULL,[SenderEmailPassword] [nvarchar](100) NULL,  [SMTPSERVER] [nvarchar](50) NULL,[Body] [nvarchar](500) NULL, " & _
                        " [PORT] [nvarchar](10) NULL,[Subject] [nvarchar](100) NULL, " & _
                        " [ISSSL] [bit] NOT NULL CONSTRAINT [DF_tblMailDefinitions_ISSSL] " & _
                        " DEFAULT ((0)),[MaxLenght] [int] NULL CONSTRAINT [DF_tblMailDefinitions_MaxLenght]  DEFAULT ((10)),  " & _
                        " [TSL] [bit] NOT NULL CONSTRAINT [DF_tblMailDefinitions_TSL] " & _
                        " DEFAULT ((0)) " & _
                        " CONSTRAINT [PK_tblMailSettings] PRIMARY KEY CLUSTERED  " & _
                        " ([SetName] ASC  )WITH" & _
                        " (PAD_INDEX = OFF, STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) ON [PRIMARY] " & _
                        " ) " & vbTab & "  ON [PRIMARY]  " & _
                        " CREATE TABLE [dbo].[tblMailGroup]( " & _
                        " [GroupName] [nvarchar](50) NOT NULL,  " & _
                        " CONSTRAINT [PK_tblMailGroup] PRIMARY KEY CLUSTERED  " & _
                        " (   " & vbTab & "[GroupName] ASC   )WITH (PAD_INDEX = OFF, STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) ON [PRIMARY]  " & _
                        " ) ON [PRIMARY]   " & vbTab & _
                        "   CREATE TABLE [dbo].[tblMailList]( " & vbTab & "[GroupName] [nvarchar](50) NOT NULL,[RecipientEmail] [nvarchar](100) NULL, " & vbTab & "[Body] [nvarchar](500) NULL,[AttachFile1] [nvarchar](250) NULL, " & vbTab & "[AttachFile2] [nvarchar](250) NULL,[AttachFile3] [nvarchar](250) NULL, " & vbTab & "[AttachFile4] [nvarchar](250) NULL,[BCC] [nvarchar](100) NULL, " & vbTab & "[CC] [nvarchar](100) NULL,[Subject] [nvarchar](100) NULL,[ID] [int] IDENTITY(1,1) NOT NULL, " & _
                        " CONSTRAINT [PK_tblMailList] PRIMARY KEY CLUSTERED  " & _
                        " ([ID] ASC  )WITH (PAD_INDEX = OFF, STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) ON [PRIMARY] " & _
                        " ) ON [PRIMARY] " & _
                        " ALTER TABLE [dbo].[tblMailList]  WITH CHECK ADD " & _
                        " CONSTRAINT [FK_tblMailList_tblMailGroup] FOREIGN KEY([GroupName]) " & _
                        " REFERENCES [dbo].[tblMailGroup] ([GroupName]) " & _
                        " ON DELETE CASCADE " & _
                        " ALTER TABLE [dbo].[tblMailList] CHECK CONSTRAINT [FK_tblMailList_tblMailGroup]" & _
                        " End ; "


        Return sql
    End Function

    ''' <summary>
    ''' Adds the TSL bit column, defaulting to 0, when tblMailDefinitions lacks it; right after
    ''' getScript on a new database the column already exists and nothing happens.
    ''' </summary>
    Private Function getScript2()
        Dim sql As String = " IF not EXISTS" & _
                       "(SELECT *  FROM   INFORMATION_SCHEMA.COLUMNS  WHERE  TABLE_NAME = 'tblMailDefinitions' " & _
                       " AND COLUMN_NAME = 'TSL')  begin " & _
                       " alter table tblMailDefinitions add [TSL] [bit] NOT NULL " & _
                        " CONSTRAINT [DF_tblMailDefinitions_TSL] " & _
                        " DEFAULT ((0))  end "

        Return sql
    End Function

    ''' <summary>
    ''' Sends the first definition row's Subject and Body to its own sender address through CDO and
    ''' tells the user whether the server accepted it; it returns "OK" in every case.
    ''' </summary>
    Function testmail() As String
        Dim ret As String = "OK"
        Dim CDOMessage As New CDO.Message
        Dim CDOMsgConfig As New CDO.Configuration
        Dim CDOMsgFields As ADODB.Fields
        Dim messageBody As String = ""
        Dim param As tblMailDefinition
        Dim msgError As Boolean
        Dim db As New MailSettingsDataContext(Registration.ConnectionString)
        Try

            param = (From p In db.tblMailDefinitions Select p).ToList()(0)
            CDOMsgFields = CDOMsgConfig.Fields
            CDOMsgFields("http://schemas.microsoft.com/cdo/configuration/sendusing").Value = 2
            CDOMsgFields("http://schemas.microsoft.com/cdo/configuration/sendusername").Value = Trim(param.SenderEmail)
            CDOMsgFields("http://schemas.microsoft.com/cdo/configuration/smtpserver").Value = Trim(param.SMTPSERVER)
            CDOMsgFields("http://schemas.microsoft.com/cdo/configuration/smtpserverport").Value = param.PORT
            CDOMsgFields("http://schemas.microsoft.com/cdo/configuration/sendpassword").Value = Trim(Decrypt(param.SenderEmailPassword))
            CDOMsgFields("http://schemas.microsoft.com/cdo/configuration/smtpauthenticate").Value = 1
            ' Unlike the group sender, this configuration also sets autopromotebodyparts.
            CDOMsgFields("http://schemas.microsoft.com/cdo/configuration/autopromotebodyparts").Value = 1

            If param.ISSSL Then
                CDOMsgFields("http://schemas.microsoft.com/cdo/configuration/smtpusessl").Value = True
            End If
            CDOMsgFields.Update()
            ' Here the Body is split on "|" only and each piece gets "<br>", then tabs, CR and LF
            ' are stripped; for example "Hi|Bye" becomes "Hi<br>Bye<br>".
            Dim s As String() = Split(param.Body, "|")
            Dim i As Integer

            If s.Length > 0 Then
                For i = 0 To s.Length - 1
                    messageBody += s(i) + "<br>"
                Next
            Else
                messageBody += s(0)
            End If

            messageBody = Regex.Replace(messageBody, "[\t\n\r]", "")

            CDOMessage = New CDO.Message
            Dim mymessage As CDO.Message = CDOMessage
            mymessage.Configuration = CDOMsgConfig
            ' To and From are the same formatted sender address.
            mymessage.To = param.SenderDisplayName + "<" & Trim(param.SenderEmail) & ">"
            mymessage.From = param.SenderDisplayName + "<" & Trim(param.SenderEmail) & ">"

            Try
                mymessage.TextBody = ""
                mymessage.TextBodyPart.Charset = "utf-8"
                mymessage.AutoGenerateTextBody = True
                mymessage.HTMLBody = messageBody
                mymessage.Subject = param.Subject
            Catch ex As Exception
                Debug.Print(ex.Message)
            End Try


            ' A send failure is shown right away and also drives the "failed" message below, so
            ' the user sees two messages.
            Try
                mymessage.Send()
            Catch ex As Exception
                msgError = True
                MsgLogBox.MsgBox(ex, False)

            End Try

            mymessage = Nothing

            If msgError Then
                MsgLogBox.MsgBox("Connection with the mail server failed. Please check log files")
            Else
                MsgLogBox.MsgBox("Connection with the mail server was succesful")
            End If


        Catch ex As Exception
            MsgLogBox.MsgBox(ex, False)
        Finally
            CDOMessage = Nothing
            CDOMsgConfig = Nothing
            CDOMsgFields = Nothing
            db.Dispose()

        End Try
        Return ret
    End Function


    Public Shared Function txtemailid_Validating(ByVal txtemailid As String, Optional shomMsg As Boolean = False) As Boolean
        Dim str As String
        Dim address As Object
        Try

            For Each str In txtemailid.Split(","c, ";"c)
                address = New System.Net.Mail.MailAddress(str)
            Next
            If shomMsg Then
                MsgLogBox.MsgBox("Success")
            End If
        Catch
            MsgLogBox.MsgBox("Please enter a valid email id")
            Return False
        End Try
        Return True

    End Function

    ''' <summary>
    ''' An empty or blank fileID counts as valid. Otherwise the file must exist and be no larger
    ''' than MaxLenght times 1,000,000 bytes: with MaxLenght 10 the limit is 10,000,000 bytes, so a
    ''' 10,000,001-byte file is rejected.
    ''' </summary>
    Public Shared Function file_Validating(ByVal senderMail As String, ByVal columnName As String, ByVal fileID As String, ByVal MaxLenght As Long) As Boolean
        Dim ret As Boolean = True
        If fileID.Trim.Length > 0 Then
            If Not File.Exists(fileID) Then
                MsgLogBox.MsgBox("Receipt Mail: " + senderMail + " columnName" + columnName + " File Name: " + fileID + " Not exists ")
                ret = False
            Else
                Dim file As New FileInfo(fileID)
                ' The limit is computed as a Long, so large MaxLenght values do not overflow
                ' Integer.
                If file.Length > MaxLenght * 1000000 Then
                    MsgLogBox.MsgBox("Receipt Mail: " + senderMail + " columnName " + columnName + " File Name " + fileID + " Is biggest than maximum file size ")
                    ret = False
                Else
                    ret = True
                End If
            End If
        Else
        End If
        Return ret
    End Function

    ''' <summary>
    ''' Derives a 32-byte key (keySize 256 divided by 8) from passPhrase, salt, SHA1 and 2
    ''' iterations, encrypts UTF-8 text with Rijndael in CBC mode and the fixed IV, and returns
    ''' Base64. Decrypt repeats these exact settings, so any change here must be made there too.
    ''' </summary>
    Public Function Encrypt(ByVal plainText As String) As String
        Dim saltValue As String = "mySaltValue"
        Dim hashAlgorithm As String = "SHA1"             ' can be "MD5"
        Dim passwordIterations As Integer = 2            ' can be any number
        ' 16 ASCII characters give 16 IV bytes, matching Rijndael's default 128-bit block size.
        Dim initVector As String = "@1B2c3D4e5F6g7H8"
        Dim keySize As Integer = 256                    '// can be 192 or 128
        Dim initVectorBytes As Byte()
        Dim saltValueBytes As Byte()
        initVectorBytes = Encoding.ASCII.GetBytes(initVector)
        saltValueBytes = Encoding.ASCII.GetBytes(saltValue)
        Dim plainTextBytes As Byte() = Encoding.UTF8.GetBytes(plainText)

        Dim password As New PasswordDeriveBytes(passPhrase, saltValueBytes, hashAlgorithm, passwordIterations)
        Dim keyBytes As Byte() = password.GetBytes(keySize \ 8)
        Dim symmetricKey As New RijndaelManaged()
        symmetricKey.Mode = CipherMode.CBC
        Dim encryptor As ICryptoTransform = symmetricKey.CreateEncryptor(keyBytes, initVectorBytes)
        Dim memoryStream As New MemoryStream()
        Dim cryptoStream As New CryptoStream(memoryStream, encryptor, CryptoStreamMode.Write)
        cryptoStream.Write(plainTextBytes, 0, plainTextBytes.Length)
        ' FlushFinalBlock writes the padded last block before the buffer is read; without it the
        ' output would be cut short.
        cryptoStream.FlushFinalBlock()
        Dim cipherTextBytes As Byte() = memoryStream.ToArray()
        memoryStream.Close()
        cryptoStream.Close()
        Dim cipherText As String = Convert.ToBase64String(cipherTextBytes)

        Return cipherText
    End Function

    Public Function Decrypt(ByVal cipherText As String) As String
        Dim saltValue As String = "mySaltValue"
        Dim hashAlgorithm As String = "SHA1"             ' can be "MD5"
        Dim passwordIterations As Integer = 2            ' can be any number
        Dim initVector As String = "@1B2c3D4e5F6g7H8"
        Dim keySize As Integer = 256                    ' can be 192 or 128
        Dim initVectorBytes As Byte()
        Dim saltValueBytes As Byte()
        initVectorBytes = Encoding.ASCII.GetBytes(initVector)
        saltValueBytes = Encoding.ASCII.GetBytes(saltValue)


        Dim cipherTextBytes As Byte()
        Try
            ' Input that is not Base64 is returned as is, so an unencrypted value passes through
            ' unchanged.
            cipherTextBytes = Convert.FromBase64String(cipherText)
        Catch ex As Exception
            Return cipherText
        End Try


        Dim password As New PasswordDeriveBytes(passPhrase, saltValueBytes, hashAlgorithm, passwordIterations)
        Dim keyBytes As Byte() = password.GetBytes(keySize \ 8)
        Dim symmetricKey As New RijndaelManaged()
        symmetricKey.Mode = CipherMode.CBC
        Dim decryptor As ICryptoTransform = symmetricKey.CreateDecryptor(keyBytes, initVectorBytes)
        Dim memoryStream As New MemoryStream(cipherTextBytes)
        Dim cryptoStream As New CryptoStream(memoryStream, decryptor, CryptoStreamMode.Read)
        ' The buffer is as long as the ciphertext, which is never shorter than the padded
        ' plaintext; decryptedByteCount trims the result to the bytes actually produced.
        Dim plainTextBytes As Byte() = New Byte(cipherTextBytes.Length - 1) {}
        Dim decryptedByteCount As Integer = cryptoStream.Read(plainTextBytes, 0, plainTextBytes.Length)
        memoryStream.Close()
        cryptoStream.Close()
        Dim plainText As String = Encoding.UTF8.GetString(plainTextBytes, 0, decryptedByteCount)

        Return plainText
    End Function

    ''' <summary>
    ''' Adds the file to a CDO message and sets its content-disposition to the bare file name, e.g.
    ''' "C:\docs\report.pdf" becomes "attachment;filename=report.pdf". FileNumber must be the
    ''' position of this attachment in the order it was added.
    ''' </summary>
    Function AttachFile(ByVal roMsg As Object, ByVal rsFilePath As Object, ByVal rsNewName As Object, ByVal FileNumber As Object)
        roMsg.AddAttachment(rsFilePath)
        With roMsg.Attachments(FileNumber).Fields
            .Item("urn:schemas:mailheader:content-disposition") = "attachment;filename=" & System.IO.Path.GetFileName(rsFilePath).ToString()
            ' Update commits the header change on the attachment's fields.
            .Update()
        End With
    End Function

End Class
