' Loads the index data set, prepares the form's grids and combo boxes, and colors grid rows by
' their status code. BindDataToControls drives the setup: it fills the filter and lookup combo
' boxes, builds the filtered account and activity views, and hands each view to its grid in
' BindData2Grids. It then tunes the columns in the iniGrid methods and accepts all changes, so
' setup leaves no pending edits behind. Later, SetStatusColor2 walks the activity and account
' grids and sets a back color and error text on each row through SetRowAttributes, which moves the
' work onto the form's thread when called from another thread. ColorGridInterupted is the shared
' flag that tells callers whether coloring stopped early because it ran out of time.
Imports IXRERIA.LANG.Language
Imports IXRERIA.Logs.Msg
Imports IXRERIA.TIK17.DBTypes
Imports IXRERIA.TIK17.Addin
Imports IXRERIA.TIK17.Utils

Imports Xceed.Grid
Imports Xceed.Grid.Editors

Partial Public Class frmIndexes
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Loads dataSet through the shared Globals.dsIDXs holder. Any exception from the load is
    ''' thrown on to the caller, so the caller decides how a failed load is reported.
    ''' </summary>
    Public Sub FillDataSetIDX(dataSet As dsIndexes)
        Try

            With Globals.dsIDXs
                .loadDataIDX(dataSet)
            End With

        Catch ex As Exception
            Throw ex
        Finally
            Try

            Catch ex2 As Exception
                If MsgBox(String.Concat("Try Fix Constraints (can take many minutes)?", vbNewLine, ex2.ToString()), MsgBoxStyle.OkCancel Or MsgBoxStyle.Critical Or MsgBoxStyle.Question) = DialogResult.OK Then
                    Try

                    Catch ex3 As Exception
                    End Try
                End If
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Entry point for row coloring; it passes the time budget unchanged to SetStatusColor2.
    ''' </summary>
    Private Sub SetStatusColor(Seconds As Long)
        SetStatusColor2(Seconds)

    End Sub
    ''' <summary>
    ''' Colors the activity grid first, then the account grid. Seconds is a time budget per grid;
    ''' zero or a negative value means no limit. For example, with Seconds = 2 the activity loop
    ''' stops once DateDiff reports 3 whole seconds, and the account grid then gets its own fresh 2
    ''' seconds.
    ''' </summary>
    Private Sub SetStatusColor2(Seconds As Long)
        'dieses verfahren ist um vieles stabiler gegen CROSS-THREAD Operationen !
        ' Job/Aufgaben abgeben, werden im Form-Thread dann erledigt
        Dim t1 As Date = Now
        ' Reset on every call, so the flag only reports on the most recent run.
        ColorGridInterupted = False
        Try
            ' Column names are read from the typed table schema rather than written as literals,
            ' so a renamed column still matches the grid's FieldName.
            Dim strStatusColName As String = Globals.dsIDXs.DsIndexes1.tblIDXActivities.StatusColumn.ColumnName
            Dim strCCColName As String = Globals.dsIDXs.DsIndexes1.tblIDXActivities.CCnameColumn.ColumnName
            For Each r As DataRow In GridControlAct.DataRows
                '
                ' Vorabprüfung, rechenintensive Schritt nur zäsurweise ausführen
                '
                If Seconds > 0 Then
                    ' The clock check sits before any work on the row, so the row that hits the
                    ' limit is left uncolored, together with every row after it.
                    If DateDiff(DateInterval.Second, t1, Now) > Seconds Then
                        ColorGridInterupted = True
                        Exit For
                    End If
                End If
                ' Clearing the old error first means a row whose problem is gone does not keep a
                ' stale message from an earlier pass.
                If Not String.IsNullOrEmpty(r.ErrorDescription) Then
                    SetRowAttributes(r, Nothing, Nothing)
                End If
                Dim status As Int16
                Try
                    ' Val turns text that is not numeric into 0. A value that is too large for
                    ' Int16 throws on conversion and also falls back to 0, so such a row is shown
                    ' as having no status.
                    status = Val(r.Cells(strStatusColName).Value)
                Catch ex As Exception
                    status = 0
                End Try
                ' Passing Nothing as the color gives Color.Empty, which clears the row's own back
                ' color. Any code above 10 or below 0 is marked red as invalid.
                Select Case status
                    Case 0
                        SetRowAttributes(r, Nothing, Nothing)
                    Case 1 ' unkorrigierter Datenimport
                        SetRowAttributes(r, Color.LightPink, Nothing)
                    Case 2 ' Auto Sum-Befüllung
                        SetRowAttributes(r, Color.MistyRose, Nothing)
                    Case 3 ' Korrekter Datenimport
                        SetRowAttributes(r, Color.PowderBlue, Nothing)
                    Case 4 ' bei IDX geändert
                        SetRowAttributes(r, Color.SkyBlue, Nothing)
                    Case 5 ' IDX Zuweisung unkorrigiert importiert
                        SetRowAttributes(r, Color.Thistle, Nothing)
                    Case 6 ' IDX neue Zuweisung 
                        SetRowAttributes(r, Color.Plum, Nothing)
                    Case 7 ' IDX neue Zuweisung 
                        SetRowAttributes(r, Color.SeaShell, Nothing)
                    Case 8 ' IDX neue Zuweisung 
                        SetRowAttributes(r, Color.AntiqueWhite, Nothing)
                    Case 9 ' IDX neue Zuweisung 
                        SetRowAttributes(r, Color.NavajoWhite, Nothing)
                    Case 10 'Benutzerdefinert
                        SetRowAttributes(r, Color.Honeydew, Nothing)
                    Case Else
                        SetRowAttributes(r, Color.Red, TXT("Status unvalid"))
                End Select
                ' This check runs after the status colors, so an empty CC name overrides the
                ' status color with red and the Unassigned message.
                Try
                    If r.Cells(strCCColName).Value = "" Then
                        SetRowAttributes(r, Color.Red, TXT("Unassigned"))
                    Else
                        ' Only the CC cell's own color is cleared here; the row color chosen by
                        ' the status step stays in place.
                        r.Cells(strCCColName).BackColor = Nothing
                        If r.ErrorDescription.Length > 0 AndAlso r.ErrorDescription = TXT("Unassigned") Then
                            SetRowAttributes(r, Nothing, Nothing)
                        End If
                    End If
                Catch ex As Exception
                    ' A failure at this point is only written to debug output, and the row keeps
                    ' whatever the status step gave it.
                    Debug.WriteLine(ex.ToString)
                End Try
            Next
        Catch ex As Exception
            ' An error outside the per-row guards ends the activity pass, but the account pass
            ' below still runs.
            MsgBox(ex, False)
        End Try
        ' Restarting the clock gives the account grid its own full time budget.
        t1 = Now
        Try
            ' Same pass as above, applied to account rows.
            Dim strStatusColName As String = Globals.dsIDXs.DsIndexes1.tblIDXAccounts.StatusColumn.ColumnName
            Dim strSumCode3 As String = Globals.dsIDXs.DsIndexes1.tblIDXAccounts.SumCode3Column.ColumnName
            For Each r As DataRow In Me.GridControlAcc.DataRows
                If Seconds > 0 Then
                    If DateDiff(DateInterval.Second, t1, Now) > Seconds Then
                        ColorGridInterupted = True
                        Exit For
                    End If
                End If
                If Not String.IsNullOrEmpty(r.ErrorDescription) Then
                    SetRowAttributes(r, Nothing, Nothing)
                End If
                Dim status As Int16
                Try
                    status = Val(r.Cells(strStatusColName).Value)
                Catch ex As Exception
                    status = 0
                End Try
                Select Case status
                    Case 0
                        SetRowAttributes(r, Nothing, Nothing)
                    Case 1 ' unkorrigierter Datenimport
                        SetRowAttributes(r, Color.LightPink, Nothing)
                    Case 2 ' Auto Sum-Befüllung
                        SetRowAttributes(r, Color.MistyRose, Nothing)
                    Case 3 ' Korrekter Datenimport
                        SetRowAttributes(r, Color.PowderBlue, Nothing)
                    Case 4 ' bei IDX geändert
                        SetRowAttributes(r, Color.SkyBlue, Nothing)
                    Case 5 ' IDX Zuweisung unkorrigiert importiert
                        SetRowAttributes(r, Color.Thistle, Nothing)
                    Case 6 ' IDX neue Zuweisung 
                        SetRowAttributes(r, Color.Plum, Nothing)
                    Case 7 ' IDX neue Zuweisung 
                        SetRowAttributes(r, Color.SeaShell, Nothing)
                    Case 8 ' IDX neue Zuweisung 
                        SetRowAttributes(r, Color.AntiqueWhite, Nothing)
                    Case 9 ' IDX neue Zuweisung 
                        SetRowAttributes(r, Color.NavajoWhite, Nothing)
                    Case 10 'Benutzerdefinert
                        SetRowAttributes(r, Color.Honeydew, Nothing)
                    Case Else
                        SetRowAttributes(r, Color.Red, TXT("Status unvalid"))
                End Select
                Try
                    ' For accounts, the unassigned marker is the SumCode3 value "000" rather than
                    ' an empty value.
                    If r.Cells(strSumCode3).Value = "000" Then
                        SetRowAttributes(r, Color.Red, TXT("Unassigned"))
                    Else
                        r.Cells(strSumCode3).BackColor = Nothing
                        If r.ErrorDescription.Length > 0 AndAlso r.ErrorDescription = TXT("Unassigned") Then
                            SetRowAttributes(r, Nothing, TXT(""))
                        End If
                    End If
                Catch ex As Exception
                    Debug.WriteLine(ex.ToString)
                End Try
            Next
        Catch ex As Exception
            MsgBox(ex, False)
        End Try
    End Sub

    ''' <summary>
    ''' Sets a grid row's back color and error text. When it is called from a thread other than the
    ''' form's, it re-invokes itself on the form thread through Invoke, which blocks until that call
    ''' finishes. The delegate type must keep this method's three-parameter signature. Failures are
    ''' only written to debug output.
    ''' </summary>
    Private Sub SetRowAttributes(r As DataRow, BackColor As Color, ErrorDescription As String)
        Try
            If Me.InvokeRequired Then
                Dim d As New SetRowAttributesCallBack(AddressOf SetRowAttributes)
                Me.Invoke(d, New Object() {r, BackColor, ErrorDescription})
            Else
                With r
                    .BackColor = BackColor
                    .ErrorDescription = ErrorDescription
                End With
            End If
        Catch ex As Exception
            Debug.WriteLine(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Resets every activity row in the underlying table, not only the rows in the filtered view.
    ''' Positive and null statuses become 0, while zero and negative values are left alone; for
    ''' example, 5 becomes 0 and -1 stays -1.
    ''' </summary>
    Private Sub ClearStatusAct()
        Try
            For Each d As dsIndexes.tblIDXActivitiesRow In Globals.dsIDXs.DsIndexes1.tblIDXActivities.Rows
                If Not d.IsStatusNull Then
                    If d.Status > 0 Then d.Status = 0
                Else
                    d.Status = 0
                End If
            Next
        Catch ex As Exception
            MsgBox(ex, False)
        End Try
    End Sub
    ''' <summary>
    ''' Works the same way as ClearStatusAct, but on the account table.
    ''' </summary>
    Private Sub ClearStatusAcc()
        Try
            For Each d As dsIndexes.tblIDXAccountsRow In Globals.dsIDXs.DsIndexes1.tblIDXAccounts.Rows
                If Not d.IsStatusNull Then
                    If d.Status > 0 Then d.Status = 0
                Else
                    d.Status = 0
                End If
            Next
        Catch ex As Exception
            MsgBox(ex, False)
        End Try
    End Sub

    Private Sub BindDataToControls()
        Try
            ' The filter items are the Status enum names in this fixed order. Selecting index 0
            ' puts the filter on Status.All.
            With ComboBoxEditCell1
                .Enabled = True
                .DataBindings.Clear()
                .Items.Clear()
                .Items.Add(Status.All.ToString)
                .Items.Add(Status.Old.ToString)
                .Items.Add(Status.NewUnassignedDataImport.ToString)
                .Items.Add(Status.AssignedAutomaticlyData.ToString)
                .Items.Add(Status.NewAssignedIdxImport.ToString)
                .Items.Add(Status.ChangedAssignedIdxImport.ToString)
                .Items.Add(Status.NewUnAssignedIdxImport.ToString)
                .Items.Add(Status.ChangedUnAssignedIdxImport.ToString)
                .Items.Add(Status.UserSpecial.ToString)
                .Refresh()
                .SelectedIndex = 0
            End With
            With ComboBoxAccX
                .DisplayMember = Globals.dsIDXs.DsIndexes1.tblIDXAccX.AccXNameColumn.ColumnName
                .ValueMember = Globals.dsIDXs.DsIndexes1.tblIDXAccX.ID_AccXColumn.ColumnName
                .DataSource = Globals.dsIDXs.DsIndexes1.tblIDXAccX
            End With
            With ComboBoxActX
                .DisplayMember = Globals.dsIDXs.DsIndexes1.tblIDXActX.ActXNameColumn.ColumnName
                .ValueMember = Globals.dsIDXs.DsIndexes1.tblIDXActX.ID_ActXColumn.ColumnName
                .DataSource = Globals.dsIDXs.DsIndexes1.tblIDXActX
            End With
            ' ComboBoxObs uses the same DataSource as ComboBoxActX and displays ObsName through
            ' the tblIDXActXtblIDXOBSName relation. Because both share one binding position, the
            ' observation list follows the activity category selected in ComboBoxActX.
            With ComboBoxObs
                .DisplayMember = "tblIDXActXtblIDXOBSName.ObsName"
                .DataSource = Globals.dsIDXs.DsIndexes1.tblIDXActX
            End With
            BindChildRows(ComboBoxActX, ComboBoxObs, "tblIDXActXtblIDXOBSName", "ObsName")
            Try
                dvAccounts = New DataView(Globals.dsIDXs.DsIndexes1.tblIDXAccounts)
                ' selAccX is placed into the filter as a bare number, so it must hold a numeric
                ' value, or the RowFilter assignment throws.
                dvAccounts.RowFilter = Globals.dsIDXs.DsIndexes1.tblIDXAccounts.ID_AccXColumn.ColumnName & " = " & selAccX

                dvActivities = New DataView(Globals.dsIDXs.DsIndexes1.tblIDXActivities)
                ' Single quotes in selObs are doubled so the filter stays a valid string literal.
                ' For example, O'Neil becomes 'O''Neil'.
                dvActivities.RowFilter = Globals.dsIDXs.DsIndexes1.tblIDXActivities.ID_ActXColumn.ColumnName & " = " & selActX & " AND " & Globals.dsIDXs.DsIndexes1.tblIDXActivities.ObsNameColumn.ColumnName & " = '" & selObs.Replace("'", "''") & "'"
            Catch ex As Exception
                MsgBox(ex, False)
            End Try

            IniDataviews()

            ' Binding has to come before the iniGrid calls, because setting DataSource is what
            ' creates the columns those calls configure.
            BindData2Grids()
            Me.iniGridAccXs()

            Me.iniGridSG1s()
            Me.iniGridSG2s()
            Me.iniGridSG3s()
            Me.iniGridAccounts()

            Me.iniGridActXs()
            Me.iniGridObsNames()
            Me.iniGridOBS()
            Me.iniGridActivities()
            Me.iniGridFirma()
            ' Accepting changes marks every row in the whole data set as unchanged, including any
            ' edits that were pending before setup.
            Globals.dsIDXs.DsIndexes1.AcceptChanges()

            ' Done last, once the grids are bound, so that whatever happens when the filter
            ' selection changes sees fully prepared grids.
            ComboBoxToolFilterState.SelectedItem = ComboBoxToolFilterState.Items(0)

        Catch ex As Exception
            MsgBox(ex, False)
        End Try
    End Sub

    ''' <summary>
    ''' Binds each grid to its data view. Each assignment sits between BeginInit and EndInit, so the
    ''' grid builds its columns in one step. All grids share a single Try, so a failure on one grid
    ''' leaves every grid after it unbound.
    ''' </summary>
    Private Sub BindData2Grids()
        Try
            With GridControlAccXs
                .BeginInit()
                .DataSource = dvAccXs
                ' The ID column exists only after DataSource is set, so it is made read-only here,
                ' inside the same init block.
                CType(.Columns("ID_AccX"), Column).ReadOnly = True
                .EndInit()
            End With
            With GridControlSG1s
                .BeginInit()
                .DataSource = dvSG1s
                .EndInit()
            End With
            With GridControlSG2s
                .BeginInit()
                .DataSource = dvSG2s
                .EndInit()
            End With
            With GridControlSG3s
                .BeginInit()
                .DataSource = dvSG3s
                .EndInit()
            End With

            With GridControlAcc
                .BeginInit()
                .DataSource = dvAccounts
                .EndInit()
            End With
            With GridControlActX
                .BeginInit()
                .DataSource = dvActXs
                CType(.Columns("ID_ActX"), Column).ReadOnly = True
                .EndInit()
            End With
            With GridControlObsNames
                .BeginInit()
                .DataSource = dvObsNames
                .EndInit()
            End With

            With GridControlObs
                .BeginInit()
                .DataSource = dvObs
                .EndInit()
            End With

            With GridControlAct
                .BeginInit()
                .DataSource = dvActivities
                .EndInit()
            End With
            With GridControlFirma
                .BeginInit()
                .DataSource = dvFirmas
                .EndInit()
            End With
        Catch ex As Exception
            MsgBox(ex, False)
        End Try

    End Sub
    ''' <summary>
    ''' Orders the AccX columns with the ID first and the name second, then translates every column
    ''' title. Each call adds cell_ValueChanging to the template cells, so calling this more than
    ''' once registers the handler again and it fires repeatedly.
    ''' </summary>
    Private Sub iniGridAccXs()
        With Me.GridControlAccXs
            .BeginInit()
            For Each c1 As Column In .Columns
                Select Case c1.FieldName
                    Case Globals.dsIDXs.DsIndexes1.tblIDXAccX.ID_AccXColumn.ColumnName
                        c1.VisibleIndex = 0
                    Case Globals.dsIDXs.DsIndexes1.tblIDXAccX.AccXNameColumn.ColumnName
                        c1.VisibleIndex = 1
                End Select
            Next
            For Each c1 As Column In .Columns
                ' The existing title is the text that gets translated, so running this twice would
                ' pass an already translated title to TXT.
                c1.Title = IXRERIA.LANG.Language.ModLang.TXT(c1.Title)
            Next
            .EndInit()
            ' Handlers are added after EndInit, on the template cells from which the grid builds
            ' its data rows.
            For Each c As Cell In .DataRowTemplate.Cells
                AddHandler c.ValueChanging, AddressOf cell_ValueChanging
            Next
        End With
    End Sub
    ''' <summary>
    ''' Works like iniGridAccXs, for the company grid: the Firma column comes first, then FirmaName.
    ''' </summary>
    Private Sub iniGridFirma()
        With Me.GridControlFirma
            .BeginInit()
            For Each c1 As Column In .Columns
                Select Case c1.FieldName
                    Case Globals.dsIDXs.DsIndexes1.tblIDXFirma.FirmaColumn.ColumnName
                        c1.VisibleIndex = 0
                    Case Globals.dsIDXs.DsIndexes1.tblIDXFirma.FirmaNameColumn.ColumnName
                        c1.VisibleIndex = 1
                End Select
            Next
            For Each c1 As Column In .Columns
                c1.Title = IXRERIA.LANG.Language.ModLang.TXT(c1.Title)
            Next
            .EndInit()
            For Each c As Cell In .DataRowTemplate.Cells
                AddHandler c.ValueChanging, AddressOf cell_ValueChanging
            Next
        End With
    End Sub

    ''' <summary>
    ''' Hides the account category key and makes SumCode1 read-only. It then gives the two multiply
    ''' columns a picker limited to -1 and 1.
    ''' </summary>
    Private Sub iniGridSG1s()
        With GridControlSG1s
            .BeginInit()
            For Each c1 As Column In .Columns
                Select Case c1.FieldName
                    Case Globals.dsIDXs.DsIndexes1.tblIDXSumGroup1.ID_AccXColumn.ColumnName
                        CType(c1, GridElement).Visible = False
                    Case Globals.dsIDXs.DsIndexes1.tblIDXSumGroup1.SumCode1Column.ColumnName
                        CType(c1, GridElement).ReadOnly = True
                End Select
            Next
            For Each c1 As Column In .Columns
                c1.Title = IXRERIA.LANG.Language.ModLang.TXT(c1.Title)
            Next
            Try
                ' Create a new GridComboBox for the sum format column
                Dim cbo As New Editors.GridComboBox()
                ' Add some items to the list
                cbo.Items.Add(-1)
                cbo.Items.Add(1)
                ' One GridComboBox instance serves as the editor for both multiply columns.
                GridControlSG1s.Columns(Globals.dsIDXs.DsIndexes1.tblIDXSumGroup1.MultiplyColumn.ColumnName).CellEditor = cbo
                GridControlSG1s.Columns(Globals.dsIDXs.DsIndexes1.tblIDXSumGroup1.MultiplySumColumn.ColumnName).CellEditor = cbo
                ' These titles are set after the translation loop, so they replace the translated
                ' column titles with translated fixed captions and are not translated a second
                ' time.
                GridControlSG1s.Columns(Globals.dsIDXs.DsIndexes1.tblIDXSumGroup1.MultiplyColumn.ColumnName).Title = IXRERIA.LANG.Language.ModLang.TXT("Sum Format")
                GridControlSG1s.Columns(Globals.dsIDXs.DsIndexes1.tblIDXSumGroup1.MultiplySumColumn.ColumnName).Title = IXRERIA.LANG.Language.ModLang.TXT("Acc. Sum Format")
            Catch ex As Exception
                MsgBox(ex, False)
            End Try
            .EndInit()
            For Each c As Cell In .DataRowTemplate.Cells
                AddHandler c.ValueChanging, AddressOf cell_ValueChanging
            Next
        End With
    End Sub
    ''' <summary>
    ''' Works like iniGridSG1s, for the second sum group. Only the Multiply column gets the -1/1
    ''' picker, and it keeps its own translated title.
    ''' </summary>
    Private Sub iniGridSG2s()
        With GridControlSG2s
            .BeginInit()
            For Each c1 As Column In .Columns
                Select Case c1.FieldName
                    Case Globals.dsIDXs.DsIndexes1.tblIDXSumGroup2.ID_AccXColumn.ColumnName
                        CType(c1, GridElement).Visible = False
                    Case Globals.dsIDXs.DsIndexes1.tblIDXSumGroup2.SumCode2Column.ColumnName
                        CType(c1, GridElement).ReadOnly = True
                End Select
            Next
            For Each c1 As Column In .Columns
                c1.Title = IXRERIA.LANG.Language.ModLang.TXT(c1.Title)
            Next
            Try
                ' Create a new GridComboBox for the sum format column
                Dim cbo As New Editors.GridComboBox()
                ' Add some items to the list
                cbo.Items.Add(-1)
                cbo.Items.Add(1)
                GridControlSG2s.Columns(Globals.dsIDXs.DsIndexes1.tblIDXSumGroup2.MultiplyColumn.ColumnName).CellEditor = cbo

            Catch ex As Exception
                MsgBox(ex, False)
            End Try
            .EndInit()
            For Each c As Cell In .DataRowTemplate.Cells
                AddHandler c.ValueChanging, AddressOf cell_ValueChanging
            Next
        End With
    End Sub

End Class
