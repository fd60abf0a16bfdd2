' Lets the user pick a cube, gather measures into a list and send them to a pivot table built in
' an Excel workbook. BtnSelectCube_Click replaces the shared clCubeSet with the connection
' dialog's settings. SelectCube then fills ListView1 from the measures schema rowset, and
' PopulateTemplateMeasures adds template measures read from an XML file. Buttons or drag and drop
' move items between ListView1 and ListMeasure. CmbOk_Click checks the file, page and cell fields
' and passes ListMeasure's names and tags, with clCubeSet's connection values, to
' XlsToPivot.SendToPivot. ImageIndex marks each item's kind: 0 and 2 for cube rows, and 1 for
' template or moved items, the only kind the one-item and all-items buttons into ListMeasure move.
Imports IXRERIA.Melvotix.Registration
Imports IXRERIA.LANG.Language.ModLang
Imports IXRERIA.Logs
Public Class frmSelectMeasToPivot

#Region "Cube class conection"
    ''' <summary>
    ''' Connection settings shared by every method that reads the cube: SelectCube,
    ''' PopulateTemplateMeasures, SetPosition and CmbOk_Click. BtnSelectCube_Click replaces the
    ''' whole object, so anything read from it reflects the last cube chosen.
    ''' </summary>
    Private clCubeSet As New ClDataSettings
#End Region

#Region "XML CubeList"
    ''' <summary>
    ''' DataLoad joins this file name to g_MelvotixPath and reads the file into the CubeList1
    ''' dataset.
    ''' </summary>
    Const xmlFilename As String = "CubeList.xml"
    Dim xmlFilePath As String
#End Region


    Private Sub frmSelectMeasToPivot_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The help file name is made absolute only when it is found in the startup folder.
        ' Otherwise it keeps its current value, and the F1 handler in frmSelectMeasToPivot_KeyDown
        ' shows whatever that value resolves to.
        If System.IO.File.Exists(Application.StartupPath + "\" + HelpProv.HelpNamespace) Then
            HelpProv.HelpNamespace = Application.StartupPath + "\" + HelpProv.HelpNamespace
        End If
        Me.WindowState = System.Windows.Forms.FormWindowState.Normal
    End Sub
    ''' <summary>
    ''' The getter returns the enum value 3 no matter what was assigned, and the setter discards its
    ''' value.
    ''' </summary>
    Public Property SetUi() As Xceed.SmartUI.UIStyle.UIStyle
        Get
            Return CType(3, Xceed.SmartUI.UIStyle.UIStyle)
        End Get
        Set(ByVal Value As Xceed.SmartUI.UIStyle.UIStyle)
        End Set
    End Property

    Private Sub CmbSelect_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Exit Sub

    End Sub
    ''' <summary>
    ''' Rebuilds ListView1 from the cube's measures in two passes over one rowset: first the rows
    ''' whose field 7 is below 125, with image 0, then those above 125, with image 2. A row whose
    ''' field 7 equals 125 passes neither test and is not listed. Field 3 supplies both the item
    ''' text and its first subitem.
    ''' </summary>
    Public Sub SelectCube()
        Me.ListMeasure.Clear()
        Dim Cat As ADODB.Recordset = Nothing
        Dim Itm As ListViewItem
        Try
            clCubeSet.adoCn.DefaultDatabase = clCubeSet.ConnectionCatalog
            Cat = clCubeSet.adoCn.OpenSchema(ADODB.SchemaEnum.adSchemaMeasures, System.Reflection.Missing.Value, System.Reflection.Missing.Value)
            ' Doubling each single quote keeps the cube name inside the quoted filter literal, so
            ' a cube named Sales'X becomes CUBE_NAME LIKE 'Sales''X'.
            Cat.Filter = "CUBE_NAME LIKE '" + Replace(clCubeSet.ConnectionCube, "'", "''") + "'"
            Cat.MoveFirst()
            ListView1.Clear()
            While Cat.EOF = False


                If Cat.Fields(7).Value < 125 Then 'Olap Measures

                    Itm = New ListViewItem(CStr(Cat.Fields(3).Value))
                    Itm.SubItems.Add(CStr(Cat.Fields(3).Value))
                    Itm.ImageIndex = 0
                    Me.ListView1.Items.Add(Itm)
                End If

                Cat.MoveNext()
            End While

            ' The second pass needs the cursor back at the first row, because the first pass left
            ' it at EOF.
            Cat.MoveFirst()
            While Cat.EOF = False
                If Cat.Fields(7).Value > 125 Then
                    Itm = New ListViewItem(CStr(Cat.Fields(3).Value))
                    Itm.SubItems.Add(CStr(Cat.Fields(3).Value))
                    Itm.ImageIndex = 2
                    Me.ListView1.Items.Add(Itm)

                End If
                Cat.MoveNext()
            End While
        Catch ex As System.Runtime.InteropServices.COMException
            Msg.MsgLogBox.MsgBox(ex, False)

        Catch ex As Exception
            Msg.MsgLogBox.MsgBox(ex, False)
        Finally
            ' The recordset is closed only if it was created and is still open, so a failure
            ' inside OpenSchema does not raise a second error here.
            If Cat IsNot Nothing AndAlso Cat.State = ADODB.ObjectStateEnum.adStateOpen Then Cat.Close()
        End Try
        Itm = Nothing
    End Sub
    ''' <summary>
    ''' Loads the cube list dataset from CubeList.xml. Read or parse errors are shown through
    ''' MsgLogBox and do not propagate, and the reader is closed afterwards either way.
    ''' </summary>
    Public Sub DataLoad()
        ' If CubeList.xml is not in g_MelvotixPath, the dataset is left unloaded and no message is
        ' shown.
        If Not System.IO.File.Exists(g_MelvotixPath + "\" + xmlFilename) Then Exit Sub
        xmlFilePath = g_MelvotixPath + "\" + xmlFilename
        If System.IO.File.Exists(xmlFilePath) Then
        Else
        End If
        'Read xml in dataset 
        Dim objXmlReader As New System.IO.StreamReader(xmlFilePath)
        Try
            Me.CubeList1.ReadXml(objXmlReader)
        Catch ex As System.Xml.XmlException
            Msg.MsgLogBox.MsgBox(ex, False)
        Catch ex As System.IO.FileNotFoundException
            Msg.MsgLogBox.MsgBox(ex, False)
        Catch ex As Exception
            Msg.MsgLogBox.MsgBox(ex, False)
        End Try
        objXmlReader.Close()
        objXmlReader = Nothing
    End Sub

    ''' <summary>
    ''' Points clCubeSet at the source path typed in TextCubePath, sets it to the XML source type
    ''' and opens the connection. Returns 0 on success and 100 after any exception, which is shown
    ''' to the user first.
    ''' </summary>
    Public Function SetPosition() As Long
        Try
            With clCubeSet
                .NameSet = ""
                .ConnectionSource = Me.TextCubePath.Text
                .ConnectionCatalog = clCubeSet.ConnectionCatalog
                .ConnectionCube = clCubeSet.ConnectionCube
                .ConnectionsType = SourceTypeCube.XML
                .OpenConnection()
            End With
        Catch ex As OleDb.OleDbException
            Msg.MsgLogBox.MsgBox(ex, False)
            Return 100
        Catch ex As System.Runtime.InteropServices.COMException
            Msg.MsgLogBox.MsgBox(ex, False)
            Return 100
        Catch ex As Exception
            Msg.MsgLogBox.MsgBox(ex, False)
            Return 100
        End Try
        Return 0
    End Function
