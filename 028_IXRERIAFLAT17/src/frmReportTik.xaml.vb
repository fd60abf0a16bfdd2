' Keeps a table of report worksheet names in step with an index workbook and runs the TIK macro
' for a chosen one. The constructor localizes the captions, creates the data context that the
' other methods use, and fills the grid ordered by ID. BtnRefresh empties tbltikReports, rebuilds
' it from the workbook's report list and reloads the grid. Button1 passes the selected row's
' WorkSheet to ClRunTik.
Imports IXRERIA.MSExcel
Imports System.Data
Imports System.Data.SqlClient
Imports System.Windows
Imports IXRERIA.Melvotix

Public Class frmReportTik
    Dim reportsContext As DcTikReportsDataContext
    Private Sub Button3_Click(sender As Object, e As RoutedEventArgs) Handles Button3.Click
        Me.Close()
    End Sub

    Private Sub BtnRefresh_Click(sender As Object, e As RoutedEventArgs) Handles BtnRefresh.Click
        Dim workbookPath As String
        Dim reportNames As Array
        Dim sheet As String = ""
        Try
            'refresh table tillstr
            reportsContext.tbltikReports.DeleteAllOnSubmit(reportsContext.tbltikReports)
            reportsContext.SubmitChanges()
            workbookPath = Registration.WorkPath & "\" & "Indexes.xlsX"
            reportNames = GetListSheets(workbookPath)
            Dim newRow As tbltikReport
            Dim rowCount As Integer = reportNames.GetLength(0)

            ' The loop treats the array as starting at row 1 and skips that row.
            For I As Integer = 2 To rowCount
                newRow = New tbltikReport
                ' A row is added only when column 1 differs from the previous value, so runs of
                ' equal names collapse: A, A, B, A gives rows A, B, A.
                If Not sheet.Equals(reportNames(I, 1).ToString) Then
                    sheet = reportNames(I, 1).ToString
                    newRow.WorkSheet = sheet
                    reportsContext.tbltikReports.InsertOnSubmit(newRow)
                    reportsContext.SubmitChanges()
                End If
            Next
            updatelist()
        Catch ex As Exception
            MsgBox(ex.Message)
            ' Reloading here too shows whatever rows were committed before the error.
            updatelist()
        End Try

    End Sub

    Sub loadlist()
        Try

            ' The rows are ordered by ID, whereas updatelist shows them in the order the query
            ' returns.
            Dim reports = From m In reportsContext.tbltikReports Order By m.ID Select m
            If reports.Count > 0 Then
                DataGrid1.BeginInit()
                DataGrid1.ItemsSource = reports.ToList
                DataGrid1.EndInit()
                DataGrid1.IsEnabled = True
            Else
                DataGrid1.ItemsSource = ""
            End If

        Catch ex As Exception
            MsgBox(ex)
        End Try
    End Sub

    Public Sub New()

        ' Dit aanroep is vereist voor de ontwerper.
        InitializeComponent()
        Title = IXRERIA.LANG.Language.ModLang.TXT(Title, Nothing)
        ' Voeg initialisatie toe na de InitializeComponent()-aanroep.
        BtnRefresh.Content = IXRERIA.LANG.Language.ModLang.TXT(BtnRefresh.Tag, Nothing)
        ' The data context must exist before loadlist and the button handlers use reportsContext.
        reportsContext = New DcTikReportsDataContext(Registration.ConnectionString(Registration.TimeOut.Normal))
        Button3.Content = IXRERIA.LANG.Language.ModLang.TXT(Button3.Tag, Nothing)
        DataGrid1.Columns(0).Header = IXRERIA.LANG.Language.ModLang.TXT(DataGrid1.Columns(0).Header, Nothing)
        loadlist()

    End Sub

    Function GetListSheets(ByVal Strname As String) As Array
        Dim OPEXC As New OpenExcel
        Dim reportNames As Array = Nothing
        Try
            OPEXC = New OpenExcel()

            ' If this throws, Nothing is returned, so GetLength in BtnRefresh_Click throws and
            ' ends in its Catch.
            reportNames = OPEXC.GetRtportList(Strname)

        Catch ex As Exception
            MsgBox(ex)
        Finally
            OPEXC = Nothing
            GC.Collect()


        End Try
        Return reportNames
    End Function

    Private Sub Button1_Click(sender As Object, e As RoutedEventArgs) Handles Button1.Click
        ' SelectedItem is Nothing when no row is selected.
        Dim tkr = CType(DataGrid1.SelectedItem, tbltikReport)
        If tkr Is Nothing Then
            MessageBox.Show("Select please a row")
            Exit Sub
        End If
        Dim tikRunner As New IXRERIA.xlTIKaddin12.ClRunTik()
        tikRunner.runTikAsMacro(tkr.WorkSheet)

    End Sub

    Sub updatelist()
        Try
            Dim reports As List(Of tbltikReport) = reportsContext.tbltikReports.Select(Function(m) m).ToList

            If reports.Count > 0 Then
                DataGrid1.BeginInit()
                DataGrid1.ItemsSource = reports
                DataGrid1.EndInit()
                DataGrid1.IsEnabled = True
            Else
                DataGrid1.ItemsSource = ""
            End If

        Catch ex As Exception
            MsgBox(ex)
        End Try
    End Sub
End Class
