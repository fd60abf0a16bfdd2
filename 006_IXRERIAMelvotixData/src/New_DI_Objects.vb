' Builds in-memory trees of import settings and text functions and exposes them as keyed
' collections. DI_DataLinks loads the settings for one GlobalName/SourceName pair: file or
' connection properties, then for each data link its UI fields and the ordered merge parts of
' every data field. DI_DataSources holds several such link sets by key. DI_TextFunctionsTable
' reads the user text functions and groups them by user function name into DI_TextUserFunctions,
' DI_TextFunctions and DI_TextFunction. DI_GlobalFldFunctions reads one global function name per
' field, copies it into GlobalDI.GlobalFunctions, and keeps a DI_GlobalFldFunction with the
' destination type for each field.
Imports System.Data.SqlClient
Imports IXRERIA.UI.frmImport
Imports IXRERIA.LANG.Language

#Region " DI_Settings "
''' <summary>
''' Collection of DI_UI_Fields keyed by data link name, plus source-level settings; all of it is
''' filled by the constructor. As with any NameObjectCollectionBase built with the default
''' constructor, keys are compared without regard to case.
''' </summary>
Friend Class DI_DataLinks
    Inherits System.Collections.Specialized.NameObjectCollectionBase

    ''' <summary>
    ''' Assigned once by the constructor after every file property has been copied.
    ''' </summary>
    Private m_DI_FileProps As DI_FileProps

    Public Property DI_FileProps() As DI_FileProps
        Get
            Return m_DI_FileProps
        End Get
        Set(ByVal Value As DI_FileProps)
            m_DI_FileProps = Value
        End Set
    End Property

    ''' <summary>
    ''' BaseAdd accepts duplicate keys, and a lookup by key then returns only the first entry with
    ''' that key.
    ''' </summary>
    Public Sub Add(ByVal Key As String, ByVal DI_UI_Fields As DI_UI_Fields)
        MyBase.BaseAdd(Key, DI_UI_Fields)
    End Sub
    ''' <summary>
    ''' The getter returns Nothing for an unknown key. The setter replaces the first entry with that
    ''' key, or adds a new entry when the key is absent.
    ''' </summary>
    Default Public Property Item(ByVal Key As String) As DI_UI_Fields
        Get
            Return CType(MyBase.BaseGet(Key), DI_UI_Fields)
        End Get
        Set(ByVal Value As DI_UI_Fields)
            MyBase.BaseSet(Key, Value)
        End Set
    End Property

    ''' <summary>
    ''' Zero-based position in insertion order; an index outside the collection throws
    ''' ArgumentOutOfRangeException.
    ''' </summary>
    Default Public Property Item(ByVal Index As Integer) As DI_UI_Fields
        Get
            Return CType(MyBase.BaseGet(Index), DI_UI_Fields)
        End Get
        Set(ByVal Value As DI_UI_Fields)
            MyBase.BaseSet(Index, Value)
        End Set
    End Property

    Public ReadOnly Property KeyName(ByVal Index As Integer) As String
        Get
            Return MyBase.BaseGetKey(Index)
        End Get
    End Property

    ''' <summary>
    ''' Copied from the matching tblDI_SourceName row; it is set only when that row exists.
    ''' </summary>
    Private m_ID_SourceType As Int16

    Public ReadOnly Property ID_SourceType() As Int16
        Get
            Return m_ID_SourceType
        End Get
    End Property

    ''' <summary>
    ''' Overwritten for every data link, so it ends with the value of the link whose name sorts
    ''' last, or 0 when there are no links.
    ''' </summary>
    Private m_IncludeIndexes As Int16

    Public ReadOnly Property IncludeIndexes() As Int16
        Get
            Return m_IncludeIndexes
        End Get
    End Property
    ''' <summary>
    ''' The constructor sets this to True before the link loop, whatever the settings contain.
    ''' </summary>
    Private m_GlobalIncludesSSGIdx As Boolean
    Public ReadOnly Property GlobalIncludesSSGIdx() As Boolean
        Get
            Return m_GlobalIncludesSSGIdx
        End Get
    End Property

    ''' <summary>
    ''' Settings come from the dataset returned by frmImport.UploadData, while the distinct field
    ''' IDs are queried through SQLCon. Throws when the GlobalName/SourceName pair has no
    ''' source-name row.
    ''' </summary>
    Public Sub New(ByVal SQLCon As SqlClient.SqlConnection, ByVal GlobalName As String, ByVal SourceName As String)

        ' Load Data into objects
        Dim DI_Settings As New dsDI_Settings
        Dim frmImport As New frmImport
        ' The empty dataset created above is replaced by the upload result; the CType fails if the
        ' result is not a dsDI_Settings.
        DI_Settings = CType(frmImport.UploadData(), dsDI_Settings)
        frmImport = Nothing

        Dim SQLFilter As String
        ' Filter expression for DataTable.Select on the in-memory dataset, not SQL sent to the
        ' server.
        SQLFilter = "[GlobalName] = '" & GlobalName & "' AND " & _
                    "[SourceName] = '" & SourceName & "'"

        Dim tblDI_SourceNameRow As dsDI_Settings.tblDI_SourceNameRow
        tblDI_SourceNameRow = DI_Settings.tblDI_SourceName.FindByGlobalNameSourceName(GlobalName, SourceName)

        If tblDI_SourceNameRow Is Nothing Then
            ' Message is assembled from localized fragments with the set and source names between
            ' them.
            Throw New System.Exception(ModLang.TXT("Set : ", Nothing) & vbNewLine & _
                                        GlobalName & vbNewLine & _
                                        ModLang.TXT("Source :", Nothing) & vbNewLine & _
                                        SourceName & vbNewLine & _
                                        ModLang.TXT("Not Found", Nothing))

        Else
            m_ID_SourceType = tblDI_SourceNameRow.ID_SourceType
        End If

        Dim tblDI_FileProps As dsDI_Settings.tblDI_FilePropsRow
        ' Same key pair as the source-name lookup, on the file-properties table.
        tblDI_FileProps = DI_Settings.tblDI_FileProps.FindByGlobalNameSourceName(GlobalName, SourceName)

        Dim DI_FileProps As New DI_FileProps
        With DI_FileProps
            .Path = tblDI_FileProps.Path
            .Encoding = tblDI_FileProps.Encoding
            .CodePage = tblDI_FileProps.CodePage
            .GlobalDelimiter = tblDI_FileProps.GlobalDelimiter
            ' Any exception here, not only a null column, leaves FirstLine at 0.
            Try
                .FirstLine = tblDI_FileProps.FirstLine
            Catch ex As Exception
                .FirstLine = 0
            End Try
            If Not tblDI_FileProps.IsTableSheetNull Then .TableSheet = tblDI_FileProps.TableSheet Else .TableSheet = ""

            ' A typed-dataset property throws StrongTypingException when its column is DBNull;
            ' each Try below turns that into a default value.
            Try
                .ppSign = tblDI_FileProps.PPsign
            Catch ex As StrongTypingException
                .ppSign = ""
            End Try

            Try
                .Provider = tblDI_FileProps.Provider
            Catch ex As StrongTypingException
                .Provider = ""
            End Try
            Try
                .Server = tblDI_FileProps.Server
            Catch ex As StrongTypingException
                .Server = ""
            End Try
            Try
                .Db = tblDI_FileProps.DB
            Catch ex As StrongTypingException
                .Db = ""
            End Try
            Try
                .DbUser = tblDI_FileProps.DbUser
            Catch ex As StrongTypingException
                .DbUser = ""
            End Try
            Try
                .DbPwd = tblDI_FileProps.DbPwd
            Catch ex As StrongTypingException
                .DbPwd = ""
            End Try
            Try
                .tbl = tblDI_FileProps.Tbl
            Catch ex As StrongTypingException
                .tbl = ""
            End Try

            Try
                .Sql = tblDI_FileProps.Sql
            Catch ex As StrongTypingException
                .Sql = ""
            End Try
            ' Both reads share one Try. If IncludeZer0 is null, IncludeZero becomes True and
            ' CheckLen keeps its default. If only CheckLen fails, the IncludeZero already read is
            ' overwritten with True.
            Try
                .IncludeZero = tblDI_FileProps.IncludeZer0
                .CheckLen = tblDI_FileProps.CheckLen
            Catch ex As Exception
                .IncludeZero = True
            End Try

            ' DBNull and any conversion failure both give 0; for example, a TimeOut of 40000
            ' overflows Int16 in CShort and falls to the Catch.
            Try
                If IsDBNull(tblDI_FileProps.TimeOut) Then
                    .ConnectionTimeout = 0
                Else
                    .ConnectionTimeout = CShort(tblDI_FileProps.TimeOut)
                End If

            Catch ex As Exception
                .ConnectionTimeout = 0
            End Try

        End With

        Me.DI_FileProps = DI_FileProps

        Dim DataLinks As dsDI_Settings.tblDI_DataLinksRow()
        m_GlobalIncludesSSGIdx = True

        ' Links are processed in ascending name order, which sets both the Add order and which
        ' link's IncludeIndex is kept.
        DataLinks = DirectCast(DI_Settings.tblDI_DataLinks.Select(SQLFilter, "[DataLinkName] ASC"), dsDI_Settings.tblDI_DataLinksRow())
        For Each DataLink As dsDI_Settings.tblDI_DataLinksRow In DataLinks
            Dim DataLinkName As String
            DataLinkName = DataLink.DataLinkName
            m_IncludeIndexes = DataLink.IncludeIndex
            SQLFilter = "[GlobalName] = '" & GlobalName & "' AND " & _
                                        "[SourceName] = '" & SourceName & "' AND " & _
                                        "[DataLinkName] = '" & DataLinkName & "'"

            ' Parameterized query against the database table, so the set of IDs comes from the
            ' server rather than from the uploaded dataset.
            Dim SQLStr As String = "SELECT DISTINCT ID_UI_Fields " & _
                                "FROM tblDI_DataFields " & _
                                "WHERE [GlobalName] = @GlobalName AND " & _
                                "[SourceName] = @SourceName AND " & _
                                "[DataLinkName] = @DataLinkName"

            Dim SQLDA As New SqlDataAdapter(SQLStr, SQLCon)
            SQLDA.SelectCommand.Parameters.AddWithValue("@GlobalName", GlobalName)
            SQLDA.SelectCommand.Parameters.AddWithValue("@SourceName", SourceName)
            SQLDA.SelectCommand.Parameters.AddWithValue("@DataLinkName", DataLinkName)
            Dim SQLDS As New DataSet
            ' Fill opens SQLCon if it is closed and returns it to its earlier state afterwards.
            SQLDA.Fill(SQLDS, "UniqueDI_UI_Fields")

            Dim DI_UI_Fields As New DI_UI_Fields
            ' The link is added before its fields are built, so a link with no field IDs still
            ' appears, holding an empty DI_UI_Fields.
            Add(DataLinkName, DI_UI_Fields)

            For Each Row As DataRow In SQLDS.Tables("UniqueDI_UI_Fields").Rows
                Dim DI_DataFields As New DI_DataFields
                Dim DI_UI_Field As New DI_UI_Field

                Dim ID_UI_Fields As String
                ' The first column is converted to text, then used both as the collection key and
                ' inside the filter literal.
                ID_UI_Fields = Row(0).ToString
                ' The field object is stored before its properties are set; later assignments
                ' reach it through the same reference.
                DI_UI_Fields.Add(ID_UI_Fields, DI_UI_Field)
                DI_UI_Field.DI_DataFields = DI_DataFields

                Dim tblDI_UIFields As dsDI_Settings.tblDI_UIFieldsRow
                tblDI_UIFields = DI_Settings.tblDI_UIFields.FindByID_UI_Fields(ID_UI_Fields)

                ' -1 marks an ID whose column is null in the UI-fields row.
                With DI_UI_Field
                    Try
                        .ID_AccX = tblDI_UIFields.ID_AccX
                    Catch ex As StrongTypingException
                        .ID_AccX = -1
                    End Try

                    Try
                        .ID_ActX = tblDI_UIFields.ID_ActX
                    Catch ex As StrongTypingException
                        .ID_ActX = -1
                    End Try

                    Try
                        .ID_DateName = tblDI_UIFields.ID_Date
                    Catch ex As StrongTypingException
                        .ID_DateName = -1
                    End Try

                    Try
                        .ID_Group = tblDI_UIFields.ID_Group
                    Catch ex As StrongTypingException
                        .ID_Group = -1
                    End Try

                    Try
                        .ID_NumType = tblDI_UIFields.ID_NumType
                    Catch ex As StrongTypingException
                        .ID_NumType = -1
                    End Try

                    Try
                        .ID_Acredit = tblDI_UIFields.ID_Acredit
                    Catch ex As StrongTypingException
                        .ID_Acredit = -1
                    End Try

                    Try
                        .ID_Cur = tblDI_UIFields.ID_Cur
                    Catch ex As StrongTypingException
                        .ID_Cur = -1
                    End Try

                    Try
                        .RateDate = tblDI_UIFields.RateDate
                    Catch ex As StrongTypingException
                        ' FromOADate(0) is the OLE Automation base date, 30 December 1899 at
                        ' midnight, used when no rate date is stored.
                        .RateDate = Date.FromOADate(0)
                    End Try

                    Try
                        .ObsName = tblDI_UIFields.ObsName
                    Catch ex As StrongTypingException
                        .ObsName = ""
                    End Try

                End With

                SQLFilter = "[GlobalName] = '" & GlobalName & "' AND " & _
                            "[SourceName] = '" & SourceName & "' AND " & _
                            "[DataLinkName] = '" & DataLinkName & "' AND " & _
                            "[ID_UI_Fields] = '" & ID_UI_Fields & "'"

                Dim rows As dsDI_Settings.tblDI_DataFieldsRow()
                ' Each row is one merge part. DataFieldName descending sets the order in which
                ' fields are added to DI_DataFields; a field is added once, at its first part, with
                ' all its parts.
                rows = DirectCast(DI_Settings.tblDI_DataFields.Select(SQLFilter, "[DataFieldName] DESC, [MergeRank] ASC"), dsDI_Settings.tblDI_DataFieldsRow())
                For Each Row2 As dsDI_Settings.tblDI_DataFieldsRow In rows
                    Dim DataFieldName As String
                    DataFieldName = Row2.DataFieldName
                    ' Worked case: sorted rows B/1, B/2, A/1 give B first, added with parts 1 and
                    ' 2 by the inner Select, then the B/2 row is skipped here, then A is added.
                    ' This relies on DI_DataFields returning Nothing for a name not yet added.
                    If DI_DataFields(DataFieldName) IsNot Nothing Then Continue For
                    Dim DI_TextFields_Properties As New DI_TextFields_Properties
                    DI_DataFields.Add(DataFieldName, DI_TextFields_Properties)

                    SQLFilter = "[GlobalName] = '" & GlobalName & "' AND " & _
                                "[SourceName] = '" & SourceName & "' AND " & _
                                "[DataLinkName] = '" & DataLinkName & "' AND " & _
                                "[ID_UI_Fields] = '" & ID_UI_Fields & "' AND " & _
                                "[DataFieldName] = '" & DataFieldName & "'"

                    Dim MergeFields As dsDI_Settings.tblDI_DataFieldsRow()
                    ' Reselects every part of this field, independent of which outer row triggered
                    ' it.
                    MergeFields = DirectCast(DI_Settings.tblDI_DataFields.Select(SQLFilter, "[MergeRank] ASC"), dsDI_Settings.tblDI_DataFieldsRow())

                    For Each Field As dsDI_Settings.tblDI_DataFieldsRow In MergeFields
                        Dim DI_TextField_Properties As New DI_TextField_Properties
                        With DI_TextField_Properties
                            Try
                                ' Null columns default to -1 for Location and Length, "" for
                                ' strings and True for Mandatory.
                                .Location = Field.Location
                            Catch ex As StrongTypingException
                                .Location = -1
                            End Try
                            Try
                                .Delimiter = Field.Delimiter
                            Catch ex As StrongTypingException
                                .Delimiter = ""
                            End Try
                            Try
                                .Length = Field.Lenght
                            Catch ex As StrongTypingException
                                .Length = -1
                            End Try
                            Try
                                .Text = Field.Text
                            Catch ex As StrongTypingException
                                .Text = ""
                            End Try
                            Try
                                .FunctionUserName = Field.FunctionUserName
                            Catch ex As StrongTypingException
                                .FunctionUserName = ""
                            End Try
                            Try
                                .Mandatory = Field.Mandatory
                            Catch ex As StrongTypingException
                                .Mandatory = True
                            End Try

                        End With
                        ' Parts are keyed by their rank as text, such as "1" and "2". Two parts
                        ' with the same rank are both stored, but a lookup by that key returns the
                        ' first.
                        DI_TextFields_Properties.Add(Field.MergeRank.ToString, DI_TextField_Properties)

                    Next
                Next

            Next
        Next

    End Sub
End Class

''' <summary>
''' Keyed collection of DI_DataLinks; nothing here fills it, so entries come from callers through
''' Add or the setters.
''' </summary>
Friend Class DI_DataSources
    Inherits Collections.Specialized.NameObjectCollectionBase

    Public Sub Add(ByVal Key As String, ByVal DI_DataLinks As DI_DataLinks)
        MyBase.BaseAdd(Key, DI_DataLinks)
    End Sub
    Default Public Property Item(ByVal Key As String) As DI_DataLinks
        Get
            Return CType(MyBase.BaseGet(Key), DI_DataLinks)
        End Get
        Set(ByVal Value As DI_DataLinks)
            MyBase.BaseSet(Key, Value)
        End Set
    End Property

    Default Public Property Item(ByVal Index As Integer) As DI_DataLinks
        Get
            Return CType(MyBase.BaseGet(Index), DI_DataLinks)
        End Get
        Set(ByVal Value As DI_DataLinks)
            MyBase.BaseSet(Index, Value)
        End Set
    End Property

    Public ReadOnly Property KeyName(ByVal Index As Integer) As String
        Get
            Return MyBase.BaseGetKey(Index)
        End Get
    End Property

End Class

#End Region

#Region " UserFunctions "

''' <summary>
''' Loads every row of tblDI_Functions once and serves the resulting groups by user function name.
''' </summary>
Public Class DI_TextFunctionsTable
    ''' <summary>
    ''' The initializer leaves an empty collection in place if the constructor fails before it
    ''' creates the new one.
    ''' </summary>
    Private m_DI_TextUserFunctions As New DI_TextUserFunctions

    Public ReadOnly Property DI_TextUserFunctions() As DI_TextUserFunctions
        Get
            Return m_DI_TextUserFunctions
        End Get
    End Property

    Public Sub New()
        Dim DI_TextFunctions As DI_TextFunctions = Nothing
        Dim DI_TextFunction As DI_TextFunction

        Dim DA As SqlDataAdapter
        Dim DT As DataTable
        Dim DR As DataRow

        Dim LastFunctionUserName As String
        Try
            ' Ordering makes the rows of each user function consecutive and puts them in nesting
            ' order; the grouping below depends on both.
            DA = New SqlDataAdapter("SELECT * FROM tblDI_Functions ORDER BY [FunctionUserName] ASC, [FunctionNesting] ASC", GlobalDI.SqlCon)
            DT = New DataTable
            DA.Fill(DT)

            ' Sentinel that no real name is expected to match, so the first row always opens a
            ' group.
            LastFunctionUserName = "(o_o)"

            m_DI_TextUserFunctions = New DI_TextUserFunctions

            For Each DR In DT.Rows


                ' A new group starts whenever the name changes. For example, rows F,F,G give one
                ' group F with two functions, then group G.
                If LastFunctionUserName <> DR("FunctionUserName") Then
                    LastFunctionUserName = DR("FunctionUserName")
                    DI_TextFunctions = New DI_TextFunctions
                    m_DI_TextUserFunctions.Add(LastFunctionUserName, DI_TextFunctions)
                End If

                DI_TextFunction = New DI_TextFunction
                With DI_TextFunction
                    .FunctionName = DR("FunctionName")

                    ' Columns 3 to 8 of SELECT * map to Prop1 to Prop6, so this depends on the
                    ' table's column order; DBNull becomes "".
                    For PropID As Byte = 0 To 5
                        If IsDBNull(DR(3 + PropID)) Then
                            .Props(CType(PropID, DI_TextFunction.PropID)) = ""
                        Else
                            .Props(CType(PropID, DI_TextFunction.PropID)) = DR(3 + PropID)
                        End If
                    Next

                End With
                ' Keyed by column 1, and added in nesting order within the group.
                DI_TextFunctions.Add(DR(1), DI_TextFunction)

            Next

        Catch ex As Exception
            ' Errors are shown and logged, and the constructor returns normally with whatever
            ' groups were built before the failure.
            IXRERIA.Logs.Msg.MsgLogBox.MsgBox(ex, False)
        Finally
            DT = Nothing
            DA = Nothing
        End Try


    End Sub

    ''' <summary>
    ''' An unknown name shows a message and returns the group stored under "", which is Nothing when
    ''' no such group exists.
    ''' </summary>
    Default Public ReadOnly Property UserFunctionName(ByVal FunctionUserName As String) As DI_TextFunctions
        Get
            Try
                ' The explicit throw sends a missing name to the same handler as any other lookup
                ' error.
                If m_DI_TextUserFunctions(FunctionUserName) Is Nothing Then Throw New Collections.Generic.KeyNotFoundException(FunctionUserName)
                Return m_DI_TextUserFunctions(FunctionUserName)
            Catch ex As Threading.ThreadAbortException
                Throw ex
            Catch ex As Exception
                IXRERIA.Logs.Msg.MsgLogBox.MsgBox(FunctionUserName & TXT(" not found!", Nothing) & vbNewLine & ex.ToString, MsgBoxStyle.Exclamation)
                Return m_DI_TextUserFunctions("")
            End Try
        End Get
    End Property

