' Refreshes and repoints Excel pivot tables and reads OLAP schema information over ADO.
' RefreshPivot and ChangeCube attach to a running Excel instance and find a pivot table from the
' active sheet, cell or chart. Both switch the thread culture to the LocaleXlApp culture for the
' Excel calls and restore the original culture in a Finally block. ReturnMeasInCube and
' ReturnDimInCube fill the shared rsMeas recordset through the shared clSet connection, and
' Dispose closes both.
Imports Xceed.SmartUI
Imports System.Runtime.InteropServices
Imports Xceed.SmartUI.Controls
Imports microsoft.Office.Interop
Imports IXRERIA.UI.Xls
Imports ADODB
Imports IXRERIA.Logs
Imports IXRERIA.Logs.Msg
Imports IXRERIA.Melvotix.Registration
Imports IXRERIA.LANG.Language
Public Class ClRefresh
    Implements System.IDisposable
    ''' <summary>
    ''' Holds whichever schema rowset was loaded last; the measures and dimensions functions both
    ''' overwrite it, and Dispose closes it.
    ''' </summary>
    Private rsMeas As ADODB.Recordset
    ''' <summary>
    ''' Created with the instance and used for the ADO connection and cube name; Dispose disposes
    ''' it.
    ''' </summary>
    Private clSet As New ClDataSettings
    <CLSCompliant(False)>
    Sub RefreshPivot(Optional ByVal PivName As String = "", Optional ByRef XlsApp As Excel.Application = Nothing)
        Msg.MsgLogBox.LogTo = LogFile.LogDestiny.FileAndMsgBox
        Dim  PivT As Excel.PivotTable = Nothing
        Dim currentCulture As System.Globalization.CultureInfo = System.Globalization.CultureInfo.CurrentCulture
        Dim excelCulture As System.Globalization.CultureInfo = currentCulture
        Dim linkedExcel As Boolean
        Try
            ' Excel is driven under the LocaleXlApp culture; the original culture is kept in
            ' currentCulture and restored at the end.
            excelCulture = New System.Globalization.CultureInfo(LocaleXlApp)
            System.Threading.Thread.CurrentThread.CurrentCulture = excelCulture
            If XlsApp Is Nothing Then
                Try
                    XlsApp = GetObject(, "Excel.Application")
                Catch ex As Exception
                    Msg.MsgLogBox.MsgBox(ex, False)
                    ' This exit is still inside the outer Try, so the Finally runs: XlsApp is
                    ' Nothing, so nothing is quit, and the culture is restored.
                    Exit Sub
                End Try
            Else
                linkedExcel = True
            End If
            Try
                If PivName <> "" Then
                    Try
                        ' A named pivot that is not on the active sheet throws here; the error is
                        ' ignored and handled by the Nothing check below.
                        PivT = CType(XlsApp.ActiveSheet.PivotTables(PivName), Excel.PivotTable)
                    Catch ex As Exception
                    End Try
                Else
                    Try
                        PivT = XlsApp.ActiveCell.PivotTable
                    Catch ex As Exception
                        Msg.MsgLogBox.LogWrite(ex)
                    End Try
                End If
                If PivT Is Nothing Then
                    Try
                        If XlsApp.ActiveSheet Is Nothing Then
                            Msg.MsgLogBox.LogWrite(TXT("Not found Pivot ", Nothing) & PivName & " or Sheet ")
                        Else
                            Msg.MsgLogBox.LogWrite(TXT("Not found Pivot ", Nothing) & PivName & " on Sheet " & XlsApp.ActiveSheet.Name)
                        End If
                    Catch ex As Exception
                        Msg.MsgLogBox.LogWrite(ex)
                    End Try
                    Exit Sub
                End If
                Try
                    ' OLAPUDFSecurity is written as 1 under the key for the running Excel version
                    ' before the update, and written back to 0 once the update succeeds.
                    My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Microsoft\Office\" & PivT.Application.Version & "\Excel\Options\", "OLAPUDFSecurity", 1, Microsoft.Win32.RegistryValueKind.DWord)
                    PivT.Application.StatusBar = TXT("Refreshing", Nothing) & " " & PivT.Name & "..."

                    ' For .xlsx workbooks, screen updating is switched on and then off before the
                    ' refresh; the Finally switches it back on.
                    If PivT.Application.ActiveWorkbook.FileFormat = Excel.XlFileFormat.xlOpenXMLWorkbook Then
                        PivT.Application.ScreenUpdating = True
                        PivT.Application.ScreenUpdating = False
                    End If
                    ' The three case-insensitive tests pick out an OLE DB MSOLAP connection that
                    ' names a .cub file. For example, "OLEDB;Provider=MSOLAP;Data Source=a.cub"
                    ' passes all three. ".CUB" must appear after the first character.
                    If InStr(PivT.PivotCache.Connection, ".CUB", CompareMethod.Text) > 1 AndAlso InStr(PivT.PivotCache.Connection, "Provider=MSOLAP", CompareMethod.Text) > 0 AndAlso InStr(PivT.PivotCache.Connection, "OLEDB", CompareMethod.Text) > 0 Then
                        With PivT.PivotCache
                            .UpgradeOnRefresh = False
                            ' The current connection string is copied into LocalConnection so that
                            ' UseLocalConnection can switch the cache onto it before the update.
                            .LocalConnection = .Connection
                            .Connection = .Connection
                            .EnableRefresh = True
                            Try
                                .UseLocalConnection = True
                                .MaintainConnection = True
                                .RobustConnect = Excel.XlRobustConnect.xlAsRequired
                                PivT.Update()
                            Catch ex As Exception
                                Beep()
                                Msg.MsgLogBox.LogWrite(ex)
                            Finally
                                ' The connection is held open only while the update runs.
                                .MaintainConnection = False
                            End Try
                        End With
                    Else
                        PivT.Update()
                    End If
                    My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Microsoft\Office\" & PivT.Application.Version & "\Excel\Options\", "OLAPUDFSecurity", 0, Microsoft.Win32.RegistryValueKind.DWord)
                Catch ex As Exception
                    Msg.MsgLogBox.MsgBox(ex, False)
                Finally
                    If PivT.Application.ActiveWorkbook.FileFormat = Excel.XlFileFormat.xlOpenXMLWorkbook Then
                        PivT.Application.ScreenUpdating = True
                    End If
                End Try
                PivT.Application.StatusBar = Nothing

            Catch ex As Exception
                Msg.MsgLogBox.MsgBox(ex, False)
                Exit Sub
            End Try
        Catch ex As Exception
            Msg.MsgLogBox.MsgBox(ex, False)
        Finally
            ' FinalReleaseComObject drops every reference the runtime callable wrapper holds on
            ' the pivot table.
            If PivT IsNot Nothing Then
                Try
                    Marshal.FinalReleaseComObject(PivT)
                Catch ex As Exception
                    Msg.MsgLogBox.LogWrite(ex)
                End Try
            End If
            PivT = Nothing
            If linkedExcel = False Then
                If XlsApp IsNot Nothing Then
                    Try
                        XlsApp.Quit()
                    Catch ex As Exception
                    End Try
                    Try

                        Marshal.FinalReleaseComObject(XlsApp)
                    Catch ex As Exception
                    End Try
                End If
                XlsApp = Nothing
            End If
            ' The culture is restored after Excel is released, whichever path ended the method.
            Threading.Thread.CurrentThread.CurrentCulture = currentCulture

            ' These calls collect and finalize any remaining COM wrappers, so released Excel
            ' objects are let go at once.
            GC.Collect()
            GC.WaitForPendingFinalizers()
        End Try
    End Sub
    ''' <summary>
    ''' Returns True when the measures schema rowset is loaded into rsMeas. The rowset is filtered
    ''' to the cube named by clSet.ConnectionCube. The pattern has no wildcard, so it matches that
    ''' name only. On any error it shows the exception and returns False.
    ''' </summary>
    Function ReturnMeasInCube() As Boolean
        Try
            clSet.OpenConnection()
            rsMeas = clSet.adoCn.OpenSchema(ADODB.SchemaEnum.adSchemaMeasures)
            rsMeas.Filter = "CUBE_NAME LIKE '" & clSet.ConnectionCube & "'"
        Catch exc As COMException
            Msg.MsgLogBox.MsgBox(exc, False)
            Return False
        Catch ex As Exception
            Msg.MsgLogBox.MsgBox(ex, False)
            Return False

        End Try
        Return True
    End Function
    ''' <summary>
    ''' Works like ReturnMeasInCube but loads the dimensions schema, replacing whatever rsMeas held
    ''' before.
    ''' </summary>
    Function ReturnDimInCube() As Boolean
        Try
            clSet.OpenConnection()
            rsMeas = clSet.adoCn.OpenSchema(ADODB.SchemaEnum.adSchemaDimensions)
            rsMeas.Filter = "CUBE_NAME LIKE '" & clSet.ConnectionCube & "'"
        Catch exc As COMException
            Msg.MsgLogBox.MsgBox(exc, False)
            Return False
        Catch ex As Exception
            Msg.MsgLogBox.MsgBox(ex, False)
            Return False

        End Try
        Return True
    End Function
    ''' <summary>
    ''' Early Exit Function paths leave the result at its Long default of 0; only an exception
    ''' caught by the outer handler sets 1. The Finally block runs on every exit, including the Exit
    ''' Function statements inside the nested Try blocks.
    ''' </summary>
    Function ChangeCube() As Long ' 0 - ТАК 1 - НЕТ
        Dim XLA As Object = Nothing
        Dim PivT As Object = Nothing
        Dim PCache As Object = Nothing
        ' Only the culture name is kept; a new CultureInfo is built from it when the method ends.
        Dim CurrentCulture As String = System.Globalization.CultureInfo.CurrentCulture.Name
        System.Threading.Thread.CurrentThread.CurrentCulture = System.Globalization.CultureInfo.CreateSpecificCulture(LocaleXlApp)
        Try
            XLA = GetObject(, "Excel.application")
            Dim catalog, cube, Settings As String
            Dim frm As ch_frmConnection
            Dim cl As ClDataSettings
            Try
                ' The pivot is taken from the active cell first, then from the active chart's
                ' pivot layout.
                PivT = XLA.ActiveCell.PivotTable
            Catch ex As Exception
                Try
                    PivT = XLA.ActiveChart.PivotLayout.PivotTable
                Catch ex2 As Exception
                    ' Neither source has a pivot table, so the objects gathered so far are
                    ' released before leaving.
                    If clSet IsNot Nothing AndAlso Marshal.IsComObject(clSet) Then
                        Marshal.FinalReleaseComObject(clSet)
                        clSet = Nothing
                    End If
                    If PCache IsNot Nothing Then
                        Marshal.FinalReleaseComObject(PCache)
                        PCache = Nothing
                    End If
                    If XLA IsNot Nothing Then
                        Marshal.FinalReleaseComObject(XLA)
                        XLA = Nothing
                    End If
                    If PivT IsNot Nothing Then
                        Marshal.FinalReleaseComObject(PivT)
                        PivT = Nothing
                    End If
                    Exit Function
                End Try
            End Try
            Try
                frm = New ch_frmConnection
                cl = New ClDataSettings
                With frm
                    ' The name label and field are hidden, so the dialog asks only for source,
                    ' catalog and cube.
                    .Label4.Visible = False
                    .TxtName.Visible = False
                    .WindowState = FormWindowState.Normal
                    .TopLevel = True
                    If .ShowDialog = System.Windows.Forms.DialogResult.OK Then
                        ' Only after OK are the source, catalog and cube read from the form's
                        ' clCube settings.
                        cl = .clCube
                        With cl
                            Settings = .ConnectionSource
                            catalog = .ConnectionCatalog
                            cube = .ConnectionCube
                        End With
                    Else
                        Exit Function
                    End If
                End With
                cl = Nothing
                frm = Nothing
                PCache = PivT.pivotcache
                ' The cache is pointed at the chosen server and catalog through an MSOLAP.2 OLE DB
                ' string, and the cube name becomes the command text.
                PCache.Connection = "OLEDB;Provider=MSOLAP.2;Persist Security Info=True;Data Source=" & Settings & ";Initial Catalog=" & catalog & ";Client Cache Size=25;Auto Synch Period=10000"
                PCache.commandtext = cube
            Catch ex As Exception
                Msg.MsgLogBox.MsgBox(ex, False)
                Exit Function
            Finally
                cl = Nothing
                frm = Nothing
            End Try

            ChangeCube = 0
        Catch ex As Exception
            Msg.MsgLogBox.MsgBox(ex, False)
            ChangeCube = 1
        Finally
            ' The Finally block releases the cache, the pivot table and Excel in that order, then
            ' restores the caller's culture.
            clSet = Nothing
            If PCache IsNot Nothing Then
                Marshal.FinalReleaseComObject(PCache)
                PCache = Nothing
            End If
            If PivT IsNot Nothing Then
                Marshal.FinalReleaseComObject(PivT)
                PivT = Nothing
            End If
            If XLA IsNot Nothing Then
                Marshal.FinalReleaseComObject(XLA)
                XLA = Nothing
            End If
            System.Threading.Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo(CurrentCulture)
        End Try
    End Function
#Region "IDisposable Support"
    ''' <summary>
    ''' Set after the first Dispose call, so later calls do nothing.
    ''' </summary>
    Private disposedValue As Boolean = False ' Для выявления избыточных вызовов

    ' IDisposable
    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not Me.disposedValue Then
            If disposing Then
            End If
            ' If Close fails, the reference is dropped instead, and clean-up carries on to clSet.
            If rsMeas IsNot Nothing Then
                Try
                    rsMeas.Close()
                Catch ex As Exception
                    rsMeas = Nothing
                End Try
            End If
            ' clSet is disposed whether Dispose was called directly or with disposing set to
            ' False.
            clSet.Dispose()
            clSet = Nothing
        End If
        Me.disposedValue = True
    End Sub


    Public Sub Dispose() Implements IDisposable.Dispose
        ' Не изменяйте этот код. Разместите код очистки выше в методе Dispose(disposing As Boolean).
        Dispose(True)
        ' Dispose has already run, so finalization is suppressed for this object.
        GC.SuppressFinalize(Me)
    End Sub
#End Region

End Class
