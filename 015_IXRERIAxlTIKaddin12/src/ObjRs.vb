' Wraps one ADO connection and an SQL text for building recordsets. ADOConnect must run first: it
' opens the connection with client-side cursors and stores its final connection string. SQL is
' then set, and GetRs opens an updatable recordset for it. Without a connection GetRs raises an
' error, which its handler reports, returning Nothing.
Imports System.Runtime.InteropServices
Imports VB = Microsoft.VisualBasic

Class objRs
    Dim strSql As String
    Dim strconnect As String
    ''' <summary>
    ''' Nothing until ADOConnect runs; GetRs and Getcon both depend on it.
    ''' </summary>
    Dim adoCn As ADODB.Connection
    Public Function GetRs() As ADODB.Recordset

        On Error GoTo ErrHndl
        If Not adoCn Is Nothing Then
        Else
            Err.Raise(vbObjectError + 98, "GetRs", "No valid Connection")
        End If
        Dim adoRs As New ADODB.Recordset
        With adoRs
            ' With a client-side cursor ADO supplies a static cursor even though a dynamic one is
            ' requested.
            .CursorLocation = ADODB.CursorLocationEnum.adUseClient
            .let_ActiveConnection(adoCn)
            .CursorType = ADODB.CursorTypeEnum.adOpenDynamic
            .LockType = ADODB.LockTypeEnum.adLockOptimistic
1:          .Open(strSql)
        End With
        GetRs = adoRs

        Exit Function
ErrHndl:
        ErrMsg("", "GetRs", "ObjRs", 0, 0)
    End Function
    'Connect string property.
    Public Property ConnectStr() As String

        Get
            'Assign return value to property name
            ConnectStr = strconnect

        End Get
        Set(ByVal Value As String)
            strconnect = Value

        End Set

    End Property

    'SQL property.
    Public Property SQL() As String

        Get
            'Assign return value to property name
            SQL = strSql

        End Get
        Set(ByVal Value As String)
            strSql = Value

        End Set

    End Property

    'ADOConnect method.
    Public Sub ADOConnect(ByRef strconnect As String, Optional ByRef CmdTimeOut As Short = 20)

        adoCn = New ADODB.Connection
        With adoCn
            .ConnectionString = strconnect
            .CursorLocation = ADODB.CursorLocationEnum.adUseClient
            .CommandTimeout = CmdTimeOut
            .Open("")
        End With
        ' Stores the connection string as the provider reports it after opening.
        ConnectStr = adoCn.ConnectionString

    End Sub
    Public Function Getcon() As ADODB.Connection
        Getcon = adoCn
    End Function
    Private Sub Class_Terminate_Renamed()

    End Sub

End Class
