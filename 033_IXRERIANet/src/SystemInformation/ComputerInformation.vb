' The machine facts that Updates.getOperatingEvironment reports to the update service, read from
' the framework (written from its callers: 033 Updates).
Namespace Global.IXRERIA.SystemInformation
    Public Class ComputerInformation
        ''' <summary>
        ''' A single ComputerInfo serves both OSFullName and OSVersion for the life of this object.
        ''' </summary>
        Private ReadOnly info As New Microsoft.VisualBasic.Devices.ComputerInfo()

        Public ReadOnly Property ClrServicePack As String
            Get
                ' This is only the revision field of the runtime version; for example,
                ' 4.0.30319.42000 gives "42000".
                Return CStr(Environment.Version.Revision)
            End Get
        End Property
        Public ReadOnly Property NetFrameworkVersion As String
            Get
                ' This keeps the first three fields of the runtime version, so 4.0.30319.42000
                ' gives "4.0.30319".
                Return Environment.Version.ToString(3)
            End Get
        End Property
        Public ReadOnly Property OSFullName As String
            Get
                Return info.OSFullName
            End Get
        End Property
        Public ReadOnly Property OperatingSystemIs64Bit As Boolean
            Get
                ' This is True on a 64-bit Windows even when this process runs as 32-bit.
                Return Environment.Is64BitOperatingSystem
            End Get
        End Property
        Public ReadOnly Property OSServicePack As String
            Get
                Return Environment.OSVersion.ServicePack
            End Get
        End Property
        Public ReadOnly Property OSVersion As String
            Get
                Return info.OSVersion
            End Get
        End Property
    End Class
End Namespace
