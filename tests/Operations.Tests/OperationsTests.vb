Imports TaskType = IXRERIA.Operations.RunOperationThread.TaskTypeID

''' <summary>
''' 011's jobs against the SQL Server stand-in: tasks saved through comOperations and frmOperations, the
''' scheduler's pending runs, and single tasks run by RunOperationThread.
''' </summary>
Public Class OperationsTests
    Inherits StandInTest

    ''' <summary>
    ''' Builds a schedule row with RunID -1, the key an unsaved task has here, and adds it to the
    ''' dataset only. RepeatTimes -1 and 0 behave differently: the schedule test below expects -1 to
    ''' yield 400 pending runs and 0 to yield none.
    ''' </summary>
    Private Shared Sub AddMain(ByVal ops As comOperations, ByVal name As String, ByVal start As Date, ByVal type As String, ByVal units As Short, ByVal times As Short)
        Dim m = ops.DsOperationSchedules1.tblOperationsMain.NewtblOperationsMainRow
        m.RunID = -1 : m.GlobalName = name : m.StartDateTime = start : m.RepeatType = type : m.RepeatTypeUnits = units : m.RepeatTimes = times
        ops.DsOperationSchedules1.tblOperationsMain.AddtblOperationsMainRow(m)
    End Sub

    ''' <summary>
    ''' The detail row is created but not added to any table. Callers either add it themselves
    ''' (AddSet, AddtblOperationDetailsRow) or pass it straight to RunTask. Details 2 and 3 are set
    ''' to empty text so that no text column of the row stays null.
    ''' </summary>
    Private Shared Function Detail(ByVal ops As comOperations, ByVal name As String, ByVal order As Short, ByVal type As TaskType, ByVal operation As String, Optional ByVal detail1 As String = "") As dsOperationSchedules.tblOperationDetailsRow
        Dim d = ops.DsOperationSchedules1.tblOperationDetails.NewtblOperationDetailsRow
        d.RunID = -1 : d.GlobalName = name : d.OperationOrder = order : d.OperationType = CByte(type) : d.OperationName = operation
        d.OperationDetail1 = detail1 : d.OperationDetail2 = "" : d.OperationDetail3 = ""
        Return d
    End Function

    ''' <summary>Runs one task as RunTasks does and returns the Info lines it raised.</summary>
    Private Shared Function RunTask(ByVal task As dsOperationSchedules.tblOperationDetailsRow, Optional ByRef ended As Integer = 0) As String
        ' Info and EndTask are shared events, so the handlers are attached only for this one call.
        Dim info As New Text.StringBuilder, endCount As Integer
        Dim onInfo As RunOperationThread.InfoEventHandler = Sub(s) info.AppendLine(s)
        Dim onEnd As RunOperationThread.EndTaskEventHandler = Sub() endCount += 1
        AddHandler RunOperationThread.Info, onInfo
        AddHandler RunOperationThread.EndTask, onEnd
        ' The handlers are removed in Finally so that a task that throws does not leave them
        ' attached for the next test's runs. The reflective Invoke wraps any exception from the
        ' task in a TargetInvocationException.
        Try
            GetType(RunOperationThread).GetMethod("RunTask", BindingFlags.NonPublic Or BindingFlags.Static).Invoke(Nothing, {task})
        Finally
            RemoveHandler RunOperationThread.Info, onInfo
            RemoveHandler RunOperationThread.EndTask, onEnd
        End Try
        ' ended reports how many EndTask events the run raised. The unknown-type test expects 0.
        ended = endCount
        Return info.ToString
    End Function

    ''' <summary>Runs frmOperations.SaveRunNow with the given action group active.</summary>
    Private Shared Function SaveRunNow(ByVal f As frmOperations, ByVal actionGroup As String) As Boolean
        ' The action group is given by name and parsed into the field's own enum type, so a name
        ' that the enum lacks throws before SaveRunNow is called.
        Dim group = GetType(frmOperations).GetField("_ActiveActionGroup", BindingFlags.NonPublic Or BindingFlags.Instance)
        group.SetValue(f, [Enum].Parse(group.FieldType, actionGroup))
        Return CBool(GetType(frmOperations).GetMethod("SaveRunNow", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, Nothing))
    End Function

    ''' <summary>
    ''' A WithEvents control's value is held in a backing field named with a leading underscore, so
    ''' the control is read from "_" &amp; name. A wrong name gives no field and fails with a
    ''' NullReferenceException.
    ''' </summary>
    Private Shared Function Field(Of T)(ByVal target As Object, ByVal name As String) As T
        Return CType(target.GetType.GetField("_" & name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(target), T)
    End Function

    <Fact> Public Sub ATaskWithTwoOperationsIsSavedAndLoadedAgain()
        Using ops As New comOperations
            AddMain(ops, "Nightly", #1/2/2030 3:00:00 AM#, "D ", 1, -1)
            ' The new row is found by its composite key, RunID -1 plus the name given to AddMain.
            Dim main = ops.DsOperationSchedules1.tblOperationsMain.FindByRunIDGlobalName(-1, "Nightly")
            ops.AddSet(main, Detail(ops, "Nightly", 0, TaskType.BackUp, "BackUp"))
            ops.AddSet(main, Detail(ops, "Nightly", 1, TaskType.ShrinkDB, "Shrink Database"))
            ops.SaveChanges()
        End Using
        ' Rows reads the database itself, so this checks what SaveChanges wrote rather than what
        ' the dataset holds.
        Assert.Equal("Nightly", Assert.Single(Rows("SELECT GlobalName FROM tblOperationsMain"))(0))
        Using ops As New comOperations
            ops.FilldaOperations("Nightly")
            Assert.Equal(#1/2/2030 3:00:00 AM#, Assert.Single(ops.DsOperationSchedules1.tblOperationsMain.Rows.Cast(Of dsOperationSchedules.tblOperationsMainRow)).StartDateTime)
            ' The details are sorted by OperationOrder because the order in which they load is not
            ' relied on.
            Assert.Equal({"BackUp", "Shrink Database"}, ops.DsOperationSchedules1.tblOperationDetails.OrderBy(Function(d) d.OperationOrder).Select(Function(d) d.OperationName))
        End Using
    End Sub

    <Fact> Public Sub AddingASetThatIsStoredTakesItsNewScheduleAndTexts()
        Using ops As New comOperations
            AddMain(ops, "Nightly", #1/2/2030 3:00:00 AM#, "D ", 1, -1)
            Dim main = ops.DsOperationSchedules1.tblOperationsMain.FindByRunIDGlobalName(-1, "Nightly")
            ops.AddSet(main, Detail(ops, "Nightly", 0, TaskType.Import, "Sales", "2029"))
            ops.SaveChanges()
        End Using
        Using ops As New comOperations
            ops.FilldaOperations("Nightly")
            ' The edited schedule is a new row that is never added to the table. AddSet receives
            ' it for the name that is already stored, and the asserts below expect a single main
            ' row and a single detail row, both holding the new values.
            Dim edited = ops.DsOperationSchedules1.tblOperationsMain.NewtblOperationsMainRow
            edited.RunID = -1 : edited.GlobalName = "Nightly" : edited.StartDateTime = #1/3/2030 4:00:00 AM#
            edited.RepeatType = "D " : edited.RepeatTypeUnits = 1 : edited.RepeatTimes = 5
            ops.AddSet(edited, Detail(ops, "Nightly", 0, TaskType.Import, "Sales", "2030"))
            ops.SaveChanges()
        End Using
        Dim stored = Assert.Single(Rows("SELECT StartDateTime, RepeatTimes FROM tblOperationsMain"))
        Assert.Equal(#1/3/2030 4:00:00 AM#, CDate(stored(0)))
        Assert.Equal(5, CInt(stored(1)))
        Assert.Equal("2030", Assert.Single(Rows("SELECT OperationDetail1 FROM tblOperationDetails"))(0))
    End Sub

    <Fact> Public Sub TheFormSavesTheCheckedOperationsAsANamedTask()
        Using f As New frmOperations
            f.Show()
            ' A new name typed over "<New>" (Mono keeps the index of the item it replaces).
            Dim name = Field(Of ComboBox)(f, "ComboBoxTaskName")
            name.SelectedIndex = -1
            name.Text = "Weekly"
            Dim utilities = Field(Of ListView)(f, "ListViewUtilities")
            utilities.Items(0).Checked = True
            ' Add takes the checked utility into the task; Save Task then stores it under the
            ' typed name, as one detail row named after the first utility.
            Click(f, "ButtonAdd_Click")
            Click(f, "ButtonSaveTask_Click")
            Assert.Equal("Weekly", Assert.Single(Rows("SELECT GlobalName FROM tblOperationsMain"))(0))
            Assert.Equal(utilities.Items(0).Text, Assert.Single(Rows("SELECT OperationName FROM tblOperationDetails WHERE GlobalName = 'Weekly'"))(0))
            f.Close()
        End Using
    End Sub

    <Fact> Public Sub RunningACheckedAccountWhoseSetIsNotSavedRunsNothing()
        Using f As New frmOperations
            f.Show()
            ' No start hour: SaveTreeView can't store the temporary tree under RunNow.
            Field(Of ComboBox)(f, "ComboBoxHour").Text = ""
            ' The node has no Tag or image, and with an empty hour SaveRunNow is expected to
            ' return False.
            Field(Of TreeView)(f, "TreeViewCheckAccAct").Nodes.Add("1000").Checked = True
            Assert.False(SaveRunNow(f, "StopIfUnassigned"))
            f.Close()
        End Using
    End Sub

    <Fact> Public Sub RunningACheckedAccountRightAfterLoadingSavesItsSet()
        Using f As New frmOperations
            f.Show()
            ' "<New>" selected, as after loading: the RunNow set has its own name.
            Field(Of ComboBox)(f, "ComboBoxTaskName").SelectedIndex = 0
            Dim account = Field(Of TreeView)(f, "TreeViewCheckAccAct").Nodes.Add("Sales")
            ' Tag "1" is what gets stored as the RunNow operation's name (asserted below).
            ' ImageIndex marks the node with the NewAcc task type.
            account.Tag = "1" : account.ImageIndex = TaskType.NewAcc : account.Checked = True
            Assert.True(SaveRunNow(f, "StopIfUnassigned"))
            Assert.Equal("1", Assert.Single(Rows("SELECT OperationName FROM tblOperationDetails WHERE GlobalName = 'RunNow'"))(0))
            f.Close()
        End Using
    End Sub

    <Fact> Public Sub RunningAGroupWithoutARunNowListRunsNothing()
        Using f As New frmOperations
            f.Show()
            ' RefreshPlan has no list of its own: building the RunNow set throws.
            Assert.False(SaveRunNow(f, "RefreshPlan"))
            f.Close()
        End Using
    End Sub

    <Fact> Public Sub RunSelectionRunsAndRemovesItsSetWhenTheLanguageTranslatesItsName()
        ' The phrase table and the current language code are shared fields. Both are swapped for a
        ' single phrase that translates the RunNow code, and both are put back in Finally.
        Dim lang = GetType(IXRERIA.LANG.Language.ModLang), flags = BindingFlags.NonPublic Or BindingFlags.Static
        Dim oldSet = lang.GetField("LangDataSet", flags).GetValue(Nothing), oldCode = lang.GetField("CodeLang", flags).GetValue(Nothing)
        ' The open counter is saved here because the run's genuine check changes it.
        Dim phrases As New DataSet, info As New Text.StringBuilder, runs As String = IXRERIA.Melvotix.Registration.OpenCntToken
        phrases.Tables.Add().Columns.AddRange({New DataColumn("Code_ID"), New DataColumn("en"), New DataColumn("he")})
        phrases.Tables(0).Rows.Add("RunNow", "Run now", "Run now")
        Dim onInfo As RunOperationThread.InfoEventHandler = Sub(s) info.AppendLine(s)
        AddHandler RunOperationThread.Info, onInfo
        Try
            lang.GetField("LangDataSet", flags).SetValue(Nothing, phrases)
            lang.GetField("CodeLang", flags).SetValue(Nothing, "en")
            Using f As New frmOperations, t As New Timer With {.Interval = 300}
                f.Show()
                Field(Of RadioButton)(f, "RadioButtonUtilities").Checked = True
                Field(Of ListView)(f, "ListViewUtilities").Items(3).Checked = True   ' Kill Excel
                ' "Finished, return to Operations?": Yes closes the run window; 033's genuine-check warning is closed,
                ' and a run window that Mono kept open behind it is ended after 12 s.
                Dim ticks As Integer
                ' Each tick comes every 300 ms, so ticks > 40 means about 12.3 s. Answers to
                ' message boxes are sent by BeginInvoke so they run on the box's own thread.
                AddHandler t.Tick, Sub()
                                       ticks += 1
                                       For Each box In Application.OpenForms.Cast(Of Form).Where(Function(x) x.Visible AndAlso x.Modal).ToArray
                                           If box.GetType.Name = "frmMsgBox" Then
                                               box.BeginInvoke(New MethodInvoker(Sub() box.DialogResult = DialogResult.Yes))
                                           ElseIf box.GetType.Name <> "frmRunOperations" Then
                                               box.BeginInvoke(New MethodInvoker(AddressOf box.Close))
                                           ElseIf ticks > 40 Then
                                               ' The run window's DialogResult is set directly
                                               ' here, ending its modal loop as Cancel.
                                               box.DialogResult = DialogResult.Cancel
                                           End If
                                       Next
                                   End Sub
                t.Start()
                Click(f, "ButtonRunSelection_Click")
                f.Close()
            End Using
        Finally
            RemoveHandler RunOperationThread.Info, onInfo
            lang.GetField("LangDataSet", flags).SetValue(Nothing, oldSet)
            lang.GetField("CodeLang", flags).SetValue(Nothing, oldCode)
            ' The run's genuine check counts the runs: the count is put back, as for the run window's tests.
            IXRERIA.Melvotix.Registration.OpenCntToken = runs
        End Try
        ' The run must have run Kill Excel, and afterwards no schedule row is left, so the RunNow
        ' set was removed even though its name was translated.
        Assert.Contains("OperationName = Kill Excel", info.ToString)
        Assert.Empty(Rows("SELECT GlobalName FROM tblOperationsMain"))
    End Sub

    ''' <summary>
    ''' Only "Twice" gets a detail row, and it shows up on every pending occurrence of that task.
    ''' </summary>
    <Fact> Public Sub TheScheduleRunsEachDueOccurrenceInStartOrder()
        Using ops As New comOperations
            Dim now = Date.Now
            ' Start at -1h, every 2 hours, 3 times gives -1h, +1h and +3h. The past occurrence is
            ' dropped, and the two that remain carry RepeatTimes 1 and 0.
            AddMain(ops, "Twice", now.AddHours(-1), "H ", 2, 3)      ' -1h is past: +1h and +3h remain
            ' The start is in the future, but RepeatTimes 0 leaves this task with no pending runs.
            AddMain(ops, "Disabled", now.AddHours(1), "H ", 1, 0)
            ' Start at -5h, every hour, 2 times gives -5h, -4h and -3h, all in the past, so
            ' nothing is pending.
            AddMain(ops, "Past", now.AddHours(-5), "H ", 1, 2)
            ' Daily from 2 days ago plus 30 minutes, so the first pending run falls at now plus 30
            ' minutes. The endless repeat stops at 400 rows.
            AddMain(ops, "Always", now.AddDays(-2).AddMinutes(30), "D ", 1, -1)
            ops.DsOperationSchedules1.tblOperationDetails.AddtblOperationDetailsRow(Detail(ops, "Twice", 0, TaskType.KillExcel, "Kill Excel"))
            Dim pending = ops.GettblPendingData.ToList
            Dim twice = pending.Where(Function(r) r.GlobalName = "Twice").ToList
            Assert.Equal({1S, 0S}, twice.Select(Function(r) r.RepeatTimes))
            ' Exact equality holds because each occurrence is the stored start plus whole hours.
            Assert.Equal(now.AddHours(1), twice(0).StartDateTime)
            Assert.Equal(now.AddHours(3), twice(1).StartDateTime)
            Assert.Single(twice(1).GettblOperationDetailsRows)
            Assert.DoesNotContain(pending, Function(r) r.GlobalName = "Disabled" OrElse r.GlobalName = "Past")
            Dim always = pending.Where(Function(r) r.GlobalName = "Always").ToList
            Assert.Equal(400, always.Count)
            Assert.Equal(now.AddMinutes(30), always(0).StartDateTime)
            ' The pending list must already be in StartDateTime order, which is checked through
            ' the RunIDs.
            Assert.Equal(pending.OrderBy(Function(r) r.StartDateTime).Select(Function(r) r.RunID), pending.Select(Function(r) r.RunID))
        End Using
    End Sub

    <Fact> Public Sub AnImportTaskRunsTheImportOfItsSource()
        Using ops As New comOperations
            ' Only the import test sets the shared RunOperationThread.Operations, to this
            ' instance; the other RunTask calls leave it as it is.
            RunOperationThread.Operations = ops
            Dim info As String = RunTask(Detail(ops, "Demo", 0, TaskType.Import, "Demo", "Sales.txt"))
            Assert.Contains("OperationType = Import", info)
            Assert.Contains("Finished current Task", info)
        End Using
    End Sub

    <Fact> Public Sub ADeleteDataTaskWithAFirmaConditionLeavesTheOtherFirmsRows()
        ' Rows 1 and 3 belong to firm North and row 2 to firm South. The delete set names North as
        ' the condition on Firma.
        Insert("tblDataAttributes", "ID_Data, ID_File", {1, 0}, {2, 0}, {3, 0})
        Insert("tblDataImportAccX", "ID_Data, ID_File, ID_AccX, Firma", {1, 0, 1, "North"}, {2, 0, 1, "South"}, {3, 0, 1, "North"})
        ' The set as frmDeleteSettings saves a chosen firm.
        Insert("tblDeleteData", "Name", {"Old North"})
        Insert("tblDeleteDataDetails", "Name, TblName, ColumName, tblNameDestination, ColumNameDestination, TypeData, ID_Data1, Prefix1, ID_Data2",
               {"Old North", "tblDataImportAccX", "Firma", "tblDataImportAccX", "Firma", 0, "North", "=", "'"})
        Using ops As New comOperations
            RunTask(Detail(ops, "Nightly", 0, TaskType.DeleteData, "Old North"))
        End Using
        ' Only ID_Data 2 is left in tblDataAttributes, so deleting North's AccX rows also removed
        ' their attribute rows.
        Assert.Equal({2}, Rows("SELECT ID_Data FROM tblDataAttributes").Select(Function(r) CInt(r(0))))
    End Sub

    <Fact> Public Sub TheRunWindowRunsANamedTaskAndShowsItsProgress()
        Dim shown As String = ""
        Insert("tblOperationsMain", "RunID, GlobalName, StartDateTime, RepeatType, RepeatTypeUnits, RepeatTimes", {1, "Nightly", #1/2/2030 3:00:00 AM#, "D ", 1, -1})
        Insert("tblOperationDetails", "RunID, GlobalName, OperationOrder, OperationType, OperationName, OperationDetail1", {1, "Nightly", 0, CByte(TaskType.KillExcel), "Kill Excel", ""})
        Using f As New frmRunOperations
            ' The last argument is the isNoGUI flag from the comment below, which makes the window
            ' close itself when the run ends.
            f.RunTasks("Nightly", "server", "db", True)
            ' The window closes itself when the run ends (isNoGUI): its log is read until then.
            Dim box = Field(Of RichTextBox)(f, "RichTextBox1")
            Dim until = Date.Now.AddSeconds(20)
            ' The box is read until the window disposes it or 20 s pass.
            Do While Not box.IsDisposed AndAlso Date.Now < until
                shown = box.Text
                Application.DoEvents()
                Threading.Thread.Sleep(50)
            Loop
            ' Lines still held in InfoBuffer are added as well, so the asserts also see lines that
            ' never reached the box before it closed.
            shown &= CStr(f.GetType.GetField("InfoBuffer", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f))
        End Using
        Assert.Contains("Start Task Nightly", shown)
        Assert.Contains("OperationName = Kill Excel", shown)
        Assert.Contains("Finished Running Tasks", shown)
    End Sub

    <Fact> Public Sub AnUnknownTaskTypeEndsTheTaskWithoutRunningIt()
        Using ops As New comOperations
            ' Starting at -1 makes the 0 asserted below prove that RunTask assigned the count.
            Dim ended As Integer = -1
            ' An operation type of 99 is not a TaskTypeID member. The task still reports its type,
            ' but it never reports finishing and raises no EndTask.
            Dim info = RunTask(Detail(ops, "Odd", 0, CType(99, TaskType), "Odd"), ended)
            Assert.Contains("OperationType = 99", info)
            Assert.DoesNotContain("Finished current Task", info)
            Assert.Equal(0, ended)
        End Using
    End Sub
End Class
