' Stand-in for the Xceed.Utils assembly (Xceed's helper library): the XmlSerialization wrappers that
' 025's HeaderFooter writes its colour, image and font through. Each keeps the value in a form that
' XmlSerializer can write and read back.
Imports System.IO
Imports System.Xml.Serialization

Namespace Xceed.Utils.XmlSerialization
    Public Class XmlColor
        Public Sub New()
        End Sub
        Public Sub New(ByVal color As Color)
            Value = ColorTranslator.ToHtml(color)
        End Sub
        <XmlText()> Public Property Value As String
        Public Function ToColor() As Color
            If String.IsNullOrEmpty(Value) Then Return Color.Empty
            Return ColorTranslator.FromHtml(Value)
        End Function
    End Class

    Public Class XmlImage
        Public Sub New()
        End Sub
        Public Sub New(ByVal image As Image)
            Using ms As New MemoryStream()
                image.Save(ms, Imaging.ImageFormat.Png)
                Data = ms.ToArray()
            End Using
        End Sub
        <XmlText()> Public Property Data As Byte()
        Public Function ToImage() As Image
            If Data Is Nothing Then Return Nothing
            Return Image.FromStream(New MemoryStream(Data))
        End Function
    End Class

    Public Class XmlFont
        Public Sub New()
        End Sub
        Public Sub New(ByVal font As Font)
            Value = New FontConverter().ConvertToInvariantString(font)
        End Sub
        <XmlText()> Public Property Value As String
        Public Function ToFont() As Font
            If String.IsNullOrEmpty(Value) Then Return Nothing
            Return CType(New FontConverter().ConvertFromInvariantString(Value), Font)
        End Function
    End Class
End Namespace
