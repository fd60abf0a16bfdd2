' Edits a list of import/export settings rows that are kept in a local XML file in the work folder
' and shown in an Xceed grid bound to the tblImExportIDX table. On load the file is read, or the
' table is cleared if the file is absent. Lookup tables of AccX, ActX and observation names are
' then fetched from Indexes and attached to the grid as combo boxes; if any lookup is empty, the
' editing buttons are disabled instead. Edits, adds, deletes and folder changes set the shared
' rowChanged flag, and SaveSettings writes the XML only when it is set, from Save, Return or
' closing. Choosing an ActX refilters the observation-name lookup to that activity.
Imports IXRERIA.LANG
Imports IXRERIA.MelvoTix.Data
Imports System.IO
Imports IXRERIA.Logs.Msg
Imports Xceed.Grid.Editors
Imports Xceed.Grid

Imports System.ComponentModel

Public Class frmEditImpExportIDXxml
    Inherits IXRERIA.UI.Forms.frmGradient

    ''' <summary>
    ''' Lookup dataset from Indexes; several handlers overwrite the RowFilter on its tblIDXObsName
    ''' DefaultView, so the names on offer follow the last ActX value they saw.
    ''' </summary>
    Dim DsInd As dsIndexes
    ''' <summary>
    ''' Dirty flag that SaveSettings checks first; it is cleared only after a successful write.
    ''' </summary>
    Dim rowChanged As Boolean = False
    ''' <summary>
    ''' True from construction until Load finishes; the change handlers check it so that events
    ''' raised while binding do not mark the data dirty.
    ''' </summary>
    Dim isInitializing As Boolean = False

    ''' <summary>
    ''' Joined to WorkPath for both reading and writing, so load and save always use the same file.
    ''' </summary>
    Const LocalSetsFile As String = "IXRERIA.IDX.Sets.xml"

    Sub New()
        MyBase.New()
        isInitializing = True
        Xceed.Grid.Licenser.LicenseKey = "YOUR-XCEED-GRID-LICENSE-KEY"
        InitializeComponent()
    End Sub


    Private Sub frmEditImpExportIDXxml_Load(sender As Object, e As EventArgs) Handles Me.Load

        isInitializing = True
        Try

            Dim fn As String = Melvotix.Registration.WorkPath & "\" & LocalSetsFile

            Try
                ' Normally created by the designer; created here only if it is still Nothing.
                If DsLocalSettings1 Is Nothing Then DsLocalSettings1 = New dsLocalSettings
                If File.Exists(fn) Then
                    DsLocalSettings1.ReadXml(fn)
                Else
                    ' Clearing starts the grid empty; a missing file is only logged, not shown to
                    ' the user.
                    DsLocalSettings1.Clear()
                    MsgLogBox.LogWrite(fn & " " & Language.ModLang.TXT("Not Found"))
                End If
            Catch ex As Exception
                MsgLogBox.MsgBox(ex, False)
            End Try

        Catch ex As Exception


            MsgLogBox.MsgBox(ex, False)
        End Try

        Try
            With GridControl1
                ' BeginInit is paired with EndInit on every path out of this block, including both
                ' early exits below.
                .BeginInit()
                .DataMember = "tblImExportIDX"
                .DataSource = DsLocalSettings1

                .Columns("DataBase").Title = Language.ModLang.TXT("DataBase")
                .Columns("AccX").Title = Language.ModLang.TXT("AccX")
                .Columns("ActX").Title = Language.ModLang.TXT("ActX")
                .Columns("ObsName").Title = Language.ModLang.TXT("ObsName")

                .Columns("FilePath").Title = Language.ModLang.TXT("file")
                .Columns("ExportSSGs").Title = Language.ModLang.TXT("ExportSSGs")
                .Columns("ExportAccs").Title = Language.ModLang.TXT("ExportAccs")
                .Columns("ExportActs").Title = Language.ModLang.TXT("ExportActs")
                .Columns("ExportObs").Title = Language.ModLang.TXT("ExportObs")

                ' Moves FilePath to the second visible column position.
                .Columns("FilePath").VisibleIndex = 1

                'DataSets binding
                Dim objIDX As New Indexes
                DsInd = objIDX.FillDataSetIDXImp_Exp_Settings()

                Try
                    Dim Msg As String = ""
                    ' Each empty lookup adds a line to Msg; a non-empty Msg disables editing and
                    ' leaves before the combos are attached.
                    If DsInd.tblIDXAccX.Rows.Count = 0 Then
                        Msg &= Language.ModLang.TXT("No AccX found in Indexes")
                        Msg &= vbCrLf
                    End If
                    If DsInd.tblIDXActX.Rows.Count = 0 Then
                        Msg &= Language.ModLang.TXT("No ActX found in Indexes")
                        Msg &= vbCrLf
                    End If
                    If DsInd.tblIDXObsName.Rows.Count = 0 Then
                        Msg &= Language.ModLang.TXT("No Obs Names found in Indexes")
                        Msg &= vbCrLf
                    End If

                    If Not String.IsNullOrEmpty(Msg) Then
                        Msg &= vbCrLf
                        Msg &= Language.ModLang.TXT("First Add missing data to Indexes")
                        Msg &= vbCrLf
                        Msg &= vbCrLf
                        Msg &= Language.ModLang.TXT("Action(s) disabled")

                        BtnNew.Enabled = False
                        BtnChangefolder.Enabled = False
                        ButtonDelete.Enabled = False
                        ButtonSave.Enabled = False
                        BtnChangefolder.Enabled = False
                        ButtonChooseFile.Enabled = False
                        ' Escape now triggers Return; SaveSettings then does nothing because
                        ' rowChanged is still False.
                        CancelButton = ButtonReturn
                        ButtonReturn.Focus()

                        MsgLogBox.MsgBox(Msg, MsgBoxStyle.Exclamation)
                        .EndInit()
                        Exit Sub
                    End If
                Catch ex As Exception

                    MsgLogBox.MsgBox(ex, False)
                    .EndInit()
                    Exit Sub
                End Try


                Dim comboAccX As New GridComboBox

                With comboAccX
                    .DataSource = DsInd.tblIDXAccX
                    .ValueMember = DsInd.tblIDXAccX.ID_AccXColumn.ColumnName
                    .DisplayMember = DsInd.tblIDXAccX.AccXNameColumn.ColumnName
                End With

                .Columns("AccX").CellEditor = comboAccX
                .Columns("AccX").CellViewer = comboAccX

                Dim comboActX As New GridComboBox

                With comboActX
                    .DataSource = DsInd.tblIDXActX
                    .ValueMember = DsInd.tblIDXActX.ID_ActXColumn.ColumnName
                    .DisplayMember = DsInd.tblIDXActX.ActXNameColumn.ColumnName
                End With

                ' Only the ActX combo gets a selection handler, because its value decides which
                ' observation names are valid.
                AddHandler comboActX.SelectedIndexChanged, AddressOf Editor_ValueChanging

                .Columns("ActX").CellEditor = comboActX
                .Columns("ActX").CellViewer = comboActX

                Dim comboObsName As New GridComboBox

                With comboObsName
                    .DataSource = DsInd.tblIDXObsName
                    ' ValueMember and DisplayMember are both the name, so the ObsName cell stores
                    ' the name itself rather than an ID, unlike AccX and ActX.
                    .ValueMember = DsInd.tblIDXObsName.ObsNameColumn.ColumnName
                    .DisplayMember = DsInd.tblIDXObsName.ObsNameColumn.ColumnName
                End With

                .Columns("ObsName").CellEditor = comboObsName
                .Columns("ObsName").CellViewer = comboObsName


                ' Hooks the template's cells so that cells of data rows built from it raise
                ' cell_ValueChanging.
                addEvent()


                .EndInit()

                ' Marks the rows just read as unchanged.
                DsLocalSettings1.AcceptChanges()

            End With

        Catch ex As Exception

            MsgLogBox.MsgBox(ex, False)
        Finally
            ' Runs even after the Exit Sub paths above, so the handlers start counting edits once
            ' Load is over.
            isInitializing = False
        End Try
    End Sub

    Private Sub ButtonDelete_Click(sender As Object, e As EventArgs) Handles ButtonDelete.Click

        Try

            With GridControl1
                Dim start As Integer
                .BeginInit()
                'From size -1 to 0
                For start = .DataRows.Count - 1 To 0 Step -1
                    If .DataRows(start).IsSelected Then
                        .DataRows(start).Remove()
                    End If
                Next
            End With
        Catch ex As Exception


            MsgLogBox.MsgBox(ex, False)
        Finally
            GridControl1.EndInit()
            ' Set in Finally, so the data counts as changed even when nothing was selected or
            ' removal failed.
            rowChanged = True
        End Try
    End Sub

    Private Sub ButtonSave_Click(sender As Object, e As EventArgs) Handles ButtonSave.Click
        SaveSettings()
    End Sub

    ''' <summary>
    ''' Shared by Save, Return and form closing; with no pending change it returns at once.
    ''' </summary>
    Sub SaveSettings()

        If rowChanged = False Then Exit Sub

        Dim fn As String = Melvotix.Registration.WorkPath & "\" & LocalSetsFile

        Try
            ' With no rows left the file is deleted rather than written empty, so the next load
            ' logs Not Found; rowChanged stays True on this path.
            If GridControl1.DataRows.Count = 0 Then
                File.Delete(fn)
                Exit Sub
            End If
        Catch ex As System.Exception
            MsgLogBox.MsgBox(ex, False)
        End Try

        Try

            ' rowChanged is cleared only after WriteXml succeeds, so a failed write is tried again
            ' on the next call.
            DsLocalSettings1.WriteXml(fn)
            DsLocalSettings1.AcceptChanges()

            rowChanged = False
            MsgLogBox.MsgBox(Language.ModLang.TXT("Changes Saved"))
        Catch ex As Exception

            MsgLogBox.MsgBox(ex, False)
        End Try
    End Sub

    Private Sub ButtonReturn_Click(sender As Object, e As EventArgs) Handles ButtonReturn.Click
        SaveSettings()
    End Sub

    Private Sub frmEditImpExportIDXxml_Closing(ByVal sender As Object, ByVal e As _
        CancelEventArgs) Handles Me.Closing

        SaveSettings()

    End Sub

    ''' <summary>
    ''' Any exception while adding handlers is ignored.
    ''' </summary>
    Sub addEvent()
        Try
            For Each cel As Cell In GridControl1.DataRowTemplate.Cells
                AddHandler cel.ValueChanging, AddressOf cell_ValueChanging
            Next
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Handles every template cell; only the ActX field refilters the observation names, for
    ''' example NewValue 3 gives the filter "ID_ActX = 3". Other fields only mark the data dirty.
    ''' </summary>
    Private Sub cell_ValueChanging(ByVal sender As Object, ByVal e As _
        Xceed.Grid.ValueChangingEventArgs)


        Try
            Dim name As String = DirectCast(sender, DataCell).FieldName


            Select Case name
                Case "ActX"

                    Me.DsInd.tblIDXObsName.DefaultView.RowFilter = "ID_ActX = " & e.NewValue

            End Select
        Catch ex As Exception
            MsgLogBox.MsgBox(ex, False)
        Finally
            If isInitializing = False Then rowChanged = True
        End Try
    End Sub

    ''' <summary>
    ''' SelectedIndexChanged of the ActX combo; the ValueMember "ID_ActX" identifies that combo, and
    ''' its SelectedValue drives the same filter as cell edits.
    ''' </summary>
    Private Sub Editor_ValueChanging(ByVal sender As Object, ByVal e As _
    EventArgs)


        Try
            Select Case DirectCast(sender, GridComboBox).ValueMember
                Case "ID_ActX"
                    Me.DsInd.tblIDXObsName.DefaultView.RowFilter = "ID_ActX = " & DirectCast(sender, GridComboBox).SelectedValue
            End Select
        Catch ex As Exception
            MsgLogBox.MsgBox(ex, False)
        Finally
            If isInitializing = False Then rowChanged = True
        End Try

    End Sub

    Private Sub BtnNew_Click(sender As Object, e As EventArgs) Handles BtnNew.Click

        Try


            ' Nine values passed to Rows.Add by position, so their order must match the columns of
            ' tblImExportIDX.
            Dim row(8) As String

            With OpenFileDialog1
                .RestoreDirectory = False
                .InitialDirectory = Melvotix.Registration.WorkPath
                .Filter = "Excel|*.xlsx;*.xls;*.xls?"
                .FilterIndex = 1
                ' Allowing a file that does not exist yet lets a row name an export target that
                ' will be created later.
                .CheckFileExists = False


                If .ShowDialog = Windows.Forms.DialogResult.OK Then

                    row(0) = Melvotix.Registration.SQLDBName
                    row(4) = .FileName

                    ' Defaults the new row to the first column of the first AccX row and of the
                    ' first ActX row.
                    row(1) = DsInd.tblIDXAccX.DefaultView.Item(0).Item(0)
                    row(2) = DsInd.tblIDXActX.DefaultView.Item(0).Item(0)
                    ' DefaultView is filtered to the chosen ActX, so this is the first name of
                    ' that activity.
                    DsInd.tblIDXObsName.DefaultView.RowFilter = "ID_ActX = " & row(2)
                    row(3) = DsInd.tblIDXObsName.DefaultView.Item(0).Item(1)
                    ' The four export flags start on; the strings are converted to the column
                    ' types when the row is added.
                    row(5) = True
                    row(6) = True
                    row(7) = True
                    row(8) = True

                    DsLocalSettings1.tblImExportIDX.Rows.Add(row)

                    rowChanged = True
                Else
                    Exit Sub
                End If
            End With
        Catch ex As Exception
            MsgLogBox.MsgBox(ex, False)
        End Try


    End Sub

    Private Sub ButtonChooseFile_Click(sender As Object, e As EventArgs) Handles ButtonChooseFile.Click

        Try


            Dim row As dataRow

            With OpenFileDialog1

                .RestoreDirectory = False
                .InitialDirectory = Melvotix.Registration.WorkPath
                .Filter = "Excel|*.xlsx;*.xls;*.xls?"
                .FilterIndex = 1
                .CheckFileExists = False

                row = GridControl1.CurrentRow

                ' With no current row, nothing is done and no dialog is shown.
                If Not row Is Nothing Then
                    If .ShowDialog = Windows.Forms.DialogResult.OK Then

                        row.Cells("FilePath").Value = .FileName

                    Else
                        Exit Sub
                    End If
                End If
            End With
        Catch ex As Exception
            MsgLogBox.MsgBox(ex, False)
        End Try


    End Sub

    ''' <summary>
    ''' Keeps each row's file name but moves it into the chosen folder, so a path like old\data.xlsx
    ''' becomes chosen\data.xlsx.
    ''' </summary>
    Private Sub BtnChangefolder_Click(sender As Object, e As EventArgs) Handles BtnChangefolder.Click

        Try

            Dim Folder As String

            With FolderBrowserDialog1
                .SelectedPath = Melvotix.Registration.WorkPath
                .ShowNewFolderButton = True
                ' Cancelling the dialog leaves every row untouched.
                If .ShowDialog() <> Windows.Forms.DialogResult.OK Then Exit Sub

                Folder = .SelectedPath

                Dim Msg As String = ""
                For Each row As dataRow In GridControl1.DataRows
                    Dim F As New FileInfo(CStr(row.Cells("FilePath").Value))
                    Dim NewFile As String = Folder & "\" & F.Name
                    ' Rows are updated even when the new file is missing; the missing paths are
                    ' only collected and reported together afterwards.
                    If File.Exists(NewFile) = False Then
                        Msg &= NewFile & vbCrLf
                    End If

                    row.Cells("FilePath").Value = NewFile
                Next

                If Not String.IsNullOrEmpty(Msg) Then
                    Msg = Language.ModLang.TXT("File(s):") & vbCrLf & Msg & vbCrLf & Language.ModLang.TXT("Not found")
                    MsgLogBox.MsgBox(Msg, MsgBoxStyle.Exclamation)
                End If
            End With
        Catch ex As Exception
            MsgLogBox.MsgBox(ex, False)
        End Try


    End Sub

    ''' <summary>
    ''' Refilters the observation names to the ActX of the row just entered, so the ObsName combo
    ''' matches that row; errors here, such as no current row, are ignored.
    ''' </summary>
    Private Sub GridControl1_CurrentRowChanged(ByVal sender As Object, ByVal e As _
    EventArgs) Handles GridControl1.CurrentRowChanged


        Try
            Dim row As DataRow = DirectCast(DirectCast(sender, GridControl).CurrentRow, DataRow)

            Me.DsInd.tblIDXObsName.DefaultView.RowFilter = "ID_ActX = " & row.Cells("ActX").Value
            ' Moving between rows outside initialization also counts as a change, so SaveSettings
            ' will write the file.
            If isInitializing = False Then rowChanged = True


        Catch ex As Exception

        End Try


    End Sub

End Class
