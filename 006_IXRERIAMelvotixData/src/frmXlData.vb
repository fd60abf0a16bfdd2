' A form that lets the user pick an Excel workbook, lists its sheets and exports the selected
' sheets through xlSheetToTextFile. The export's progress and status events drive the progress bar
' and status bar. A new xlSh2Txt is created for each operation, then set to Nothing in Finally and
' followed by a forced collection. Because the field is WithEvents, its events reach the handlers
' only while it is set. ButtonToCSV is enabled only after a workbook's sheet names have been
' listed.
Imports IXRERIA.UI
Imports IXRERIA.UI.Buttons
Imports IXRERIA.Logs.Msg

Imports IXRERIA.LANG.Language

Partial Public Class frmXlData
    Private WithEvents xlSh2Txt As xlSheetToTextFile

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        Me.Text = ModLang.TXT(Me.Text, Nothing)
    End Sub

    Private Sub ButtonOpenWB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOpenWB.Click
        Dim ofd As OpenFileDialog = New OpenFileDialog
        Try
            With ofd
                .CheckFileExists = True
                .Filter = "Excel files |*.xlsx;*.xls;*.xls?|All files (*.*)|*.*"
                .Multiselect = False
                .InitialDirectory = Registration.WorkPath
                If .ShowDialog() = DialogResult.OK Then
                    If .FileName <> "" Then
                        TextBoxPath.Text = .FileName
                        ' This instance is used only to read sheet names and is released in
                        ' Finally.
                        xlSh2Txt = New xlSheetToTextFile

                        Dim sheetNames As Array = xlSh2Txt.GetSheetNames(.FileName)
                        ListBoxXlSheets.Items.Clear()
                        For Each i As Object In sheetNames
                            ListBoxXlSheets.Items.Add(i.ToString)
                        Next
                        ' Forces a collection and waits for pending finalizers before enabling
                        ' export.
                        System.GC.Collect()
                        System.GC.WaitForPendingFinalizers()

                        ButtonToCSV.Enabled = True
                    End If
                End If
            End With
        Catch ex As Exception
            ' A failed listing leaves export disabled.
            ButtonToCSV.Enabled = False
            MsgLogBox.MsgBox(ex, False)
        Finally
            xlSh2Txt = Nothing
            ofd = Nothing
            System.GC.Collect()
            System.GC.WaitForPendingFinalizers()
        End Try
    End Sub

    Private Sub ButtonToCSV_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonToCSV.Click
        Try
            If ListBoxXlSheets.SelectedItems.Count > 0 Then
                ' Sized from the selection count, so 3 selected sheets give indices 0 to 2.
                Dim SheetsSelected(ListBoxXlSheets.SelectedItems.Count - 1) As String
                Dim i As Integer
                For Each s As Object In ListBoxXlSheets.SelectedItems
                    ' i starts at 0, the Integer default, and follows the selection order.
                    SheetsSelected.SetValue(s.ToString, i)
                    i += 1
                Next
                ProgressBar1.Visible = True
                xlSh2Txt = New xlSheetToTextFile
                ' Runs on the UI thread, so ProgressBarPercent and Statusbar are raised while this
                ' call is running.
                xlSh2Txt.xlSheetToFile(TextBoxPath.Text, SheetsSelected)
                ProgressBar1.Visible = False
            Else
                MsgLogBox.MsgBox(ModLang.TXT("No sheets Selected", Nothing))
            End If

        Catch ex As Exception
            MsgLogBox.MsgBox(ex, False)
            ' Skips the "Finished" message, but the Finally block still hides the bar and releases
            ' the converter.
            Return
        Finally
            ProgressBar1.Visible = False
            xlSh2Txt = Nothing
            System.GC.Collect()
            System.GC.WaitForPendingFinalizers()
        End Try
        ' Also reached after the "No sheets Selected" message, since only the Catch returns early.
        MsgLogBox.MsgBox(ModLang.TXT("Finished", Nothing))
        StatusBar1.Text = "Ready..."
    End Sub

#Region "xlSheetToTextFile"
    Private Sub xlSh2Txt_ProgressBarPercent(ByVal Percent As Byte) Handles xlSh2Txt.ProgressBarPercent
        Try
            ' Setting Value outside the bar's Minimum..Maximum throws, and the empty Catch
            ' discards that exception.
            ProgressBar1.Value = Percent
        Catch ex As Exception
        End Try
    End Sub
    Private Sub xlSh2Txt_Statusbar(ByVal Status As String) Handles xlSh2Txt.Statusbar
        StatusBar1.Text = Status
    End Sub
#End Region
End Class
