Imports IXRERIA.Melvotix
Imports IXRERIA.LANG.Language
''' <summary>
''' Database menu "Database properties" (written from 003's call): the current database and its
''' recovery model, which frmRecovery sets to SIMPLE.
''' </summary>
Public Class frmAdvDbSettings
    Inherits IXRERIA.UI.Forms.frmGradient
    ''' <summary>
    ''' Shows the recovery model text read by ShowRecovery, and stays empty when that read fails.
    ''' </summary>
    Friend LabRecovery As New Label With {.AutoSize = True}
    Friend WithEvents BtnRecovery As New Button With {.Text = ModLang.TXT("Recovery Model", Nothing), .Width = 140}

    Public Sub New()
        Text = ModLang.TXT("Database Properties", Nothing)
        FormBorderStyle = FormBorderStyle.FixedDialog
        ClientSize = New Size(320, 110)
        Dim grid As New TableLayoutPanel With {.Dock = DockStyle.Fill, .ColumnCount = 2, .Padding = New Padding(8)}
        grid.Controls.Add(New Label With {.Text = ModLang.TXT("Server", Nothing), .AutoSize = True}) : grid.Controls.Add(New Label With {.Text = Registration.SQLServerName, .AutoSize = True})
        grid.Controls.Add(New Label With {.Text = ModLang.TXT("Database", Nothing), .AutoSize = True}) : grid.Controls.Add(New Label With {.Text = Registration.SQLDBName, .AutoSize = True})
        ' The two-column grid fills left to right, so this label and the button share the third
        ' row beside the server and database rows.
        grid.Controls.Add(LabRecovery) : grid.Controls.Add(BtnRecovery)
        Controls.Add(grid)
        ' Read once at construction so the label is filled when the dialog first appears.
        ShowRecovery()
    End Sub

    ''' <summary>
    ''' Builds a ClDbUtilities for the registered server and database and reads RecoveryModel; any
    ''' exception blanks the label instead of stopping the dialog.
    ''' </summary>
    Private Sub ShowRecovery()
        Try
            LabRecovery.Text = New ClDbUtilities(Registration.SQLServerName, Registration.SQLDBName).RecoveryModel
        Catch ex As Exception
            LabRecovery.Text = ""
        End Try
    End Sub

    Private Sub BtnRecovery_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnRecovery.Click
        Using f As New frmRecovery
            f.ShowDialog()
        End Using
        ' Read again after frmRecovery closes, whatever its result, so the label follows any
        ' change made there.
        ShowRecovery()
    End Sub
End Class
