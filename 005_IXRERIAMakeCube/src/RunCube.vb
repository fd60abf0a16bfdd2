' Holds the shared state of a partial class that builds a cube for a named set: constants, the
' events it can raise, two constructors, derived view names, and many fields for settings, lists
' and text fragments. The constructors record only the set name and, in one overload, the script
' mode. Every other field starts at its type's default or as a new empty ArrayList or DataSet. The
' view-name properties rebuild their names from the set name on each read, so the names always
' match it.
#Region "Imports"

Imports System.Data.SqlClient

Imports IXRERIA
Imports IXRERIA.MakeTxt
Imports IXRERIA.IDX


Imports CITI.CreateCube
Imports CITI.IndexCalc

Imports CITI.EventLog
Imports CITI.Conn
#End Region

Partial Public Class RunCube

#Region "Constants"

    Private Const iMaxDateLimit As Integer = 2100
    Private Const iMinDateLimit As Integer = 2000
    Private Const NotEndingComma As String = "_#_comma_#_"

#End Region

#Region "Events"
    Public Event WriteToForm As WriteToFormEventHandler
    Public Event Finish As FinishEventHandler
    Public Event NameCube As NameCubeEventHandler
    Public Event Begintime As BegintimeEventHandler
    Public Event ElapsedTime As ElapsedTimeEventHandler


    ''' <summary>
    ''' WithEvents lets handler methods in this class be wired to events raised by whatever
    ''' ExportIDX instance is assigned here; while the field is Nothing, no handlers fire.
    ''' </summary>
    Private WithEvents ExportIndexes As ExportIDX
    Public Event WriteStatus As WriteStatusEventHandler

    Public Event WriteCubeName As WriteCubeNameEventHandler
    Public Event CubeReport As CubeReportEventHandler
#End Region

#Region "New"

    Const KEYSORT As String = ""
    Dim LocalPath As String
    Dim CubeName As String

    Dim ClSetCube As IXRERIA.DefineCube.ClCubeSet

    ''' <summary>
    ''' Read-only and backed by a field set only in the constructors, so the set name cannot change
    ''' after construction.
    ''' </summary>
    Friend ReadOnly Property Setname() As String
        Get
            Return p_SetName
        End Get
    End Property
    Dim p_SetName As String

    Public Sub New(ByVal StrSet As String)
        p_SetName = StrSet
    End Sub

    ''' <summary>
    ''' The one-argument overload leaves bScriptMode at its default of False.
    ''' </summary>
    Public Sub New(ByVal StrSet As String, ByVal ScriptMode As Boolean)
        p_SetName = StrSet
        bScriptMode = ScriptMode
    End Sub

#End Region

#Region "Properties"


    ''' <summary>
    ''' The hyphen swap runs on the whole string, so a set named "Sales-2020" gives "_v_Sales_2020".
    ''' Underscores keep the name usable as an unquoted SQL identifier.
    ''' </summary>
    Friend ReadOnly Property ViewName() As String
        Get
            ViewName = "_v_" & Setname
            ViewName = ViewName.Replace("-", "_")
        End Get
    End Property

    ''' <summary>
    ''' Uses the same prefix and hyphen rule as ViewName plus an "_LK" suffix, so "Sales-2020" gives
    ''' "_v_Sales_2020_LK" and the two names stay paired.
    ''' </summary>
    Friend ReadOnly Property FewerKeysViewName() As String
        Get
            FewerKeysViewName = "_v_" & Setname & "_LK"
            FewerKeysViewName = FewerKeysViewName.Replace("-", "_")
        End Get
    End Property


#End Region

#Region "Variables"

    Dim Balance As New ArrayList

    Dim MoneySet As String
    Dim MoneyRates As String

    Dim AccInActName As String
    Dim AccInActNum As String

    Dim strUser As String
    Dim strPassword As String

    Dim TikAccActStrong As Boolean
    Dim TikAccX As Integer
    Dim TikDefCostCenter As String
    Dim TikDateType As Integer
    Dim TikTopObs As Integer
    Dim TikReport As Boolean
    Dim strReport As String

    Dim ReadFromData As Boolean
    Dim KeepTemporaryTables As Boolean
    Dim KeepTablesOlP As Boolean
    Dim CreateCubeScriptsOnly As Boolean
    Dim CreateTabFile As Boolean

    Dim NotKey As Boolean
    Dim UseGl2Mode As Boolean
    Dim GroupingBy As Boolean
    Dim GroupMore As Boolean
    Dim CompressTab As Boolean
    Dim GroupMonthly As Boolean

    ''' <summary>
    ''' Fields numbered 1 to 4 come in parallel groups of four. A change to one group usually needs
    ''' matching changes to its siblings.
    ''' </summary>
    Dim ObsHeaders1 As New ArrayList
    Dim ObsHeaders2 As New ArrayList
    Dim ObsHeaders3 As New ArrayList
    Dim ObsHeaders4 As New ArrayList

    Dim ObsHeaders As New ArrayList
    Dim xmlPath As String

    Dim Rates1 As New ArrayList
    Dim Rates2 As New ArrayList
    Dim Rates3 As New ArrayList
    Dim Rates4 As New ArrayList

    Dim Measures As New ArrayList
    Dim GroupsIDs1 As New ArrayList
    Dim GroupsIDs2 As New ArrayList
    Dim GroupsIDs3 As New ArrayList
    Dim GroupsIDs4 As New ArrayList

    Dim AccXIdArr As New ArrayList
    Dim ActXIdArr1 As New ArrayList
    Dim ActXIdArr2 As New ArrayList
    Dim ActXIdArr3 As New ArrayList
    Dim ActXIdArr4 As New ArrayList

    Dim GeneralDims As New ArrayList

    Dim AccXSettings As New ArrayList
    Dim AccXFields As New ArrayList
    Dim strActXObsNameFilter As String
    Dim strObsFilter As String

    Dim ActXSettings As New ArrayList
    Dim ActXFields As New ArrayList

    Dim DatesDims As New ArrayList
    Dim DatesFields As New ArrayList
    Dim DateHeaders As New ArrayList

    Dim NumType1Arr As New ArrayList
    Dim NumType2Arr As New ArrayList
    Dim NumType3Arr As New ArrayList
    Dim NumType4Arr As New ArrayList

    Dim FromDate As Date
    Dim ToDate As Date
    Dim CubeType As String
    Dim AllDimsInTIK As Integer

    Dim strCubeStruc As String
    Dim strCalcMembers As String
    Dim strInsertInto As String
    Dim strCalcMeasures As String
    Dim strSelect As String
    Dim strFROM As String
    Dim strWhere As String
    Dim strLastTblJoin As String

    Dim bScriptMode As Boolean

    ''' <summary>
    ''' Byte counters hold only 0 to 255; a larger value overflows and raises an exception under
    ''' VB's default checked arithmetic.
    ''' </summary>
    Dim AccStrongerCnt As Byte
    Dim ActStrongerCnt As Byte

    Const HdrDil As String = " "

    ''' <summary>
    ''' Each instance gets its own empty DataSet, so runs on separate instances share no tables.
    ''' </summary>
    Dim dsRT As New DataSet


#End Region

End Class
