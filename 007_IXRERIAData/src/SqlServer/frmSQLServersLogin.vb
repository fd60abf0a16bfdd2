' A login dialog for choosing a SQL Server instance and database, with Windows or SQL
' authentication, that stores the choice in shared connection settings. On load the server list is
' filled with the current server, the local instances read from the registry, and a browse entry
' that looks up network servers when chosen. Picking a server runs cmdOK, which lists that
' server's databases into txtDataBases. cmdSelect saves the server and database, checks that the
' database is compatible, runs its scripts, and restores the previous choice if the database is
' rejected. The Loading flag keeps cmdOK inert while the controls are being filled.
Imports IXRERIA.LANG.Language
Imports IXRERIA.Logs.Msg
Imports IXRERIA.Melvotix.Data
Imports IXRERIA.Melvotix.Registration
Imports System.Data.SqlClient

Namespace SqlServer

	Friend Class frmSQLServersLogin

#Region "CTor"
	''' <summary>
	''' Normal-mode constructor: Settingsmode is False, and unlike the other constructor it shows
	''' the current connection string in TxtConnection.
	''' </summary>
	Sub New()
		Xceed.SmartUI.Licenser.LicenseKey = "XXXXX-XXXXX-XXXXX-XXXX"
		'This call is required by the Windows Form Designer.
		Settingsmode = False

		InitializeComponent()
		chkAuthentication.Checked = NTAuthentication
		' ReadOnly is lifted only for the assignment and set again right after; BtnAdvanced_Click
		' does the same.
		TxtConnection.ReadOnly = False
		TxtConnection.Text = IXRERIA.Melvotix.Registration.SqlConstr(IXRERIA.Melvotix.Registration.TimeOut.Normal)
		TxtConnection.ReadOnly = True

		' Each caption is looked up in ModLang.TXT using the control's Tag as the key.
		chkAuthentication.Text = ModLang.TXT(chkAuthentication.Tag)

		Label1.Text = ModLang.TXT(Label1.Tag)
		Label2.Text = ModLang.TXT(Label2.Tag)
		Label4.Text = ModLang.TXT(Label4.Tag)
		Me.cmdCancel.Text = ModLang.TXT(cmdCancel.Tag)
		Me.cmdOK.Text = ModLang.TXT(cmdOK.Tag)
		Me.cmdSelect.Text = ModLang.TXT(cmdSelect.Tag)
		' Loading starts True from its initializer; clearing it here lets cmdOK act, and the Load
		' handler sets it again while it fills the server list.
		Loading = False
	End Sub
#End Region
#Region "CTor2"
	''' <summary>
	''' With SetMode True, cmdSelect writes the *Settings server and database values instead of the
	''' live ones; TxtConnection keeps its designer text.
	''' </summary>
	Sub New(ByVal SetMode As Boolean)
		Xceed.SmartUI.Licenser.LicenseKey = "XXXXX-XXXXX-XXXXX-XXXX"
		Settingsmode = SetMode
		'This call is required by the Windows Form Designer.
		InitializeComponent()
		chkAuthentication.Checked = NTAuthentication
		chkAuthentication.Text = ModLang.TXT(chkAuthentication.Tag)
		Label1.Text = ModLang.TXT(Label1.Tag)
		Label2.Text = ModLang.TXT(Label2.Tag)
		Label4.Text = ModLang.TXT(Label4.Tag)
		Me.cmdCancel.Text = ModLang.TXT(cmdCancel.Tag)
		Me.cmdOK.Text = ModLang.TXT(cmdOK.Tag)
		Me.cmdSelect.Text = ModLang.TXT(cmdSelect.Tag)
		Loading = False
	End Sub
#End Region
#Region "Private Variables"
	Dim pServerName As String
	Dim pDBname As String
	Dim Settingsmode As Boolean
	''' <summary>
	''' cmdOK_Click does nothing while this is True.
	''' </summary>
	Dim Loading As Boolean = True
#End Region
#Region "Public Properties"
	Friend Property ServerName() As String
		Get
			Return pServerName
		End Get
		Set(ByVal Value As String)
			pServerName = Value
		End Set
	End Property
	Friend Property DBname() As String
		Get
			Return pDBname
		End Get
		Set(ByVal Value As String)
			pDBname = Value
		End Set
	End Property
#End Region

	''' <summary>
	''' These mirror the text boxes through their TextChanged handlers.
	''' </summary>
	Private sUsername As String
	Private sPasswd As String


