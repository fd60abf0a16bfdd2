' Lets a user choose an OLE DB or ODBC data source, list its tables or views, pick an Excel or
' delimited text file, and compose the SQL that the host reads from sqlStr. The late-bound Cn
' connection is shared by all handlers: ConnectSource creates it, a button handler opens it,
' FillList reads the table names, and each handler's Finally closes it again. For text files,
' schema entries such as format, header and character set are written through
' ModPublics.IniSchemaWrite into the file's folder. evSave tells the host that a usable sqlStr
' exists, and evCancel tells it to abandon the edit.
Imports System.IO
Imports System.Text
Imports Ude
Imports IXRERIA
Imports IXRERIA.UI
Imports IXRERIA.UI.Buttons
Imports IXRERIA.UI.UserControls
Imports IXRERIA.LANG.Language
Imports System.Data.OleDb

Public Class TeldenoOledb
    Inherits UserControlGradient

    ''' <summary>
    ''' Holds either an OleDbConnection or an OdbcConnection, depending on IsOdbc; because it is
    ''' typed Object, members such as Provider and DataSource are resolved at run time.
    ''' </summary>
    Dim Cn As Object

    Event evSave()
    Event evCancel()

    ''' <summary>
    ''' Chooses the connection class in ConnectSource and is passed on to frmSqlEdit; it can only be
    ''' set from outside through setodbc.
    ''' </summary>
    Dim IsOdbc As Boolean

    Public FileType As Integer
    Public fField As DataRowView
    Public WriteOnly Property setodbc() As Boolean
        Set(ByVal value As Boolean)
            IsOdbc = value
        End Set
    End Property
    ''' <summary>
    ''' Empty or Nothing means no SQL has been chosen; BtnOk_Click refuses to raise evSave until
    ''' this has text, and CmbTbl_TextChanged may clear it.
    ''' </summary>
    Private p_sqlStr As String
    Public Property sqlStr() As String
        Get
            Return p_sqlStr
        End Get
        Set(value As String)
            p_sqlStr = value
        End Set
    End Property

    ''' <summary>
    ''' Each caption's design-time text is passed to TXT as its own key and replaced by the returned
    ''' translation.
    ''' </summary>
    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()


        ' Add any initialization after the InitializeComponent() call.

        LabConString.Text() = TXT(LabConString.Text)
        LabDatabase.Text() = TXT(LabDatabase.Text)
        LabPwd.Text() = TXT(LabPwd.Text)
        LabServer.Text() = TXT(LabServer.Text)
        LabUser.Text() = TXT(LabUser.Text)
        LabProvider.Text() = TXT(LabProvider.Text)

        Label1.Text = TXT(Label1.Text)
        Label2.Text = TXT(Label2.Text)
        Label5.Text = TXT(Label5.Text)
        Label6.Text = TXT(Label6.Text)
        ChkIncludeZero.Text = TXT(ChkIncludeZero.Text)
        CheckLen.Text = TXT(CheckLen.Text)

    End Sub

    ''' <summary>
    ''' Uses its own connection, independent of Cn, and restricts the Tables schema rowset by its
    ''' fourth restriction (table type) to "TABLE"; the Using block closes the connection, but the
    ''' returned DataTable stays readable.
    ''' </summary>
    Public Function GetSchemaTable(connectionString As String) As DataTable
        Using connection As OleDbConnection = New OleDbConnection(connectionString)
            connection.Open()
            Return connection.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, Nothing, "TABLE"})
        End Using
    End Function

    ''' <summary>
    ''' Expects Cn to be open already, since both button handlers open it before calling; providers
    ''' not matched below leave CmbTbl unchanged, and any exception is discarded by the empty Catch.
    ''' </summary>
    Sub FillList()
        If IsOdbc Then
        End If

        Dim tbl As DataTable = Nothing

        Try
            ' Both sides are lower-cased, so a provider reported as "SQLOLEDB.1" matches the
            ' "sqloledb.1" case.
            Select Case Cn.Provider.ToString.ToLower
                Case ("MSDAORA.1").ToLower 'oracle
                    Cn = CType(Cn, OleDb.OleDbConnection)

                    Dim dr As OleDb.OleDbDataReader
                    Dim cmd As OleDb.OleDbCommand
                    Dim tblLst As String

                    ' Oracle names are added exactly as returned in TNAME, without the brackets
                    ' the Access branch adds.
                    tblLst = "SELECT TNAME FROM TAB"
                    cmd = New OleDb.OleDbCommand(tblLst, Cn)
                    dr = cmd.ExecuteReader
                    CmbTbl.Visible = True
                    BtnTable.Visible = True
                    CmbTbl.Items.Clear()


                    Do While dr.Read
                        CmbTbl.Items.Add(dr.GetString(0))
                    Loop
                    dr.Close()
                    dr = Nothing
                Case ("SQLOLEDB.1").ToLower, ("SQLNCLI11.1").ToLower    'sql
                    Dim dr As OleDb.OleDbDataReader
                    Dim cmd As OleDb.OleDbCommand


                    ' sp_tables rows carry the table name in column 2 and its type in column 3, so
                    ' only rows typed TABLE or VIEW are listed and other types are skipped.
                    cmd = New OleDb.OleDbCommand("EXEC sp_tables", Cn)
                    dr = cmd.ExecuteReader
                    CmbTbl.Items.Clear()
                    Do While dr.Read
                        Select Case dr.GetString(3)
                            Case "TABLE", "VIEW"
                                CmbTbl.Items.Add(dr.GetString(2))
                        End Select
                    Loop
                    dr.Close()
                    dr = Nothing
                    CmbTbl.Visible = True
                    BtnTable.Visible = True
                Case ("Microsoft.Jet.OLEDB.4.0").ToLower, ("Microsoft.ACE.OLEDB.12.0").ToLower, ("Microsoft.ACE.OLEDB.16.0").ToLower  'access
                    CmbTbl.Visible = True
                    CmbTbl.Items.Clear()
                    ' A text connection points at a folder, so instead of reading the schema, only
                    ' the file chosen in TxtSourceName is offered as a table.
                    If Not Cn.ConnectionString.Contains("Text;") Then
                        tbl = Cn.GetOleDbSchemaTable(OleDb.OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, Nothing, "TABLE"})
                        BtnTable.Visible = True
                        For i As Integer = 0 To tbl.Rows.Count - 1
                            ' Column 2 of the schema row is the table name; the brackets let names
                            ' containing spaces work in the "SELECT * FROM" text built in
                            ' BtnSqlEdit_Click.
                            CmbTbl.Items.Add("[" & tbl.Rows(i)(2) & "]")
                        Next
                    Else
                        'a text source is listed as its file name and extension joined by "#"
                        Dim objSrcName = TxtSourceName.Text
                        Dim strExt = Path.GetExtension(objSrcName).Substring(1)
                        Dim varDir = Path.GetDirectoryName(objSrcName)
                        Dim srcName = Path.GetFileNameWithoutExtension(objSrcName)
                        srcName = srcName + ("#" & strExt)
                        CmbTbl.Items.Add("[" & srcName & "]")
                    End If
                    ' Selecting an item changes CmbTbl's text, which can fire CmbTbl_TextChanged
                    ' and its prompt about an existing sqlStr.
                    CmbTbl.SelectedIndex = 0
            End Select
        Catch t As Exception

        Finally
            ' tbl is only set by the non-text Access branch, so it is disposed only there.
            If tbl IsNot Nothing Then
                tbl.Dispose()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Only constructs the connection; the callers open it. If the constructor rejects the string,
    ''' the message is shown and Cn keeps whatever it held before.
    ''' </summary>
    Sub ConnectSource(ByVal strcon As String)
        Try
            Try
                If IsOdbc Then
                    Cn = New Odbc.OdbcConnection(strcon)
                Else
                    Cn = New OleDb.OleDbConnection(strcon)
                End If

            Catch t As Exception
                MsgBox(t.Message)
            Finally

            End Try
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Gets a connection string from IXRERIA.Data.DataLink, passing the current text unless it is
    ''' blank or the "File" placeholder; an empty result cancels. Otherwise it connects, fills the
    ''' server, database and provider boxes, lists the tables, and closes Cn in Finally.
    ''' </summary>
    Private Sub BtnSource_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnSource.Click
        Dim dataLink As IXRERIA.Data.DataLink
        Dim connectionString As String
        Try
            dataLink = New IXRERIA.Data.DataLink


            If Len(TxtConnection.Text) = 0 Or TxtConnection.Text = "File" Then
                connectionString = dataLink.ConnectionStringSettings("")
            Else
                connectionString = TxtConnection.Text
                connectionString = dataLink.ConnectionStringSettings(connectionString)
            End If

            If Len(connectionString) = 0 Then Return

            ConnectSource(connectionString)

            If Cn IsNot Nothing Then
                Cn.Open()

                ' Clearing and then refilling TxtConnection fires TxtConnection_TextChanged while
                ' Cn is open; the connection rejects the new string there and the error only goes
                ' to Debug, so the open connection keeps its string.
                ClearControls()
                TxtConnection.Text = connectionString
                If Cn.DataSource IsNot Nothing Then TxrServer.Text = Cn.DataSource
                If Cn.Database IsNot Nothing Then TxtDatabase.Text = Cn.Database

                If IsOdbc Then
                    TxtProvider.Text = ""
                Else
                    TxtProvider.Text = Cn.Provider
                End If

                FillList()
            End If


        Catch ex As Exception
            IXRERIA.Logs.Msg.MsgLogBox.MsgBox(ex, False)
        Finally
            ' Cn stays open only for the duration of this handler, so FillList has to run before
            ' this point.
            If Cn IsNot Nothing Then
                If Cn.State <> ConnectionState.Closed Then
                    Cn.Close()
                End If
            End If
            dataLink = Nothing
        End Try

    End Sub
    ''' <summary>
    ''' Reconnects from the values in the text boxes and refills CmbTbl; it does nothing while the
    ''' connection text is empty or still shows "File".
    ''' </summary>
    Private Sub BtnTable_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnTable.Click
        Dim tstr As String
        Try
            tstr = ""
            If TxtConnection.Text.Length = 0 Or TxtConnection.Text = "File" Then Return

            If Cn Is Nothing OrElse TxtProvider.Text.Trim.ToLower = "Microsoft.ACE.OLEDB.12.0;" Then
                If IsOdbc OrElse TxtProvider.Text.Trim.ToLower = "Microsoft.ACE.OLEDB.12.0;" Then
                    ' A connection text of ten characters or fewer leaves tstr empty, so the
                    ' following Open fails and its message is shown by the Catch below.
                    If TxtConnection.Text.Length > 10 Then
                        tstr = TxtConnection.Text
                    End If

                Else
                    ' Builds a minimal OLE DB string, for example "Provider=SQLOLEDB.1;Data
                    ' Source=srv;Persist Security Info=False", from the provider and server boxes.
                    tstr = "Provider=" & TxtProvider.Text & ";Data Source=" & TxrServer.Text & ";Persist Security Info=False"
                End If

                ConnectSource(tstr)
                If Cn IsNot Nothing Then
                    Cn.Open()
                    If Cn.DataSource IsNot Nothing Then TxrServer.Text = Cn.DataSource
                    If Cn.Database IsNot Nothing Then TxtDatabase.Text = Cn.Database
                    If IsOdbc Then
                        TxtProvider.Text = ""
                    Else
                        TxtProvider.Text = Cn.Provider
                    End If
                    FillList()
                End If

            Else
                If Cn IsNot Nothing Then
                    Cn.Open()

                    ' Assigning this display text fires TxtConnection_TextChanged while Cn is
                    ' open; the connection rejects it, so Cn keeps its real connection string.
                    TxtConnection.Text = TxtGlobal.Text & " - " & TxtSourceName.Text
                    If Cn.DataSource IsNot Nothing Then TxrServer.Text = Cn.DataSource
                    If Cn.Database IsNot Nothing Then TxtDatabase.Text = Cn.Database
                    TxtProvider.Text = Cn.Provider
                    FillList()
                End If
            End If


        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            If Cn IsNot Nothing Then
                If Cn.State <> ConnectionState.Closed Then
                    Cn.Close()
                End If
            End If
        End Try
    End Sub
    ''' <summary>
    ''' Clearing TxtConnection also fires TxtConnection_TextChanged with an empty string.
    ''' </summary>
    Sub ClearControls()
        TxrServer.Text = ""
        TxtConnection.Text = ""

        TxtDatabase.Text = ""

        TxtProvider.Text = ""
    End Sub
    Private Sub CmbTbl_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles CmbTbl.SelectedIndexChanged

    End Sub
    Private Sub BtnCancel_Click(ByVal sender As Object, ByVal e As EventArgs)
        RaiseEvent evCancel()
    End Sub

    ''' <summary>
    ''' The host is expected to read sqlStr after evSave; an empty value produces a translated
    ''' prompt instead.
    ''' </summary>
    Private Sub BtnOk_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnOk.Click
        If String.IsNullOrWhiteSpace(sqlStr) Then
            MsgBox(TXT("Please Select a table or sql"))
        Else
            RaiseEvent evSave()
        End If
    End Sub

    ''' <summary>
    ''' Keeps Cn's string in step with the box. When Cn is Nothing or open, the assignment throws
    ''' and the error is only written to Debug.
    ''' </summary>
    Private Sub TxtConnection_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles TxtConnection.TextChanged
        Try

            Cn.ConnectionString = TxtConnection.Text
        Catch ex As Exception
            Debug.Write(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Opens frmSqlEdit with Cn's connection string, falling back to the box text, and rejects
    ''' strings under three characters. The starting SQL is the existing sqlStr, or else "SELECT *
    ''' FROM [Orders]" for a selected item "[Orders]". On OK it stores the result, ticks ChckSql
    ''' when the result is non-empty, and raises evSave.
    ''' </summary>
    Private Sub BtnSqlEdit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnSqlEdit.Click
        Dim frmsql As frmSqlEdit = Nothing
        Try
            Dim Constr As String = ""

            If Not Cn Is Nothing Then
                Constr = Cn.ConnectionString
            Else
                Constr = TxtConnection.Text
            End If
            If Constr.Length < 3 Then
                MsgBox("Invalid connection")
                Return
            End If

            Dim sl As String
            If IsNothing(sqlStr) OrElse sqlStr.Length = 0 Then
                sl = ""
                If CmbTbl.SelectedItem IsNot Nothing Then
                    If CmbTbl.SelectedItem.Length > 0 Then
                        sl = "SELECT * FROM " & CmbTbl.SelectedItem
                    End If
                End If

                frmsql = New frmSqlEdit(Constr, sl, IsOdbc)
            Else
                frmsql = New frmSqlEdit(Constr, sqlStr, IsOdbc)
            End If

            With frmsql
                .GlobalName = TxtGlobal.Text
                .SourceName = TxtSourceName.Text
                If .ShowDialog() = DialogResult.OK Then
                    sqlStr = .sqlStr
                    If sqlStr.Length > 0 Then
                        ChckSql.Checked = True
                    Else
                        ChckSql.Checked = False
                    End If
                    RaiseEvent evSave()
                End If
            End With
        Catch t As Exception
            MsgBox(t.Message)
        Finally
            If frmsql IsNot Nothing Then frmsql.Dispose()
            frmsql = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Index 0 shows the box for a custom entry, while 1 and 2 fill it with a tab or line feed and
    ''' hide it. Setting the text fires TxtDelimiter_TextChanged, which also calls
    ''' SetSchemaDelimeter, so for those two choices it runs twice.
    ''' </summary>
    Private Sub ComboBoxDelimiter_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxDelimiter.SelectedIndexChanged
        Select Case ComboBoxDelimiter.SelectedIndex
            Case 0 'custom
                TxtDelimiter.Visible = True
            Case 1 'tab
                TxtDelimiter.Text = vbTab
                TxtDelimiter.Visible = False
            Case 2 'Enter
                TxtDelimiter.Text = vbLf
                TxtDelimiter.Visible = False
        End Select
        SetSchemaDelimeter()

    End Sub
    ''' <summary>
    ''' Writes the Format entry for the selected text table into the schema settings of the
    ''' connection's Data Source folder. Only "tab" and "custom" selections write anything: a custom
    ''' "," becomes CSVDelimited, and ";" becomes "Delimited(;)". Failures are only printed to
    ''' Debug.
    ''' </summary>
    Private Sub SetSchemaDelimeter()
        Try
            Dim constr = New OleDbConnectionStringBuilder(TxtConnection.Text)
            ' "[sales#csv]" becomes "sales#csv", the same section name that btnFileSource_Click
            ' writes; "book#xlsx" becomes "book.xlsx", contains ".xls", and is skipped.
            Dim varName As String = CmbTbl.Text.Trim("["c, "]"c)
            If varName.Replace("#", ".").ToLower.Contains(".xls") Then Return

            Dim strtmp As Object = constr.DataSource
            If ComboBoxDelimiter.Text.ToLower.Contains("tab") Then
                ModPublics.IniSchemaWrite(strtmp, varName, "Format", "TabDelimited")
            ElseIf ComboBoxDelimiter.Text.ToLower.Contains("custom") AndAlso Not String.IsNullOrEmpty(TxtDelimiter.Text.Trim) Then
                If TxtDelimiter.Text.Trim = "," Then

                    ModPublics.IniSchemaWrite(CType(strtmp, String), Path.GetFileName(varName), "Format", "CSVDelimited")
                Else
                    ModPublics.IniSchemaWrite(CType(strtmp, String), Path.GetFileName(varName), "Format", "Delimited(" & TxtDelimiter.Text.Trim & ")")
                End If
            End If

        Catch ex As Exception
            Debug.Print(ex.Message)
        End Try
    End Sub
    Private Sub TxtDelimiter_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles TxtDelimiter.TextChanged
        ' Every entry reaches SetSchemaDelimeter from here; tabs and line feeds are
        ' removed from longer entries.
        If TxtDelimiter.Text.Length > 1 Then
            TxtDelimiter.Text = TxtDelimiter.Text.Replace(vbTab, "")
            TxtDelimiter.Text = TxtDelimiter.Text.Replace(vbLf, "")

        End If
        SetSchemaDelimeter()
    End Sub
    ''' <summary>
    ''' An empty box is reset to 0 and a non-numeric entry is replaced by 0 with focus returned;
    ''' each of these assignments re-enters this handler, which then passes the check.
    ''' </summary>
    Private Sub TxtTimeOut_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles TxtTimeOut.TextChanged
        If TxtTimeOut.Text.Length = 0 Then TxtTimeOut.Text = 0

        If Not IsNumeric(TxtTimeOut.Text) Then
            MsgBox("Please Insert a numeric Value")
            TxtTimeOut.Text = 0
            TxtTimeOut.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Builds an ACE connection string for the chosen file. Text files also get schema entries and
    ''' an encoding check before being handed to Helper.SaveAsANSI, and finally BtnSource_Click
    ''' connects and lists the table.
    ''' </summary>
    Private Sub btnFileSource_Click(sender As Object, e As EventArgs) Handles btnFileSource.Click
        Try
            With OpenFileDialog1
                .Title = ("If OLEDB connection needed to Excel or Text, choose a file")
                .RestoreDirectory = False
                .InitialDirectory = IXRERIA.Melvotix.Registration.WorkPath
                .CheckFileExists = True
                .Multiselect = False
                .ReadOnlyChecked = True
                .Filter = "All files (*.*) |*.*|Excel files |*.xls?|Text files |*.txt;*.lst;*.log;*.lis;*.csv"

                If .ShowDialog = DialogResult.OK Then
                    CmbTbl.Items.Clear()
                    Dim fna = .FileName
                    TxtSourceName.Text = fna
                    ' Remains the encoding passed to Helper.SaveAsANSI whenever detection below
                    ' fails.
                    Dim DetectedEncoding As Encoding = System.Text.Encoding.GetEncoding("Windows-1255")
                    Dim strExt = Path.GetExtension(fna).Substring(1)
                    Dim varExt = strExt
                    Dim Varfname = fna
                    If strExt.ToLower.StartsWith(("xls")) Then
                        ' An extension of exactly "xls" uses "Excel 8.0", and every other xls*
                        ' extension uses "Excel 12.0 Xml"; HDR=YES treats the first row as column
                        ' names.
                        TxtConnection.Text = String.Format("Provider={0};Data Source={1};Extended Properties=""{2};HDR=YES;IMEX=1"";", "Microsoft.ACE.OLEDB.12.0;", fna, If(strExt.ToLower = "xls", "Excel 8.0", "Excel 12.0 Xml"))
                    Else
                        Dim varDir = Path.GetDirectoryName(fna)
                        Dim srcName = Path.GetFileNameWithoutExtension(fna)
                        ' For text, the Data Source is the folder, and each file in it acts as a
                        ' table.
                        TxtConnection.Text = String.Format("Provider={0};Data Source={1};Extended Properties=""Text;HDR=Yes;FORMAT=Delimited"";", "Microsoft.ACE.OLEDB.12.0;", varDir)
                        ' An extension starting with "da" is redirected to a .csv name in the same
                        ' folder; for example C:\in\x.dat gives the target C:\in\x.csv and the
                        ' section "x#csv".
                        If strExt.ToString.ToLower.StartsWith(("da")) Then
                            varExt = "csv"
                            Varfname = Path.Combine(varDir, srcName & "." & varExt)
                            TxtSourceName.Text = Varfname
                        End If
                        srcName = srcName + ("#" & varExt)
                        Dim characterSet
                        ' The header setting and a default CSVDelimited format are written first;
                        ' the delimiter checks further down may overwrite Format.
                        ModPublics.IniSchemaWrite(varDir, srcName, "ColNameHeader", "True")

                        ModPublics.IniSchemaWrite(varDir, srcName, "Format", "CSVDelimited")
                        characterSet = "65001"

                        characterSet = "28598"

                        Try
                            Dim ByteOrderUtf8 = New UTF8Encoding(True, True)
                            Dim t = True
                            Dim utf8Preamble As Object = ByteOrderUtf8.GetPreamble()
                            Dim utf8PreambleSize As Object = utf8Preamble.Length()
                            ' Six bytes are allocated, but only the first three are filled, for
                            ' the byte-order-mark test.
                            Dim bytes As Byte() = New Byte(5) {}


                            ' The first three bytes are read into the buffer, and the Ude detector
                            ' then receives the rest of the stream. If the detector returns no
                            ' usable charset, GetEncoding throws and the default encoding is kept.
                            Using stream As New FileStream(fna, FileMode.Open, FileAccess.Read, FileShare.Read)
                                Dim result = stream.Read(bytes, 0, 3)
                                Dim detector As New CharsetDetector
                                detector.Feed(stream)
                                detector.DataEnd()
                                DetectedEncoding = System.Text.Encoding.GetEncoding(detector.Charset)
                                stream.Close()
                            End Using
                            ' The bytes 239, 187, 191 form the UTF-8 byte-order mark, and when
                            ' present they override whatever the detector reported.
                            If bytes.Length >= 3 AndAlso bytes(0) = 239 AndAlso bytes(1) = 187 AndAlso bytes(2) = 191 Then
                                DetectedEncoding = ByteOrderUtf8
                            End If
                        Catch e2 As Exception
                            Debug.Print(e2.Message)
                        End Try
                        Helper.SaveAsANSI(fna, Varfname, DetectedEncoding)

                        ' The FileNames section maps the target file name to the original one;
                        ' these are the same unless the file was redirected to a .csv name.
                        ModPublics.IniSchemaWrite(varDir, "FileNames", Path.GetFileName(Varfname), Path.GetFileName(fna))
                        ModPublics.IniSchemaWrite(varDir, srcName, "CharacterSet", characterSet)
                        If ComboBoxDelimiter.Text.ToLower.Contains("tab") Then

                            ModPublics.IniSchemaWrite(varDir, srcName, "Format", "TabDelimited")

                        ElseIf ComboBoxDelimiter.Text.ToLower.Contains("custom") Then
                            If Not String.IsNullOrEmpty(TxtDelimiter.Text.Trim) Then
                                If TxtDelimiter.Text.Trim = "," Then

                                    ModPublics.IniSchemaWrite(varDir, srcName, "Format", "CSVDelimited")

                                Else
                                    ModPublics.IniSchemaWrite(varDir, srcName, "Format", "Delimited(" & TxtDelimiter.Text.Trim & ")")
                                End If
                            End If
                        End If

                    End If
                    ' Connects with the string just built, through the DataLink dialog in
                    ' BtnSource_Click, then disables BtnTable and selects the first listed table.
                    BtnSource_Click(Nothing, Nothing)
                    BtnTable.Enabled = False
                    If CmbTbl.Items.Count > 0 Then CmbTbl.SelectedIndex = 0

                End If
            End With
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    Private Sub ChckSql_CheckedChanged(sender As Object, e As EventArgs) Handles ChckSql.CheckedChanged

    End Sub

    ''' <summary>
    ''' When the table changes while SQL exists, Yes discards the SQL and unticks ChckSql, and No
    ''' keeps it with a warning. A Nothing sqlStr makes the Length check throw into the empty Catch,
    ''' so no prompt appears.
    ''' </summary>
    Private Sub CmbTbl_TextChanged(sender As Object, e As EventArgs) Handles CmbTbl.TextChanged
        Try
            If sqlStr.Length > 0 Then
                If MsgBox(TXT("Update sql string also?"), MsgBoxStyle.YesNo) = vbYes Then
                    sqlStr = ""
                    ChckSql.Checked = False
                Else
                    MsgBox(TXT("SQL not changed, remember to check yourself including 'FROM' clause!"), MsgBoxStyle.Exclamation)
                End If

            End If
        Catch ex As Exception

        End Try
    End Sub
End Class