End Class

''' <summary>
''' Keyed collection of DI_TextFunctions groups, one per user function name.
''' </summary>
Public Class DI_TextUserFunctions
    Inherits Collections.Specialized.NameObjectCollectionBase

    Public Sub Add(ByVal Key As String, ByVal DI_TextFunctions As DI_TextFunctions)
        MyBase.BaseAdd(Key, DI_TextFunctions)
    End Sub
    Default Public Property Item(ByVal Key As String) As DI_TextFunctions
        Get
            Return CType(MyBase.BaseGet(Key), DI_TextFunctions)
        End Get
        Set(ByVal Value As DI_TextFunctions)
            MyBase.BaseSet(Key, Value)
        End Set
    End Property

    Default Public Property Item(ByVal Index As Integer) As DI_TextFunctions
        Get
            Return CType(MyBase.BaseGet(Index), DI_TextFunctions)
        End Get
        Set(ByVal Value As DI_TextFunctions)
            MyBase.BaseSet(Index, Value)
        End Set
    End Property

    Public ReadOnly Property KeyName(ByVal Index As Integer) As String
        Get
            Return MyBase.BaseGetKey(Index)
        End Get
    End Property

End Class

''' <summary>
''' Functions of one user function, in the nesting order in which DI_TextFunctionsTable adds them.
''' </summary>
Public Class DI_TextFunctions
    Inherits Collections.Specialized.NameObjectCollectionBase

    Public Sub Add(ByVal Key As String, ByVal DI_TextFunction As DI_TextFunction)
        MyBase.BaseAdd(Key, DI_TextFunction)
    End Sub
    Default Public Property Item(ByVal Key As String) As DI_TextFunction
        Get
            Return CType(MyBase.BaseGet(Key), DI_TextFunction)
        End Get
        Set(ByVal Value As DI_TextFunction)
            MyBase.BaseSet(Key, Value)
        End Set
    End Property

    Default Public Property Item(ByVal Index As Integer) As DI_TextFunction
        Get
            Return CType(MyBase.BaseGet(Index), DI_TextFunction)
        End Get
        Set(ByVal Value As DI_TextFunction)
            MyBase.BaseSet(Index, Value)
        End Set
    End Property

    Public ReadOnly Property KeyName(ByVal Index As Integer) As String
        Get
            Return MyBase.BaseGetKey(Index)
        End Get
    End Property


