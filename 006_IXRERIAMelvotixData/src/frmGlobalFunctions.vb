' Lets the user assign a function name to each of thirteen data fields and stores the choices in
' tblDI_FldFunction. LoadCombobox fills a fresh dataset through DaFldFuction and wraps the table
' in DvGlobalFunction. It then fills every combo with the distinct names from tblDI_Functions and
' calls UpdatePosition to preselect each stored name. SaveData walks the combos in the same order
' as the DI_GlobalFldFunctions entries, edits or adds one row per field and writes the table back
' through the same adapter. All three methods share DvGlobalFunction and dsSetting, so
' LoadCombobox must run before the other two.
Imports IXRERIA.LANG

Public Class frmGlobalFunctions
    ''' <summary>
    ''' View over tblDI_FldFunction, created by LoadCombobox; UpdatePosition and SaveData change its
    ''' RowFilter in place, so a filter set by one call stays until the next reset.
    ''' </summary>
    Dim DvGlobalFunction As DataView


    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        dsSetting = New dsDI_FileSettings

        SqlConnection1.ConnectionString = Registration.SqlConstr(Registration.TimeOut.Normal)

        ' Each label's designer text is the lookup key for its translation, so editing a label's
        ' text in the designer changes the key as well.
        Label1.Text = Language.ModLang.TXT(Label1.Text, Nothing)
        Label2.Text = Language.ModLang.TXT(Label2.Text, Nothing)
        Label3.Text = Language.ModLang.TXT(Label3.Text, Nothing)
        Label4.Text = Language.ModLang.TXT(Label4.Text, Nothing)
        Label5.Text = Language.ModLang.TXT(Label5.Text, Nothing)
        Label6.Text = Language.ModLang.TXT(Label6.Text, Nothing)
        Label7.Text = Language.ModLang.TXT(Label7.Text, Nothing)
        Label8.Text = Language.ModLang.TXT(Label8.Text, Nothing)
        Label9.Text = Language.ModLang.TXT(Label9.Text, Nothing)
        Label10.Text = Language.ModLang.TXT(Label10.Text, Nothing)
        Label11.Text = Language.ModLang.TXT(Label11.Text, Nothing)
        Label12.Text = Language.ModLang.TXT(Label12.Text, Nothing)
        Label13.Text = Language.ModLang.TXT(Label13.Text, Nothing)
        Me.Text = Language.ModLang.TXT(Me.Text, Nothing)

    End Sub

    Private Sub frmGlobalFunctions_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LoadCombobox()
    End Sub
    Sub UpdatePosition(ByVal cmb As ComboBox)
        Dim fncName As String
        Dim i As Integer
        Try

            ' The filter is cleared first so that Count tests the whole table rather than a filter
            ' left by an earlier call; an empty table leaves the combo unselected.
            DvGlobalFunction.RowFilter = ""
            If DvGlobalFunction.Count > 0 Then
                ' The combo's Tag must hold its field name; if no row matches, DvGlobalFunction(0)
                ' raises and the Catch below logs it, leaving the selection unchanged.
                DvGlobalFunction.RowFilter = "DataFieldName ='" & cmb.Tag & "'"
                fncName = DvGlobalFunction(0)("FunctionUserName")

                For i = 0 To cmb.Items.Count - 1
                    ' A text comparison ignores case, so a stored name "Sum" selects an item
                    ' "SUM"; when nothing matches, the current selection stays.
                    If StrComp(CStr(cmb.Items(i)), fncName, CompareMethod.Text) = 0 Then
                        cmb.SelectedIndex = i
                        Exit For
                    End If
                Next
            Else
            End If
        Catch ex As Exception
            IXRERIA.Logs.Msg.MsgLogBox.MsgBox(ex, False)
        End Try
    End Sub
    Sub SaveData()
        Dim fld As New DI_GlobalFldFunctions

        Dim rv As DataRowView

        ' A VB Collection is 1-based, so combo i+1 pairs with field fld(i): CmbFunc1 goes with
        ' fld(0) and CmbFunc13 with fld(12).
        Dim cmb As New Collection
        cmb.Add(CmbFunc1)
        cmb.Add(CmbFunc2)
        cmb.Add(CmbFunc3)
        cmb.Add(CmbFunc4)
        cmb.Add(CmbFunc5)
        cmb.Add(CmbFunc6)
        cmb.Add(CmbFunc7)
        cmb.Add(CmbFunc8)
        cmb.Add(CmbFunc9)
        cmb.Add(CmbFunc10)
        cmb.Add(CmbFunc11)
        cmb.Add(CmbFunc12)
        cmb.Add(CmbFunc13)
        Dim i As Integer
        ' Any existing row sends every field down the edit branch, which expects each of the 13
        ' field names to already have a row.
        If DvGlobalFunction.Count > 0 Then
            For i = 0 To 13 - 1
                DvGlobalFunction.RowFilter = "DataFieldName ='" & fld(i).FieldName.ToString & "'"
                rv = DvGlobalFunction(0)
                rv.BeginEdit()
                ' An unselected combo is stored as an empty string rather than as DBNull.
                If cmb(i + 1).selecteditem Is Nothing Then
                    rv("FunctionUserName") = ""
                Else
                    rv("FunctionUserName") = cmb(i + 1).selecteditem
                End If
                rv.EndEdit()
            Next
        Else
            For i = 0 To 13 - 1
                ' On a first save to an empty table, AddNew creates each row and EndEdit commits
                ' it, with DataFieldName and DestType taken from the field definition.
                rv = DvGlobalFunction.AddNew
                rv("DataFieldName") = fld(i).FieldName.ToString
                rv("DestType") = fld(i).GetDestType
                If cmb(i + 1).selecteditem Is Nothing Then
                    rv("FunctionUserName") = ""
                Else
                    rv("FunctionUserName") = cmb(i + 1).selecteditem
                End If
                rv.EndEdit()
            Next
        End If
        Try
            ' The adapter sends the edited or added rows to the server, and the Finally closes the
            ' connection whether or not the update succeeds.
            SqlConnection1.Open()
            DaFldFuction.Update(dsSetting.tblDI_FldFunction)
            ' This runs only when Update succeeded, so failed edits stay pending.
            dsSetting.tblDI_FldFunction.AcceptChanges()

        Catch myex As ConstraintException
            IXRERIA.Logs.Msg.MsgLogBox.MsgBox(myex.ToString)
        Catch ex As Exception
            IXRERIA.Logs.Msg.MsgLogBox.MsgBox(ex.ToString)
        Finally
            SqlConnection1.Close()
        End Try
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        SaveData()
    End Sub
    Public Sub LoadCombobox()
        Dim myDA As SqlClient.SqlDataAdapter
        Dim strsql As String
        Dim mycmd As New SqlClient.SqlCommand
        Dim mycmdBuild As New SqlClient.SqlCommandBuilder
        Dim reader As SqlClient.SqlDataReader



        Try
            dsSetting = Nothing
            ' A new dataset drops any unsaved edits, so Fill loads only the rows now on the
            ' server.
            dsSetting = New dsDI_FileSettings
            SqlConnection1.Open()
            DaFldFuction.Fill(dsSetting.tblDI_FldFunction)
            DvGlobalFunction = New DataView(dsSetting.tblDI_FldFunction)
            ' Clearing first keeps a reload, such as the one after the wizard, from adding every
            ' name a second time.
            CmbFunc1.Items.Clear()
            CmbFunc2.Items.Clear()
            CmbFunc3.Items.Clear()
            CmbFunc4.Items.Clear()
            CmbFunc5.Items.Clear()
            CmbFunc6.Items.Clear()
            CmbFunc7.Items.Clear()
            CmbFunc8.Items.Clear()
            CmbFunc9.Items.Clear()
            CmbFunc10.Items.Clear()
            CmbFunc11.Items.Clear()
            CmbFunc12.Items.Clear()
            CmbFunc13.Items.Clear()
            strsql = "SELECT DISTINCT FunctionUserName FROM tblDI_Functions"
            mycmd = New SqlClient.SqlCommand(strsql, SqlConnection1)
            ' With CloseConnection, reader.Close also closes SqlConnection1, so the Finally has to
            ' close it only when an error left it open.
            reader = mycmd.ExecuteReader(CommandBehavior.CloseConnection)
            Do While reader.Read

                CmbFunc1.Items.Add(reader("FunctionUserName"))
                CmbFunc2.Items.Add(reader("FunctionUserName"))
                CmbFunc3.Items.Add(reader("FunctionUserName"))
                CmbFunc4.Items.Add(reader("FunctionUserName"))
                CmbFunc5.Items.Add(reader("FunctionUserName"))
                CmbFunc6.Items.Add(reader("FunctionUserName"))
                CmbFunc7.Items.Add(reader("FunctionUserName"))
                CmbFunc8.Items.Add(reader("FunctionUserName"))
                CmbFunc9.Items.Add(reader("FunctionUserName"))
                CmbFunc10.Items.Add(reader("FunctionUserName"))
                CmbFunc11.Items.Add(reader("FunctionUserName"))
                CmbFunc12.Items.Add(reader("FunctionUserName"))
                CmbFunc13.Items.Add(reader("FunctionUserName"))

            Loop
            reader.Close()
            ' Runs after the reader is closed and reads only the in-memory view, so no open
            ' connection is needed.
            UpdatePosition(CmbFunc1)
            UpdatePosition(CmbFunc2)
            UpdatePosition(CmbFunc3)
            UpdatePosition(CmbFunc4)
            UpdatePosition(CmbFunc5)
            UpdatePosition(CmbFunc6)
            UpdatePosition(CmbFunc7)
            UpdatePosition(CmbFunc8)
            UpdatePosition(CmbFunc9)
            UpdatePosition(CmbFunc10)
            UpdatePosition(CmbFunc11)
            UpdatePosition(CmbFunc12)
            UpdatePosition(CmbFunc13)
        Catch myex As SqlClient.SqlException
            IXRERIA.Logs.Msg.MsgLogBox.MsgBox(myex.ToString, MsgBoxStyle.Critical, Me.Text)


        Finally
            If SqlConnection1.State <> ConnectionState.Closed Then SqlConnection1.Close()
            reader = Nothing


            myDA = Nothing
            strsql = Nothing
            mycmd = Nothing
            mycmdBuild = Nothing


        End Try
    End Sub

    Private Sub BtnShowFunciotns_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnShowFunciotns.Click
        Try
            Dim frmfld As New frmFunctionWizzard
            ' The form is hidden while the wizard runs modally, then the combos are reloaded so
            ' that newly added functions appear; this reload discards unsaved choices.
            Me.Visible = False
            frmfld.SetIsUsername = True
            frmfld.ShowDialog()
            frmfld.Dispose()
            frmfld = Nothing
            Me.Visible = True
            LoadCombobox()

        Catch ex As Exception
            IXRERIA.Logs.Msg.MsgLogBox.MsgBox(ex, False)
        End Try
    End Sub

    Private Sub BtnClose_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnClose.Click
        ' Setting DialogResult closes the modal form without calling SaveData.
        Me.DialogResult = DialogResult.OK
    End Sub


End Class
