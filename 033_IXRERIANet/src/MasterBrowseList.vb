Imports System.Runtime.InteropServices

Public Class MasterBrowseList

#Region "Declarations"

    <DllImport("netapi32.dll", CharSet:=CharSet.Auto, SetLastError:=True)> _
    Private Shared Function NetApiBufferFree(ByVal bufptr As IntPtr) As Integer
    End Function

    ''' <summary>
    ''' Strings in the returned entries are UTF-16, hence PtrToStringUni when reading Name and
    ''' Comment.
    ''' </summary>
    <DllImport("netapi32.dll", CharSet:=CharSet.Auto, SetLastError:=True)> _
    Private Shared Function NetServerEnum(ByVal nullptr As Integer, _
            ByVal Level As Integer, ByRef BufPtr As IntPtr, ByVal BufMaxLen As Integer, _
            ByRef EntriesRead As Integer, ByRef TotalEntries As Integer, _
            ByVal ServerType As Integer, ByVal Domain As IntPtr, ByVal ResumeHandle As Integer) As Integer
    End Function

    ''' <summary>
    ''' Field order and sequential layout must match SERVER_INFO_101. Reordering fields or changing
    ''' pointer fields to strings breaks PtrToStructure.
    ''' </summary>
    <StructLayoutAttribute(LayoutKind.Sequential)> _
    Private Structure SERVER_INFO_101
        Public PlatformID As Integer
        Public Name As IntPtr
        Public VersionMajor As Integer
        Public VersionMinor As Integer
        Public Type As Integer
        Public Comment As IntPtr
    End Structure

    Const MAX_PREFERRED_LENGTH As Integer = -1
    Const NERR_SUCCESS As Long = 0
    Const ERROR_MORE_DATA As Long = 234

    Const SV_TYPE_WORKSTATION As Long = &H1
    Const SV_TYPE_SERVER As Long = &H2
    Const SV_TYPE_SQLSERVER As Long = &H4
    Const SV_TYPE_DOMAIN_CTRL As Long = &H8
    Const SV_TYPE_DOMAIN_BAKCTRL As Long = &H10
    Const SV_TYPE_TIME_SOURCE As Long = &H20
    Const SV_TYPE_AFP As Long = &H40
    Const SV_TYPE_NOVELL As Long = &H80
    Const SV_TYPE_DOMAIN_MEMBER As Long = &H100
    Const SV_TYPE_PRINTQ_SERVER As Long = &H200
    Const SV_TYPE_DIALIN_SERVER As Long = &H400
    Const SV_TYPE_XENIX_SERVER As Long = &H800
    Const SV_TYPE_SERVER_UNIX As Long = SV_TYPE_XENIX_SERVER
    Const SV_TYPE_NT As Long = &H1000
    Const SV_TYPE_WFW As Long = &H2000
    Const SV_TYPE_SERVER_MFPN As Long = &H4000
    Const SV_TYPE_SERVER_NT As Long = &H8000
    Const SV_TYPE_POTENTIAL_BROWSER As Long = &H10000
    Const SV_TYPE_BACKUP_BROWSER As Long = &H20000
    Const SV_TYPE_MASTER_BROWSER As Long = &H40000
    Const SV_TYPE_DOMAIN_MASTER As Long = &H80000
    Const SV_TYPE_SERVER_OSF As Long = &H100000
    Const SV_TYPE_SERVER_VMS As Long = &H200000
    Const SV_TYPE_WINDOWS As Long = &H400000
    Const SV_TYPE_DFS As Long = &H800000
    Const SV_TYPE_CLUSTER_NT As Long = &H1000000
    Const SV_TYPE_TERMINALSERVER As Long = &H2000000
    Const SV_TYPE_DCE As Long = &H10000000
    Const SV_TYPE_ALTERNATE_XPORT As Long = &H20000000
    Const SV_TYPE_LOCAL_LIST_ONLY As Long = &H40000000
    Const SV_TYPE_DOMAIN_ENUM As Long = &H80000000
    Const SV_TYPE_ALL As Long = &HFFFFFFFF
    Const MAJOR_VERSION_MASK As Long = &HF

#End Region

#Region "Public Shared Methods"

