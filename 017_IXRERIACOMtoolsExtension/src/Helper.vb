Imports System.Windows
Imports System.Windows.Controls

''' <summary>Checks of the WPF windows' input.</summary>
Public Module Helper

    ''' <summary>True when no binding of obj or of the elements inside it reports a validation error.</summary>
    Public Function IsValid(obj As DependencyObject) As Boolean
        Return Not Validation.GetHasError(obj) AndAlso
            LogicalTreeHelper.GetChildren(obj).OfType(Of DependencyObject)().All(AddressOf IsValid)
    End Function

End Module
