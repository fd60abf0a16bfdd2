' The zip window that frmFileTransferor opens ("Zip files") and drives ("Quick send all logs"):
' pick files, write them to a new zip (DotNetZip), and leave the zip's name in
' HKCU\Software\IXRERIA\ZipManager, value LastZipfile, where the caller reads it back.
Imports System.IO
Imports System.Windows.Forms

Namespace Global.IXRERIA.ZIP
    Public Class ZipManager
        Inherits IXRERIA.UI.Forms.frmGradient

        Private ReadOnly ListFiles As New ListBox With {.Dock = DockStyle.Fill, .SelectionMode = SelectionMode.MultiExtended}
        Private ReadOnly PanelButtons As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .Height = 36}
        Private Zip As Ionic.Zip.ZipFile

        Public Sub New()
            MyBase.New()
            Me.Text = "Zip Manager"
            Me.Size = New System.Drawing.Size(520, 320)
            Dim btnAdd As New Button With {.Text = "Add files...", .AutoSize = True}
            Dim btnZip As New Button With {.Text = "Create zip...", .AutoSize = True}
            Dim btnClose As New Button With {.Text = "Close", .AutoSize = True}
            AddHandler btnAdd.Click, AddressOf AddFiles
            AddHandler btnZip.Click, AddressOf CreateZip
            AddHandler btnClose.Click, Sub() Me.Close()
            PanelButtons.Controls.AddRange(New Control() {btnAdd, btnZip, btnClose})
            Me.Controls.Add(ListFiles)
            Me.Controls.Add(PanelButtons)
        End Sub

        ''' <summary>Starts with an empty file list and no open zip.</summary>
        Public Sub LoadFormCode()
            ListFiles.Items.Clear()
            Zip = Nothing
        End Sub

        ''' <summary>A new zip name in the temp folder, stamped with the time.</summary>
        Public ReadOnly Property getTempFileName() As String
            Get
                Return Path.Combine(Path.GetTempPath(), "IXRERIA_" & Now.ToString("yyyyMMdd_HHmmss") & ".zip")
            End Get
        End Property

        ''' <summary>Starts a new zip file (replacing one of that name) and records it as the last zip.</summary>
        Public Sub NewZipFile(ByVal ZipFileName As String)
            If File.Exists(ZipFileName) Then File.Delete(ZipFileName)
            Zip = New Ionic.Zip.ZipFile(ZipFileName)
            Using key As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey("Software\IXRERIA\ZipManager")
                key.SetValue("LastZipfile", ZipFileName)
            End Using
        End Sub

        ''' <summary>Adds the files of LogPath that fit Pattern to the current zip and writes it.</summary>
        Public Sub zipLogs(ByVal LogPath As String, ByVal Pattern As String)
            For Each f As String In Directory.GetFiles(LogPath, Pattern)
                Zip.AddFile(f, "")
            Next
            Zip.Save()
        End Sub

        Private Sub AddFiles(sender As Object, e As EventArgs)
            Using ofd As New OpenFileDialog With {.Multiselect = True}
                If ofd.ShowDialog(Me) = DialogResult.OK Then ListFiles.Items.AddRange(ofd.FileNames)
            End Using
        End Sub

        Private Sub CreateZip(sender As Object, e As EventArgs)
            Using sfd As New SaveFileDialog With {.Filter = "Zip Files (*.zip)|*.zip", .FileName = Path.GetFileName(getTempFileName)}
                If sfd.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
                NewZipFile(sfd.FileName)
            End Using
            For Each f As String In ListFiles.Items
                Zip.AddFile(f, "")
            Next
            Zip.Save()
            Me.Close()
        End Sub

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing AndAlso Zip IsNot Nothing Then Zip.Dispose()
            MyBase.Dispose(disposing)
        End Sub
    End Class
End Namespace
