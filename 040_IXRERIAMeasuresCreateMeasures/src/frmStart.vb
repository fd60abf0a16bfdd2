' Keeps a list of named cube connections in the DataSet CubeList1 and shows it in DataGrid1. The
' list is read from CubeList.xml in the work path on Load, and the whole file is rewritten after
' each add, edit, delete or close. Each row holds a name, source, catalog, cube and connection
' type. Handlers copy the chosen row into the shared clCubeSet, and the measure forms are built
' from it, so it must be filled before they open. Load must set xmlFilePath before any handler
' saves the file.
Imports System.IO
Imports System.Xml
Imports IXRERIA.ConClass
Imports IXRERIA.LANG.Language
Imports IXRERIA.Logs

''' <summary>
''' Select cube from list, create new cube connection, delete cube.
''' </summary>
Public Class frmStart
    ''' <summary>
    ''' File name that Load joins to the work path to give xmlFilePath.
    ''' </summary>
    Private Const xmlFilename As String = "CubeList.xml"
    ''' <summary>
    ''' Full path of the cube list, set only in Load; every save writes here, so it stays Nothing
    ''' until Load's first Try succeeds.
    ''' </summary>
    Private xmlFilePath As String
    Private strXmlPath As String

    ''' <summary>
    ''' Settings shared by the handlers. SetPosition and the edit handlers fill it from a row, the
    ''' new and edit handlers replace it with the dialog's clCube, and the measure forms receive it.
    ''' </summary>
    Dim clCubeSet As ClDataSettings = New ClDataSettings()

    Public Sub New()
        MyBase.New()
        ' The key is assigned before InitializeComponent creates the form's controls.
        Xceed.SmartUI.Licenser.LicenseKey = "YOUR-XCEED-LICENSE-KEY"

        ' A failure here is only logged, so the constructor still returns a form even when its
        ' controls were not all built.
        Try
            InitializeComponent()
        Catch ex As Exception
            Msg.MsgLogBox.LogWrite(ex)
        End Try

    End Sub

    Private Sub frmStart_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim strmr As StreamReader
        ' If a file with the help namespace's name sits next to the executable, the namespace
        ' becomes that full path; otherwise it is left as it was.
        If File.Exists(Application.StartupPath + "\" + HelpProv.HelpNamespace) Then _
        HelpProv.HelpNamespace = Application.StartupPath + "\" + HelpProv.HelpNamespace

        Try
            Me.WindowState = FormWindowState.Normal
            Me.TopMost = True
            Dim TestReg As New IXRERIA.Melvotix.Registration
            ' The global work path is set here, and the list path is built from it: a work path W
            ' gives W\CubeList.xml.
            g_MelvotixPath = IXRERIA.Melvotix.Registration.WorkPath
            TestReg = Nothing
            xmlFilePath = g_MelvotixPath + "\" + xmlFilename

        Catch ex As Exception
            Msg.MsgLogBox.LogWrite(ex)
        End Try

        ' Without a saved list, Load ends here and the table stays empty.
        If Not File.Exists(xmlFilePath) Then
            Return
        End If

        strmr = New StreamReader(xmlFilePath)
        ' The grid is unbound while the list is read: when the first row reaches the empty list of a
        ' bound DataGrid, Mono's grid fails half way in setting its current cell and then takes no
        ' click on another row.
        DataGrid1.DataSource = Nothing
        Try
            ' A read error is logged and the grid is still rebound below, showing whatever rows
            ' were read before the failure.
            CubeList1.ReadXml(strmr)
        Catch exml As XmlException
            Msg.MsgLogBox.LogWrite(exml)
        Catch exml As FileNotFoundException
            Msg.MsgLogBox.LogWrite(exml)
        Catch ex As Exception
            Msg.MsgLogBox.LogWrite(ex)
        End Try
        DataGrid1.DataSource = CubeList1.NameList

        Msg.MsgLogBox.LogWrite("FrmStart.load")

        Try
            ' The reader is closed only after the grid is rebound.
            strmr.Close()
            strmr = Nothing
        Catch ex As Exception
            Msg.MsgLogBox.LogWrite(ex)
        End Try
        Me.TopMost = True
    End Sub

    ''' <summary>
    ''' The getter returns the UIStyle whose underlying value is 3, whatever value is assigned.
    ''' </summary>
    Public Property SetUi() As Xceed.SmartUI.UIStyle.UIStyle
        Set(ByVal Value As Xceed.SmartUI.UIStyle.UIStyle)

        End Set
        Get
            Return CType(3, Xceed.SmartUI.UIStyle.UIStyle)
        End Get
    End Property

    Private Sub DataGrid1_DataSourceChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        ChckEdit()
    End Sub

    Private Sub DataGrid1_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles DataGrid1.Validating
        ChckEdit()
    End Sub

    ''' <summary>
    ''' The mouse position is taken first, so ShowMeasures gets the screen point of the double
    ''' click.
    ''' </summary>
    Private Sub DataGrid1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGrid1.DoubleClick
        Dim clPoint As Point = Control.MousePosition

        ' With an empty table there is no row to show, so no form opens.
        If CubeList1.Tables(0).Rows.Count = 0 Then
            ChckEdit()
            Exit Sub
        End If
        ' This fills clCubeSet from the current grid row; unlike CmdTskMeasure_Click, the result
        ' of opening the connection is not checked here.
        SetPosition()
        Dim frm As New ShowMeasures(clCubeSet, clPoint)
        Try
            Me.Visible = False
            With frm

                Me.Visible = False
                ' Show is not modal, so the next line makes this form visible again at once while
                ' the measures window stays open.
                .Show()
                Me.Visible = True
            End With

            ' This only drops the local reference; the open window is not affected.
            frm = Nothing
        Catch ex As Exception
            MessageBox.Show(Me, ex.Message + vbCrLf + ex.Source, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            Msg.MsgLogBox.LogWrite(ex)
        End Try
    End Sub

    Private Sub DataGrid1_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        ToolTip1.SetToolTip(DataGrid1, "Double click on row to show it's measures")
    End Sub

    ''' <summary>
    ''' Saves the whole list and hides the form without setting DialogResult, unlike
    ''' CmdTskClose_Click.
    ''' </summary>
    Private Sub TskClose_Click(ByVal sender As System.Object, ByVal e As Xceed.SmartUI.SmartItemClickEventArgs)

        Dim str As StreamWriter

        ' StreamWriter replaces the file's contents, so the file always holds the full current
        ' list after a successful write.
        str = New StreamWriter(xmlFilePath)
        Try

            CubeList1.WriteXml(str)
        Catch exml As XmlException

            MessageBox.Show(exml.Message)
            Msg.MsgLogBox.LogWrite(exml)
        Catch ex As Exception

            Msg.MsgLogBox.LogWrite(ex)
            MessageBox.Show(ex.Message)
        End Try
        str.Close()
        str = Nothing

        Me.Hide()
    End Sub

    ''' <summary>
    ''' The measure form is shown modally, so this form stays hidden until it closes.
    ''' </summary>
    Private Sub TskMeasure_Click(ByVal sender As System.Object, ByVal e As Xceed.SmartUI.SmartItemClickEventArgs)
        If CubeList1.Tables(0).Rows.Count = 0 Then
            ChckEdit()
            Exit Sub
        End If

        SetPosition()

        Dim frm As New frm_Measure(clCubeSet)
        Me.Visible = False
        With frm
            Me.Visible = False
            .ShowDialog()   'go to frmmeasure
            Me.Visible = True
        End With

        frm = Nothing

    End Sub

    ''' <summary>
    ''' Runs the connection dialog and adds its cube as a new row. The file is rewritten whether or
    ''' not the dialog returned OK.
    ''' </summary>
    Private Sub TskNew_Click(ByVal sender As System.Object, ByVal e As Xceed.SmartUI.SmartItemClickEventArgs)
        Dim obj As New ch_frmConnection
        With obj
            Dim strmr As StreamWriter

            If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                clCubeSet = .clCube
                Dim cnt1 As Integer
                Try
                    Msg.MsgLogBox.LogWrite("tsknew.click")

                    If CubeList1.Tables(0).Rows.Count > 0 Then
                        For cnt1 = 0 To CubeList1.Tables(0).Rows.Count - 1
                            ' A deleted row stays in Rows until changes are accepted, and reading
                            ' its values throws, so AndAlso checks the state first.
                            If CubeList1.Tables(0).Rows(cnt1).RowState <> DataRowState.Deleted AndAlso CubeList1.Tables(0).Rows(cnt1).Item(0) = clCubeSet.NameSet Then
                                ' Yes deletes the first row with the same name and stops the
                                ' search. No leaves the handler, so nothing is added or saved.
                                If MessageBox.Show("Name Exist" + vbCrLf + "Overwrite?", "Select Cube", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then
                                    CubeList1.Tables(0).Rows(cnt1).Delete()
                                    Exit For
                                Else
                                    Exit Sub
                                End If
                            End If
                        Next
                    End If
                Catch ex As Exception
                    Msg.MsgLogBox.MsgBox(ex.Message)
                    Msg.MsgLogBox.LogWrite(ex)
                End Try

                'add item to list 
                Dim drNewRow As DataRow
                ' The new row's columns are filled from the dialog's settings, with the connection
                ' type stored as the enum value.
                drNewRow = CubeList1.Tables(0).NewRow()
                drNewRow("NameList") = clCubeSet.NameSet
                drNewRow("Fname") = clCubeSet.ConnectionSource
                drNewRow("CatalogName") = clCubeSet.ConnectionCatalog
                drNewRow("cubename") = clCubeSet.ConnectionCube
                drNewRow("ConnectionType") = clCubeSet.ConnectionsType
                CubeList1.Tables(0).Rows.Add(drNewRow)
                DataGrid1.Refresh()
            End If

            'store info to xml file 
            strmr = New StreamWriter(xmlFilePath)
            Try
                CubeList1.WriteXml(strmr)
            Catch exml As XmlException
                MessageBox.Show(exml.Message)
                Msg.MsgLogBox.LogWrite(exml)
            Catch ex As Exception
                Msg.MsgLogBox.LogWrite(ex)
                MessageBox.Show(ex.Message)
            End Try

            strmr.Close()
            strmr = Nothing
        End With
        ChckEdit()
        obj = Nothing
    End Sub


    ''' <summary>
    ''' An edit is a delete followed by an add, so the edited entry moves to the end of the table.
    ''' </summary>
    Private Sub TskEdit_Click(ByVal sender As System.Object, ByVal e As Xceed.SmartUI.SmartItemClickEventArgs)
        If CubeList1.Tables(0).Rows.Count = 0 Then
            ChckEdit()
            Exit Sub
        End If

        Dim curRow As Integer = DataGrid1.CurrentRowIndex

        If curRow < 0 Then
            DataGrid1.CurrentRowIndex = 0
        End If

        Dim objNewConnect As ch_frmConnection

        'read row from table
        With clCubeSet
            .NameSet = CubeList1.Tables(0).Rows(curRow)(0)
            .ConnectionSource = CubeList1.Tables(0).Rows(curRow)(1)
            .ConnectionCatalog = CubeList1.Tables(0).Rows(curRow)(2)
            .ConnectionCube = CubeList1.Tables(0).Rows(curRow)(3)
            ' A row with no ConnectionType value, such as one read from a file without that
            ' column, is treated as SourceTypeCube.XML.
            If IsDBNull(CubeList1.Tables(0).Rows(curRow)(4)) Then .ConnectionsType = SourceTypeCube.XML Else _
            .ConnectionsType = CubeList1.Tables(0).Rows(curRow)(4)

        End With

        objNewConnect = New ch_frmConnection(clCubeSet)
        With objNewConnect
            If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                ' The row is taken before the name check, because that check can delete rows.
                Dim editRow As DataRow = CubeList1.Tables(0).Rows(curRow)
                clCubeSet = .clCube
                Dim cnt1 As Integer
                Dim drNewRow As DataRow
                Dim strmr As StreamWriter

                If CubeList1.Tables(0).Rows.Count > 0 Then
                    For cnt1 = 0 To CubeList1.Tables(0).Rows.Count - 1
                        ' Here the edited row itself can match. Keeping the name and answering Yes
                        ' deletes it, which is why the next check looks at its state first.
                        If CubeList1.Tables(0).Rows(cnt1).RowState <> DataRowState.Deleted AndAlso CubeList1.Tables(0).Rows(cnt1).Item(0) = clCubeSet.NameSet Then
                            If MessageBox.Show("Name Exist" + vbCrLf + "Overwrite?", "Select Cube", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then
                                CubeList1.Tables(0).Rows(cnt1).Delete()
                                Exit For
                            Else
                                Exit Sub
                            End If
                        End If
                    Next
                End If
                ' Calling Delete on a row that is already deleted throws, so the row is deleted
                ' only while it is still live.
                If editRow.RowState <> DataRowState.Deleted AndAlso editRow.RowState <> DataRowState.Detached Then editRow.Delete()
                'add item to list 
                drNewRow = CubeList1.Tables(0).NewRow()
                drNewRow("NameList") = clCubeSet.NameSet
                drNewRow("Fname") = clCubeSet.ConnectionSource
                drNewRow("CatalogName") = clCubeSet.ConnectionCatalog
                drNewRow("cubename") = clCubeSet.ConnectionCube
                drNewRow("ConnectionType") = clCubeSet.ConnectionsType
                CubeList1.Tables(0).Rows.Add(drNewRow)
                DataGrid1.Refresh()

                'store info to xml file 
                strmr = New StreamWriter(xmlFilePath)
                Try
                    CubeList1.WriteXml(strmr)
                Catch exml As XmlException
                    MessageBox.Show(exml.Message)
                    Msg.MsgLogBox.LogWrite(exml)
                Catch ex As Exception
                    MessageBox.Show(ex.Message)
                    Msg.MsgLogBox.LogWrite(ex)
                End Try

                strmr.Close()
                strmr = Nothing

            End If
        End With
        ChckEdit()
        objNewConnect = Nothing
    End Sub

    Public Sub ChckEdit()
    End Sub
    ''' <summary>
    ''' Fills clCubeSet from the grid's current row and returns the result of OpenConnection. With
    ''' no current row, the first row is used.
    ''' </summary>
    Public Function SetPosition() As Boolean
        Dim curRow As Integer = DataGrid1.CurrentRowIndex
        If curRow < 0 Then
            DataGrid1.CurrentRowIndex = 0
            curRow = 0
        End If
        ' The grid's row number counts the rows it shows, in its order; the table's also counts deleted rows.
        curRow = CubeList1.Tables(0).Rows.IndexOf(CubeList1.NameList.DefaultView(curRow).Row)
        With clCubeSet
            .NameSet = CubeList1.Tables(0).Rows(curRow)(0)
            .ConnectionSource = CubeList1.Tables(0).Rows(curRow)(1)
            .ConnectionCatalog = CubeList1.Tables(0).Rows(curRow)(2)
            .ConnectionCube = CubeList1.Tables(0).Rows(curRow)(3)
            If IsDBNull(CubeList1.Tables(0).Rows(curRow)(4)) Then .ConnectionsType = SourceTypeCube.XML Else _
            .ConnectionsType = CubeList1.Tables(0).Rows(curRow)(4)
            ' CmdTskMeasure_Click refuses to open the measure form when this returns False; the
            ' other callers ignore the result.
            Return .OpenConnection
        End With
    End Function

    Private Sub DataGrid1_Scroll(ByVal sender As Object, ByVal e As System.EventArgs)
        Try

        Catch ex As Exception
            Msg.MsgLogBox.LogWrite(ex)
        End Try

    End Sub

    Private Sub frmStart_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        Try

        Catch ex As Exception
            Msg.MsgLogBox.LogWrite(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Delete asks for confirmation, deletes the row and saves the list at once.
    ''' </summary>
    Private Sub DataGrid1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If CubeList1.Tables(0).Rows.Count = 0 Then
            Exit Sub
        End If
        Dim curRow As Integer = DataGrid1.CurrentRowIndex
        If e.KeyCode = Keys.Delete Then
            If MessageBox.Show(ModLang.TXT("Are you sure?", Nothing), _
            "Delete Row", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = _
            Windows.Forms.DialogResult.Yes Then
                CubeList1.Tables(0).Rows(curRow).Delete()

                'store info to xml file 
                Dim strmr As New StreamWriter(xmlFilePath)
                Try
                    ' WriteXml writes only current rows, so a deleted row is left out of the file
                    ' and is gone on the next load.
                    CubeList1.WriteXml(strmr)
                Catch exml As XmlException
                    MessageBox.Show(exml.Message)
                    Msg.MsgLogBox.LogWrite(exml)
                Catch ex As Exception
                    Msg.MsgLogBox.LogWrite(ex)
                    MessageBox.Show(ex.Message)
                End Try
                strmr.Close()
                strmr = Nothing

            End If


        End If

    End Sub


    ''' <summary>
    ''' Opens the measure form only after SetPosition has connected to the chosen cube.
    ''' </summary>
    Private Sub CmdTskMeasure_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmdTskMeasure.Click
        If CubeList1.Tables(0).Rows.Count = 0 Then
            ChckEdit()
            Exit Sub
        End If

        If Not SetPosition() Then
            ' clCubeSet was just filled by SetPosition, so the message names the cube that failed
            ' to open.
            Msg.MsgLogBox.MsgBox(ModLang.TXT("cube", Nothing) & " : " + clCubeSet.ConnectionCube + vbCrLf + vbCrLf + ModLang.TXT("Not Found", Nothing), MsgBoxStyle.Critical)
            Exit Sub
        End If

        Dim frm As New frm_Measure(clCubeSet)
        Me.Visible = False
        With frm
            Me.Visible = False
            ' The form stays hidden while the modal measure form is open and reappears when it
            ' closes.
            .ShowDialog()   'go to frmmeasure
            Me.Visible = True
        End With

        frm = Nothing

    End Sub

    ''' <summary>
    ''' Loads the chosen row into the connection dialog. On OK the row is replaced by a new row with
    ''' the edited settings, and the list is saved.
    ''' </summary>
    Private Sub CmdTskEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdTskEdit.Click
        If CubeList1.Tables(0).Rows.Count = 0 Then
            ChckEdit()
            Exit Sub
        End If

        Dim curRow As Integer = DataGrid1.CurrentRowIndex

        If curRow < 0 Then
            DataGrid1.CurrentRowIndex = 0
            curRow = 0
        End If
        ' Without this mapping, a grid index would point at the wrong table row once deleted rows
        ' exist or the view order differs.
        curRow = CubeList1.Tables(0).Rows.IndexOf(CubeList1.NameList.DefaultView(curRow).Row) ' as in SetPosition

        Dim objNewConnect As ch_frmConnection

        'read row from table
        With clCubeSet
            .NameSet = CubeList1.Tables(0).Rows(curRow)(0)
            .ConnectionSource = CubeList1.Tables(0).Rows(curRow)(1)
            .ConnectionCatalog = CubeList1.Tables(0).Rows(curRow)(2)
            .ConnectionCube = CubeList1.Tables(0).Rows(curRow)(3)
            If IsDBNull(CubeList1.Tables(0).Rows(curRow)(4)) Then .ConnectionsType = SourceTypeCube.XML Else _
            .ConnectionsType = CubeList1.Tables(0).Rows(curRow)(4)

        End With

        objNewConnect = New ch_frmConnection(clCubeSet)
        With objNewConnect
            If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                Dim editRow As DataRow = CubeList1.Tables(0).Rows(curRow)
                ' From here clCubeSet holds the dialog's settings, even if the user later declines
                ' to overwrite and the handler exits.
                clCubeSet = .clCube
                Dim cnt1 As Integer
                Dim drNewRow As DataRow
                Dim strmr As StreamWriter

                If CubeList1.Tables(0).Rows.Count > 0 Then
                    For cnt1 = 0 To CubeList1.Tables(0).Rows.Count - 1
                        ' The edited row is left out of the check, so keeping the same name asks
                        ' nothing; only another entry with the new name asks for an overwrite.
                        If CubeList1.Tables(0).Rows(cnt1).RowState <> DataRowState.Deleted AndAlso CubeList1.Tables(0).Rows(cnt1) IsNot editRow AndAlso CubeList1.Tables(0).Rows(cnt1).Item(0) = clCubeSet.NameSet Then
                            If MessageBox.Show(clCubeSet.NameSet & " " + ModLang.TXT("This name exists. Please Try again", Nothing) + vbCrLf + ModLang.TXT("Overwrite?", Nothing), ModLang.TXT("Cube", Nothing), MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then
                                CubeList1.Tables(0).Rows(cnt1).Delete()
                                Exit For
                            Else
                                ' Declining leaves the list and the file unchanged.
                                Exit Sub
                            End If
                        End If
                    Next
                End If
                ' The edited row is never matched by the check above, so it is always still live
                ' here and can be deleted.
                editRow.Delete()
                'add item to list 
                drNewRow = CubeList1.Tables(0).NewRow()
                drNewRow("NameList") = clCubeSet.NameSet
                drNewRow("Fname") = clCubeSet.ConnectionSource
                drNewRow("CatalogName") = clCubeSet.ConnectionCatalog
                drNewRow("cubename") = clCubeSet.ConnectionCube
                drNewRow("ConnectionType") = clCubeSet.ConnectionsType
                DataGrid1.DataSource = Nothing ' as in CmdTskNew_Click
                CubeList1.Tables(0).Rows.Add(drNewRow)
                DataGrid1.DataSource = CubeList1.NameList
                DataGrid1.Refresh()

                'store info to xml file 
                strmr = New StreamWriter(xmlFilePath)
                Try
                    CubeList1.WriteXml(strmr)
                Catch exml As XmlException
                    MessageBox.Show(exml.Message)
                    Msg.MsgLogBox.LogWrite(exml)
                Catch ex As Exception
                    MessageBox.Show(ex.Message)
                    Msg.MsgLogBox.LogWrite(ex)
                End Try

                strmr.Close()
                strmr = Nothing

            End If
        End With
        ChckEdit()
        objNewConnect = Nothing
    End Sub

    ''' <summary>
    ''' Runs the connection dialog and adds its cube as a new row. The file is rewritten even when
    ''' the dialog is cancelled.
    ''' </summary>
    Private Sub CmdTskNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdTskNew.Click
        Dim obj As New ch_frmConnection
        With obj
            Dim strmr As StreamWriter

            If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                clCubeSet = .clCube

                Dim cnt1 As Integer
                Try
                    Msg.MsgLogBox.LogWrite("tsknew.click")

                    If CubeList1.Tables(0).Rows.Count > 0 Then
                        For cnt1 = 0 To CubeList1.Tables(0).Rows.Count - 1
                            ' Deleted rows are skipped first because reading their values throws,
                            ' as in TskNew_Click.
                            If CubeList1.Tables(0).Rows(cnt1).RowState <> DataRowState.Deleted AndAlso CubeList1.Tables(0).Rows(cnt1).Item(0) = clCubeSet.NameSet Then

                                ' Yes deletes the first entry with that name and stops the search.
                                ' No leaves before anything is added or saved.
                                If MessageBox.Show(ModLang.TXT("Name Exist", Nothing) + vbCrLf + ModLang.TXT("Overwrite?", Nothing), "Select Cube", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then
                                    CubeList1.Tables(0).Rows(cnt1).Delete()
                                    Exit For
                                Else
                                    Exit Sub
                                End If
                            End If
                        Next
                    End If
                Catch ex As Exception
                    Msg.MsgLogBox.MsgBox(ex.Message)
                    Msg.MsgLogBox.LogWrite(ex)
                End Try

                'add item to list 
                Dim drNewRow As DataRow
                drNewRow = CubeList1.Tables(0).NewRow()
                drNewRow("NameList") = clCubeSet.NameSet
                drNewRow("Fname") = clCubeSet.ConnectionSource
                drNewRow("CatalogName") = clCubeSet.ConnectionCatalog
                drNewRow("cubename") = clCubeSet.ConnectionCube
                drNewRow("ConnectionType") = clCubeSet.ConnectionsType
                ' Unbound while the row is added, as in Load: Mono's DataGrid shows no first row added to
                ' an empty bound list, and a click on the grid then fails in setting its current cell.
                DataGrid1.DataSource = Nothing
                CubeList1.Tables(0).Rows.Add(drNewRow)
                DataGrid1.DataSource = CubeList1.NameList
                DataGrid1.Refresh()
            End If

            'store info to xml file 
            strmr = New StreamWriter(xmlFilePath)
            Try
                CubeList1.WriteXml(strmr)
            Catch exml As XmlException
                MessageBox.Show(exml.Message)
                Msg.MsgLogBox.LogWrite(exml)
            Catch ex As Exception
                Msg.MsgLogBox.LogWrite(ex)
                MessageBox.Show(ex.Message)
            End Try

            strmr.Close()
            strmr = Nothing
        End With
        ChckEdit()
        obj = Nothing
    End Sub

    ''' <summary>
    ''' The list is not saved here. Each add, edit and delete has already written the file, so only
    ''' unsaved changes made in other ways are lost.
    ''' </summary>
    Private Sub CmdtskCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdtskCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel

        Me.Hide()
    End Sub

    ''' <summary>
    ''' Saves the whole list, then returns OK to the caller that showed this form.
    ''' </summary>
    Private Sub CmdTskClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdTskClose.Click
        Dim strmr As StreamWriter

        strmr = New StreamWriter(xmlFilePath)
        Try
            CubeList1.WriteXml(strmr)
        Catch exml As XmlException
            MessageBox.Show(exml.Message)
            Msg.MsgLogBox.LogWrite(exml)
        Catch ex As Exception
            Msg.MsgLogBox.LogWrite(ex)
            MessageBox.Show(ex.Message)
        End Try

        strmr.Close()
        strmr = Nothing

        ' Setting DialogResult on a form shown with ShowDialog ends the dialog with that result.
        Me.DialogResult = Windows.Forms.DialogResult.OK

        Me.Hide()

    End Sub

    ''' <summary>
    ''' F12 asks for confirmation, deletes the row and saves the list at once.
    ''' </summary>
    Private Sub DataGrid1_KeyDown1(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DataGrid1.KeyDown
        If CubeList1.Tables(0).Rows.Count = 0 Then
            Exit Sub
        End If
        Dim curRow As Integer = DataGrid1.CurrentRowIndex
        If e.KeyCode = Keys.F12 Then
            If MessageBox.Show(ModLang.TXT("Are you sure?", Nothing), _
            "Delete Row", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = _
            Windows.Forms.DialogResult.Yes Then
                ' The row is taken from the grid's CurrencyManager list, so curRow counts rows in
                ' the order the grid shows them, with deleted rows left out. It is then deleted
                ' through its DataRowView.
                CType(CType(Me.BindingContext(DataGrid1.DataSource, DataGrid1.DataMember), CurrencyManager).List(curRow), DataRowView).Delete()

                'store info to xml file 
                Dim strmr As New StreamWriter(xmlFilePath)
                Try
                    ' The deleted row is left out of the written XML, so it does not come back on
                    ' the next Load.
                    CubeList1.WriteXml(strmr)
                Catch exml As XmlException
                    MessageBox.Show(exml.Message)
                    Msg.MsgLogBox.LogWrite(exml)
                Catch ex As Exception
                    Msg.MsgLogBox.LogWrite(ex)
                    MessageBox.Show(ex.Message)
                End Try
                strmr.Close()
                strmr = Nothing

            End If


        End If

    End Sub

End Class
