Public Module ModTmk

    ''' <summary>The formulas of Excel's selection as a 1-based two-dimensional array, also for one cell.</summary>
    Public Function SelFormArr(vm As ViewModel) As Object
        Dim f As Object = ViewModel.XLApp.Selection.Formula
        If TypeOf f Is Array Then Return f
        Dim a As Array = Array.CreateInstance(GetType(Object), {1, 1}, {1, 1})
        a.SetValue(f, 1, 1)
        Return a
    End Function

End Module
