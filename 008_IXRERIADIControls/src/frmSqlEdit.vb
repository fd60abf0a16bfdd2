' Edits an SQL text in a dialog, runs it against an OLE DB or ODBC connection chosen at
' construction to preview the result in a grid, and hands the edited text back through sqlStr when
' the user confirms. Each check reads all rows, or as many as the Top box asks for, into a fresh
' DataSet held in catDS. The XML and tab-delimited export buttons write out that DataSet, so they
' do nothing until a check has run. In the OLE DB path, string columns are wrapped in or stripped
' of the sc and ec marker characters according to a per-column entry read through
' ModPublics.IniSchemaRead. A right double-click on a grid column flips those markers and stores
' the new setting through IniSchemaWrite.
Imports System.Data.OleDb
Imports IXRERIA.LANG.Language
Imports IXRERIA.Melvotix
Imports System.IO
Imports IXRERIA.UI.Forms
Imports System.Text
Imports System.Drawing.Drawing2D

Public Class frmSqlEdit
    Inherits frmGradient

    ''' <summary>
    ''' Holds the SQL passed to New until OK is accepted, when it is replaced by the editor text;
    ''' callers should read it only after the dialog returns DialogResult.OK.
    ''' </summary>
    Property sqlStr() As String
        Get

            Return p_sqlStr
        End Get
        Set(ByVal value As String)
            p_sqlStr = value
        End Set
    End Property
    Private p_sqlStr As String
    Private ConnString As String
    ''' <summary>
    ''' Replaced by every successful or partly run check, and stays Nothing until the first check,
    ''' which the export handlers test for.
    ''' </summary>
    Dim catDS As DataSet
    ''' <summary>
    ''' GlobalName and SourceName together form the schema section name GlobalName &amp; "_" &amp;
    ''' SourceName; when either is blank, no direction setting is read or written.
    ''' </summary>
    Friend Property GlobalName As String
    Friend Property SourceName As String

    ''' <summary>
    ''' Cn is used as an OLE DB or an ODBC connection string depending on odbcMode, which fixes the
    ''' provider for every later check.
    ''' </summary>
    Public Sub New(ByVal Cn As String, ByVal Sql As String, ByVal odbcMode As Boolean)
        Xceed.Grid.Licenser.LicenseKey = "<XCEED-GRID-LICENSE-KEY>"
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' IsOdbc is set once here and decides which check routine the OK and Check buttons call.
        IsOdbc = odbcMode
        ' Add any initialization after the InitializeComponent() call.
        Me.Text = TXT(Me.Text)
        sqlStr = Sql
        ConnString = Cn
        Me.RichTextBox1.Text = Sql

        Me.MenuFile.Text = TXT(Me.MenuFile.Text)
        Me.MenuOpenFile.Text = TXT(Me.MenuOpenFile.Text)
        Me.MenuPaste.Text = TXT(Me.MenuPaste.Text)

        Me.MenuCopy.Text = TXT(Me.MenuCopy.Text)
        Me.MenuCut.Text = TXT(Me.MenuCut.Text)
        Me.MenuEdit.Text = TXT(Me.MenuEdit.Text)
        Me.MenuSelectAll.Text = TXT(Me.MenuSelectAll.Text)
        Me.MenuUndo.Text = TXT(Me.MenuUndo.Text)

    End Sub

    Private Sub BtnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnOk.Click
        ' Declining the check saves the text unvalidated; a failed check asks a second time and
        ' only a No leaves the dialog open with sqlStr unchanged.
        If MsgBox(TXT("Check Before Save?"), MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
            If IsOdbc Then
                If Not ChkDataOdbc() Then
                    If MsgBox(TXT("Not Valid data") & vbCrLf & vbCrLf & TXT("Also Save?"), MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                    Else
                        Exit Sub
                    End If
                End If
            Else
                If Not ChkData() Then
                    If MsgBox(TXT("Not Valid data") & vbCrLf & vbCrLf & TXT("Also Save?"), MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                    Else
                        Exit Sub
                    End If
                End If
            End If
        End If
        ' The text is copied into sqlStr only on this path, so Cancel leaves the caller's original
        ' SQL intact.
        Me.sqlStr = RichTextBox1.Text
        DialogResult = DialogResult.OK

    End Sub

    Private Sub BtnCheck_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCheck.Click
        Me.Cursor = Cursors.WaitCursor
        If IsOdbc Then
            ChkDataOdbc()
        Else
            ChkData()
        End If

        Me.Cursor = Cursors.Default
    End Sub

    Private Sub BtnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCancel.Click
        DialogResult = DialogResult.Cancel
    End Sub

    Private Sub BtnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnClear.Click
        Me.RichTextBox1.Clear()
    End Sub

    ''' <summary>
    ''' Returns True when the editor text ran as a query through OLE DB and its rows were bound to
    ''' the grid, and False after showing the error message; the query is executed for real, so
    ''' statements that change data take effect.
    ''' </summary>
    Function ChkData() As Boolean
        Try
            Dim ObjConn As OleDbConnection = Nothing
            Dim ObjCmd As OleDbCommand
            Dim objadp As OleDbDataAdapter
            Dim ObjRs As OleDbDataReader = Nothing
            Try
                Cursor = Cursors.WaitCursor

                ObjConn = New OleDb.OleDbConnection(Me.ConnString)
                ObjCmd = New OleDbCommand(Me.RichTextBox1.Text, ObjConn)
                ObjConn.Open()
                ObjRs = ObjCmd.ExecuteReader
                Dim resultTable As System.Data.DataTable

                Dim rowarra
                Dim dr As System.Data.DataRow
                Dim i, J, k As Integer
                catDS = New System.Data.DataSet("Clients")
                resultTable = New System.Data.DataTable("Data")
                ' Add the columns to the table
                For i = 0 To ObjRs.FieldCount - 1
                    Try
                        ' Adding a duplicate column name throws, so a second column named ID, for
                        ' example at index 1, is added under the name "1" instead.
                        resultTable.Columns.Add(ObjRs.GetName(i))
                    Catch ex As Exception
                        resultTable.Columns.Add(CStr(i))
                    End Try

                Next

                Panel2.Text = "Reading data"
                Panel2.Refresh()
                ' One buffer sized to the field count is reused for every row; GetValues
                ' overwrites it each time, and DBNull values pass through unchanged.
                rowarra = New Object((ObjRs.FieldCount - 1)) {}
                J = 0
                k = 0
                If IsNumeric(TxtTop.Text) Then k = CInt(TxtTop.Text)
                Do While ObjRs.Read
                    ObjRs.GetValues(rowarra)
                    dr = resultTable.Rows.Add()
                    For i = 0 To UBound(rowarra)
                        Dim re = rowarra(i)
                        ' Only non-empty string values get marker handling; NULL fields are DBNull
                        ' and fail the type test.
                        If ObjRs(i).GetType.FullName = "System.String" AndAlso re.Length > 0 Then
                            Dim rtl = False
                            If Not String.IsNullOrWhiteSpace(GlobalName) AndAlso Not String.IsNullOrWhiteSpace(SourceName) Then
                                ' Any entry other than "RTL", including no entry, leads to the
                                ' stripping branch.
                                Select Case ModPublics.IniSchemaRead(WorkPath, GlobalName & "_" & SourceName, ObjRs.GetName(i))
                                    Case "RTL"
                                        rtl = True
                                End Select
                            End If
                            If Not rtl Then
                                ' With no RTL entry, sc & "abc" & ec becomes "abc"; with an RTL
                                ' entry, "abc" becomes sc & "abc" & ec, and a value already
                                ' wrapped is left as it is.
                                If re.ToCharArray()(0) = sc Then
                                    re = re.Substring(1)
                                End If
                                If re.ToCharArray()(re.Length - 1) = ec Then
                                    re = re.Substring(0, re.Length - 1)
                                End If
                            Else
                                If re.ToCharArray()(0) <> sc Then
                                    re = sc & re
                                End If
                                If re.ToCharArray()(re.Length - 1) <> ec Then
                                    re = re & ec
                                End If
                            End If
                        End If
                        dr(i) = re

                    Next
                    dr.EndEdit()
                    If k > 0 Then
                        ' The row is added before this test, so with Top = 100 the loop leaves
                        ' after the row read while J = 99, keeping 100 rows. A Top of 0, a
                        ' negative number or non-numeric text reads every row.
                        If k = J + 1 Then
                            Exit Do
                        End If
                        J = J + 1
                    End If
                Loop
                ObjRs.Close()
                catDS.Tables.Add(resultTable)
                ' Binding between BeginInit and EndInit lets the grid rebuild its columns from the
                ' new table once.
                With Me.GridControl1
                    .BeginInit()
                    .DataSource = catDS.Tables(0)
                    .EndInit()
                End With
                ' The row count shown is taken from the grid after binding, so it reflects the Top
                ' limit.
                Panel2.Text = Me.GridControl1.DataRows.Count & " Rows "
                Panel2.Refresh()
                ChkData = True
            Catch ex As Exception
                MsgBox(ex.Message)
                ChkData = False
            Finally
                Me.Cursor = Cursors.Default
                If Not ObjConn.State = ConnectionState.Closed Then
                    ObjConn.Close()
                End If
                If Not (ObjRs Is Nothing) Then
                    ObjRs.Close()
                    ObjRs = Nothing
                End If
                objadp = Nothing
                ObjCmd = Nothing
                ObjConn.Dispose()
            End Try
        Catch ex As Exception

        End Try
    End Function
    ''' <summary>
    ''' Works like ChkData over ODBC, but copies every value exactly as read, so RTL schema entries
    ''' and the sc and ec markers are not applied in this mode.
    ''' </summary>
    Function ChkDataOdbc() As Boolean
        Try
            Dim ObjConn As Odbc.OdbcConnection = Nothing
            Dim ObjCmd As Odbc.OdbcCommand
            Dim objadp As Odbc.OdbcDataAdapter
            Dim ObjRs As Odbc.OdbcDataReader = Nothing
            Try
                Cursor = Cursors.WaitCursor

                ObjConn = New Odbc.OdbcConnection(Me.ConnString)
                ObjConn.Open()
                ObjCmd = New Odbc.OdbcCommand(Me.RichTextBox1.Text, ObjConn)

                ObjRs = ObjCmd.ExecuteReader
                Dim resultTable As System.Data.DataTable

                Dim rowarra
                Dim dr As System.Data.DataRow
                Dim i, J, k As Integer
                catDS = New System.Data.DataSet("Clients")
                resultTable = New System.Data.DataTable("Data")
                ' Add the columns to the table
                For i = 0 To ObjRs.FieldCount - 1
                    Try
                        resultTable.Columns.Add(ObjRs.GetName(i))
                    Catch ex As Exception
                        resultTable.Columns.Add(CStr(i))
                    End Try

                Next

                Panel2.Text = "Reading data"
                Panel2.Refresh()
                rowarra = New Object((ObjRs.FieldCount - 1)) {}
                J = 0
                k = 0
                If IsNumeric(TxtTop.Text) Then k = CInt(TxtTop.Text)
                Do While ObjRs.Read
                    ObjRs.GetValues(rowarra)
                    dr = resultTable.Rows.Add()
                    For i = 0 To UBound(rowarra)
                        dr(i) = rowarra(i)

                    Next
                    dr.EndEdit()
                    If k > 0 Then
                        If k = J + 1 Then
                            Exit Do
                        End If
                        J = J + 1
                    End If
                Loop
                ObjRs.Close()
                catDS.Tables.Add(resultTable)
                With Me.GridControl1
                    .BeginInit()
                    .DataSource = catDS.Tables(0)
                    .EndInit()
                End With
                Panel2.Text = Me.GridControl1.DataRows.Count & " Rows "
                Panel2.Refresh()
                ChkDataOdbc = True
            Catch ex As Exception
                MsgBox(ex.Message)
                ChkDataOdbc = False
            Finally
                Me.Cursor = Cursors.Default
                If Not ObjConn.State = ConnectionState.Closed Then
                    ObjConn.Close()
                End If
                If Not (ObjRs Is Nothing) Then
                    ObjRs.Close()
                    ObjRs = Nothing
                End If
                objadp = Nothing
                ObjCmd = Nothing
                ObjConn.Dispose()
            End Try
        Catch ex As Exception

        End Try
    End Function

    Private Sub frmSqlEdit_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    Private Sub RichTextBox1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RichTextBox1.TextChanged

    End Sub

    Private Sub Panel2_Click(ByVal sender As System.Object, ByVal e As Xceed.SmartUI.SmartItemClickEventArgs) Handles Panel2.Click

    End Sub

    Private Sub MenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuFile.Click

    End Sub

    Private Sub MenuOpenFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuOpenFile.Click


        Try
            With Me.OpenFileDialog1
                .RestoreDirectory = False
                .InitialDirectory = WorkPath
                ' Both filter entries also appear as file types in the picker; the first one,
                ' selected by FilterIndex 1, covers several script extensions besides .sql.
                .Filter = "Text Files (*.sql)|*.sql;*.txt;*.ext;*.fky;*.kci;*.tab;*.viw;*.pbs;*.prc;*.udf;*.wrw;*.vtw;*.ddl|" _
                                & "All files (*.*)|*.*"
                .FilterIndex = 1
                .RestoreDirectory = False
                .CheckFileExists = True
                .Multiselect = False
                If .ShowDialog = Windows.Forms.DialogResult.OK Then
                    Dim FileName As String
                    FileName = .FileName
                    If FileName.Length > 0 Then
                        ' Loading as plain text replaces the whole editor content with the file's
                        ' text.
                        RichTextBox1.LoadFile(FileName, RichTextBoxStreamType.PlainText)
                    End If
                Else
                    Exit Sub
                End If
            End With
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    Private Sub MenuCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuCopy.Click
        Try
            Me.RichTextBox1.Copy()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub MenuCut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuCut.Click
        Try
            Me.RichTextBox1.Cut()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub MenuSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuSelectAll.Click
        Try
            Me.RichTextBox1.SelectAll()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub MenuPaste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuPaste.Click
        Try
            Me.RichTextBox1.Paste()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub MenuUndo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuUndo.Click
        Try
            Me.RichTextBox1.Undo()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub ColumnManagerRow1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub BtnSaveXML_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSaveXML.Click
        ' Without a completed check there is no DataSet to export.
        If catDS Is Nothing Then Exit Sub
        Try
            With Me.SaveFileDialog1
                .RestoreDirectory = False
                .InitialDirectory = WorkPath
                .Filter = "xml Files |*.xml"
                .FilterIndex = 1
                .RestoreDirectory = False
                .CheckFileExists = False
                If .ShowDialog = Windows.Forms.DialogResult.OK Then
                    Dim FileName As String
                    FileName = .FileName
                    ' WriteXml writes the DataSet named "Clients" with its single table "Data", as
                    ' built by the last check.
                    catDS.WriteXml(FileName)
                Else
                    Exit Sub
                End If
            End With
            ' The dialog stays open after a save.
            DialogResult = DialogResult.None
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub btnSaveAsText_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSaveAsText.Click
        If catDS Is Nothing Then Exit Sub
        Dim FileName As String
        Dim objReader As StreamWriter


        Try
            With Me.SaveFileDialog1
                .RestoreDirectory = False
                .InitialDirectory = WorkPath
                .Filter = "Text (Tab delimited) |*.txt"
                .FilterIndex = 1
                .RestoreDirectory = False
                .CheckFileExists = False
                If .ShowDialog = Windows.Forms.DialogResult.OK Then
                    FileName = .FileName
                    ' An existing file is deleted first, and the writer then creates it anew with
                    ' UTF-16 encoding and a 512-character buffer.
                    If File.Exists(FileName) = True Then
                        File.Delete(FileName)
                    End If
                    objReader = New StreamWriter(FileName, False, Encoding.Unicode, 512)

                    Try
                        Dim dataString As StringBuilder = New StringBuilder()
                        Dim col As DataColumn

                        For Each col In catDS.Tables(0).Columns

                            ' The header row uses each column's Caption, which equals the column
                            ' name, or its index fallback, set during the check.
                            dataString.Append(col.Caption & vbTab)

                        Next


                        dataString.Append(vbCrLf)
                        objReader.Write(dataString.ToString())

                        Dim row As DataRow


                        For Each row In catDS.Tables(0).Rows

                            Dim Str As StringBuilder = New StringBuilder()

                            Dim c As DataColumn
                            For Each c In catDS.Tables(0).Columns
                                ' Each field is followed by a tab, so every line, header included,
                                ' ends with a tab before its line break.
                                Str.Append(row(c) & vbTab)
                            Next
                            Str.Append(vbCrLf)

                            objReader.Write(Str.ToString())

                        Next
                    Catch ex As Exception
                        ' The wrapper's message is the one shown by the outer handler, and the
                        ' Finally block still closes the writer, so the rows written so far remain
                        ' in the file.
                        Throw New ApplicationException("Exception while converting query data to text file", ex)
                    Finally
                        objReader.Close()
                    End Try
                    MsgBox(TXT("Finished") + " " + TXT("writing") + " " + FileName)
                Else
                    Exit Sub
                End If

            End With
            ' The dialog stays open after a save.
            DialogResult = DialogResult.None
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try


    End Sub

    ''' <summary>
    ''' isStarted is set once the form is first displayed; no other member shown here reads it.
    ''' </summary>
    Private Sub frmSqlEdit_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        isStarted = True
    End Sub
    Private IsOdbc As Boolean
    Dim isStarted As Boolean = False
    ''' <summary>
    ''' sc and ec are the marker characters that ChkData and the double-click handler add to or
    ''' strip from the ends of string values.
    ''' </summary>
    Dim sc As Char = Convert.ToChar(8237)
    Dim ec As Char = Convert.ToChar(8236)

    ''' <summary>
    ''' A right-button double-click on a string column toggles the markers row by row in the bound
    ''' table and records the new direction for that column in the schema store.
    ''' </summary>
    Private Sub GridControl1_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GridControl1.MouseDoubleClick
        If e.Button = Windows.Forms.MouseButtons.Right Then
            If GridControl1.CurrentColumn.DataType = GetType(String) Then
                Dim dt As DataTable = GridControl1.DataSource

                If Not IsNothing(dt) Then
                    ' x limits the schema write to the first row with a non-empty value, so that
                    ' row's state alone decides whether "LTR" or "RTL" is stored.
                    Dim x As Boolean = True
                    For Each r As DataRow In dt.Rows
                        Dim v As String = r.Field(Of String)(GridControl1.CurrentColumn.FieldName)
                        If String.IsNullOrEmpty(v) Then Continue For
                        ' For example, a marked row sc & "abc" & ec becomes "abc" and stores
                        ' "LTR", while a plain "abc" becomes sc & "abc" & ec and stores "RTL";
                        ' each later row is toggled by its own first character.
                        If v.ToCharArray()(0) = sc Then
                            v = v.Substring(1)
                            If v.ToCharArray()(v.Length - 1) = ec Then
                                v = v.Substring(0, v.Length - 1)
                            End If
                            If Not String.IsNullOrWhiteSpace(GlobalName) AndAlso Not String.IsNullOrWhiteSpace(SourceName) AndAlso x Then
                                ModPublics.IniSchemaWrite(WorkPath, GlobalName & "_" & SourceName, GridControl1.CurrentColumn.FieldName, "LTR")
                            End If
                        Else
                            v = sc & v
                            If v.ToCharArray()(v.Length - 1) <> ec Then
                                v = v & ec
                            End If
                            If Not String.IsNullOrWhiteSpace(GlobalName) AndAlso Not String.IsNullOrWhiteSpace(SourceName) AndAlso x Then
                                ModPublics.IniSchemaWrite(WorkPath, GlobalName & "_" & SourceName, GridControl1.CurrentColumn.FieldName, "RTL")
                            End If
                        End If
                        x = False
                        ' Writing into the DataRow updates the DataTable bound to the grid, so the
                        ' grid shows the change; catDS holds the same table, so later exports
                        ' include it.
                        r(GridControl1.CurrentColumn.FieldName) = v
                    Next
                End If
            End If
        End If
    End Sub
End Class
