' Stand-in for CDO.Message / CDO.Configuration / CDO.BodyPart (CDO for Windows 2000, cdosys).
' Send hands the message on to System.Net.Mail with the configuration's SMTP server, port, SSL
' and, when smtpauthenticate is 1, the send user name and password.
Public Class Configuration
    Public ReadOnly Property Fields As New ADODB.Fields With {.AddOnDemand = True}
End Class

Public Class BodyPart
    Public Property Charset As String = "us-ascii"
    Public ReadOnly Property Fields As New BodyPartFields
    Friend FileName As String
End Class

''' <summary>A body part's header fields. COM lets late-bound code write Fields.Item(name) = value
''' through the field's default Value; here Item takes the value itself.</summary>
Public Class BodyPartFields
    Inherits ADODB.Fields

    Public Sub New()
        AddOnDemand = True
    End Sub

    Default Public Shadows Property Item(Index As Object) As Object
        Get
            Return MyBase.Item(Index).Value
        End Get
        Set(value As Object)
            MyBase.Item(Index).Value = value
        End Set
    End Property
End Class

Public Class BodyParts
    Inherits System.Collections.ObjectModel.Collection(Of BodyPart)

    ''' <summary>1-based, as in CDO.</summary>
    Default Public Overloads ReadOnly Property Item(Index As Integer) As BodyPart
        Get
            Return MyBase.Item(Index - 1)
        End Get
    End Property
End Class

Public Class Message
    Private Const Schema As String = "http://schemas.microsoft.com/cdo/configuration/"

    Public Property Configuration As New Configuration
    Public Property [To] As String = ""
    Public Property CC As String = ""
    Public Property BCC As String = ""
    Public Property From As String = ""
    Public Property Subject As String = ""
    Public Property TextBody As String = ""
    Public Property HTMLBody As String = ""
    Public Property AutoGenerateTextBody As Boolean
    Public ReadOnly Property TextBodyPart As New BodyPart
    Public ReadOnly Property Attachments As New BodyParts

    Public Function AddAttachment(URL As String) As BodyPart
        Dim part As New BodyPart With {.FileName = URL}
        Attachments.Add(part)
        Return part
    End Function

    Private Function Setting(name As String) As Object
        Return Configuration.Fields(Schema & name).Value
    End Function

    Public Sub Send()
        Dim encoding As Text.Encoding = Text.Encoding.GetEncoding(TextBodyPart.Charset)
        ' The sendusing field is never read: every message goes out over SMTP here, where CDO can
        ' instead write it to a pickup folder.
        Using client As New SmtpClient(CStr(Setting("smtpserver")), If(Setting("smtpserverport") Is Nothing, 25, CInt(Setting("smtpserverport")))),
              mail As New MailMessage()
            client.EnableSsl = CBool(If(Setting("smtpusessl"), False))
            ' Only 1 (basic) sets credentials. CDO's value 2 (NTLM with the current Windows logon)
            ' sends none here.
            If CInt(If(Setting("smtpauthenticate"), 0)) = 1 Then client.Credentials = New Net.NetworkCredential(CStr(Setting("sendusername")), CStr(Setting("sendpassword")))
            mail.From = New MailAddress(From)
            AddAddresses(mail.To, [To])
            AddAddresses(mail.CC, CC)
            AddAddresses(mail.Bcc, BCC)
            mail.Subject = Subject
            mail.SubjectEncoding = encoding
            mail.BodyEncoding = encoding
            If HTMLBody = "" Then
                mail.Body = TextBody
            ElseIf AutoGenerateTextBody Then
                mail.Body = Text.RegularExpressions.Regex.Replace(HTMLBody, "<[^>]*>", "")
                mail.AlternateViews.Add(AlternateView.CreateAlternateViewFromString(HTMLBody, encoding, "text/html"))
            Else
                mail.Body = HTMLBody
                mail.IsBodyHtml = True
            End If
            For Each part In Attachments
                Dim file As New Attachment(part.FileName)
                Dim disposition As String = CStr(part.Fields("urn:schemas:mailheader:content-disposition"))
                If disposition IsNot Nothing AndAlso disposition.Contains("filename=") Then file.Name = disposition.Substring(disposition.IndexOf("filename=") + 9).Trim(""""c)
                mail.Attachments.Add(file)
            Next
            client.Send(mail)
        End Using
    End Sub

    Private Shared Sub AddAddresses(list As MailAddressCollection, addresses As String)
        For Each address In addresses.Split({","c, ";"c}, StringSplitOptions.RemoveEmptyEntries)
            If address.Trim() <> "" Then list.Add(New MailAddress(address.Trim()))
        Next
    End Sub
End Class
