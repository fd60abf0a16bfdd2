' Builds a splash form that shows the installed version, both in full and trimmed to its first two
' dot-separated parts, closes when its background is clicked, and lets the caller post status text
' while startup continues.
Imports System


Public Class frmSplash
#Region " Attributes "
    Const OpacyTime As Int16 = 4000
    Const Opacy100Time As Int16 = 2000
    Const Ticks As Int16 = 100
#End Region

    ' ###################################################################################################################################
    Public Sub New()
        MyBase.New()

        Xceed.SmartUI.Licenser.LicenseKey = "XXXXX-XXXXX-XXXXX-XXXX"

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

        Dim strVersion As String = Registration.InstallVersion
        With LabelVersion
            .Text = "Version : " & strVersion
        End With

        With LabelMajorVersion
            Try
                ' Keeps the first two dot-separated parts, so "2.5.1" gives "2.5". A version
                ' without a dot makes the second index fail, and the label is left empty.
                .Text = Split(strVersion, ".")(0) & "." & Split(strVersion, ".")(1)
            Catch ex As Exception
                .Text = ""
            End Try
        End With

        Refresh()
    End Sub

    ' ###################################################################################################################################
    Private Sub frmSplash_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
    End Sub

    Private Sub frmSplash_Click(sender As Object, e As EventArgs) Handles MyBase.Click
        Close()
    End Sub

    Public Sub WriteInfo(ByVal strInfo As String)
        Me.Panel1.Text = strInfo
        ' Setting TopMost with each message keeps the splash above the other windows that open
        ' during startup.
        Me.TopMost = True
    End Sub
End Class
