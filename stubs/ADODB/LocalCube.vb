' Stand-in for the MSOLAP provider's local cubes (.cub files), behind the ADODB stand-in. An OLAP
' engine isn't rebuilt: opening a connection whose string holds CREATECUBE writes the file named by
' Data Source in the stand-in's own plain form, an XML file holding the CREATECUBE and InsertInto
' statements as sent (no rows are pulled from SOURCE_DSN); opening such a file later reads it, and
' the schema rowsets (catalog, cube, dimensions, measures) are answered from its CREATE CUBE.
' The catalog is the file's name without its extension.
Imports System.Text.RegularExpressions
Imports System.Xml.Linq

Friend Module LocalCube
    ''' <summary>Writes the local cube when the string holds CREATECUBE, else checks that Data Source
    ''' names such a file; returns the file's path.</summary>
    Friend Function Open(pairs As List(Of KeyValuePair(Of String, String))) As String
        Dim value As Func(Of String, String) = Function(key) pairs.FindLast(Function(kv) kv.Key.Equals(key, StringComparison.OrdinalIgnoreCase)).Value
        Dim file As String = value("Data Source")
        Dim create As String = value("CREATECUBE")
        Try
            If create IsNot Nothing Then
                CubeName(create)
                Dim cube As New XElement("LocalCube", New XElement("CREATECUBE", create))
                If value("InsertInto") IsNot Nothing Then cube.Add(New XElement("InsertInto", value("InsertInto")))
                cube.Save(file)
            Else
                Statement(file)
            End If
        Catch ex As Exception
            Throw New COMException("The local cube file '" & file & "' can't be opened: " & ex.Message, &H80004005)
        End Try
        Return file
    End Function

    ''' <summary>The CREATE CUBE statement that the file keeps.</summary>
    Private Function Statement(file As String) As String
        If String.IsNullOrEmpty(file) Then Throw New ArgumentException("no Data Source")
        Dim create As XElement = XDocument.Load(file).Root.Element("CREATECUBE")
        If create Is Nothing Then Throw New ArgumentException("not a local cube")
        Return create.Value
    End Function

    Private Function CubeName(create As String) As String
        Dim m As Match = Regex.Match(create, "^\s*CREATE\s+CUBE\s+\[?([^\[\]\(]+?)\]?\s*\(", RegexOptions.IgnoreCase)
        If Not m.Success Then Throw New ArgumentException("CREATECUBE holds no CREATE CUBE statement")
        Return m.Groups(1).Value
    End Function

    ''' <summary>Adds the rows of a schema rowset (its columns already in place).</summary>
    Friend Sub Fill(table As DataTable, schema As SchemaEnum, file As String)
        Dim create As String = Statement(file)
        Dim catalog As String = IO.Path.GetFileNameWithoutExtension(file.Replace("\"c, IO.Path.DirectorySeparatorChar))
        Dim cube As String = CubeName(create)
        Dim row = Sub(values As Object())
                      Dim r As DataRow = table.Rows.Add()
                      r("CATALOG_NAME") = catalog
                      If table.Columns.Contains("CUBE_NAME") Then r("CUBE_NAME") = cube
                      For i As Integer = 0 To values.Length - 2 Step 2
                          r(CStr(values(i))) = values(i + 1)
                      Next
                  End Sub
        Select Case schema
            Case SchemaEnum.adSchemaCatalogs
                row({})
            Case SchemaEnum.adSchemaCubes
                row({"CUBE_TYPE", "CUBE"})
            Case Else
                Dim dimensions As New List(Of String)
                ' The statement's parts in order; a quoted text (a calculated member's expression, a
                ' format) is taken whole, so that no name inside it is read as a part.
                For Each m As Match In Regex.Matches(create, "\bDIMENSION\s*\[([^\]]+)\]|\bMEASURE\s*\[([^\]]+)\](?:\s*FUNCTION\s*(\w*))?|" &
                                                    "\bCREATE\s+MEMBER\s+CURRENTCUBE\.\[Measures\]\.\[([^\]]+)\]|'(?:[^']|'')*'", RegexOptions.IgnoreCase)
                    Dim measure As Group = If(m.Groups(2).Success, m.Groups(2), m.Groups(4))
                    If m.Groups(1).Success AndAlso schema = SchemaEnum.adSchemaDimensions AndAlso Not dimensions.Contains(m.Groups(1).Value) Then
                        ' A dimension given again with another hierarchy is one dimension.
                        dimensions.Add(m.Groups(1).Value)
                        row({"DIMENSION_NAME", m.Groups(1).Value, "DIMENSION_UNIQUE_NAME", "[" & m.Groups(1).Value & "]"})
                    ElseIf measure.Success AndAlso schema = SchemaEnum.adSchemaMeasures Then
                        ' OLE DB for OLAP's aggregators: SUM 1, COUNT 2, MIN 3, MAX 4, unknown 0, calculated 127.
                        row({"MEASURE_NAME", measure.Value, "MEASURE_UNIQUE_NAME", "[Measures].[" & measure.Value & "]",
                             "MEASURE_AGGREGATOR", If(m.Groups(4).Success, 127, Array.IndexOf({"SUM", "COUNT", "MIN", "MAX"}, m.Groups(3).Value.ToUpperInvariant()) + 1)})
                    End If
                Next
        End Select
    End Sub
End Module
