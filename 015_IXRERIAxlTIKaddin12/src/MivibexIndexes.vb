' Exposes an Excel add-in object, registered for COM under a ProgId, whose methods refresh single
' sheets of the active workbook or build and repair an index workbook. The xlApp property must be
' assigned first: it stores the Excel host in xlHost and loads the install path, settings and
' strings that the other methods draw on. Each Update method returns early when IsTikFile rejects
' the active workbook, runs its sheet update, mostly followed by SyncroniseMion(False), and ends
' with Fini. Dispose tears down shared objects before releasing the host.
Imports System.Runtime.InteropServices
Imports Microsoft.Office.Interop.Excel
Imports IXRERIA.Logs
<ProgId("xlTIKaddin12.MivibexIndexes")> _
Public Class MivibexIndexes
    Implements IDisposable

    Private pDoBackUp As Boolean

    Public Property xlApp() As Microsoft.Office.Interop.Excel.Application
        Get
            Return xlHost
        End Get
        Set(ByVal value As Microsoft.Office.Interop.Excel.Application)
            ' If storing the new host throws, the old COM reference is released and cleared before
            ' the assignment is retried; a second failure is logged, not raised.
            Try
                xlHost = value
            Catch ex As Exception
                Try
                    System.Runtime.InteropServices.Marshal.ReleaseComObject(xlHost)
                    xlHost = Nothing
                    xlHost = value
                Catch ex2 As Exception
                    Logs.Msg.MsgLogBox.MsgBox(ex2, False)
                End Try
            End Try
            ' The initialisation below runs on every assignment, even when the host assignment
            ' failed and was only logged.
            MelvoTixInstallPath = InstallPathMelvotix4()
            ' Drops one trailing backslash so later joins can add their own; for example "Tools\"
            ' becomes "Tools", while "Tools" is left as it is.
            If Right(MelvoTixInstallPath, 1) = "\" Then MelvoTixInstallPath = Left(MelvoTixInstallPath, Len(MelvoTixInstallPath) - 1)
            Settings = New MelvoTixSettings
            Settings.IniTiKIni()
            IniStrings(False)
        End Set
    End Property
    Public Property doBackUps() As Boolean
        Get
            Return pDoBackUp
        End Get
        Set(ByVal value As Boolean)
            pDoBackUp = value
        End Set
    End Property
    Public Sub UpdateCostCentersSheet()
        ' Every Update method reads xlHost.ActiveWorkbook first, so xlApp must already have been
        ' set or this line fails.
        If IsTikFile(xlHost.ActiveWorkbook) = False Then Exit Sub
        Put_agr_jdni()
        Fini(Nothing, True)
    End Sub
    Public Sub UpdateObsSheet()
        If IsTikFile(xlHost.ActiveWorkbook) = False Then Exit Sub
        Ini(Nothing)
        UpdateAnafimObsSheets()
        SyncroniseMion(False)
        Fini(Nothing, True)
    End Sub
    Public Sub UpdateActivitySheet()
        If IsTikFile(xlHost.ActiveWorkbook) = False Then Exit Sub
        UpdateMivibexPailotSheet(True)
        SyncroniseMion(False)
        Fini(Nothing, True)
    End Sub
    Public Sub UpdateSS3Sheet()
        If IsTikFile(xlHost.ActiveWorkbook) = False Then Exit Sub
        Update_saif_tables()
        SyncroniseMion(False)
        Fini(Nothing, True)
    End Sub
    Public Sub UpdateSS12Sheet()
        If IsTikFile(xlHost.ActiveWorkbook) = False Then Exit Sub
        Find_update_new_saifnumbers_obs()
        SyncroniseMion(False)
        Fini(Nothing, True)
    End Sub
    Public Sub UpdateAccountSheet()
        If IsTikFile(xlHost.ActiveWorkbook) = False Then Exit Sub
        Ini(Nothing)
        UpdateSaifNamesMivibexChesbon(True)
        SyncroniseMion(False)
        Fini(Nothing, True)
    End Sub
    Public Sub CreateNewIndexFile()
        Dim filename As Object
        filename = xlHost.GetSaveAsFilename("IndexesNew", "Excel Files (*.xlsx), *.xlsx;*.xls", , "Create Indexes")
        ' GetSaveAsFilename returns the Boolean False when the user cancels the dialog, and the
        ' chosen file name otherwise.
        If TypeOf filename Is Boolean Then Exit Sub
        Dim aWb As Workbook
        aWb = OpenBook(filename)
        ' When OpenBook gives back Nothing, a new single-worksheet workbook is created and saved
        ' under the chosen name, so CheckAndFixIndexes has a workbook to work on.
        If aWb Is Nothing Then
            aWb = xlHost.Workbooks.Add(Microsoft.Office.Interop.Excel.XlSheetType.xlWorksheet)
            aWb.SaveAs(filename)
        End If
        CheckAndFixIndexes()

        Fini(Nothing, True)
    End Sub

    Public Sub CheckAndFixIndexesWb(ByRef xlWb As Object)
        ' Any error in the setup or in CheckAndFixIndexes jumps to L0, so UserControl and
        ' DisplayAlerts are still switched back on and Fini still runs.
        On Error GoTo L0
        ' The host is taken from the workbook's own Application, skipping the install path,
        ' settings and string loading that the xlApp setter performs.
        xlHost = xlWb.Application
        With xlHost
            ' With alerts off, Excel prompts do not stop the repair partway through.
            .UserControl = False
            .DisplayAlerts = False
        End With
        xlWb.Activate()
        CheckAndFixIndexes()
