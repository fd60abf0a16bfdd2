' The typed data set DataSet1 (written by hand, no .xsd) of the DI settings tables. Its tables and column
' types follow the table mappings and parameters of the data adapters that fill it
' (008 teldenoGlobal, teldenoWizzard5; 006 frmFunctionWizzard, FrmUINamesWizzard).
' 002 is the lowest of the parts that use it (002, 006, 008).
Namespace Global.IXRERIA.DI_Controls
''' <summary>
''' DesignerCategory("code") makes Visual Studio open the class in the code editor rather than the
''' component designer, and Serializable marks it for binary serialization.
''' </summary>
<System.ComponentModel.DesignerCategory("code"), Serializable()>
Public Class DataSet1
    Inherits DataSet

    ''' <summary>
    ''' Each entry is one table: its name, then its columns in order, split by "|". A column may end
    ''' in ":" and the short name of a System type; without it the column is String. For example
    ''' "tblDIDateTypes|ID_DateName:Byte|DateName" gives a Byte column ID_DateName and a String
    ''' column DateName.
    ''' </summary>
    Private Shared ReadOnly Schema As String() = {
        "tblDI_Global|GlobalName",
        "tblDI_SourceName|GlobalName|SourceName|ID_SourceType:Int16",
        "tblCrCCreateCube|SetName|Description",
        "tblDI_DataFields|GlobalName|SourceName|DataLinkName|ID_UI_Fields|DataFieldName|MergeRank:Byte|Location:Int16|Delimiter|Lenght:Byte|Text|FunctionUserName|Mandatory:Boolean",
        "tblDI_UIFields|ID_UI_Fields|ID_AccX:Byte|ID_ActX:Byte|ID_Acredit:Byte|ID_Date:Byte|ID_Group:Byte|ID_NumType:Byte|ID_Cur:Byte|ObsName|RateDate:DateTime",
        "tblDI_FldFunction|DataFieldName|DestType:Byte|FunctionUserName",
        "tblDI_Functions|FunctionUserName|FunctionNesting:Byte|FunctionName|Prop1|Prop2|Prop3",
        "VWtblDI_Functions|FunctionUserName",
        "tblDIDateTypes|ID_DateName:Byte|DateName",
        "tblIDXAccX|ID_AccX:Byte|AccXName",
        "tblIDXActX|ID_ActX:Int16|ActXName",
        "tblNumAcredit|ID_Acredit:Byte|AcreditName",
        "tblNumGroupNames|ID_Group:Byte|GroupName|GroupCode",
        "tblNumType|ID_NumType:Byte|NumTypeName|NumTypeCode"}

    Public Sub New()
        DataSetName = "DataSet1"
        ' Tables and columns are created in the order of Schema, so column indexes follow the
        ' entries. A table name repeated in Schema would make Tables.Add throw a
        ' DuplicateNameException.
        For Each def As String In Schema
            Dim parts As String() = def.Split("|"c)
            Dim table As DataTable = Tables.Add(parts(0))
            For Each col As String In parts.Skip(1)
                Dim nameType As String() = col.Split(":"c)
                ' The suffix is prefixed with "System." and resolved with Type.GetType. It must
                ' therefore be the framework type's own name, such as Byte, Int16, Boolean or
                ' DateTime, and not the Visual Basic keyword (Int16, not Short).
                table.Columns.Add(nameType(0), If(nameType.Length > 1, Type.GetType("System." & nameType(1)), GetType(String)))
            Next
        Next
    End Sub

    ''' <summary>
    ''' Each property looks its table up by name on every call. It returns whatever table carries
    ''' that name in Tables at that moment, and Nothing once that table has been removed.
    ''' </summary>
    Public ReadOnly Property tblDI_Global As DataTable
        Get
            Return Tables("tblDI_Global")
        End Get
    End Property
    Public ReadOnly Property tblDI_SourceName As DataTable
        Get
            Return Tables("tblDI_SourceName")
        End Get
    End Property
    Public ReadOnly Property tblCrCCreateCube As DataTable
        Get
            Return Tables("tblCrCCreateCube")
        End Get
    End Property
    Public ReadOnly Property tblDI_DataFields As DataTable
        Get
            Return Tables("tblDI_DataFields")
        End Get
    End Property
    Public ReadOnly Property tblDI_UIFields As DataTable
        Get
            Return Tables("tblDI_UIFields")
        End Get
    End Property
    Public ReadOnly Property tblDI_FldFunction As DataTable
        Get
            Return Tables("tblDI_FldFunction")
        End Get
    End Property
    Public ReadOnly Property tblDI_Functions As DataTable
        Get
            Return Tables("tblDI_Functions")
        End Get
    End Property
    Public ReadOnly Property VWtblDI_Functions As DataTable
        Get
            Return Tables("VWtblDI_Functions")
        End Get
    End Property
    Public ReadOnly Property tblDIDateTypes As DataTable
        Get
            Return Tables("tblDIDateTypes")
        End Get
    End Property
    Public ReadOnly Property tblIDXAccX As DataTable
        Get
            Return Tables("tblIDXAccX")
        End Get
    End Property
    Public ReadOnly Property tblIDXActX As DataTable
        Get
            Return Tables("tblIDXActX")
        End Get
    End Property
    Public ReadOnly Property tblNumAcredit As DataTable
        Get
            Return Tables("tblNumAcredit")
        End Get
    End Property
    Public ReadOnly Property tblNumGroupNames As DataTable
        Get
            Return Tables("tblNumGroupNames")
        End Get
    End Property
    Public ReadOnly Property tblNumType As DataTable
        Get
            Return Tables("tblNumType")
        End Get
    End Property
End Class
End Namespace
