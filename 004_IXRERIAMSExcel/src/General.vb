''' <summary>
''' The General module that OpenExcel calls (also called by 001's Helper): bringing the Power Pivot window to
''' the front.
''' </summary>
Public Module General
    Public Declare Function SetForegroundWindow Lib "user32" (ByVal hWnd As IntPtr) As Boolean
End Module
