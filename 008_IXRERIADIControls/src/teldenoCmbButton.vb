' teldenoCmbButton, used by teldenoWizzard5: a combo
' (CmbIndex) with an add button (BtnAdd) that raises evAdd.
Public Class teldenoCmbButton
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Carries no arguments, so a handler reads CmbIndex itself.
    ''' </summary>
    Public Event evAdd()
    ''' <summary>
    ''' DropDownList allows only listed items, never typed text.
    ''' </summary>
    Public WithEvents CmbIndex As New ComboBox With {.Dock = DockStyle.Fill, .DropDownStyle = ComboBoxStyle.DropDownList}
    Public WithEvents BtnAdd As New IXRERIA.UI.Buttons.GradientButton With {.Dock = DockStyle.Right, .Width = 24, .Text = "+"}

    Public Sub New()
        Controls.Add(CmbIndex)
        ' The right-docked button keeps its 24 pixels and the filled combo takes the rest.
        Controls.Add(BtnAdd)
    End Sub

    Public Property Cmbenabled() As Boolean
        Get
            Return CmbIndex.Enabled
        End Get
        Set(ByVal Value As Boolean)
            CmbIndex.Enabled = Value
        End Set
    End Property
    Public Property Btnenabled() As Boolean
        Get
            Return BtnAdd.Enabled
        End Get
        Set(ByVal Value As Boolean)
            BtnAdd.Enabled = Value
        End Set
    End Property
    ''' <summary>
    ''' Goes through both properties, so one call switches the combo and button together.
    ''' </summary>
    Public Sub setEnabled(ByVal val As Boolean)
        Cmbenabled = val
        Btnenabled = val
    End Sub

    Private Sub BtnAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnAdd.Click
        RaiseEvent evAdd()
    End Sub
End Class
