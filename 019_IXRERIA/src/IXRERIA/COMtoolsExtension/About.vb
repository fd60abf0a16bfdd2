Namespace IXRERIA.COMtoolsExtension

    ''' <summary>The About box of the measures window: the add-in's name and version.</summary>
    Public Class About
        Inherits System.Windows.Window

        Public Sub New()
            Dim asm = GetType(About).Assembly.GetName()
            Title = "About"
            SizeToContent = System.Windows.SizeToContent.WidthAndHeight
            Content = New System.Windows.Controls.TextBlock With {.Margin = New System.Windows.Thickness(20), .Text = asm.Name & " " & asm.Version.ToString()}
        End Sub
    End Class

End Namespace
