' Two WPF binding converters. One passes a bound string through the ModLang.TXT lookup for display
' and returns edits unchanged. The other maps a Boolean to Visibility.
Imports System.Globalization
Imports System.Windows
Imports System.Windows.Data

Public Class MelvotixLangConverter
    Implements IValueConverter

    Function Convert(value As Object, targetType As Type, parameter As Object, culture As CultureInfo) As Object Implements IValueConverter.Convert
        Return IXRERIA.LANG.Language.ModLang.TXT(CStr(value), Nothing)
    End Function

    Function ConvertBack(value As Object, targetType As Type, parameter As Object, culture As CultureInfo) As Object Implements IValueConverter.ConvertBack
        Return value
    End Function
End Class

Public Class Boolean2VisibilityConverter
    Implements IValueConverter

    Public Function Convert(value As Object, targetType As Type, parameter As Object, culture As CultureInfo) As Object Implements IValueConverter.Convert

        ' Hidden keeps the element's layout space. Nothing converts to False, and a value CBool
        ' rejects is caught, so both leave the element Hidden.
        Dim ret = Visibility.Hidden
        Try
            If CBool(value) Then ret = Visibility.Visible
        Catch ex As Exception
        End Try

        Return ret

    End Function

    Public Function ConvertBack(value As Object, targetType As Type, parameter As Object, culture As CultureInfo) As Object Implements IValueConverter.ConvertBack

        ' Whatever the Visibility, this always gives False.
        Return False

    End Function
End Class
