' datesdataset (written by hand, no .xsd): the data set into which
' DataUtilities.ShowExceptionalDates reads the tblDataDates rows whose dates are not valid.
<System.ComponentModel.DesignerCategory("code")>
Public Class datesdataset
    Inherits DataSet

    Public Sub New()
        DataSetName = "datesdataset"
    End Sub
End Class
