' Runs a named macro in an Excel add-in workbook found under the client tools install folder, then
' shuts Excel down. runTikAsMacro resolves the install directory and starts a new Excel instance
' in the shared xlHost. It enumerates windows through the ShowTIKIfOpen callback, which decides
' through the shared FoundTik flag whether the add-in still has to be opened. It then raises
' process priority with SetHighPriority and runs the macro with the Choveret argument. Afterwards
' it closes the workbooks, releases COM references and ends with killExcell, keeping
' Registration.updateOpenFromMelvotix at "1" only while the run is active.
Imports IXRERIA.Logs.Msg
Imports IXRERIA.Melvotix
Imports Microsoft.Office.Interop

Public Class ClRunTik

    ''' <summary>
    ''' The result is assigned only in Finally, so the early exit and caught errors still return
    ''' True; errors inside the Try are shown through MsgLogBox rather than thrown to the caller.
    ''' </summary>
    Public Function runTikAsMacro(Choveret As String) As Boolean

        Dim strTikOpenPath As String = ""


        FoundMelvotix = False

        Dim xlTikSheet As Object = Nothing

        Dim xlVbFile As String

        Try
            ' FoundTik is cleared so that only the window enumeration below can set it; both open
            ' calls test it afterwards.
            FoundTik = False
            Err.Clear()
            ' An empty result means the install folder was not found; the folder is joined
            ' directly to "Tik\...", so it is expected to end in a backslash.
            GetInstallDirMelvotixNet(strTikOpenPath)

            If strTikOpenPath = "" Then
                MsgLogBox.MsgBox("Melvotix17 client tools not properly registered on this machine")

            Else
                If FileExists(strTikOpenPath & "Tik\Tik17.xlam") Then
                    Registration.updateOpenFromMelvotix = "1"

                    ' Every call starts its own Excel instance, and Finally releases it and sets
                    ' the shared xlHost back to Nothing.
                    xlHost = New Excel.Application()
                    xlHost.Visible = True

                    xlVbFile = strTikOpenPath & "Tik\Tik17.xlam"

                    'Open Tik17.xlam workbook
                    Dim param As Integer = 0
                    Dim ret As Integer
                    Try


                        ' EnumWindows calls ShowTIKIfOpen once per top-level window with param as
                        ' its extra argument; if the callback sets FoundTik, the add-in is not
                        ' opened a second time.
                        ret = FindWindowLike.EnumWindows(AddressOf ShowTIKIfOpen, param)
                        If FoundTik = False Then xlHost.Workbooks.Open(strTikOpenPath & "Tik\Tik17.xlam")

                    Catch ex As Exception
                        ' If the first check or open fails, it waits one second, repeats the
                        ' check, waits again and opens once more; a second failure reaches the
                        ' outer Catch.
                        Threading.Thread.Sleep(1000)
                        ret = FindWindowLike.EnumWindows(AddressOf ShowTIKIfOpen, param)
                        Threading.Thread.Sleep(1000)
                        If FoundTik = False Then xlHost.Workbooks.Open(strTikOpenPath & "Tik\Tik17.xlam")
                    End Try
                    SetHighPriority()
                    ' Application.Run blocks until the macro returns, so the wait and workbook
                    ' cleanup below start only after it has finished.
                    xlHost.Run("Print_auto_dochot_Melvotix", Choveret)
                Else
                    MsgLogBox.MsgBox("Tik17.xlam add-in was not found in the Melvotix17 client tools folder")
                End If

            End If

            ' When no Excel instance exists here, Exit Function still runs the Finally block,
            ' which resets the flag and returns True.
            If IsNothing(xlHost) Then Exit Function

            Threading.Thread.Sleep(3000)
            xlHost.Visible = True

            ' Workbooks whose names start with AddData, in any case, are closed without saving and
            ' all others are saved; a failure on one workbook is logged and the loop continues.
            For Each xlwb As Microsoft.Office.Interop.Excel.Workbook In xlHost.Workbooks

                Try

                    If xlwb.Name.ToString().StartsWith("AddData", StringComparison.OrdinalIgnoreCase) Then

                        xlwb.Close(False)
                    Else
                        xlwb.Close(True)

                    End If

                Catch ex As Exception
                    MsgLogBox.LogWrite(ex)

                    Debug.Print(ex.Message)
                End Try

            Next

            Threading.Thread.Sleep(3000)

        Catch ex As Exception
            MsgLogBox.MsgBox(ex, False)
        Finally

            If Not IsNothing(xlTikSheet) Then
                Runtime.InteropServices.Marshal.FinalReleaseComObject(xlTikSheet)
                xlTikSheet = Nothing
            End If

            If Not IsNothing(xlHost) Then
                Runtime.InteropServices.Marshal.FinalReleaseComObject(xlHost)
                xlHost = Nothing
            End If

            ' The first collection queues finalizers for the remaining COM wrappers, the wait runs
            ' them, and the second pass frees what they released.
            GC.Collect()
            GC.WaitForPendingFinalizers()
            GC.Collect()
            GC.WaitForPendingFinalizers()
            Registration.updateOpenFromMelvotix = "0"

            ' This ends every Excel process in the current session, including ones not started by
            ' this method.
            killExcell()
            runTikAsMacro = True
            Registration.updateOpenFromMelvotix = "0"
        End Try
    End Function
    ''' <summary>
    ''' Walks app.Workbooks from the last index down to 1 and returns True at the first workbook
    ''' whose name equals workbookName; an empty collection returns False.
    ''' </summary>
    Private Shared Function IsWorkbookAlreadyOpen(app As Object, workbookName As String) As Boolean
        IsWorkbookAlreadyOpen = False
        Dim workbookCount As Integer = app.Workbooks.Count
        For i As Integer = workbookCount To 1 Step -1
            If app.Workbooks(i).name = workbookName Then
                IsWorkbookAlreadyOpen = True
                Exit Function
            End If
        Next
    End Function

    ''' <summary>
    ''' Matches processes whose lower-cased name starts with "microsoft excel" or ends with "excel",
    ''' and force-kills each one in this session through a hidden taskkill that is awaited.
    ''' </summary>
    Sub killExcell()
        Try
            Dim AllProcessesExcell As Object = (From p As Process In Process.GetProcesses
                                     Where (p.ProcessName.ToLower.StartsWith("microsoft excel")) OrElse (p.ProcessName.ToLower.EndsWith("excel"))).ToList

            ' With no matching process, Count - 1 is -1 and cannot become the UInteger counter, so
            ' the outer Catch ends the sub without killing anything.
            For i As UInteger = 0 To AllProcessesExcell.Count - 1
                Try
                    If AllProcessesExcell(i).SessionId = Process.GetCurrentProcess().SessionId Then

                        Shell("taskkill /f /pid " & AllProcessesExcell(i).Id, vbHide, True)
                    End If
                Catch ex As Exception
                    Debug.Write(ex.Message)
                End Try
            Next
        Catch ex As Exception
            Debug.Print(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Gives every Excel-named process, and then the current process, High priority with boost, and
    ''' caps each working set at 70% of the physical memory available at that moment.
    ''' </summary>
    Sub SetHighPriority()
        Try
            MsgLogBox.LogWrite("High priority")
            Dim compInfo As New Microsoft.VisualBasic.Devices.ComputerInfo
            Dim AllProcessesExcell As List(Of Process) = (From p As Process In Process.GetProcesses
                                     Where p.ProcessName.ToLower.StartsWith("microsoft excel") OrElse p.ProcessName.ToLower.EndsWith("excel")).ToList

            Dim lMaxMemory As Long = Convert.ToInt64(compInfo.AvailablePhysicalMemory * 0.7)

            For i As Integer = 0 To AllProcessesExcell.Count - 1
                Try
                    AllProcessesExcell(i).PriorityClass = ProcessPriorityClass.High
                    AllProcessesExcell(i).PriorityBoostEnabled = True
                    ' Free memory is read again for each process, so every cap follows the current
                    ' figure; for example, 8 GB free gives a cap of about 5.6 GB.
                    lMaxMemory = Convert.ToInt64(compInfo.AvailablePhysicalMemory * 0.7)
                    AllProcessesExcell(i).MaxWorkingSet = New IntPtr(lMaxMemory)

                Catch ex As Exception
                    Debug.Print(ex.Message)
                End Try

            Next

            Process.GetCurrentProcess.PriorityClass = ProcessPriorityClass.High
            Process.GetCurrentProcess.PriorityBoostEnabled = True
            lMaxMemory = Convert.ToInt64(compInfo.AvailablePhysicalMemory * 0.7)
            Process.GetCurrentProcess.MaxWorkingSet = New IntPtr(lMaxMemory)
        Catch ex As Exception
            MsgLogBox.LogWrite(ex)

            Debug.Print(ex.Message)
        End Try
    End Sub

End Class
