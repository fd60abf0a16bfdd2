' Formats the measure text in column C of the active sheet by posting each cell to the HTTP
' service behind Client and colouring the cell's characters from the HTML that comes back. It also
' changes the status of chosen target measures, drops chosen source measures, prepares language
' and worker cancellation when the window loads, lists a workbook's sheets and opens or reuses the
' source workbook in XLApp. The formatting loop checks ListSaveBackgroundWorker and
' FormatAllSheetsBackgroundWorker again and again, and leaves the moment either one is busy with a
' cancellation pending. GetSourceExcel reads SourceFileName, which Window_Loaded can set from the
' registered path.
Imports System.ComponentModel
Imports System.Data
Imports System.Data.SqlClient
Imports System.Drawing
Imports System.Globalization
Imports System.IO
Imports System.Net.Http
Imports System.Runtime.InteropServices
Imports System.Text
Imports System.Text.RegularExpressions
Imports System.Windows
Imports System.Windows.Controls
Imports IXRERIA.Melvotix
Imports IXRERIA.LANG
Imports IXRERIA.Logs.Msg
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports Microsoft.Win32

Namespace IXRERIA.COMtoolsExtension
Partial Public Class SelectMeasuresWindow
    Inherits System.Windows.Window

    ''' <summary>
    ''' Handles one cell per pass, top to bottom. An error inside one cell only skips that cell,
    ''' while an error in setting up the range is logged and ends the run.
    ''' </summary>
    Private Sub FormatDAX(wBook As Workbook)
        Try
            ' Errors from showing the progress bar or pumping messages are swallowed, so a UI
            ' failure does not stop the formatting.
            Try
                If ListSaveBackgroundWorker.IsBusy AndAlso ListSaveBackgroundWorker.CancellationPending Then
                    Exit Sub
                End If
                If FormatAllSheetsBackgroundWorker.IsBusy AndAlso FormatAllSheetsBackgroundWorker.CancellationPending Then
                    Exit Sub
                End If
                pbList.Visibility = Visibility.Visible
                DoEvents()
            Catch
            End Try
            ' The range ends at the last cell of the first contiguous block that starts at C2, so
            ' values in C2:C10 give C2:C10.
            Dim marge As Range = wBook.ActiveSheet.Range("C2", wBook.ActiveSheet.Range("C2").End(XlDirection.xlDown))

            ' Colouring is reset for the whole block first, so a cell that is skipped later keeps
            ' plain automatic colour.
            marge.Font.ColorIndex = XlColorIndex.xlColorIndexAutomatic

            ' One HTML document is reused as a parser for every cell, and its body is created
            ' lazily further down.
            Dim xl_disp As New mshtml.HTMLDocument
            For Each cell As Excel.Range In marge
                If ListSaveBackgroundWorker.IsBusy AndAlso ListSaveBackgroundWorker.CancellationPending Then
                    Exit Sub
                End If
                If FormatAllSheetsBackgroundWorker.IsBusy AndAlso FormatAllSheetsBackgroundWorker.CancellationPending Then
                    Exit Sub
                End If
                DoEvents()

                Dim response As HttpResponseMessage = Nothing
                Dim coloredDax As String
                Dim formatResponse As HttpResponseMessage = Nothing
                ' A new form is built for each cell; only "fx" changes between the first and the
                ' second attempt.
                Dim postForm As New Dictionary(Of String, String)
                postForm.Add("r", "US")
                postForm.Add("embed", "1")
                postForm.Add("fx", "")
                Try
                    ' An empty cell ends the whole loop, not just the current pass, so the cells
                    ' below it are never formatted.
                    If IsNothing(cell.Value2) OrElse String.IsNullOrEmpty(cell.Value2) Then
                        Exit For
                    End If

                    ' Starting with "syntax error" makes a failed or non-success request behave
                    ' like a reported syntax error, which triggers the retry below.
                    coloredDax = "syntax error"
                    ' The first attempt sends the text with a leading "= ".
                    Dim fxText As String = String.Concat("= ", cell.Value2.ToString)
                    postForm("fx") = fxText

                    Dim formatRequestMessage As New HttpRequestMessage(HttpMethod.Post, "/")
                    formatRequestMessage.Content = New FormUrlEncodedContent(postForm)
                    Try
                        If ListSaveBackgroundWorker.IsBusy AndAlso ListSaveBackgroundWorker.CancellationPending Then
                            Exit Sub
                        End If
                        If FormatAllSheetsBackgroundWorker.IsBusy AndAlso FormatAllSheetsBackgroundWorker.CancellationPending Then
                            Exit Sub
                        End If
                        ' .Result blocks this thread until the service answers; DoEvents around
                        ' these calls keeps the window responsive between requests.
                        formatResponse = Client.SendAsync(formatRequestMessage).Result
                        If formatResponse.IsSuccessStatusCode Then
                            coloredDax = Encoding.UTF8.GetString(formatResponse.Content.ReadAsByteArrayAsync().Result).Replace("=<br>", "")
                        End If
                        DoEvents()
                    Catch ex As Exception
                        ' Because .Result wraps failures in an AggregateException, the inner
                        ' exception carries the cause. A message containing "canceled" is logged
                        ' and shown and ends the whole method; any other error is only printed,
                        ' and coloredDax stays "syntax error", so the retry runs.
                        If ex.InnerException IsNot Nothing AndAlso ex.InnerException.Message.ToLower.Contains("canceled") Then
                            MsgLogBox.LogWrite(ex.InnerException)
                            MsgLogBox.MsgBox(ex.InnerException, False)
                            Exit Sub
                        End If
                        Debug.Print(ex.Message)
                    End Try

                    ' The retry sends the raw cell text without "= ". It sits outside the inner
                    ' Try, so an exception here goes to the per-cell catch and the cell is
                    ' skipped.
                    If coloredDax.ToLower.Contains("syntax error") Then
                        fxText = cell.Value2.ToString
                        postForm("fx") = fxText

                        formatRequestMessage = New HttpRequestMessage(HttpMethod.Post, "/")
                        formatRequestMessage.Content = New FormUrlEncodedContent(postForm)
                        If ListSaveBackgroundWorker.IsBusy AndAlso ListSaveBackgroundWorker.CancellationPending Then
                            Exit Sub
                        End If
                        If FormatAllSheetsBackgroundWorker.IsBusy AndAlso FormatAllSheetsBackgroundWorker.CancellationPending Then
                            Exit Sub
                        End If
                        formatResponse = Client.SendAsync(formatRequestMessage).Result
                        If formatResponse.IsSuccessStatusCode Then
                            coloredDax = Encoding.UTF8.GetString(formatResponse.Content.ReadAsByteArrayAsync().Result).Replace("=<br>", "")
                        End If
                        DoEvents()
                    End If
                    ' When both attempts report an error, the cell keeps its original text and
                    ' automatic colour.
                    If coloredDax.ToLower.Contains("syntax error") Then
                        Continue For
                    End If
                    ' The pattern takes the first div whose class attribute is "formatted",
                    ' including its own tags. Without Singleline, "." does not cross a newline, so
                    ' the div must sit on one line. When nothing matches, finDax is "", the body
                    ' stays empty, rezultat is Nothing and the cell is left unchanged.
                    Dim finresp As New Regex("<div[^<>]*class=""formatted""[^<>]*>(?<content>.*?)</div>")
                    Dim finDax As String = finresp.Match(coloredDax).Value

                    ' Writing and closing an empty page is what creates body; this happens only on
                    ' the first formatted cell.
                    If IsNothing(xl_disp.body) Then
                        CType(xl_disp, mshtml.IHTMLDocument2).write("<html><body></body></html>")
                        CType(xl_disp, mshtml.IHTMLDocument2).close()
                    End If
                    ' Setting innerHTML does the parsing, so the first div in the document is the
                    ' matched "formatted" div.
                    xl_disp.body.innerHTML = finDax
                    Dim rezultat As mshtml.HTMLDivElement
                    rezultat = CType(xl_disp.getElementsByTagName("div").item(0), mshtml.HTMLDivElement)

                    If ListSaveBackgroundWorker.IsBusy AndAlso ListSaveBackgroundWorker.CancellationPending Then
                        Exit Sub
                    End If
                    If FormatAllSheetsBackgroundWorker.IsBusy AndAlso FormatAllSheetsBackgroundWorker.CancellationPending Then
                        Exit Sub
                    End If
                    If Not IsNothing(rezultat) Then
                        ' CRLF becomes LF, so each line break is one character in the cell. That
                        ' matches the br case below, which advances the position by 1.
                        cell.Value2 = rezultat.innerText.ToString.Replace(vbCrLf, vbLf)
                        Dim l As Integer = 0
                        ' textPosition is the 1-based position in the written text where the next node
                        ' starts. For example, a 3-character text node moves it from 1 to 4, and a
                        ' following br moves it to 5.
                        Dim textPosition As Integer = 1
                        Dim run_color As Color = Color.DarkGray
                        ' Only direct children are walked. Text nodes and whitespace-only spans
                        ' move the position without colouring, non-blank spans are coloured, br
                        ' adds one, and other node types do not move the position.
                        For Each html_obj In rezultat.childNodes
                            If ListSaveBackgroundWorker.IsBusy AndAlso ListSaveBackgroundWorker.CancellationPending Then
                                Exit Sub
                            End If
                            If FormatAllSheetsBackgroundWorker.IsBusy AndAlso FormatAllSheetsBackgroundWorker.CancellationPending Then
                                Exit Sub
                            End If
                            DoEvents()
                            Try
                                Dim showAnyway As Boolean = False
                                Select Case html_obj.nodeName.ToString.ToLower
                                    Case "#text"
                                        l = html_obj.nodeValue.Length
                                        textPosition = textPosition + l
                                    Case "span"
                                        l = html_obj.innerText.Length
                                        ' A span counts its whole innerText, nested text included,
                                        ' so l is the run length that gets coloured.
                                        If html_obj.innerText.ToString.Trim.Length > 0 Then
                                            showAnyway = True
                                        Else
                                            textPosition = textPosition + l

                                        End If
                                    Case "br"
                                        textPosition = textPosition + 1

                                End Select
                                If showAnyway Then
                                    Try
                                        ' A "parenthesis" class always gets a fixed grey. A style
                                        ' of the form "rgb(0, 112, 192)" splits into "0", " 112",
                                        ' " 192", which Integer.Parse accepts despite the spaces.
                                        ' Any other value goes to ColorTranslator.FromHtml.
                                        Dim styleColor As String = html_obj.style.getAttribute("color").ToString()
                                        If html_obj.className.ToLower = "parenthesis" Then
                                            run_color = Color.FromArgb(110, 110, 110)
                                        ElseIf styleColor.ToLower.Contains("rgb") Then
                                            Dim comps = html_obj.style.getAttribute("color").ToString.ToLower.Replace("rgb(", "").Replace(")", "").Split(","c)
                                            run_color = Color.FromArgb(Integer.Parse(comps(0)), Integer.Parse(comps(1)), Integer.Parse(comps(2)))
                                        Else
                                            run_color = ColorTranslator.FromHtml(styleColor)
                                        End If

                                        ' Characters is 1-based, so with textPosition 4 and l 3 it
                                        ' colours characters 4 to 6 and then moves the position to
                                        ' 7.
                                        cell.Characters(textPosition, l).Font.Color = ColorTranslator.ToOle(run_color)
                                        textPosition = textPosition + l
                                    Catch
                                    End Try
                                End If
                            Catch ex As Exception
                                Debug.Print(ex.Message)
                            End Try
                        Next


                    End If

                Catch ex As Exception
                    Debug.Print(ex.Message)
                End Try
            Next
        Catch ex As Exception
            MsgLogBox.LogWrite(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Toggles deletion for every chosen target measure. Deleted goes back to Unchanged, Unchanged
    ''' becomes Deleted, and Added is removed outright. Any other status is left as it is.
    ''' </summary>
    Private Sub DoDeleteTarget()
        Try
            ' ToList takes a snapshot, so TargetMeasures can be changed inside the loop without
            ' breaking the enumeration.
            Dim allSel = (From m In TargetMeasures Where m.IsChoosen).ToList
            For Each mea In allSel
                If mea.Status = MeasureActions.Deleted Then
                    mea.Status = MeasureActions.Unchanged
                Else
                    If mea.Status = MeasureActions.Unchanged Then
                        mea.Status = MeasureActions.Deleted
                    Else
                        If mea.Status = MeasureActions.Added Then
                            TargetMeasures.Remove(mea)
                        End If
                    End If
                End If
            Next
        Catch ex As Exception
            MsgLogBox.LogWrite(ex)
        End Try
    End Sub


    ''' <summary>
    ''' Removes every chosen source measure. The ToList snapshot lets SourceMeasures change while
    ''' the loop runs.
    ''' </summary>
    Private Sub DoDeleteSource()
        Try
            Dim allSel = (From mea In SourceMeasures Where mea.IsChoosen).ToList
            For Each mea In allSel
                SourceMeasures.Remove(mea)
            Next
        Catch ex As Exception
            MsgLogBox.LogWrite(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Sets up the window when it loads. Any error is logged, and the window still opens.
    ''' </summary>
    Private Sub Window_Loaded(sender As Object, e As RoutedEventArgs)
        Dim wBook As Workbook = Nothing

        Try
            If My.Settings.IsLoadDefaultListDirectly Then
                SourceFileName = Melvotix.Registration.ExcelMeasuresPath
            End If
            ' The title is looked up in the language texts using the window's Tag as key.
            Me.Title = IXRERIA.LANG.Language.ModLang.TXT(Tag, Nothing)

            CodeLang = IXRERIA.LANG.Language.ModLang.ReadRegistry(Registry.CurrentUser, "Software\IXRERIA\MelvoTix 17", "CodeLanguage")
            ' For Hebrew, message boxes read right to left, only the current thread's culture
            ' changes, and MessageBoxManager is given Hebrew button captions. Errors here are only
            ' printed, so loading goes on.
            If CodeLang = "he" Then
                Try
                    MsgOptions = MessageBoxOptions.RightAlign Or MessageBoxOptions.RtlReading
                    System.Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("he-IL")
                    System.Threading.Thread.CurrentThread.CurrentUICulture = System.Threading.Thread.CurrentThread.CurrentCulture
                    System.Windows.Forms.MessageBoxManager.Cancel = "ביטול"
                    System.Windows.Forms.MessageBoxManager.OK = "בסדר"
                    System.Windows.Forms.MessageBoxManager.No = "לא"
                    System.Windows.Forms.MessageBoxManager.Yes = "כן"
                    System.Windows.Forms.MessageBoxManager.Register()
                Catch ex As Exception
                    Debug.Print(ex.Message)
                End Try
            End If

            ' Without WorkerSupportsCancellation, a CancelAsync call on these workers throws
            ' InvalidOperationException. It also lets the CancellationPending checks in FormatDAX
            ' ever become true.
            FormatAllSheetsBackgroundWorker.WorkerSupportsCancellation = True
            ListSaveBackgroundWorker.WorkerSupportsCancellation = True
            ModelSaveBackgroundWorker.WorkerSupportsCancellation = True
            AdditionalModelsSaveBackgroundWorker.WorkerSupportsCancellation = True
            TargetBackgroundWorker.WorkerSupportsCancellation = True

            Me.Activate()

        Catch ex As Exception
            MsgLogBox.LogWrite(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Refills SourceSheets from the workbook's sheet names; when there is no workbook, the single
    ''' placeholder "Default Measures" is used.
    ''' </summary>
    Public Sub LoadSourceSheets(wbSource As Workbook)
        Try
            SourceSheets.Clear()
            If Not IsNothing(wbSource) Then
                For Each xSheet As Worksheet In wbSource.Worksheets
                    SourceSheets.Add(xSheet.Name)
                Next
            Else
                SourceSheets.Add("Default Measures")
            End If

            If Not IsNothing(SourceSheets) AndAlso SourceSheets.Count > 0 Then
                Try
                    ' With no workbook, or if reading the active sheet fails, the catch selects
                    ' the first entry, which is "Default Measures" when there is no workbook.
                    SelectedSheet = wbSource.ActiveSheet.Name
                Catch
                    SelectedSheet = SourceSheets(0)
                End Try
            End If
        Catch ex As Exception
            MsgLogBox.LogWrite(ex)
        End Try
    End Sub


    ''' <summary>
    ''' Returns the workbook for SourceFileName, or Nothing when the file does not exist or cannot
    ''' be opened. An Excel instance is created in XLApp on first use.
    ''' </summary>
    Public Function GetSourceExcel(Optional isReadOnly As Boolean = True) As Workbook
        Dim wbSource As Workbook = Nothing
        Dim isVisible As Boolean = True
        Try
            Try
                If IsNothing(XLApp) Then XLApp = New Excel.Application
                ' The match compares only the file name, so an open book with the same name from
                ' another folder is reused.
                Dim opBook = XLApp.Workbooks.Cast(Of Workbook).FirstOrDefault(Function(w) w.Name = Path.GetFileName(SourceFileName))
                If IsNothing(opBook) Then
                    If File.Exists(SourceFileName) Then


                        ' If opening with the requested access fails, a second read-only open is
                        ' tried, and a failure there leaves wbSource as Nothing.
                        Try
                            wbSource = XLApp.Workbooks.Open(SourceFileName, ReadOnly:=isReadOnly)
                        Catch
                            Try
                                wbSource = XLApp.Workbooks.Open(SourceFileName, ReadOnly:=True)
                            Catch
                            End Try
                        End Try
                    End If
                Else
                    wbSource = opBook
                    ' A book that was already open keeps its window visibility; a freshly opened
                    ' one is made visible.
                    isVisible = wbSource.Windows(1).Visible
                End If
                Try
                    ' When write access is asked for but the book is read-only, its access is
                    ' switched. Errors here, including a Nothing wbSource, are swallowed.
                    If Not isReadOnly AndAlso CBool(wbSource.ReadOnly) Then
                        wbSource.ChangeFileAccess(XlFileAccess.xlReadWrite)
                    End If
                    wbSource.Windows(1).Visible = isVisible
                    wbSource.Windows(1).WindowState = XlWindowState.xlMinimized
                Catch
                End Try

            Catch ex As Exception
                MsgLogBox.LogWrite(ex)
            End Try
        Finally
            ' Runs whatever happened above, so this window comes back to the front after Excel
            ' work.
            Me.Activate()
        End Try
        Return wbSource
    End Function

End Class
End Namespace
