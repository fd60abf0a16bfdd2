-- The suite's database: every table that the programs read or write and that no program creates itself,
-- the lookup rows whose values the code gives, and the views whose selection the code shows.
-- Definitions > Database > Create DB (007's CreateNewDb) runs it in a new database, one batch for each
-- line reading GO.
-- Left to the code that makes them: the mail tables (014), tblRefreshPlan (004), tblDateDefenitions,
-- tblDates and tblDateExceptions (022, 005), tblRunBatchHeader/tblRunBatchDetail (011), tblLastCube and
-- the cube views (005), tblBalances (CreateBalances1), and the columns that the ALTER TABLE upgrades add,
-- apart from tblCrCDateType.LimitSlicers, which 013's cube editor reads before its upgrade runs.
-- The stored procedures and the other views that the code calls are not in this script (see README).

SET ANSI_NULLS ON
GO
SET QUOTED_IDENTIFIER ON
GO

-- ===== Indexes: 009's index editor, 013's cube editor, 006's imports, 002, 005, 011 =====

CREATE TABLE [dbo].[tblIDXActX](
	[ID_ActX] [smallint] NOT NULL,
	[ActXName] [nvarchar](50) NULL,
 CONSTRAINT [PK_tblIDXActX] PRIMARY KEY CLUSTERED ([ID_ActX] ASC)
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[tblIDXAccX](
	[ID_AccX] [tinyint] NOT NULL,
	[AccXName] [nvarchar](50) NULL,
 CONSTRAINT [PK_tblIDXAccX] PRIMARY KEY CLUSTERED ([ID_AccX] ASC)
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[tblIDXFirma](
	[Firma] [nvarchar](50) NOT NULL,
	[FirmaName] [nvarchar](100) NULL,
 CONSTRAINT [PK_tblIDXFirma] PRIMARY KEY CLUSTERED ([Firma] ASC)
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[tblIDXObsName](
	[ID_ActX] [smallint] NOT NULL,
	[ObsName] [nvarchar](50) NOT NULL,
	[ObsFriendlyName] [nvarchar](100) NULL,
 CONSTRAINT [PK_tblIDXObsName] PRIMARY KEY CLUSTERED ([ID_ActX] ASC, [ObsName] ASC)
) ON [PRIMARY]
GO

-- Column order as 006's ImportText indexes its sizes (CCname 2, L1 to L8 4 to 11).
CREATE TABLE [dbo].[tblIDXObs](
	[ID_ActX] [smallint] NOT NULL,
	[ObsName] [nvarchar](50) NOT NULL,
	[CCname] [nvarchar](50) NOT NULL,
	[CCrank] [smallint] NOT NULL,
	[L1] [nvarchar](50) NULL,
	[L2] [nvarchar](50) NULL,
	[L3] [nvarchar](50) NULL,
	[L4] [nvarchar](50) NULL,
	[L5] [nvarchar](50) NULL,
	[L6] [nvarchar](50) NULL,
	[L7] [nvarchar](50) NULL,
	[L8] [nvarchar](50) NULL,
 CONSTRAINT [PK_tblIDXObs] PRIMARY KEY CLUSTERED ([ID_ActX] ASC, [ObsName] ASC, [CCname] ASC)
) ON [PRIMARY]
GO

-- tblIDXActivities_Id is the key that tblIDXAccounts.tblIDXActivities_Id refers to (036's DsSettings).
CREATE TABLE [dbo].[tblIDXActivities](
	[ID_ActX] [smallint] NULL,
	[ObsName] [nvarchar](50) NULL,
	[Firma] [nvarchar](50) NULL,
	[ActCode] [nvarchar](50) NULL,
	[ActName] [nvarchar](100) NULL,
	[CCname] [nvarchar](50) NULL,
	[Status] [tinyint] NULL,
	[tblIDXActivities_Id] [int] IDENTITY(1,1) NOT NULL,
 CONSTRAINT [PK_tblIDXActivities] PRIMARY KEY CLUSTERED ([tblIDXActivities_Id] ASC)
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[tblIDXAccounts](
	[ID_AccX] [tinyint] NULL,
	[Firma] [nvarchar](50) NULL,
	[AccCode] [nvarchar](50) NULL,
	[AccName] [nvarchar](100) NULL,
	[SumCode3] [nvarchar](50) NULL,
	[PL] [smallint] NULL,
	[Status] [tinyint] NULL,
	[ID_ActX] [smallint] NULL,
	[ObsName] [nvarchar](50) NULL,
	[CCname] [nvarchar](50) NULL,
	[tblIDXActivities_Id] [int] NULL
) ON [PRIMARY]
GO

-- Column order as ImportText indexes its sizes (SumCode1 1, SumName1 2, BalanceName 3).
CREATE TABLE [dbo].[tblIDXSumGroup1](
	[ID_AccX] [tinyint] NOT NULL,
	[SumCode1] [nvarchar](50) NOT NULL,
	[SumName1] [nvarchar](100) NULL,
	[BalanceName] [nvarchar](50) NULL,
	[Multiply] [decimal](18, 0) NULL,
	[MultiplySum] [decimal](18, 0) NULL,
 CONSTRAINT [PK_tblIDXSumGroup1] PRIMARY KEY CLUSTERED ([ID_AccX] ASC, [SumCode1] ASC)
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[tblIDXSumGroup2](
	[ID_AccX] [tinyint] NOT NULL,
	[SumCode2] [nvarchar](50) NOT NULL,
	[SumName2] [nvarchar](100) NULL,
	[Multiply] [decimal](18, 0) NULL,
 CONSTRAINT [PK_tblIDXSumGroup2] PRIMARY KEY CLUSTERED ([ID_AccX] ASC, [SumCode2] ASC)
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[tblIDXSumGroup3](
	[ID_AccX] [tinyint] NOT NULL,
	[SumCode3] [nvarchar](50) NOT NULL,
	[SumName3] [nvarchar](100) NULL,
	[UnitName3] [nvarchar](50) NULL,
	[SumCode2] [nvarchar](50) NULL,
	[SumCode1] [nvarchar](50) NULL,
 CONSTRAINT [PK_tblIDXSumGroup3] PRIMARY KEY CLUSTERED ([ID_AccX] ASC, [SumCode3] ASC)
) ON [PRIMARY]
GO

-- 005's TIK export: one workbook for each ActX and Obs; rebuilt through a command builder.
CREATE TABLE [dbo].[tblIDXTikXlFileName](
	[ID_ActX] [smallint] NOT NULL,
	[ActXName] [nvarchar](50) NULL,
	[ObsName] [nvarchar](50) NOT NULL,
	[TikXlFileName] [nvarchar](255) NULL,
 CONSTRAINT [PK_tblIDXTikXlFileName] PRIMARY KEY CLUSTERED ([ID_ActX] ASC, [ObsName] ASC)
) ON [PRIMARY]
GO

-- ===== Numeric lookups: 002's rates, 006/008's UI fields, 013's measures =====

CREATE TABLE [dbo].[tblNumAcredit](
	[ID_Acredit] [tinyint] NOT NULL,
	[AcreditName] [nvarchar](50) NULL
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[tblNumCurNames](
	[ID_Cur] [tinyint] NOT NULL,
	[CurName] [nvarchar](50) NOT NULL,
	[CurCode] [nvarchar](50) NULL,
	[RatedToDate] [datetime] NULL
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[tblNumRates](
	[ID_Cur] [tinyint] NULL,
	[ID_Acredit] [tinyint] NULL,
	[RateDate] [datetime] NULL,
	[Rate] [money] NULL
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[tblNumGroupNames](
	[ID_Group] [tinyint] NOT NULL,
	[GroupName] [nvarchar](50) NOT NULL,
	[GroupCode] [nvarchar](50) NULL
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[tblNumType](
	[ID_NumType] [tinyint] NOT NULL,
	[NumTypeName] [nvarchar](50) NOT NULL,
	[NumTypeCode] [nvarchar](50) NULL
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[tblDIDateTypes](
	[ID_DateName] [tinyint] NOT NULL,
	[DateName] [nvarchar](50) NULL
) ON [PRIMARY]
GO

-- ===== Import settings: 006's imports, 008's import wizard, 009, 011 =====

CREATE TABLE [dbo].[tblDI_Global](
	[GlobalName] [nvarchar](50) NOT NULL,
 CONSTRAINT [PK_tblDI_Global] PRIMARY KEY CLUSTERED ([GlobalName] ASC)
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[tblDI_SourceName](
	[GlobalName] [nvarchar](50) NOT NULL,
	[SourceName] [nvarchar](50) NOT NULL,
	[ID_SourceType] [smallint] NOT NULL,
 CONSTRAINT [PK_tblDI_SourceName] PRIMARY KEY CLUSTERED ([GlobalName] ASC, [SourceName] ASC)
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[tblDI_FileProps](
	[GlobalName] [nvarchar](50) NOT NULL,
	[SourceName] [nvarchar](50) NOT NULL,
	[Path] [nvarchar](255) NULL,
	[Encoding] [smallint] NULL,
	[CodePage] [smallint] NULL,
	[GlobalDelimiter] [nvarchar](10) NULL,
	[FirstLine] [int] NULL,
	[TableSheet] [nvarchar](255) NULL,
	[PPsign] [nvarchar](10) NULL,
	[Provider] [nvarchar](100) NULL,
	[Server] [nvarchar](100) NULL,
	[DB] [nvarchar](100) NULL,
	[DbUser] [nvarchar](50) NULL,
	[DbPwd] [nvarchar](50) NULL,
	[Tbl] [nvarchar](100) NULL,
	[Sql] [nvarchar](max) NULL,
	[IncludeZer0] [bit] NULL,
	[CheckLen] [bit] NULL,
	[TimeOut] [int] NULL,
 CONSTRAINT [PK_tblDI_FileProps] PRIMARY KEY CLUSTERED ([GlobalName] ASC, [SourceName] ASC)
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[tblDI_DataLinks](
	[GlobalName] [nvarchar](50) NOT NULL,
	[SourceName] [nvarchar](50) NOT NULL,
	[DataLinkName] [nvarchar](50) NOT NULL,
	[IncludeIndex] [smallint] NULL,
 CONSTRAINT [PK_tblDI_DataLinks] PRIMARY KEY CLUSTERED ([GlobalName] ASC, [SourceName] ASC, [DataLinkName] ASC)
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[tblDI_UIFields](
	[ID_UI_Fields] [nvarchar](50) NOT NULL,
	[ID_AccX] [tinyint] NULL,
	[ID_ActX] [smallint] NULL,
	[ID_Acredit] [tinyint] NULL,
	[ID_Date] [tinyint] NULL,
	[ID_Group] [tinyint] NULL,
	[ID_NumType] [tinyint] NULL,
	[ID_Cur] [tinyint] NULL,
	[ObsName] [nvarchar](50) NULL,
	[RateDate] [datetime] NULL,
 CONSTRAINT [PK_tblDI_UIFields] PRIMARY KEY CLUSTERED ([ID_UI_Fields] ASC)
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[tblDI_DataFields](
	[GlobalName] [nvarchar](50) NOT NULL,
	[SourceName] [nvarchar](50) NOT NULL,
	[DataLinkName] [nvarchar](50) NOT NULL,
	[ID_UI_Fields] [nvarchar](50) NOT NULL,
	[DataFieldName] [nvarchar](50) NOT NULL,
	[MergeRank] [tinyint] NOT NULL,
	[Location] [smallint] NOT NULL,
	[Delimiter] [nvarchar](10) NULL,
	[Lenght] [tinyint] NULL,
	[Text] [nvarchar](255) NULL,
	[FunctionUserName] [nvarchar](50) NULL,
	[Mandatory] [bit] NULL,
 CONSTRAINT [PK_tblDI_DataFields] PRIMARY KEY CLUSTERED ([GlobalName] ASC, [SourceName] ASC, [DataLinkName] ASC, [ID_UI_Fields] ASC, [DataFieldName] ASC, [MergeRank] ASC)
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[tblDI_Functions](
	[FunctionUserName] [nvarchar](50) NOT NULL,
	[FunctionNesting] [tinyint] NOT NULL,
	[FunctionName] [nvarchar](50) NOT NULL,
	[Prop1] [nvarchar](255) NULL,
	[Prop2] [nvarchar](255) NULL,
	[Prop3] [nvarchar](255) NULL,
	[Prop4] [nvarchar](255) NULL,
	[Prop5] [nvarchar](255) NULL,
	[Prop6] [nvarchar](255) NULL,
 CONSTRAINT [PK_tblDI_Functions] PRIMARY KEY CLUSTERED ([FunctionUserName] ASC, [FunctionNesting] ASC)
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[tblDI_FldFunction](
	[DataFieldName] [nvarchar](50) NOT NULL,
	[DestType] [tinyint] NOT NULL,
	[FunctionUserName] [nvarchar](50) NULL,
 CONSTRAINT [PK_tblDI_FldFunction] PRIMARY KEY CLUSTERED ([DataFieldName] ASC, [DestType] ASC)
) ON [PRIMARY]
GO

-- 011's WebAPI source (023's model).
CREATE TABLE [dbo].[tblDI_WebAPI](
	[GlobalName] [nvarchar](50) NOT NULL,
	[SourceName] [nvarchar](50) NOT NULL,
	[URL] [nvarchar](max) NULL,
	[Headers] [nvarchar](max) NULL,
	[Path2Json] [nvarchar](max) NULL,
 CONSTRAINT [PK_tblDI_WebAPI] PRIMARY KEY CLUSTERED ([GlobalName] ASC, [SourceName] ASC)
) ON [PRIMARY]
GO

-- 006's grouping of files into folders (frmGrouping).
CREATE TABLE [dbo].[tbl_Grouping](
	[GroupName] [nvarchar](50) NOT NULL,
	[Path] [nvarchar](255) NOT NULL
) ON [PRIMARY]
GO

-- ===== Imported data: written by 006's ImportText (BULK INSERT of its files, fields in column order) =====

CREATE TABLE [dbo].[tblDIFile](
	[ID_File] [smallint] NOT NULL,
	[Path] [nvarchar](255) NULL,
	[FileDate] [datetime] NULL,
 CONSTRAINT [PK_tblDIFile] PRIMARY KEY CLUSTERED ([ID_File] ASC)
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[tblDataNumeric](
	[ID_Data] [int] NOT NULL,
	[ID_File] [smallint] NOT NULL,
	[ID_Group] [tinyint] NOT NULL,
	[ID_NumType] [tinyint] NOT NULL,
	[ID_Acredit] [tinyint] NOT NULL,
	[ID_Cur] [tinyint] NOT NULL,
	[Value] [money] NULL
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[tblDataDates](
	[ID_Data] [int] NOT NULL,
	[ID_File] [smallint] NOT NULL,
	[ID_DateName] [tinyint] NOT NULL,
	[Dates] [datetime] NOT NULL
) ON [PRIMARY]
GO

-- Column order as ImportText indexes its sizes (Extra 3, GenAtt 4).
CREATE TABLE [dbo].[tblDataAttributes](
	[ID_Data] [int] NOT NULL,
	[ID_File] [smallint] NOT NULL,
	[OpenBalance] [tinyint] NULL,
	[Extra] [nvarchar](100) NULL,
	[GenAtt] [nvarchar](100) NULL
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[tblDataImportAccX](
	[ID_Data] [int] NOT NULL,
	[ID_File] [smallint] NOT NULL,
	[ID_AccX] [tinyint] NOT NULL,
	[Firma] [nvarchar](50) NULL,
	[AccCode] [nvarchar](50) NULL,
	[AccName] [nvarchar](100) NULL,
	[AccAtt] [nvarchar](100) NULL
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[tblDataImportActX](
	[ID_Data] [int] NOT NULL,
	[ID_File] [smallint] NOT NULL,
	[ID_ActX] [smallint] NOT NULL,
	[Firma] [nvarchar](50) NULL,
	[ActCode] [nvarchar](50) NULL,
	[ActName] [nvarchar](100) NULL,
	[ActAtt] [nvarchar](100) NULL,
	[ObsName] [nvarchar](50) NULL
) ON [PRIMARY]
GO

-- ===== Cube staging: filled by the cube build's procedures, emptied by 006's DeleteDataTbls and 005 =====

CREATE TABLE [dbo].[tblOlapNumeric](
	[Id_Data] [int] NOT NULL,
	[ID_File] [smallint] NOT NULL,
	[ID_Group] [tinyint] NOT NULL,
	[ID_NumType] [tinyint] NOT NULL,
	[ID_Acredit] [tinyint] NOT NULL,
	[ID_Cur] [tinyint] NOT NULL,
	[Value] [money] NULL,
	[GroupName] [nvarchar](50) NULL,
	[NumTypeName] [nvarchar](50) NULL,
	[AcreditName] [nvarchar](50) NULL,
	[CurName] [nvarchar](50) NULL
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[tblOlapAccounts](
	[Id_Data] [int] NOT NULL,
	[ID_File] [smallint] NOT NULL,
	[PL] [smallint] NULL,
	[ID_AccX] [tinyint] NULL,
	[Firma] [nvarchar](50) NULL,
	[AccCode] [nvarchar](50) NULL,
	[AccName] [nvarchar](100) NULL,
	[SumCode3] [nvarchar](50) NULL,
	[SumName3] [nvarchar](100) NULL,
	[SumCode2] [nvarchar](50) NULL,
	[SumName2] [nvarchar](100) NULL,
	[SumCode1] [nvarchar](50) NULL,
	[SumName1] [nvarchar](100) NULL,
	[UnitName] [nvarchar](50) NULL,
	[AccAtt] [nvarchar](100) NULL
) ON [PRIMARY]
GO

-- The columns that 005's cube SELECT reads (its level names ActAtt, ActCode, ActName, CCrank, CCname,
-- L1 to L8, and ID_ActX and ObsName), with the data keys of the other staging tables.
CREATE TABLE [dbo].[tblOlapObsActStronger](
	[ID_Data] [int] NOT NULL,
	[ID_File] [smallint] NOT NULL,
	[ID_ActX] [smallint] NULL,
	[ObsName] [nvarchar](50) NULL,
	[ActCode] [nvarchar](50) NULL,
	[ActName] [nvarchar](100) NULL,
	[ActAtt] [nvarchar](100) NULL,
	[CCname] [nvarchar](50) NULL,
	[CCrank] [smallint] NULL,
	[L1] [nvarchar](50) NULL,
	[L2] [nvarchar](50) NULL,
	[L3] [nvarchar](50) NULL,
	[L4] [nvarchar](50) NULL,
	[L5] [nvarchar](50) NULL,
	[L6] [nvarchar](50) NULL,
	[L7] [nvarchar](50) NULL,
	[L8] [nvarchar](50) NULL
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[tblOlapObsAccStronger](
	[ID_Data] [int] NOT NULL,
	[ID_File] [smallint] NOT NULL,
	[ID_ActX] [smallint] NULL,
	[ObsName] [nvarchar](50) NULL,
	[ActCode] [nvarchar](50) NULL,
	[ActName] [nvarchar](100) NULL,
	[ActAtt] [nvarchar](100) NULL,
	[CCname] [nvarchar](50) NULL,
	[CCrank] [smallint] NULL,
	[L1] [nvarchar](50) NULL,
	[L2] [nvarchar](50) NULL,
	[L3] [nvarchar](50) NULL,
	[L4] [nvarchar](50) NULL,
	[L5] [nvarchar](50) NULL,
	[L6] [nvarchar](50) NULL,
	[L7] [nvarchar](50) NULL,
	[L8] [nvarchar](50) NULL
) ON [PRIMARY]
GO

-- ===== Cube definitions: 013's cube editor, 036's ClCubeSet, 027's controls, 005's cube build =====

CREATE TABLE [dbo].[tblCrCCreateCube](
	[SetName] [nvarchar](50) NOT NULL,
	[Description] [nvarchar](255) NULL,
 CONSTRAINT [PK_tblCrCCreateCube] PRIMARY KEY CLUSTERED ([SetName] ASC)
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[tblCrCDimensions](
	[Dim_Name] [nvarchar](50) NOT NULL,
	[SetName] [nvarchar](50) NOT NULL,
 CONSTRAINT [PK_tblCrCDimensions] PRIMARY KEY CLUSTERED ([Dim_Name] ASC, [SetName] ASC)
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[tblCrCDestination](
	[SetName] [nvarchar](15) NULL,
	[Server] [nvarchar](150) NULL,
	[SourceType] [tinyint] NULL,
	[CubeName] [nvarchar](20) NULL,
	[Catalog] [nvarchar](20) NULL,
	[Provider] [nvarchar](100) NULL,
	[AllowBlank] [bit] NULL,
	[UserName] [nvarchar](20) NULL,
	[Password] [nvarchar](8) NULL,
	[CubeType] [nvarchar](20) NULL,
	[Incomplete] [tinyint] NULL,
	[RenewTables] [tinyint] NULL,
	[KeepTemporaryTables] [bit] NULL,
	[KeepTablesOlP] [bit] NULL,
	[GetActAccNameFromDb] [bit] NULL,
	[CreateCubeScriptsOnly] [bit] NULL,
	[CreateTabFile] [bit] NULL
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[tblCrCDateType](
	[SetName] [nvarchar](50) NOT NULL,
	[Dim_Name] [nvarchar](50) NOT NULL,
	[Id_DateType] [tinyint] NOT NULL,
	[chkDates] [bit] NOT NULL,
	[FromDate] [smalldatetime] NULL,
	[ToDate] [smalldatetime] NULL,
	[LimitSlicers] [bit] NOT NULL DEFAULT 0
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[tblCrCDatesFields](
	[Include] [bit] NULL,
	[Name] [nvarchar](50) NOT NULL,
	[Caption] [nvarchar](50) NULL,
	[Dim_Name] [nvarchar](50) NOT NULL,
	[SetName] [nvarchar](50) NOT NULL,
	[Order_ID] [tinyint] NOT NULL,
	[LevelFormat] [nvarchar](50) NULL
) ON [PRIMARY]
GO

-- One activity filter for each dimension: the parent of tblCrCActivityFields in 036's DsSettings.
CREATE TABLE [dbo].[tblCrCActivities](
	[Strongs] [bit] NULL,
	[Def_Cost_Center] [nvarchar](50) NULL,
	[Filter_Actx] [smallint] NOT NULL,
	[Filter_Obs] [nvarchar](50) NOT NULL,
	[Filter_Level] [nvarchar](50) NULL,
	[Filter_Member] [nvarchar](50) NULL,
	[Dim_Name] [nvarchar](50) NOT NULL,
	[SetName] [nvarchar](50) NOT NULL,
	[Prefix] [nvarchar](50) NULL,
	[ShowAccInAct] [bit] NULL,
 CONSTRAINT [PK_tblCrCActivities] PRIMARY KEY CLUSTERED ([Dim_Name] ASC, [SetName] ASC)
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[tblCrCActivityFields](
	[Include] [bit] NOT NULL,
	[Level_Name] [nvarchar](50) NOT NULL,
	[Level_Caption] [nvarchar](50) NULL,
	[Dim_Name] [nvarchar](50) NOT NULL,
	[SetName] [nvarchar](50) NOT NULL,
	[Order_ID] [tinyint] NOT NULL,
	[Merge_ID] [tinyint] NULL
) ON [PRIMARY]
GO

-- One account filter for each dimension: the parent of tblCrCAccountFields in 036's DsSettings.
CREATE TABLE [dbo].[tblCrcAccount](
	[Filter_AccX] [tinyint] NULL,
	[Filter_Level] [tinyint] NULL,
	[Filter_Member] [nvarchar](50) NULL,
	[Dim_Name] [nvarchar](50) NOT NULL,
	[SetName] [nvarchar](50) NOT NULL,
	[Prefix] [nvarchar](50) NULL,
	[IncludeBalance] [bit] NULL,
 CONSTRAINT [PK_tblCrcAccount] PRIMARY KEY CLUSTERED ([Dim_Name] ASC, [SetName] ASC)
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[tblCrCAccountFields](
	[Level_Name] [nvarchar](50) NOT NULL,
	[Include] [bit] NULL,
	[Level_Caption] [nvarchar](50) NULL,
	[Dim_Name] [nvarchar](50) NOT NULL,
	[SetName] [nvarchar](50) NOT NULL,
	[Order_ID] [tinyint] NOT NULL,
	[Merge_ID] [tinyint] NULL
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[tblCrCMeasures](
	[SetName] [nvarchar](50) NOT NULL,
	[Name] [nvarchar](50) NOT NULL,
	[Description] [nvarchar](255) NULL,
	[MoneyGroup] [nvarchar](50) NULL,
	[TypeMeasure] [tinyint] NOT NULL,
	[NumType] [tinyint] NOT NULL,
	[MoneyConvertion] [tinyint] NOT NULL,
	[Id_Acredit] [tinyint] NOT NULL,
	[ID_Cur] [nvarchar](50) NOT NULL,
	[DateRate] [datetime] NULL,
	[Rate] [decimal](18, 0) NULL,
	[AllMoneySet] [tinyint] NOT NULL,
	[ID_Cur_Dest] [int] NOT NULL,
	[AllID_Cur] [tinyint] NOT NULL,
	[Format] [nvarchar](50) NULL
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[tblCrcCalcMeasures](
	[SetName] [nvarchar](50) NOT NULL,
	[CalcMeasName] [nvarchar](50) NOT NULL,
	[Order_ID] [int] NOT NULL
) ON [PRIMARY]
GO

-- One balance for each balance dimension (013's SetBalance deletes them through a command builder).
CREATE TABLE [dbo].[tblCrCBalances](
	[Include] [bit] NULL,
	[LevelCaption] [nvarchar](50) NULL,
	[Dim_Name] [nvarchar](50) NOT NULL,
	[SetName] [nvarchar](50) NOT NULL,
	[ColNumber] [nvarchar](10) NULL,
 CONSTRAINT [PK_tblCrCBalances] PRIMARY KEY CLUSTERED ([Dim_Name] ASC, [SetName] ASC)
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[tblCrCGeneralDimensionsCaptions](
	[Include] [bit] NULL,
	[Dim_Name] [nvarchar](50) NOT NULL,
	[Caption] [nvarchar](50) NULL,
	[IncFilter] [bit] NULL,
	[FilterField] [nvarchar](50) NULL,
	[SetName] [nvarchar](50) NOT NULL,
	[FilterPrefix] [nvarchar](50) NULL,
	[Merge_ID] [tinyint] NULL
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[tblCrCGeneralDimFilter](
	[Iclude] [bit] NULL,
	[Dim_Name] [nvarchar](23) NULL,
	[Caption] [nvarchar](23) NULL,
	[IncFilter] [bit] NULL,
	[FilterSyntax] [nvarchar](80) NULL,
	[SetName] [nvarchar](15) NULL
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[tblCrcGlobalSettings](
	[UnasignedCostCenter] [nvarchar](50) NOT NULL
) ON [PRIMARY]
GO

-- The lists of the cube editor's combos, with the rows that 036's ClCubeSet writes into them when empty.
CREATE TABLE [dbo].[tblCrcTypeMeasures](
	[Id_Type] [tinyint] NOT NULL,
	[TypeName] [nvarchar](50) NULL,
	[TypeDescription] [nvarchar](50) NULL
) ON [PRIMARY]
GO
INSERT INTO [dbo].[tblCrcTypeMeasures] ([Id_Type], [TypeName], [TypeDescription]) VALUES (0, N'SUM', N'SUM')
INSERT INTO [dbo].[tblCrcTypeMeasures] ([Id_Type], [TypeName], [TypeDescription]) VALUES (1, N'COUNT', N'COUNT')
INSERT INTO [dbo].[tblCrcTypeMeasures] ([Id_Type], [TypeName], [TypeDescription]) VALUES (2, N'MAX', N'MAX')
INSERT INTO [dbo].[tblCrcTypeMeasures] ([Id_Type], [TypeName], [TypeDescription]) VALUES (3, N'MIN', N'MIN')
GO

CREATE TABLE [dbo].[tblCrCStrongName](
	[Strong_ID] [tinyint] NOT NULL,
	[Strong_Name] [nvarchar](50) NULL,
	[Strong_Caption] [nvarchar](50) NULL
) ON [PRIMARY]
GO
INSERT INTO [dbo].[tblCrCStrongName] ([Strong_ID], [Strong_Name], [Strong_Caption]) VALUES (0, N'Strong Activity', N'Strong Activity')
INSERT INTO [dbo].[tblCrCStrongName] ([Strong_ID], [Strong_Name], [Strong_Caption]) VALUES (1, N'Strong Account', N'Strong Account')
GO

CREATE TABLE [dbo].[tblCrCOrderBy](
	[Order_ID] [tinyint] NOT NULL,
	[Oder_Name] [nvarchar](50) NOT NULL,
	[Order_Caption] [nvarchar](50) NOT NULL
) ON [PRIMARY]
GO
INSERT INTO [dbo].[tblCrCOrderBy] ([Order_ID], [Oder_Name], [Order_Caption]) VALUES (0, N'Original', N'Original')
GO

CREATE TABLE [dbo].[tblCrCMergeType](
	[Merge_ID] [tinyint] NOT NULL,
	[Merge_Name] [nvarchar](50) NOT NULL,
	[Merge_Caption] [nvarchar](50) NULL
) ON [PRIMARY]
GO
INSERT INTO [dbo].[tblCrCMergeType] ([Merge_ID], [Merge_Name], [Merge_Caption]) VALUES (0, N'Name', N'Name')
INSERT INTO [dbo].[tblCrCMergeType] ([Merge_ID], [Merge_Name], [Merge_Caption]) VALUES (1, N'Number', N'Number')
INSERT INTO [dbo].[tblCrCMergeType] ([Merge_ID], [Merge_Name], [Merge_Caption]) VALUES (2, N'Name Number', N'Name Number')
INSERT INTO [dbo].[tblCrCMergeType] ([Merge_ID], [Merge_Name], [Merge_Caption]) VALUES (3, N'Number Name', N'Number Name')
GO

CREATE TABLE [dbo].[tblCrCIncomplete](
	[id] [tinyint] NOT NULL,
	[Name] [nvarchar](50) NOT NULL,
	[Description] [nvarchar](50) NULL
) ON [PRIMARY]
GO
INSERT INTO [dbo].[tblCrCIncomplete] ([id], [Name], [Description]) VALUES (0, N'Break For new ', N'Break For new ')
INSERT INTO [dbo].[tblCrCIncomplete] ([id], [Name], [Description]) VALUES (1, N'Find and don''t stop', N'Find and don''t stop')
INSERT INTO [dbo].[tblCrCIncomplete] ([id], [Name], [Description]) VALUES (2, N'Don''t find', N'Don''t find')
GO

CREATE TABLE [dbo].[tblCrCCubeType](
	[id] [tinyint] NOT NULL,
	[Name] [nvarchar](50) NOT NULL,
	[Description] [nvarchar](50) NULL
) ON [PRIMARY]
GO
INSERT INTO [dbo].[tblCrCCubeType] ([id], [Name], [Description]) VALUES (0, N'Pivot', N'Pivot')
INSERT INTO [dbo].[tblCrCCubeType] ([id], [Name], [Description]) VALUES (1, N'Function', N'Function')
INSERT INTO [dbo].[tblCrCCubeType] ([id], [Name], [Description]) VALUES (2, N'Reports', N'Reports')
INSERT INTO [dbo].[tblCrCCubeType] ([id], [Name], [Description]) VALUES (3, N'Tabular', N'Tabular')
GO

CREATE TABLE [dbo].[tblCrCConvertion](
	[Conv_Id] [tinyint] NOT NULL,
	[Conv_Name] [nvarchar](50) NULL,
	[Conv_Description] [nvarchar](50) NULL
) ON [PRIMARY]
GO
INSERT INTO [dbo].[tblCrCConvertion] ([Conv_Id], [Conv_Name], [Conv_Description]) VALUES (0, N'Nominal', N'Nominal')
INSERT INTO [dbo].[tblCrCConvertion] ([Conv_Id], [Conv_Name], [Conv_Description]) VALUES (1, N'Inflation Correct', N'Inflation Correct')
INSERT INTO [dbo].[tblCrCConvertion] ([Conv_Id], [Conv_Name], [Conv_Description]) VALUES (2, N'Local To Foreign M', N'Local To Foreign M')
INSERT INTO [dbo].[tblCrCConvertion] ([Conv_Id], [Conv_Name], [Conv_Description]) VALUES (3, N'Local To Foreign D', N'Local To Foreign D')
INSERT INTO [dbo].[tblCrCConvertion] ([Conv_Id], [Conv_Name], [Conv_Description]) VALUES (4, N'Foreign To Local', N'Foreign To Local')
GO

CREATE TABLE [dbo].[tblCrCSourceType](
	[id] [tinyint] NOT NULL,
	[Name] [nvarchar](20) NOT NULL,
	[Description] [nvarchar](20) NULL,
 CONSTRAINT [PK_tblCrCSourceType] PRIMARY KEY CLUSTERED ([id] ASC)
) ON [PRIMARY]
GO
INSERT INTO [dbo].[tblCrCSourceType] ([id], [Name], [Description]) VALUES (0, N'Local Cube', N'Local Cube')
INSERT INTO [dbo].[tblCrCSourceType] ([id], [Name], [Description]) VALUES (1, N'TAB-File', N'TAB-File')
GO

CREATE TABLE [dbo].[tblCrcDateFormat](
	[Format_Id] [tinyint] NOT NULL,
	[FormatName] [nvarchar](50) NULL
) ON [PRIMARY]
GO

-- ===== Operations: 011's scheduler (021's tables as it creates them) =====

CREATE TABLE [dbo].[tblOperationsMain](
	[RunID] [smallint] NOT NULL,
	[GlobalName] [nvarchar](50) NOT NULL,
	[StartDateTime] [datetime] NULL,
	[RepeatType] [nchar](2) NULL,
	[RepeatTypeUnits] [smallint] NULL,
	[RepeatTimes] [smallint] NULL,
	[AllowParallel] [bit] NULL,
 CONSTRAINT [PK_tblOperationsMain] PRIMARY KEY CLUSTERED ([RunID] ASC, [GlobalName] ASC)
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[tblOperationDetails](
	[RunID] [smallint] NOT NULL,
	[GlobalName] [nvarchar](50) NOT NULL,
	[OperationOrder] [smallint] NOT NULL,
	[OperationType] [tinyint] NOT NULL,
	[OperationName] [nvarchar](250) NOT NULL,
	[OperationDetail1] [nvarchar](250) NULL,
	[OperationDetail2] [nvarchar](250) NULL,
	[OperationDetail3] [nvarchar](250) NULL,
 CONSTRAINT [PK_tblOperationDetails] PRIMARY KEY CLUSTERED ([RunID] ASC, [GlobalName] ASC, [OperationOrder] ASC, [OperationType] ASC, [OperationName] ASC)
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[tblDeleteData](
	[Name] [nvarchar](50) NOT NULL,
 CONSTRAINT [PK_tblDeleteData] PRIMARY KEY CLUSTERED ([Name] ASC)
) ON [PRIMARY]
GO

-- The conditions of a delete set (007's DeleteSetts).
CREATE TABLE [dbo].[tblDeleteDataDetails](
	[ID] [int] IDENTITY(1,1) NOT NULL,
	[Name] [nvarchar](50) NOT NULL,
	[TblName] [nvarchar](50) NULL,
	[ColumName] [nvarchar](50) NULL,
	[tblNameDestination] [nvarchar](50) NULL,
	[ColumNameDestination] [nvarchar](50) NULL,
	[TypeData] [int] NULL,
	[ID_Data1] [nvarchar](255) NULL,
	[Prefix1] [nvarchar](10) NULL,
	[ID_Data2] [nvarchar](255) NULL,
	[Prefix2] [nvarchar](10) NULL,
 CONSTRAINT [PK_tblDeleteDataDetails] PRIMARY KEY CLUSTERED ([ID] ASC)
) ON [PRIMARY]
GO

-- 004's workbook refresh sets (its RefreshSQL and TrustedRefresh columns are added by 004).
CREATE TABLE [dbo].[tblRefreshXlWSheetDetails](
	[Name] [nvarchar](50) NOT NULL,
	[XlFile] [nvarchar](255) NOT NULL,
	[WSheet] [nvarchar](50) NOT NULL,
	[RefreshFunction] [bit] NOT NULL,
	[RefreshAllPivot] [bit] NOT NULL,
	[RefreshLiks] [bit] NOT NULL
) ON [PRIMARY]
GO

-- 024's zip sets.
CREATE TABLE [dbo].[tblZipXlsHeader](
	[SetName] [nvarchar](50) NOT NULL,
 CONSTRAINT [PK_tblZipXlsHeader] PRIMARY KEY CLUSTERED ([SetName] ASC)
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[tblZipXlsDetails](
	[SetName] [nvarchar](50) NOT NULL,
	[FileName] [nvarchar](250) NOT NULL,
	[Slicers] [bit] NULL,
	[SlicersCash] [bit] NULL,
	[Model] [bit] NULL,
 CONSTRAINT [PK_tblZipXlsDetails] PRIMARY KEY CLUSTERED ([SetName] ASC, [FileName] ASC)
) ON [PRIMARY]
GO

-- 024's PDF sets and 028's TIK reports.
CREATE TABLE [dbo].[tblConvertToPDFHeader](
	[SetName] [nvarchar](20) NOT NULL,
 CONSTRAINT [PK_tblConvertToPDFHeader] PRIMARY KEY CLUSTERED ([SetName] ASC)
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[tblConvertToPDFDetails](
	[SetName] [nvarchar](20) NOT NULL,
	[FileName] [nvarchar](244) NOT NULL,
	[RangeAll] [bit] NOT NULL,
	[PageRange] [nvarchar](244) NULL,
	[PublishWhat] [smallint] NOT NULL,
	[DocumentProperties] [bit] NOT NULL,
	[PDFacompliant] [bit] NOT NULL,
	[Optimizefor] [smallint] NOT NULL,
	[DocumentStruct] [bit] NOT NULL,
	[ID] [numeric](18, 0) IDENTITY(1,1) NOT NULL,
 CONSTRAINT [PK_tblConvertToPDFDetails] PRIMARY KEY CLUSTERED ([SetName] ASC, [ID] ASC)
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[tbltikReports](
	[WorkSheet] [nvarchar](244) NULL,
	[ID] [numeric](18, 0) IDENTITY(1,1) NOT NULL,
 CONSTRAINT [PK_tbltikReports] PRIMARY KEY CLUSTERED ([ID] ASC)
) ON [PRIMARY]
GO

-- ===== Script history: 007's AutoScript (name, time run, file date, in this order) =====

CREATE TABLE [dbo].[tblScriptHistory1](
	[ScriptName] [nvarchar](255) NOT NULL,
	[Date] [datetime] NULL,
	[DateFile] [datetime] NULL
) ON [PRIMARY]
GO

-- ===== Views =====

-- 009's index editor: the accounts with their ActX name.
CREATE VIEW [dbo].[VwAccounts] AS
SELECT tblIDXActX.ActXName, tblIDXAccounts.ID_AccX, tblIDXAccounts.Firma, tblIDXAccounts.AccCode, tblIDXAccounts.AccName,
	tblIDXAccounts.SumCode3, tblIDXAccounts.PL, tblIDXAccounts.Status, tblIDXAccounts.ID_ActX, tblIDXAccounts.ObsName,
	tblIDXAccounts.CCname
FROM tblIDXAccounts LEFT OUTER JOIN tblIDXActX ON tblIDXAccounts.ID_ActX = tblIDXActX.ID_ActX
GO

CREATE VIEW [dbo].[DistinctAccounts] AS
SELECT DISTINCT ID_AccX, Firma, AccCode, AccName, SumCode3, PL FROM tblIDXAccounts
GO

-- The accounts under their summary groups, whose codes and names 013's cube editor offers as filter members
-- (its frmIndexes: SumCode1/SumName1 to SumCode3/SumName3, AccCode, PL, for one ID_AccX).
CREATE VIEW [dbo].[VWSumGroup] AS
SELECT tblIDXAccounts.ID_AccX, tblIDXSumGroup1.SumCode1, tblIDXSumGroup1.SumName1, tblIDXSumGroup2.SumCode2,
	tblIDXSumGroup2.SumName2, tblIDXSumGroup3.SumCode3, tblIDXSumGroup3.SumName3, tblIDXAccounts.AccCode, tblIDXAccounts.PL
FROM tblIDXAccounts
	LEFT OUTER JOIN tblIDXSumGroup3 ON tblIDXAccounts.ID_AccX = tblIDXSumGroup3.ID_AccX AND tblIDXAccounts.SumCode3 = tblIDXSumGroup3.SumCode3
	LEFT OUTER JOIN tblIDXSumGroup2 ON tblIDXSumGroup3.ID_AccX = tblIDXSumGroup2.ID_AccX AND tblIDXSumGroup3.SumCode2 = tblIDXSumGroup2.SumCode2
	LEFT OUTER JOIN tblIDXSumGroup1 ON tblIDXSumGroup3.ID_AccX = tblIDXSumGroup1.ID_AccX AND tblIDXSumGroup3.SumCode1 = tblIDXSumGroup1.SumCode1
GO

-- The ActX and AccX that the cube sets filter on.
CREATE VIEW [dbo].[ActXInCubeSetts] AS
SELECT Filter_Actx, Dim_Name, SetName, Filter_Obs FROM tblCrCActivities
GO

CREATE VIEW [dbo].[AccXInCubeSetts] AS
SELECT Filter_AccX, Dim_Name, SetName FROM tblCrcAccount
GO

-- The UI fields that data fields use (006's and 009's DaDistinctUIFIelds / UI_DataFields).
CREATE VIEW [dbo].[UiFieldsDataFields] AS
SELECT DISTINCT tblDI_UIFields.ID_AccX, tblDI_UIFields.ID_ActX, tblDI_UIFields.ID_Acredit, tblDI_UIFields.ID_Date,
	tblDI_UIFields.ID_Group, tblDI_UIFields.ID_NumType, tblDI_UIFields.ID_Cur, tblDI_UIFields.ObsName,
	tblDI_UIFields.ID_UI_Fields, tblDI_UIFields.RateDate
FROM tblDI_UIFields INNER JOIN tblDI_DataFields ON tblDI_UIFields.ID_UI_Fields = tblDI_DataFields.ID_UI_Fields
GO

-- 008's list of function names.
CREATE VIEW [dbo].[VWtblDI_Functions] AS
SELECT DISTINCT FunctionUserName FROM tblDI_Functions
GO

-- The currencies that have rates of each kind (013's measures).
CREATE VIEW [dbo].[vwAcredit_Rate] AS
SELECT DISTINCT tblNumRates.ID_Cur, tblNumCurNames.CurName, tblNumRates.ID_Acredit
FROM tblNumRates INNER JOIN tblNumCurNames ON tblNumRates.ID_Cur = tblNumCurNames.ID_Cur
GO

-- The attribute values that 013's and 007's filters offer (the columns of tblDataAttributes).
CREATE VIEW [dbo].[VWOpenBalance] AS
SELECT DISTINCT OpenBalance FROM tblDataAttributes
GO

CREATE VIEW [dbo].[VWExtra] AS
SELECT DISTINCT Extra FROM tblDataAttributes
GO

CREATE VIEW [dbo].[vwGenAtt] AS
SELECT DISTINCT GenAtt FROM tblDataAttributes
GO

-- 011's list of refresh sets, as 004 lists them.
CREATE VIEW [dbo].[VwRefreshxlsNameList] AS
SELECT DISTINCT Name FROM tblRefreshXlWSheetDetails
GO
