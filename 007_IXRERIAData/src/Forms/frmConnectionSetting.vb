Imports IXRERIA.Melvotix
Imports IXRERIA.LANG.Language
''' <summary>
''' Database menu "Connection settings" (written from the calls in 003 and frmSQLServersLogin): the
''' connect timeouts and pooling of the SQL connection, saved through Registration.
''' </summary>
Public Class frmConnectionSetting
    Inherits IXRERIA.UI.Forms.frmGradient
    ''' <summary>
    ''' NumericUpDown keeps Minimum at 0, so each timeout box accepts 0 to 6000.
    ''' </summary>
    Friend TxtShort As New NumericUpDown With {.Maximum = 6000, .Width = 80}
    Friend TxtMedium As New NumericUpDown With {.Maximum = 6000, .Width = 80}
    Friend TxtLong As New NumericUpDown With {.Maximum = 6000, .Width = 80}
    Friend ChkPooling As New CheckBox With {.Text = ModLang.TXT("Pooling", Nothing), .AutoSize = True}
    ''' <summary>
    ''' Clicking sets the form's DialogResult, which closes the modal dialog after BtnOK_Click has
    ''' saved; closing any other way saves nothing.
    ''' </summary>
    Friend WithEvents BtnOK As New Button With {.Text = ModLang.TXT("OK", Nothing), .DialogResult = DialogResult.OK}

    Public Sub New()
        Text = ModLang.TXT("Connection settings", Nothing)
        FormBorderStyle = FormBorderStyle.FixedDialog
        ClientSize = New Size(260, 170)
        Dim grid As New TableLayoutPanel With {.Dock = DockStyle.Fill, .ColumnCount = 2, .Padding = New Padding(8)}
        grid.Controls.Add(New Label With {.Text = ModLang.TXT("Short timeout", Nothing), .AutoSize = True}) : grid.Controls.Add(TxtShort)
        grid.Controls.Add(New Label With {.Text = ModLang.TXT("Medium timeout", Nothing), .AutoSize = True}) : grid.Controls.Add(TxtMedium)
        grid.Controls.Add(New Label With {.Text = ModLang.TXT("Long timeout", Nothing), .AutoSize = True}) : grid.Controls.Add(TxtLong)
        grid.Controls.Add(ChkPooling) : grid.Controls.Add(BtnOK)
        Controls.Add(grid)
        ' Enter presses BtnOK, so it saves and closes as well.
        AcceptButton = BtnOK
        ' Val reads the leading number of the stored text, so "30s" gives 30 and non-numeric text
        ' gives 0; a stored value outside 0 to 6000 makes the Value setter throw.
        TxtShort.Value = Val(Registration.TimeOutShort)
        TxtMedium.Value = Val(Registration.TimeOutMedium)
        TxtLong.Value = Val(Registration.TimeOutLong)
        ' Case-insensitive, so "True" or "true" checks the box and any other text, empty included,
        ' leaves it unchecked.
        ChkPooling.Checked = String.Compare(Registration.SQLPooling, "True", True) = 0
    End Sub

    ''' <summary>
    ''' All four values are set before WriteSqlConnection so it writes the new ones; CStr of the
    ''' check gives "True" or "False", which the load compare reads back.
    ''' </summary>
    Private Sub BtnOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnOK.Click
        Registration.TimeOutShort = CStr(TxtShort.Value)
        Registration.TimeOutMedium = CStr(TxtMedium.Value)
        Registration.TimeOutLong = CStr(TxtLong.Value)
        Registration.SQLPooling = CStr(ChkPooling.Checked)
        Registration.WriteSqlConnection()
    End Sub
End Class
