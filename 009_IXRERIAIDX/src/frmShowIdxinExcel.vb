Imports IXRERIA.UI
Imports IXRERIA.UI.Buttons
Imports IXRERIA.MSExcel
Imports IXRERIA
Imports IXRERIA.Logs.Msg
Imports System.IO
Imports IXRERIA.MelvoTix
Imports IXRERIA.LANG.Language

''' -----------------------------------------------------------------------------
''' Class	 : frmShowIdxinExcel
''' 
''' -----------------------------------------------------------------------------
''' <summary>
''' Shows Import History
''' </summary>
''' <remarks>
''' </remarks>
''' -----------------------------------------------------------------------------
Public Class frmShowIdxinExcel
    Inherits UI.Forms.frmGradient

    ''' <summary>
    ''' Constructor... Translates The Form Name
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        'TRANSLATE THE Frm
        MyBase.Text = TXT(MyBase.Text)
        'LOAD LOCALSETTTINGS DSCONFIGFILES
        LoadDsLocalSettings1()
    End Sub


    ''' <summary>
    ''' Form Load
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks>
    ''' </remarks>
    Private Sub frmShowIdxinExcel_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    ''' <summary>
    ''' Loads DsLocalSettings1
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    Private Sub LoadDsLocalSettings1()
        Try
            Try
                Dim idxExport As New IXRERIA.IDX.ExportIDX
                ' Replaces the designer-created dataset with the one returned for SQLDBName; the
                ' list box still points at the old instance, so it is rebound below.
                DsLocalSettings1 = idxExport.XmlData(SQLDBName)
                ' The list is bound to the table itself, here and in the designer: Mono's ListBox
                ' doesn't resolve a "Table.Column" member of a DataSet source. The table must stay
                ' tblImExportIDX, because ButtonShow_Click casts each selected item to that row type.
                ListBox1.DataSource = DsLocalSettings1.tblImExportIDX
                ListBox1.DisplayMember = "FilePath"
            Catch ex As Exception
            End Try
        Catch ex2 As Exception
        End Try
    End Sub

    ''' <summary>
    ''' ButtonCancel Click - Cancel
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks>
    ''' </remarks>
    Private Sub ButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    ''' <summary>
    ''' Show Idx in Excel Arch
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks>
    ''' </remarks>
    Private Sub ButtonShow_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonShow.Click
        Try
            Dim xlOpener As OpenExcel
            Try
                xlOpener = New OpenExcel
                Dim objITem As Object
                Dim FName As String
                For Each objITem In ListBox1.SelectedItems
                    ' Items are DataRowViews over tblImExportIDXRow; binding to another table
                    ' makes this cast throw into the catch below.
                    FName = CType(CType(objITem, System.Data.DataRowView).Row, IXRERIA.MelvoTix.Data.dsLocalSettings.tblImExportIDXRow).FilePath
                    ' A missing file only gives a notice, and the loop goes on with the remaining
                    ' selections.
                    If File.Exists(FName) Then
                        ' Each book is activated as it opens, so the last existing selected file
                        ' ends up active.
                        Dim wb As Object = xlOpener.OpenBook(FName, Microsoft.Office.Interop.Excel.XlWindowState.xlMaximized, False)
                        wb.Activate()
                    Else
                        MsgBox(FName & vbCrLf & vbCrLf & TXT("Not found"), MsgBoxStyle.Information)
                    End If
                Next

            Catch ex As Exception
                MsgBox(ex, False)
            Finally
                ' Runs on success and failure alike, dropping the OpenExcel reference before
                ' forcing a collection.
                xlOpener = Nothing
                GC.Collect()
            End Try
        Catch ex2 As Exception
        End Try
        Me.Close()
        MsgBox("Finished")
    End Sub
    ''' <summary>
    ''' Select All
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    Dim SelectAll As Boolean
    Private Sub ListBox1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListBox1.DoubleClick
        Dim i As Integer
        ' The flag changes only here, so single clicks do not affect it: one double-click selects
        ' everything, the next clears everything.
        SelectAll = Not SelectAll
        For i = 0 To ListBox1.Items.Count - 1
            ListBox1.SetSelected(i, SelectAll)
        Next

    End Sub

End Class
