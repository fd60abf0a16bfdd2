' Part of a wizard user control that maps data fields to UI fields through a tree whose leaves can
' carry numbered merge items. RenewBindingFunction reloads the function view from the database and
' rebuilds the DataView over it. AddMerge adds the next numbered merge node under the selected
' tree node and opens a new row in DvDataFields. It then disables the tree and most edit-bar
' buttons so only save and cancel stay usable. UpdateMergeNode rebuilds those numbered nodes from
' the count of matching data-field rows. ShowNodes switches which tree branches are visible for
' index and non-index modes.
#Region " Imports "

Imports IXRERIA.UI.Interfaces
Imports IXRERIA.UI.FormFunctions
Imports IXRERIA.UI.Forms

Imports IXRERIA.Tools
Imports IXRERIA.Tools.StringTools
Imports IXRERIA.Tools.DataTools


Imports Xceed.Grid
Imports Xceed.SmartUI
Imports Xceed.SmartUI.Controls
Imports Xceed.SmartUI.Controls.TreeView
Imports Xceed.SmartUI.IO


Imports IXRERIA.DataLib
Imports SqlS = IXRERIA.DataLib.MSSQLStatements

#End Region

Partial Public Class teldenoWizzard5
   Inherits IXRERIA.UI.UserControls.UserControlGradient


   Public Delegate Sub evAddFunctionEventHandler()
   Public Delegate Sub evAddFieldEventHandler()
   Public Delegate Sub evShowFieldsEventHandler()
   Public Delegate Sub evSaveSettingsEventHandler()
   Public Delegate Sub evCopySaveSettingsEventHandler()


   ''' <summary>
   ''' Carries an on/off flag; AddMerge raises btnEnable with False and then with True within the
   ''' same call.
   ''' </summary>
   Public Delegate Sub btnEnableEventHandler(ByVal val As Boolean)



#Region " Properties "

#End Region

