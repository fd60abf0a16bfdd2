' Declares the state of a Windows Forms dialog that talks to SQL Server through ADO.NET. It holds
' fixed captions for categories of cube elements, integer width constants, DataView and
' BindingManagerBase fields, and designer-style SqlDataAdapter and SqlCommand members grouped in
' select, insert, update and delete sets. None of the fields has an initializer, so every object
' field and array is Nothing and every Boolean is False until assigned. The only callable member
' is a native binding to the Win32 GetFocus function.
Imports Xceed.SmartUI.Controls.TreeView
Imports Xceed.SmartUI.Controls.ExplorerTaskPane
Imports IXRERIA.UI
Imports System.Data.SqlClient
Imports IXRERIA.DefineCube
Imports IXRERIA.ConClass
Imports IXRERIA.LANG
Imports IXRERIA.DI
Imports System.ComponentModel
Imports System.Runtime.InteropServices
Imports IXRERIA.LOGS

Partial Public Class frmSelect
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Starts as False, so any test of it before assignment takes the False branch.
    ''' </summary>
    Private RunMode As Boolean
    ''' <summary>
    ''' An untyped ArrayList stores Object, so each item read back needs a cast to its real type,
    ''' and a wrong type fails only at run time.
    ''' </summary>
    Private ArrType As ArrayList
    Private DimensionType As String
    ''' <summary>
    ''' Category captions kept as literal English text; being Const, each value is copied into every
    ''' place it is used, so changing one changes every comparison or display that relies on it at
    ''' the next build.
    ''' </summary>
    Private Const dDate As String = "Dates"
    Private Const dDestination As String = "Destination"
    Private Const dAcc As String = "General Ledger Dimensions"
    Private Const dAct As String = "Dimensions"
    Private Const dDims As String = "Technical Dimensions"
    Private Const dBalance As String = "General Ledger Balances"
    Private Const dMeas As String = "Measures"
    Private Const dCalcMeas As String = "Calculate Measures"
    ''' <summary>
    ''' Defaults to False like RunMode; the two are separate flags with no shared state.
    ''' </summary>
    Private bOnlyTik As Boolean
    ''' <summary>
    ''' Each DataView is a filtered and sorted window over a DataTable rather than a copy of it, so
    ''' rows edited through a view change the underlying table; all of them stay Nothing until
    ''' assigned.
    ''' </summary>
    Private dvFormat As DataView
    Private dvActivites As DataView
    Private dvActivitiFields As DataView
    Private dvAccounts As DataView
    Private dvAccountsData As DataView
    Private dvAccountsFields As DataView
    Private dvGenAtt As DataView
    Private dvOpenBalance As DataView
    Private dvCalcMeasures As DataView
    Private dvACCX As DataView
    ''' <summary>
    ''' Unlike the captions above, this constant's value equals its own name, so it reads as an
    ''' identifier rather than display text.
    ''' </summary>
    Private Const TblAccountCaption As String = "TblAccountCaption"
    Private dvObsName As DataView
    Private dvObs As DataView
    Private dvActList As DataView
    Private dvAccList As DataView
    Private dvSumGroup As DataView
    Private dvDateFormat As DataView
    Private dvExtra As DataView
    Private dvFirma As DataView
    Private dvGeneralFilter As DataView
    Private dvGlobalSettings As DataView
    Private dvMergeTypeFull As DataView
    Private dvMergeTypeRAnk As DataView
    Private sName As String
    ''' <summary>
    ''' Integer widths fixed at compile time; several share a value (SetLen, DimensionLen and
    ''' CalcMeasLen are 1, MeasLen and DestinationLen are 14), but they are independent names, so
    ''' changing one never changes another.
    ''' </summary>
    Private Const SetLen As Integer = 1
    Private Const DimensionLen As Integer = 1
    Private Const DateTypeLen As Integer = 5
    Private Const DateLen As Integer = 6
    Private Const ActLen As Integer = 9
    Private Const ActFieldsLen As Integer = 6
    Private Const AccLen As Integer = 6
    Private Const AccFieldsLen As Integer = 6
    Private Const MeasLen As Integer = 14
    Private Const CalcMeasLen As Integer = 1
    Private Const BalanceLen As Integer = 4
    Private Const GeneralDimensionLen As Integer = 6
    ''' <summary>
    ''' Declared among the width constants but without the Len suffix; it is still a plain Integer
    ''' constant.
    ''' </summary>
    Private Const GeneralFilter As Integer = 2
    Private Const DestinationLen As Integer = 14
    ''' <summary>
    ''' Holds a frmShowFilter form instance; it is Nothing until created, so any use must come after
    ''' construction.
    ''' </summary>
    Private frmFilter As frmShowFilter
    ''' <summary>
    ''' Declared without a size, so the array is Nothing until it is given one, and reading Length
    ''' before that raises NullReferenceException.
    ''' </summary>
    Private ArrLevelActData As String()
    ''' <summary>
    ''' A BindingManagerBase tracks one current position for every control bound to the same data
    ''' source, so setting Position on it moves all those controls together; each field here is
    ''' Nothing until obtained from a BindingContext.
    ''' </summary>
    Private bmbACCX As BindingManagerBase
    Private bmbACT As BindingManagerBase
    Private bmbACC As BindingManagerBase
    Private bmbDest As BindingManagerBase
    Private bmbDate As BindingManagerBase
    Private bmbMeasure As BindingManagerBase
    ''' <summary>
    ''' Both StructMerge arrays are unsized and need ReDim or an assignment before any element is
    ''' read or written.
    ''' </summary>
    Private ArrCaptionAcc() As StructMerge
    Private ArrCaptionAct() As StructMerge
    ''' <summary>
    ''' Declared apart from the numbered SQL groups below but of the same type; WithEvents lets its
    ''' events be handled with Handles clauses.
    ''' </summary>
    Friend WithEvents SqlInsertCommand As System.Data.SqlClient.SqlCommand
    ''' <summary>
    ''' The only Protected field, so unlike the rest it is reachable from derived forms; it starts
    ''' as Nothing.
    ''' </summary>
    Protected ArrDateStruc() As StructDateFormat

    ''' <summary>
    ''' Designer pattern container; components added to it are disposed together with the form when
    ''' the container is disposed.
    ''' </summary>
    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' The connection the SqlCommand members use is set per command, so declaring it here does not
    ''' by itself bind any command to it.
    ''' </summary>
    Friend WithEvents SqlConnection1 As System.Data.SqlClient.SqlConnection
    Friend WithEvents SqlSelectCommand1 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlInsertCommand1 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlUpdateCommand1 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlDeleteCommand1 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlSelectCommand2 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlInsertCommand2 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlUpdateCommand2 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlDeleteCommand2 As System.Data.SqlClient.SqlCommand
    ''' <summary>
    ''' A SqlDataAdapter fills tables with its SelectCommand and, on Update, sends changed rows
    ''' through its InsertCommand, UpdateCommand and DeleteCommand; the numbered SqlCommand fields
    ''' are those command slots.
    ''' </summary>
    Friend WithEvents DaCrcCreateCube As System.Data.SqlClient.SqlDataAdapter
    Friend WithEvents DaCrcDimensions As System.Data.SqlClient.SqlDataAdapter
    Friend WithEvents DaCrcMergeType As System.Data.SqlClient.SqlDataAdapter
    Friend WithEvents SqlSelectCommand5 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlInsertCommand5 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlUpdateCommand5 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlDeleteCommand5 As System.Data.SqlClient.SqlCommand
    Friend WithEvents DaCrcStrongName As System.Data.SqlClient.SqlDataAdapter
    Friend WithEvents SqlSelectCommand6 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlInsertCommand6 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlUpdateCommand6 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlDeleteCommand6 As System.Data.SqlClient.SqlCommand
    Friend WithEvents DaActX As System.Data.SqlClient.SqlDataAdapter
    Friend WithEvents SqlSelectCommand7 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlInsertCommand7 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlUpdateCommand7 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlDeleteCommand7 As System.Data.SqlClient.SqlCommand
    Friend WithEvents DaObs As System.Data.SqlClient.SqlDataAdapter
    Friend WithEvents DaObsName As System.Data.SqlClient.SqlDataAdapter
    Friend WithEvents SqlSelectCommand9 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlInsertCommand9 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlUpdateCommand9 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlDeleteCommand9 As System.Data.SqlClient.SqlCommand
    Friend WithEvents DaCrcTypeMeasures As System.Data.SqlClient.SqlDataAdapter
    Friend WithEvents SqlSelectCommand10 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlInsertCommand10 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlUpdateCommand10 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlDeleteCommand10 As System.Data.SqlClient.SqlCommand
    Friend WithEvents DaCrcSourceType As System.Data.SqlClient.SqlDataAdapter
    Friend WithEvents SqlSelectCommand11 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlInsertCommand11 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlUpdateCommand11 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlDeleteCommand11 As System.Data.SqlClient.SqlCommand
    Friend WithEvents DaCrcConvertion As System.Data.SqlClient.SqlDataAdapter
    Friend WithEvents SqlSelectCommand12 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlInsertCommand12 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlUpdateCommand12 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlDeleteCommand12 As System.Data.SqlClient.SqlCommand
    Friend WithEvents DaSourceType As System.Data.SqlClient.SqlDataAdapter
    Friend WithEvents SqlSelectCommand13 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlInsertCommand13 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlUpdateCommand13 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlDeleteCommand13 As System.Data.SqlClient.SqlCommand
    Friend WithEvents DaCrcCubeType As System.Data.SqlClient.SqlDataAdapter
    Friend WithEvents SqlSelectCommand14 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlInsertCommand14 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlUpdateCommand14 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlDeleteCommand14 As System.Data.SqlClient.SqlCommand
    Friend WithEvents DaCrCOrderBy As System.Data.SqlClient.SqlDataAdapter
    Friend WithEvents SqlSelectCommand16 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlInsertCommand16 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlUpdateCommand16 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlDeleteCommand16 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlSelectCommand20 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlInsertCommand20 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlUpdateCommand20 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlDeleteCommand20 As System.Data.SqlClient.SqlCommand
    Friend WithEvents AccXAdapter As System.Data.SqlClient.SqlDataAdapter
    Friend WithEvents SqlSelectCommand21 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlInsertCommand21 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlUpdateCommand21 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlDeleteCommand21 As System.Data.SqlClient.SqlCommand
    Friend WithEvents DaCrCDateType As System.Data.SqlClient.SqlDataAdapter
    Friend WithEvents DaDateType As System.Data.SqlClient.SqlDataAdapter
    Friend WithEvents SqlSelectCommand24 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlInsertCommand24 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlUpdateCommand24 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlDeleteCommand24 As System.Data.SqlClient.SqlCommand
    Friend WithEvents DaCrcBalance As System.Data.SqlClient.SqlDataAdapter
    ''' <summary>
    ''' From here the number suffixes drift apart, for example SqlSelectCommand27 with
    ''' SqlUpdateCommand26, so a command's adapter is set by assignment, not by matching numbers.
    ''' </summary>
    Friend WithEvents SqlSelectCommand27 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlInsertCommand27 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlUpdateCommand26 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlDeleteCommand26 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlSelectCommand28 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlInsertCommand28 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlUpdateCommand27 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlDeleteCommand27 As System.Data.SqlClient.SqlCommand
    Friend WithEvents DaCrCGEneralDimensions As System.Data.SqlClient.SqlDataAdapter
    ''' <summary>
    ''' Written with the shorter SqlClient prefix, which resolves through the System.Data.SqlClient
    ''' import at the top; the types are the same as above.
    ''' </summary>
    Friend WithEvents DaCrCActivityFields As SqlClient.SqlDataAdapter
    Friend WithEvents DaCrCDateFields As SqlClient.SqlDataAdapter
    Friend WithEvents SqlSelectCommand3 As SqlClient.SqlCommand
    Friend WithEvents SqlInsertCommand3 As SqlClient.SqlCommand
    Friend WithEvents SqlUpdateCommand3 As SqlClient.SqlCommand
    Friend WithEvents SqlDeleteCommand3 As SqlClient.SqlCommand
    Friend WithEvents SqlSelectCommand4 As SqlClient.SqlCommand
    Friend WithEvents SqlInsertCommand4 As SqlClient.SqlCommand
    Friend WithEvents SqlUpdateCommand4 As SqlClient.SqlCommand
    Friend WithEvents SqlDeleteCommand4 As SqlClient.SqlCommand
    Friend WithEvents DaCrCActivities As SqlClient.SqlDataAdapter
    Friend WithEvents DatblIDXOBS As SqlClient.SqlDataAdapter
    Friend WithEvents DaCrcAccount As SqlClient.SqlDataAdapter
    Friend WithEvents DaCrcAccountFields As SqlClient.SqlDataAdapter
    Friend WithEvents SqlSelectCommand18 As SqlClient.SqlCommand
    Friend WithEvents SqlInsertCommand18 As SqlClient.SqlCommand
    Friend WithEvents SqlUpdateCommand18 As SqlClient.SqlCommand
    Friend WithEvents SqlDeleteCommand18 As SqlClient.SqlCommand
    Friend WithEvents DaActivity As SqlClient.SqlDataAdapter
    Friend WithEvents DaSumGroup As SqlClient.SqlDataAdapter
    Friend WithEvents SqlSelectCommand33 As SqlClient.SqlCommand
    ''' <summary>
    ''' A SqlDataAdapter field distinct from DaSumGroup, so filling one has no effect on what the
    ''' other reads.
    ''' </summary>
    Friend WithEvents DaTblSoumGroup1 As SqlClient.SqlDataAdapter
    Friend WithEvents SqlSelectCommand30 As SqlClient.SqlCommand
    Friend WithEvents SqlInsertCommand30 As SqlClient.SqlCommand
    Friend WithEvents SqlUpdateCommand29 As SqlClient.SqlCommand
    Friend WithEvents SqlDeleteCommand29 As SqlClient.SqlCommand
    Friend WithEvents DaAccount As SqlClient.SqlDataAdapter
    Friend WithEvents SqlSelectCommand22 As SqlClient.SqlCommand
    Friend WithEvents SqlInsertCommand22 As SqlClient.SqlCommand
    Friend WithEvents SqlUpdateCommand22 As SqlClient.SqlCommand
    Friend WithEvents SqlDeleteCommand22 As SqlClient.SqlCommand
    Friend WithEvents DaCrcDestination As SqlClient.SqlDataAdapter
    Friend WithEvents SqlSelectCommand37 As SqlClient.SqlCommand
    Friend WithEvents SqlInsertCommand37 As SqlClient.SqlCommand
    Friend WithEvents SqlUpdateCommand35 As SqlClient.SqlCommand
    Friend WithEvents SqlDeleteCommand35 As SqlClient.SqlCommand
    Friend WithEvents DaFirma As SqlClient.SqlDataAdapter
    Friend WithEvents DaExtra As SqlClient.SqlDataAdapter
    Friend WithEvents DaGeneralFilter As SqlClient.SqlDataAdapter
    ''' <summary>
    ''' A typed DataSet instance; its tables are what the adapters and DataViews can be pointed at.
    ''' </summary>
    Friend WithEvents DsSettings1 As IXRERIA.DefineCube.DsSettings
    Friend WithEvents SqlSelectCommand38 As SqlClient.SqlCommand
    Friend WithEvents SqlSelectCommand39 As SqlClient.SqlCommand
    Friend WithEvents SqlInsertCommand38 As SqlClient.SqlCommand
    Friend WithEvents SqlUpdateCommand36 As SqlClient.SqlCommand
    Friend WithEvents SqlDeleteCommand36 As SqlClient.SqlCommand
    ''' <summary>
    ''' This group has select, insert and update commands; an adapter with no DeleteCommand throws
    ''' on Update when a deleted row is present.
    ''' </summary>
    Friend WithEvents SqlSelectCommand8 As SqlClient.SqlCommand
    Friend WithEvents SqlInsertCommand8 As SqlClient.SqlCommand
    Friend WithEvents SqlUpdateCommand8 As SqlClient.SqlCommand

    ''' <summary>
    ''' GetFocus returns the handle of the window with keyboard focus on the calling thread's queue,
    ''' or IntPtr.Zero when none has it; SetLastError lets Marshal.GetLastWin32Error read the error
    ''' code afterwards.
    ''' </summary>
    <DllImport("user32.dll", EntryPoint:="GetFocus", SetLastError:=True)>
    Private Shared Function GetFocus() As IntPtr
    End Function
End Class
