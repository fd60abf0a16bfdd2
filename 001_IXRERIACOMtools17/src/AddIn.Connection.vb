''' <summary>
''' OnConnection of the add-in: Excel hands over its Application here. It is kept as xlHost, and the
''' handlers that keep the ribbon current (SomethingChanged, WorkbookAdded), that freeze the headers of a
''' sheet when it is activated (Application_SheetActivate) and that find Excel's own OLAP assemblies
''' (MyResolveEventHandler) are hooked.
''' </summary>
Partial Public Class Addin

    Public Sub OnConnection(ByVal application As Object, ByVal connectMode As ext_ConnectMode, ByVal addInInst As Object, ByRef custom As System.Array) Implements IDTExtensibility2.OnConnection
        Try
            xlHost = CType(application, Microsoft.Office.Interop.Excel.Application)
            AddinConnectMode = connectMode
            ThisaddInInst = addInInst
            AddHandler xlHost.SheetSelectionChange, AddressOf SomethingChanged
            AddHandler xlHost.SheetChange, AddressOf SomethingChanged
            AddHandler xlHost.NewWorkbook, AddressOf WorkbookAdded
            AddHandler xlHost.WorkbookOpen, AddressOf WorkbookAdded
            AddHandler xlHost.SheetActivate, AddressOf Application_SheetActivate
            AddHandler AppDomain.CurrentDomain.AssemblyResolve, AddressOf MyResolveEventHandler
        Catch ex As Exception
            Logs.Msg.MsgLogBox.MsgBox(ex, False)
        End Try
    End Sub

End Class