#Region "GetMasterBrowseList"
    ''' <summary>
    ''' Gets the Master Browse List for this Domain
    ''' </summary>
    ''' <returns>Array of MACHINE structures, each element representing a network node.</returns>
    ''' <remarks>
    ''' The Master Browse list will return the contents of the Computer Browser table that is 
    ''' seen when clicking on the Entire Network icon in Windows Explorer; these are the same 
    ''' machine names used in NetBT name resolution whether by WINS, broadcast, or LMHOSTS.
    ''' </remarks>
    Public Shared Function GetMasterBrowseList() As MACHINE()
        ' Nothing makes the overload list the local computer's primary domain.
        Return GetMasterBrowseList(Nothing)
    End Function

    ''' <summary>
    ''' Gets this Domain's Master Browse List for a specifed Domain
    ''' </summary>
    ''' <param name="Domain">NetBT Domain name to retrieve list for</param>
    ''' <returns>Array of MACHINE structures, each element representing a network node.</returns>
    ''' <remarks>
    ''' The Master Browse List retrieved is the Browse List on a Domain's Server with the 
    ''' "Master Browser" service top dog, and will return the contents of what is seen when 
    ''' clicking on the Entire Network icon in Windows Explorer; these are the same machine 
    ''' names used in NetBT name resolution, whether by WINS, broadcast, or LMHOSTS.
    ''' </remarks>
    Public Shared Function GetMasterBrowseList(ByVal Domain As String) As MACHINE()
        Dim myResult As MACHINE()
        Dim alResult As New ArrayList
        Dim iPtrRead As IntPtr
        Dim siEach As SERVER_INFO_101
        Dim iStructSize As Integer = Marshal.SizeOf(siEach)
        Dim iEntriesRead As Integer
        Dim iEntriesTotal As Integer
        ' SV_TYPE_ALL has every bit set (-1 as Integer), so machines of every type are listed.
        Dim iServerType As Integer = SV_TYPE_ALL
        Dim iResumeHandle As Integer
        Dim iResultCode As Integer
        Dim bsDomain As Boolean
        Dim ipDomain As IntPtr

        ' Nothing and "" are treated alike. Both pass a null pointer, which asks for the local
        ' computer's primary domain.
        bsDomain = ((Domain Is Nothing) Or (Domain = ""))
        If bsDomain Then
            ipDomain = New IntPtr(0)
        Else
            ' The API reads the domain as a UTF-16 string. A BSTR holds UTF-16 text, so its
            ' pointer can be passed directly.
            ipDomain = Marshal.StringToBSTR(Domain & vbNullChar)
        End If

        ' Level 101 selects the SERVER_INFO_101 layout, and MAX_PREFERRED_LENGTH (-1) has the API
        ' allocate a buffer big enough for every entry, so one call returns the whole list.
        iResultCode = NetServerEnum(0, _
                            101, _
                            iPtrRead, _
                            MAX_PREFERRED_LENGTH, _
                            iEntriesRead, _
                            iEntriesTotal, _
                            iServerType, _
                            ipDomain, _
                            iResumeHandle)

        'required to free the library-reserved portion of memory that was passed to the function
        Marshal.FreeBSTR(ipDomain)

        Try
            ' Only NERR_SUCCESS reads entries. Any other code, ERROR_MORE_DATA included, gives an
            ' empty array rather than an exception.
            If iResultCode = NERR_SUCCESS Then
                Dim ipRead As IntPtr
                Dim iEach As Integer
                For iEach = 0 To iEntriesRead - 1
                    ' Records lie back to back at a stride of the marshalled size. On 64-bit each
                    ' is 40 bytes, so entry 3 starts at base + 120. ToInt64 keeps the address
                    ' whole on 64-bit.
                    ipRead = New IntPtr(iPtrRead.ToInt64 + (iStructSize * iEach))
                    siEach = Marshal.PtrToStructure(ipRead, GetType(SERVER_INFO_101))
                    Dim maEach As New MACHINE
                    maEach.Name = Marshal.PtrToStringUni(siEach.Name)
                    maEach.Comment = Marshal.PtrToStringUni(siEach.Comment)
                    ' Platform IDs outside MACHINEPLATFORM are kept as their raw number.
                    maEach.Platform = siEach.PlatformID
                    ' TypeBits keeps all bits returned, including bits with no named MACHINETYPE
                    ' member.
                    maEach.TypeBits = siEach.Type
                    ' The mask keeps only the low 4 bits of the major version, so a raw value of
                    ' &H15 becomes 5.
                    maEach.VersionMajor = siEach.VersionMajor And MAJOR_VERSION_MASK
                    maEach.VersionMinor = siEach.VersionMinor
                    alResult.Add(maEach)
                Next
            End If
        Catch ex As Exception
            Throw ex
        Finally
            'free the originally passed pointer
            NetApiBufferFree(iPtrRead)
        End Try

        ' Gives a typed MACHINE array, which is empty when no entry was read.
        myResult = alResult.ToArray(GetType(MACHINE))
        Return myResult
    End Function
