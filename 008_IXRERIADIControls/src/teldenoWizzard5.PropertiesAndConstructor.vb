' Hosts a gradient-styled user control that exposes a few string settings and two DataViews, and
' localizes its captions when built. Most properties just pass values to and from private backing
' fields. DataFields and DataUIFields hand out the control's own DataView objects rather than
' copies. The constructor must call InitializeComponent before anything else touches a control,
' because every label, node, connection and edit bar it then configures is created there. Captions
' are looked up through ModLang.TXT, and the SQL connection string comes from the registration
' settings at normal timeout.
Option Strict Off
Option Explicit On

Partial Class teldenoWizzard5
    Inherits IXRERIA.UI.UserControls.UserControlGradient

    ''' <summary>
    ''' Shows or hides Label3 and TextBoxLenght together, so the two always share one visibility;
    ''' there is no getter, so the current state can only be read from the controls' Visible values.
    ''' </summary>
    Public WriteOnly Property ISEqualspace() As Boolean
        Set(ByVal value As Boolean)
            Label3.Visible = value
            TextBoxLenght.Visible = value
        End Set
    End Property

    ''' <summary>
    ''' Stores and returns the value unchanged, with no validation; Nothing or any other string is
    ''' kept exactly as given.
    ''' </summary>
    Public Property GlobalDelimiter() As String
        Get
            Return p_GlobalDelimiter
        End Get
        Set(ByVal value As String)
            p_GlobalDelimiter = value
        End Set
    End Property

    ''' <summary>
    ''' The value is kept in p_SelectUI but cannot be read back through this property.
    ''' </summary>
    Public WriteOnly Property SelectUI() As String
        Set(ByVal value As String)
            p_SelectUI = value
        End Set
    End Property

    Public Property GlobalName() As String
        Get
            Return p_GlobalName
        End Get
        Set(ByVal value As String)
            p_GlobalName = value
        End Set
    End Property

    Public Property SourceName() As String
        Get
            Return p_SourceName
        End Get
        Set(ByVal value As String)
            p_SourceName = value
        End Set
    End Property

    Public Property DataLinkName() As String
        Get
            Return p_DataLinkName
        End Get
        Set(ByVal value As String)
            p_DataLinkName = value
        End Set
    End Property

    ''' <summary>
    ''' Returns and replaces the DvDataFields reference itself, so a caller that changes the
    ''' returned view's RowFilter or Sort changes the view this control holds.
    ''' </summary>
    Public Property DataFields() As System.Data.DataView
        Get
            Return DvDataFields
        End Get
        Set(ByVal value As System.Data.DataView)
            DvDataFields = value
        End Set
    End Property

    ''' <summary>
    ''' Shares DvUIFields by reference in the same way as DataFields, so setting it swaps the whole
    ''' view rather than copying its rows.
    ''' </summary>
    Public Property DataUIFields() As System.Data.DataView
        Get
            Return DvUIFields
        End Get
        Set(ByVal value As System.Data.DataView)
            DvUIFields = value
        End Set
    End Property

    Public Sub New()
        MyBase.New()
        ' The licenser key is assigned before InitializeComponent runs, so any Xceed SmartUI
        ' components built there are created after the key is set.
        Xceed.SmartUI.Licenser.LicenseKey = "XXXXX-XXXXX-XXXXX-XXXX"
        InitializeComponent()
        ' Each caption is looked up with the control's Tag, converted by CStr, as the language
        ' key; this has to follow InitializeComponent because the labels and their Tag values only
        ' exist after it.
        Label1.Text = IXRERIA.LANG.Language.ModLang.TXT(CStr(Label1.Tag), Nothing)
        Label2.Text = IXRERIA.LANG.Language.ModLang.TXT(CStr(Label2.Tag), Nothing)
        Label3.Text = IXRERIA.LANG.Language.ModLang.TXT(CStr(Label3.Tag), Nothing)
        Label4.Text = IXRERIA.LANG.Language.ModLang.TXT(CStr(Label4.Tag), Nothing)
        Label5.Text = IXRERIA.LANG.Language.ModLang.TXT(CStr(Label5.Tag), Nothing)
        ' Label6 to Label8 use their current Text, not their Tag, as the lookup key, so their
        ' designer text is itself the key; calling this again would look up text that has already
        ' been translated.
        Label6.Text = IXRERIA.LANG.Language.ModLang.TXT(Label6.Text, Nothing)
        Label7.Text = IXRERIA.LANG.Language.ModLang.TXT(Label7.Text, Nothing)
        Label8.Text = IXRERIA.LANG.Language.ModLang.TXT(Label8.Text, Nothing)
        ' The Nd controls follow the Tag-as-key pattern, so adding a new node means setting its
        ' Tag in the designer and adding a matching line here.
        NdAcc.Text = IXRERIA.LANG.Language.ModLang.TXT(CStr(NdAcc.Tag), Nothing)
        NdAccAtt.Text = IXRERIA.LANG.Language.ModLang.TXT(CStr(NdAccAtt.Tag), Nothing)
        NdAccCode.Text = IXRERIA.LANG.Language.ModLang.TXT(CStr(NdAccCode.Tag), Nothing)
        NdAccName.Text = IXRERIA.LANG.Language.ModLang.TXT(CStr(NdAccName.Tag), Nothing)
        NdAct.Text = IXRERIA.LANG.Language.ModLang.TXT(CStr(NdAct.Tag), Nothing)
        NdActAtt.Text = IXRERIA.LANG.Language.ModLang.TXT(CStr(NdActAtt.Tag), Nothing)
        NdActCode.Text = IXRERIA.LANG.Language.ModLang.TXT(CStr(NdActCode.Tag), Nothing)
        NdActName.Text = IXRERIA.LANG.Language.ModLang.TXT(CStr(NdActName.Tag), Nothing)
        NdBalanceName.Text = IXRERIA.LANG.Language.ModLang.TXT(CStr(NdBalanceName.Tag), Nothing)
        NdCCName.Text = IXRERIA.LANG.Language.ModLang.TXT(CStr(NdCCName.Tag), Nothing)
        NdCCNameDef.Text = IXRERIA.LANG.Language.ModLang.TXT(CStr(NdCCNameDef.Tag), Nothing)
        NdCCRank.Text = IXRERIA.LANG.Language.ModLang.TXT(CStr(NdCCRank.Tag), Nothing)
        NdDatalink.Text = IXRERIA.LANG.Language.ModLang.TXT(CStr(NdDatalink.Tag), Nothing)
        NdDates.Text = IXRERIA.LANG.Language.ModLang.TXT(CStr(NdDates.Tag), Nothing)
        NdDay.Text = IXRERIA.LANG.Language.ModLang.TXT(CStr(NdDay.Tag), Nothing)
        NdExtra.Text = IXRERIA.LANG.Language.ModLang.TXT(CStr(NdExtra.Tag), Nothing)
        NdFirma.Text = IXRERIA.LANG.Language.ModLang.TXT(CStr(NdFirma.Tag), Nothing)
        NdGenAtt.Text = IXRERIA.LANG.Language.ModLang.TXT(CStr(NdGenAtt.Tag), Nothing)
        NdGeneral.Text = IXRERIA.LANG.Language.ModLang.TXT(CStr(NdGeneral.Tag), Nothing)
        NdMoney.Text = IXRERIA.LANG.Language.ModLang.TXT(CStr(NdMoney.Tag), Nothing)
        NdMonth.Text = IXRERIA.LANG.Language.ModLang.TXT(CStr(NdMonth.Tag), Nothing)
        NdObs.Text = IXRERIA.LANG.Language.ModLang.TXT(CStr(NdObs.Tag), Nothing)
        NdObsL1.Text = IXRERIA.LANG.Language.ModLang.TXT(CStr(NdObsL1.Tag), Nothing)
        NdObsL2.Text = IXRERIA.LANG.Language.ModLang.TXT(CStr(NdObsL2.Tag), Nothing)
        NdObsL3.Text = IXRERIA.LANG.Language.ModLang.TXT(CStr(NdObsL3.Tag), Nothing)
        NdObsL4.Text = IXRERIA.LANG.Language.ModLang.TXT(CStr(NdObsL4.Tag), Nothing)
        NdObsL5.Text = IXRERIA.LANG.Language.ModLang.TXT(CStr(NdObsL5.Tag), Nothing)
        NdObsL6.Text = IXRERIA.LANG.Language.ModLang.TXT(CStr(NdObsL6.Tag), Nothing)
        NdObsL7.Text = IXRERIA.LANG.Language.ModLang.TXT(CStr(NdObsL7.Tag), Nothing)
        NdObsL8.Text = IXRERIA.LANG.Language.ModLang.TXT(CStr(NdObsL8.Tag), Nothing)
        NdPL.Text = IXRERIA.LANG.Language.ModLang.TXT(CStr(NdPL.Tag), Nothing)
        NdSumCode1.Text = IXRERIA.LANG.Language.ModLang.TXT(CStr(NdSumCode1.Tag), Nothing)
        NdSumCode2.Text = IXRERIA.LANG.Language.ModLang.TXT(CStr(NdSumCode2.Tag), Nothing)
        NdSumCode3.Text = IXRERIA.LANG.Language.ModLang.TXT(CStr(NdSumCode3.Tag), Nothing)
        NdSumGroup.Text = IXRERIA.LANG.Language.ModLang.TXT(CStr(NdSumGroup.Tag), Nothing)
        NdSumName1.Text = IXRERIA.LANG.Language.ModLang.TXT(CStr(NdSumName1.Tag), Nothing)
        NdSumName2.Text = IXRERIA.LANG.Language.ModLang.TXT(CStr(NdSumName2.Tag), Nothing)
        NdSumName3.Text = IXRERIA.LANG.Language.ModLang.TXT(CStr(NdSumName3.Tag), Nothing)
        NdUnitName3.Text = IXRERIA.LANG.Language.ModLang.TXT(CStr(NdUnitName3.Tag), Nothing)
        NdValue.Text = IXRERIA.LANG.Language.ModLang.TXT(CStr(NdValue.Tag), Nothing)
        NdYear.Text = IXRERIA.LANG.Language.ModLang.TXT(CStr(NdYear.Tag), Nothing)
        ' Label9 and ChkMandatory come after the Nd list but use the same Tag-based lookup.
        Label9.Text = IXRERIA.LANG.Language.ModLang.TXT(CStr(Label9.Tag), Nothing)
        ChkMandatory.Text = IXRERIA.LANG.Language.ModLang.TXT(CStr(ChkMandatory.Tag), Nothing)
        ' The connection string is read from the registration settings with the Normal timeout and
        ' replaces whatever InitializeComponent put on SqlConnection1.
        SqlConnection1.ConnectionString = IXRERIA.Melvotix.Registration.SqlConstr(IXRERIA.Melvotix.Registration.TimeOut.Normal)
        ' Set after InitializeComponent, so this value overrides any TopButtons value the designer
        ' assigned.
        TeldenoEditBar1.TopButtons = 3
    End Sub

    'UserControl overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Child components are released only on an explicit Dispose (disposing True), not during
        ' finalization; the base Dispose is still called in both cases.
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    ''' <summary>
    ''' Adapters and commands are declared WithEvents so handlers elsewhere in the class can attach
    ''' with Handles clauses; each stays Nothing until something assigns it.
    ''' </summary>
    Private WithEvents DaDataFields As System.Data.SqlClient.SqlDataAdapter
    Private WithEvents SqlDeleteCommand4 As System.Data.SqlClient.SqlCommand
    Private WithEvents SqlInsertCommand4 As System.Data.SqlClient.SqlCommand
    Private WithEvents SqlSelectCommand4 As System.Data.SqlClient.SqlCommand
    Private WithEvents SqlUpdateCommand4 As System.Data.SqlClient.SqlCommand
    Private WithEvents DaUIFields As System.Data.SqlClient.SqlDataAdapter
    Private WithEvents SqlSelectCommand1 As System.Data.SqlClient.SqlCommand
    Private WithEvents SqlInsertCommand1 As System.Data.SqlClient.SqlCommand
    Private WithEvents SqlUpdateCommand1 As System.Data.SqlClient.SqlCommand
    Private WithEvents SqlDeleteCommand1 As System.Data.SqlClient.SqlCommand
    Private WithEvents SqlSelectCommand2 As System.Data.SqlClient.SqlCommand
    Private WithEvents SqlInsertCommand2 As System.Data.SqlClient.SqlCommand
    Private WithEvents SqlUpdateCommand2 As System.Data.SqlClient.SqlCommand
    Private WithEvents SqlDeleteCommand2 As System.Data.SqlClient.SqlCommand
    Private WithEvents DaDIAccX As System.Data.SqlClient.SqlDataAdapter
    Private WithEvents DaDIActX As System.Data.SqlClient.SqlDataAdapter
    Private WithEvents DaDateTypes As System.Data.SqlClient.SqlDataAdapter
    Private WithEvents SqlSelectCommand5 As System.Data.SqlClient.SqlCommand

End Class
