Imports ClosedXML.Excel
''' <summary>
''' Starts IXRERIA.TIK17.Addin as the Excel host (stubs/ExcelHost) does, on a workbook that the test
''' writes, and gives the tests its Excel and the add-in.
''' </summary>
Module Host
    Public ReadOnly Dir As String = IO.Path.Combine(IO.Path.GetTempPath(), "TikAddinTests")

    ''' <summary>Runs the stand-in Excel host (ExcelHost.exe, loaded here) with these arguments.</summary>
    Public Function RunHost(ParamArray args As String()) As Integer
        Dim asm = Reflection.Assembly.LoadFrom(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "ExcelHost.exe"))
        Return CInt(asm.GetType("ExcelHost.Host").GetMethod("Main").Invoke(Nothing, {args}))
    End Function

    ''' <summary>
    ''' The Tik folder of an installed machine; without it the add-in takes its own folder, which holds no Tik.ini.
    ''' Its Tik.ini asks for English (the add-in keeps the strings of its first start in the process).
    ''' </summary>
    Public Sub UseTikFolder(ByVal reg As RegistryValues)
        IO.Directory.CreateDirectory(Dir)
        IO.File.WriteAllText(IO.Path.Combine(Dir, "TiK.ini"), "[TiK]" & vbLf & "TikUILanguage=1" & vbLf)
        reg.SetValue("Software\IXRERIA\MelvoTix 17", "MDBPath", Dir)
    End Sub

    ''' <summary>An index workbook: the sheets of a Tik file with a title row and a few rows.</summary>
    Public Function WriteIndexes(ByVal name As String) As String
        IO.Directory.CreateDirectory(Dir)
        Dim file = IO.Path.Combine(Dir, name)
        Using wb As New XLWorkbook()
            For Each sh In {"OBS", "Cost Centers", "Activities", "Super Summary Groupings", "Summary Groupings", "Accounts"}
                wb.Worksheets.Add(sh)
            Next
            Dim obs = wb.Worksheet("OBS")
            obs.Cell("B5").Value = "Nr" : obs.Cell("C5").Value = "Cost center" : obs.Range("B5:K5").Style.Font.Bold = True
            For r = 6 To 8
                obs.Cell(r, 2).Value = r - 5 : obs.Cell(r, 3).Value = "CC" & (r - 5) : obs.Cell(r, 4).Value = 1
            Next
            Dim cc = wb.Worksheet("Cost Centers")
            cc.Cell("F4").Value = "Nr" : cc.Cell("G4").Value = "Cost centers" : cc.Cell("G4").Style.Font.Bold = True
            For r = 5 To 7
                cc.Cell(r, 7).Value = "CC" & (r - 4)
            Next
            Dim acc = wb.Worksheet("Accounts")
            acc.Cell("A1").Value = "Firm" : acc.Cell("B1").Value = "Account" : acc.Cell("D1").Value = "Name" : acc.Range("A1:J1").Style.Font.Bold = True
            For r = 2 To 4
                acc.Cell(r, 1).Value = 1 : acc.Cell(r, 2).Value = "1000" & r : acc.Cell(r, 4).Value = "Account " & r
            Next
            Dim act = wb.Worksheet("Activities")
            act.Cell("A1").Value = "Firm" : act.Cell("B1").Value = "Activity" : act.Range("A1:E1").Style.Font.Bold = True
            act.Cell("A2").Value = 1 : act.Cell("B2").Value = "2001"
            Dim sg = wb.Worksheet("Summary Groupings")
            sg.Cell("C4").Value = "Code" : sg.Cell("D4").Value = "Name" : sg.Range("C4:E4").Style.Font.Bold = True
            sg.Cell("C5").Value = "001" : sg.Cell("D5").Value = "Income"
            wb.Worksheet("Super Summary Groupings").Cell("B4").Value = "Super"
            wb.DefinedNames.Add("OldName", "'Accounts'!$A$1")
            wb.SaveAs(file)
        End Using
        Return file
    End Function
End Module

''' <summary>The add-in started on a workbook as the host starts it; disposing shuts it down as the host does.</summary>
Public Class StartedAddin
    Implements IDisposable
    Public ReadOnly App As New Excel.Application With {.Visible = True, .UserControl = True}
    Public ReadOnly Addin As New IXRERIA.xlTIKaddin12.Addin
    Private ReadOnly reg As New RegistryValues

    Public Sub New(Optional ByVal file As String = Nothing)
        IXRERIA.Logs.Msg.MsgLogBox.LogSilent = True
        UseTikFolder(reg)
        If file IsNot Nothing Then App.Workbooks.Open(file)
        Dim custom As Array = New Object() {}
        Addin.OnConnection(App, MIVIBEX.Interop.MSADDNDR.ext_ConnectMode.ext_cm_Startup, App.COMAddIns.Register("IXRERIA.TIK17.Addin", Addin), custom)
        Addin.OnStartupComplete(custom)
    End Sub

    ''' <summary>What the ribbon passes to a callback.</summary>
    Public Class Control
        Implements Microsoft.Office.Core.IRibbonControl
        Public Sub New(id As String)
            Me.Id = id
        End Sub
        Public ReadOnly Property Id As String Implements Microsoft.Office.Core.IRibbonControl.Id
        Public ReadOnly Property Tag As String = "" Implements Microsoft.Office.Core.IRibbonControl.Tag
        Public ReadOnly Property Context As Object Implements Microsoft.Office.Core.IRibbonControl.Context
    End Class

    Public Sub Dispose() Implements IDisposable.Dispose
        Dim custom As Array = New Object() {}
        Addin.OnBeginShutdown(custom)
        Addin.OnDisconnection(MIVIBEX.Interop.MSADDNDR.ext_DisconnectMode.ext_dm_HostShutdown, custom)
        App.Quit()
        reg.Dispose()
    End Sub
End Class
