''' <summary>
''' Range helpers of the index sheets (Select_Range_Rows, Find_value and
''' Copy_formula_to_columns_replace_with_values follow 018's ModRanges, on the add-in's xlHost).
''' </summary>
Module RangeMethods
    ''' <summary>
    ''' Selects every row of the selection's current region in the selection's own columns; the
    ''' region's first row (its title) is left out when its font, fill or wrapping differ from the row
    ''' under it, unless KeepTitle. A region of B1:K9 with a bold title and B1 selected gives B2:B9.
    ''' </summary>
    Public Sub Select_Range_Rows(Optional ByVal KeepTitle As Boolean = False)
        With xlHost
            Dim sel As Microsoft.Office.Interop.Excel.Range = .Selection
            Dim region As Microsoft.Office.Interop.Excel.Range = sel.CurrentRegion
            sel = .Range(.Cells(region.Row, sel.Column), .Cells(region.Row + region.Rows.Count - 1, sel.Column + sel.Columns.Count - 1))
            sel.Select()
            If KeepTitle OrElse sel.Rows.Count < 2 Then Exit Sub
            Dim col As Integer = If(sel.Columns.Count > 1, 2, 1)
            Dim t As Microsoft.Office.Interop.Excel.Range = sel.Cells(1, col), d As Microsoft.Office.Interop.Excel.Range = sel.Cells(2, col)
            If t.Font.Bold <> d.Font.Bold OrElse t.Font.Italic <> d.Font.Italic OrElse t.Font.Name <> d.Font.Name OrElse
               t.Font.Size <> d.Font.Size OrElse t.Font.Color <> d.Font.Color OrElse t.Interior.Color <> d.Interior.Color OrElse
               t.WrapText <> d.WrapText Then
                sel.Offset(1, 0).Resize(sel.Rows.Count - 1, sel.Columns.Count).Select()
            End If
        End With
    End Sub

    ''' <summary>Selects the rows of Start's region as above (Start's sheet must be active) and returns them.</summary>
    Public Function Select_Range_Rows(ByVal Start As Microsoft.Office.Interop.Excel.Range, ByVal KeepTitle As Boolean) As Microsoft.Office.Interop.Excel.Range
        Start.Select()
        Select_Range_Rows(KeepTitle)
        Return xlHost.Selection
    End Function

    ''' <summary>The formulas of the selection as a 1-based two-dimensional array, also for one cell.</summary>
    Public Function SelFormArr() As Object
        Dim f As Object = xlHost.Selection.Formula
        If TypeOf f Is Array Then Return f
        Dim a As Array = Array.CreateInstance(GetType(Object), {1, 1}, {1, 1})
        a.SetValue(f, 1, 1)
        Return a
    End Function

    ''' <summary>The address of the Cost Centers' block of cost centers (the name FixNames gives it).</summary>
    Public Function AnafimAddress() As String
        Return "_Anaf_block"
    End Function

    ''' <summary>Looks for Lookfor in Look_in: Found tells whether it is there, Foundcell is the first cell.</summary>
    Public Sub Find_value(ByVal Lookfor As Object, ByVal Look_in As Microsoft.Office.Interop.Excel.Range, Optional ByVal Partly As Object = Nothing, Optional ByVal InFormulas As Object = Nothing)
        Dim LookAt As Microsoft.Office.Interop.Excel.XlLookAt = If(IsNothing(Partly), Microsoft.Office.Interop.Excel.XlLookAt.xlWhole, Microsoft.Office.Interop.Excel.XlLookAt.xlPart)
        Foundcell = Look_in.Find(Lookfor, , , LookAt,
                                 Microsoft.Office.Interop.Excel.XlSearchOrder.xlByRows, Microsoft.Office.Interop.Excel.XlSearchDirection.xlNext, False)
        Found = Foundcell IsNot Nothing
    End Sub

    ''' <summary>
    ''' Fills the selection's formulas down to the end of its region and replaces them with their values.
    ''' </summary>
    Public Sub Copy_formula_to_columns_replace_with_values()
        With xlHost
            Dim HSource As Microsoft.Office.Interop.Excel.Range = .Selection
            Dim HTarget As Microsoft.Office.Interop.Excel.Range = .Range(HSource, HSource.Offset(HSource.CurrentRegion.Rows.Count - 2))
            HSource.Copy(HTarget)
            HTarget.Select()
            .ActiveSheet.Calculate()
            HTarget.Copy()
            HTarget.PasteSpecial(Paste:=Microsoft.Office.Interop.Excel.XlPasteType.xlPasteValues)
            .CutCopyMode = 0
        End With
    End Sub
End Module
