''' <summary>
''' Subclasses AxHost only to reach its shared converter, turning a .NET Image into an OLE
''' IPictureDisp for COM callers.
''' </summary>
Class ImageAxHost
    Inherits System.Windows.Forms.AxHost
    Public Sub New()
        MyBase.New(Nothing)
    End Sub
    Public Shared Function Image_Convert(ByVal image As Image) As stdole.IPictureDisp
        Image_Convert = CType(System.Windows.Forms.AxHost.GetIPictureDispFromPicture(image), stdole.IPictureDisp)
    End Function
End Class
