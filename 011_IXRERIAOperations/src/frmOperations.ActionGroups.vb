' Part of the operations form that checks the summary tree against the stored run settings and
' switches the active action group from the radio buttons. ChckExistingName goes through the
' top-level TreeViewSummary nodes. It uses each node's ImageIndex as a task type to pick which
' settings table to look the node text up in. Every miss is gathered into one message and shown in
' a single dialog. Each action-group handler sets _ActiveActionGroup before calling
' ShowActionList, so the list is built for the new group.
Imports IXRERIA.ConDataLib

Imports IXRERIA.XlsPivot

Partial Public Class frmOperations
  Inherits IXRERIA.UI.Forms.frmGradient

  ''' <summary>
  ''' Returns 0 when no checked node is missing and 1 when at least one is. Only top-level nodes are
  ''' visited, and nodes whose ImageIndex matches none of the cases are ignored.
  ''' </summary>
  Public Function ChckExistingName() As Long
    ChckExistingName = 0
    Dim Msg As String = ""
    For Each tn As TreeNode In TreeViewSummary.Nodes
      Select Case tn.ImageIndex
        Case RunOperationThread.TaskTypeID.Import
          Dim dr As dsRunSettings.tblDI_GlobalRow = Operations.DsRunSettings1.tblDI_Global.FindByGlobalName(tn.Text)
          If dr Is Nothing Then Msg &= "Item in Import :" & tn.Text & vbCrLf & vbCrLf
          dr = Nothing

        Case RunOperationThread.TaskTypeID.ImportIDX, RunOperationThread.TaskTypeID.ExportIDX
          If Not Operations.dsIMPEXPIDX1 Is Nothing Then
            ' DefaultView.Find needs a Sort key, and sorting on FilePath makes it match the node
            ' text against that column. Find gives -1 when nothing matches.
            Operations.dsIMPEXPIDX1.tblImExportIDX.DefaultView.Sort = "FilePath"
            Dim res As Int32 = Operations.dsIMPEXPIDX1.tblImExportIDX.DefaultView.Find(tn.Text)
            If res < 0 Then Msg &= "Item in Im\Export : " & tn.Text & vbCrLf & vbCrLf
          Else
            ' With no dataset loaded, every import/export node is reported, each with its own
            ' line.
            Msg &= "Operations.dsImpExpIDX1 Is Nothing :" & tn.Text & vbCrLf & vbCrLf
          End If

        Case RunOperationThread.TaskTypeID.CreateCube
          Dim dr3 As dsRunSettings.tblCrCCreateCubeRow = Operations.DsRunSettings1.tblCrCCreateCube.FindBySetName(tn.Text)
          If dr3 Is Nothing Then Msg &= "Item in Cube :" & tn.Text & vbCrLf & vbCrLf
          dr3 = Nothing

        Case RunOperationThread.TaskTypeID.DeleteData
          Dim res As dsRunSettings.tblDeleteDataRow = Operations.DsRunSettings1.tblDeleteData.FindByName(tn.Text)
          If res Is Nothing Then
            Msg &= "Item in Delete :" & tn.Text & vbCrLf & vbCrLf
          End If
          res = Nothing
      End Select

    Next

    ' Every report line is several characters long, so a length above 1 means at least one node
    ' was missing.
    If Msg.Length > 1 Then
      ChckExistingName = 1
      IXRERIA.Logs.Msg.MsgLogBox.MsgBox("The following item does not exist:" & vbCrLf & vbCrLf & Msg, MsgBoxStyle.Information)
    End If
  End Function

  Private Enum TreeViewDirection
    Up
    Down
  End Enum

#Region "Action Groups"
  ''' <summary>
  ''' Members take integer values from their order (Utilities is 0, ImportIDX is 1, and so on), so
  ''' inserting or reordering members changes those values.
  ''' </summary>
  Private Enum _ActionGroup
    Utilities '= For new sections
    ImportIDX
    ImportDataFile
    Cubes
    ExportIDX
    Deletes
    StopIfUnassigned
    RefreshXls '= Refresh Pivot Tables , connections etc.
    RunCommand
    RefreshPlan
    FlatPlan
    SendMail
    ZipXls
    PDFToXls
    TikReports
    ExcelHeaders
  End Enum

#End Region

  Private Sub RadioButtonCmdBat_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles RadioButtonCmdBat.CheckedChanged

    _ActiveActionGroup = frmOperations._ActionGroup.RunCommand
    ShowActionList()
  End Sub

  Private Sub RadioButtonFlatPlan_Click(sender As System.Object, e As System.EventArgs) Handles RadioButtonFlatPlan.Click
    ' This handler is wired to Click, while the other group buttons use CheckedChanged.
    _ActiveActionGroup = _ActionGroup.FlatPlan
    ShowActionList()
  End Sub

  Private Sub RadioButtonSendMail_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles RadioButtonSendMail.CheckedChanged
    _ActiveActionGroup = _ActionGroup.SendMail
    ShowActionList()
  End Sub

  Private Sub RadioButtonZipXls_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles RadioButtonZipXls.CheckedChanged
    _ActiveActionGroup = _ActionGroup.ZipXls
    ShowActionList()
  End Sub

  Private Sub RadioButtonPDFToExcel_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles RadioButtonPDFToExcel.CheckedChanged
    _ActiveActionGroup = _ActionGroup.PDFToXls
    ShowActionList()
  End Sub

  Private Sub RadioButtonExcelHeadersExcel_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles RadioButtonExcelHeaders.CheckedChanged
    _ActiveActionGroup = _ActionGroup.ExcelHeaders
    ShowActionList()
  End Sub

  Private Sub RadioButtontikReports_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles RadioButtontikReports.CheckedChanged
    _ActiveActionGroup = _ActionGroup.TikReports
    ShowActionList()
  End Sub

  Private Sub LinkLabel1_LinkClicked(sender As System.Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
    System.Diagnostics.Process.Start("https://videos.example/channel/help")
  End Sub

  Private Sub frmOperations_Shown(sender As System.Object, e As System.EventArgs) Handles Me.Shown
    ' The Tag holds the key passed to the translation lookup, and the text is replaced once the
    ' form is first shown.
    LinkLabel1.Text = IXRERIA.LANG.Language.ModLang.TXT(CStr(LinkLabel1.Tag), Nothing)
  End Sub

  Private Sub btnCopy_Click(sender As System.Object, e As System.EventArgs) Handles btnCopy.Click
    ' Any clipboard exception is caught and ignored, including the one SetText raises for an empty
    ' command line, so the click then does nothing further.
    Try
      My.Computer.Clipboard.Clear()
      My.Computer.Clipboard.SetText(txtCmdLine.Text)
      ' Focusing and selecting the text shows the user exactly what was copied.
      txtCmdLine.Focus()
      txtCmdLine.SelectAll()
    Catch ex As Exception

    End Try

  End Sub


End Class
