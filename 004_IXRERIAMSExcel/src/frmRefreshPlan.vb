' A form that lists sheet names and keeps a RefreshPlan in step with them. On construction it
' loads the plan's saved data and fills the list box from its names. The refresh button reads
' sheet names from a fixed workbook, replaces the list, hands the same array to the plan and
' selects the last entry.
Imports Xceed.SmartUI
Imports Xceed.SmartUI.UIStyle
Imports Xceed.SmartUI.Controls
Imports Xceed.Grid

Public Class frmRefreshPlan
    Inherits IXRERIA.UI.Forms.frmGradient
    Dim RefXls As RefreshXls
    Dim refreshPlanFlat As RefreshPlan

    Sub New()
        MyBase.New()
        Xceed.Grid.Licenser.LicenseKey = "XXXXX-XXXXX-XXXXX-XXXX"
        Xceed.SmartUI.Licenser.LicenseKey = "XXXXX-XXXXX-XXXXX-XXXX"

        InitializeComponent()
        refreshPlanFlat = New RefreshPlan
        Dim sheetNames As System.Array

        With refreshPlanFlat
            .LoadData()
            sheetNames = .ListNames()
        End With


        ' When ListNames returns Nothing the list box keeps its designer contents.
        If Not sheetNames Is Nothing Then
            ListBoxPage.Items.Clear()
            For Each item As String In sheetNames
                ListBoxPage.Items.Add(item)
            Next
        End If
    End Sub


    Private Sub BtnRefreshFlatPlan_Click(sender As Object, e As EventArgs) Handles BtnRefreshFlatPlan.Click
        Dim workbookPath As String = Nothing
        Dim Sheets As System.Array = Nothing

        workbookPath = "c:\Melvotix5\Edemo\ExcelConsolodate.xlsX"
        GetListSheets(workbookPath, Sheets)

        If Not Sheets Is Nothing Then
            ListBoxPage.Items.Clear()
            For Each item As String In Sheets
                ListBoxPage.Items.Add(item)
            Next
            ' The plan receives exactly the names now shown in the list box.
            refreshPlanFlat.AddRows(Sheets)
            If ListBoxPage.Items.Count > 0 Then
                ListBoxPage.SelectedItem = ListBoxPage.Items(ListBoxPage.Items.Count - 1)
            End If
        End If

    End Sub


    ''' <summary>
    ''' Sheets is ByRef, so if reading fails it keeps the caller's Nothing and the button handler
    ''' changes nothing.
    ''' </summary>
    Sub GetListSheets(ByVal Strname As String, ByRef Sheets As System.Array)
        Dim ObjExcel As IXRERIA.MSExcel.OpenExcel = New OpenExcel()

        Try
            ObjExcel = New OpenExcel()
            Sheets = ObjExcel.GetSheetNamesPlan(Strname)
        Catch ex As Exception
            IXRERIA.Logs.Msg.MsgLogBox.MsgBox(ex, False)
        Finally
            ObjExcel = Nothing
        End Try
    End Sub


End Class