#Region "Login"
		''' <summary>
		''' A checked box means Windows authentication, so the user name and password fields are
		''' disabled. Also on CheckedChanged: Mono raises no CheckStateChanged when Checked is set
		''' in code (the constructors set it from the settings).
		''' </summary>
		Private Sub chkAuthentication_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkAuthentication.CheckStateChanged, chkAuthentication.CheckedChanged
			If chkAuthentication.CheckState = System.Windows.Forms.CheckState.Checked Then
				Frame1.Enabled = False
				Label1.Enabled = False
				Label2.Enabled = False
				txtPasswd.Enabled = False
				txtUsername.Enabled = False
			Else
				Frame1.Enabled = True
				Label1.Enabled = True
				Label2.Enabled = True
				txtPasswd.Enabled = True
				txtUsername.Enabled = True
			End If

		End Sub

		Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
			Me.Close()
		End Sub

		''' <summary>
		''' Applies the authentication choice, then fills txtDataBases through CreateDB.ListDb using
		''' the entered credentials and the chosen timeout; a False result ends the handler.
		''' </summary>
		Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
			If Not Loading Then
				MsgLogBox.LogTo = Logs.Msg.LogFile.LogDestiny.File
				Cursor = System.Windows.Forms.Cursors.WaitCursor
				Try
					' In Windows mode the stored SQL user and password are left as they were.
					If chkAuthentication.Checked Then
						NTAuthentication = True
						SSPIMode = True
					Else
						SQLPwd = txtPasswd.Text
						SQLUser = txtUsername.Text
						NTAuthentication = False
					End If

					Dim LogData As String = ModLang.TXT("Connect to Server :") & txtServer.Text & ModLang.TXT(" Database: ") & txtDataBases.Text
					MsgLogBox.LogWrite(LogData)
					SetInfo(LogData)

					If txtServer.Text.Length > 0 Then
						If Not CreateDB.ListDb(txtDataBases, txtServer.Text, txtUsername.Text, txtPasswd.Text, CInt(NumericUpDownTimeOut.Value)) Then
							Return
						End If
					Else
						' With no server text, ".\SQLEXPRESS" is tried first and "(Local)" only if
						' that listing fails.
						If Not CreateDB.ListDb(txtDataBases, ".\SQLEXPRESS", txtUsername.Text, txtPasswd.Text, CInt(NumericUpDownTimeOut.Value)) Then
							If Not CreateDB.ListDb(txtDataBases, "(Local)", txtUsername.Text, txtPasswd.Text, CInt(NumericUpDownTimeOut.Value)) Then
								Return
							End If
						End If
					End If
				Catch ex As Exception
					MsgLogBox.MsgBox(ex)
				Finally
					' Runs on the early Return paths too, so the status text and cursor are always
					' reset.
					SetInfo("")
					Cursor = System.Windows.Forms.Cursors.Default
				End Try
			End If
		End Sub

		Private Sub frmSQLServersLogin_Load(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
			Try
				Loading = True
				Dim instanceNames(0) As String
				Try
					' If the registry read throws, the error is only logged and loading goes on.
					instanceNames = IXRERIA.Win32.Registration.ReadRegistry(Microsoft.Win32.Registry.LocalMachine, "SOFTWARE\Microsoft\Microsoft SQL Server", "InstalledInstances")
				Catch ex As Exception
					MsgLogBox.LogWrite(ex)
				End Try

				With txtServer
					.BeginUpdate()
					.Items.Clear()
					Dim currentServer As String = SQLServerName
					.Items.Add(currentServer)
					Dim seqI As Short
					If Not IsNothing(instanceNames) Then
						For seqI = 0 To instanceNames.GetUpperBound(0)
							' StrComp returns 0 for equal strings and any nonzero result converts
							' to True, so an instance is added only when it differs from the
							' current server, ignoring case; for example, current ".\SQLEXPRESS"
							' and instance "sqlexpress" gives 0 and is skipped.
							If StrComp(currentServer, ".\" & instanceNames.GetValue(seqI), CompareMethod.Text) Then
								.Items.Add(".\" & instanceNames.GetValue(seqI))
							End If
						Next seqI
					End If
					' The browse entry goes last; txtServer_SelectedIndexChanged recognises it by
					' this same translated text.
					.Items.Add(ModLang.TXT("<Browse for more...>"))
					.EndUpdate()
					' This raises SelectedIndexChanged, which calls cmdOK.PerformClick; because
					' Loading is True, that click does nothing.
					.SelectedIndex = 0
				End With
			Catch ex As Exception
				MsgLogBox.MsgBox(ex)
			Finally
				Loading = False
			End Try

		End Sub

		Private Sub txtPasswd_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtPasswd.TextChanged
			sPasswd = txtPasswd.Text
		End Sub

		Private Sub txtUsername_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtUsername.TextChanged
			sUsername = txtUsername.Text
		End Sub

		''' <summary>
		''' Requires a database name, applies the authentication choice, saves the server and
		''' database, closes the form, writes the connection, then checks the database.
		''' </summary>
		Private Sub cmdSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSelect.Click
			MsgLogBox.LogWrite("Executing List db Query")

			Dim previousServer As String
			If txtDataBases.Items.Count = 0 Then
				If txtDataBases.Text.Length = 0 Then
					MsgLogBox.MsgBox(ModLang.TXT("select a Database"))
					Exit Sub
				End If
			Else
				If txtDataBases.Text.Length = 0 Then
					If Len(txtDataBases.Text) = 0 Then Exit Sub
					MsgLogBox.MsgBox(ModLang.TXT("select a Database"))
					Exit Sub
				End If
			End If

			Dim SaveConnection As String = IXRERIA.Melvotix.Registration.SqlConstr(IXRERIA.Melvotix.Registration.TimeOut.Normal)
			' The previous live server and database are kept so they can be restored if the new
			' database is incompatible.
			Dim previousDBName As String = SQLDBName
			previousServer = SQLServerName
			If chkAuthentication.Checked Then
				NTAuthentication = True
				SSPIMode = True
			Else
				SQLPwd = txtPasswd.Text
				SQLUser = txtUsername.Text
				NTAuthentication = False
			End If


			Try
				Dim Scr As AutoScript = Nothing
				If SettingsMode Then
					If txtDataBases.Text <> "" And txtDataBases.Text <> "" Then
						SQLServerNameSettings = txtServer.Text
						SQLDBNameSettings = txtDataBases.Text

					End If
					' Close does not end the handler; the connection is still written and checked
					' below.
					Me.Close()

				Else
					If txtDataBases.Text <> "" And txtDataBases.Text <> "" Then
						SQLServerName = txtServer.Text
						SQLDBName = txtDataBases.Text
						MsgLogBox.LogWrite("Server: " & SQLServerName)
						MsgLogBox.LogWrite("Db: " & SQLDBName)

					End If
					Me.Close()
				End If

				' Writes the connection using whichever server and database values were set above.
				IXRERIA.Melvotix.Registration.WriteSqlConnection()

				Try

					Scr = New AutoScript
					' The properties are set, the last script run and the scripts checked only for
					' a compatible database; if LastScript returns False the handler exits, and
					' Finally still disposes Scr.
					If Scr.chkCompatability Then
						Scr.SetDatabaseProps()

						If Not Scr.LastScript() Then Exit Sub
						Dim HasError As Boolean = Scr.CheckScript(True)
						Try
							Dim folderSelection As SelectFolder
							Try
								folderSelection = New SelectFolder
								' The first of the work folders becomes WorkPath; an error here is
								' shown and the checks go on.
								WorkPath = folderSelection.WorkFolders(0)
								MsgLogBox.LogWrite("Work Folder changed to: " & WorkPath)
							Catch ex As Exception
								MsgLogBox.MsgBox(ex)
							Finally
								folderSelection = Nothing
							End Try

						Catch ex As Exception

						End Try

						If HasError Then
							Dim strMSG As String = ModLang.TXT("Some scripts did not update the database") & vbCrLf & vbCrLf
							strMSG &= ModLang.TXT("Please go to option > check scripts")
							MsgLogBox.MsgBox(strMSG, MsgBoxStyle.Exclamation)
						End If

					Else

						MsgLogBox.MsgBox(ModLang.TXT("No compatible database") & vbCrLf & vbCrLf & ModLang.TXT("Please Select another database"), MsgBoxStyle.Exclamation)
						' Restores the live server and database saved earlier and writes the
						' connection again.
						SQLDBName = previousDBName
						SQLServerName = previousServer
						IXRERIA.Melvotix.Registration.WriteSqlConnection()
					End If
					MsgLogBox.LogWrite("Connection to Database Succesfull")


				Catch ex As Exception
					MsgLogBox.MsgBox(ex)

				Finally
					If Scr IsNot Nothing Then Scr.Dispose()
					Scr = Nothing
				End Try

			Catch ex As Exception
				MsgLogBox.MsgBox(ex)
			End Try


		End Sub
#End Region
#Region "Cambios de Objeto"
#Region "sServer"
		''' <summary>
		''' The browse entry is replaced by the servers found on the network; choosing any other
		''' entry lists its databases through cmdOK.
		''' </summary>
		Private Sub txtServer_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtServer.SelectedIndexChanged
			Dim serverBrowser As SqlServerEnumerator = Nothing
			Try

				Cursor = Cursors.WaitCursor
				Refresh()

				If txtServer.SelectedItem.ToString = ModLang.TXT("<Browse for more...>") Then
					SetInfo("Select Server")
					Cursor = Cursors.WaitCursor
					Refresh()

					serverBrowser = New SqlServerEnumerator

					Dim ServerList As Collection = Nothing
					serverBrowser.GetListOfServers(ServerList)

					With txtServer
						.BeginUpdate()
						' Removing the browse entry means it cannot be picked again; ServerList is
						' a one-based Collection, and blank names and the current server are
						' skipped.
						.Items.RemoveAt(.SelectedIndex)

						Dim i As Integer
						For i = 1 To ServerList.Count
							If ServerList(i) = "" Then Continue For
							If SQLServerName = ServerList(i) Then Continue For
							.Items.Add(ServerList(i))
						Next i
						' Index 0 is the current server added in the Load handler.
						.SelectedIndex = 0
						.EndUpdate()
					End With
				Else
					cmdOK.PerformClick()
				End If
			Catch ex As Exception

				MsgLogBox.MsgBox(ex)
			Finally
				Cursor = Cursors.Default
				Refresh()
				serverBrowser = Nothing
				SetInfo("")
			End Try
		End Sub

		''' <summary>
		''' OK and Select are enabled only while the server text is not empty.
		''' </summary>
		Private Sub txtServer_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtServer.TextChanged

			If txtServer.Text.Length = 0 Then
				cmdOK.Enabled = False
				cmdSelect.Enabled = False
			Else
				cmdOK.Enabled = True
				cmdSelect.Enabled = True
			End If
		End Sub
