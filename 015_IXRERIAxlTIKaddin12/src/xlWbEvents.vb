' Holds an Excel workbook declared WithEvents, so handlers in this class can receive that
' workbook's events.
Imports Microsoft.Office.Interop

<System.Runtime.InteropServices.ProgIdAttribute("xlTIKaddin12.xlWbEvents")> Public Class xlWbEvents
    Public WithEvents xlWbEvents_Renamed As Excel.Workbook

    Private Sub Class_Initialize_Renamed()

    End Sub
    Public Sub New()
        MyBase.New()
        Class_Initialize_Renamed()
    End Sub

    Private Sub Class_Terminate_Renamed()
        ' Setting a WithEvents field to Nothing detaches its event handlers from the workbook.
        xlWbEvents_Renamed = Nothing
    End Sub

End Class
