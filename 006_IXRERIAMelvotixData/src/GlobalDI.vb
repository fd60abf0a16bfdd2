' Holds process-wide state shared by the data import code: two function tables, the startup path,
' the chosen import type and one SQL connection. It also resolves a text encoding from an enum
' value, a code page number or a code page name. Each read of SqlCon closes the shared connection
' and reloads its connection string, so callers get it closed and must open it themselves.
Imports IXRERIA.DataLib
Module GlobalDI
    ''' <summary>
    ''' Bound 12 gives 13 slots, indices 0 through 12.
    ''' </summary>
    Public GlobalFunctions(12) As String
    Public TUFsTbl As DI_TextFunctionsTable
    Public GFsTbl As DI_GlobalFldFunctions

    ''' <summary>
    ''' Declared without a type, so it is Object; the property converts it to String.
    ''' </summary>
    Private m_StartupPath
    Public Property StartupPath() As String
        Get
            Return m_StartupPath
        End Get
        Set(ByVal Value As String)
            m_StartupPath = Value
        End Set
    End Property
    Public ImportType As ImportTypeEnum = ImportTypeEnum.Text
    Public Enum tblIDs
        tblNone = 0
        tblAccX = 1 'תנועות חשבונאיות 
        tblActX = 2 'תנועות פעילות 
        tblDates = 3 'תאריכים
        tblNumeric = 4 'מינוי 
    End Enum

    Public Enum ImportTypeEnum
        Text
        Excel
        Mdb
        Komsel
    End Enum
    Public Enum TextEncoding
        AnsiAscii
        Unicode
        UTF7
        UTF8
    End Enum
    ''' <summary>
    ''' Built with Registration.SqlConstr() when the module is first used.
    ''' </summary>
    Private m_SqlCon As New SqlClient.SqlConnection(Registration.SqlConstr())
    Public Property SqlCon() As SqlClient.SqlConnection
        Get
            ' State 0 is ConnectionState.Closed. Any other state is closed first, because
            ' ConnectionString can only be set on a closed connection.
            If m_SqlCon.State <> 0 Then m_SqlCon.Close()
            m_SqlCon.ConnectionString = Registration.SqlConstr()
            Return m_SqlCon
        End Get
        Set(ByVal Value As SqlClient.SqlConnection)
            m_SqlCon = Value
        End Set
    End Property

    Public Function TxtEncoding(ByVal TextEncoding As TextEncoding) As System.Text.Encoding
        ' Stays Nothing if the value matches no case, and Nothing is returned.
        Dim TextEncoding1 As System.Text.Encoding = Nothing
        Select Case TextEncoding
            Case TextEncoding.AnsiAscii
                TextEncoding1 = System.Text.Encoding.ASCII
            Case TextEncoding.Unicode
                TextEncoding1 = System.Text.Encoding.Unicode
            Case TextEncoding.UTF7
                TextEncoding1 = System.Text.Encoding.UTF7
            Case TextEncoding.UTF8
                TextEncoding1 = System.Text.Encoding.UTF8
        End Select
        Return TextEncoding1
    End Function
    ''' <summary>
    ''' GetEncoding throws if the code page number or name is not known on the system.
    ''' </summary>
    Public Function TxtEncoding(ByVal CodePage As Integer) As System.Text.Encoding
        Return System.Text.Encoding.GetEncoding(CodePage)
    End Function
    Public Function TxtEncoding(ByVal CodePageName As String) As System.Text.Encoding
        Return System.Text.Encoding.GetEncoding(CodePageName)
    End Function

End Module
