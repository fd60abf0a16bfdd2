' Turns SqlClient connection strings into Entity Framework connection strings, pushes pending WPF
' binding values back to their sources, and supplies a value converter that passes bound values
' through ModLang.TXT one way and returns them unchanged the other way.
Imports System.Data.Entity
Imports System.Windows


Public Module Common

    ''' <summary>
    ''' Parses the string into a builder and delegates to the builder overload, which does all the
    ''' work.
    ''' </summary>
    Public Function ToEntityConnectionString(ByRef sqlClientConnStr As String, modelFileName As String,
Optional multipleActiceResultSet As Boolean = True)
        Dim sqlClientConnStrBldr =
        New SqlClient.SqlConnectionStringBuilder(sqlClientConnStr)
        Return ToEntityConnectionString(sqlClientConnStrBldr, modelFileName, multipleActiceResultSet)
    End Function
    Public Function ToEntityConnectionString(ByRef sqlClientConnStrBldr As SqlClient.SqlConnectionStringBuilder,
modelFileName As String, Optional multipleActiceResultSet As Boolean = True)
        sqlClientConnStrBldr.MultipleActiveResultSets =
        multipleActiceResultSet
        sqlClientConnStrBldr.ApplicationName = "EntityFramework"

        Dim entityBuilder As String =
        "metadata=res://DateDefinitionControls/{0}.csdl|res://DateDefinitionControls/{0}.ssdl|res://DateDefinitionControls/{0}.msl;provider=System.Data.SqlClient;provider connection string='{1}'"

        entityBuilder = String.Format(entityBuilder, modelFileName, sqlClientConnStrBldr.ConnectionString)

        Return entityBuilder
    End Function
    ''' <summary>
    ''' Makes every binding held as a local value on element write its current target value to its
    ''' source, so edits that have not yet reached the source get there; a Nothing element does
    ''' nothing.
    ''' </summary>
    Sub UpdateSource(element As DependencyObject)
        If Not IsNothing(element) Then

            Dim localValues = element.GetLocalValueEnumerator()
            ' Loop through local values and update source
            Do While localValues.MoveNext()


                ' Properties without a binding give Nothing and are skipped; the Base form also
                ' returns multi and priority binding expressions.
                Dim expression = System.Windows.Data.BindingOperations.GetBindingExpressionBase(element, localValues.Current.Property)
                If Not IsNothing(expression) Then

                    expression.UpdateSource()

                End If
            Loop
        End If
    End Sub


End Module
Public Class MelvotixLangConverter
    Implements Windows.Data.IValueConverter
    Public Function Convert(ByVal value As Object, ByVal targetType As System.Type, ByVal parameter As Object, ByVal culture As System.Globalization.CultureInfo) As Object Implements System.Windows.Data.IValueConverter.Convert
        Return IXRERIA.LANG.Language.ModLang.TXT(value, Nothing)
    End Function
    ''' <summary>
    ''' Returns the value untouched, so edited text reaches the source as typed.
    ''' </summary>
    Public Function ConvertBack(ByVal value As Object, ByVal targetType As System.Type, ByVal parameter As Object, ByVal culture As System.Globalization.CultureInfo) As Object Implements System.Windows.Data.IValueConverter.ConvertBack
        Return value
    End Function

End Class