End Class


''' <summary>
''' One function step: its name plus six string properties addressed by PropID.
''' </summary>
Public Class DI_TextFunction

    ''' <summary>
    ''' Values 0 to 5, used directly as indexes into m_Props.
    ''' </summary>
    Public Enum PropID
        Prop1
        Prop2
        Prop3
        Prop4
        Prop5
        Prop6
    End Enum

    Private m_FunctionUserName As String
    Private m_FunctionName As String
    ''' <summary>
    ''' Upper bound 5 gives six slots, one for each PropID value.
    ''' </summary>
    Private m_Props(5) As String

    Public Property FunctionName() As String
        Get
            Return m_FunctionName
        End Get
        Set(ByVal Value As String)
            m_FunctionName = Value
        End Set
    End Property

    ''' <summary>
    ''' Casting a number outside 0 to 5 to PropID and passing it here throws
    ''' IndexOutOfRangeException.
    ''' </summary>
    Default Public Property Props(ByVal Index As PropID) As String
        Get
            Return m_Props(CInt(Index))
        End Get
        Set(ByVal Value As String)
            m_Props(CInt(Index)) = Value
        End Set
    End Property

End Class

#End Region

#Region "GlobalFunctions"

''' <summary>
''' Holds one field's global function name, together with the field and the destination table type
''' that field maps to.
''' </summary>
Friend Class DI_GlobalFldFunction

    Private m_GlobalFunctionsName As String
    Private m_dt As DestTypes
    ''' <summary>
    ''' m_fn and m_dt change only through the parameterized GlobalFunctionsName setter.
    ''' </summary>
    Private m_fn As FieldNames

    Public ReadOnly Property FieldName() As FieldNames
        Get
            Return m_fn
        End Get
    End Property
    ''' <summary>
    ''' Returns the type stored by that setter, or the default (zero) value if it was never called.
    ''' </summary>
    Public ReadOnly Property GetDestType() As DestTypes
        Get
            Return m_dt
        End Get
    End Property

    ''' <summary>
    ''' Same mapping as the GlobalFunctionsName setter, and the two must be kept in step. This overload
    ''' changes no state. A FieldNames value not listed returns the default (zero)
    ''' DestTypes value.
    ''' </summary>
    Public ReadOnly Property GetDestType(ByVal FieldName As FieldNames) As DestTypes
        Get
            Select Case FieldName
                Case FieldNames.ActCode, FieldNames.ActName, FieldNames.ActAtt
                    Return DestTypes.tblDataActX
                Case FieldNames.AccCode, FieldNames.AccName, FieldNames.AccAtt
                    Return DestTypes.tblDataAccX
                Case FieldNames.Year, FieldNames.Month, FieldNames.Day
                    Return DestTypes.tblDataDates
                Case FieldNames.Extra, FieldNames.GenAtt
                    Return DestTypes.tblDataAttributes
                Case FieldNames.Firma
                    Return DestTypes.tblAccXandActX
                Case FieldNames.Value
                    Return DestTypes.tblDataNumeric
            End Select
        End Get
    End Property

    ''' <summary>
    ''' Changes only the name; the field and destination type stay as they were.
    ''' </summary>
    Public Property GlobalFunctionsName() As String
        Get
            Return m_GlobalFunctionsName
        End Get
        Set(ByVal Value As String)
            m_GlobalFunctionsName = Value
        End Set
    End Property
    ''' <summary>
    ''' Stores the name, the field and its destination type. A field not listed leaves the previous
    ''' m_dt unchanged.
    ''' </summary>
    Public WriteOnly Property GlobalFunctionsName(ByVal FieldName As FieldNames) As Object
        Set(ByVal Value As Object)
            m_GlobalFunctionsName = Value
            m_fn = FieldName

            Select Case FieldName
                Case FieldNames.ActCode, FieldNames.ActName, FieldNames.ActAtt
                    m_dt = DestTypes.tblDataActX
                Case FieldNames.AccCode, FieldNames.AccName, FieldNames.AccAtt
                    m_dt = DestTypes.tblDataAccX
                Case FieldNames.Year, FieldNames.Month, FieldNames.Day
                    m_dt = DestTypes.tblDataDates
                Case FieldNames.Extra, FieldNames.GenAtt
                    m_dt = DestTypes.tblDataAttributes
                Case FieldNames.Firma
                    m_dt = DestTypes.tblAccXandActX
                Case FieldNames.Value
                    m_dt = DestTypes.tblDataNumeric
            End Select
        End Set
    End Property

End Class
''' <summary>
''' Builds one DI_GlobalFldFunction for each of 13 fields, keyed by the field name, when
''' constructed.
''' </summary>
Friend Class DI_GlobalFldFunctions
    Inherits Collections.Specialized.NameObjectCollectionBase


    Public Sub New()

        Dim sda As SqlDataAdapter

        'Read Global Functions
        Try
            Dim dt As New DataTable
            ' When several rows share a DataFieldName, this ordering decides which one becomes
            ' DR(0) and so supplies the function name.
            sda = New SqlDataAdapter("SELECT * FROM tblDI_FldFunction ORDER BY [DestType]", GlobalDI.SqlCon)
            sda.Fill(dt)

            For I As Byte = 0 To 12
                Dim DataFieldName As String = ""
                Select Case I
                    Case 6 : DataFieldName = FieldNames.Firma.ToString
                    Case 7 : DataFieldName = FieldNames.Extra.ToString
                    Case 8 : DataFieldName = FieldNames.GenAtt.ToString

                    Case 0 : DataFieldName = FieldNames.AccCode.ToString
                    Case 1 : DataFieldName = FieldNames.AccName.ToString
                    Case 2 : DataFieldName = FieldNames.AccAtt.ToString

                    Case 3 : DataFieldName = FieldNames.ActCode.ToString
                    Case 4 : DataFieldName = FieldNames.ActName.ToString
                    Case 5 : DataFieldName = FieldNames.ActAtt.ToString

                    Case 11 : DataFieldName = FieldNames.Day.ToString
                    Case 10 : DataFieldName = FieldNames.Month.ToString
                    Case 9 : DataFieldName = FieldNames.Year.ToString

                    Case 12 : DataFieldName = FieldNames.Value.ToString
                End Select

                ' Filters the in-memory table; a field with no row gets "".
                Dim DR() As DataRow = dt.Select("[DataFieldName] = '" & DataFieldName & "'")
                Dim FunctionName As String
                If DR.Length > 0 Then
                    ' The function name is read from column index 2 of the first match.
                    FunctionName = DR(0)(2)
                Else
                    FunctionName = ""
                End If


                Dim DI_GlobalFldFunction As New DI_GlobalFldFunction
                With DI_GlobalFldFunction
                    GlobalDI.GlobalFunctions(I) = FunctionName
                    .GlobalFunctionsName(CType(I, FieldNames)) = FunctionName
                    Add(DataFieldName, DI_GlobalFldFunction)
                End With
            Next

        Catch ex As Exception
            ' A failure is logged, and the collection keeps the entries added before it.
            IXRERIA.Logs.Msg.MsgLogBox.MsgBox(ex, False)
        Finally
            sda = Nothing
        End Try

    End Sub

    ''' <summary>
    ''' Duplicate keys are accepted, as in the other collections; a lookup by key returns the first.
    ''' </summary>
    Public Sub Add(ByVal Key As String, ByVal DI_GlobalField As DI_GlobalFldFunction)
        MyBase.BaseAdd(Key, DI_GlobalField)
    End Sub
    Default Public Property Item(ByVal Key As String) As DI_GlobalFldFunction
        Get
            Return CType(MyBase.BaseGet(Key), DI_GlobalFldFunction)
        End Get
        Set(ByVal Value As DI_GlobalFldFunction)
            MyBase.BaseSet(Key, Value)
        End Set
    End Property

    Default Public Property Item(ByVal Index As Integer) As DI_GlobalFldFunction
        Get
            Return CType(MyBase.BaseGet(Index), DI_GlobalFldFunction)
        End Get
        Set(ByVal Value As DI_GlobalFldFunction)
            MyBase.BaseSet(Index, Value)
        End Set
    End Property

    Public ReadOnly Property KeyName(ByVal Index As Integer) As String
        Get
            Return MyBase.BaseGetKey(Index)
        End Get
    End Property

End Class

#End Region
