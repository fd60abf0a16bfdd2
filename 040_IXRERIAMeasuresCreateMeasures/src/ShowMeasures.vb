' Shows a cube's measures beside the mouse, without waiting, on a double click on a cube row of
' frmStart.
Public Class ShowMeasures
    Inherits Form
    Private ReadOnly clCube As ClDataSettings
    Private WithEvents Tree As New IXRERIA.CubeControls.TreeMeasures With {.Dock = DockStyle.Fill}

    <CLSCompliant(False)> Public Sub New(ByVal cl As ClDataSettings, ByVal pt As Point)
        clCube = cl
        Text = cl.NameSet
        StartPosition = FormStartPosition.Manual
        Location = pt
        Size = New Size(260, 320)
        FormBorderStyle = FormBorderStyle.SizableToolWindow
        Controls.Add(Tree)
    End Sub

    Private Sub ShowMeasures_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Tree.subStart(clCube.adoCn, clCube.ConnectionCube)
    End Sub
End Class
