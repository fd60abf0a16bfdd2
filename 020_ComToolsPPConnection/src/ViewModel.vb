' Backs a WPF window that keeps two lists of Excel workbook paths. Workbooks in the first list
' have their data-model connection checked and repointed at a SQL server and database; workbooks
' in the second have their date connection repointed at a date Excel file. Each list is stored in
' its own tracking workbook under WorkPath, with paths in column A from row 2, a status per row in
' column B and the target settings in column C. Load and Save methods copy a list between that
' sheet and the bound dependency properties, and the dialog methods add paths or choose the date
' file. Run drives either list: Update runs a fix pass and then validates, and any other action
' forces a full re-validation. Rows whose status contains "Validated OK" are skipped, so progress
' carries across passes and from a fix into the validation after it.
Imports System
Imports ComToolsPPConnection.Helper
Imports System.IO
Imports IXRERIA.Melvotix.Registration
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports System.Runtime.InteropServices.Marshal ' I use it for invoking ReleseComObject
Imports COMException = System.Runtime.InteropServices.COMException
Imports System.Collections.ObjectModel
Imports System.Windows


''' <summary>
''' Inherits DependencyObject so the properties registered below can be bound from XAML and tell the
''' view about changes made through SetValue.
''' </summary>
Public Class ViewModel
    Inherits DependencyObject
    ''' <summary>
    ''' The connection list's tracking workbook sits directly in WorkPath, and its sheet takes the
    ''' file name without extension, "ChangeConnectionBatchGroup".
    ''' </summary>
    Private Const strExcelGroup As String = "ChangeConnectionBatchGroup.xlsx"
    ''' <summary>
    ''' The date list's tracking workbook is kept in the RobotMetadataFolder subfolder, and its
    ''' sheet is named "ChangeDateConnectionBatchGroup".
    ''' </summary>
    Private Const strExcelDateGroup As String = "ChangeDateConnectionBatchGroup.xlsx"
    ''' <summary>
    ''' The host Excel instance. The validate and fix methods set its cursor without a null check,
    ''' and the Load and Save methods use it to add a tracking workbook when none exists yet.
    ''' </summary>
    Property XLApp As Microsoft.Office.Interop.Excel.Application = Nothing
    ''' <summary>
    ''' The workbook targeted by the isCurrentOnly branches of FixPPConnection and
    ''' FixDateConnection, which read its Model and FullName.
    ''' </summary>
    Property CurrentWB As Microsoft.Office.Interop.Excel.Workbook = Nothing ' when user selects for current 
    ''' <summary>
    ''' This window is closed at the start of each validate or fix run, and the date methods then
    ''' set it to Nothing.
    ''' </summary>
    Property Owner As System.Windows.Window = Nothing
    ''' <summary>
    ''' Upper bound on fix passes over a list. A batch fix stops earlier as soon as a pass finds no
    ''' workbook that needs repair.
    ''' </summary>
    Property Repeats As Int16 = 5
    ''' <summary>
    ''' Every registered property defaults to Nothing, which is why the constructor creates the
    ''' collections and fills Server and DB.
    ''' </summary>
    Public Shared ReadOnly RunActionProperty As DependencyProperty = DependencyProperty.Register("RunAction", GetType(RunActions), GetType(ViewModel))
    Public Shared ReadOnly SourcesProperty As DependencyProperty = DependencyProperty.Register("Sources", GetType(ObservableCollection(Of String)), GetType(ViewModel))
    Public Shared ReadOnly DateSourcesProperty As DependencyProperty = DependencyProperty.Register("DateSources", GetType(ObservableCollection(Of String)), GetType(ViewModel))
    Public Shared ReadOnly ResultsProperty As DependencyProperty = DependencyProperty.Register("Results", GetType(ObservableCollection(Of String)), GetType(ViewModel))
    Public Shared ReadOnly ServerProperty As DependencyProperty = DependencyProperty.Register("Server", GetType(String), GetType(ViewModel))
    Public Shared ReadOnly DBProperty As DependencyProperty = DependencyProperty.Register("DB", GetType(String), GetType(ViewModel))
    Public Shared ReadOnly DatePathProperty As DependencyProperty = DependencyProperty.Register("DatePath", GetType(String), GetType(ViewModel))

    ''' <summary>
    ''' Run treats Update as fix then validate, and any other value as a forced re-validation that
    ''' clears all stored statuses.
    ''' </summary>
    Public Property RunAction As RunActions
        Get
            Return GetValue(RunActionProperty)
        End Get
        Set(ByVal value As RunActions)
            SetValue(RunActionProperty, value)
        End Set
    End Property

    ''' <summary>
    ''' Paths of workbooks whose SQL model connection is checked and fixed. List order decides the
    ''' tracking row, so the first path goes to row 2, the second to row 3.
    ''' </summary>
    Public Property Sources As ObservableCollection(Of String)
        Get
            Return GetValue(SourcesProperty)
        End Get
        Set(ByVal value As ObservableCollection(Of String))
            SetValue(SourcesProperty, value)
        End Set
    End Property

    ''' <summary>
    ''' Paths of workbooks whose date connection is pointed at DatePath, tracked row by row in the
    ''' date tracking workbook in the same way.
    ''' </summary>
    Public Property DateSources As ObservableCollection(Of String)
        Get
            Return GetValue(DateSourcesProperty)
        End Get
        Set(ByVal value As ObservableCollection(Of String))
            SetValue(DateSourcesProperty, value)
        End Set
    End Property

    Public Property Results As ObservableCollection(Of String)
        Get
            Return GetValue(ResultsProperty)
        End Get
        Set(ByVal value As ObservableCollection(Of String))
            SetValue(ResultsProperty, value)
        End Set
    End Property

    ''' <summary>
    ''' Target SQL server for the batch fix. It is read from C2 of the tracking sheet and falls back
    ''' to SQLServerName when that cell is empty.
    ''' </summary>
    Public Property Server As String
        Get
            Return GetValue(ServerProperty)
        End Get
        Set(ByVal value As String)
            SetValue(ServerProperty, value)
        End Set
    End Property

    ''' <summary>
    ''' Target database for the batch fix. It is read from C3 of the tracking sheet and falls back
    ''' to SQLDBName when that cell is empty.
    ''' </summary>
    Public Property DB As String
        Get
            Return GetValue(DBProperty)
        End Get
        Set(ByVal value As String)
            SetValue(DBProperty, value)
        End Set
    End Property

    ''' <summary>
    ''' Full path of the date Excel file that date connections are set to. It is stored in C2 of the
    ''' date tracking sheet, and FixDateConnection refuses to start when the file does not exist.
    ''' </summary>
    Public Property DatePath As String
        Get
            Return GetValue(DatePathProperty)
        End Get
        Set(ByVal value As String)
            SetValue(DatePathProperty, value)
        End Set
    End Property

    ''' <summary>
    ''' Dependency properties start as Nothing, so both lists are created here and Server and DB
    ''' take the registration values. Reading the tracking workbooks is left to LoadSources and
    ''' LoadDateSources.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        With Me
            If IsNothing(.Sources) Then .Sources = New ObservableCollection(Of String)
            If IsNothing(.DateSources) Then .DateSources = New ObservableCollection(Of String)
            .ResetConnectionInfo()
        End With
    End Sub

    ''' <summary>
    ''' Opens or creates the tracking workbook and its named sheet, appends the column A paths to
    ''' Sources, and reads Server from C2 and DB from C3. Paths are appended rather than replaced,
    ''' so calling this twice lists every path twice.
    ''' </summary>
    Friend Sub LoadSources()
        Dim xlWs As Microsoft.Office.Interop.Excel.Worksheet = Nothing
        Dim xlWB As Microsoft.Office.Interop.Excel.Workbook = Nothing
        Try
            Dim strFileName = IO.Path.Combine(IXRERIA.Melvotix.Registration.WorkPath, strExcelGroup)
            ' A missing file is created and saved at once, so every later SaveAs in this class
            ' targets the same path.
            If IO.File.Exists(strFileName) Then
                xlWB = GetExcelWorkbook(strFileName, XLApp, False)
                ' Alerts are turned off on whichever application holds the workbook, so later
                ' saves over the file do not prompt.
                xlWB.Application.DisplayAlerts = False
            Else
                XLApp.DisplayAlerts = False
                xlWB = XLApp.Workbooks.Add
                xlWB.SaveAs(strFileName)
            End If
            ' Indexing Worksheets by a name that does not exist throws, so the catch is the
            ' first-use path that adds, names and saves the sheet.
            Try
                xlWs = xlWB.Worksheets(IO.Path.GetFileNameWithoutExtension(strFileName))
            Catch
                xlWs = xlWB.Worksheets.Add
                xlWs.Name = IO.Path.GetFileNameWithoutExtension(strFileName)
                xlWB.SaveAs(strFileName)
            End Try
            ' Row 1 holds the header written by SaveSources, so reading starts at row 2 and stops
            ' at the first empty cell. With paths in A2:A4, three are read and A5 ends the loop; a
            ' gap in column A hides every path below it.
            Dim rw As Integer = 1
            With Me
                Do
                    rw += 1
                    Dim v As String = xlWs.Range("A" & CStr(rw)).Value2
                    If String.IsNullOrEmpty(v) Then
                        Exit Do
                    Else
                        .Sources.Add(v)
                    End If
                Loop
                ' Value2 of an empty cell comes back as Nothing, which the two checks below
                ' replace with the registration defaults.
                .Server = xlWs.Range("C2").Value2
                .DB = xlWs.Range("C3").Value2
                If String.IsNullOrEmpty(.Server) Then .Server = IXRERIA.Melvotix.Registration.SQLServerName
                If String.IsNullOrEmpty(.DB) Then .DB = IXRERIA.Melvotix.Registration.SQLDBName
            End With
        Catch ex As Exception
            IXRERIA.Logs.Msg.MsgLogBox.MsgBox(ex)
        Finally
            ' The sheet and workbook wrappers are released and a collection is forced, so the
            ' references taken here are dropped before the method returns.
            If Not IsNothing(xlWs) Then ReleaseComObject(xlWs)
            If Not IsNothing(xlWB) Then ReleaseComObject(xlWB)
            GC.Collect()
            GC.WaitForPendingFinalizers()
        End Try
    End Sub

    ''' <summary>
    ''' Subfolder of WorkPath that holds the date tracking workbook. Every date method creates it
    ''' when it is missing.
    ''' </summary>
    Const RobotMetadataFolder As String = "TempRobotMetadata"

    ''' <summary>
    ''' Same flow as LoadSources for the date list, but the workbook lives in RobotMetadataFolder
    ''' and only C2, the date file path, is read. Paths are appended to DateSources as they are
    ''' read.
    ''' </summary>
    Friend Sub LoadDateSources()
        Dim xlWs As Microsoft.Office.Interop.Excel.Worksheet = Nothing
        Dim xlWB As Microsoft.Office.Interop.Excel.Workbook = Nothing
        Try
            Dim strFolder As String = IO.Path.Combine(IXRERIA.Melvotix.Registration.WorkPath, RobotMetadataFolder)
            If Not IO.Directory.Exists(strFolder) Then IO.Directory.CreateDirectory(strFolder)
            Dim strFileName = IO.Path.Combine(strFolder, strExcelDateGroup)
            If IO.File.Exists(strFileName) Then
                xlWB = GetExcelWorkbook(strFileName, XLApp, False)
                xlWB.Application.DisplayAlerts = False
            Else
                XLApp.DisplayAlerts = False
                xlWB = XLApp.Workbooks.Add
                xlWB.SaveAs(strFileName)
            End If
            Try
                xlWs = xlWB.Worksheets(IO.Path.GetFileNameWithoutExtension(strFileName))
            Catch
                xlWs = xlWB.Worksheets.Add
                xlWs.Name = IO.Path.GetFileNameWithoutExtension(strFileName)
                xlWB.SaveAs(strFileName)
            End Try
            ' Same row rule as LoadSources: data runs from row 2 down to the first empty cell in
            ' column A.
            Dim rw As Integer = 1
            With Me
                Do
                    rw += 1
                    Dim v As String = xlWs.Range("A" & CStr(rw)).Value2
                    If String.IsNullOrEmpty(v) Then
                        Exit Do
                    Else
                        .DateSources.Add(v)
                    End If
                Loop
                ' DatePath takes C2 as it is. An empty cell leaves it Nothing, and
                ' FixDateConnection then stops at its file check.
                .DatePath = xlWs.Range("C2").Value2
            End With
        Catch ex As Exception
            IXRERIA.Logs.Msg.MsgLogBox.MsgBox(ex)
        Finally
            If Not IsNothing(xlWs) Then ReleaseComObject(xlWs)
            If Not IsNothing(xlWB) Then ReleaseComObject(xlWB)
            GC.Collect()
            GC.WaitForPendingFinalizers()
        End Try
    End Sub

    ''' <summary>
    ''' Puts Server and DB back to the registration values. A failure while reading them is shown to
    ''' the user rather than thrown to the caller.
    ''' </summary>
    Friend Sub ResetConnectionInfo()
        Try
            With Me
                .Server = IXRERIA.Melvotix.Registration.SQLServerName
                .DB = IXRERIA.Melvotix.Registration.SQLDBName
            End With
        Catch ex As Exception
            IXRERIA.Logs.Msg.MsgLogBox.MsgBox(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Reads the smallest xlfile value in tblDateDefenitions into DatePath. An empty table yields
    ''' DBNull and leaves DatePath unchanged. Errors only reach the debug output, so a failed query
    ''' gives the user no message.
    ''' </summary>
    Friend Sub ReloadDatePath()
        Dim sqlCon As SqlConnection = Nothing
        Dim strSQL = "select min(xlfile) from tblDateDefenitions"
        Try
            sqlCon = New SqlConnection()
            ' The connection string is built with the long timeout option of SqlConstr.
            sqlCon.ConnectionString = IXRERIA.Melvotix.Registration.SqlConstr(IXRERIA.Melvotix.Registration.TimeOut.longTimeout)
            sqlCon.Open()
            Using cmd As New SqlCommand(strSQL, sqlCon)
                Dim res As Object = cmd.ExecuteScalar()
                If Not IsNothing(res) AndAlso Not IsDBNull(res) Then
                    DatePath = res
                End If
            End Using
        Catch ex As Exception
            Debug.Print(ex.Message)
        Finally
            If Not IsNothing(sqlCon) Then sqlCon.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Lets the user pick one Excel file as DatePath, starting in the metadata subfolder of
    ''' WorkPath when that folder exists. Closing the dialog without choosing leaves DatePath as it
    ''' was.
    ''' </summary>
    Friend Sub ChooseDatePath()
        Dim fOpen As Microsoft.Win32.OpenFileDialog
        Try
            fOpen = New Microsoft.Win32.OpenFileDialog()
            fOpen.Multiselect = False
            fOpen.InitialDirectory = IXRERIA.Melvotix.Registration.WorkPath
            Dim metadataFolder As String = IO.Path.Combine(fOpen.InitialDirectory, "metadata")
            If IO.Directory.Exists(metadataFolder) Then fOpen.InitialDirectory = metadataFolder
            fOpen.CheckFileExists = True
            ' The *.xls* pattern admits .xls, .xlsx, .xlsm and .xlsb files alike.
            fOpen.Filter = "Excel|*.xls*"
            ' ShowDialog returns a nullable Boolean, and only True enters the branch.
            If fOpen.ShowDialog() Then
                DatePath = fOpen.FileName
            End If
        Catch ex As Exception
            IXRERIA.Logs.Msg.MsgLogBox.MsgBox(ex)
        Finally
        End Try
    End Sub

    ''' <summary>
    ''' Adds one or more chosen workbooks to Sources, starting in the Reports subfolder when it
    ''' exists. A path already listed by exact, case-sensitive match is skipped, so picking the same
    ''' file twice adds it once. A failure on one path is printed to debug and the rest are still
    ''' added.
    ''' </summary>
    Friend Sub AddSourceFile()
        Dim fOpen As Microsoft.Win32.OpenFileDialog
        Try
            fOpen = New Microsoft.Win32.OpenFileDialog()
            fOpen.Multiselect = True
            fOpen.InitialDirectory = IXRERIA.Melvotix.Registration.WorkPath
            Dim reportsFolder As String = IO.Path.Combine(fOpen.InitialDirectory, "Reports")
            If IO.Directory.Exists(reportsFolder) Then fOpen.InitialDirectory = reportsFolder
            fOpen.CheckFileExists = True
            fOpen.Filter = "Excel|*.xls*"
            If fOpen.ShowDialog() Then
                ' Covers a binding that has set Sources to Nothing since construction.
                If IsNothing(Sources) Then Sources = New ObservableCollection(Of String)
                For Each strFileName As String In fOpen.FileNames
                    Try
                        If Not Sources.Contains(strFileName) Then Sources.Add(strFileName)
                    Catch ex As Exception
                        Debug.Print(ex.Message)
                    Finally
                    End Try
                Next
            End If
        Catch ex As Exception
            IXRERIA.Logs.Msg.MsgLogBox.MsgBox(ex)
        Finally
        End Try
    End Sub

    ''' <summary>
    ''' Same as AddSourceFile but fills DateSources. It also starts in the Reports folder, not the
    ''' metadata one.
    ''' </summary>
    Friend Sub AddDateSourceFile()
        Dim fOpen As Microsoft.Win32.OpenFileDialog
        Try
            fOpen = New Microsoft.Win32.OpenFileDialog()
            fOpen.Multiselect = True
            fOpen.InitialDirectory = IXRERIA.Melvotix.Registration.WorkPath
            Dim reportsFolder As String = IO.Path.Combine(fOpen.InitialDirectory, "Reports")
            If IO.Directory.Exists(reportsFolder) Then fOpen.InitialDirectory = reportsFolder
            fOpen.CheckFileExists = True
            fOpen.Filter = "Excel|*.xls*"
            If fOpen.ShowDialog() Then
                If IsNothing(DateSources) Then DateSources = New ObservableCollection(Of String)
                For Each strFileName As String In fOpen.FileNames
                    Try
                        If Not DateSources.Contains(strFileName) Then DateSources.Add(strFileName)
                    Catch ex As Exception
                        Debug.Print(ex.Message)
                    Finally
                    End Try
                Next
            End If
        Catch ex As Exception
            IXRERIA.Logs.Msg.MsgLogBox.MsgBox(ex)
        Finally
        End Try
    End Sub

    ''' <summary>
    ''' Set True when the user declines a batch fix or the date file is missing, so Run skips the
    ''' follow-up validation and the Finished message. Only the batch branches of the fix methods
    ''' set it back to False.
    ''' </summary>
    Property IsRunCancelledByUser = False
    ''' <summary>
    ''' Entry point for both lists. isDateConnection picks the date list, and RunAction picks Update
    ''' (fix, then validate rows not yet marked OK) or a forced validation that first clears column
    ''' B.
    ''' </summary>
    Friend Sub Run(Optional isDateConnection = False)
        Dim isConfirmed As Boolean = True
        Try
            ' With more than one screen the user is warned. Any answer other than Yes, including
            ' No and Cancel, ends the run before any workbook is touched.
            If System.Windows.Forms.Screen.AllScreens.Count > 1 Then
                'https://github.com/microsoft/power-query-sdk/issues/65
                'https://stackoverflow.com/questions/76818030/mashup-exception-couldnt-refresh-connection-please-try-again-later-when-there
                'https://learn.microsoft.com/en-us/answers/questions/511990/automate-refresh-all-in-excel
                If MsgBox("Recognized multiple screens, the automation tool can fail with fatal errors. ", MsgBoxStyle.YesNoCancel, "Warning") <> MsgBoxResult.Yes Then
                    isConfirmed = False
                End If
            End If
            If isConfirmed Then
                If Not isDateConnection Then
                    ' The fix pass leaves rows marked either Validated OK or Passed OK. The
                    ' validation after it skips the first kind and re-checks the second.
                    If RunAction = RunActions.Update Then
                        FixPPConnection()
                        If Not IsRunCancelledByUser Then ValidatePPConnection()
                    Else
                        ValidatePPConnection(True)
                    End If
                Else
                    If RunAction = RunActions.Update Then
                        FixDateConnection()
                        If Not IsRunCancelledByUser Then ValidateDateConnection()
                    Else
                        ValidateDateConnection(True)
                    End If
                End If
                ' Shown even when some rows failed, because per-row outcomes are recorded only in
                ' column B of the tracking sheet.
                If Not IsRunCancelledByUser Then IXRERIA.Logs.Msg.MsgLogBox.MsgBox("Finished.")
            End If
        Catch ex As Exception
            IXRERIA.Logs.Msg.MsgLogBox.MsgBox(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Opens each workbook in Sources, checks its model connection against Server and DB with
    ''' ValidatePPConnection2SQL, and writes the outcome to column B of the tracking sheet, where a
    ''' result of zero means OK. Rows already containing Validated OK are skipped unless
    ''' isForceValidation clears column B first.
    ''' </summary>
    Public Sub ValidatePPConnection(Optional isForceValidation As Boolean = False)
        Dim xlWs As Microsoft.Office.Interop.Excel.Worksheet = Nothing
        Dim xlWB As Microsoft.Office.Interop.Excel.Workbook = Nothing
        Dim cnt As Integer
        Dim xlSrc As Microsoft.Office.Interop.Excel.Workbook = Nothing

        Try
            ' The owner window is closed before Excel work starts, and the wait cursor set next is
            ' reset in Finally whatever happens.
            If Not IsNothing(Owner) Then Owner.Close()
            XLApp.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlWait

            Dim strFileName = IO.Path.Combine(IXRERIA.Melvotix.Registration.WorkPath, strExcelGroup)
            If IO.File.Exists(strFileName) Then
                ' The tracking workbook is opened with no application passed to GetExcelWorkbook,
                ' while the sources below are opened in XLApp.
                xlWB = GetExcelWorkbook(strFileName, Nothing, False)
                xlWB.Application.DisplayAlerts = False
            Else
                XLApp.DisplayAlerts = False
                xlWB = XLApp.Workbooks.Add
                xlWB.SaveAs(strFileName)
            End If
            Try
                xlWs = xlWB.Worksheets(IO.Path.GetFileNameWithoutExtension(strFileName))
            Catch
                xlWs = xlWB.Worksheets.Add
                xlWs.Name = IO.Path.GetFileNameWithoutExtension(strFileName)
                xlWB.SaveAs(strFileName)
            End Try
            ' Clearing column B makes the skip test below fail on every row, so a forced
            ' validation re-checks the whole list.
            If isForceValidation Then xlWs.Columns("B").Clear
            xlWs.Range("A1").Select()
            ' xlRow advances for every path, whether skipped, passed or failed, so the Nth source
            ' always belongs to row N+1.
            Dim xlRow As Integer = 2
            For Each xlSrcStr As String In Sources
                Try
                    ' The test is a case-insensitive substring match, so "Validated OK" followed
                    ' by a timestamp, or with text before it, counts as done.
                    If xlWs.Range("B" & CStr(xlRow)).Formula.ToString.ToLower.Contains("validated ok") Then
                        xlRow += 1
                        Continue For
                    End If
                    xlWs.Range("A" & CStr(xlRow)).Formula = xlSrcStr
                    XLApp.DisplayAlerts = False     'stop alert if already open
                    xlSrc = GetExcelWorkbook(xlSrcStr, XLApp, True)
                    ' A workbook without model tables throws here. The catch only logs it, so the
                    ' row keeps its earlier status and is checked again on the next run.
                    If xlSrc.Model.ModelTables.Count < 1 Then
                        Throw New Exception("Model not found. Please check that you've opened related workbook.")
                    End If
                    If IsNothing(xlWs) Then
                        xlWs = xlSrc.Worksheets.Add
                        xlWs.Name = CurrentWB.Model.Name
                    End If
                    ' Any nonzero result is written as a failure, and colour index 46 marks the
                    ' cell. The exact value is not recorded.
                    cnt = ValidatePPConnection2SQL(xlSrc, Server, DB)
                    If cnt <> 0 Then
                        xlWs.Range("B" & CStr(xlRow)).Formula = "Validation Failed " & Date.Now.ToString()
                        xlWs.Range("B" & CStr(xlRow)).Interior.ColorIndex = 46
                    Else
                        xlWs.Range("B" & CStr(xlRow)).Formula = "Validated OK " & Date.Now.ToString()
                    End If

                    ' The source is closed unsaved because validation does not change it. The
                    ' tracking workbook is saved after each row, so finished rows stay recorded if
                    ' a later one stops the loop.
                    xlSrc.Close(False)
                    If Not IsNothing(xlWB) Then
                        xlWB.Activate()
                        xlWB.Save()
                    End If
                    If Not IsNothing(xlSrc) Then FinalReleaseComObject(xlSrc)
                    xlSrc = Nothing
                    ' Collecting twice lets objects freed by the first round's finalizers be
                    ' reclaimed in the second, before the next workbook opens.
                    GC.Collect()
                    GC.WaitForPendingFinalizers()
                    GC.Collect()
                    GC.WaitForPendingFinalizers()
                Catch ex As Exception
                    ' A failure on one workbook is logged without a dialog and the loop moves on.
                    ' The source is closed unsaved and its wrapper released so it is not left
                    ' open.
                    IXRERIA.Logs.Msg.MsgLogBox.LogWrite(ex)
                    If Not IsNothing(xlSrc) Then
                        Try
                            xlSrc.Close(False)
                        Catch
                        End Try
                        FinalReleaseComObject(xlSrc)
                        xlSrc = Nothing
                    End If
                End Try
                xlRow += 1
            Next
        Catch ex As Exception
            IXRERIA.Logs.Msg.MsgLogBox.MsgBox(ex)
        Finally
            ' The cursor is restored and every wrapper released on both the success and the error
            ' path.
            XLApp.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
            If Not IsNothing(xlWs) Then FinalReleaseComObject(xlWs)
            If Not IsNothing(xlWB) Then FinalReleaseComObject(xlWB)
            If Not IsNothing(xlSrc) Then FinalReleaseComObject(xlSrc)
            xlSrc = Nothing
            xlWs = Nothing
            xlWB = Nothing
            GC.Collect()
            GC.WaitForPendingFinalizers()
            GC.Collect()
            GC.WaitForPendingFinalizers()
        End Try

    End Sub

    ''' <summary>
    ''' With isCurrentOnly, repoints CurrentWB to the registration server and database on a
    ''' background task after a confirmation. Otherwise it runs up to Repeats passes over Sources,
    ''' fixing each workbook that ValidatePPConnection2SQL reports nonzero for and recording the
    ''' outcome in column B.
    ''' </summary>
    Sub FixPPConnection(Optional isCurrentOnly = False)
        Dim xlWs As Microsoft.Office.Interop.Excel.Worksheet = Nothing
        Dim xlWB As Microsoft.Office.Interop.Excel.Workbook = Nothing
        Dim cnt As Integer
        Try
            If Not IsNothing(Owner) Then Owner.Close()
            XLApp.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlWait
            '' FOR Group DO BEGIN
            Dim strFileName = IO.Path.Combine(IXRERIA.Melvotix.Registration.WorkPath, strExcelGroup)
            If IO.File.Exists(strFileName) Then
                xlWB = GetExcelWorkbook(strFileName, Nothing, False)
                xlWB.Application.DisplayAlerts = False
            Else
                XLApp.DisplayAlerts = False
                xlWB = XLApp.Workbooks.Add
                xlWB.SaveAs(strFileName)
            End If
            Try
                xlWs = xlWB.Worksheets(IO.Path.GetFileNameWithoutExtension(strFileName))
            Catch
                xlWs = xlWB.Worksheets.Add
                xlWs.Name = IO.Path.GetFileNameWithoutExtension(strFileName)
                xlWB.SaveAs(strFileName)
            End Try
            xlWs.Range("A1").Select()
            ' The Task.Run below is not awaited, so this method returns and its Finally block runs
            ' while the confirmation and the fix may still be in progress on the task.
            If isCurrentOnly Then
                Task.Run(Sub()
                             Try
                                 ' The task needs an active workbook and a CurrentWB model with at
                                 ' least one table. Otherwise the thrown message is shown by the
                                 ' catch below.
                                 If IsNothing(XLApp) OrElse IsNothing(XLApp.ActiveWorkbook) OrElse CurrentWB.Model.ModelTables.Count < 1 Then
                                     Throw New Exception("Model not found. Please check that you've opened related workbook.")
                                 End If
                                 If IsNothing(xlWs) Then
                                     xlWs = CurrentWB.Worksheets.Add
                                     xlWs.Name = CurrentWB.Model.Name
                                 End If
                                 'Aks for update
                                 Dim res As System.Windows.MessageBoxResult = System.Windows.MessageBox.Show("Current Workbook model connection going to be updated to Server: " & IXRERIA.Melvotix.Registration.SQLServerName & vbNewLine & " DB: " & IXRERIA.Melvotix.Registration.SQLDBName, "Do you want to continue?", Windows.MessageBoxButton.YesNoCancel, MessageBoxImage.Question, MessageBoxResult.No)
                                 ' The dialog defaults to No, and only Yes starts the fix. The fix
                                 ' uses the registration server and database named in the prompt,
                                 ' so empty strings and 3000 are what FixPPConnection2SQL
                                 ' receives.
                                 If res = MessageBoxResult.Yes Then
                                     cnt = FixPPConnection2SQL(CurrentWB, False, 3000, "", "")
                                     If cnt = 0 Then
                                         'run success, finished
                                         If Not IsNothing(CurrentWB) Then
                                             CurrentWB.Activate()
                                         End If
                                         ' Finished is shown only when no window is found with the
                                         ' title built from PP_TXT plus " - " and the workbook's
                                         ' file name. If such a window is open, no message
                                         ' appears.
                                         Dim h As IntPtr = FindWindow(Nothing, PP_TXT(Me.XLApp, PP_TXT(Me.XLApp, "Power Pivot for Excel")) & " - " & Path.GetFileName(CurrentWB.FullName))
                                         If IsNothing(h) OrElse h.Equals(IntPtr.Zero) Then
                                             IXRERIA.Logs.Msg.MsgLogBox.MsgBox("Finished.")
                                         End If
                                     Else
                                         ' The nonzero result goes into the error message shown by
                                         ' the catch below.
                                         Throw New Exception("Failed, error from line " & CStr(cnt))
                                     End If
                                 Else
                                     IXRERIA.Logs.Msg.MsgLogBox.MsgBox("Cancelled by user.")
                                 End If
                             Catch ex As Exception
                                 IXRERIA.Logs.Msg.MsgLogBox.MsgBox(ex)
                                 Debug.Print(ex.Message)
                             End Try
                         End Sub)
            Else
                ' The batch prompt names the Server and DB properties, which are what
                ' FixPPConnection2SQL receives below. Any answer but Yes marks the run as
                ' cancelled.
                Dim res As System.Windows.MessageBoxResult = System.Windows.MessageBox.Show("All Workbooks choosen going to be updated and model connection set to " & vbNewLine & " Server: " & Server & vbNewLine & " DB: " & DB, "Do you want to continue?", Windows.MessageBoxButton.YesNoCancel, MessageBoxImage.Question, MessageBoxResult.No)
                'Aks for update
                If res = MessageBoxResult.Yes Then
                    'IT first update connections
                    IsRunCancelledByUser = False
                    ' Column B is cleared so the first pass validates every workbook, while later
                    ' passes skip rows that ended with Validated OK.
                    xlWs.Columns("B").Clear
                    Dim resCnt As Integer

                    ' Each pass counts in resCnt the workbooks that needed a fix. With Repeats 5
                    ' and three paths where only the second fails validation, pass 1 fixes it
                    ' (Passed OK, resCnt 1). Pass 2 skips rows 2 and 4, re-validates row 3, writes
                    ' Validated OK and ends with resCnt 0, so the loop stops after two passes.
                    For reps As Integer = 0 To Repeats - 1
                        resCnt = 0
                        Dim xlSrc As Microsoft.Office.Interop.Excel.Workbook
                        Dim xlRow As Integer = 2
                        For Each xlSrcStr As String In Sources
                            If xlWs.Range("B" & CStr(xlRow)).Formula.ToString.ToLower.Contains("validated ok") Then
                                xlRow += 1
                                Continue For
                            End If
                            ' For a list without repeated paths, IndexOf + 2 equals xlRow; for
                            ' example, the third path is written to A4.
                            xlWs.Range("A" & CStr(Sources.IndexOf(xlSrcStr) + 2)).Formula = xlSrcStr
                            XLApp.DisplayAlerts = False
                            xlSrc = Nothing
                            Try
                                ' An open or validation error marks the row Validation Failed and
                                ' moves on without adding to resCnt, so such a workbook alone
                                ' never causes another pass.
                                xlSrc = Helper.GetExcelWorkbook(xlSrcStr, XLApp, False)
                                cnt = ValidatePPConnection2SQL(xlSrc, Server, DB)
                            Catch ex As Exception
                                IXRERIA.Logs.Msg.MsgLogBox.LogWrite(ex)
                                xlWs.Range("B" & CStr(xlRow)).Formula = "Validation Failed " & Date.Now.ToString
                                xlWs.Range("B" & CStr(xlRow)).Interior.ColorIndex = 46
                                If Not IsNothing(xlSrc) Then
                                    Try
                                        xlSrc.Close(False)
                                    Catch
                                    End Try
                                    FinalReleaseComObject(xlSrc)
                                    xlSrc = Nothing
                                End If
                                xlRow += 1
                                Continue For
                            End Try
                            ' A nonzero validation result counts the workbook toward another pass,
                            ' and the workbook is repointed to Server and DB. The fix result then
                            ' decides between Failed with its number and Passed OK.
                            If cnt <> 0 Then
                                resCnt += 1
                                cnt = FixPPConnection2SQL(xlSrc, True, 3000, Server, DB)
                                If cnt <> 0 Then
                                    xlWs.Range("B" & CStr(xlRow)).Formula = "Failed, error from line " & CStr(cnt)
                                    xlWs.Range("B" & CStr(xlRow)).Interior.ColorIndex = 46
                                Else
                                    xlWs.Range("B" & CStr(xlRow)).Formula = "Passed OK " & Date.Now.ToString
                                End If
                            Else
                                xlWs.Range("B" & CStr(xlRow)).Formula = "Validated OK " & Date.Now.ToString
                            End If
                            ' The source is saved whether or not it was fixed. The 15 second wait
                            ' after saving and the 7 second wait after closing come before the
                            ' next workbook opens.
                            If Not IsNothing(xlSrc) Then
                                Try
                                    xlSrc.Application.DisplayAlerts = False
                                    xlSrc.Save()
                                    Helper.DoEvents()
                                    Threading.Thread.Sleep(15000)
                                    xlSrc.Close()
                                    Helper.DoEvents()
                                    'remove to read columns for pp refresh to compleete
                                    'CONCLUSION PP does not support autoupdate, or correctly
                                    'as work with pq refresh what alos sucks as it wants to write refresh query info
                                    'but other <write> operations like embeded sql query refresh in the other side (because table changed
                                    'fails)
                                    Threading.Thread.Sleep(7000)
                                Catch exx As Exception
                                    ' If saving or closing fails, the code waits, tries a close
                                    ' that saves changes, and waits again, printing errors only to
                                    ' debug.
                                    Debug.Print(exx.Message)
                                    Threading.Thread.Sleep(10000)
                                    Try
                                        xlSrc.Close(True)
                                    Catch
                                    Finally
                                    End Try
                                    Threading.Thread.Sleep(15000)
                                Finally
                                    ' The source wrapper is released whatever the outcome, and two
                                    ' collection rounds run before the next workbook.
                                    If Not IsNothing(xlSrc) Then FinalReleaseComObject(xlSrc)
                                    GC.Collect()
                                    GC.WaitForPendingFinalizers()
                                    GC.Collect()
                                    GC.WaitForPendingFinalizers()
                                End Try
                            End If
                            Try
                                ' The tracking sheet is widened and saved after each row so
                                ' results appear as they are produced, and any failure of this
                                ' step is ignored.
                                xlWs.Columns("A:B").Columns.AutoFit
                                xlWB.Save()
                            Catch
                            Finally
                            End Try
                            xlRow += 1
                        Next
                        If Not IsNothing(xlWB) Then
                            xlWB.Activate()
                        End If
                        ' No workbook needed a fix in this pass, so further passes would change
                        ' nothing.
                        If resCnt = 0 Then Exit For
                    Next
                Else
                    ' Declining sets the cancel flag, which makes Run skip the follow-up
                    ' validation and the Finished message.
                    IsRunCancelledByUser = True
                End If
            End If
        Catch ex As Exception
            IXRERIA.Logs.Msg.MsgLogBox.MsgBox(ex)
        Finally
            ' The cursor is restored and the tracking sheet and workbook released even after an
            ' error.
            XLApp.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
            If Not IsNothing(xlWs) Then FinalReleaseComObject(xlWs)
            If Not IsNothing(xlWB) Then FinalReleaseComObject(xlWB)
            GC.Collect()
            GC.WaitForPendingFinalizers()
        End Try
    End Sub
    Private Sub WorkBookLoaded()
    End Sub
    ''' <summary>
    ''' Date counterpart of ValidatePPConnection. Each DateSources workbook is opened in XLApp and
    ''' checked with ValidatePPDateConnection against DatePath, with results in column B of the date
    ''' tracking sheet.
    ''' </summary>
    Public Sub ValidateDateConnection(Optional isForceValidation As Boolean = False)
        Dim xlWs As Microsoft.Office.Interop.Excel.Worksheet = Nothing
        Dim xlWB As Microsoft.Office.Interop.Excel.Workbook = Nothing
        Dim cnt As Integer
        Dim xlSrc As Microsoft.Office.Interop.Excel.Workbook = Nothing

        Try
            ' Errors while closing the owner are swallowed, and Owner is cleared so later calls do
            ' not try to close it again.
            If Not IsNothing(Owner) Then
                Try
                    Owner.Close()
                    Owner = Nothing
                Catch
                End Try
            End If
            XLApp.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlWait
            ' The metadata folder is created first so that a new tracking workbook can be saved
            ' into it.
            Dim strFileName = IO.Path.Combine(IXRERIA.Melvotix.Registration.WorkPath, RobotMetadataFolder)
            If Not IO.Directory.Exists(strFileName) Then IO.Directory.CreateDirectory(strFileName)
            strFileName = IO.Path.Combine(strFileName, strExcelDateGroup)
            If IO.File.Exists(strFileName) Then
                xlWB = GetExcelWorkbook(strFileName, Nothing, False)
                xlWB.Application.DisplayAlerts = False
            Else
                XLApp.DisplayAlerts = False
                xlWB = XLApp.Workbooks.Add
                xlWB.SaveAs(strFileName)
            End If
            Try
                xlWs = xlWB.Worksheets(IO.Path.GetFileNameWithoutExtension(strFileName))
            Catch
                xlWs = xlWB.Worksheets.Add
                xlWs.Name = IO.Path.GetFileNameWithoutExtension(strFileName)
                xlWB.SaveAs(strFileName)
            End Try
            If isForceValidation Then xlWs.Columns("B").Clear
            xlWs.Range("A1").Select()
            Dim xlRow As Integer = 2
            For Each xlSrcStr As String In DateSources
                Try
                    If xlWs.Range("B" & CStr(xlRow)).Formula.ToString.ToLower.Contains("validated ok") Then
                        xlRow += 1
                        Continue For
                    End If
                    xlWs.Range("A" & CStr(xlRow)).Formula = xlSrcStr
                    XLApp.DisplayAlerts = False     'stop alert if already open
                    xlSrc = GetExcelWorkbook(xlSrcStr, XLApp, True)
                    If xlSrc.Model.ModelTables.Count < 1 Then Throw New Exception("Model not found. Please check that you've opened related workbook.")
                    If IsNothing(xlWs) Then
                        xlWs = xlSrc.Worksheets.Add
                        xlWs.Name = CurrentWB.Model.Name
                    End If
                    cnt = ValidatePPDateConnection(xlSrc, DatePath)
                    If cnt <> 0 Then
                        xlWs.Range("B" & CStr(xlRow)).Formula = "Validation Failed " & Date.Now.ToString
                        xlWs.Range("B" & CStr(xlRow)).Interior.ColorIndex = 46
                    Else
                        ' The success text is prefixed with LastStatus. The skip test still finds
                        ' Validated OK inside it because it matches a substring.
                        xlWs.Range("B" & CStr(xlRow)).Formula = LastStatus & "Validated OK " & Date.Now.ToString
                    End If
                    ' Same per-row close, tracking save and double collection as in
                    ' ValidatePPConnection.
                    xlSrc.Close(False)
                    If Not IsNothing(xlWB) Then
                        xlWB.Activate()
                        xlWB.Save()
                    End If
                    If Not IsNothing(xlSrc) Then FinalReleaseComObject(xlSrc)
                    xlSrc = Nothing
                    GC.Collect()
                    GC.WaitForPendingFinalizers()
                    GC.Collect()
                    GC.WaitForPendingFinalizers()
                Catch ex As Exception
                    IXRERIA.Logs.Msg.MsgLogBox.LogWrite(ex)
                    If Not IsNothing(xlSrc) Then
                        Try
                            xlSrc.Close(False)
                        Catch
                        End Try
                        FinalReleaseComObject(xlSrc)
                        xlSrc = Nothing
                    End If
                End Try
                xlRow += 1
            Next
        Catch ex As Exception
            IXRERIA.Logs.Msg.MsgLogBox.MsgBox(ex)
        Finally
            XLApp.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
            If Not IsNothing(xlWs) Then FinalReleaseComObject(xlWs)
            If Not IsNothing(xlWB) Then FinalReleaseComObject(xlWB)
            If Not IsNothing(xlSrc) Then FinalReleaseComObject(xlSrc)
            xlSrc = Nothing
            xlWs = Nothing
            xlWB = Nothing
            GC.Collect()
            GC.WaitForPendingFinalizers()
            GC.Collect()
            GC.WaitForPendingFinalizers()
        End Try

    End Sub


    ''' <summary>
    ''' Date counterpart of FixPPConnection. The batch branch opens each workbook in its own new
    ''' application instance and repoints the date connection to DatePath with FixPPDateConnection
    ''' when ValidatePPDateConnection reports nonzero, repeating passes by the same rule as the SQL
    ''' fix.
    ''' </summary>
    Sub FixDateConnection(Optional isCurrentOnly = False)
        Dim xlWs As Microsoft.Office.Interop.Excel.Worksheet = Nothing
        Dim xlWB As Microsoft.Office.Interop.Excel.Workbook = Nothing
        Dim isConSucceeded As Boolean = False
        Dim cnt As Integer
        Try
            ' Without an existing date file there is nothing to point at, so the run stops and is
            ' flagged cancelled, and Run then skips validation.
            If Not IO.File.Exists(DatePath) Then
                MsgBox(IXRERIA.LANG.Language.ModLang.TXT("Target Dates Excel file not found"), MsgBoxStyle.Critical, "Fatal problem")
                IsRunCancelledByUser = True
                Exit Sub
            End If
            If Not IsNothing(Owner) Then
                Try
                    Owner.Close()
                    Owner = Nothing
                Catch
                End Try
            End If
            XLApp.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlWait
            '' FOR Group DO BEGIN
            Dim strFileName = IO.Path.Combine(IXRERIA.Melvotix.Registration.WorkPath, RobotMetadataFolder)
            If Not IO.Directory.Exists(strFileName) Then IO.Directory.CreateDirectory(strFileName)
            strFileName = IO.Path.Combine(strFileName, strExcelDateGroup)
            If IO.File.Exists(strFileName) Then
                xlWB = GetExcelWorkbook(strFileName, Nothing, False)
                xlWB.Application.DisplayAlerts = False
            Else
                XLApp.DisplayAlerts = False
                xlWB = XLApp.Workbooks.Add
                xlWB.SaveAs(strFileName)
            End If
            Try
                xlWs = xlWB.Worksheets(IO.Path.GetFileNameWithoutExtension(strFileName))
            Catch
                xlWs = xlWB.Worksheets.Add
                xlWs.Name = IO.Path.GetFileNameWithoutExtension(strFileName)
                xlWB.SaveAs(strFileName)
            End Try
            xlWs.Range("A1").Select()
            ' Same un-awaited task pattern as FixPPConnection, but here FixPPDateConnection
            ' receives CurrentWB, DatePath, True and 3000.
            If isCurrentOnly Then
                Task.Run(Sub()
                             Try
                                 If IsNothing(XLApp) OrElse IsNothing(XLApp.ActiveWorkbook) OrElse CurrentWB.Model.ModelTables.Count < 1 Then
                                     Throw New Exception("Model not found. Please check that you've opened related workbook.")
                                 End If
                                 If IsNothing(xlWs) Then
                                     xlWs = CurrentWB.Worksheets.Add
                                     xlWs.Name = CurrentWB.Model.Name
                                 End If
                                 'Aks for update
                                 Dim res As System.Windows.MessageBoxResult = System.Windows.MessageBox.Show("Current Workbook model date connection path going to be updated to: " & DatePath, "Do you want to continue?", Windows.MessageBoxButton.YesNoCancel, MessageBoxImage.Question, MessageBoxResult.No)
                                 ' Only Yes proceeds, and the dialog defaults to No.
                                 If res = MessageBoxResult.Yes Then
                                     cnt = FixPPDateConnection(CurrentWB, DatePath, True, 3000)
                                     If cnt = 0 Then
                                         'run success, finished
                                         If Not IsNothing(CurrentWB) Then
                                             CurrentWB.Activate()
                                         End If
                                         Dim h As IntPtr = FindWindow(Nothing, PP_TXT(Me.XLApp, PP_TXT(Me.XLApp, "Power Pivot for Excel")) & " - " & Path.GetFileName(CurrentWB.FullName))
                                         If IsNothing(h) OrElse h.Equals(IntPtr.Zero) Then
                                             IXRERIA.Logs.Msg.MsgLogBox.MsgBox("Finished.")
                                         End If
                                     Else
                                         Throw New Exception("Failed, error from line " & CStr(cnt))
                                     End If
                                 Else
                                     IXRERIA.Logs.Msg.MsgLogBox.MsgBox("Cancelled by user.")
                                 End If
                             Catch ex As Exception
                                 IXRERIA.Logs.Msg.MsgLogBox.MsgBox(ex)
                                 Debug.Print(ex.Message)
                             End Try
                         End Sub)
            Else
                Dim res As System.Windows.MessageBoxResult = System.Windows.MessageBox.Show("All Workbooks choosen going to be updated and model date connection set to path: " & DatePath, "Do you want to continue?", Windows.MessageBoxButton.YesNoCancel, MessageBoxImage.Question, MessageBoxResult.No)
                'Aks for update
                'https://www.c-sharpcorner.com/article/utilizing-the-messagebox-control-in-wpf-applications/
                If res = MessageBoxResult.Yes Then
                    'IT first update connections
                    IsRunCancelledByUser = False
                    ' Clearing column B makes the first pass check every date workbook.
                    xlWs.Columns("B").Clear
                    If Not IsNothing(Owner) Then
                        Owner.Close()
                    End If
                    Dim resCnt As Integer

                    ' Same pass rule as the SQL fix. A pass with resCnt 0 ends the loop, and rows
                    ' whose file was missing or failed to open do not add to resCnt.
                    For reps As Integer = 0 To Repeats - 1
                        resCnt = 0
                        Dim xlSrc As Microsoft.Office.Interop.Excel.Workbook
                        Dim xlRow As Integer = 2
                        For Each xlSrcStr As String In DateSources
                            'KILL BACK COM
                            Helper.KillExcelExceptProcess(Process.GetCurrentProcess())
                            ' ENSURE ALL OTHER EXCEL EXCEPT HOST IS CLOSED TO AVOID REMAINING PROCESSES
                            Try
                                ' Every other workbook in the host without unsaved changes is
                                ' closed, so only the tracking workbook and unsaved work stay open there.
                                For Each k As Microsoft.Office.Interop.Excel.Workbook In xlWB.Application.Workbooks
                                    If k.Name <> xlWB.Name AndAlso k.Saved Then k.Close(False)
                                Next
                            Catch ex As Exception
                                Debug.Print(ex.Message)
                            Finally
                            End Try
                            ' A row marked Validated OK in an earlier pass is skipped after the
                            ' cleanup above.
                            If xlWs.Range("B" & CStr(xlRow)).Formula.ToString.ToLower.Contains("validated ok") Then
                                xlRow += 1
                                Continue For
                            End If
                            ' A path that no longer exists is marked failed, and the GoTo jumps to
                            ' the row increment before any application instance is created.
                            If Not IO.File.Exists(xlSrcStr) Then
                                xlWs.Range("B" & CStr(xlRow)).Formula = "Failed, no such Workbook found."
                                xlWs.Range("B" & CStr(xlRow)).Interior.ColorIndex = 46
                                GoTo dbcont
                            End If
                            ' Same IndexOf + 2 row rule as in the SQL fix.
                            xlWs.Range("A" & CStr(DateSources.IndexOf(xlSrcStr) + 2)).Formula = xlSrcStr
                            Dim xlSrcApp As Microsoft.Office.Interop.Excel.Application
                            ' Each source gets a fresh instance created from the class id and held
                            ' as an Excel Application, separate from XLApp. Its alerts are turned
                            ' off before the workbook opens.
                            xlSrcApp = Activator.CreateInstance(GetTypeFromCLSID(New Guid("00024500-0000-0000-C000-000000000046")))
                            xlSrcApp.DisplayAlerts = False
                            xlSrc = Nothing
                            Try
                                xlSrc = Helper.GetExcelWorkbook(xlSrcStr, xlSrcApp, False)
                                cnt = ValidatePPDateConnection(xlSrc, DatePath)
                            Catch ex As Exception
                                ' On failure, the source and its own application instance are
                                ' released, and the GoTo reaches the row increment without
                                ' counting this row in resCnt.
                                IXRERIA.Logs.Msg.MsgLogBox.LogWrite(ex)
                                xlWs.Range("B" & CStr(xlRow)).Formula = "Validation Failed " & Date.Now.ToString
                                xlWs.Range("B" & CStr(xlRow)).Interior.ColorIndex = 46
                                If Not IsNothing(xlSrc) Then
                                    Try
                                        xlSrc.Close(False)
                                    Catch
                                    End Try
                                    FinalReleaseComObject(xlSrc)
                                End If
                                FinalReleaseComObject(xlSrcApp)
                                GoTo dbcont
                            End Try
                            Helper.DoEvents()
                            ' isSustained marks a workbook that needed a fix and selects the long
                            ' waits below. isConSucceeded, set alongside it, decides whether the
                            ' source is saved.
                            Dim isSustained As Boolean = False
                            ' A fixed workbook waits 15 s after saving and 7 s after closing, 22 s
                            ' in all, while one that validated is not saved and waits 3 s and 1 s.
                            ' On a close error the waits are 10 s and 15 s for a fixed workbook,
                            ' or 1 s and 3 s otherwise.
                            If cnt <> 0 Then
                                isConSucceeded = True
                                isSustained = True
                                resCnt += 1
                                cnt = FixPPDateConnection(xlSrc, DatePath, True, 3000)
                                If cnt <> 0 Then
                                    xlWs.Range("B" & CStr(xlRow)).Formula = "Failed, error from line " & CStr(cnt)
                                    xlWs.Range("B" & CStr(xlRow)).Interior.ColorIndex = 46
                                Else
                                    xlWs.Range("B" & CStr(xlRow)).Formula = "Passed OK " & Date.Now.ToString
                                End If
                            Else
                                isConSucceeded = False
                                ' Only workbooks that validated end a pass with Validated OK.
                                ' Fixed ones get Passed OK and are validated again in the next
                                ' pass.
                                xlWs.Range("B" & CStr(xlRow)).Formula = LastStatus & " Validated OK " & Date.Now.ToString
                            End If
                            If Not IsNothing(xlSrc) Then
                                Try
                                    xlSrc.Application.DisplayAlerts = False
                                    If isConSucceeded Then xlSrc.Save()
                                    Helper.DoEvents()
                                    If isSustained Then
                                        Threading.Thread.Sleep(15000)
                                    Else
                                        Threading.Thread.Sleep(3000)
                                    End If
                                    ' Close(False) discards changes; a fixed workbook was already
                                    ' saved just above.
                                    xlSrc.Close(False)
                                    Helper.DoEvents()
                                    If isSustained Then
                                        Threading.Thread.Sleep(7000)
                                    Else
                                        Threading.Thread.Sleep(1000)
                                    End If
                                Catch exx As Exception
                                    Debug.Print(exx.Message)
                                    If isSustained Then
                                        Threading.Thread.Sleep(10000)
                                    Else
                                        Threading.Thread.Sleep(1000)
                                    End If
                                    Try
                                        ' This retry close saves changes, even for a workbook that
                                        ' was not fixed.
                                        xlSrc.Close(True)
                                    Catch
                                    Finally
                                    End Try
                                    If isSustained Then
                                        Threading.Thread.Sleep(15000)
                                    Else
                                        Threading.Thread.Sleep(3000)
                                    End If
                                Finally
                                    ' Both the workbook and its own application instance are
                                    ' released here, so each row starts from a fresh instance.
                                    If Not IsNothing(xlSrc) Then FinalReleaseComObject(xlSrc)
                                    If Not IsNothing(xlSrcApp) Then FinalReleaseComObject(xlSrcApp)
                                    GC.Collect()
                                    GC.WaitForPendingFinalizers()
                                    GC.Collect()
                                    GC.WaitForPendingFinalizers()
                                End Try
                            End If
                            Try
                                ' A1 is rewritten as the header on every row before the sheet is
                                ' widened and saved.
                                xlWs.Range("A1").Formula = "Group 1"
                                xlWs.Columns("A:B").Columns.AutoFit
                                xlWB.Save()
                            Catch exx As Exception
                                Debug.Print(exx.Message)
                            Finally
                            End Try
' Target of the GoTo jumps for missing or unreadable workbooks, so the row number still advances.
dbcont:
                            xlRow += 1
                        Next
                        If Not IsNothing(xlWB) Then
                            xlWB.Activate()
                        End If
                        If resCnt = 0 Then Exit For
                    Next
                Else
                    IsRunCancelledByUser = True
                End If
            End If
        Catch ex As Exception
            IXRERIA.Logs.Msg.MsgLogBox.MsgBox(ex)
        Finally
            ' Called with the current process again on exit, after both the success and the error
            ' path.
            Helper.KillExcelExceptProcess(Process.GetCurrentProcess())
            XLApp.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
            If Not IsNothing(xlWs) Then FinalReleaseComObject(xlWs)
            If Not IsNothing(xlWB) Then FinalReleaseComObject(xlWB)
            GC.Collect()
            GC.WaitForPendingFinalizers()
        End Try
    End Sub
    ''' <summary>
    ''' Writes the list back to the tracking sheet: Group1 in A1, paths from A2, Connection in C1,
    ''' Server in C2 and DB in C3. Columns A and B are cleared first, so every stored status is lost
    ''' and a shorter list leaves no stale paths behind.
    ''' </summary>
    Friend Sub SaveSources()
        Dim xlWs As Microsoft.Office.Interop.Excel.Worksheet = Nothing
        Dim xlWB As Microsoft.Office.Interop.Excel.Workbook = Nothing
        Try
            Dim strFileName = IO.Path.Combine(IXRERIA.Melvotix.Registration.WorkPath, strExcelGroup)
            If IO.File.Exists(strFileName) Then
                xlWB = GetExcelWorkbook(strFileName, Nothing, False)
                xlWB.Application.DisplayAlerts = False
            Else
                XLApp.DisplayAlerts = False
                xlWB = XLApp.Workbooks.Add
            End If
            Try
                xlWs = xlWB.Worksheets(IO.Path.GetFileNameWithoutExtension(strFileName))
            Catch
                xlWs = xlWB.Worksheets.Add
                xlWs.Name = IO.Path.GetFileNameWithoutExtension(strFileName)
            End Try
            xlWs.Columns("A:B").Clear
            xlWs.Range("A1").Formula = "Group1"
            For i As Integer = 0 To Sources.Count - 1
                xlWs.Range("A" & CStr(i + 2)).Formula = Sources.Item(i)
            Next
            xlWs.Range("C1").Formula = "Connection"
            xlWs.Range("C2").Formula = Server
            xlWs.Range("C3").Formula = DB
            xlWs.Columns("A:C").Columns.AutoFit
            ' Alerts are off so SaveAs replaces the existing file without asking.
            XLApp.DisplayAlerts = False
            xlWB.SaveAs(strFileName)
        Catch ex As Exception
            IXRERIA.Logs.Msg.MsgLogBox.MsgBox(ex)
        Finally
            If Not IsNothing(xlWs) Then ReleaseComObject(xlWs)
            If Not IsNothing(xlWB) Then ReleaseComObject(xlWB)
            GC.Collect()
            GC.WaitForPendingFinalizers()
            GC.Collect()
            GC.WaitForPendingFinalizers()
        End Try
    End Sub
    ''' <summary>
    ''' Same layout as SaveSources for the date list, with DatePath in C2 and nothing written to C3.
    ''' The metadata folder is created if it is missing.
    ''' </summary>
    Friend Sub SaveDateSources()
        Dim xlWs As Microsoft.Office.Interop.Excel.Worksheet = Nothing
        Dim xlWB As Microsoft.Office.Interop.Excel.Workbook = Nothing
        Try
            Dim strFileName = IO.Path.Combine(IXRERIA.Melvotix.Registration.WorkPath, RobotMetadataFolder)
            If Not IO.Directory.Exists(strFileName) Then IO.Directory.CreateDirectory(strFileName)
            strFileName = IO.Path.Combine(strFileName, strExcelDateGroup)
            If IO.File.Exists(strFileName) Then
                xlWB = GetExcelWorkbook(strFileName, Nothing, False)
                xlWB.Application.DisplayAlerts = False
            Else
                XLApp.DisplayAlerts = False
                xlWB = XLApp.Workbooks.Add
            End If
            Try
                xlWs = xlWB.Worksheets(IO.Path.GetFileNameWithoutExtension(strFileName))
            Catch
                xlWs = xlWB.Worksheets.Add
                xlWs.Name = IO.Path.GetFileNameWithoutExtension(strFileName)
            End Try
            xlWs.Columns("A:B").Clear
            xlWs.Range("A1").Formula = "Group1"
            For i As Integer = 0 To DateSources.Count - 1
                xlWs.Range("A" & CStr(i + 2)).Formula = DateSources.Item(i)
            Next
            xlWs.Range("C1").Formula = "Connection"
            xlWs.Range("C2").Formula = DatePath
            xlWs.Columns("A:C").Columns.AutoFit
            XLApp.DisplayAlerts = False
            xlWB.SaveAs(strFileName)
        Catch ex As Exception
            IXRERIA.Logs.Msg.MsgLogBox.MsgBox(ex)
        Finally
            If Not IsNothing(xlWs) Then ReleaseComObject(xlWs)
            If Not IsNothing(xlWB) Then ReleaseComObject(xlWB)
            GC.Collect()
            GC.WaitForPendingFinalizers()
            GC.Collect()
            GC.WaitForPendingFinalizers()
        End Try
    End Sub

End Class
