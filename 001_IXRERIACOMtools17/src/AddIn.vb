' Runs an Excel COM add-in that supplies a custom ribbon and handles its button callbacks. Excel
' calls GetCustomUI for the ribbon XML, OnRibbonLoaded to hand over the IRibbonUI, and GetImage
' for each control's picture. The callbacks then act on the Excel application held in xlHost.
' Several callbacks reach the workbook's embedded Power Pivot model through Excel's own AMO and
' ADOMD client assemblies, which are used only through reflection and late binding. The shared
' properties load those assemblies from the folder of an OLAP module already loaded in the
' process, and MyResolveEventHandler returns the cached copies when the runtime asks for them.
Imports System.ComponentModel
Imports System.Text
Imports System.Runtime.InteropServices
Imports System.IO
Imports System.Windows.Forms
Imports Extensibility
Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports Microsoft
Imports ADODB
Imports System.Reflection
Imports IXRERIA.Melvotix
Imports System.Data.SqlClient
Imports IXRERIA.Logs

<Guid("750DEE87-5A97-4C8F-A1F3-22BDA54CF11E"), ProgId("IXRERIA.Melvotix17.Addin")>
Partial Public Class Addin
    Implements IDisposable
    Implements IDTExtensibility2
    Implements Microsoft.Office.Core.IRibbonExtensibility
    ''' <summary>
    ''' Excel application that every ribbon callback works on. Dispose releases the COM reference
    ''' and sets it to Nothing, so no callback may run after disposal.
    ''' </summary>
    Dim xlHost As Excel.Application
    ''' <summary>
    ''' Public add-in instance and connect mode fields; none of the methods here reads them.
    ''' </summary>
    Public ThisaddInInst As Object
    Dim AddinConnectMode As ext_ConnectMode
    ''' <summary>
    ''' Ribbon handle set in OnRibbonLoaded. It stays Nothing until Excel has loaded the ribbon,
    ''' which is why every Invalidate call sits inside a Try.
    ''' </summary>
    Public ribbon As Office.Core.IRibbonUI
    ''' <summary>
    ''' Writes the full path of a loaded module into the buffer and returns the number of characters
    ''' copied, or 0 on failure. SetLastError lets RetrieveAssemblyFolder turn that failure into a
    ''' Win32Exception with the real error code.
    ''' </summary>
    <DllImport("kernel32.dll", SetLastError:=True)>
    Public Shared Function GetModuleFileName(<[In]()> ByVal hModule As IntPtr, <Out()> ByVal lpFilename As System.Text.StringBuilder, <[In]()> <MarshalAs(UnmanagedType.U4)> ByVal nSize As Integer) As UInteger
    End Function

    ''' <summary>
    ''' Returns the handle of a module that is already loaded in this process, without loading it.
    ''' It returns IntPtr.Zero when the module is not loaded.
    ''' </summary>
    <DllImport("kernel32.dll", SetLastError:=True, CharSet:=CharSet.Auto)>
    Public Shared Function GetModuleHandle(ByVal lpModuleName As String) As IntPtr
    End Function
    ''' <summary>
    ''' Shared cache for the two Excel OLAP client assemblies. The property getters below fill it
    ''' lazily, and all add-in instances in the process share it.
    ''' </summary>
    Private Shared ass_amo As Assembly = Nothing
    Private Shared ass_ado As Assembly = Nothing

#Region "interface IRibbonExtensibility"

    ''' <summary>
    ''' Ribbon onLoad callback. It keeps the IRibbonUI so that later events can invalidate it, then
    ''' switches the user to the Power Pivot tab by its qualified id and namespace.
    ''' </summary>
    Sub OnRibbonLoaded(ByVal _ribbon As Office.Core.IRibbonUI)
        ribbon = _ribbon
        ribbon.ActivateTabQ("tabPowerPivot", "PowerPivotExcelClientAddIn.NativeEntry.1")

    End Sub

    ''' <summary>
    ''' Has the signature of an Excel sheet-level event handler. Invalidate makes Excel query every
    ''' ribbon callback again, so the enable state and images follow the current workbook. When the
    ''' ribbon is not loaded yet, the call fails and is only printed.
    ''' </summary>
    Private Sub SomethingChanged(ByVal Sh As Object,
        ByVal Target As Microsoft.Office.Interop.Excel.Range)
        Try
            ribbon.Invalidate()
        Catch ex As Exception
            Debug.Print(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' AssemblyResolve-style handler. It matches the requested name by substring, so any version or
    ''' culture of the two Excel OLAP assemblies gets the cached copy. If the lazy load throws, or
    ''' the name matches neither, it returns Nothing and the runtime reports the load failure as
    ''' usual.
    ''' </summary>
    Public Function MyResolveEventHandler(ByVal sender As Object, ByVal args As System.ResolveEventArgs) As System.Reflection.Assembly
        Try
            If args.Name.Contains("Microsoft.Excel.Amo") Then
                Return Addin.ExcelAmoAssembly

            ElseIf args.Name.Contains("Microsoft.Excel.AdomdClient") Then
                Return Addin.ExcelAdoClientAssembly
            End If

        Catch ex As Exception
            Debug.Print(ex.Message)
        End Try
        Return Nothing
    End Function

    ''' <summary>
    ''' Ribbon XML comes from resources. The "he" language setting picks the Hebrew layout, and any
    ''' other value, including an empty one, gets the English layout.
    ''' </summary>
    Function GetCustomUI(ByVal RibbonID As String) As String Implements Office.Core.IRibbonExtensibility.GetCustomUI
        Select Case IXRERIA.Melvotix.Registration.LangSettings
            Case ("he")
                Return My.Resources.xlMenuribbon_HE
            Case Else
                Return My.Resources.xlMenuribbon_EN
        End Select
    End Function
    ''' <summary>
    ''' Maps a control id to an IPictureDisp for the ribbon. Each resource goes through
    ''' ImageAxHost.Image_Convert. Ids without a case get Nothing, so those controls show no
    ''' picture.
    ''' </summary>
    Function GetImage(ByVal control As Office.Core.IRibbonControl) As stdole.IPictureDisp

        Dim image As stdole.IPictureDisp = Nothing

        Select Case control.Id
            Case ("onAction1")
                ' These two resources are icons, so ToBitmap is called before conversion. The
                ' other cases pass their resource straight to the converter.
                Dim icon = My.Resources.TikQueryIcon
                Dim bms As System.Drawing.Image = icon.ToBitmap
                image = ImageAxHost.Image_Convert(bms)
                Return image
            Case ("CopyMeasures")
                Dim icon = My.Resources.MesCopyIcon
                Dim bms As System.Drawing.Image = icon.ToBitmap
                image = ImageAxHost.Image_Convert(bms)
                Return image
            Case ("SlicerOptionsAction")
                image = ImageAxHost.Image_Convert(My.Resources.Slicer)
                Return image
            Case ("FreezeHeaders")
                image = ImageAxHost.Image_Convert(My.Resources.freeze)
                Return image
            Case ("SortAllKeys")
                image = ImageAxHost.Image_Convert(My.Resources.ColumnSortIcon)
                Return image
            Case ("AssembleForecastBudget")
                image = ImageAxHost.Image_Convert(My.Resources.flat)
                Return image
            Case ("SelectMargins")
                image = ImageAxHost.Image_Convert(My.Resources.select_margins)
                Return image
            Case ("DefineMargins")
                image = ImageAxHost.Image_Convert(My.Resources.define_margins)
                Return image
            Case ("CreateMargins")
                image = ImageAxHost.Image_Convert(My.Resources.create_margins)
                Return image
            Case ("FlatLog")
                image = ImageAxHost.Image_Convert(My.Resources.log)
                Return image
            Case ("VideoHelp")
                image = ImageAxHost.Image_Convert(My.Resources.youtube)
                Return image
            Case ("OptimizeReportDesign")
                image = ImageAxHost.Image_Convert(My.Resources.report_optimize)
                Return image
            Case ("SortByKeyColumns")
                image = ImageAxHost.Image_Convert(My.Resources.robot)
                Return image
            Case ("Dates")
                image = ImageAxHost.Image_Convert(My.Resources._date)
                Return image
            Case Else
                Return image
        End Select

    End Function

    Function GetResourceText() As Object
        Return ""
    End Function
