' The globals that ClMain sets and the forms read.
Public Module ModPublic
    ''' <summary>The work folder (Registration.WorkPath), set by ClMain and frmStart.</summary>
    Public g_MelvotixPath As String
    Public g_LogFile As String

    ''' <summary>ClDataSettings.ConnectionsType: 2, a local cube file, keeps its measures in an XML file beside it.</summary>
    Public Enum SourceTypeCube As Short
        Server = 1
        XML = 2
        Http = 3
    End Enum
End Module
