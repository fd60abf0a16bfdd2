' Converts spreadsheet files between the legacy .xls and the Open XML .xlsx formats through Excel
' automation, then rewrites each stored reference to them so that the settings XML and two
' database tables keep pointing at the renamed files. RadioButtonxls2xlsx picks the direction;
' when it is unchecked, each routine converts back from .xlsX to .xls. The patch buttons run
' xmlxls2XlsX before PatchOperations, and the import button runs PatchDataImport alone. Each
' routine starts one hidden Excel instance only when the first file needs converting, reuses it
' for the rest, then quits and releases it. KillExcel force-ends Excel processes in the current
' user session.
Imports System.Data.SqlClient
Imports System.IO
Imports System.Threading
Imports System.Runtime.InteropServices
Imports Excel = Microsoft.Office.Interop.Excel
Imports System.Xml
#Const DebugBack = 0
Public Class FormPatchXls2Xlsx

    ''' <summary>
    ''' Current name of the settings file under the registration work path; the conversion reads
    ''' this file and saves back to it.
    ''' </summary>
    Private Const xmlDataSetFile As String = "IXRERIA.IDX.Sets.xml"
    ''' <summary>
    ''' Older settings file, read only when the current one is missing, and then turned into the
    ''' current one by UpdateC5MivibexSetsxmlToC17format2.
    ''' </summary>
    Private Const xmlDataSetFileOld As String = "MivibexSets.xml"

    ''' <summary>
    ''' Same sequence as ButtonPatch: the settings XML is patched first, then the operation rows. A
    ''' failure in the first shows its own message box and does not stop the second.
    ''' </summary>
    Private Sub ButtonPatchAll_Click(sender As Object, e As EventArgs) Handles ButtonPatchAll.Click

        xmlxls2XlsX()
        PatchOperations()
        MsgBox("Finished")

    End Sub
    Private Sub ButtonPatch_Click(sender As Object, e As EventArgs) Handles ButtonPatch.Click

        xmlxls2XlsX()
        PatchOperations()
        MsgBox("Finished")

    End Sub
    ''' <summary>
    ''' Patches only tblDI_FileProps; neither the settings XML nor tblOperationDetails is touched.
    ''' </summary>
    Private Sub ButtonPatchDataImport_Click(sender As Object, e As EventArgs) Handles ButtonPatchDataImport.Click
        PatchDataImport()
        MsgBox("Finished")
    End Sub

    ''' <summary>
    ''' Builds the new settings file from MivibexSets.xml by replacing one namespace URI line by line.
    ''' The old file is left in place.
    ''' </summary>
    Public Sub UpdateC5MivibexSetsxmlToC17format2()

        Try

            ' Both the source and the target file sit in the registration work path.
            Dim xmlFolder As String = IXRERIA.Melvotix.Registration.WorkPath
            Dim strFromMivibexTo As String = "http://tempuri.org/"
            Dim strFromIxreriaTo As String = "http://idx.example/"
            Dim contentxml As String()

            ' Lines are edited as plain text with no XML parsing, and every occurrence on a line
            ' is replaced.
            contentxml = IO.File.ReadAllLines(xmlFolder & "\MivibexSets.xml")

            For i As Integer = 0 To contentxml.Length - 1

                If contentxml(i).Contains(strFromMivibexTo) Then contentxml(i) = contentxml(i).Replace(strFromMivibexTo, strFromIxreriaTo)

            Next

            ' WriteAllLines overwrites any existing file of that name. Errors are shown and not
            ' rethrown, so if nothing was written, the caller's following Load fails into the
            ' caller's own handler.
            IO.File.WriteAllLines(xmlFolder & "\" & xmlDataSetFile, contentxml)
        Catch ex As Exception
            MsgBox(ex.ToString)

        End Try
    End Sub

    ''' <summary>
    ''' Walks the children of each set element in the settings XML. For a node holding an existing
    ''' workbook path, it saves the workbook in the other format, deletes the original, writes the
    ''' new path into the node and saves the document in place. In the .xls to .xlsx direction only
    ''' nodes named Filepath (case-insensitive) qualify; in the reverse direction any node whose
    ''' text is an existing .xlsX path is converted. A file whose counterpart already exists is
    ''' skipped, so a second run does not overwrite earlier results. Example: "D:\Sets\a.xls"
    ''' becomes "D:\Sets\a.xlsX".
    ''' </summary>
    Private Sub xmlxls2XlsX()

        Try

            Dim xmlDoc As XmlDocument = Nothing
            Dim rootNode As XmlNode = Nothing
            Dim setNode As XmlNode = Nothing
            Dim node As XmlNode = Nothing
            Dim excelAppxlsx As Microsoft.Office.Interop.Excel.Application
            Dim workBookxlsx As Microsoft.Office.Interop.Excel.Workbook
            Dim xmlFolder As String

            Try

                xmlFolder = IXRERIA.Melvotix.Registration.WorkPath

                ' When the current settings file is missing, the old one is converted into it
                ' first. If neither exists, the routine stops before any Excel instance or XML
                ' document is created.
                If Not File.Exists(xmlFolder & "\" & xmlDataSetFile) Then
                    If Not File.Exists(xmlFolder & "\" & xmlDataSetFileOld) Then
                        MsgBox("No Index\Meta data settings found at" & xmlFolder & "\" & xmlDataSetFile & vbCrLf + vbCrLf & " Please Check your Settings")
                        Exit Sub


                    End If
                    UpdateC5MivibexSetsxmlToC17format2()

                End If

                xmlDoc = New XmlDocument

                xmlDoc.Load(xmlFolder & "\" & xmlDataSetFile)

                rootNode = xmlDoc.DocumentElement

                ' Stays Nothing until a file actually needs converting, so a run with nothing to
                ' convert never launches Excel.
                excelAppxlsx = Nothing
                workBookxlsx = Nothing

                ' Only two levels are visited: the root's children are the sets, and their
                ' children are the fields.
                For Each setNode In rootNode.ChildNodes

                    For Each node In setNode


                        Console.WriteLine(node.Name & "=" & node.InnerText)

                        If RadioButtonxls2xlsx.Checked Then

                            If String.Compare(node.Name, "Filepath", StringComparison.CurrentCultureIgnoreCase) = 0 Then

                                ' The .xls must exist and no .xlsX twin may exist yet; with
                                ' "a.xls" and "a.xlsX" both present, the node is left as it is.
                                If System.IO.File.Exists(node.InnerText) And node.InnerText.EndsWith(".xls", StringComparison.OrdinalIgnoreCase) And Not File.Exists(node.InnerText + "X") Then

                                    If excelAppxlsx Is Nothing Then
                                        ' With DisplayAlerts off, SaveAs and Close do not wait on
                                        ' prompts in the hidden instance.
                                        excelAppxlsx = CreateObject("Excel.Application")
                                        excelAppxlsx.DisplayAlerts = False
                                    End If

                                    workBookxlsx = excelAppxlsx.Workbooks.Open(node.InnerText)

                                    ' If the file is already Open XML despite its .xls name,
                                    ' nothing is saved, deleted or renamed, and the workbook stays
                                    ' open until the final Workbooks.Close.
                                    If workBookxlsx.FileFormat <> Excel.XlFileFormat.xlOpenXMLWorkbook Then
                                        workBookxlsx.SaveAs(node.InnerText + "X", Excel.XlFileFormat.xlOpenXMLWorkbook)
                                        workBookxlsx.Close()
                                        ' The source is deleted only after SaveAs and Close have
                                        ' returned, so a failed save leaves the original file in
                                        ' place.
                                        Marshal.FinalReleaseComObject(workBookxlsx)
                                        File.Delete(node.InnerText)
                                        ' The node changes only in memory; the change reaches disk
                                        ' when the document is saved after the loop or in the
                                        ' error handler.
                                        node.InnerText = node.InnerText & "X"
                                    End If

                                End If
                            End If
                        Else

                            ' In the reverse direction the target is the path minus its last
                            ' character, so "a.xlsX" gives "a.xls"; the file is skipped if that
                            ' target already exists.
                            If File.Exists(node.InnerText) And node.InnerText.EndsWith(".xlsX", StringComparison.OrdinalIgnoreCase) And Not File.Exists(node.InnerText.Substring(0, node.InnerText.Length - 1)) Then

                                If excelAppxlsx Is Nothing Then
                                    excelAppxlsx = CreateObject("Excel.Application")
                                    excelAppxlsx.DisplayAlerts = False
                                End If

                                workBookxlsx = excelAppxlsx.Workbooks.Open(node.InnerText)

                                ' xlWorkbookNormal is the legacy binary workbook format used for
                                ' .xls files.
                                If workBookxlsx.FileFormat <> Excel.XlFileFormat.xlWorkbookNormal Then
                                    workBookxlsx.SaveAs(node.InnerText.Substring(0, node.InnerText.Length - 1), Excel.XlFileFormat.xlWorkbookNormal)
                                    workBookxlsx.Close()
                                    Marshal.FinalReleaseComObject(workBookxlsx)
                                    File.Delete(node.InnerText)
                                    node.InnerText = node.InnerText.Substring(0, node.InnerText.Length - 1)
                                End If
                            End If
                        End If

                    Next

                Next
                ' Saved even when nothing changed, so the file is rewritten on every run.
                xmlDoc.Save(IXRERIA.Melvotix.Registration.WorkPath & "\" & xmlDataSetFile)
                If Not IsNothing(excelAppxlsx) Then
#If DebugBack = 0 Then
                    ' Compiled in because DebugBack is 0; the one-second pause lets Quit finish
                    ' before the last COM reference is dropped.
                    excelAppxlsx.Workbooks.Close()
                    excelAppxlsx.Quit()
                    ' Kill EXCEL
                    Thread.Sleep(1000)
                    Marshal.FinalReleaseComObject(excelAppxlsx)

                    excelAppxlsx = Nothing ' release Excell
#End If
                End If
            Catch ex As Exception
                ' Quit and release run inside their own Try, so a dead Excel instance does not
                ' replace the original error shown below.
                If Not IsNothing(excelAppxlsx) Then
                    Try
                        excelAppxlsx.Quit()
                        Marshal.FinalReleaseComObject(excelAppxlsx)
                    Catch
                    End Try
                    excelAppxlsx = Nothing
                End If
                ' Files converted before the error are already deleted, so their new paths are saved.
                If Not IsNothing(rootNode) Then xmlDoc.Save(IXRERIA.Melvotix.Registration.WorkPath & "\" & xmlDataSetFile)
                MsgBox(ex.Message, MsgBoxStyle.Exclamation, "Error")
            Finally
                ' Dropping references and then collecting twice, waiting for finalizers in
                ' between, lets the runtime release COM wrappers still held, so the Excel process
                ' can end.
                rootNode = Nothing
                setNode = Nothing
                xmlDoc = Nothing

                GC.Collect()
                GC.WaitForPendingFinalizers()
                GC.Collect()

                GC.WaitForPendingFinalizers()
            End Try
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try


    End Sub
    ''' <summary>
    ''' Converts the workbooks named in the OperationName column of tblOperationDetails for rows
    ''' with OperationType 4 or 5, and rewrites the names to match the files on disk. Rows are
    ''' edited in a DataTable filled by the adapter. The SqlCommandBuilder generates the UPDATE that
    ''' da.Update sends for the changed rows.
    ''' </summary>
    Public Sub PatchOperations()

        Dim SqlDBConn As SqlConnection = Nothing

        Dim da As SqlDataAdapter
        Dim dt As DataTable
        Dim cb As SqlCommandBuilder
        Dim excelAppxlsx As Microsoft.Office.Interop.Excel.Application
        Dim workBookxlsx As Microsoft.Office.Interop.Excel.Workbook

        Try
            excelAppxlsx = Nothing
            workBookxlsx = Nothing

            SqlDBConn = New SqlConnection(IXRERIA.Melvotix.Registration.SqlConstr())
            SqlDBConn.Open()
            ' The command builder derives its UPDATE from this single-table SELECT, which needs
            ' the table to return a primary key or unique column.
            da = New SqlDataAdapter("SELECT * FROM " & "tblOperationDetails", SqlDBConn)
            cb = New SqlCommandBuilder(da)
            dt = New DataTable
            da.Fill(dt)

            For Each dsRow As DataRow In dt.Rows
                '
                ' Looking for files that are not Admin Docs, 
                '

                If dsRow("OperationType") = 4 Or dsRow("OperationType") = 5 Then

                    If RadioButtonxls2xlsx.Checked Then
                        If dsRow("OperationName").ToString.EndsWith(".xls", StringComparison.OrdinalIgnoreCase) Then

                            Dim strxls As String = dsRow("OperationName").ToString
                            ' Same guard as in the XML routine: convert only when the .xls exists
                            ' and its .xlsX twin does not.
                            If System.IO.File.Exists(strxls) And Not File.Exists(strxls + "X") Then


                                If excelAppxlsx Is Nothing Then
                                    excelAppxlsx = CreateObject("Excel.Application")
                                    excelAppxlsx.DisplayAlerts = False
                                End If

                                workBookxlsx = excelAppxlsx.Workbooks.Open(strxls)

                                If workBookxlsx.FileFormat <> Excel.XlFileFormat.xlOpenXMLWorkbook Then
                                    workBookxlsx.SaveAs(strxls + "X", Excel.XlFileFormat.xlOpenXMLWorkbook)
                                    workBookxlsx.Close()
                                    Marshal.FinalReleaseComObject(workBookxlsx)
                                    File.Delete(strxls)
                                End If
                            End If
                            ' Runs for each name ending in .xls, converted or not, so a row also
                            ' gets the new name when its file is missing or was converted earlier.
                            ' Example: "C:\Ops\plan.xls" (length 15) keeps its first 11 characters
                            ' and gets ".xlsX", giving "C:\Ops\plan.xlsX".
                            dsRow("OperationName") = dsRow("OperationName").ToString.Substring(0, dsRow("OperationName").ToString.Length - 4) & ".xlsX"
                        End If

                    Else

                        If dsRow("OperationName").ToString.EndsWith(".xlsX", StringComparison.OrdinalIgnoreCase) Then

                            Dim strxlsX As String = dsRow("OperationName").ToString
                            If System.IO.File.Exists(strxlsX) And Not File.Exists(strxlsX.Substring(0, strxlsX.Length - 1)) Then


                                If excelAppxlsx Is Nothing Then
                                    excelAppxlsx = CreateObject("Excel.Application")
                                    excelAppxlsx.DisplayAlerts = False
                                End If

                                workBookxlsx = excelAppxlsx.Workbooks.Open(strxlsX)

                                If workBookxlsx.FileFormat <> Excel.XlFileFormat.xlWorkbookNormal Then
                                    workBookxlsx.SaveAs(strxlsX.Substring(0, strxlsX.Length - 1), Excel.XlFileFormat.xlWorkbookNormal)
                                    workBookxlsx.Close()
                                    Marshal.FinalReleaseComObject(workBookxlsx)
                                    File.Delete(strxlsX)

                                End If
                            End If
                            ' Drops the last character, so "plan.xlsX" becomes "plan.xls"; like
                            ' the forward branch, this runs even when no file was converted.
                            dsRow("OperationName") = dsRow("OperationName").Substring(0, strxlsX.Length - 1)

                        End If
                    End If


                    ' Trace output of each processed row with its final name.
                    Console.WriteLine(dsRow("OperationName").ToString & "=" & dsRow("OperationType").ToString)
                End If
            Next

            ' Rows are written back here, after the loop. If an exception stops the loop, the
            ' Catch below writes back the rows changed so far.
            da.Update(dt)
            SqlDBConn.Close()
            dt.Dispose()
            cb.Dispose()
            SqlDBConn.Dispose()
            If Not IsNothing(excelAppxlsx) Then
#If DebugBack = 0 Then
                excelAppxlsx.Workbooks.Close()
                excelAppxlsx.Quit()
                ' Kill EXCEL
                Thread.Sleep(1000)
                Marshal.FinalReleaseComObject(excelAppxlsx)

                excelAppxlsx = Nothing ' release Excell
#End If
            End If

        Catch ex As Exception
            Try
                ' A failure of this write-back is swallowed, so the message below reports the
                ' original exception.
                If Not IsNothing(dt) Then da.Update(dt)
            Catch
            End Try
            If Not IsNothing(SqlDBConn) Then SqlDBConn.Dispose()
            If Not IsNothing(excelAppxlsx) Then
                Try
                    excelAppxlsx.Quit()
                    Marshal.FinalReleaseComObject(excelAppxlsx)
                Catch
                End Try
                excelAppxlsx = Nothing
            End If
            MsgBox(ex.ToString)
        Finally

            ' Same forced collection as in the XML routine, run after both success and failure.
            GC.Collect()
            GC.WaitForPendingFinalizers()
            GC.Collect()

            GC.WaitForPendingFinalizers()

        End Try
    End Sub

    ''' <summary>
    ''' Applies the same conversion to the Path column of every row of tblDI_FileProps, with no
    ''' filter on row type. Unlike PatchOperations, the forward rename appends "X" to the whole path
    ''' instead of rebuilding the extension, so "d.XLS" becomes "d.XLSX". Rows are written back in
    ''' one da.Update after the loop, or from the Catch when the loop fails part way.
    ''' </summary>
    Public Sub PatchDataImport()

        Dim SqlDBConn As SqlConnection = Nothing

        Dim da As SqlDataAdapter
        Dim dt As DataTable
        Dim cb As SqlCommandBuilder
        Dim excelAppxlsx As Microsoft.Office.Interop.Excel.Application
        Dim workBookxlsx As Microsoft.Office.Interop.Excel.Workbook
        Try
            excelAppxlsx = Nothing
            workBookxlsx = Nothing
            SqlDBConn = New SqlConnection(IXRERIA.Melvotix.Registration.SqlConstr())
            SqlDBConn.Open()
            da = New SqlDataAdapter("SELECT * FROM " & "tblDI_FileProps", SqlDBConn)
            cb = New SqlCommandBuilder(da)
            dt = New DataTable
            da.Fill(dt)

            For Each fsRow As DataRow In dt.Rows
                If RadioButtonxls2xlsx.Checked Then
                    If fsRow("Path").ToString.EndsWith(".xls", StringComparison.OrdinalIgnoreCase) Then

                        Dim strxls As String = fsRow("Path").ToString
                        ' Convert only when the .xls exists and the .xlsX beside it does not.
                        If System.IO.File.Exists(strxls) And Not File.Exists(strxls + "X") Then


                            If excelAppxlsx Is Nothing Then
                                excelAppxlsx = CreateObject("Excel.Application")
                                excelAppxlsx.DisplayAlerts = False
                            End If

                            workBookxlsx = excelAppxlsx.Workbooks.Open(strxls)

                            If workBookxlsx.FileFormat <> Excel.XlFileFormat.xlOpenXMLWorkbook Then
                                workBookxlsx.SaveAs(strxls + "X", Excel.XlFileFormat.xlOpenXMLWorkbook)
                                workBookxlsx.Close()
                                Marshal.FinalReleaseComObject(workBookxlsx)
                                File.Delete(strxls)

                            End If
                        End If
                        ' Set for each .xls path, whether a file was converted or not.
                        fsRow("Path") = strxls + "X"

                    End If
                Else
                    If fsRow("Path").ToString.EndsWith(".xlsX", StringComparison.OrdinalIgnoreCase) Then

                        Dim strxlsX As String = fsRow("Path").ToString
                        If System.IO.File.Exists(strxlsX) And Not File.Exists(strxlsX.Substring(0, strxlsX.Length - 1)) Then


                            If excelAppxlsx Is Nothing Then
                                excelAppxlsx = CreateObject("Excel.Application")
                                excelAppxlsx.DisplayAlerts = False
                            End If

                            workBookxlsx = excelAppxlsx.Workbooks.Open(strxlsX)

                            If workBookxlsx.FileFormat <> Excel.XlFileFormat.xlWorkbookNormal Then
                                workBookxlsx.SaveAs(strxlsX.Substring(0, strxlsX.Length - 1), Excel.XlFileFormat.xlWorkbookNormal)
                                workBookxlsx.Close()
                                Marshal.FinalReleaseComObject(workBookxlsx)
                                File.Delete(strxlsX)

                            End If
                        End If
                        ' Drops the last character, so "e.xlsX" becomes "e.xls".
                        fsRow("Path") = strxlsX.Substring(0, strxlsX.Length - 1)

                    End If
                End If

            Next

            ' Only rows whose Path changed are sent to the database.
            da.Update(dt)
            SqlDBConn.Close()
            dt.Dispose()
            cb.Dispose()
            SqlDBConn.Dispose()
            If Not IsNothing(excelAppxlsx) Then
#If DebugBack = 0 Then
                excelAppxlsx.Workbooks.Close()
                excelAppxlsx.Quit()
                ' Kill EXCEL
                Thread.Sleep(1000)
                Marshal.FinalReleaseComObject(excelAppxlsx)

                excelAppxlsx = Nothing ' release Excell
#End If
            End If
        Catch ex As Exception
            Try
                ' Any exception here is swallowed, so the message below reports the original
                ' error.
                If Not IsNothing(dt) Then da.Update(dt)
            Catch
            End Try
            If Not IsNothing(SqlDBConn) Then SqlDBConn.Dispose()
            If Not IsNothing(excelAppxlsx) Then
                Try
                    excelAppxlsx.Quit()
                    Marshal.FinalReleaseComObject(excelAppxlsx)
                Catch
                End Try
                excelAppxlsx = Nothing
            End If
            MsgBox(ex.ToString)
        Finally
            GC.Collect()
            GC.WaitForPendingFinalizers()
            GC.Collect()

            GC.WaitForPendingFinalizers()
        End Try

    End Sub
    ''' <summary>
    ''' Force-ends each process in this program's Windows session whose lowercase name starts with
    ''' "microsoft excel" or ends with "excel". It runs taskkill /f on the process id and waits for
    ''' it to finish. An error for one process is written to debug output, and the loop moves on to
    ''' the next.
    ''' </summary>
    Public Sub KillExcel()
        Try


            Dim allProcesses As Process() = Process.GetProcesses()
            Dim excelProcesses As List(Of Process) = allProcesses.Where(Function(p) p.ProcessName.ToLower().StartsWith("microsoft excel") _
                                                                       OrElse
                                                                       p.ProcessName.ToLower().EndsWith("excel")
                                                                   ).ToList()
            For i As UInteger = 0 To excelProcesses.Count - 1
                Try
                    ' The session check keeps processes of other logged-on users out of reach.
                    If excelProcesses(i).SessionId = Process.GetCurrentProcess().SessionId Then
                        Shell("taskkill /f /pid " & excelProcesses(i).Id, AppWinStyle.Hide, True)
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
    ''' Runs independently of the patch routines and clears Excel instances left running.
    ''' </summary>
    Private Sub ButtonKillExcel_Click(sender As Object, e As EventArgs) Handles ButtonKillExcel.Click

        KillExcel()
        MsgBox("Finished")

    End Sub
End Class
