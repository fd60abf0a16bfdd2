' Lets the user view and change which controls of the host's command bar named by
' MELVOTIXCONTROLNAME are visible. On load the form is parented to the host window, a two-column
' checkbox list is set up, and FillList walks the bar up to three levels deep, filling the list
' and the parallel TagArr and CaptionArr arrays. Saving reads the checkboxes back through those
' arrays, sets each control's visibility and stores visibility and caption in the user registry.
' Resetting deletes the bar, reconnects a matching COM add-in and refills the list; each handler
' closes the form if the bar cannot be found.
Imports IXRERIA.UI.Forms
Imports IXRERIA.Logs

Friend Class frmMenus
    Inherits frmGradient

    Private Const MELVOTIXCONTROLNAME = "Melvotix17"
    ''' <summary>
    ''' Tags of the listed controls, 1-based: entry j belongs to list item j-1 and entry 0 is never
    ''' filled. CaptionArr uses the same layout.
    ''' </summary>
    Dim TagArr() As String
    Dim CaptionArr() As String
	Public Sub New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
		If IO.File.Exists(HelpFilePath) Then HelpProv.HelpNamespace = HelpFilePath

	End Sub

	''' <summary>
	''' Rebuilds the list and both arrays from scratch. It returns Nothing in every case, and it
	''' closes the form when the bar is missing.
	''' </summary>
	Private Function FillList()


		Dim wsh, wshFound, Mym, myMm, con

        On Error Resume Next
		' Under On Error Resume Next a failed lookup leaves mb as Nothing, which the check below
		' catches.
		Dim mb = xlHost.CommandBars(MELVOTIXCONTROLNAME)
		If mb Is Nothing Then
            Logs.Msg.MsgLogBox.MsgBox("MelvoTix Menu Is Nothing")
			Close()
			FillList = Nothing
			Exit Function
		End If
        On Error GoTo 0

		On Error Resume Next


        ' 500 is only a starting capacity; the arrays are trimmed to the item count at the end.
        ReDim TagArr(500)
        ReDim CaptionArr(500)

		' rw holds the 1-based position at each of the three levels, and the item text joins them,
		' so the first child of the third control under top-level control 2 is listed as 2-3-1.
		Dim rw(2) As Int16
		rw(0) = 0

		' j runs one ahead of the newest list index, so the item just added is j-1 and its tag
		' goes to TagArr(j).
		Dim j As Int16 = 1

		Me.ListBox1.Items.Clear()

		For Each wsh In mb.Controls

			With wsh

				rw(0) += 1
				ListBox1.Items.Add(CStr(rw(0)))
				' Items.Add with text creates one subitem holding that text, so the caption is
				' normally inserted as the second column.
				If ListBox1.Items(j - 1).SubItems.Count > 1 Then
					ListBox1.Items(j - 1).SubItems(1).Text = wsh.Caption
				Else
					ListBox1.Items(j - 1).SubItems.Insert(1, New ListViewItem.ListViewSubItem(Nothing, wsh.Caption))
				End If
                ListBox1.Items(j - 1).Checked = wsh.Visible
                TagArr(CInt(j)) = wsh.Tag
                CaptionArr(CInt(j)) = wsh.Caption
				j = j + 1
                ' Children are reached by finding the control again by its tag, searching
                ' recursively from its parent, and then enumerating its Controls; the same is done
                ' one level down.
                wshFound = wsh.Parent.FindControl(, , .Tag, , True)

                rw(1) = 0
                For Each Mym In wshFound.Controls
                    If Mym IsNot Nothing Then
                        rw(1) += 1

                        ListBox1.Items.Add(CStr(rw(0)) & "-" & CStr(rw(1)))

                        If ListBox1.Items(j - 1).SubItems.Count > 1 Then
                            ListBox1.Items(j - 1).SubItems(1).Text = Mym.Caption
                        Else
                            ListBox1.Items(j - 1).SubItems.Insert(1, New ListViewItem.ListViewSubItem(Nothing, Mym.Caption))
                        End If
                        ListBox1.Items(j - 1).Checked = Mym.Visible
                        TagArr(j) = Mym.Tag
                        CaptionArr(j) = Mym.Caption
                        j = j + 1
                        myMm = Mym.Parent.FindControl(, , Mym.Tag, , True)

                        rw(2) = 0
                        For Each con In myMm.Controls
                            If Not con Is Nothing Then
                                rw(2) += 1

                                ListBox1.Items.Add(CStr(rw(0)) & "-" & CStr(rw(1)) & "-" & CStr(rw(2)))

                                If ListBox1.Items(j - 1).SubItems.Count > 1 Then
                                    ListBox1.Items(j - 1).SubItems(1).Text = con.Caption
                                Else
                                    ListBox1.Items(j - 1).SubItems.Insert(1, New ListViewItem.ListViewSubItem(Nothing, con.Caption))
                                End If
                                ListBox1.Items(j - 1).Checked = con.Visible

                                TagArr(j) = con.Tag
                                CaptionArr(j) = con.Caption

								j = j + 1

							End If
						Next con
					End If

				Next
			End With

		Next

        ListBox1.Refresh()
        On Error GoTo 0
        ' After n items j is n+1, so the upper bound j-1 equals the item count.
        ReDim Preserve TagArr(j - 1)

        ReDim Preserve CaptionArr(j - 1)

    End Function

    Private Sub CmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        Close()
    End Sub
    Private Sub cmdReset_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdReset.Click


		On Error Resume Next

		Dim melvotixMenu = xlHost.CommandBars(MELVOTIXCONTROLNAME)
		If melvotixMenu Is Nothing Then
            Logs.Msg.MsgLogBox.MsgBox("MelvoTix Menu Is Nothing")
			Close()
			Return
		End If

        ' The bar is deleted, and captions and the add-in connection are set again, before
        ' FillList shows whatever bar exists afterwards.
        melvotixMenu.Delete()
        TikMenu.SetCaptionsInLanguage()

        Err.Clear()

        With xlHost

            For addinIndex As Short = 1 To .COMAddIns.Count

                ' Setting Connect to False and then True makes the host disconnect and reconnect
                ' the add-in with this ProgId.
                If .COMAddIns.Item(addinIndex).ProgId = "MivibexPlan4.Addin" Then

                    .COMAddIns.Item(addinIndex).Connect = False
                    .COMAddIns.Item(addinIndex).Connect = True
                End If

            Next

        End With

        ' Err was cleared above, so this prints the number of the last error raised in the
        ' reconnect loop, or 0.
        Debug.Print(Err.Number)

        FillList()
    End Sub

    Private Sub cmdResetRightClick_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdResetRightClick.Click

    End Sub
    Private Sub cmdSave_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSave.Click

		On Error Resume Next

		Dim melvotixMenu = xlHost.CommandBars(MELVOTIXCONTROLNAME)
		If melvotixMenu Is Nothing Then
            Logs.Msg.MsgLogBox.MsgBox("MelvoTix Menu Is Nothing")
			Close()
			Return
		End If


		' Index rw addresses TagArr(rw) and list item rw-1, following FillList's layout.
		For rw As Short = 0 To CShort(Me.ListBox1.Items.Count)
            Dim actionCtrl As Object = melvotixMenu.FindControl(Tag:=TagArr(rw), Recursive:=True)
			If Not actionCtrl Is Nothing Then
				' The control tagged ShowMenuForm is forced checked, so a save never hides it.
				If StrComp(TagArr(rw), "ShowMenuForm", CompareMethod.Text) = 0 Then
					ListBox1.Items(rw - 1).Checked = True
				End If
                actionCtrl.Visible = ListBox1.Items(rw - 1).Checked
                ' The checkbox is read back from the control, so it shows the visibility the host
                ' actually applied.
                ListBox1.Items(rw - 1).Checked = CBool(actionCtrl.Visible)
                ' Visibility and caption are stored per control under a key named after its tag.
                Win32ApiRegistration.RegKeyUserWrite("Visible", CStr(actionCtrl.Visible), "Menu\" & actionCtrl.Tag)
                Win32ApiRegistration.RegKeyUserWrite("Caption", actionCtrl.Caption, "Menu\" & actionCtrl.Tag)
            Else

                ' Rows whose tag no longer matches a control are unchecked.
                ListBox1.Items(rw - 1).Checked = False
            End If
		Next rw

    End Sub
    Private Sub frmMenus_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        On Error Resume Next
        Dim res = SetNewParent(Handle.ToInt32, xlHost.Hwnd)

        ' A help file name that exists relative to the startup folder is turned into a full path.
        If IO.File.Exists(Application.StartupPath & "\" & HelpProv.HelpNamespace) Then
            HelpProv.HelpNamespace = Application.StartupPath & "\" & HelpProv.HelpNamespace
        End If
        On Error GoTo 0

        Dim melvotixMenu = xlHost.CommandBars(MELVOTIXCONTROLNAME)
        If melvotixMenu Is Nothing Then
            Logs.Msg.MsgLogBox.MsgBox("MelvoTix Menu Is Nothing")
            Close()
            Return
        End If

        xlHost.ScreenUpdating = True

        With Me.ListBox1

            .MultiSelect = True

            ' Position takes a quarter of the width and Caption the remaining three quarters.
            .Columns.Add("Position", "Position", CInt(.Width / 4), System.Windows.Forms.HorizontalAlignment.Left, "")
            .Columns.Add("Caption", "Caption", CInt(.Width / 4 * 3), System.Windows.Forms.HorizontalAlignment.Left, "")

            .BorderStyle = System.Windows.Forms.BorderStyle.None
            .CheckBoxes = True

            FillList()


        End With

    End Sub
End Class
