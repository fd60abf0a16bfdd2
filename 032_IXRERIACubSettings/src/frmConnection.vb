' Builds a connection dialog whose labels and mode captions are passed through ModLang.TXT once
' the designer has created them. Three radio buttons choose a connection mode. Each one enables
' only its own text box (and, for mode 2, the browse button), clears all three boxes and records
' 1, 2 or 3 in ConType. Clicks, catalog selection and mode 2 validation only forward to public
' overridable On_ methods, which are empty here, so a subclass supplies the real behavior.
' Browsing is always followed by a connection check.
Imports System.ComponentModel
Imports IXRERIA.UI.Buttons
Imports IXRERIA.LANG.Language

Public Class frmConnection

    ''' <summary>
    ''' Holds the chosen mode number, 1, 2 or 3, as set in Mode_CheckedChanged; it stays 0 until a
    ''' mode button raises CheckedChanged.
    ''' </summary>
    Public ConType As Integer

    Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Must follow InitializeComponent, because the controls and their designer text do not
        ' exist before it; each caption is replaced by what ModLang.TXT returns for it.
        Label1.Text = ModLang.TXT(Label1.Text, Nothing)
        Label2.Text = ModLang.TXT(Label2.Text, Nothing)
        Mode1.Text = ModLang.TXT(Mode1.Text, Nothing)
        Mode2.Text = ModLang.TXT(Mode2.Text, Nothing)
        Mode3.Text = ModLang.TXT(Mode3.Text, Nothing)

        'Add any initialization after the InitializeComponent() call
    End Sub

    ''' <summary>
    ''' Runs the browse hook and then the check hook, so whatever browsing puts on the form is
    ''' checked without a second click.
    ''' </summary>
    Private Sub BtnBrowse_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnBrowse.Click
        Me.On_BtnBrowse()
        Me.On_BtnCheckConnecton()
    End Sub
    Private Sub BtnCheckConnecton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnCheckConnecton.Click
        Me.On_BtnCheckConnecton()

    End Sub
    Private Sub CmbCatalog_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles CmbCatalog.SelectedIndexChanged
        Me.On_CmbCatalog()

    End Sub

    Private Sub CmbCube_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles CmbCube.SelectedIndexChanged


    End Sub
    Private Sub BtnAdvanced_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnAdvanced.Click
        Me.On_BtnAdvanced()
    End Sub

    Private Sub TxtMode2_Validating(ByVal sender As Object, ByVal e As CancelEventArgs) Handles TxtMode2.Validating
        ' The hook takes no arguments, so e.Cancel is left unchanged here.
        Me.On_TxtMode2_Validating()
    End Sub

    ''' <summary>
    ''' These hooks are empty and meant for a subclass to override.
    ''' </summary>
    Public Overridable Sub On_BtnBrowse()
    End Sub

    Public Overridable Sub On_BtnCheckConnecton()

    End Sub

    Public Overridable Sub On_BtnAdvanced()

    End Sub

    Public Overridable Sub On_TxtMode2_Validating()

    End Sub

    Public Overridable Sub On_CmbCatalog()

    End Sub

    ''' <summary>
    ''' Shared by all three mode buttons and branched on the sender's Name, so renaming a button
    ''' without updating its Case string leaves that button with no effect.
    ''' </summary>
    Private Sub Mode_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Mode3.CheckedChanged, Mode2.CheckedChanged, Mode1.CheckedChanged
        Dim Rdb As RadioButton = sender
        Dim radioName As String = Rdb.Name
        Select Case radioName
            Case "Mode1"
                TxtMode1.Enabled = True
                TxtMode1.Text = ""
                TxtMode2.Text = ""
                BtnBrowse.Enabled = False
                TxtMode2.Enabled = False
                TxtMode3.Text = ""
                TxtMode3.Enabled = False
                ConType = 1
            ' For example, checking Mode2 leaves only TxtMode2 and BtnBrowse enabled, empties all
            ' three text boxes and sets ConType to 2.
            Case "Mode2"
                BtnBrowse.Enabled = True
                TxtMode2.Enabled = True
                TxtMode2.Text = ""
                TxtMode1.Text = ""
                TxtMode1.Enabled = False
                TxtMode3.Text = ""
                TxtMode3.Enabled = False
                ConType = 2
            Case "Mode3"
                BtnBrowse.Enabled = False
                TxtMode3.Enabled = True
                TxtMode3.Text = ""
                TxtMode2.Text = ""
                TxtMode2.Enabled = False
                TxtMode1.Text = ""
                TxtMode1.Enabled = False
                ConType = 3
        End Select
    End Sub

    Private Sub frmConnection_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load

    End Sub
End Class
