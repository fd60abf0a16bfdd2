' Collects a server and database name, creates the database from a chosen script, and optionally
' stores the pair as the saved connection. The load handler pre-fills the server from
' Registration, and the create button checks the inputs, runs the script and reports progress in
' three panels. Whatever the outcome, the panels and cursor are reset afterwards. Only a
' successful run sets DialogResult to OK.
Imports IXRERIA.Melvotix
Imports IXRERIA.UI.Forms
Imports IXRERIA.Logs.Msg
Imports IXRERIA.LANG
Public Class FrmCreateDb
    Public ReadOnly Property SetDefault() As String
        Get
            Return CheckDefault.Checked
        End Get
    End Property
    Public ReadOnly Property Db() As String
        Get
            Return txtDb.Text
        End Get
    End Property
    Public ReadOnly Property Server() As String
        Get
            Return TxtServer.Text
        End Get
    End Property
    Public Property CreateOption As Integer


    Sub New()
        MyBase.New()
        Xceed.SmartUI.Licenser.LicenseKey = "XXXXX-XXXXX-XXXXX-XXXX"
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Captions are passed through the language lookup after InitializeComponent, so the
        ' designer text acts as the lookup key.
        Me.Text = Language.ModLang.TXT("Create DB", Nothing)
        'User variables
        Label3.Text = Language.ModLang.TXT(Label3.Text, Nothing)
        DataBase.Text = Language.ModLang.TXT(DataBase.Text, Nothing)
        CheckDefault.Text = Language.ModLang.TXT(CheckDefault.Text, Nothing)
        'End User Variables

    End Sub

#Region " User Variables"

#End Region

#Region " MainForm"


    Private Sub BtnFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        With FolderBrowserDialog1
            If IO.Directory.Exists("c:\Program Files\Microsoft SQL Server\MSSQL\Data") Then
                .SelectedPath = "c:\Program Files\Microsoft SQL Server\MSSQL\Data"
            End If
            If .ShowDialog() = DialogResult.OK Then

            End If
        End With
    End Sub

    Private Sub BbtnCreateTwo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BbtnCreateTwo.Click
        ' Both names must be non-empty before anything touches the server or the script folder.
        If Db.Length < 1 Then
            MsgLogBox.MsgBox("Unvalid DATABASE")
            Exit Sub
        End If
        If Server.Length < 1 Then
            MsgLogBox.MsgBox("Unvalid Server")
            Exit Sub
        End If
        Try
            Cursor = Cursors.WaitCursor
            Dim scriptPath As String = Registration.GetInstallPath & "\Scripts\CreateDB"
            Dim scriptFile As String = SqlServer.CreateDB.SelectScript(scriptPath)
            ' A result shorter than three characters is treated as no script chosen. Exit Sub
            ' still runs the Finally block.
            If scriptFile.Length < 3 Then
                MsgLogBox.MsgBox(Language.ModLang.TXT("Please Select a script", Nothing))
                Exit Sub
            End If

            Panel1.Text = Language.ModLang.TXT("Server", Nothing) & " " & Server
            Panel2.Text = Language.ModLang.TXT("Database", Nothing) & " " & Db
            Panel3.Text = Language.ModLang.TXT("Creating Database", Nothing)
            ' A False result leaves the form open, so the user can correct the input and try
            ' again.
            If SqlServer.CreateDB.CreateNewDb(Server, Db, scriptFile, 120) = False Then Exit Sub
            ' The names are written as the saved connection only after the database was created.
            If SetDefault Then
                Registration.SQLServerName = Server
                Registration.SQLDBName = Db
                Registration.WriteSqlConnection()
            End If
            MsgLogBox.MsgBox(Language.ModLang.TXT("Database was created succesfully", Nothing))
        Catch ex As Exception
            MsgLogBox.MsgBox(ex, False)
            Exit Sub
        Finally
            Panel1.Text = ""
            Panel2.Text = ""
            Panel3.Text = ""
            Cursor = Cursors.Default
        End Try
        ' Setting DialogResult closes the form when it is shown modally.
        DialogResult = DialogResult.OK
    End Sub

    Private Sub FrmCreateDb_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Pre-fills the server with the stored one; the database name is left empty.
        TxtServer.Text = Registration.SQLServerName

    End Sub

#End Region

#Region " Click Events"

    Private Sub BtnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCancel.Click
        DialogResult = DialogResult.Cancel
    End Sub

    Private Sub CheckDefault_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckDefault.CheckedChanged
    End Sub

#End Region


End Class
