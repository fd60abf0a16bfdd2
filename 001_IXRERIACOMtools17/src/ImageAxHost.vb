''' <summary>Turns a ribbon image into the IPictureDisp that Office asks for.</summary>
Friend Class ImageAxHost
    Inherits System.Windows.Forms.AxHost
    Public Sub New()
        MyBase.New(Nothing)
    End Sub
    ' GetIPictureDispFromPicture is protected in AxHost, which is why this class inherits it.
    Public Shared Function Image_Convert(ByVal image As Image) As stdole.IPictureDisp
        Image_Convert = CType(System.Windows.Forms.AxHost.GetIPictureDispFromPicture(image), stdole.IPictureDisp)
    End Function
End Class
