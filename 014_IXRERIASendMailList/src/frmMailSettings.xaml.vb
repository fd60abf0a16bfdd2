' A WPF window that edits one row of mail settings held in tblMailDefinitions through a LINQ to
' SQL data context. On construction it translates the captions, has SendMail create its tables,
' opens the context, and loads the first row into the controls. If the table is empty, it first
' seeds that row from My.Settings. Saving, restoring and showing the password all work on that
' same first row through the shared context ms. Each edit is therefore written by SubmitChanges. A
' password is stored as it is when SendMail.Decrypt accepts it, and is encrypted first when
' Decrypt throws.
Imports System.Data.Linq
Imports System.Data.Linq.SqlClient
Imports IXRERIA.Melvotix
Imports System.Linq
Imports System.Windows
Imports IXRERIA.LANG.MystringModule
Imports IXRERIA.LANG.Language
Imports IXRERIA.Logs.Msg
Imports System
Imports System.Security.Cryptography

Partial Public Class frmMailSettings
    ''' <summary>
    ''' The single context for the window's lifetime. The row returned by First is tracked by it, so
    ''' setting that row's fields and calling SubmitChanges updates the stored row.
    ''' </summary>
    Dim ms As MailSettingsDataContext

    Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        iniTxt()
        Dim cls As New SendMail
        ' Runs before the context is opened and before loadData queries tblMailDefinitions.
        cls.createTables()
        cls = Nothing
        ms = New MailSettingsDataContext(Registration.ConnectionString)
        loadData()
    End Sub


    Private Sub iniTxt()
        ' Each control's Tag holds the key passed to ModLang.TXT, and the returned text becomes
        ' the caption.
        Me.Title = ModLang.TXT(Me.Tag)
        Me.BtnRestore.Content = ModLang.TXT(Me.BtnRestore.Tag)
        Me.BtnShow.Content = ModLang.TXT(Me.BtnShow.Tag)
        Me.Button1.Content = ModLang.TXT(Me.Button1.Tag)
        Me.LabelSenderMail.Content = ModLang.TXT(Me.LabelSenderMail.Tag)
        Me.SMTPSERVER.Content = ModLang.TXT(Me.SMTPSERVER.Tag)
        Me.SenderDisplayName.Content = ModLang.TXT(Me.SenderDisplayName.Tag)
        Me.SenderEmailPassword.Content = ModLang.TXT(Me.SenderEmailPassword.Tag)
        Me.Body.Content = ModLang.TXT(Me.Body.Tag)
        Me.PORT.Content = ModLang.TXT(Me.PORT.Tag)
        Me.Subject.Content = ModLang.TXT(Me.Subject.Tag)
        Me.ISSSL.Content = ModLang.TXT(Me.ISSSL.Tag)
        Me.MaxLen.Content = ModLang.TXT(Me.MaxLen.Tag)

        Me.SaveData.Content = ModLang.TXT(Me.SaveData.Tag)
        Me.Button1.Content = ModLang.TXT(Me.Button1.Tag)
        Me.CloseForm.Content = ModLang.TXT(Me.CloseForm.Tag)
    End Sub

    Private Sub CloseForm_Click(sender As Object, e As RoutedEventArgs) Handles CloseForm.Click
        Me.Close()
    End Sub

    Private Sub SaveData_Click(sender As Object, e As RoutedEventArgs) Handles SaveData.Click
        Dim clss As New SendMail
        Try
            ' When validation fails, the handler exits before the row is touched.
            If SendMail.txtemailid_Validating(TxtSenderMail.Text.Trim, False) = False Then Exit Sub
            ' First throws on an empty table, and the outer catch then reports the error through
            ' MsgLogBox.
            Dim a As tblMailDefinition = (From p In ms.tblMailDefinitions Select p).First
            a.SenderEmail = TxtSenderMail.Text.Trim
            a.PORT = TxtPORT.Text.Trim
            a.Body = TxtBody.Text.Trim
            a.SenderDisplayName = TxtDisplayName.Text.Trim

            ' Decrypt serves only as a test. If it succeeds, the box already holds encrypted text
            ' (loadData puts it there) and that text is stored unchanged. If it throws, the text
            ' is treated as a newly typed password and encrypted.
            Try
                clss.Decrypt(TxtSenderEmailPassword.Password.Trim)
                a.SenderEmailPassword = TxtSenderEmailPassword.Password.Trim
            Catch ex As Exception
                a.SenderEmailPassword = clss.Encrypt(TxtSenderEmailPassword.Password.Trim)
            End Try

            a.SMTPSERVER = TxtSMTPSERVER.Text.Trim
            a.Subject = TxtSubject.Text.Trim
            a.ISSSL = ChkISSL.IsChecked
            a.MaxLenght = TxtLen.Text
            ms.SubmitChanges()
        Catch ex As Exception
            MsgLogBox.MsgBox(ex)

        Finally
            clss = Nothing
        End Try
    End Sub

    Private Sub Button1_Click(sender As Object, e As RoutedEventArgs) Handles Button1.Click
        Dim mailSender As New SendMail
        Try
            ' Any failure in the test send is reported through MsgLogBox instead of escaping the
            ' click handler.
            mailSender.testmail()
        Catch ex As Exception
            MsgLogBox.MsgBox(ex)
        Finally
            mailSender = Nothing
        End Try
    End Sub

    Public Sub loadData()
        Try
            ' A row is seeded from My.Settings only when none exists, so later loads keep the
            ' user's saved values.
            If (From p In ms.tblMailDefinitions Select p).Count = 0 Then

                Dim x As New tblMailDefinition
                With x
                    .SetName = My.Settings.SetName
                    .Body = My.Settings.Body
                    .ISSSL = My.Settings.ISSSL
                    .PORT = My.Settings.PORT
                    .SenderDisplayName = My.Settings.SenderDisplayName
                    .SenderEmail = My.Settings.SenderEmail
                    .SenderEmailPassword = EncryptedDefaultPassword()
                    .SetName = My.Settings.SetName
                    .SMTPSERVER = My.Settings.SMTPSERVER
                    .Subject = My.Settings.Subject
                    .MaxLenght = My.Settings.MaxLenght
                End With

                ms.tblMailDefinitions.InsertOnSubmit(x)
                ms.SubmitChanges()

            End If

            Dim a As tblMailDefinition = (From p In ms.tblMailDefinitions Select p).First
            ' Raises the stored value up to the setting and never lowers it. For example, a stored
            ' 100 with a setting of 500 becomes 500 and is saved.
            If a.MaxLenght < My.Settings.MaxLenght Then
                a.MaxLenght = My.Settings.MaxLenght
                ms.SubmitChanges()
            End If

            TxtBody.Text = a.Body
            TxtDisplayName.Text = a.SenderDisplayName
            TxtPORT.Text = a.PORT
            ' The password box receives the stored encrypted text, not the plain password. The
            ' Decrypt test in SaveData_Click relies on this to keep an unchanged value as it is.
            TxtSenderEmailPassword.Password = a.SenderEmailPassword
            TxtSenderMail.Text = a.SenderEmail
            TxtSMTPSERVER.Text = a.SMTPSERVER
            TxtSubject.Text = a.Subject
            ChkISSL.IsChecked = a.ISSSL
            TxtLen.Text = a.MaxLenght

        Catch ex As Exception
            MsgLogBox.MsgBox(ex)

        End Try
    End Sub

    ''' <summary>
    ''' Returns the default password as it is stored: unchanged when Decrypt can read it, otherwise encrypted.
    ''' </summary>
    Private Function EncryptedDefaultPassword() As String
        Dim clss As New SendMail
        Try
            clss.Decrypt(My.Settings.SenderEmailPassword)
            Return My.Settings.SenderEmailPassword
        Catch ex As Exception
            Return clss.Encrypt(My.Settings.SenderEmailPassword)
        End Try
    End Function

    Private Sub BtnShow_Click(sender As Object, e As RoutedEventArgs) Handles BtnShow.Click
        Dim clss As New SendMail
        Try

            ' Both sides are decrypted before comparing, so the default password stays hidden
            ' whichever way it is stored. If the box holds text that Decrypt rejects, the
            ' exception is reported instead of showing anything.
            If clss.Decrypt(EncryptedDefaultPassword()) = clss.Decrypt(TxtSenderEmailPassword.Password.ToString) Then
                MessageBox.Show(ModLang.TXT("Default password cann't be displayed"))
            Else
                MessageBox.Show(clss.Decrypt(TxtSenderEmailPassword.Password.ToString))
            End If
        Catch ex As Exception
            MsgLogBox.MsgBox(ex)

        End Try

        clss = Nothing
    End Sub

    Private Sub BtnRestore_Click(sender As Object, e As RoutedEventArgs) Handles BtnRestore.Click
        Dim clss As New SendMail
        Try
            ' An invalid default address stops the restore before any field changes.
            If SendMail.txtemailid_Validating(My.Settings.SenderEmail.Trim, False) = False Then Exit Sub
            Dim a As tblMailDefinition = (From p In ms.tblMailDefinitions Select p).First

            a.SenderEmail = My.Settings.SenderEmail
            a.PORT = My.Settings.PORT
            a.Body = My.Settings.Body
            a.SenderDisplayName = My.Settings.SenderDisplayName
            ' Applies the same Decrypt test as SaveData_Click, so the default password is stored
            ' encrypted exactly once.
            Try
                clss.Decrypt(My.Settings.SenderEmailPassword)
                a.SenderEmailPassword = My.Settings.SenderEmailPassword

            Catch ex As Exception
                a.SenderEmailPassword = clss.Encrypt(My.Settings.SenderEmailPassword)

            End Try

            a.SMTPSERVER = My.Settings.SMTPSERVER
            a.Subject = My.Settings.Subject
            a.ISSSL = My.Settings.ISSSL
            a.MaxLenght = My.Settings.MaxLenght
            ms.SubmitChanges()
            ' Reloads so the controls show the restored values. It also reapplies the MaxLenght
            ' floor.
            loadData()

        Catch ex As Exception
            MsgLogBox.MsgBox(ex)

        Finally
            clss = Nothing
        End Try

    End Sub


End Class
