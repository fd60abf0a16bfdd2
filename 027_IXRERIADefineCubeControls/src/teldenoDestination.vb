' Collects where a cube is written: a cube file path, a cube name, a source type and a cube-type
' selection, and keeps the cube name's suffix in step with the chosen cube type. Construction
' first makes sure six bit columns exist on tblCrCDestination and hold no NULLs, then builds the
' controls and passes their captions through LANG.Language.ModLang.TXT. TxtCubeType is reached
' both from the cube-type list and from leaving the name box; it rewrites the name and raises
' evCubeMode, and every edit to the name is screened for forbidden characters. SetCubeType and
' SelectCubeTypeToString turn the list selection into a comma-separated key string and back, and
' ChekError checks the fields before they are used.
Partial Public Class teldenoDestination : Inherits UI.UserControls.UserControlGradient





    ''' <summary>
    ''' Raised at the end of every TxtCubeType call, even when that call stops on an exception, so
    ''' listeners can react to the current cube type and name.
    ''' </summary>
    Public Event evCubeMode()

    Public Event evShowAccount()

   
    ''' <summary>
    ''' Raised on each change to the unassigned cost center text, one event per keystroke.
    ''' </summary>
    Public Event evChgUnsigned()


    Sub New()


        ' The Xceed grid licence key is assigned before InitializeComponent so it is in place
        ' before any grid component is created.
        Xceed.Grid.Licenser.LicenseKey = "XXXXX-XXXXX-XXXXX-XXXX"
        ' Schema upkeep runs before the controls exist. A database failure inside it only shows a
        ' message box, so the control is still built.
        updateTables()
        InitializeComponent()


        ' Each caption is replaced by the lookup result for its design-time text, so the designer
        ' text acts as the lookup key.
        Label1.Text = LANG.Language.ModLang.TXT(Label1.Text)
        LblCatalog.Text = LANG.Language.ModLang.TXT(LblCatalog.Text)
        LblCube.Text = LANG.Language.ModLang.TXT(LblCube.Text)
        LblPassword.Text = LANG.Language.ModLang.TXT(LblPassword.Text)
        LblSource.Text = LANG.Language.ModLang.TXT(LblSource.Text)
        LblUserName.Text = LANG.Language.ModLang.TXT(LblUserName.Text)
     

        ChckAllowPassword.Text = LANG.Language.ModLang.TXT(ChckAllowPassword.Text)
        CheckBoxAdvanced.Text = LANG.Language.ModLang.TXT(CheckBoxAdvanced.Text)
        ChecKeepTemporaryTables.Text = LANG.Language.ModLang.TXT(ChecKeepTemporaryTables.Text)
        CheckGetActAccNameFromDb.Text = LANG.Language.ModLang.TXT(CheckGetActAccNameFromDb.Text)
        CheckKeepTablesOlP.Text = LANG.Language.ModLang.TXT(CheckKeepTablesOlP.Text)
        CheckBoxMakeTabFile.Text = LANG.Language.ModLang.TXT(CheckBoxMakeTabFile.Text)
        CheckBoxScriptsOnly.Text = LANG.Language.ModLang.TXT(CheckBoxScriptsOnly.Text)


        txtUnasignedCostCenter.Text = LANG.Language.ModLang.TXT(txtUnasignedCostCenter.Text)

        ' For these controls the lookup key is the Tag value rather than the current Text, so
        ' their design-time captions are discarded.
        CheckBoxNotKey.Text = LANG.Language.ModLang.TXT(CheckBoxNotKey.Tag)
        CheckGl2.Text = LANG.Language.ModLang.TXT(CheckGl2.Text)
        CheckGroupping.Text = LANG.Language.ModLang.TXT(CheckGroupping.Tag)
        chkGroupMore.Text = LANG.Language.ModLang.TXT(chkGroupMore.Tag)
        chkGroupedTabFile.Text = LANG.Language.ModLang.TXT(chkGroupedTabFile.Tag)
        chkGroupMonthly.Text = LANG.Language.ModLang.TXT(chkGroupMonthly.Tag)

      
     
    End Sub


    Sub SetData(ByVal ds As DataSet)
    End Sub

    Private Sub CmbSource_Click(ByVal sender As System.Object, ByVal e As Xceed.SmartUI.SmartItemClickEventArgs)

    End Sub

    ''' <summary>
    ''' Checking the box greys out the user name and password fields and their labels; unchecking it
    ''' enables all four again.
    ''' </summary>
    Private Sub ChckAllowPassword_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChckAllowPassword.CheckedChanged
        If ChckAllowPassword.Checked Then

            TxtUserName.Enabled = False
            TxtPassword.Enabled = False
            LblUserName.Enabled = False
            LblPassword.Enabled = False

        Else
            TxtUserName.Enabled = True
            TxtPassword.Enabled = True
            LblUserName.Enabled = True
            LblPassword.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Lets the user pick or type a cube file path under the registered work path. Cancelling
    ''' leaves the current path unchanged.
    ''' </summary>
    Private Sub BtnCubeName_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCubeName.Click
        With SaveFileDialog1

            .InitialDirectory = IXRERIA.Melvotix.Registration.WorkPath

            .Filter = "Cube Files|*.cub"

            ' CheckFileExists is False so that a name for a file that does not exist yet is
            ' accepted.
            .CheckFileExists = False
            .Title = "Select File"
            If .ShowDialog() <> System.Windows.Forms.DialogResult.OK Then Exit Sub
            TxtCubeFile.Text = .FileName

            ' Clears any earlier "Select File" marker that ChekError or the Validated handler set
            ' on this box.
            ErrorProvider1.SetError(TxtCubeFile, "")
        End With



    End Sub

    Private Sub LblCatalog_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LblCatalog.Click

    End Sub

    ''' <summary>
    ''' Returns 0 when the fields pass. For source type 0 an empty file path gives 1 and an empty
    ''' cube name gives 2; when both are empty, both boxes are marked and the result is 2 because
    ''' the second check overwrites the first. Source type 1, or no selection, performs no checks
    ''' and returns 0.
    ''' </summary>
    Public Function ChekError() As Long
        Dim lRet As Long = 0
        Select Case CmbSourceType.SelectedIndex
            Case 0
                If Len(TxtCubeFile.Text) < 1 Then
                    ErrorProvider1.SetError(TxtCubeFile, "Select File")
                    lRet = 1
                End If
                If Len(TxtCube.Text) < 1 Then
                    ErrorProvider1.SetError(TxtCube, "Select Cube")
                    lRet = 2
                End If

            Case 1


        End Select
        ' Repaints so that the error markers just set are visible before the modal message box
        ' appears.
        Me.Refresh()
        If lRet <> 0 Then
            ' A single message is shown, however many fields failed.
            MsgBox("Insert Data in empty Fields")
        End If


        ChekError = lRet
    End Function

    ''' <summary>
    ''' Uses the same emptiness test as ChekError, so the marker appears or clears as soon as focus
    ''' leaves the box.
    ''' </summary>
    Private Sub TxtCubeFile_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtCubeFile.Validated
        If Len(TxtCubeFile.Text) < 1 Then
            ErrorProvider1.SetError(TxtCubeFile, "Select Cube File")
        Else
            ErrorProvider1.SetError(TxtCubeFile, "")
        End If
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)


        ChekError()

    End Sub

    ''' <summary>
    ''' Mirrors the cube-name check in ChekError, with the same message text.
    ''' </summary>
    Private Sub TxtCube_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtCube.Validated
        If Len(TxtCube.Text) < 1 Then
            ErrorProvider1.SetError(TxtCube, "Select Cube")
        Else
            ErrorProvider1.SetError(TxtCube, "")
        End If
    End Sub

    ''' <summary>
    ''' Rejects nine punctuation characters in the cube name. When one is found the user is told and
    ''' the whole name is cleared, not just the bad character.
    ''' </summary>
    Private Sub TxtCube_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtCube.TextChanged

        Dim invalidChars As String()

        Dim i As Integer

        invalidChars = {"'", "-", "/", "?", "<", ">", "*", "%", "$"}
        Try


            For i = 0 To UBound(invalidChars)
                ' After the text is cleared, the remaining loop passes find nothing. The
                ' assignment also raises this handler again with empty text, and that pass finds
                ' no matches.
                If InStr(TxtCube.Text, invalidChars(i), CompareMethod.Text) > 0 Then
                    MsgBox(LANG.Language.ModLang.TXT("Invalid Character")) : TxtCube.Text = ""
                End If
            Next
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Takes a comma-separated list of keys and selects each item whose bound row has that key in
    ''' its first column. For example, "1,3" selects the rows keyed 1 and 3. Keys with no matching
    ''' item are ignored.
    ''' </summary>
    Sub SetCubeType(ByVal strCubeType As String)
        Dim arStrs As System.Array

        Dim i As Integer
        Dim j As Integer
        arStrs = Split(strCubeType, ",")
        ' Clears the earlier selection first, so the result reflects only the keys in the given
        ' string.
        CmbCubeTypeTarget.ClearSelected()
        CmbCubeTypeTarget.Refresh()
        For i = 0 To UBound(arStrs)
            For j = 0 To CmbCubeTypeTarget.Items.Count() - 1
                If arStrs(i) = CmbCubeTypeTarget.Items(j).row.itemarray(0) Then
                    ' In a multi-select list, each match adds to the selection; in a single-select
                    ' list, the last matched key wins. Exit For stops at the first item with that
                    ' key.
                    CmbCubeTypeTarget.SelectedIndex = j
                    Exit For
                End If
            Next
        Next
        CmbCubeTypeTarget.Refresh()

    End Sub

    ''' <summary>
    ''' Turns the current selection into the key string that SetCubeType accepts. Several selections
    ''' are joined with commas, for example "1,3". A single selection gives just its key.
    ''' </summary>
    Public Function SelectCubeTypeToString() As String
        SelectCubeTypeToString = ""
        Dim i As Integer

        If CmbCubeTypeTarget.SelectedItems.Count > 1 Then
            For i = 0 To CmbCubeTypeTarget.SelectedItems.Count() - 1
                If i > 0 Then SelectCubeTypeToString += ","
                SelectCubeTypeToString += CStr(CmbCubeTypeTarget.SelectedItems(i).row.itemarray(0))
            Next


        Else
            ' When nothing is selected, the first item is selected as a side effect and its key is
            ' returned, so the caller never gets an empty string from a list that has items.
            If CmbCubeTypeTarget.SelectedItems.Count = 0 Then
                CmbCubeTypeTarget.SelectedItem = 0
                CmbCubeTypeTarget.SetSelected(0, True)
                For i = 0 To CmbCubeTypeTarget.SelectedItems.Count() - 1
                    SelectCubeTypeToString = CmbCubeTypeTarget.SelectedItems(i).row.itemarray(0)
                Next

            Else
                For i = 0 To CmbCubeTypeTarget.SelectedItems.Count() - 1
                    SelectCubeTypeToString = CmbCubeTypeTarget.SelectedItems(i).row.itemarray(0)
                Next
            End If
        End If
    End Function

    ''' <summary>
    ''' Reapplies the suffix rule when the user leaves the name box, so a typed name gets the suffix
    ''' for the current cube type.
    ''' </summary>
    Private Sub TxtCube_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtCube.LostFocus

        TxtCubeType()
    End Sub

    Private Sub txtUnasignedCostCenter_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtUnasignedCostCenter.TextChanged

        RaiseEvent evChgUnsigned()

    End Sub

    Private Sub TxtCube_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtCube.Click
    End Sub

    Private Sub CmbCubeTypeTarget_SelectedIndexChanged1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmbCubeTypeTarget.SelectedIndexChanged
        TxtCubeType()

    End Sub

    ''' <summary>
    ''' Source type 0 hides the catalog label and box. Type 1 changes nothing, so once they are
    ''' hidden they stay hidden.
    ''' </summary>
    Private Sub CmbSourceType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmbSourceType.SelectedIndexChanged

        Select Case CmbSourceType.SelectedIndex
            Case 0
                LblCatalog.Visible = False
                TxtCatalog.Visible = False

            Case 1

        End Select
    End Sub

    Private Sub CheckBoxAdvanced_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxAdvanced.CheckedChanged

    End Sub
    ''' <summary>
    ''' Makes the cube name's suffix match the selected cube type. Type 0 removes both TIK and FNC,
    ''' type 1 ensures a trailing FNC, and type 2 ensures a trailing TIK and shows the advanced
    ''' option. For example, "Sales" under type 2 becomes "SalesTIK", and switching to type 1 then
    ''' gives "SalesFNC".
    ''' </summary>
    Sub TxtCubeType()


        Try
            ' An empty list skips all rewriting, but evCubeMode is still raised below.
            If CmbCubeTypeTarget.Items.Count > 0 Then

                Select Case CmbCubeTypeTarget.SelectedIndex
                    Case Is = 0

                        ' The advanced option is cleared as well as hidden, so a value set earlier
                        ' under type 2 does not carry over.
                        CheckBoxAdvanced.Checked = False
                        CheckBoxAdvanced.Visible = False
                        ' Replace removes the marker wherever it appears in the name, not only at
                        ' the end. Each assignment also passes through the invalid-character check
                        ' in TxtCube_TextChanged.
                        TxtCube.Text = TxtCube.Text.Replace("TIK", "")
                        TxtCube.Text = TxtCube.Text.Replace("FNC", "")

                    Case Is = 1

                        CheckBoxAdvanced.Checked = False
                        CheckBoxAdvanced.Visible = False
                        TxtCube.Text = TxtCube.Text.Replace("TIK", "")

                        TxtCube.Text = TxtCube.Text.Replace("TIK", "FNC")
                        ' The comparison ignores case, so a name already ending in "fnc" is left
                        ' as it is and no second suffix is added.
                        If StrComp(Strings.Right(TxtCube.Text, 3), "FNC", vbTextCompare) = 0 Then
                        Else
                            TxtCube.Text &= "FNC"
                        End If
                    Case Is = 2

                        ' The advanced box is only made visible here; its checked state is kept
                        ' from before.
                        CheckBoxAdvanced.Visible = True
                        TxtCube.Text = TxtCube.Text.Replace("FNC", "")

                        ' Any FNC has just been removed, so the name now ends in at most one TIK.
                        If StrComp(Strings.Right(TxtCube.Text, 3), "TIK", vbTextCompare) = 0 Then
                        Else
                            TxtCube.Text &= "TIK"
                        End If
                End Select
            End If
        Catch ex As Exception

        End Try


        RaiseEvent evCubeMode()
    End Sub

    Private Sub CheckBoxCreateLocalCube_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub CheckBoxMakeTabFile_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxMakeTabFile.CheckedChanged
        ' The grouped tab file option is shown only while a tab file is requested.
        chkGroupedTabFile.Visible = CheckBoxMakeTabFile.Checked
    End Sub
    ''' <summary>
    ''' Returns T-SQL that adds a nullable bit column, defaulting to 0, to tblCrCDestination only
    ''' when sys.columns does not already list it, so running it again does nothing. The other
    ''' getScript functions below follow the same pattern for GL2, GroupingBy, GroupMore,
    ''' CompressTab and GroupMonthly.
    ''' </summary>
    Private Function getScript() As String
        getScript = Nothing

        getScript = " IF not  EXISTS( " & _
                    " SELECT * FROM sys.columns  " & _
                    " WHERE Name      = N'NotKey'   AND Object_ID = Object_ID(N'tblCrCDestination')) " & _
                    " BEGIN " & _
                    " ALTER TABLE [dbo].[tblCrCDestination] " & _
                    " ADD [NotKey] [bit] NULL DEFAULT ((0)) " & _
                    " END "
    End Function

    Private Function getScript2() As String
        getScript2 = Nothing

        getScript2 = " IF not  EXISTS( " & _
                    " SELECT * FROM sys.columns  " & _
                    " WHERE Name      = N'GL2'   AND Object_ID = Object_ID(N'tblCrCDestination')) " & _
                    " BEGIN " & _
                    " ALTER TABLE [dbo].[tblCrCDestination] " & _
                    " ADD [GL2] [bit] NULL DEFAULT ((0)) " & _
                    " END "
    End Function

    Private Function getScript4() As String
        getScript4 = Nothing

        getScript4 = " IF not  EXISTS( " & _
                    " SELECT * FROM sys.columns  " & _
                    " WHERE Name      = N'GroupingBy'   AND Object_ID = Object_ID(N'tblCrCDestination')) " & _
                    " BEGIN " & _
                    " ALTER TABLE [dbo].[tblCrCDestination] " & _
                    " ADD [GroupingBy] [bit] NULL DEFAULT ((0)) " & _
                    " END "
    End Function

    Private Function getScriptGroupMore() As String
        getScriptGroupMore = Nothing

        getScriptGroupMore = " IF not  EXISTS( " & _
                    " SELECT * FROM sys.columns  " & _
                    " WHERE Name      = N'GroupMore'   AND Object_ID = Object_ID(N'tblCrCDestination')) " & _
                    " BEGIN " & _
                    " ALTER TABLE [dbo].[tblCrCDestination] " & _
                    " ADD [GroupMore] [bit] NULL DEFAULT ((0)) " & _
                    " END "
    End Function

    Private Function getScriptCompressTab() As String
        getScriptCompressTab = Nothing

        getScriptCompressTab = " IF not  EXISTS( " & _
                    " SELECT * FROM sys.columns  " & _
                    " WHERE Name      = N'CompressTab'   AND Object_ID = Object_ID(N'tblCrCDestination')) " & _
                    " BEGIN " & _
                    " ALTER TABLE [dbo].[tblCrCDestination] " & _
                    " ADD [CompressTab] [bit] NULL DEFAULT ((0)) " & _
                    " END "
    End Function

    Private Function getScriptGroupMonthly() As String
        getScriptGroupMonthly = Nothing

        getScriptGroupMonthly = " IF not  EXISTS( " & _
                    " SELECT * FROM sys.columns  " & _
                    " WHERE Name      = N'GroupMonthly'   AND Object_ID = Object_ID(N'tblCrCDestination')) " & _
                    " BEGIN " & _
                    " ALTER TABLE [dbo].[tblCrCDestination] " & _
                    " ADD [GroupMonthly] [bit] NULL DEFAULT ((0)) " & _
                    " END "
    End Function

    ''' <summary>
    ''' For each of six bit columns it first adds the column if it is missing, then sets existing
    ''' NULLs to 0. The add must come before its update, or the update would refer to a column that
    ''' does not exist. Every statement shares one connection and one command. Any failure stops the
    ''' remaining steps and is only reported in a message box.
    ''' </summary>
    Public Sub updateTables()
        Dim cnSet As System.Data.SqlClient.SqlConnection = Nothing
        Dim dr As System.Data.SqlClient.SqlDataReader = Nothing
        Try
            cnSet = New System.Data.SqlClient.SqlConnection
            cnSet.ConnectionString = Melvotix.Registration.SqlConstr(Melvotix.Registration.TimeOut._System)
            If cnSet.State <> ConnectionState.Open Then
                cnSet.Open()
            End If
            Dim cmdSet As New System.Data.SqlClient.SqlCommand
            With cmdSet

                .Connection = cnSet
                .CommandType = CommandType.Text
                .CommandText = getScript()
                dr = .ExecuteReader
            End With

            ' Each reader is closed before the next command runs, because a SqlConnection without
            ' multiple active result sets allows only one open reader at a time.
            dr.Read()
            dr.Close()

            With cmdSet

                .Connection = cnSet
                .CommandType = CommandType.Text
                ' The column's DEFAULT applies only to rows inserted later, so rows that existed
                ' before the column was added are set to 0 here.
                .CommandText = " update [dbo].[tblCrCDestination] set [NotKey] = 0 " & _
                                " where(NotKey Is NULL) "
                dr = .ExecuteReader
            End With

            dr.Read()
            dr.Close()

            With cmdSet

                .Connection = cnSet
                .CommandType = CommandType.Text
                .CommandText = getScript2()
                dr = .ExecuteReader
            End With

            dr.Read()
            dr.Close()

            With cmdSet

                .Connection = cnSet
                .CommandType = CommandType.Text
                .CommandText = " update [dbo].[tblCrCDestination] set [GL2] = 0 " & _
                                " where(GL2 Is NULL) "
                dr = .ExecuteReader
            End With

            dr.Read()
            dr.Close()

            With cmdSet

                .Connection = cnSet
                .CommandType = CommandType.Text
                .CommandText = getScript4()
                dr = .ExecuteReader
            End With

            dr.Read()
            dr.Close()

            With cmdSet

                .Connection = cnSet
                .CommandType = CommandType.Text
                .CommandText = " update [dbo].[tblCrCDestination] set [GroupingBy] = 0 " & _
                                " where(GroupingBy Is NULL) "
                dr = .ExecuteReader
            End With

            dr.Read()
            dr.Close()

            With cmdSet

                .Connection = cnSet
                .CommandType = CommandType.Text
                .CommandText = getScriptGroupMore()
                dr = .ExecuteReader
            End With

            dr.Read()
            dr.Close()

            With cmdSet

                .Connection = cnSet
                .CommandType = CommandType.Text
                .CommandText = " update [dbo].[tblCrCDestination] set [GroupMore] = 0 " & _
                                " where(GroupMore Is NULL) "
                dr = .ExecuteReader
            End With

            dr.Read()
            dr.Close()

            With cmdSet

                .Connection = cnSet
                .CommandType = CommandType.Text
                .CommandText = getScriptCompressTab()
                dr = .ExecuteReader
            End With

            dr.Read()
            dr.Close()

            With cmdSet

                .Connection = cnSet
                .CommandType = CommandType.Text
                .CommandText = " update [dbo].[tblCrCDestination] set [CompressTab] = 0 " & _
                                " where(CompressTab Is NULL) "
                dr = .ExecuteReader
            End With

            dr.Read()
            dr.Close()

            With cmdSet

                .Connection = cnSet
                .CommandType = CommandType.Text
                .CommandText = getScriptGroupMonthly()
                dr = .ExecuteReader
            End With

            dr.Read()
            dr.Close()

            With cmdSet

                .Connection = cnSet
                .CommandType = CommandType.Text
                .CommandText = " update [dbo].[tblCrCDestination] set [GroupMonthly] = 0 " & _
                                " where(GroupMonthly Is NULL) "
                dr = .ExecuteReader
            End With

            dr.Read()
            dr.Close()


        Catch ex As Exception
            MsgBox(ex.Message.ToString)
        Finally

            ' Closing again in the finally block covers a failure that happens while a reader is
            ' still open. Closing a reader that is already closed has no effect.
            If dr IsNot Nothing Then dr.Close()
            If cnSet.State = ConnectionState.Open Then cnSet.Close() : cnSet = Nothing
        End Try

    End Sub

    Private Sub CheckGroupping_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckGroupping.CheckedChanged
        If CheckGroupping.Checked Then
        End If
    End Sub

    Private Sub chkGroupMore_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkGroupMore.CheckedChanged

    End Sub

    Private Sub CheckBoxNotKey_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxNotKey.CheckedChanged

    End Sub

    ''' <summary>
    ''' The monthly option is shown only while the grouped option is both visible and checked.
    ''' Hiding the grouped option through CheckBoxMakeTabFile does not raise this handler, so the
    ''' monthly option's visibility is only updated when the grouped box's checked state changes.
    ''' </summary>
    Private Sub chkGroupedTabFile_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkGroupedTabFile.CheckedChanged
        chkGroupMonthly.Visible = chkGroupedTabFile.Visible AndAlso chkGroupedTabFile.Checked
    End Sub


End Class
