' Value converter for WPF bindings that gets display text from ModLang.TXT, using the bound value
' as a string key; converting back returns the value unchanged.
Imports System.Globalization
Imports IXRERIA.Lang.Language
Imports System.Windows.Data

Public Class MelvotixLangConverter
    Implements IValueConverter
    Public Function Convert(ByVal value As Object, ByVal targetType As Type, ByVal parameter As Object, ByVal culture As CultureInfo) As Object Implements IValueConverter.Convert
        Return ModLang.TXT(CType(value, String), Nothing)
    End Function

    Public Function ConvertBack(ByVal value As Object, ByVal targetType As Type, ByVal parameter As Object, ByVal culture As CultureInfo) As Object Implements IValueConverter.ConvertBack
        Return value
    End Function
End Class
