' The typed DataSet DataSet1 of the data-import settings, used by 002, 006 and 008 and defined in none:
' written again from the table mappings of their adapters (002 is the lowest of the three parts).
Namespace Global.IXRERIA.DI_Controls
    <System.ComponentModel.DesignerCategory("code")>
    Public Class DataSet1
        Inherits DataSet
        Public Sub New()
            DataSetName = "DataSet1"
            With Tables.Add("tblDI_Functions").Columns
                .Add("FunctionUserName", GetType(String))
                .Add("FunctionNesting", GetType(String))
                .Add("FunctionName", GetType(String))
                .Add("Prop1", GetType(String))
                .Add("Prop2", GetType(String))
                .Add("Prop3", GetType(String))
            End With
            With Tables.Add("VWtblDI_Functions").Columns
                .Add("FunctionUserName", GetType(String))
            End With
            With Tables.Add("tblDI_DataFields").Columns
                .Add("GlobalName", GetType(String))
                .Add("SourceName", GetType(String))
                .Add("DataLinkName", GetType(String))
                .Add("ID_UI_Fields", GetType(Integer))
                .Add("DataFieldName", GetType(String))
                .Add("MergeRank", GetType(String))
                .Add("Location", GetType(String))
                .Add("Delimiter", GetType(String))
                .Add("Lenght", GetType(String))
                .Add("Text", GetType(String))
                .Add("FunctionUserName", GetType(String))
                .Add("Mandatory", GetType(String))
            End With
            With Tables.Add("tblDI_FldFunction").Columns
                .Add("DataFieldName", GetType(String))
                .Add("DestType", GetType(String))
                .Add("FunctionUserName", GetType(String))
            End With
            With Tables.Add("tblDIDateTypes").Columns
                .Add("ID_DateName", GetType(Integer))
                .Add("DateName", GetType(String))
            End With
            With Tables.Add("tblNumType").Columns
                .Add("ID_NumType", GetType(Integer))
                .Add("NumTypeName", GetType(String))
                .Add("NumTypeCode", GetType(String))
            End With
            With Tables.Add("tblNumGroupNames").Columns
                .Add("ID_Group", GetType(Integer))
                .Add("GroupName", GetType(String))
                .Add("GroupCode", GetType(String))
            End With
            With Tables.Add("tblNumAcredit").Columns
                .Add("ID_Acredit", GetType(Integer))
                .Add("AcreditName", GetType(String))
            End With
            With Tables.Add("tblIDXActX").Columns
                .Add("ID_ActX", GetType(Integer))
                .Add("ActXName", GetType(String))
            End With
            With Tables.Add("tblIDXAccX").Columns
                .Add("ID_AccX", GetType(Integer))
                .Add("AccXName", GetType(String))
            End With
            With Tables.Add("tblDI_SourceName").Columns
                .Add("GlobalName", GetType(String))
                .Add("SourceName", GetType(String))
                .Add("ID_SourceType", GetType(Integer))
            End With
            With Tables.Add("tblDI_Global").Columns
                .Add("GlobalName", GetType(String))
            End With
            With Tables.Add("tblCrCCreateCube").Columns
                .Add("SetName", GetType(String))
                .Add("Description", GetType(String))
            End With
        End Sub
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
        Public ReadOnly Property tblDI_DataFields As DataTable
            Get
                Return Tables("tblDI_DataFields")
            End Get
        End Property
        Public ReadOnly Property tblDI_FldFunction As DataTable
            Get
                Return Tables("tblDI_FldFunction")
            End Get
        End Property
        Public ReadOnly Property tblDIDateTypes As DataTable
            Get
                Return Tables("tblDIDateTypes")
            End Get
        End Property
        Public ReadOnly Property tblNumType As DataTable
            Get
                Return Tables("tblNumType")
            End Get
        End Property
        Public ReadOnly Property tblNumGroupNames As DataTable
            Get
                Return Tables("tblNumGroupNames")
            End Get
        End Property
        Public ReadOnly Property tblNumAcredit As DataTable
            Get
                Return Tables("tblNumAcredit")
            End Get
        End Property
        Public ReadOnly Property tblIDXActX As DataTable
            Get
                Return Tables("tblIDXActX")
            End Get
        End Property
        Public ReadOnly Property tblIDXAccX As DataTable
            Get
                Return Tables("tblIDXAccX")
            End Get
        End Property
        Public ReadOnly Property tblDI_SourceName As DataTable
            Get
                Return Tables("tblDI_SourceName")
            End Get
        End Property
        Public ReadOnly Property tblDI_Global As DataTable
            Get
                Return Tables("tblDI_Global")
            End Get
        End Property
        Public ReadOnly Property tblCrCCreateCube As DataTable
            Get
                Return Tables("tblCrCCreateCube")
            End Get
        End Property
    End Class
End Namespace