#Region " Data "

   ''' <summary>
   ''' The connection is opened only when not already open and is closed again after the fill.
   ''' </summary>
   Public Sub RenewBindingFunction()

      Try

         If SqlConnection1.State <> ConnectionState.Open Then
            SqlConnection1.Open()
         End If

         Me.DvViewFunctions = Nothing

         ' The table is cleared before Fill so reloaded rows replace the old contents rather than
         ' add to them.
         Me.DsSettings.VWtblDI_Functions.Clear()

         DaViewFunction.Fill(Me.DsSettings.VWtblDI_Functions)

         Me.DvViewFunctions = New System.Data.DataView(Me.DsSettings.VWtblDI_Functions)
         SqlConnection1.Close()
      Catch ex As Exception
         MsgBox(ex.Message)
         If SqlConnection1.State <> ConnectionState.Open Then
            SqlConnection1.Close()
         End If
      End Try

   End Sub

#End Region

#Region " Functions "


   ''' <summary>
   ''' Shown merge numbers are zero-based positions under the field node, and index becomes the new
   ''' node's position before Add, because Count is read first.
   ''' </summary>
   Public Sub AddMerge()

      Try

         Dim index As Integer
         Dim ParentText As String

         rFields = Nothing

         ParentText = ""

         Dim ItemTree As Xceed.SmartUI.SmartItem = SmartTreeView1.SelectedItem


         ' Children of the datalink node get no merge node, but the new data-field row below is
         ' still started.
         If ItemTree.ParentItem Is NdDatalink Then
            'Do not add Childs to Datalink
         Else
            EnableButtons(True)
            If ItemTree.Items.Count = 0 Then
               ' A numeric leaf is itself a merge item, so a sibling is appended under its parent:
               ' with "0" and "1" present, index is 2 and "2" is added and selected.
               If IsNumeric(SmartTreeView1.SelectedItem.Text) Then

                  ParentText = ItemTree.ParentItem.Text

                  index = ItemTree.ParentItem.Items.Count
                  ItemTree.ParentItem.Items.Add(CStr(index))
                  SmartTreeView1.SelectedItem = ItemTree.ParentItem.Items(index)

               Else

                  ' A field leaf without merges first gets "0" and then "1", and "1" is selected,
                  ' so the first added merge is number 1.
                  ItemTree.Items.Add(CStr(0))
                  ParentText = ItemTree.Text

                  index = ItemTree.Items.Count
                  ItemTree.Items.Add(CStr(index))
                  SmartTreeView1.SelectedItem = ItemTree.Items(index)
               End If
            Else

               ' A node that already has merges gets the next number, equal to its current child
               ' count.
               ParentText = ItemTree.Text

               index = ItemTree.Items.Count
               ItemTree.Items.Add(CStr(index))
               SmartTreeView1.SelectedItem = ItemTree.Items(index)

            End If
         End If

         DataFieldNameFilter()

         If rFields IsNot Nothing Then
            rFields = Nothing
         End If

         'Put the new Row into EditMode
         rFields = Me.DvDataFields.AddNew

         TxtMerge.Text = CStr(index)
         TextBoxLocation.Text = CStr(0)
         '--Set Filters
         If IndexMode > 0 Then
            ' In index mode the UI field choices depend on the data field: "Firma" keeps only the
            ' '<None>' row, account names need ID_AccX >= 0, and activity or observation names
            ' need ID_ActX >= 0 with an ObsName. Any other name leaves the filter unchanged.
            Select Case Me.DataFieldName
               Case "Firma"
                  DvUIFields.RowFilter = "ID_UI_Fields = '<None>'"
               Case "AccCode", "AccName", "AccAtt", "CCNameDef", "SumCode3", "SumName3", "Profit/Loss", "SumCode1", "SumName1", "SumCode2", "SumName2", "Balance Name", "UnitName3"
                  DvUIFields.RowFilter = "ID_AccX >=  0"
               Case "ActCode", "ActName", "ActAtt", "ObsL1", "ObsL2", "ObsL3", "ObsL4", "ObsL5", "ObsL6", "ObsL7", "ObsL8", "CCName", "CCRank"
                  DvUIFields.RowFilter = "ID_ActX >= 0 AND ObsName IS NOT NULL"

            End Select
         Else
            Dim count As Integer

            ' Bounds come from the combo while rows are read from DvUIFields, so both must list
            ' the same rows in the same order. The match with ParentText ignores case.
            count = TeldenoUIFields.CmbIndex.Items.Count - 1

            For index = 0 To count
               If StrComp(ParentText, DvUIFields.Item(index).Item("ID_UI_Fields"), CompareMethod.Text) = 0 Then
                  TeldenoUIFields.CmbIndex.SelectedIndex = index
                  Exit For
               End If
            Next


         End If

         Me.ChkMandatory.Checked = True
         'Just enable the save and cancel buttons
         With TeldenoEditBar1
            .BtnSave.Enabled = True
            .BtnEdit.Enabled = False
            .BtnDelete.Enabled = False
            .BtnAdd.Enabled = False
            .BtnCancel.Enabled = True
         End With

         RaiseEvent btnEnable(False)

         ' Disabling the tree keeps the selection fixed while the new row is pending.
         Me.SmartTreeView1.Enabled = False

         TextBoxLocation.Focus()

         ItemTree = Nothing
      Catch ex As Exception
         MsgBox(ex.Message)
         If (rFields IsNot Nothing) Then
            rFields.CancelEdit()
         End If
      End Try

      ' Runs after the Try block on success and on failure, so listeners are always re-enabled.
      RaiseEvent btnEnable(True)

   End Sub

   ''' <summary>
   ''' Expects the selected node to be a merge item whose parent text is the UI field and whose
   ''' grandparent Tag is the data field name; both feed the row filter.
   ''' </summary>
   Public Sub UpdateMergeNode()


      Dim index As Integer
      Dim ParentText As String = ""

      Try
         'Check The Rows
         Dim Filed() As String = {"AccCode", "AccName", "AccAtt", "ActCode", "ActName", "ActAtt", "Firma", "Extra", "GenAtt", "Year", "Month", "Day", "value"}

         '--Getting Datarows

         DvDataFields.RowFilter = ("GlobalName= '" + Replace(GlobalName, "'", "''") + "' AND " +
                                   " SourceName = '" + Replace(SourceName, "'", "''") + "' AND " +
                                   " DataLinkName = '" + Replace(DataLinkName, "'", "''") + "' AND " +
                                   " DataFieldName = '" & SmartTreeView1.SelectedItem.ParentItem.ParentItem.Tag & "' AND " &
                                   " ID_UI_Fields = " &
                                   "'" & SmartTreeView1.SelectedItem.ParentItem.Text & "'")

         Dim count As Integer

         count = DvDataFields.Count

         ' Fewer than two matching rows means no merge is left. Calling Select() on the parent
         ' makes it the selected item, so the next Clear removes all of that parent's merge nodes.
         If count < 2 Then
            SmartTreeView1.Enabled = True
            SmartTreeView1.SelectedItem.ParentItem.Select()
            SmartTreeView1.SelectedItem.Items.Clear()
         Else

            DvDataFields.Sort = "MergeRank"

            SmartTreeView1.SelectedItem.ParentItem.Select()
            SmartTreeView1.SelectedItem.Items.Clear()

            ' One node is added per matching row, labelled 0 to count - 1, after the view has been
            ' sorted by MergeRank.
            For index = 0 To count - 1
               'Call to Add Merge Items
               SmartTreeView1.SelectedItem.Items.Add(CStr(index))
            Next
         End If

      Catch ex As Exception
         MsgBox(ex.Message)
      End Try
   End Sub

   Private Sub SmartTreeView1_DoubleClick(sender As Object, e As EventArgs) Handles SmartTreeView1.DoubleClick
      ' Double-click adds data only while Add is enabled, so it does nothing during an edit opened
      ' by AddMerge.
      If TeldenoEditBar1.BtnAdd.Enabled Then
         AddData()
      End If
   End Sub

   Public Sub ShowNodes(ByVal IsIndex As Boolean)
      ' Index mode shows the account, activity, sum-group and observation branches and hides
      ' dates, money, the third account and activity children, and the second and third general
      ' children.
      If IsIndex Then
         Dim ItemTree As Xceed.SmartUI.SmartItem = SmartTreeView1.Items(0)

         ItemTree.Items.Item("NdAcc").Items(2).Visible = False
         ItemTree.Items.Item("NdAct").Items(2).Visible = False
         ItemTree.Items.Item("NdDates").Visible = False
         ItemTree.Items.Item("NdGeneral").Visible = True
         ItemTree.Items.Item("NdGeneral").Items(1).Visible = False
         ItemTree.Items.Item("NdGeneral").Items(2).Visible = False
         ItemTree.Items.Item("NdMoney").Visible = False

         ItemTree.Items.Item("NdAct").Visible = True
         ItemTree.Items.Item("NdAcc").Visible = True
         ItemTree.Items.Item("NdSumGroup").Visible = True
         ItemTree.Items.Item("NdObs").Visible = True

         ItemTree.Refresh()
         ItemTree = Nothing

      Else
         Dim ItemTree As Xceed.SmartUI.SmartItem = SmartTreeView1.Items(0)

         ItemTree.Items.Item("NdAcc").Items(2).Visible = False
         ItemTree.Items.Item("NdAct").Items(2).Visible = False
         ItemTree.Items.Item("NdDates").Visible = False
         ItemTree.Items.Item("NdGeneral").Visible = True
         ItemTree.Items.Item("NdGeneral").Items(1).Visible = False
         ItemTree.Items.Item("NdGeneral").Items(2).Visible = False
         ItemTree.Items.Item("NdMoney").Visible = False

         ItemTree.Items.Item("NdAct").Visible = True
         ItemTree.Items.Item("NdAcc").Visible = True

         ItemTree.Items.Item("NdSumGroup").Visible = False
         ItemTree.Items.Item("NdObs").Visible = True

         ItemTree.Refresh()
         Me.SmartTreeView1.Refresh()


         ' After the shared reset and refresh, non-index mode hides sum-group and observation and
         ' makes every other branch and child visible.
         ItemTree.Items.Item("NdSumGroup").Visible = False
         ItemTree.Items.Item("NdObs").Visible = False

         ItemTree.Items.Item("NdAcc").Visible = True
         ItemTree.Items.Item("NdAcc").Items(2).Visible = True

         ItemTree.Items.Item("NdAct").Visible = True

         ItemTree.Items.Item("NdAct").Items(2).Visible = True

         ItemTree.Items.Item("NdDates").Visible = True
         ItemTree.Items.Item("NdGeneral").Visible = True
         ItemTree.Items.Item("NdGeneral").Items(1).Visible = True
         ItemTree.Items.Item("NdGeneral").Items(2).Visible = True
         ItemTree.Items.Item("NdMoney").Visible = True
         ItemTree.Refresh()
         ItemTree = Nothing
      End If
   End Sub


#End Region

End Class