#End Region
#End Region

#Region "SetInfo"
		''' <summary>
		''' The repaint is forced so the text appears while long, blocking calls run on the UI
		''' thread.
		''' </summary>
		Public Sub SetInfo(ByVal Info As String)
			LabelInfo.Text = Info
			LabelInfo.Refresh()
			Me.Refresh()
		End Sub

#End Region
#Region "Advanced"
	''' <summary>
	''' The connection string is shown again after the dialog closes, even if it threw.
	''' </summary>
	Private Sub BtnAdvanced_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnAdvanced.Click
		Dim connectionSettingForm As frmConnectionSetting = Nothing
		Try
			connectionSettingForm = New frmConnectionSetting
			connectionSettingForm.ShowDialog()

		Catch ex As Exception
			MsgLogBox.MsgBox(ex)
		Finally
			If connectionSettingForm IsNot Nothing Then connectionSettingForm.Dispose()
			connectionSettingForm = Nothing
			TxtConnection.ReadOnly = False
			TxtConnection.Text = IXRERIA.Melvotix.Registration.SqlConstr(IXRERIA.Melvotix.Registration.TimeOut.Normal)
			TxtConnection.ReadOnly = True
		End Try
	End Sub
#End Region

#Region "Defecto del formulario"
	Private Shared m_vb6FormDefInstance As frmSQLServersLogin
	Private Shared m_InitializingDefInstance As Boolean
	''' <summary>
	''' Builds a normal-mode form on first use, or again after the old one was disposed;
	''' m_InitializingDefInstance is True only while that constructor runs, and assigning to
	''' DefInstance sets the value returned.
	''' </summary>
	Public Shared Property DefInstance() As frmSQLServersLogin
		Get
			If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
				m_InitializingDefInstance = True
				m_vb6FormDefInstance = New frmSQLServersLogin
				m_InitializingDefInstance = False
			End If
			DefInstance = m_vb6FormDefInstance
		End Get
		Set(ByVal Value As frmSQLServersLogin)
			m_vb6FormDefInstance = Value
		End Set
	End Property

#End Region

End Class
End Namespace
