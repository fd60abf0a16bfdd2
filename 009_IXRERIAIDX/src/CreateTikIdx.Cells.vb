' Members of CreateTikIdx that its code and ExportIDX use.
Partial Public Class CreateTikIdx

    ''' <summary>The add-in's index helper (015) that fixes and updates the index workbook's sheets.</summary>
    Private MivibexTikOlap As xlTIKaddin12.MivibexIndexes

    ''' <summary>
    ''' A custom document property of the index workbook (DataBase, AccX, ActX, OBSname, the ...Included flags,
    ''' which 006's import reads back), through the default property WriteXlCustomProp, typed after its value.
    ''' </summary>
    Friend Property Cells(ByVal Name As String) As Object
        Get
            Return Me(Name, Nothing)
        End Get
        Set(ByVal value As Object)
            Dim propType As Microsoft.Office.Core.MsoDocProperties = Microsoft.Office.Core.MsoDocProperties.msoPropertyTypeString
            If TypeOf value Is Boolean Then
                propType = Microsoft.Office.Core.MsoDocProperties.msoPropertyTypeBoolean
            ElseIf TypeOf value Is Short OrElse TypeOf value Is Integer Then
                propType = Microsoft.Office.Core.MsoDocProperties.msoPropertyTypeNumber
            End If
            Me(Name, propType) = value
        End Set
    End Property
End Class
