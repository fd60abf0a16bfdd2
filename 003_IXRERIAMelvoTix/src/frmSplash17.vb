' Same splash as frmSplash, but it repaints each label as soon as its text changes and repaints
' the whole form at the end of construction. This makes the version and status text visible even
' while the caller keeps the UI thread busy with startup work.
Imports System
Public Class frmSplash17
#Region " Attributes "
    Const OpacyTime As Int16 = 4000
    Const Opacy100Time As Int16 = 2000
    Const Ticks As Int16 = 100
#End Region

    ' ###################################################################################################################################
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

        Dim strVersion As String = Registration.InstallVersion
        With LabelVersion
            .Text = "Version : " & strVersion
            .Refresh()
        End With

        With LabelMajorVersion
            Try
                ' For example, "2.5.1" shows "2.5". With no dot, the second index throws and the
                ' catch blanks the label.
                .Text = Split(strVersion, ".")(0) & "." & Split(strVersion, ".")(1)
                .Refresh()
            Catch ex As Exception
                .Text = ""
            End Try
            .Refresh()
        End With

        Refresh()
        Update()
    End Sub

    ' ###################################################################################################################################
    Private Sub frmSplash_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
    End Sub

    Private Sub frmSplash_Click(sender As Object, e As EventArgs) Handles MyBase.Click
        Me.Close()
    End Sub

    Public Sub WriteInfo(ByVal strInfo As String)
        Me.Label1.Text = strInfo
        ' Repainting here shows each status message at once, because the caller may not return to
        ' the message loop between calls.
        Me.Label1.Refresh()
    End Sub
End Class