#End Region

#Region "ribbon events"
    Public Sub ReportDesign(control As Office.Core.IRibbonControl)
        Try
            System.Windows.MessageBox.Show("Optimize report design")
        Catch ex As Exception
            Debug.Print(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Shows the slicer options window modally for the current Excel instance.
    ''' EnableModelessKeyboardInterop lets the WPF window receive keyboard input while it runs
    ''' inside Excel's own message loop. Failures are logged, not shown.
    ''' </summary>
    Public Sub btnSlicers_Click(control As Office.Core.IRibbonControl)
        Try
            Dim wnSlicerOptions = New SlicerOptionsControls.SlicerOptions
            Integration.ElementHost.EnableModelessKeyboardInterop(wnSlicerOptions)
            wnSlicerOptions.XLApp = xlHost
            wnSlicerOptions.ShowDialog()
        Catch ex As Exception
            Logs.Msg.MsgLogBox.LogWrite(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the help address with the shell's default handler. A failure, such as no registered
    ''' handler, is only logged.
    ''' </summary>
    Public Sub VideoHelp(ByVal control As Office.Core.IRibbonControl)
        Try
            System.Diagnostics.Process.Start("https://videos.example/help")
        Catch ex As Exception
            Logs.Msg.MsgLogBox.LogWrite(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Sheet activation handler. Chart sheets and other non-worksheets are skipped, because
    ''' FreezeHeader needs a worksheet's PageSetup and Rows.
    ''' </summary>
    Public Sub Application_SheetActivate(ByVal Sh As Object)
        If TypeOf Sh Is Excel.Worksheet Then FreezeHeader(Sh)
    End Sub
    ''' <summary>
    ''' FreezeHeader activates the sheet first because FreezePanes belongs to the active window, not
    ''' to the sheet. Errors are logged per sheet, so a caller that loops over sheets carries on
    ''' with the next one.
    ''' </summary>
    Public Sub FreezeHeader(Sh As Excel.Worksheet)
        Try
            With Sh
                .Activate()
                ' PrintTitleRows is an address such as "$2:$4". Its row count (3) picks the
                ' last title row, whose absolute row number is 4. Row 5 is selected, so panes
                ' freeze below row 4. A sheet with an empty PrintTitleRows keeps its panes as
                ' they are.
                If String.IsNullOrEmpty(.PageSetup.PrintTitleRows) Then Exit Sub
                Dim lastRowTitle As Integer = .Range(.PageSetup.PrintTitleRows).Rows.Count
                lastRowTitle = .Range(.PageSetup.PrintTitleRows).Rows(lastRowTitle).Row
                ' Unfreezing first makes the new freeze take its split point from the row selected
                ' next, not from any earlier split.
                .Application.ActiveWindow.FreezePanes = False
                .Rows(lastRowTitle + 1).Select()

                .Application.ActiveWindow.FreezePanes = True
                ' Moves the selection back into column A of the last title row, so the sheet is
                ' not left with a whole row selected.
                .Range("A" & lastRowTitle).Select()
            End With
        Catch ex As Exception
            Logs.Msg.MsgLogBox.LogWrite(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Applies FreezeHeader to every worksheet of the active workbook. Each call activates its
    ''' sheet, so the sheet that was active at the start is activated again at the end.
    ''' </summary>
    Public Sub FreezeHeadersAction(control As Office.Core.IRibbonControl)
        Try
            Dim app = xlHost
            Dim activeSheet As Object = app.ActiveSheet
            For Each sh As Object In app.ActiveWorkbook.Sheets
                If TypeOf sh Is Excel.Worksheet Then FreezeHeader(sh)
            Next
            activeSheet.Activate()
        Catch ex As Exception
            Logs.Msg.MsgLogBox.LogWrite(ex)
        End Try

    End Sub
    ''' <summary>
    ''' Opens the workbook whose path is stored in the dates definition table. MIN(xlfile) picks the
    ''' smallest non-null XlFile value when several rows exist. The file opens only when that value
    ''' is non-empty and exists on disk. Every other outcome ends in the same "wrong path" message.
    ''' </summary>
    Sub Dates(control As Office.Core.IRibbonControl)
        Dim bRes As Boolean = False
        Dim cnSql As SqlConnection = Nothing
        Dim strCheckExistance =
            "select min(xlfile) from tblDateDefenitions"
        Try
            ' The check returns False when the table was just created, so a fresh table is
            ' reported as a wrong path.
            bRes = CheckDatesDefinitionTable()
            If bRes Then
                cnSql = New SqlClient.SqlConnection
                ' Uses the extended timeout here, while CheckDatesDefinitionTable connects with
                ' the normal one.
                cnSql.ConnectionString = Registration.SqlConstr(Registration.TimeOut.Extended)
                cnSql.Open()
                Dim slCommand As New SqlClient.SqlCommand(strCheckExistance, cnSql)
                strCheckExistance = CStr(slCommand.ExecuteScalar())
                If Not String.IsNullOrEmpty(strCheckExistance) AndAlso IO.File.Exists(strCheckExistance) Then
                    xlHost.Workbooks.Open(strCheckExistance)
                Else
                    bRes = False
                End If
            End If
            ' Throwing sends every non-SQL failure, including a missing or empty path, to the
            ' general handler. That handler shows the fixed message and logs. SqlException instead
            ' shows the exception itself.
            If Not bRes Then Throw New Exception("Wrong excel dates path definition.")
        Catch ex As SqlException
            Logs.Msg.MsgLogBox.MsgBox(ex, False)
            Logs.Msg.MsgLogBox.LogWrite(ex)
        Catch ex As Exception
            Logs.Msg.MsgLogBox.MsgBox("Wrong excel dates path definition.", MsgBoxStyle.Critical)
            Logs.Msg.MsgLogBox.LogWrite(ex)
        Finally
            ' Closes the connection on every path, including exceptions thrown before Open.
            If Not IsNothing(cnSql) AndAlso cnSql.State = ConnectionState.Open Then
                cnSql.Close()
            End If
        End Try
    End Sub
    ''' <summary>
    ''' Ensures the dates definition table exists. OBJECT_ID with type N'U' returns NULL when there
    ''' is no user table of that name, and the CREATE then runs on the same open connection. The
    ''' result is True only when the table already existed before the call. Any exception is printed
    ''' and rethrown, so Dates reports it.
    ''' </summary>
    Public Function CheckDatesDefinitionTable() As Boolean
        Dim cnSql As SqlConnection = Nothing
        Dim strCheckExistance =
            "select OBJECT_ID(N'dbo.tblDateDefenitions', N'U')"
        Dim strCreate As String = "CREATE TABLE [dbo].[tblDateDefenitions](
	                        [ID] [smallint] IDENTITY(1,1) NOT NULL,
	                        [Name] [nvarchar](20)   DEFAULT (N'Global'),
	                        [XlFile] [nvarchar](300) NULL,
	                        [Comment] [nvarchar](300) NULL,
                            CONSTRAINT [PK_tblDateDefenitions_1] PRIMARY KEY CLUSTERED 
                            (
	                        [ID] ASC
                            ))"
        Dim tableExists As Boolean = False
        Try
            cnSql = New SqlConnection()
            cnSql.ConnectionString = Registration.SqlConstr(Registration.TimeOut.Normal)
            cnSql.Open()
            Dim oSqlCommand As New SqlClient.SqlCommand(strCheckExistance, cnSql)
            Dim objRes = oSqlCommand.ExecuteScalar
            ' A NULL result comes back as DBNull, and Nothing is also accepted. Both mean the
            ' table is missing.
            If IsNothing(objRes) OrElse IsDBNull(objRes) OrElse objRes < 1 Then
                oSqlCommand.CommandText = strCreate
                oSqlCommand.ExecuteNonQuery()
            Else
                tableExists = True
            End If
        Catch ex As Exception
            Debug.Print(ex.Message)
            Throw
        Finally
            If Not IsNothing(cnSql) AndAlso cnSql.State = ConnectionState.Open Then
                cnSql.Close()
            End If
        End Try
        Return tableExists
    End Function
    ''' <summary>
    ''' Refreshes the data model and connects to the workbook's embedded Analysis Services model
    ''' through reflection. It reads the first and last dates of a fixed date column with DAX, then
    ''' narrows the "Excel Date" connection to rows after the first date and refreshes it. Every
    ''' error is only printed, so a failure here shows nothing to the user.
    ''' </summary>
    Public Sub DateBounds(control As Office.Core.IRibbonControl)
        Dim data(,) As Object = Nothing
        Dim daxTab As Worksheet = Nothing
        Dim tableName = "Data"
        Dim lastDateDax = "EVALUATE LASTDATE('נתונים'[אסמכתא תאריך])"
        Dim firstDateDax = "EVALUATE FIRSTDATE('נתונים'[אסמכתא תאריך])"
        Dim dtFirst As DateTime = New DateTime
        Dim dtLast As DateTime = New DateTime
        Dim srvCon As Object = Nothing
        Dim srv As Object = Nothing
        Try


            ' The model is refreshed before connecting, so the embedded model is loaded and its
            ' dates are current.
            With xlHost.ActiveWorkbook.Connections("ThisWorkbookDataModel")
                .Refresh()
            End With

            ' Asks the runtime to load the two client assemblies by partial name. This puts them
            ' in the loaded set searched below. A load failure throws and ends the method through
            ' the catch.
            AppDomain.CurrentDomain.CreateInstance("Microsoft.Excel.Amo,", "Microsoft.AnalysisServices.Server")
            AppDomain.CurrentDomain.CreateInstance("Microsoft.Excel.AdomdClient,",
                                                   "Microsoft.AnalysisServices.AdomdClient.AdomdConnection")

            ' Data Source=$Embedded$ together with Location set to the workbook path targets the
            ' Power Pivot model stored inside that workbook, not an external server.
            Dim srvConString = "Provider=MSOLAP;Persist Security Info=True;Data Source=$Embedded$;MDX Compatibility=1;" &
                "Safety Options=2;MDX Missing Member Mode=Error;Subqueries=0;Optimize Response=7;" &
                "Roles='Administrator';Location=" & xlHost.ActiveWorkbook.FullName


            ' The assemblies are found by name substring among those already loaded. Their types
            ' are then taken by reflection, so this project needs no compile-time reference to
            ' them.
            Dim assAmo = AppDomain.CurrentDomain.GetAssemblies.FirstOrDefault(Function(a) a.FullName.Contains("Microsoft.Excel.Amo"))
            Dim assAdomd = AppDomain.CurrentDomain.GetAssemblies.FirstOrDefault(Function(a) a.FullName.Contains("Microsoft.Excel.AdomdClient"))

            Dim adnConType = assAdomd.GetType("Microsoft.AnalysisServices.AdomdClient.AdomdConnection")
            srvCon = Activator.CreateInstance(adnConType, New Object() {srvConString})

            Dim adnCmdType = assAdomd.GetType("Microsoft.AnalysisServices.AdomdClient.AdomdCommand")

            Dim srvType = assAmo.GetType("Microsoft.AnalysisServices.Server")
            srv = Activator.CreateInstance(srvType)

            ' Server.Connect has several overloads, so the one with a single String parameter is
            ' chosen explicitly before Invoke.
            Dim connectMethod = srvType.GetMethods.FirstOrDefault(Function(m) m.Name = "Connect" AndAlso
                                m.GetParameters.Length = 1 AndAlso
                                m.GetParameters()(0).ParameterType Is GetType(String))
            connectMethod.Invoke(srv, {srvConString})

            ' Takes the first database of the connected server as the model.
            Dim db = CType(srvType.GetProperty("Databases").GetValue(srv, Nothing), IList)(0)

            Dim dateTable = Nothing

            ' Late-bound search for the dimension whose key attribute ID is "Date". If none
            ' matches, dateTable stays Nothing, and the next statement throws into the catch.
            For Each t In db.Dimensions
                If t.KeyAttribute.ID = "Date" Then
                    dateTable = t
                    Exit For
                End If
            Next

            ' Parses that dimension's data source connection string to read its DataSource part.
            Dim strBuild = New OleDb.OleDbConnectionStringBuilder(dateTable.DataSource.ConnectionString)
            Dim TikDataName = strBuild.DataSource

            Dim daxTable = Nothing
            ' Looks for a dimension with a relationship whose from-attribute name contains "date"
            ' or the fixed Hebrew word, case-insensitively. The inner Exit For leaves only the
            ' inner loop, so a later matching dimension replaces an earlier one.
            For Each t In db.Dimensions
                If Not IsNothing(t.Relationships) Then
                    For Each rl In t.Relationships
                        If rl.FromRelationshipEnd.Attributes(0).Name.ToString.ToLower.Contains("date") OrElse
                            rl.FromRelationshipEnd.Attributes(0).Name.ToString.ToLower.Contains("תאריך") Then
                            daxTable = t
                            Exit For
                        End If
                        If Not IsNothing(daxTable) Then Exit For
                    Next
                End If

            Next
            ' The connection is opened for each query and closed after it. Every row is read, and
            ' the value of the last row is kept. For LASTDATE and FIRSTDATE that is the single
            ' returned row.
            srvCon.Open()
            Using cmd = Activator.CreateInstance(adnCmdType)
                cmd.commandText = lastDateDax
                cmd.Connection = srvCon
                Dim rd = cmd.ExecuteReader()
                If rd.FieldCount > 0 Then
                    While rd.Read()
                        ' The cell value is converted to DateTime by late binding. A blank result
                        ' throws into the catch before the Excel connection is changed.
                        dtLast = rd(0)
                        Debug.Print(rd(0).ToString)
                    End While
                End If
            End Using
            srvCon.Close()

            srvCon.Open()
            Using cmd = Activator.CreateInstance(adnCmdType)
                cmd.commandText = firstDateDax
                cmd.Connection = srvCon

                Dim rd = cmd.ExecuteReader()
                If rd.FieldCount > 0 Then
                    While rd.Read()
                        dtFirst = rd(0)
                        Debug.Print(rd(0).ToString)
                    End While
                End If
            End Using
            srvCon.Close()

            Dim cn = xlHost.ActiveWorkbook.Connections("Excel Date").OLEDBConnection
            ' The first date is written as four-digit year, month and day between # signs, the
            ' date-literal form used against the Date$ worksheet. The strict ">" leaves the first
            ' date itself out of the result.
            xlHost.ActiveWorkbook.Connections("Excel Date").OLEDBConnection.CommandText = "Select * from Date$ Where Date > #" & dtFirst.ToString("yyyy-MM-dd") & "#"
            cn = Nothing
            xlHost.ActiveWorkbook.Connections("Excel Date").Refresh()

        Catch ex As Exception
            Debug.Print(ex.Message)
        Finally
            Try
                ' Cleanup runs in its own Try, so a failure while closing or disconnecting is
                ' printed and never hides the original outcome.
                If Not IsNothing(srvCon) AndAlso srvCon.State = ConnectionState.Open Then srvCon.Close()
                If Not IsNothing(srv) AndAlso srv.Connected Then srv.Disconnect()
            Catch ex As Exception
                Debug.Print(ex.Message)
            End Try
        End Try

    End Sub
    ''' <summary>
    ''' For tables marked "2" on the model sheet, finds each column that has a matching "KEY" column
    ''' and no sort-by column yet. It runs a DAX check to see whether every column value maps to
    ''' exactly one key. Columns that pass are queued for sorting by their key, and the others are
    ''' passed along separately in relationsDictionary. The sorting itself runs on a background
    ''' task.
    ''' </summary>
    Sub SortAllKeys(control As Office.Core.IRibbonControl)
        Dim data(,) As Object = Nothing
        Dim daxTab As Worksheet = Nothing
        Dim tableName = "Data"
        Dim relationsDictionary As New Dictionary(Of String, String)
        ' DAX template. {0} is the table, {1} the key column and {2} the column to sort. It groups
        ' by {2}, counts the distinct keys in each group and keeps only the groups whose count is
        ' not 1. An empty result means the key can serve as the sort order.
        Dim daxBetweenCalc = "
DEFINE      
    MEASURE '{0}'[keys count] = DISTINCTCOUNT ( '{0}'[{1}] )    
EVALUATE
FILTER (
SUMMARIZECOLUMNS (
    '{0}'[{2}],
    ""keys count"", [keys count]
), [keys count]<>1 ) 
"
        Dim sbInnerDax As StringBuilder
        Dim srv As Object = Nothing

        Try
            SendKeys.SendWait("{TAB}")

            Me.ribbon.ActivateTabQ("tabPowerPivot", "PowerPivotExcelClientAddIn.NativeEntry.1")
            Dim wb As Excel.Workbook = xlHost.ActiveWorkbook
            ' The model sheet is the worksheet named after wb.Model.Name. If it does not exist,
            ' Worksheets throws, and the outer catch shows the message.
            daxTab = wb.Worksheets(wb.Model.Name)

            Dim columnsSet As New ModelColumnSet
            columnsSet.Workbook = wb.FullName

            ' CurrentRegion around A1:D1 returns a 1-based two-dimensional array. Row 1 is the
            ' header, so the scan starts at row 2. Column 1 holds the table name and column 2
            ' holds the marker, which is compared after Trim.
            data = daxTab.Range("A1:D1").CurrentRegion.Value2
            For i = 2 To data.GetUpperBound(0)
                If data(i, 2) IsNot Nothing AndAlso data(i, 2).ToString.Trim = "2" Then
                    Dim tblColumSet As New TableColumnSet
                    tblColumSet.Table = data(i, 1)
                    columnsSet.ColumnsPerTable.Add(tblColumSet)
                End If
            Next

            If columnsSet.ColumnsPerTable.Count = 0 Then
                System.Windows.MessageBox.Show("Table marked 2 not found", "Failed")
                Return
            End If


            ' Turns off refresh for every pivot cache that uses the data model. Because And
            ' evaluates both sides, a cache without a workbook connection throws here and is
            ' skipped by the inner catch.
            For Each pivotsCache As Microsoft.Office.Interop.Excel.PivotCache In wb.PivotCaches
                Try
                    If pivotsCache.WorkbookConnection IsNot Nothing And pivotsCache.WorkbookConnection.Type = XlConnectionType.xlConnectionTypeMODEL Then
                        pivotsCache.EnableRefresh = False
                    End If
                Catch ex As Exception
                    Debug.Print(ex.Message)
                End Try

            Next

            With wb.Connections("ThisWorkbookDataModel")
                .Refresh()
            End With

            ' Same reflection-based connection to the embedded model as in DateBounds, built on
            ' this workbook's full path.
            AppDomain.CurrentDomain.CreateInstance("Microsoft.Excel.Amo,", "Microsoft.AnalysisServices.Server")
            AppDomain.CurrentDomain.CreateInstance("Microsoft.Excel.AdomdClient,",
                                                   "Microsoft.AnalysisServices.AdomdClient.AdomdConnection")

            Dim srvConString = "Provider=MSOLAP;Persist Security Info=True;Data Source=$Embedded$;MDX Compatibility=1;" &
                "Safety Options=2;MDX Missing Member Mode=Error;Subqueries=0;Optimize Response=7;" &
                "Roles='Administrator';Location=" & wb.FullName

            Dim assAmo = AppDomain.CurrentDomain.GetAssemblies.FirstOrDefault(Function(a) a.FullName.Contains("Microsoft.Excel.Amo"))
            Dim assAdomd = AppDomain.CurrentDomain.GetAssemblies.FirstOrDefault(Function(a) a.FullName.Contains("Microsoft.Excel.AdomdClient"))

            Dim adnConType = assAdomd.GetType("Microsoft.AnalysisServices.AdomdClient.AdomdConnection")
            Dim srvCon = Activator.CreateInstance(adnConType, New Object() {srvConString})

            Dim adnCmdType = assAdomd.GetType("Microsoft.AnalysisServices.AdomdClient.AdomdCommand")

            Dim srvType = assAmo.GetType("Microsoft.AnalysisServices.Server")
            srv = Activator.CreateInstance(srvType)

            Dim connectMethod = srvType.GetMethods.FirstOrDefault(Function(m) m.Name = "Connect" AndAlso
                                m.GetParameters.Length = 1 AndAlso
                                m.GetParameters()(0).ParameterType Is GetType(String))
            connectMethod.Invoke(srv, {srvConString})

            Dim db = CType(srvType.GetProperty("Databases").GetValue(srv, Nothing), IList)(0)

            Dim dimEn = CType(db.Dimensions, IEnumerable)
            For Each tabCols In columnsSet.ColumnsPerTable
                ' Finds the model dimension whose Name property equals the marked table name. When
                ' none matches, a message is shown and that table simply gets no columns.
                Dim tabDimension = dimEn.OfType(Of Object)().Where(Function(d) d.GetType().GetProperty("Name").GetValue(d, Nothing) = tabCols.Table).FirstOrDefault
                If IsNothing(tabDimension) Then
                    System.Windows.MessageBox.Show("Table " & tabCols.Table & " marked 2 but Not found In Power Pivot model", "Failed")
                Else
                    Dim attribute = CType(tabDimension.GetType().GetProperty("Attributes").GetValue(tabDimension, Nothing), IEnumerable)
                    ' Pairs each attribute whose ID ends in "KEY" with the attribute whose ID
                    ' drops the last four characters. For example, "Product KEY" has length 11, so
                    ' Substring(0, 7) gives "Product".
                    For Each c In attribute.OfType(Of Object)().Where(Function(at) at.ID.ToString.EndsWith("KEY"))
                        Dim sortKey = attribute.OfType(Of Object)().Where(Function(kc) kc.ID = c.ID.Substring(0, c.ID.Length - 4).Trim).FirstOrDefault
                        Try
                            ' Only columns without a sort-by attribute are checked.
                            ' OrderByAttributeID being Nothing or blank counts as unsorted.
                            If Not IsNothing(sortKey) AndAlso
                                        (IsNothing(sortKey.OrderByAttributeID) OrElse String.IsNullOrEmpty(sortKey.OrderByAttributeID.ToString.Trim)) Then

                                sbInnerDax = New StringBuilder
                                sbInnerDax.AppendFormat(daxBetweenCalc, tabCols.Table, c.Name, sortKey.Name)

                                Dim strDax = sbInnerDax.ToString
                                Dim iRows = 0
                                Try


                                    srvCon.Open()
                                    Using cmd = Activator.CreateInstance(adnCmdType)
                                        cmd.commandText = strDax
                                        cmd.Connection = srvCon

                                        Dim rd = cmd.ExecuteReader()
                                        ' iRows counts the values whose distinct key count differs
                                        ' from 1. Readers with fewer than two fields leave it at
                                        ' zero.
                                        If rd.FieldCount > 1 Then
                                            While rd.Read()
                                                iRows += 1
                                                Debug.Print(rd(0).ToString & " --- " & rd(1).ToString)
                                            End While

                                        End If
                                        rd = Nothing
                                    End Using
                                Catch ex As IO.FileNotFoundException
                                    iRows = 0
                                Catch ex As Exception
                                    Debug.Print(ex.Message)
                                Finally
                                    ' The connection is opened and closed around every query.
                                    If srvCon.State = ConnectionState.Open Then
                                        srvCon.close()
                                    End If

                                End Try
                                If iRows = 0 Then
                                    ' Zero rows put the column and its key into the table's set
                                    ' for sorting. Otherwise the pair goes into
                                    ' relationsDictionary. A duplicate column name throws there
                                    ' and is absorbed by the per-attribute catch.
                                    tabCols.Columns.Add(c.Name.ToString, sortKey.Name.ToString)
                                Else
                                    relationsDictionary.Add(c.Name.ToString, sortKey.Name.ToString)
                                End If
                            End If

                        Catch ex As Exception
                            Debug.Print(ex.Message)
                        End Try
                    Next
                End If
            Next

            ' Removes tables that ended up with no columns, one at a time, until none remain.
            Dim emptyColumnsTable = (From ctk In columnsSet.ColumnsPerTable Where ctk.Columns.Count = 0).FirstOrDefault
            While Not IsNothing(emptyColumnsTable)
                columnsSet.ColumnsPerTable.Remove(emptyColumnsTable)
                emptyColumnsTable = (From ct In columnsSet.ColumnsPerTable Where ct.Columns.Count = 0).FirstOrDefault
            End While
            If columnsSet.ColumnsPerTable.Count = 0 Then
                System.Windows.MessageBox.Show("All columns For requested tables already sorted.", "Nothing To proceed")
                Return
            End If

            ' Disconnects before handing off. The Finally block disconnects again only if the
            ' server still reports Connected.
            srv.Disconnect()

            Helper.ChangeLanguageEnSendKey()
            ' SortByKeys runs on a thread-pool task, so this callback returns at once. Exceptions
            ' raised inside the task are stored on the task and never reach this method's catch.
            Task.Run(Sub() Helper.SortByKeys(columnsSet, wb, relationsDictionary))
        Catch ex As Exception
            Debug.Print(ex.Message)
            System.Windows.MessageBox.Show(ex.Message)
        Finally
            Try
                If Not IsNothing(srv) AndAlso srv.Connected Then srv.Disconnect()
            Catch ex As Exception
                Debug.Print(ex.Message)
            End Try
        End Try

    End Sub
    ' Held as Object: a field typed as the WPF window stops the class from loading where WPF is missing (Mono).
    Public Shared Property MeasuresWindow As Object
    ''' <summary>
    ''' Reuses the measures window while it still has a presentation source, meaning it was shown
    ''' and not closed. A closed window returns Nothing there and is replaced by a new one. A reused
    ''' window is hidden first because ShowDialog throws on a window that is already visible. Excel
    ''' is minimized when no workbook is open.
    ''' </summary>
    Sub CopyMeasures(control As Office.Core.IRibbonControl)
        Try

            If IsNothing(MeasuresWindow) OrElse System.Windows.PresentationSource.FromVisual(MeasuresWindow) Is Nothing Then
                MeasuresWindow = Activator.CreateInstance(Of COMtoolsExtension.SelectMeasuresWindow)()
            Else
                MeasuresWindow.Hide()
            End If
            MeasuresWindow.XLApp = xlHost

            If MeasuresWindow.XLApp.Workbooks.Count = 0 Then
                MeasuresWindow.XLApp.WindowState = XlWindowState.xlMinimized
            End If

            MeasuresWindow.WindowState = System.Windows.WindowState.Normal
            MeasuresWindow.ShowDialog()
        Catch ex As Exception
            Logs.Msg.MsgLogBox.LogWrite(ex)
            Logs.Msg.MsgLogBox.MsgBox(ex, False)
        End Try

    End Sub
    ''' <summary>
    ''' Initializes and refreshes the active workbook's data model, then opens and closes an ADO
    ''' recordset on the model's ADO connection. Any error is logged only.
    ''' </summary>
    Public Sub SortAllKeys1(control As Office.Core.IRibbonControl)
        Try
            Dim xlApp = xlHost
            xlApp.ActiveWorkbook.Model.Initialize()

            xlApp.ActiveWorkbook.Model.DataModelConnection.Refresh()
            Dim calcDependenciesStatement =
                "Select Distinct  [TABLE], [OBJECT] As [COLUMN], TRIM( '=' +  [EXPRESSION] ) as [DAX Expression], '' as [DESCRIPTION] " &
                " from $SYSTEM.DISCOVER_CALC_DEPENDENCY " &
                " WHERE OBJECT_TYPE = 'CALC_COLUMN' " &
                " ORDER BY [TABLE]+[OBJECT]"

            Dim rsCalcules = New ADODB.Recordset
            rsCalcules.Open(,
                            xlApp.ActiveWorkbook.Model.DataModelConnection.ModelConnection.ADOConnection)
            rsCalcules.MoveFirst()
            rsCalcules.Close()

        Catch ex As Exception
            Logs.Msg.MsgLogBox.LogWrite(ex)
        End Try

    End Sub
    ''' <summary>
    ''' Shows the forecast and budget window modally, then builds the consolidated workbook at a
    ''' fixed file name in Registration.WorkPath. The view model is taken from the window's
    ''' DataContext before it is shown, so whatever the user selected is read from that same object
    ''' after the dialog closes. A workbook is added when none is open, so that Windows(1) exists to
    ''' minimize.
    ''' </summary>
    Public Sub AssembleForecastBudget(control As Office.Core.IRibbonControl)
        Try
            xlHost.Interactive = True
            If xlHost.Windows.Count = 0 Then
                xlHost.Workbooks.Add()
            End If
            xlHost.Windows(1).WindowState = XlWindowState.xlMinimized

            Dim wnBudget = New ComToolsFlatExtension.AssembleForecastBudget
            Dim modelView = CType(wnBudget.DataContext, ComToolsFlatExtension.ViewModel)

            wnBudget.XLApp = xlHost
            Integration.ElementHost.EnableModelessKeyboardInterop(wnBudget)

            wnBudget.ShowDialog()

            Dim newWbPath = IO.Path.Combine(Registration.WorkPath, "ExcelConsolodate.xlsX")
            Dim newWb = ComToolsFlatExtension.ModXLApp.GetExcelWorkbook(modelView, newWbPath, False)
            ' Alerts are turned off for the whole Excel application while the new workbook is
            ' shown, and the previous setting is put back afterwards.
            Dim prevAlerts As Boolean = newWb.Application.DisplayAlerts
            newWb.Application.DisplayAlerts = False

            newWb.Application.Interactive = True
            newWb.Activate()
            newWb.Windows(1).WindowState = XlWindowState.xlMaximized
            newWb.Application.DisplayAlerts = prevAlerts

        Catch ex As Exception
            Logs.Msg.MsgLogBox.LogWrite(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Enable callback that keeps its control enabled in every case.
    ''' </summary>
    Public Function EnableFixCurrentConnections(ByVal control As Office.Core.IRibbonControl) As Boolean
        Return True
    End Function


    ''' <summary>
    ''' Enables the open-file button only when the active cell's formula text is the path of an
    ''' existing file. A constant cell's formula is its text. With no workbook, ActiveCell is
    ''' Nothing or throws, and either way the result is False.
    ''' </summary>
    Public Function EnableOpenFileActiveCell(ByVal control As Office.Core.IRibbonControl) As Boolean
        Dim bRes As Boolean = False
        Try
            If Not IsNothing(xlHost.ActiveCell) AndAlso
                IO.File.Exists(CStr(xlHost.ActiveCell.Formula)) Then
                bRes = True
            End If
        Catch ex As Exception
            Debug.Print(ex.Message)
        End Try
        Return bRes
    End Function
    ''' <summary>
    ''' Opens the path from the active cell. The enable callback above keeps the button disabled
    ''' unless that file exists, and any failure is only printed.
    ''' </summary>
    Public Sub OpenFileActiveCell(ByVal control As Office.Core.IRibbonControl)
        Try
            xlHost.Workbooks.Open(CStr(xlHost.ActiveCell.Formula))
        Catch ex As Exception
            Debug.Print(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' New-workbook handler. Invalidating makes Excel call the enable callbacks again, such as
    ''' EnableOpenFileActiveCell.
    ''' </summary>
    Private Sub WorkbookAdded(ByVal Wb As Excel.Workbook)
        Try
            ribbon.Invalidate()
        Catch ex As Exception
            Debug.Print(ex.Message)
        End Try
    End Sub
    Sub PPConnectionAdditionalFiles(control As Office.Core.IRibbonControl)
        Try

            ' The Excel application and the active workbook are set in the initializer, so the
            ' window has them before it is shown.
            Dim wnSelectFiles = New ComToolsPPConnection.FileSelector With {
                .XLApp = xlHost,
                .CurrentWB = xlHost.ActiveWorkbook
            }


            Integration.ElementHost.EnableModelessKeyboardInterop(wnSelectFiles)
            wnSelectFiles.ShowDialog()
        Catch ex As Exception
            Logs.Msg.MsgLogBox.LogWrite(ex)
        End Try
    End Sub
    Sub PPDateConnectionAdditionalFiles(control As Office.Core.IRibbonControl)
        Try

            Dim wnSelectFiles = New ComToolsPPConnection.FileSelector_Date With {
                .XLApp = xlHost,
                .CurrentWB = xlHost.ActiveWorkbook
            }


            Integration.ElementHost.EnableModelessKeyboardInterop(wnSelectFiles)
            wnSelectFiles.ShowDialog()
        Catch ex As Exception
            Logs.Msg.MsgLogBox.LogWrite(ex)
        End Try
    End Sub

    Sub FixConnectionAction(control As Office.Core.IRibbonControl)
        Try
            Dim vm = New ComToolsPPConnection.ViewModel
            vm.XLApp = xlHost
            vm.CurrentWB = xlHost.ActiveWorkbook
            ' Repairs the Power Pivot connection of the active workbook through the view model.
            ' Errors are shown in a message box, not logged.
            vm.FixPPConnection(True)

        Catch ex As Exception
            Logs.Msg.MsgLogBox.MsgBox(ex, False)
        End Try
    End Sub
    Public Sub CreateMargins(control As Office.Core.IRibbonControl)
        Dim wb As Workbook = Nothing
        Try
            ' The workbook is captured before GetInstance and activated again after it, so
            ' CreateMargin runs against the workbook that was active when the button was pressed.
            wb = xlHost.ActiveWorkbook
            Dim flatWithMargins = ComToolsFlatExtension.ViewModel.GetInstance(xlHost, Nothing, False)
            wb.Activate()
            flatWithMargins.CreateMargin()
        Catch ex As Exception
            Logs.Msg.MsgLogBox.MsgBox(ex, False)
        End Try
    End Sub
    Public Sub DefineMargins(control As Office.Core.IRibbonControl)
        Try

            ' Modal windows for defining and selecting margins, each given the Excel application
            ' before ShowDialog. Failures are logged.
            Dim win = New ComToolsFlatExtension.DefineMargins
            Integration.ElementHost.EnableModelessKeyboardInterop(win)
            win.XLApp = xlHost

            win.ShowDialog()

        Catch ex As Exception
            Logs.Msg.MsgLogBox.LogWrite(ex)
        End Try
    End Sub

    Public Sub ShowLog(control As Office.Core.IRibbonControl)
        Try
            System.Windows.MessageBox.Show("log")
        Catch ex As Exception
            Logs.Msg.MsgLogBox.MsgBox(ex, False)
        End Try
    End Sub


    Public Sub SelectMargins(control As Office.Core.IRibbonControl)
        Try

            Dim win = New ComToolsFlatExtension.SelectMargins
            Integration.ElementHost.EnableModelessKeyboardInterop(win)
            win.XLApp = xlHost
            win.ShowDialog()

        Catch ex As Exception
            Logs.Msg.MsgLogBox.LogWrite(ex)
        End Try
    End Sub

#End Region
    ' Implements code from the IDTExtensibility2 interface
    Public Sub OnStartupComplete(ByRef custom As System.Array) Implements IDTExtensibility2.OnStartupComplete
        ' Empty Try. Startup needs no work here.
        Try

        Catch ex As Exception
            Logs.Msg.MsgLogBox.MsgBox(ex, False)
        End Try
    End Sub
    Public Sub OnAddInsUpdate(ByRef custom As System.Array) Implements IDTExtensibility2.OnAddInsUpdate
    End Sub

    Public Sub OnBeginShutdown(ByRef custom As System.Array) Implements IDTExtensibility2.OnBeginShutdown
    End Sub

    Public Sub OnDisconnection(ByVal RemoveMode As ext_DisconnectMode, ByRef custom As System.Array) Implements IDTExtensibility2.OnDisconnection
    End Sub
    ''' <summary>
    ''' Makes Dispose run its cleanup once, however many times it is called.
    ''' </summary>
    Private disposedValue As Boolean ' To detect redundant calls

    ' IDisposable
    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not Me.disposedValue Then
            If disposing Then
            End If
            Try
                ' Releasing the runtime callable wrapper drops this add-in's reference to Excel.
                ' The forced collection and the wait for finalizers then release any wrappers that
                ' are still unreachable, so they do not keep the Excel process alive.
                If Not xlHost Is Nothing Then System.Runtime.InteropServices.Marshal.ReleaseComObject(xlHost)
            Catch ex As Exception
                Logs.Msg.MsgLogBox.MsgBox(ex, False)
            End Try

            xlHost = Nothing
            GC.Collect()
            GC.WaitForPendingFinalizers()
        End If
        Me.disposedValue = True
    End Sub

#Region " IDisposable Support "
    ' Do not change or add Overridable to these methods.
    ' Put cleanup code in Dispose(disposing As Boolean) above.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Cleanup runs with disposing True, and SuppressFinalize skips finalization afterwards.
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region

    ''' <summary>
    ''' Gets or sets the location of the Excel OLAP Assembly 
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Property ExcelAmoAssembly() As Assembly
        Get
            ' Loaded on first access from the folder of the loaded OLAP module. LoadFrom or the
            ' folder lookup throws when the module or the DLL cannot be found. The setter can
            ' supply an assembly directly, and setting Nothing makes the next read load it again.
            If IsNothing(ass_amo) Then

                ass_amo = Assembly.LoadFrom(RetrieveAmoAssemblyPath)

            End If
            Return ass_amo
        End Get
        Set(ByVal value As Assembly)
            ass_amo = value
        End Set
    End Property
    ''' <summary>
    ''' Gets or sets the location of the Excel OLAP Assembly 
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Property ExcelAdoClientAssembly() As Assembly
        Get
            ' Same lazy loading as ExcelAmoAssembly, for the ADOMD client DLL from the same
            ' folder.
            If IsNothing(ass_ado) Then
                ass_ado = Assembly.LoadFrom(RetrieveAdoAssemblyPath)
            End If
            Return ass_ado
        End Get
        Set(ByVal value As Assembly)
            ass_ado = value
        End Set
    End Property

    ''' <summary>
    ''' Retrieves the location of the Excel OLAP Assembly 
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Shared Function RetrieveAmoAssemblyPath() As String

        ' Both assembly paths share the folder of whichever OLAP module RetrieveOlapAssemblyFolder
        ' finds.
        Dim olapAssemblyFolder = RetrieveOlapAssemblyFolder()
        Return Path.Combine(CStr(olapAssemblyFolder), "Microsoft.Excel.Amo.dll")

    End Function
    Private Shared Function RetrieveAdoAssemblyPath() As String

        Dim olapAssemblyFolder = RetrieveOlapAssemblyFolder()
        Return Path.Combine(CStr(olapAssemblyFolder), "Microsoft.Excel.AdomdClient.dll")

    End Function
    ''' <summary>
    ''' Retrieve the folder containing Excel OLAP assemblies
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Shared Function RetrieveOlapAssemblyFolder()

        ' Tries the first module name, and falls back to the second when the first is not loaded
        ' in the process. If neither is loaded, the second Win32Exception propagates to the
        ' property getter.
        Dim assemblyFolder As Object
        Try
            'Try loading the assembly for 2010
            assemblyFolder = RetrieveAssemblyFolder("msolap110_xl.dll")
        Catch
            'Try loading the assembly for 2013
            assemblyFolder = RetrieveAssemblyFolder("msmdlocal_xl.dll")
        End Try
        Return assemblyFolder

    End Function
    ''' <summary>
    ''' Retrieves the folder containing the required assembly 
    ''' </summary>
    ''' <param name="dllName"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function RetrieveAssemblyFolder(ByVal dllName As String) As String

        ' Works only for a module that is already loaded, because GetModuleHandle never loads one.
        ' A zero handle becomes a Win32Exception built from the last error code.
        Dim HMOD As IntPtr = GetModuleHandle(dllName)
        Dim fileName As StringBuilder
        Dim directoryName As String
        If (HMOD = IntPtr.Zero) Then
            Throw New Win32Exception(Marshal.GetLastWin32Error())
        End If
        ' The 1024-character buffer is passed as its capacity. A return of 0 means the call failed
        ' and is thrown. A longer path would come back truncated.
        fileName = New StringBuilder(1024)
        If (GetModuleFileName(HMOD, fileName, fileName.Capacity) = 0) Then
            Throw New Win32Exception(Marshal.GetLastWin32Error())
        End If

        directoryName = Path.GetDirectoryName(fileName.ToString())

        Return directoryName
    End Function

End Class
