' Implements the MivibexMeasure entry points that a host calls to open this program's forms. The
' constructor sets the global work path and log file from Registration and records the start. It
' does this by rewriting a log file on older Windows, or through MsgLogBox after removing the
' IXRERIAMeasure event source. Each entry point then creates and runs one form or ClRefresh object
' and catches its errors, logging them and usually showing a message, with some returning 555.
' EditMeasure alone builds a ClDataSettings connection and hands it to a form.
Imports Microsoft.Win32
Imports IXRERIA.Melvotix
Imports IXRERIA.Logs.Msg

''' <summary>
''' Entry points of MivibexMeasure. Each one shows a modal form. Paths that return no value give 0 as
''' the Long default.
''' </summary>
Public Class ClMain
    Implements MivibexMeasure

    Const xmlFilename As String = "CubeList.xml "
    Dim xmlFilePath As String


    Public Sub New()
        g_MelvotixPath = Registration.WorkPath
        ' The log file sits in the registered log folder under a fixed name, and g_LogFile is set
        ' before any logging call below.
        Dim sLogfilefn As String = Registration.LogPath & "\IXRERIA.Measure.log"
        g_LogFile = sLogfilefn
        ' Any failure while preparing the log is swallowed, so construction does not fail because
        ' of logging.
        Try
            ' PlatformID values below Win32NT are the Win32S and Win32Windows platforms.
            If Environment.OSVersion.Platform < PlatformID.Win32NT Then
                'win9x
                Dim swLogFile As System.IO.StreamWriter
                ' Deleting first means that each start leaves a log holding only the single start
                ' line.
                If System.IO.File.Exists(sLogfilefn) Then
                    System.IO.File.Delete(sLogfilefn)
                End If
                If Not System.IO.File.Exists(sLogfilefn) Then
                    swLogFile = System.IO.File.CreateText(sLogfilefn)
                Else
                    swLogFile = System.IO.File.AppendText(sLogfilefn)
                End If
                swLogFile.WriteLine("Application Started")
                swLogFile.Close()
            Else
                ' Any existing IXRERIAMeasure event source is removed before the start is logged.
                If EventLog.Exists("IXRERIAMeasure") Then
                    Try

                    Catch ex As Exception
                        EventLog.Delete("IXRERIAMeasure")
                    End Try
                    If EventLog.SourceExists("IXRERIAMeasure") Then
                        EventLog.DeleteEventSource("IXRERIAMeasure")
                    End If
                Else
                    If EventLog.SourceExists("IXRERIAMeasure") Then
                        EventLog.DeleteEventSource("IXRERIAMeasure")
                    End If
                End If
                MsgLogBox.LogWrite("Application Started")
            End If
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Returns 555 when the dialog throws and 0 otherwise, including when the outer Catch swallows
    ''' an error from creating the form.
    ''' </summary>
    Public Function EditPivotTbl(ByVal PivName As String, ByVal PivNum As Integer) As Long Implements MivibexMeasure.EditPivotTbl
        Try
            Dim fEditPivot As New IXRERIA.Measures.CreateMeasures.EditPivot
            With fEditPivot
                Try
                    .WindowState = FormWindowState.Normal
                    If .ShowDialog = DialogResult.OK Then

                    End If
                Catch ex As Exception
                    MsgLogBox.LogWrite(ex)
                    ' The message carries the source, the failing method and the stack trace
                    ' rather than the exception text.
                    MsgLogBox.MsgBox(ex.Source & vbCrLf & "Site: " & ex.TargetSite.Name & vbCrLf & "Stack : " & ex.StackTrace.ToString, vbCritical)
                    fEditPivot = Nothing
                    ' The Finally block still runs before this value is returned.
                    Return 555
                Finally
                    fEditPivot = Nothing
                End Try
            End With
        Catch ex As Exception

        End Try
    End Function

    Public Function SendToXls() As Long Implements MivibexMeasure.SendToXls
        Dim fSendToXls As New IXRERIA.Measures.CreateMeasures.frmSelectMeasToPivot
        With fSendToXls
            Try
                ' The dialog result is not read, so any way of closing the dialog gives 0.
                .ShowDialog()
            Catch ex As Exception
                MsgLogBox.LogWrite(ex)
                MsgLogBox.MsgBox(ex.Source & vbCrLf & "Message: " & ex.Message & vbCrLf, vbCritical)
                Return 555
            End Try
        End With
        ' Reached only when the dialog returned without throwing.
        fSendToXls = Nothing
    End Function

    Public Function StandAlone() As Long Implements MivibexMeasure.StandAlone
        Dim fMain As New IXRERIA.Measures.CreateMeasures.frmStart
        Try
            With fMain
                .WindowState = FormWindowState.Normal
                If .ShowDialog = DialogResult.OK Then

                End If
            End With
        Catch ex As Exception
            MsgLogBox.LogWrite(ex)
            MsgLogBox.MsgBox(ex.Message, vbCritical)
        End Try
        fMain = Nothing
        Return 0
    End Function

    ''' <summary>042's log viewer: picks a log file of the program's Log folder and shows it; returns its answer.</summary>
    Public Function ShowLog() As Long Implements MivibexMeasure.ShowLog
        Return MsgOut.ShowLog()
    End Function

    ''' <summary>
    ''' CfileName becomes the data source, and cname becomes both the cube and the catalog. Any
    ''' error is swallowed and the result is 0.
    ''' </summary>
    Public Function EditMeasure(ByVal CfileName As String, ByVal cname As String) As Long Implements MivibexMeasure.EditMeasure
        Try
            Dim ConData As New IXRERIA.Measures.CreateMeasures.ClDataSettings
            Dim fstart As IXRERIA.Measures.CreateMeasures.frm_Measure
            Try
                ' The form is shown whether OpenConnection returned True or False; a failure stays
                ' inside the settings object.
                With ConData
                    .ConnectionCube = cname
                    .ConnectionCatalog = cname
                    .ConnectionSource = CfileName
                    .OpenConnection()
                End With
                fstart = New IXRERIA.Measures.CreateMeasures.frm_Measure(ConData)
                With fstart
                    .ShowDialog()
                End With
            Catch

            Finally
                ' The form is disposed before the settings, whose Dispose closes the connection
                ' the form may have used. Both run even when creating or showing the form threw.
                If Not fstart Is Nothing Then fstart.Dispose()
                fstart = Nothing
                Dim dConData As System.IDisposable = TryCast(ConData, System.IDisposable)
                If Not dConData Is Nothing Then dConData.Dispose()
                ConData = Nothing
            End Try
        Catch
        End Try
    End Function

    Public Function RefreshPivot() As Long Implements MivibexMeasure.RefreshPivot
        Try
            Dim fRefresh As New IXRERIA.Measures.CreateMeasures.ClRefresh

            Try
                With fRefresh
                    ' An empty string and Nothing are passed as its two arguments. Errors here are
                    ' shown in a message, while errors in creating ClRefresh are only logged.
                    .RefreshPivot("", Nothing)
                End With
            Catch ex As Exception
                MsgLogBox.MsgBox(ex, False)
            Finally
                fRefresh = Nothing
            End Try
        Catch ex As Exception
            MsgLogBox.LogWrite(ex)
        End Try
    End Function

    Public Function ChangeCubeSource() As Long Implements MivibexMeasure.ChangeCubeSource
        Dim fRefresh As IXRERIA.Measures.CreateMeasures.ClRefresh
        Try
            fRefresh = New IXRERIA.Measures.CreateMeasures.ClRefresh
            With fRefresh
                ' The pivot is refreshed only when ChangeCube returns 0, and other results skip
                ' the refresh. The function returns 0 either way.
                If .ChangeCube = 0 Then .RefreshPivot("", Nothing)
            End With
        Catch ex As Exception
            MsgLogBox.MsgBox(ex, False)
        Finally
            fRefresh = Nothing
        End Try

    End Function
End Class
