' Holds the settings for an ADODB connection to an OLAP data source and lists the catalogs found
' there. Callers fill the Connection properties. OpenConnection then builds a connection string
' from the source, provider and catalog and opens the shared adoCn. GetCubes calls OpenConnection
' itself and reads the catalog schema into a string array. Open failures are kept in OpenError
' rather than thrown, and GetCubes reports them in a message box. Dispose closes both the schema
' recordset and the connection, so the object can no longer serve queries afterwards.
Imports ADODB
Imports IXRERIA.Logs.Msg

<CLSCompliant(False)> Public Class ClDataSettings
    Implements IDisposable

    Dim pNameSet As String
    Public Property NameSet() As String
        Get
            Return pNameSet
        End Get
        Set(ByVal value As String)
            pNameSet = value
        End Set
    End Property
    Dim pDescriptionSet As String
    Public Property DescriptionSet() As String
        Get
            Return pDescriptionSet
        End Get
        Set(ByVal value As String)
        End Set
    End Property

    Const xmlFilename As String = "CubeList.xml"
    ''' <summary>
    ''' Schema recordset filled by GetCubes, kept as a field so that Dispose can close it.
    ''' </summary>
    Dim rsCube As ADODB.Recordset
    ''' <summary>
    ''' Public and created with the object, so code holding these settings can use this same
    ''' connection once OpenConnection has succeeded.
    ''' </summary>
    Public adoCn As New ADODB.Connection
    ''' <summary>
    ''' Default for ConnectionProvider, which is inserted into the connection string as a whole
    ''' key=value segment.
    ''' </summary>
    Const pDefProvider As String = "provider=Msolap"

    ''' <summary>
    ''' Starts with an empty source, catalog and password and the local connection type (2), while
    ''' ConnectionProvider keeps its field default.
    ''' </summary>
    Public Sub New()
        ConnectionCatalog = ""
        ConnectionPassword = ""
        ConnectionSource = ""
        ConnectionsType = ConTpye.eLocal
        DescriptionSet = ""
    End Sub

    Dim pConnectionSource As String
    Public Property ConnectionSource() As String
        Get
            Return pConnectionSource
        End Get
        Set(ByVal value As String)
            pConnectionSource = value
        End Set
    End Property
    Dim pConnectionString As String
    Public Property Connectionstring() As String
        Get
            Return pConnectionString
        End Get
        Set(ByVal value As String)
            pConnectionString = value
        End Set
    End Property

    ''' <summary>
    ''' Numeric codes stored through ConnectionsType, which takes and returns them as Short, so
    ''' values outside 1 to 3 are not rejected.
    ''' </summary>
    Private Enum ConTpye As Short
        eServer = 1
        eLocal = 2
        ehttp = 3
    End Enum
    Dim pConnectionType As ConTpye
    Public Property ConnectionsType() As Short
        Get
            Return pConnectionType
        End Get
        Set(ByVal value As Short)
            pConnectionType = value
        End Set
    End Property
    Dim pConnectionProvider As String = pDefProvider
    Public Property ConnectionProvider() As String
        Get
            Return pConnectionProvider
        End Get
        Set(ByVal value As String)
            pConnectionProvider = value
        End Set
    End Property

    Dim pConnectionPassword As String
    Public Property ConnectionPassword() As String
        Get
            Return pConnectionPassword
        End Get
        Set(ByVal value As String)
            pConnectionPassword = value
        End Set
    End Property
    Dim pConnectionCatalog As String
    Public Property ConnectionCatalog() As String
        Get
            Return pConnectionCatalog
        End Get
        Set(ByVal value As String)
            pConnectionCatalog = value
        End Set
    End Property
    Dim pConnectionCube As String
    Public Property ConnectionCube() As String
        Get
            Return pConnectionCube
        End Get
        Set(ByVal value As String)
            pConnectionCube = value
        End Set
    End Property
    ''' <summary>
    ''' Returns False instead of throwing when the open fails, keeping the error in OpenError. Any
    ''' connection that is already open is closed first.
    ''' </summary>
    Public Function OpenConnection() As Boolean

        If adoCn.State = ADODB.ObjectStateEnum.adStateOpen Then
            adoCn.Close()
        End If
        Try
            OpenConnection = True
            adoCn.Provider = ConnectionProvider
            ' For example, source srv, the default provider and catalog Sales give Data
            ' Source=srv;provider=Msolap;Initial Catalog=Sales;;Client Cache Size=25;Auto Synch
            ' Period=10000. The password property takes no part in this string.
            adoCn.Open("Data Source=" & ConnectionSource & ";" _
                        & ConnectionProvider & ";Initial Catalog=" & ConnectionCatalog _
                        & ";" & ";Client Cache Size=25;Auto Synch Period=10000")
        Catch ex As Exception
            OpenError = ex
            OpenConnection = False
        End Try

    End Function
    ''' <summary>
    ''' Last exception from OpenConnection, which a later successful open does not clear; GetCubes
    ''' reads it only right after a failed open.
    ''' </summary>
    Dim OpenError As Exception
    Const m_sFieldCatalogName As String = "CATALOG_NAME"
    ''' <summary>
    ''' Returns a String array of catalog names. Returns Nothing after showing a message when the
    ''' connection fails to open or on a COM or file-not-found error.
    ''' </summary>
    Public Function GetCubes()
        GetCubes = Nothing


        Dim liFields As Integer

        Try

            If OpenConnection() = False Then
                GetCubes = Nothing
                MsgLogBox.MsgBox(OpenError.ToString)
                Exit Function
            End If
            ' One row per catalog, whose CATALOG_NAME field is read below.
            rsCube = adoCn.OpenSchema(SchemaEnum.adSchemaCatalogs)
        Catch ex As System.Runtime.InteropServices.COMException
            MsgLogBox.MsgBox(ex.ToString)


            Exit Function
        Catch exFnF As System.IO.FileNotFoundException
            MsgLogBox.MsgBox(exFnF.ToString)
            Exit Function
        End Try
        liFields = rsCube.RecordCount
        ' Sized to the record count, so when there are no catalogs the array has zero length
        ' (upper bound -1) and the loop below never runs.
        Dim tsCubeNames(rsCube.RecordCount - 1) As String
        If Not rsCube.EOF Then rsCube.MoveFirst()
        Do While Not rsCube.EOF
            ' AbsolutePosition is 1-based, so three rows put their names at indexes 0, 1 and 2 in
            ' recordset order.
            tsCubeNames(rsCube.AbsolutePosition - 1) = rsCube.Fields(m_sFieldCatalogName).Value
            rsCube.MoveNext()
        Loop
        GetCubes = tsCubeNames
        Exit Function
    End Function

    Protected Overridable Overloads Sub Dispose(disposing As Boolean)
        If Not Me.disposedValue Then
            If disposing Then
            End If

            ' The recordset and the connection are closed in separate blocks so that a failure on
            ' the first still lets the second close. Each error beeps and is logged, and the
            ' Finally drops the reference either way.
            Try
                Try
                    If Me.rsCube IsNot Nothing Then
                        Me.rsCube.Close()
                        Me.rsCube = Nothing
                    End If
                Catch ex As Exception
                    Beep()
                    MsgLogBox.LogWrite(ex)
                End Try
            Finally
                Me.rsCube = Nothing
            End Try
            Try
                Try
                    If Me.adoCn IsNot Nothing Then
                        ' Closed only when not already closed, since OpenConnection may never have
                        ' run or may have failed.
                        If Me.adoCn.State <> ADODB.ObjectStateEnum.adStateClosed Then
                            Me.adoCn.Close()
                        End If
                    End If
                Catch ex As Exception
                    Beep()
                    MsgLogBox.LogWrite(ex)
                End Try
            Finally
                Me.adoCn = Nothing
            End Try
        End If
        ' Set even on a repeated call, which the guard above turns into a no-op.
        Me.disposedValue = True
    End Sub

    ' This code is added by Visual Basic to correctly implement the disposable pattern.
    Public Overloads Sub Dispose() Implements IDisposable.Dispose
        ' Finalization is skipped after this call because the recordset and the connection have
        ' already been closed and dropped.
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub

#Region "IDisposable Support"

    Private disposedValue As Boolean = False 'To detect redundant calls
#End Region
End Class
