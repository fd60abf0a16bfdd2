' Holds the fields and events for a user control built on a gradient-drawing base control: data
' views, integer IDs, a date, naming strings and six events that a host can handle.
Partial Public Class teldenoWizzard5
    Inherits IXRERIA.UI.UserControls.UserControlGradient


    ''' <summary>
    ''' At class level, Dim makes a field Private, so only this class's own code can reach these
    ''' views.
    ''' </summary>
    Dim DvUIFields As DataView
    Private p_ID_Actx As Integer
    Private p_ID_Accx As Integer
    Private p_ID_Date As Integer
    Private p_ID_Acredit As Integer
    Private p_ID_GroupName As Integer
    ''' <summary>
    ''' Unlike the other IDs, this one is a DateTime, and it starts at DateTime.MinValue rather than
    ''' 0.
    ''' </summary>
    Private p_ID_DateRate As DateTime

    Private p_GlobalName As String
    Private p_GlobalDelimiter As String

    Private p_SourceName As String
    Private p_DataLinkName As String

    ''' <summary>
    ''' Public fields like this one can be read or replaced by any outside code.
    ''' </summary>
    Public DvDataFields As DataView


    Dim ActiveItem As String
    Dim DvAccX As DataView
    Dim DvActX As DataView
    Dim DvNumAcredit As DataView
    Dim DvDateType As DataView
    Dim DvGroupName As DataView
    Dim DvNumType As DataView

    Public DvFunctions As DataView
    Public DvViewFunctions As DataView

    Public DataFieldName As String
    Public iUIType As Integer
    ''' <summary>
    ''' A handler must match the signature of the event's delegate type.
    ''' </summary>
    Public Event evShowFields As evShowFieldsEventHandler
    Public Event btnEnable As btnEnableEventHandler
    Public Event evAddFunction As evAddFunctionEventHandler
    Public Event evAddField As evAddFieldEventHandler
    Public Event evCopySaveSettings As evCopySaveSettingsEventHandler
    Public Event evSaveSettings As evSaveSettingsEventHandler
    Public IndexMode As Integer

    Dim rFields As DataRowView
    Private p_SelectUI As String

    'Required by the Component Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods attach to these components' events through Handles clauses.
    ''' </summary>
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents SqlConnection1 As System.Data.SqlClient.SqlConnection

End Class
