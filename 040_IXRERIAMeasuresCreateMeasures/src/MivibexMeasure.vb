' The interface that ClMain implements.
Public Interface MivibexMeasure
    ''' <summary>
    ''' Every member returns a Long status, and nothing in the interface fixes what its values mean.
    ''' </summary>
    Function EditPivotTbl(ByVal PivName As String, ByVal PivNum As Integer) As Long
    Function SendToXls() As Long
    Function StandAlone() As Long
    Function ShowLog() As Long
    Function EditMeasure(ByVal CfileName As String, ByVal cname As String) As Long
    Function RefreshPivot() As Long
    Function ChangeCubeSource() As Long
End Interface
