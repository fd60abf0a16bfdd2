Imports System.IO
Imports System.Reflection
''' <summary>
''' Computes properties for the current runing App
''' </summary>
Friend Class ThisApp
    ''' <summary>
    ''' App Path
    ''' </summary>
    ''' <remarks>The Path for this App - Application structure</remarks>
    Private mAppPath As String
    ''' <summary>
    ''' Ends with the folder separator, e.g. "C:\Apps\Tool.exe" gives "C:\Apps\" and ExeName
    ''' "Tool.exe".
    ''' </summary>
    Public ReadOnly Property AppPath As String
        Get
            Return mAppPath
        End Get
    End Property
    ''' <summary>
    ''' Exe name of current App
    ''' </summary>
    ''' <remarks>Pure Exe Name without path</remarks>
    Private mExeName As String
    Public ReadOnly Property ExeName As String
        Get
            Return mExeName
        End Get
    End Property

    ''' <summary>
    ''' Constructor
    ''' </summary>
    ''' <remarks>Obtains mAppPath and mExeName, which will be read only</remarks>
    Sub New()
        ' ExeName must be taken from the full location before it is trimmed to the folder.
        Try
            ' Get the app path:
            mAppPath = Assembly.GetExecutingAssembly.Location  'App.path

            ' Get the exe name of current App:
            mExeName = Dir(mAppPath)

            ' Purge mExeName from mAppPath:
            mAppPath = Path.GetFullPath(Left(mAppPath, Len(mAppPath) - Len(mExeName)))

        Catch
            ' After an error the properties may stay Nothing or hold the full file location.
            IXRERIA.Logs.Msg.MsgLogBox.MsgBox(Err.Description, MsgBoxStyle.Critical, "Error!")
        End Try
    End Sub
End Class
