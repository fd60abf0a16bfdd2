' The typed data set dsImportDataTables (written by hand, no .xsd) that clBuildImportDataTables fills, with
' the four table adapters and the TableAdapterManager, beside
' dsImportDataTablesTableAdapters/tblDataNumericTableAdapter.Designer.vb. The columns are the entity
' properties of ModelImportData.Designer.vb and tblDataNumeric.Designer.vb.

<System.ComponentModel.DesignerCategory("code"), Serializable()>
Partial Public Class dsImportDataTables
    Inherits DataSet
    ''' <summary>
    ''' The five tables are made with the data set and held in read-only fields, so rows always go
    ''' into these same instances. The adapters never use these fields: they find each table again
    ''' by its TableName.
    ''' </summary>
    Public ReadOnly tblDataAttributes As New tblDataAttributesDataTable
    Public ReadOnly tblDataDates As New tblDataDatesDataTable
    Public ReadOnly tblDataNumeric As New tblDataNumericDataTable
    Public ReadOnly tblDataImportAccX As New tblDataImportAccXDataTable
    Public ReadOnly tblDataImportActX As New tblDataImportActXDataTable

    Public Sub New()
        DataSetName = "dsImportDataTables"
        ' The tables must be in Tables because ImportTableAdapter.Update looks each one up there
        ' by name. A table left out of this list would give that lookup Nothing, and its Update
        ' would fail.
        Tables.AddRange(New DataTable() {tblDataAttributes, tblDataDates, tblDataNumeric, tblDataImportAccX, tblDataImportActX})
    End Sub

    Public Class tblDataAttributesDataTable
        Inherits TypedTable(Of tblDataAttributesRow)
        Public Sub New()
            ' The second argument lists the columns separated by "|", each a name with an optional
            ' ":" type; Extra and GenAtt carry none. These names must match the names the row
            ' setters below write to.
            MyBase.New("tblDataAttributes", "ID_Data:Int32|ID_File:Int16|OpenBalance:Byte|Extra|GenAtt")
        End Sub
        ''' <summary>
        ''' NewRow only makes a detached row: the caller sets its properties and adds it with
        ''' Rows.Add, or the adapter never sees it. The cast holds only if the base table's NewRow
        ''' builds a tblDataAttributesRow.
        ''' </summary>
        Public Function NewtblDataAttributesRow() As tblDataAttributesRow
            Return CType(NewRow(), tblDataAttributesRow)
        End Function
    End Class
    Public Class tblDataAttributesRow
        Inherits TypedRow
        ''' <summary>
        ''' Friend: a row of this type comes only from its table's NewRow, which supplies the
        ''' DataRowBuilder.
        ''' </summary>
        Friend Sub New(ByVal builder As DataRowBuilder)
            MyBase.New(builder)
        End Sub
        ''' <summary>
        ''' The properties are write-only, so values are read back through the row's indexer by
        ''' column name. Each setter writes by column name, and a name missing from the table's
        ''' columns throws at the assignment.
        ''' </summary>
        Public WriteOnly Property ID_Data As Integer
            Set(ByVal v As Integer)
                Me("ID_Data") = v
            End Set
        End Property
        Public WriteOnly Property ID_File As Short
            Set(ByVal v As Short)
                Me("ID_File") = v
            End Set
        End Property
        Public WriteOnly Property OpenBalance As Byte
            Set(ByVal v As Byte)
                Me("OpenBalance") = v
            End Set
        End Property
        Public WriteOnly Property Extra As String
            Set(ByVal v As String)
                Me("Extra") = v
            End Set
        End Property
        Public WriteOnly Property GenAtt As String
            Set(ByVal v As String)
                Me("GenAtt") = v
            End Set
        End Property
    End Class

    Public Class tblDataDatesDataTable
        Inherits TypedTable(Of tblDataDatesRow)
        Public Sub New()
            ' ID_DateName is a Byte, so only 0 to 255 fits, while Dates takes a full DateTime.
            MyBase.New("tblDataDates", "ID_Data:Int32|ID_File:Int16|ID_DateName:Byte|Dates:DateTime")
        End Sub
        Public Function NewtblDataDatesRow() As tblDataDatesRow
            Return CType(NewRow(), tblDataDatesRow)
        End Function
    End Class
    Public Class tblDataDatesRow
        Inherits TypedRow
        Friend Sub New(ByVal builder As DataRowBuilder)
            MyBase.New(builder)
        End Sub
        Public WriteOnly Property ID_Data As Integer
            Set(ByVal v As Integer)
                Me("ID_Data") = v
            End Set
        End Property
        Public WriteOnly Property ID_File As Short
            Set(ByVal v As Short)
                Me("ID_File") = v
            End Set
        End Property
        Public WriteOnly Property ID_DateName As Byte
            Set(ByVal v As Byte)
                Me("ID_DateName") = v
            End Set
        End Property
        Public WriteOnly Property Dates As Date
            Set(ByVal v As Date)
                Me("Dates") = v
            End Set
        End Property
    End Class

    Public Class tblDataNumericDataTable
        Inherits TypedTable(Of tblDataNumericRow)
        Public Sub New()
            ' ID_Group, ID_NumType, ID_Acredit and ID_Cur are all Bytes keyed beside ID_Data and
            ' ID_File, and Value is the only Decimal.
            MyBase.New("tblDataNumeric", "ID_Data:Int32|ID_File:Int16|ID_Group:Byte|ID_NumType:Byte|ID_Acredit:Byte|ID_Cur:Byte|Value:Decimal")
        End Sub
        Public Function NewtblDataNumericRow() As tblDataNumericRow
            Return CType(NewRow(), tblDataNumericRow)
        End Function
    End Class
    Public Class tblDataNumericRow
        Inherits TypedRow
        Friend Sub New(ByVal builder As DataRowBuilder)
            MyBase.New(builder)
        End Sub
        Public WriteOnly Property ID_Data As Integer
            Set(ByVal v As Integer)
                Me("ID_Data") = v
            End Set
        End Property
        Public WriteOnly Property ID_File As Short
            Set(ByVal v As Short)
                Me("ID_File") = v
            End Set
        End Property
        Public WriteOnly Property ID_Group As Byte
            Set(ByVal v As Byte)
                Me("ID_Group") = v
            End Set
        End Property
        Public WriteOnly Property ID_NumType As Byte
            Set(ByVal v As Byte)
                Me("ID_NumType") = v
            End Set
        End Property
        Public WriteOnly Property ID_Acredit As Byte
            Set(ByVal v As Byte)
                Me("ID_Acredit") = v
            End Set
        End Property
        Public WriteOnly Property ID_Cur As Byte
            Set(ByVal v As Byte)
                Me("ID_Cur") = v
            End Set
        End Property
        Public WriteOnly Property Value As Decimal
            Set(ByVal v As Decimal)
                Me("Value") = v
            End Set
        End Property
    End Class

    Public Class tblDataImportAccXDataTable
        Inherits TypedTable(Of tblDataImportAccXRow)
        Public Sub New()
            ' Firma, AccCode, AccName and AccAtt have no type in the list, unlike the ID columns.
            MyBase.New("tblDataImportAccX", "ID_Data:Int32|ID_File:Int16|ID_AccX:Byte|Firma|AccCode|AccName|AccAtt")
        End Sub
        Public Function NewtblDataImportAccXRow() As tblDataImportAccXRow
            Return CType(NewRow(), tblDataImportAccXRow)
        End Function
    End Class
    Public Class tblDataImportAccXRow
        Inherits TypedRow
        Friend Sub New(ByVal builder As DataRowBuilder)
            MyBase.New(builder)
        End Sub
        Public WriteOnly Property ID_Data As Integer
            Set(ByVal v As Integer)
                Me("ID_Data") = v
            End Set
        End Property
        Public WriteOnly Property ID_File As Short
            Set(ByVal v As Short)
                Me("ID_File") = v
            End Set
        End Property
        ''' <summary>
        ''' ID_AccX is a Byte (0 to 255), whereas the matching ID_ActX of the ActX table is a Short.
        ''' </summary>
        Public WriteOnly Property ID_AccX As Byte
            Set(ByVal v As Byte)
                Me("ID_AccX") = v
            End Set
        End Property
        Public WriteOnly Property Firma As String
            Set(ByVal v As String)
                Me("Firma") = v
            End Set
        End Property
        Public WriteOnly Property AccCode As String
            Set(ByVal v As String)
                Me("AccCode") = v
            End Set
        End Property
        Public WriteOnly Property AccName As String
            Set(ByVal v As String)
                Me("AccName") = v
            End Set
        End Property
        Public WriteOnly Property AccAtt As String
            Set(ByVal v As String)
                Me("AccAtt") = v
            End Set
        End Property
    End Class

    Public Class tblDataImportActXDataTable
        Inherits TypedTable(Of tblDataImportActXRow)
        Public Sub New()
            ' This table is the AccX layout with ActX names, plus one more text column, ObsName.
            MyBase.New("tblDataImportActX", "ID_Data:Int32|ID_File:Int16|ID_ActX:Int16|Firma|ActCode|ActName|ActAtt|ObsName")
        End Sub
        Public Function NewtblDataImportActXRow() As tblDataImportActXRow
            Return CType(NewRow(), tblDataImportActXRow)
        End Function
    End Class
    Public Class tblDataImportActXRow
        Inherits TypedRow
        Friend Sub New(ByVal builder As DataRowBuilder)
            MyBase.New(builder)
        End Sub
        Public WriteOnly Property ID_Data As Integer
            Set(ByVal v As Integer)
                Me("ID_Data") = v
            End Set
        End Property
        Public WriteOnly Property ID_File As Short
            Set(ByVal v As Short)
                Me("ID_File") = v
            End Set
        End Property
        Public WriteOnly Property ID_ActX As Short
            Set(ByVal v As Short)
                Me("ID_ActX") = v
            End Set
        End Property
        Public WriteOnly Property Firma As String
            Set(ByVal v As String)
                Me("Firma") = v
            End Set
        End Property
        Public WriteOnly Property ActCode As String
            Set(ByVal v As String)
                Me("ActCode") = v
            End Set
        End Property
        Public WriteOnly Property ActName As String
            Set(ByVal v As String)
                Me("ActName") = v
            End Set
        End Property
        Public WriteOnly Property ActAtt As String
            Set(ByVal v As String)
                Me("ActAtt") = v
            End Set
        End Property
        Public WriteOnly Property ObsName As String
            Set(ByVal v As String)
                Me("ObsName") = v
            End Set
        End Property
    End Class