L0:
        With xlHost
            .UserControl = True
            .DisplayAlerts = True
        End With
        Fini(Nothing, False)
    End Sub
    Public Sub ClassUnload()
    End Sub
    Public Sub FixNames(ByRef xlWB As Workbook)
        xlTIKaddin12.FixNames.RepairTikNames(xlWB)
    End Sub

    Private Sub Class_Terminate_Renamed()
        Try
            If TikMenu IsNot Nothing Then
                TikMenu.Dispose()
                TikMenu = Nothing
            End If
            If TikEventHndl IsNot Nothing Then
                TikEventHndl = Nothing
            End If

            If Settings IsNot Nothing Then Settings = Nothing

            If recLang IsNot Nothing Then
                recLang.Close()
            End If
            recLang = Nothing

            If (Cel IsNot Nothing) Then
                Marshal.ReleaseComObject(Cel)
                Cel = Nothing
            End If
            If (Tbl IsNot Nothing) Then
                Marshal.ReleaseComObject(Tbl)
                Tbl = Nothing
            End If
            If (Foundcell IsNot Nothing) Then
                Marshal.ReleaseComObject(Foundcell)
                Foundcell = Nothing
            End If

            ' Forcing a collection finalises the wrappers of the COM objects dropped above now
            ' rather than at the next automatic collection.
            GC.Collect()

        Catch ex As Exception
            Logs.Msg.MsgLogBox.MsgBox(ex, False)
        End Try
    End Sub

#Region "IDisposable Support"
    Private disposedValue As Boolean        ' To detect redundant calls

    ' IDisposable
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        ' The guard turns repeated Dispose calls into no-ops; the flag is set even when disposing
        ' is False, though only the disposing branch releases anything.
        If Not Me.disposedValue Then
            If disposing Then
                Try
                    Class_Terminate_Renamed()

                    ' The host is released only after Class_Terminate_Renamed has cleared the
                    ' menu, event handler, language record and cached ranges.
                    If (xlHost IsNot Nothing) Then
                        Marshal.ReleaseComObject(xlHost)
                        xlHost = Nothing
                    End If
                Catch ex As Exception
                    Logs.Msg.MsgLogBox.MsgBox(ex, False)
                End Try
            End If
        End If
        Me.disposedValue = True
    End Sub

    Sub New()
        Me.disposedValue = False
    End Sub

    ' This code added by Visual Basic to correctly implement the disposable pattern.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(ByVal disposing As Boolean) above.
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region

End Class


''' <summary>
''' This class makes it possible to sink events on Qtables. 
''' </summary>
<ProgId("xlTIKaddin12.xlQtableEvents")> _
Public Class xlQtableEvents
    ''' <summary>
    ''' Assigning a QueryTable here hooks this class's WithEvents handlers to it; setting it to
    ''' Nothing unhooks them.
    ''' </summary>
    Public WithEvents xlQtableEvents_Renamed As Microsoft.Office.Interop.Excel.QueryTable

    Private Sub Class_Initialize_Renamed()
    End Sub

    Sub New()
        MyBase.New()
        Class_Initialize_Renamed()
    End Sub

    Private Sub Class_Terminate_Renamed()
        xlQtableEvents_Renamed = Nothing
    End Sub

End Class

''' <summary>
''' This class makes it possible to sink events from a worksheet. 
''' </summary>
<ProgId("xlTIKaddin12.xlSheetEvents")> _
Public Class xlSheetEvents
    ''' <summary>
    ''' Assigning a Worksheet here hooks this class's WithEvents handlers to that sheet; setting it
    ''' to Nothing unhooks them.
    ''' </summary>
    Public WithEvents xlWSheetEvents As Microsoft.Office.Interop.Excel.Worksheet

    Private Sub Class_Initialize_Renamed()
    End Sub

    Sub New()
        MyBase.New()
        Class_Initialize_Renamed()
    End Sub

    Private Sub Class_Terminate_Renamed()
        xlWSheetEvents = Nothing
    End Sub


End Class
