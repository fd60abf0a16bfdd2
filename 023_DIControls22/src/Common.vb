' Builds Entity Framework connection strings from plain SQL Server connection strings, and pushes
' a WPF element's bound values back to their sources. The string overload parses its input into a
' builder and hands it to the builder overload. That overload adjusts the builder, then wraps the
' result in the metadata template for one model.
Imports System.Data.SqlClient
Imports System.Windows

Public Module Common

#Region "Entity Framework"

  '''////////////////////////////////////////////////////////////////////////////////////
  '''<summary>
  ''' When using Entity Framework classes with SQL Server, the connectionString has the 
  ''' following additional requirements:
  ''' * MultipleActiveResultSets=true
  ''' * ApplicationName=xxx

  ''' <paramref name="sqlClientConnStr">Should contain the SQL Server connection string.</paramref>
  ''' </summary>
  '''////////////////////////////////////////////////////////////////////////////////////
  Public Function ToEntityConnectionString(ByRef sqlClientConnStr As String,
                                           modelFileName As String,
                                           Optional multipleActiceResultSet As Boolean = True)
    Dim sqlClientConnStrBldr As SqlConnectionStringBuilder = New SqlConnectionStringBuilder(sqlClientConnStr)
    Return ToEntityConnectionString(sqlClientConnStrBldr, modelFileName, multipleActiceResultSet)
  End Function '(ToEntityConnectionString)
  Public Function ToEntityConnectionString(ByRef sqlClientConnStrBldr As SqlConnectionStringBuilder,
                                           modelFileName As String,
                                           Optional multipleActiceResultSet As Boolean = True)

    ' This sets properties on the caller's builder object itself, so after the call that builder
    ' also carries these MultipleActiveResultSets and ApplicationName values.
    sqlClientConnStrBldr.MultipleActiveResultSets = multipleActiceResultSet
    sqlClientConnStrBldr.ApplicationName = "EntityFramework"
    Const templateMetadata As String = "metadata=res://*/{0}.csdl|res://*/{0}.ssdl|res://*/{0}.msl;provider=System.Data.SqlClient;provider connection string='{1}'"
    Return String.Format(templateMetadata, modelFileName, sqlClientConnStrBldr.ConnectionString)
  End Function '(ToEntityConnectionString)
  Public Sub UpdateSource(element As DependencyObject)
    If Not IsNothing(element) Then
      Dim localValues As LocalValueEnumerator = element.GetLocalValueEnumerator()
      ' Only properties with a local value are visited. Those without a binding expression return
      ' Nothing and are skipped, and each bound one copies its target value back to its source.
      While localValues.MoveNext()
        Dim expression As System.Windows.Data.BindingExpressionBase = System.Windows.Data.BindingOperations.GetBindingExpressionBase(element, localValues.Current.Property)
        If Not IsNothing(expression) Then
          expression.UpdateSource()
        End If
      End While
    End If
  End Sub

#End Region

End Module
