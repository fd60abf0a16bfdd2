Imports IXRERIA.Measures.CreateMeasures
Imports IXRERIA.Melvotix
Imports IXRERIA.Logs.Msg
Imports Xunit

''' <summary>Jobs of 040's windows that Mono's WinForms once broke (ListView, DialogResult, DataGrid).</summary>
Public Class MonoFormsTests
    ''' <summary>
    ''' Reads the Text of each item of the named ListView, in the list's current order. Member
    ''' reaches the control by reflection, so the assertions can compare the list with a plain
    ''' string array.
    ''' </summary>
    Private Shared Function Items(ByVal f As Form, ByVal list As String) As String()
        Return CType(Member(f, list), ListView).Items.Cast(Of ListViewItem).Select(Function(i) i.Text).ToArray
    End Function

    ''' <summary>
    ''' Four template measures go into ListView1, each with image 1 and a Tag equal to its name.
    ''' Calling the handler directly stands for the button click. The test expects all four in
    ''' ListMeasure in insertion order, and ListView1 left empty.
    ''' </summary>
    <Fact> Public Sub AllToMeasureMovesEveryTemplateMeasure()
        Using f As New frmSelectMeasToPivot
            For Each name In {"A", "B", "C", "D"}
                CType(Member(f, "ListView1"), ListView).Items.Add(New ListViewItem(name) With {.ImageIndex = 1, .Tag = name})
            Next
            Raise(f, "BtnAllToMeasure_Click", EventArgs.Empty)
            Assert.Equal({"A", "B", "C", "D"}, Items(f, "ListMeasure"))
            Assert.Empty(Items(f, "ListView1"))
        End Using
    End Sub

    <Fact> Public Sub OkStaysOpenOnAnEmptyFieldThenSendsTheChosenMeasuresToThePivot()
        ' LocaleXlApp is shared registration state, so it is saved here and written back in
        ' Finally. If(old, "") writes back an empty string when no locale was set before.
        Dim old As String = Registration.LocaleXlApp
        MsgLogBox.LogSilent = True
        Registration.LocaleXlApp = "en-US"
        Dim book As String = IO.Path.Combine(TempDir(), "Sales.xlsx")
        Try
            Using f As New frmSelectMeasToPivot
                ' The cube connection is written straight into clCubeSet, so Ok has a provider,
                ' source, catalog and cube without any connection dialog.
                Dim cube = CType(Member(f, "clCubeSet"), ClDataSettings)
                cube.ConnectionProvider = "provider=Msolap" : cube.ConnectionSource = "/data/Sales.cub"
                cube.ConnectionCatalog = "Sales" : cube.ConnectionCube = "Sales"
                ' Two of the cube's own measures (image 0), which Ok leaves out, and a calculated one.
                For Each m In {({"Sales", "0"}), ({"Cost", "0"}), ({"Margin", "1"})}
                    ' Each Tag holds the measure's MDX formula. Sales and Cost carry image 0 and
                    ' Margin carries image 1, so only Margin should reach the pivot as a
                    ' calculated member.
                    CType(Member(f, "ListMeasure"), ListView).Items.Add(New ListViewItem(m(0)) With {.ImageIndex = CInt(m(1)), .Tag = "[Measures].[Profit]/[Measures].[" & m(0) & "]"})
                Next
                CType(Member(f, "TxtPage"), TextBox).Text = "Pivot"
                CType(Member(f, "TxtCell"), TextBox).Text = "B3"
                CType(Member(f, "ChckOverwrite"), CheckBox).Checked = True ' at B3, with no cell dialog
                ' Timer ticks every 300 ms while the dialog is open. Tick 1 clicks Ok while
                ' TxtFile is still empty. Tick 2 records whether the form stayed visible, fills in
                ' the book path and clicks Ok again. Tick 20, after about 6 s, closes the form if
                ' it is still open, so the test cannot hang; a closed dialog then returns Cancel,
                ' not OK.
                Dim ticks As Integer, openAfterEmptyOk As Boolean
                Dim t As New Timer With {.Interval = 300}
                AddHandler t.Tick, Sub()
                                       ticks += 1
                                       If ticks = 1 Then CType(Member(f, "CmbOk"), Button).PerformClick() ' no file yet
                                       If ticks = 2 Then
                                           openAfterEmptyOk = f.Visible
                                           CType(Member(f, "TxtFile"), TextBox).Text = book
                                           CType(Member(f, "CmbOk"), Button).PerformClick()
                                       End If
                                       If ticks = 20 Then f.Close()
                                   End Sub
                t.Start()
                ' ShowDialog blocks but keeps pumping messages, which is why the timer's Tick
                ' handler runs inside it. The timer is disposed once the dialog returns.
                Dim result = f.ShowDialog()
                t.Dispose()
                Assert.True(openAfterEmptyOk)
                Assert.Equal(DialogResult.OK, result)
            End Using
            ' SeenExcel.Last is the Excel the form started. The test expects a pivot named
            ' PivotTable1B3 on the sheet typed in TxtPage, for the cell typed in TxtCell.
            Dim pivot As Microsoft.Office.Interop.Excel.PivotTable = SeenExcel.Last.ActiveWorkbook.Worksheets("Pivot").PivotTables("PivotTable1B3")
            Assert.Equal("'[Measures].[Profit]/[Measures].[Margin]'", pivot.CalculatedMembers("[Measures].[Margin]").Formula)
            ' A count of 1 shows that the image-0 measures Sales and Cost were not added as
            ' calculated members.
            Assert.Equal(1, pivot.CalculatedMembers.Count)
        Finally
            Registration.LocaleXlApp = If(old, "")
        End Try
    End Sub

    <Fact> Public Sub EditChangesTheConnectionOfTheChosenRow()
        Dim old As String = Registration.WorkPath
        Dim dir As String = TempDir(), file As String = IO.Path.Combine(dir, "CubeList.xml")
        MsgLogBox.LogSilent = True
        Registration.WorkPath = dir
        Try
            ' Writes three rows, First, Second and Third. Each row is an outer NameList element
            ' holding an inner NameList with the row's name, plus file /data/<name>.cub, catalog
            ' and cube C, and connection type 2.
            IO.File.WriteAllText(file, "<CubeList>" & String.Concat({"First", "Second", "Third"}.Select(Function(n) "<NameList><NameList>" & n & "</NameList><Fname>/data/" & n & ".cub</Fname><CatalogName>C</CatalogName><cubename>C</cubename><ConnectionType>2</ConnectionType></NameList>")) & "</CubeList>")
            Using f As New frmStart
                f.Show()
                CType(Member(f, "DataGrid1"), DataGrid).CurrentRowIndex = 2 ' as a click on the third row
                ' Each modal window that opens during the Edit handler goes to the lambda below. A
                ' window with no TxtName is answered OK; the edit dialog gets " renamed" added to
                ' its name and is saved.
                WhileModal(Sub() Raise(f, "CmdTskEdit_Click", EventArgs.Empty),
                           Sub(d)
                               If Member(d, "TxtName") Is Nothing Then Click(d, DialogResult.OK) : Return ' the catalog list's error
                               CType(Member(d, "TxtName"), TextBox).Text &= " renamed"
                               CType(Member(d, "BtnSave"), Button).PerformClick()
                           End Sub)
            End Using
            ' Only the row at index 2 should change: Third becomes "Third renamed", and First
            ' stays as it was.
            Assert.Contains("<NameList>Third renamed</NameList>", IO.File.ReadAllText(file))
            Assert.Contains("<NameList>First</NameList>", IO.File.ReadAllText(file))
        Finally
            Registration.WorkPath = If(old, "")
        End Try
    End Sub
End Class
