Namespace IXRERIA.COMtoolsExtension
Partial Public Class SelectMeasuresWindow
    Inherits System.Windows.Window

    ''' <summary>
    ''' The save of the target's measures into the additional model files: Excel's settings before
    ''' it, and the file now open with its model's tables and measures.
    ''' </summary>
    Friend NotInheritable Class AdditionalFilesSaveState
        Public Window As SelectMeasuresWindow
        Public Workbook As Microsoft.Office.Interop.Excel.Workbook
        Public OriginalDisplayAlerts As Boolean
        Public OriginalVisible As Boolean
        Public TargetTables2 As System.Collections.ObjectModel.ObservableCollection(Of String)
        Public TargetMeasures2 As System.Collections.ObjectModel.ObservableCollection(Of Measure)

        ''' <summary>Saves and closes the file whose measures were written.</summary>
        Friend Sub CloseWorkbook()
            If IsNothing(Workbook) Then Return
            Workbook.Close(True)
            Workbook = Nothing
        End Sub

        Friend Sub RestoreExcelState()
            Window.XLApp.DisplayAlerts = OriginalDisplayAlerts
            Window.XLApp.Visible = OriginalVisible
            Window.XLApp.ScreenUpdating = True
            Window.Activate()
        End Sub
    End Class

    ''' <summary>One additional model file of the save.</summary>
    Friend NotInheritable Class AdditionalFileState
        Public Session As AdditionalFilesSaveState
        Public FilePath As String

        ''' <summary>
        ''' Opens the file hidden (Excel's settings are kept at the first file, for the restore),
        ''' backs it up and reads its model's tables and measures into the session.
        ''' </summary>
        Friend Sub PrepareWorkbook()
            Dim xlApp = Session.Window.XLApp
            If IsNothing(Session.TargetTables2) Then
                Session.OriginalDisplayAlerts = xlApp.DisplayAlerts
                Session.OriginalVisible = xlApp.Visible
            End If
            xlApp.DisplayAlerts = False
            xlApp.Visible = False
            xlApp.ScreenUpdating = False
            Session.Window.BackupFile(FilePath, "Measures")
            Session.Workbook = xlApp.Workbooks.Open(FilePath)
            Session.TargetTables2 = New System.Collections.ObjectModel.ObservableCollection(Of String)
            Session.TargetMeasures2 = New System.Collections.ObjectModel.ObservableCollection(Of Measure)
            Session.Window.FillTables(Session.Workbook, Session.TargetTables2, Session.TargetMeasures2)
        End Sub
    End Class

End Class
End Namespace