End Class

Namespace dsImportDataTablesTableAdapters

    ''' <summary>
    ''' An insert-only adapter of one import table: INSERT INTO [dbo].[table] (columns) VALUES (@columns),
    ''' with one parameter a column of the data set's table.
    ''' </summary>
    Public MustInherit Class ImportTableAdapter
        Inherits System.ComponentModel.Component
        ''' <summary>
        ''' This name is the only link to a data set: Update looks the table up by it in whichever
        ''' dsImportDataTables it is given.
        ''' </summary>
        Private ReadOnly TableName As String
        ''' <summary>
        ''' Only InsertCommand is ever set, so Update can write only Added rows. A Modified or
        ''' Deleted row makes SqlDataAdapter.Update throw, because it has no update or delete
        ''' command.
        ''' </summary>
        Private ReadOnly Adapter As New SqlClient.SqlDataAdapter
        ''' <summary>
        ''' The table passed in is read only for its name and columns and is not kept. Each subclass
        ''' hands in a fresh, empty instance of its own table type.
        ''' </summary>
        Protected Sub New(ByVal table As DataTable)
            TableName = table.TableName
            Dim names As New List(Of String)
            ' The column order here fixes the order of both the INSERT column list and its
            ' parameter list.
            For Each col As DataColumn In table.Columns
                names.Add(col.ColumnName)
            Next
            ' For example, a table named tblDataDates with columns ID_Data and Dates gives INSERT
            ' INTO [dbo].[tblDataDates] ([ID_Data], [Dates]) VALUES (@ID_Data, @Dates). The
            ' command has no connection until the Connection property sets one.
            Adapter.InsertCommand = New SqlClient.SqlCommand("INSERT INTO [dbo].[" & TableName & "] ([" & String.Join("], [", names) & "]) VALUES (@" & String.Join(", @", names) & ")")
            For Each name As String In names
                ' SourceColumn makes each parameter take its value from the row's column of the
                ' same name. No SqlDbType is set, so the parameter type follows each row's value.
                Adapter.InsertCommand.Parameters.Add(New SqlClient.SqlParameter With {.ParameterName = "@" & name, .SourceColumn = name})
            Next
        End Sub
        ''' <summary>
        ''' TableAdapterManager sets this before every Update, replacing any earlier connection.
        ''' </summary>
        Friend Property Connection As SqlClient.SqlConnection
            Get
                Return Adapter.InsertCommand.Connection
            End Get
            Set(ByVal value As SqlClient.SqlConnection)
                Adapter.InsertCommand.Connection = value
            End Set
        End Property
        ''' <summary>
        ''' Returns the number of rows inserted. The data set must hold a table whose name is this
        ''' adapter's TableName.
        ''' </summary>
        Public Function Update(ByVal dataSet As dsImportDataTables) As Integer
            Return Adapter.Update(dataSet.Tables(TableName))
        End Function
    End Class

    ''' <summary>
    ''' Each concrete adapter only chooses which table's name and columns the INSERT mirrors.
    ''' </summary>
    Public Class tblDataAttributesTableAdapter
        Inherits ImportTableAdapter
        Public Sub New()
            MyBase.New(New dsImportDataTables.tblDataAttributesDataTable)
        End Sub
    End Class
    Public Class tblDataDatesTableAdapter
        Inherits ImportTableAdapter
        Public Sub New()
            MyBase.New(New dsImportDataTables.tblDataDatesDataTable)
        End Sub
    End Class
    Public Class tblDataImportAccXTableAdapter
        Inherits ImportTableAdapter
        Public Sub New()
            MyBase.New(New dsImportDataTables.tblDataImportAccXDataTable)
        End Sub
    End Class
    Public Class tblDataImportActXTableAdapter
        Inherits ImportTableAdapter
        Public Sub New()
            MyBase.New(New dsImportDataTables.tblDataImportActXDataTable)
        End Sub
    End Class

    ''' <summary>Saves the rows of all five tables through their adapters on one connection, attributes first.</summary>
    Public Class TableAdapterManager
        Inherits System.ComponentModel.Component
        ''' <summary>
        ''' An adapter property left Nothing means its table is not written by UpdateAll.
        ''' </summary>
        Public Property tblDataAttributesTableAdapter As tblDataAttributesTableAdapter
        Public Property tblDataNumericTableAdapter As tblDataNumericTableAdapter
        Public Property tblDataDatesTableAdapter As tblDataDatesTableAdapter
        Public Property tblDataImportActXTableAdapter As tblDataImportActXTableAdapter
        Public Property tblDataImportAccXTableAdapter As tblDataImportAccXTableAdapter
        ''' <summary>
        ''' This must be set before UpdateAll, which reads Connection.State first and so fails at
        ''' once on Nothing.
        ''' </summary>
        Public Property Connection As SqlClient.SqlConnection

        ''' <summary>
        ''' Returns the total of rows inserted across the tables. For example, 3 attribute rows, 5
        ''' numeric rows and 2 date rows give 10.
        ''' </summary>
        Public Function UpdateAll(ByVal dataSet As dsImportDataTables) As Integer
            ' The numeric adapter is not in this array; it runs inside the loop right after the
            ' attributes adapter. The order is therefore attributes, numeric, dates, ActX, AccX.
            Dim adapters As ImportTableAdapter() = {tblDataAttributesTableAdapter, tblDataDatesTableAdapter, tblDataImportActXTableAdapter, tblDataImportAccXTableAdapter}
            ' opened is True only when this call opens the connection, so a connection the caller
            ' already opened is left open afterwards.
            Dim opened As Boolean = Connection.State <> ConnectionState.Open
            If opened Then Connection.Open()
            Try
                Dim count As Integer
                For Each adapter As ImportTableAdapter In adapters
                    If adapter Is Nothing Then Continue For
                    ' Every adapter gets the manager's connection on each call, so all tables are
                    ' written through the same connection.
                    adapter.Connection = Connection
                    count += adapter.Update(dataSet)
                    ' Numeric rows are saved only at this point. With
                    ' tblDataAttributesTableAdapter left Nothing, the attributes step is skipped
                    ' and the numeric rows are never inserted.
                    If adapter Is tblDataAttributesTableAdapter AndAlso tblDataNumericTableAdapter IsNot Nothing Then
                        tblDataNumericTableAdapter.Connection = Connection
                        count += tblDataNumericTableAdapter.Update(dataSet)
                    End If
                Next
                ' This is reached only if every Update succeeded. It marks the rows of all five
                ' tables Unchanged, including tables whose adapter was Nothing, so a later
                ' UpdateAll will not insert them. After an exception it is skipped, and rows not
                ' yet inserted stay Added.
                dataSet.AcceptChanges()
                Return count
            Finally
                ' Closes only a connection this call opened, even after an exception. No
                ' transaction wraps the adapters, so rows inserted before a failure remain in the
                ' database.
                If opened Then Connection.Close()
            End Try
        End Function
    End Class
End Namespace
