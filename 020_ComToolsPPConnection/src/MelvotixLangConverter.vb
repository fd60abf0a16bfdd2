' Translates bound values for display by passing their string form to the language lookup.
' Converting back returns the value untouched, so edits are not reverse-translated.
Imports System.Globalization

Public Class MelvotixLangConverter
    Implements Windows.Data.IValueConverter
    Public Function Convert(value As Object, targetType As Type, parameter As Object, culture As CultureInfo) As Object Implements Windows.Data.IValueConverter.Convert
        Return IXRERIA.LANG.Language.ModLang.TXT(CStr(value), Nothing)
    End Function

    Public Function ConvertBack(value As Object, targetType As Type, parameter As Object, culture As CultureInfo) As Object Implements Windows.Data.IValueConverter.ConvertBack
        Return value
    End Function
End Class
