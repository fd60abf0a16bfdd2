' Shows flat-plan page names in a list box and lets the user flatten the selected one. The
' constructor looks up each button caption from its Tag, then BindingList makes sure
' tblRefreshPlan exists and fills the list from its PageName column. Button2 replaces that list
' with the sheet names of the consolidation workbook in the work path. Button1 passes the selected
' name to a COM object and shows the result.
Imports IXRERIA.MSExcel
Imports System.Data
Imports System.Data.SqlClient
Imports System.Windows
Imports IXRERIA.Melvotix

Public Class frmFlatPlan
    Private Sub Button1_Click(sender As Object, e As RoutedEventArgs) Handles Button1.Click
        Dim CITcode As Object = Nothing
        Try
            If ListBoxFlatPlan.SelectedIndex >= 0 Then
                ' The object is created from its ProgID at run time and called late-bound, so
                ' MakeFlat is only resolved when it is invoked; its argument is the trimmed item
                ' text.
                CITcode = CreateObject("IXRERIAPlan17.FlatIxreria17")
                MsgBox(CITcode.MakeFlat(ListBoxFlatPlan.SelectedItem.ToString.Trim).ToString)
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            CITcode = Nothing
        End Try

    End Sub

    Public Sub New()

        ' Dit aanroep is vereist voor de ontwerper.
        InitializeComponent()

        ' Voeg initialisatie toe na de InitializeComponent()-aanroep.

        Button1.Content = IXRERIA.LANG.Language.ModLang.TXT(Button1.Tag, Nothing)
        Button2.Content = IXRERIA.LANG.Language.ModLang.TXT(Button2.Tag, Nothing)
        Button3.Content = IXRERIA.LANG.Language.ModLang.TXT(Button3.Tag, Nothing)


        ' Runs after the captions are set, so the list is already filled when the constructor
        ' returns.
        BindingList()
    End Sub


    Sub BindingList()
        Dim MYLISTROW As String()
        Dim cmd As New SqlCommand
        Dim conn As New SqlConnection
        conn.ConnectionString = Registration.SqlConstr(Registration.TimeOut.Normal)
        Dim reader As SqlDataReader
        Try
            If Not conn.State = ConnectionState.Open Then conn.Open()
            With cmd
                .Connection = conn
                .CommandType = CommandType.Text
                .CommandText = getScript()
                reader = .ExecuteReader()
                ' The table script returns no rows, but its reader is closed so that the same
                ' command and connection can run the SELECT next.
                reader.Close()
                .CommandType = CommandType.Text
                .CommandText = "SELECT PageName from tblRefreshPlan "
                reader = .ExecuteReader()
                While reader.Read()
                    ' Rows are appended to whatever the list already holds.
                    ListBoxFlatPlan.Items.Add(reader.GetValue(0))
                End While
            End With
            reader.Close()
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            cmd.Dispose()
            ' This runs in Finally, so the connection is closed even when the script or the query
            ' throws.
            If conn.State <> ConnectionState.Closed Then conn.Close()
        End Try

    End Sub

    Private Function getScript() As String
        ' The CREATE runs only when no base table named tblRefreshPlan exists, so running this on
        ' every form open leaves an existing table and its rows untouched. PageName is the
        ' clustered primary key, so the names loaded into the list are unique.
        Return " SET ANSI_NULLS ON SET QUOTED_IDENTIFIER ON " &
         " IF not EXISTS (SELECT 1 FROM INFORMATION_SCHEMA.TABLES  WHERE TABLE_TYPE='BASE TABLE'  AND TABLE_NAME='tblRefreshPlan')   begin  CREATE TABLE [dbo].[tblRefreshPlan]( 	[PageName] [nvarchar](50) NOT NULL, " &
         " 	[FolderDestination] [nvarchar](250) NULL, " &
         " 	[PageNameDestination] [nvarchar](50) NULL, " &
         " 	[CreateFlatFormat] [bit] NULL, " &
         " 	[Margin] [tinyint] NULL, " &
         " 	[Append] [bit] NULL,   " &
         " CONSTRAINT [PK_tblRefreshPlan] PRIMARY KEY CLUSTERED   " &
         " (  	[PageName] ASC  " &
         " )WITH (PAD_INDEX = OFF, STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) ON [PRIMARY]  " &
         " ) ON [PRIMARY]  " &
         "End ;"
    End Function

    Private Sub Button2_Click(sender As Object, e As RoutedEventArgs) Handles Button2.Click
        Dim workbookPath As String
        Dim sheetNames As Array

        workbookPath = Registration.WorkPath & "\" & "ExcelConsolodate.xlsX"
        GetListSheets(workbookPath, sheetNames)
        ' sheetNames stays Nothing when the workbook cannot be read, and the current list is then left
        ' as it was.
        If Not sheetNames Is Nothing Then
            ListBoxFlatPlan.Items.Clear()
            For Each s As String In sheetNames
                ListBoxFlatPlan.Items.Add(s)
            Next
            If ListBoxFlatPlan.Items.Count > 0 Then
                ' Selects the last sheet name: with sheets A, B, C, C is selected and ready for
                ' Button1.
                ListBoxFlatPlan.SelectedItem = ListBoxFlatPlan.Items(ListBoxFlatPlan.Items.Count - 1)
            End If

        End If

    End Sub

    Public Sub GetListSheets(ByVal Strname As String, ByRef Sheets As Array)
        Dim OPEXC As New OpenExcel
        Try
            OPEXC = New OpenExcel()
            ' Sheets is filled through ByRef. If GetSheetNamesPlan throws, the message is shown
            ' and Sheets keeps the caller's Nothing, which Button2 treats as unreadable.
            Sheets = OPEXC.GetSheetNamesPlan(Strname)

        Catch ex As Exception
            MsgBox(ex)
        Finally
            OPEXC = Nothing
            GC.Collect()


        End Try

    End Sub

    Private Sub Button3_Click(sender As Object, e As RoutedEventArgs) Handles Button3.Click
        Me.Close()
    End Sub
End Class