#Region "XML Template Measures"
    ''' <summary>
    ''' Adds template measures for the current cube to ListView1 as image 1 items, with the
    ''' template's last child text in Tag. SelectCube must run first, because duplicates are
    ''' detected by comparing names against the items already in ListView1.
    ''' </summary>
    Private Sub PopulateTemplateMeasures()
        Dim strXmlPath As String
        Dim itm As System.Windows.Forms.ListViewItem
        Dim objFileInfo As New System.IO.FileInfo(clCubeSet.ConnectionSource)
        If clCubeSet.ConnectionsType = SourceTypeCube.XML Then
            strXmlPath = clCubeSet.ConnectionSource
            ' For an XML source, the last four characters of the source path are replaced by a
            ' folder of the same name holding one file per cube. For example, C:\data\cubes.cub
            ' with cube Sales gives C:\data\cubes\Sales.xml.
            strXmlPath = strXmlPath.Substring(0, strXmlPath.Length - 4) + "\" + clCubeSet.ConnectionCube + ".xml"
        Else  'it is general
            ' This branch also overwrites g_MelvotixPath with WorkPath.
            g_MelvotixPath = WorkPath
            strXmlPath = g_MelvotixPath.ToString + "\OlapMeasures\" + clCubeSet.ConnectionCube + ".xml"
        End If


        objFileInfo = New System.IO.FileInfo(strXmlPath)
        ' When no template file exists for the cube, the method returns without touching ListView1
        ' or reporting anything.
        If Not objFileInfo.Exists Then Exit Sub
        '** Add template measures from XML to ListView1 **
        Dim ss As New ListViewItem
        Dim xmlDoc As New Xml.XmlDocument

        ' A failed load is reported, except a missing file, which is ignored. Either way the
        ' document stays empty, the Template search finds no nodes and nothing is added.
        Try
            xmlDoc.Load(strXmlPath)
        Catch ex As System.IO.FileNotFoundException
        Catch ex As System.Xml.XmlException
            Msg.MsgLogBox.MsgBox(ex, False)
        Catch ex As Exception
            Msg.MsgLogBox.MsgBox(ex, False)
        End Try
        Dim xmlNodeList As System.Xml.XmlNodeList = xmlDoc.GetElementsByTagName("Template")
        ' Each Template element is read by its first attribute, used as the name, and its last
        ' child, whose text becomes the tooltip shown for the item. A name already present in
        ' ListView1, whether a cube measure or an earlier template, is skipped.
        For Each node As Xml.XmlNode In xmlNodeList
            Dim exists As Boolean = False, i As Integer
            For i = 0 To Me.ListView1.Items.Count - 1
                If ListView1.Items(i).Text = node.Attributes.Item(0).Value Then
                    exists = True
                    Exit For
                End If
            Next
            If Not exists Then
                itm = New System.Windows.Forms.ListViewItem(node.Attributes.Item(0).Value)
                itm.SubItems.Add(node.Attributes.Item(0).Value)
                itm.ImageIndex = 1
                itm.Tag = node.LastChild.InnerText
                Me.ListView1.Items.Add(itm)
            End If
        Next
        xmlDoc = Nothing

    End Sub
#End Region
    Private Sub ListView1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If Me.ListView1.SelectedItems.Count <= 0 Then Exit Sub

        ' Only template items (image 1) carry tooltip text in Tag, so other selections leave the
        ' tooltip unchanged.
        If Me.ListView1.SelectedItems.Item(0).ImageIndex <> 1 Then Exit Sub
        Me.ToolTip1.SetToolTip(ListView1, Me.ListView1.SelectedItems.Item(0).Tag)
    End Sub
    Private Sub ListView1_ItemDrag(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemDragEventArgs)
    End Sub
    Private Sub ListMeasure_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles ListMeasure.DragEnter
        e.Effect = DragDropEffects.Move
    End Sub

    ''' <summary>
    ''' Accepts the "text|tag" payload built by the ItemDrag handlers and adds it to ListMeasure as
    ''' an image 1 item. Drops without text data, or without a "|" separator, are ignored.
    ''' </summary>
    Private Sub ListMeasure_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles ListMeasure.DragDrop
        Dim myString As String = e.Data.GetData(DataFormats.Text)
        If myString Is Nothing Then Exit Sub
        Dim sa As String() = myString.Split("|")
        If sa.Length < 2 Then Exit Sub
        Dim itm As New ListViewItem
        itm.SubItems.Add(sa(0))
        itm.Text = sa(0)
        itm.Tag = sa(1)
        itm.ImageIndex = 1
        Me.ListMeasure.Items.Add(itm)
    End Sub

    ''' <summary>
    ''' Moves each selected image 1 item from ListView1 to ListMeasure by adding a copy and removing
    ''' the original. Cube measures (images 0 and 2) are left in place.
    ''' </summary>
    Private Sub BtnOneToMeasure_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnOneToMeasure.Click
        For Each lv As ListViewItem In Me.ListView1.SelectedItems
            If lv.ImageIndex = 1 Then
                Dim lviedit As New ListViewItem(lv.Text)
                lviedit.SubItems.Add(lv.SubItems(0).Text)
                lviedit.Tag = lv.Tag
                lviedit.ImageIndex = 1
                Me.ListMeasure.Items.Add(lviedit)
                lv.Remove()
            End If
        Next
    End Sub

    ''' <summary>
    ''' The reverse of BtnOneToMeasure_Click: selected image 1 items go back from ListMeasure to
    ''' ListView1.
    ''' </summary>
    Private Sub BtnReturnSelec_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnReturnSelec.Click
        For Each lv As ListViewItem In Me.ListMeasure.SelectedItems
            If lv.ImageIndex = 1 Then
                Dim lviedit As New ListViewItem(lv.Text)
                lviedit.SubItems.Add(lv.SubItems(0).Text)
                lviedit.Tag = lv.Tag
                lviedit.ImageIndex = 1
                Me.ListView1.Items.Add(lviedit)
                lv.Remove()
            End If
        Next
    End Sub

    Private Sub ListMeasure_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListMeasure.SelectedIndexChanged
        If Me.ListMeasure.SelectedItems.Count <= 0 Then Exit Sub
        If Me.ListMeasure.SelectedItems.Item(0).ImageIndex <> 1 Then Exit Sub

        Me.ToolTip1.SetToolTip(ListMeasure, Me.ListMeasure.SelectedItems.Item(0).Tag)
    End Sub

    ''' <summary>
    ''' Moves every image 1 item of ListView1 into ListMeasure, leaving cube measures behind.
    ''' </summary>
    Private Sub BtnAllToMeasure_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnAllToMeasure.Click
        ' Loops over a copy: Mono's ListView enumerator walks the live list, so removing skips every other item.
        For Each lv As ListViewItem In New ArrayList(Me.ListView1.Items)
            If lv.ImageIndex = 1 Then
                Dim lviedit As New ListViewItem(lv.Text)
                lviedit.SubItems.Add(lv.SubItems(0).Text)
                lviedit.Tag = lv.Tag
                lviedit.ImageIndex = 1
                Me.ListMeasure.Items.Add(lviedit)
                lv.Remove()
            End If
        Next
    End Sub

    ''' <summary>
    ''' Unlike the other move buttons, this one moves every item back, whatever its image, and each
    ''' copy is added with image 1.
    ''' </summary>
    Private Sub BtnReturnAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnReturnAll.Click
        ' A copy, as in BtnAllToMeasure_Click (Mono).
        For Each lv As ListViewItem In New ArrayList(Me.ListMeasure.Items)
            Dim lviedit As New ListViewItem(lv.Text)
            lviedit.SubItems.Add(lv.SubItems(0).Text)
            lviedit.Tag = lv.Tag
            lviedit.ImageIndex = 1
            Me.ListView1.Items.Add(lviedit)
            lv.Remove()
        Next

    End Sub

    Private Sub ListMeasure_ItemDrag(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemDragEventArgs) Handles ListMeasure.ItemDrag
        If Me.ListMeasure.SelectedItems.Count <= 0 Then Exit Sub

        ' The payload is the item text and tag joined by "|". The drop handlers split on it and
        ' read parts 0 and 1. DoDragDrop blocks until the drag ends, so the source item is removed
        ' only after a completed move.
        If Me.ListMeasure.DoDragDrop(Me.ListMeasure.SelectedItems.Item(0).Text + "|" & Me.ListMeasure.SelectedItems.Item(0).Tag, DragDropEffects.Move) = DragDropEffects.Move Then
            Me.ListMeasure.SelectedItems.Item(0).Remove()
        End If

    End Sub

    Private Sub ListView1_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs)
        e.Effect = DragDropEffects.Move
    End Sub


    Private Sub ListView1_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs)
        Dim myString As String = e.Data.GetData(DataFormats.Text)
        Dim sa As String() = myString.Split("|")
        Dim itm As New ListViewItem
        itm.SubItems.Add(sa(0))
        itm.Text = sa(0)
        itm.Tag = sa(1)
        itm.ImageIndex = 1
        Me.ListView1.Items.Add(itm)
    End Sub

    Private Sub BtnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub ListView1_DragEnter1(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles ListView1.DragEnter
        e.Effect = DragDropEffects.Move
    End Sub

    Private Sub ListView1_DragDrop1(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles ListView1.DragDrop
        Dim myString As String = e.Data.GetData(DataFormats.Text)
        If myString Is Nothing Then Exit Sub
        Dim sa As String() = myString.Split("|")
        If sa.Length < 2 Then Exit Sub
        Dim itm As New ListViewItem
        itm.SubItems.Add(sa(0))
        itm.Text = sa(0)
        itm.Tag = sa(1)
        itm.ImageIndex = 1
        Me.ListView1.Items.Add(itm)
    End Sub

    ''' <summary>
    ''' Mirrors ListMeasure_ItemDrag. The dragged ListView1 item is removed only when the target
    ''' reports a Move, and both lists' DragEnter handlers request one.
    ''' </summary>
    Private Sub ListView1_ItemDrag1(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemDragEventArgs) Handles ListView1.ItemDrag
        If Me.ListView1.SelectedItems.Count <= 0 Then Exit Sub

        If Me.ListView1.DoDragDrop(Me.ListView1.SelectedItems.Item(0).Text + "|" & Me.ListView1.SelectedItems.Item(0).Tag, DragDropEffects.Move) = DragDropEffects.Move Then
            Me.ListView1.SelectedItems.Item(0).Remove()
        End If

    End Sub

    Private Sub ListView1_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ListView1.MouseMove
    End Sub

    ''' <summary>
    ''' CheckFileExists is off, so the user can type the name of a workbook that does not exist yet.
    ''' The file name is only copied into TxtFile here.
    ''' </summary>
    Private Sub BtnSelXlFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSelXlFile.Click
        With OpenFileDialog1
            .RestoreDirectory = False
            .InitialDirectory = g_MelvotixPath
            .DefaultExt = "xlsx"
            .Filter = "Excel |*.xlsx;*.xls;*.xls?"
            .CheckFileExists = False
            If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                Me.TxtFile.Text = .FileName
            End If
        End With
    End Sub

    Private Sub frmSelectMeasToPivot_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
    End Sub

    Private Sub frmSelectMeasToPivot_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.F1 Then
            Help.ShowHelp(Me, HelpProv.HelpNamespace)
        End If
    End Sub

    ''' <summary>
    ''' Clears the error mark that CmbOk_Click sets, once the cell text is longer than two
    ''' characters. TxtFile_LostFocus uses the same limit and TxtPage_LostFocus a limit of one.
    ''' </summary>
    Private Sub TxtCell_LostFocus(ByVal sender As Object, ByVal e As EventArgs) Handles TxtCell.LostFocus
        If Me.TxtCell.Text.Length > 2 Then
            ErrorProvider1.SetError(Me.TxtCell, "")
        End If
    End Sub
    Private Sub TxtFile_LostFocus(ByVal sender As Object, ByVal e As EventArgs) Handles TxtFile.LostFocus
        If Me.TxtFile.Text.Length > 2 Then
            ErrorProvider1.SetError(Me.TxtFile, "")
        End If
    End Sub
    Private Sub TxtPage_LostFocus(ByVal sender As Object, ByVal e As EventArgs) Handles TxtPage.LostFocus
        If Me.TxtPage.Text.Length > 1 Then
            ErrorProvider1.SetError(Me.TxtPage, "")
        End If
    End Sub

    ''' <summary>
    ''' Shows the connection dialog with its name fields hidden. On OK it takes over that dialog's
    ''' settings object, shows its source, catalog and cube, and lists the cube's measures and then
    ''' its templates. Cancel, or an empty cube name, leaves without listing anything. The Finally
    ''' block disposes the dialog on every path, including those early exits.
    ''' </summary>
    Private Sub BtnSelectCube_Click(sender As Object, e As EventArgs) Handles BtnSelectCube.Click
        Dim frmOlapConnect As ch_frmConnection
        Try
            frmOlapConnect = New ch_frmConnection
            With frmOlapConnect
                .Label4.Visible = False
                .TxtName.Visible = False
                If .ShowDialog = Windows.Forms.DialogResult.OK Then
                    ListMeasure.Clear()
                    clCubeSet = Nothing
                    clCubeSet = .clCube
                    ' ListMeasure has already been cleared and clCubeSet replaced at this point,
                    ' so an empty cube name leaves the form with an empty target list and the new
                    ' settings.
                    If Len(clCubeSet.ConnectionCube) = 0 Then Exit Sub
                    With clCubeSet
                        TextCubePath.Text = .ConnectionSource
                        txtCatalog.Text = .ConnectionCatalog
                        TxtCube.Text = .ConnectionCube
                    End With
                    SelectCube()
                Else
                    Exit Sub
                End If
                Me.ToolTip1.SetToolTip(Me.TextCubePath, clCubeSet.ConnectionSource + vbCrLf + clCubeSet.ConnectionCube)
                Me.PopulateTemplateMeasures()
            End With
        Catch ex As Exception
            Msg.MsgLogBox.MsgBox(ex, False)
            Exit Sub
        Finally
            If frmOlapConnect IsNot Nothing Then frmOlapConnect.Dispose()
            frmOlapConnect = Nothing
        End Try
    End Sub

    Private Sub CmbOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmbOk.Click
        Try

            ' Each failed check below resets the result to None to keep the dialog open. All three
            ' checks run before exiting, so every empty field is flagged at once. The result is kept
            ' here, not in the form's DialogResult (nor in the Ok button's): Mono closes a modal form
            ' as soon as its DialogResult is OK, even when it is set back to None in the same click.
            Dim result As DialogResult = System.Windows.Forms.DialogResult.OK

            If Me.TxtCell.Text.Length < 2 Then
                ErrorProvider1.SetError(Me.TxtCell, TXT("Insert Cell", Nothing))
                result = Windows.Forms.DialogResult.None
            End If

            If Me.TxtFile.Text.Length < 2 Then
                ErrorProvider1.SetError(Me.TxtFile, "Select  File")
                result = Windows.Forms.DialogResult.None
            End If

            If Me.TxtPage.Text.Length < 1 Then
                ErrorProvider1.SetError(Me.TxtPage, "Select Page")
                result = Windows.Forms.DialogResult.None
            End If
            If result = Windows.Forms.DialogResult.None Then Exit Sub

            Dim Xl As New IXRERIA.XlsPivot.XlsToPivot


            ' Items with image 0 are dropped so that only the remaining measures reach the pivot
            ' builder.
            For Each itm In New ArrayList(Me.ListMeasure.Items) ' a copy, as in BtnAllToMeasure_Click (Mono)
                If itm.ImageIndex = 0 Then   'remove cube members
                    itm.Remove()
                End If
            Next

            Dim ary() As String, aryDes() As String, il As Integer
            ' A nonzero count converts to True. The two arrays are filled in parallel, so ary(i)
            ' is an item's text and aryDes(i) its tag.
            If Me.ListMeasure.Items.Count Then
                ReDim ary(Me.ListMeasure.Items.Count - 1)
                ReDim aryDes(Me.ListMeasure.Items.Count - 1)

                For il = 0 To Me.ListMeasure.Items.Count - 1
                    ary(il) = Me.ListMeasure.Items.Item(il).Text
                    aryDes(il) = Me.ListMeasure.Items.Item(il).Tag

                Next

            Else
                ' With no measures left, one-element arrays holding empty strings are passed
                ' instead of empty arrays.
                ReDim aryDes(0)
                ReDim ary(0)
                ary(0) = ""
                aryDes(0) = ""
            End If
            ' The form stays minimized while SendToPivot runs and is restored on both the success
            ' and the failure branch.
            Me.WindowState = System.Windows.Forms.FormWindowState.Minimized
            Try
                Dim OverW As Boolean = False
                If Me.ChckOverwrite.CheckState = CheckState.Checked Then
                    OverW = True
                Else
                    OverW = False

                End If


                ' A True result is treated as a failed build: the form stays open with
                ' DialogResult None so the user can retry. False reports success, sets
                ' DialogResult to OK and hides the form.
                If Xl.SendToPivot(Me.clCubeSet.ConnectionProvider, Me.clCubeSet.ConnectionSource, Me.clCubeSet.ConnectionCatalog, Me.clCubeSet.ConnectionCube, Me.TxtFile.Text, Me.TxtPage.Text, Me.TxtCell.Text, OverW, ary, aryDes) Then
                    Msg.MsgLogBox.MsgBox(TXT("Pivot table was not Builded.Try Again", Nothing), MsgBoxStyle.Information, Me.Text)
                    Me.WindowState = System.Windows.Forms.FormWindowState.Normal
                    Me.DialogResult = Windows.Forms.DialogResult.None
                Else

                    Msg.MsgLogBox.MsgBox(TXT("Pivot table was Builded Succefully", Nothing), MsgBoxStyle.Information, Me.Text)
                    Me.WindowState = System.Windows.Forms.FormWindowState.Normal
                    Xl = Nothing
                    Me.DialogResult = Windows.Forms.DialogResult.OK
                    Me.Hide()
                End If

            Catch ex As System.Exception
                Msg.MsgLogBox.MsgBox(ex, False)
                Me.DialogResult = Windows.Forms.DialogResult.None
            Finally
                Xl = Nothing

            End Try
        Catch ex As System.Exception
            Msg.MsgLogBox.MsgBox(ex, False)
            Me.DialogResult = Windows.Forms.DialogResult.None
        End Try

    End Sub

End Class
