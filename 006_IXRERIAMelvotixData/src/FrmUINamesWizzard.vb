' Declares the state of a wizard form built on a gradient form base. The state covers data views,
' SQL adapters and commands, combo boxes and labels for rates, dates, groups, accreditation and
' observation names, plus string and flag fields. Four read-only properties let a caller read the
' user's choices: the text of the tree view's selected item, the name and index of the item picked
' in CmbUserNameFunc, and the DvFields view. Each property reads its control or field at the
' moment it is called, so the results always reflect the form's current selection.
Imports IXRERIA.ClassLib.Forms
Imports IXRERIA.Melvotix.Lang
Imports IXRERIA.Melvotix.UI
Imports IXRERIA.IDX.Text
Imports IXRERIA.UI.Messages

Partial Public Class FrmUINamesWizzard
    Inherits IXRERIA.UI.Forms.frmGradient

    Dim IsImport As Boolean
    Dim EnabledTeldeno As Boolean
    Dim DvData As DataView
    Dim DvDistinctUI_Fields As DataView
    Dim CollTxt As Collection
    Dim isFuncUserName As Boolean

    Dim rField As DataRowView


    Dim strDel As String
    Dim strDelete As String
    Dim strFunc As String
    Dim StrFilter As String
    Dim StrField As String
    Dim StrTbl As String

    Dim DaData As SqlClient.SqlDataAdapter

    Dim DsSet As IXRERIA.DI_Controls.DataSet1

    ''' <summary>
    ''' Kept apart from the DvUIFields property, which returns DvFields rather than this field.
    ''' </summary>
    Dim p_DvUIFields As DataView


#Region "Data Views"
    ''' <summary>
    ''' Each lookup list gets its own DataView field; of these, only DvFields is handed out, through
    ''' DvUIFields.
    ''' </summary>
    Dim DvAccX As DataView
    Dim DvActX As DataView
    Dim DvNumAcredit As DataView
    Dim DvDateType As DataView
    Dim DvGroupName As DataView
    Dim DvNumType As DataView
    Dim DvFields As DataView
    Dim DvObsName As DataView
    Dim DvRateNum As DataView
    Dim DvNumCurNames As DataView
    Dim DvDataFields As DataView
    Dim drvFields As DataRowView

    Dim UIFields As String
    Dim IndexMode As Boolean
#End Region

#Region " Windows Form Designer generated code "

    Dim iniCmb As Integer

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

#End Region

    ''' <summary>
    ''' Declared WithEvents so that event handlers can be bound to these controls and SQL objects
    ''' with Handles clauses.
    ''' </summary>
    Friend WithEvents ComboBoxID_RateDate As System.Windows.Forms.ComboBox
    Friend WithEvents LabRateDate As System.Windows.Forms.Label
    Friend WithEvents ComboBoxID_DateName As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBoxID_NumType As System.Windows.Forms.ComboBox
    Friend WithEvents LabAcredit As System.Windows.Forms.Label
    Friend WithEvents LabGroup As System.Windows.Forms.Label
    Friend WithEvents ComboBoxID_GroupName As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBoxID_Acredit As System.Windows.Forms.ComboBox
    Friend WithEvents CmbCurNum As System.Windows.Forms.ComboBox
    Friend WithEvents LblCurName As System.Windows.Forms.Label
    Friend WithEvents SqlDeleteCommand4 As System.Data.SqlClient.SqlCommand
    Friend WithEvents CmbObs As System.Windows.Forms.ComboBox
    Friend WithEvents TxtDate As System.Windows.Forms.TextBox
    Friend WithEvents ComboBoxID_ActX As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBoxID_AccX As System.Windows.Forms.ComboBox
    Friend WithEvents LabType As System.Windows.Forms.Label
    Friend WithEvents LabActX As System.Windows.Forms.Label
    Friend WithEvents LabObs As System.Windows.Forms.Label
    Friend WithEvents SqlUpdatedaRatesNum As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlDeletedaRatesNum As System.Data.SqlClient.SqlCommand
    Friend WithEvents daRatesNum As System.Data.SqlClient.SqlDataAdapter
    Friend WithEvents SqlSelectdaRatesNum As System.Data.SqlClient.SqlCommand
    Friend WithEvents DaUIFields As System.Data.SqlClient.SqlDataAdapter
    Friend WithEvents DaNumTypes As System.Data.SqlClient.SqlDataAdapter
    Friend WithEvents DaDateTypes As System.Data.SqlClient.SqlDataAdapter
    Friend WithEvents DaDIActX As System.Data.SqlClient.SqlDataAdapter
    Friend WithEvents DaGroupNames As System.Data.SqlClient.SqlDataAdapter
    Friend WithEvents DaNumAcredit As System.Data.SqlClient.SqlDataAdapter
    Friend WithEvents DaNumCurNames As System.Data.SqlClient.SqlDataAdapter
    Friend WithEvents DaDIAccX As System.Data.SqlClient.SqlDataAdapter
    Friend WithEvents DaDistinctUIFIelds As System.Data.SqlClient.SqlDataAdapter
    Friend WithEvents DaObsName As System.Data.SqlClient.SqlDataAdapter
    Friend WithEvents SqlConnection2 As System.Data.SqlClient.SqlConnection
    Friend WithEvents SqlSelectDaUIFields As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlInsertDaUIFields As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlUpdateDaUIFields As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlDeleteDaUIFields As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlSelectDaDateTypes As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlInsertDaDateTypes As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlUpdateDaDateTypes As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlDeleteDaDateTypes As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlSelectCommand1 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlInsertCommand1 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlUpdateCommand1 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlDeleteCommand1 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlSelectDaGroupNames As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlInsertDaGroupNames As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlUpdateDaGroupNames As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlDeleteDaGroupNames As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlSelectDaNumAcredit As System.Data.SqlClient.SqlCommand

    ''' <summary>
    ''' Returns the Text of whatever item SmartTreeView1 has selected at call time, so the tree must
    ''' hold a selection before this is read.
    ''' </summary>
    Public ReadOnly Property SelectedValue As String
        Get
            Return SmartTreeView1.SelectedItem.Text
        End Get
    End Property

    ''' <summary>
    ''' Converts the item selected in CmbUserNameFunc to a string with CStr. It describes the same
    ''' item whose position SelectedType returns.
    ''' </summary>
    Public ReadOnly Property SelectedTypeName As String
        Get
            Return CStr(CmbUserNameFunc.SelectedItem)
        End Get
    End Property
    ''' <summary>
    ''' Hands out the DvFields view itself rather than a copy, because DataView is a reference type.
    ''' A filter or sort a caller sets through it therefore also changes the form's own view.
    ''' </summary>
    Public ReadOnly Property DvUIFields As DataView
        Get
            Return DvFields
        End Get
    End Property

    ''' <summary>
    ''' Gives the position of the selected item in CmbUserNameFunc's list, counting from 0 for the
    ''' first item. A ComboBox reports -1 when nothing is selected, so a caller can test for -1
    ''' before relying on SelectedTypeName.
    ''' </summary>
    Public ReadOnly Property SelectedType As Integer

        Get
            Return CmbUserNameFunc.SelectedIndex
        End Get

    End Property

End Class
