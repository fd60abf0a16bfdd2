' Stand-in for the ADOX COM library (ADO Ext. for DDL and Security). The engines behind it
' (ACE/Jet) can't be had here: Catalog.Create opens a plain ADODB connection (which records the
' connection string), and appending a table or an index records its DDL in the ADODB stand-in's
' log (see stubs/ADODB/StandIn.vb). The catalog knows only the tables appended to it.
Public Enum DataTypeEnum
    adInteger = 3
    adDate = 7
    adBoolean = 11
    adVarWChar = 202
End Enum

Public Enum ColumnAttributesEnum
    adColNullable = 2
End Enum

Public Enum AllowNullsEnum
    adIndexNullsAllow = 0
    adIndexNullsDisallow = 1
End Enum

Public Class Catalog
    Public Property ActiveConnection As Object
    Public ReadOnly Property Tables As New Tables

    Public Function Create(ConnectString As String) As Object
        Dim cn As New ADODB.Connection
        cn.Open(ConnectString)
        ActiveConnection = cn
        Return cn
    End Function
End Class

Public Class Tables
    Inherits System.Collections.ObjectModel.Collection(Of Table)

    Public Sub Append(Item As Object)
        Dim t As Table = DirectCast(Item, Table)
        ADODB.StandIn.Log("ADOX", "CREATE TABLE [" & t.Name & "] (" &
            String.Join(", ", t.Columns.Select(Function(c) "[" & c.Name & "] " & c.Type.ToString() & If(c.DefinedSize > 0, "(" & c.DefinedSize & ")", "") & If(c.Attributes = ColumnAttributesEnum.adColNullable, " NULL", ""))) & ")")
        Add(t)
    End Sub

    ''' <summary>By position or by name; an unknown name raises ADO's error 3265.</summary>
    Default Public Overloads ReadOnly Property Item(Index As Object) As Table
        Get
            If TypeOf Index Is String Then
                Dim found As Table = Me.FirstOrDefault(Function(t) String.Equals(t.Name, CStr(Index), StringComparison.OrdinalIgnoreCase))
                If found IsNot Nothing Then Return found
                Throw ADODB.StandIn.AdoError(3265, "Item cannot be found in the collection corresponding to the requested name or ordinal.")
            End If
            Return MyBase.Item(CInt(Index))
        End Get
    End Property
End Class

Public Class Table
    Public Property Name As String
    Public Property ParentCatalog As Catalog
    Public ReadOnly Property Columns As New Columns
    Public ReadOnly Property Indexes As New Indexes(Me)
End Class

Public Class Column
    Public Property Name As String
    Public Property Type As DataTypeEnum = DataTypeEnum.adVarWChar
    Public Property DefinedSize As Integer
    Public Property Attributes As ColumnAttributesEnum
End Class

Public Class Columns
    Inherits System.Collections.ObjectModel.Collection(Of Column)

    ''' <summary>Item is a Column, or the name of a new one.</summary>
    Public Sub Append(Item As Object, Optional Type As DataTypeEnum = DataTypeEnum.adVarWChar, Optional DefinedSize As Integer = 0)
        Dim c As Column = If(TryCast(Item, Column), New Column With {.Name = CStr(Item)})
        c.Type = Type
        c.DefinedSize = DefinedSize
        Add(c)
    End Sub
End Class

Public Class Index
    Public Property Name As String
    Public ReadOnly Property Columns As New Columns
    Public Property PrimaryKey As Boolean
    Public Property Unique As Boolean
    Public Property Clustered As Boolean
    Public Property IndexNulls As AllowNullsEnum
End Class

Public Class Indexes
    Inherits System.Collections.ObjectModel.Collection(Of Index)
    Private ReadOnly _table As Table

    Friend Sub New(table As Table)
        _table = table
    End Sub

    Public Sub Append(Item As Object)
        Dim i As Index = DirectCast(Item, Index)
        ADODB.StandIn.Log("ADOX", "CREATE " & If(i.Unique, "UNIQUE ", "") & "INDEX [" & i.Name & "] ON [" & _table.Name & "] (" &
            String.Join(", ", i.Columns.Select(Function(c) "[" & c.Name & "]")) & ")" & If(i.PrimaryKey, " WITH PRIMARY", If(i.IndexNulls = AllowNullsEnum.adIndexNullsDisallow, " WITH DISALLOW NULL", "")))
        Add(i)
    End Sub
End Class