#End Region

#End Region

#Region "Classes"
    Structure MACHINE
        Dim Platform As MACHINEPLATFORM
        Dim Name As String
        Dim VersionMajor As Integer
        Dim VersionMinor As Integer
        Dim TypeBits As MACHINETYPE
        Dim Comment As String
    End Structure

#End Region

#Region "Enums"
    Enum MACHINEPLATFORM
        DOS = 300
        OS2 = 400
        NT_2K_XP = 500
        OSF = 600
        VMS = 700
    End Enum

    ''' <summary>
    ''' Values equal the SV_TYPE_ bits, so the API's Type field converts straight to this enum and
    ''' members can be tested with And.
    ''' </summary>
    <Flags()> Enum MACHINETYPE
        Workstation = 1              'All LAN MAN workstations (SV_TYPE_WORKSTATION)
        Server = 2                   'All LAN MAN servers (SV_TYPE_SERVER)
        SQLServer = 4                'Any server running with Microsoft SQL Server (SV_TYPE_SQLSERVER)
        DomainController = 8         'Any server serving as a domain controller (SV_TYPE_DOMAIN_CTRL) 
        BackupDomainController = &H10        'Any server serving as a backup domain controller (SV_TYPE_DOMAIN_BAKCTRL) 
        TimeSource = &H20           'Server running the Timesource service (SV_TYPE_TIME_SOURCE) 
        AppleFileProtocolServer = &H40      ' Apple File Protocol servers (SV_TYPE_AFP) 
        NovellServer = &H80         ' Novell servers (SV_TYPE_NOVELL) 
        DomainMember = &H100          'LAN Manager 2.x Domain Member 
        PrintServer = &H200          'Server sharing print queue (SV_TYPE_PRINTQ_SERVER) 
        DialinServer = &H400         'Server running dial-in service (SV_TYPE_DIALIN_SERVER) 
        UnixOrXenix = &H800          'Unix or Xenix Server (SV_TYPE_SERVER_UNIX, SV_TYPE_XENIX_SERVER) 
        NT_2K_XP = &H1000         'NT or newer server
        WinForWorkgroups = &H2000    'Windows for Workgroups (SV_TYPE_WFW) 
        ServerFilePrintForNetware = &H4000 ' Server Sharing File and Print for Netware (SV_TYPE_SERVER_MFPN) 
        ServerNT = &H8000           'Windows NT Non-DC Server (SV_TYPE_SERVER_NT) 
        PotentialBrowser = &H10000   ' Server that can run the browser service (SV_TYPE_POTENTIAL_BROWSER) 
        BackupBrowser = &H20000       'Backup browser server (SV_TYPE_BACKUP_BROWSER) 
        MasterBrowser = &H40000      'Master browser server (SV_TYPE_MASTER_BROWSER) 
        DomainMaster = &H80000       'Domain Master Browser server (SV_TYPE_DOMAIN_MASTER) 
        ServerOSF = &H100000       ' OSF Server 
        ServerVMS = &H200000       ' Digital Open VMS Server 
        Windows95OrHigher = &H400000     ' Windows 95 or Highder 
        DFSRoot = &H800000         'Server with DFS Named Pipe Share 
        ClusterNode = &H1000000        'Cluster Server if Clustering is Installed 
        TerminalServer = &H2000000       'Server that is running Terminal Service (SV_TYPE_TERMINALSERVER) 
        ClusterVirtualServer = &H4000000
    End Enum

#End Region

End Class
