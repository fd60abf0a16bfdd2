' Keeps per-database index export settings in a local XML dataset under the registration work
' path, and writes index tables into an Excel index workbook. LoadFromXml reads that dataset and
' converts an older sets file into the current name when only the old one exists. ExportToTik
' synchronizes metadata through a table adapter, saves the settings and asks the user to confirm
' unless in script mode. It then fills the workbook through CreateTikIdx while the thread culture
' is switched to the Excel locale. ScriptExportToTik rebuilds Settings from a saved row matched by
' file path and runs the same export without prompts; progress is reported through the Status
' event.
Imports IXRERIA.LANG, IXRERIA.Logs.Msg, CONDL = IXRERIA.MelvoTix.Data

Public Class ExportIDX

#Region "Original SearchC5"
	Private Const xmlDataSetFile As String = "IXRERIA.IDX.Sets.xml"
    Private Const xmlDataSetFileOld As String = "MivibexSets.xml"

    Private Const LocalSetsFile As String = "IXRERIA.IDX.Sets.xml"

	Public Event Status(ByVal strStatus As String)
	''' <summary>
	''' Converts the old sets file into the current file name by replacing the first namespace URI
	''' with the second on each line that contains it. The old file is left in place, and an
	''' existing new file is overwritten.
	''' </summary>
	Public Sub UpdateC5MivibexSetsxmlToC17format3()
		Try
            Dim tXmlpath As String = IXRERIA.Melvotix.Registration.WorkPath
            Dim chkUrisearch As Object = "http://tempuri.org/"
            Dim chkUriconti As Object = "http://vendor.example/"
            ' Lines are compared and replaced as plain text, so a URI split across two lines is
            ' not converted.
            Dim xmlText As Object = IO.File.ReadAllLines(tXmlpath & "\" & xmlDataSetFileOld)
            For i As Integer = 0 To xmlText.Length - 1
                If xmlText(i).ToString.Contains(chkUrisearch) Then
                    xmlText(i) = xmlText(i).ToString.Replace(chkUrisearch, chkUriconti)
                End If
            Next
            IO.File.WriteAllLines(tXmlpath & "\" & xmlDataSetFile, xmlText)
        Catch ex As Exception
			MsgBox(ex)
		End Try
	End Sub
#End Region

#Region "Local Setting"
    ''' <summary>
    ''' Returns Nothing when neither file exists. When only the old file exists, this call converts
    ''' it and then ends without a Return, so it yields Nothing, and the next call reads the
    ''' converted file.
    ''' </summary>
    Private Function LoadFromXml() As CONDL.dsLocalSettings
        Try
            Dim Dss As New CONDL.dsLocalSettings
            Dim tXmlpath As String = IXRERIA.Melvotix.Registration.WorkPath & "\" & LocalSetsFile
            Try
                If IO.File.Exists(tXmlpath) Then
                    Dss.ReadXml(tXmlpath)
                    Return Dss
                Else
                    If IO.File.Exists(IXRERIA.Melvotix.Registration.WorkPath & "\" & xmlDataSetFileOld) Then
                        UpdateC5MivibexSetsxmlToC17format3()
                    Else
                        LogWrite(tXmlpath & " " & Language.ModLang.TXT("Not Found"))
                        Return Nothing
                    End If
                End If
            Catch ex As Exception
                MsgBox(ex)
            Finally
                ' Clearing the local after Return has been evaluated does not affect the dataset
                ' already handed to the caller.
                Dss = Nothing
            End Try
        Catch ex As Exception
            MsgBox(ex)
        End Try
    End Function
    ''' <summary>
    ''' Each read reloads the dataset from disk, so callers get a fresh copy with no pending edits.
    ''' </summary>
    ReadOnly Property XmlData() As CONDL.dsLocalSettings
        Get
            Return LoadFromXml()
        End Get
    End Property
    ''' <summary>
    ''' Returns only the rows whose DataBase equals DataBaseName under a case-insensitive text
    ''' comparison. For example, "Sales" keeps rows stored as "SALES" or "sales". If LoadFromXml
    ''' returns Nothing, the getter also returns Nothing.
    ''' </summary>
    ReadOnly Property XmlData(ByVal DataBaseName As String) As CONDL.dsLocalSettings
        Get
            Try
                Dim dsLocalSettings As CONDL.dsLocalSettings
                Try
                    dsLocalSettings = LoadFromXml()
                    If dsLocalSettings IsNot Nothing Then
                        ' Walking from the last index down keeps the remaining indexes valid while
                        ' rows are deleted.
                        For i As Integer = dsLocalSettings.tblImExportIDX.Rows.Count - 1 To 0 Step -1
                            Dim Row As CONDL.dsLocalSettings.tblImExportIDXRow = dsLocalSettings.tblImExportIDX.Rows(i)
                            If StrComp(Row.DataBase, DataBaseName, CompareMethod.Text) <> 0 Then
                                Row.Delete()
                            End If
                        Next
                        ' Delete only marks loaded rows as deleted; AcceptChanges removes them, so
                        ' the returned tables hold only matching rows.
                        dsLocalSettings.AcceptChanges()
                        Return dsLocalSettings
                    End If
                Catch ex As Exception
                    MsgBox(ex)
                    Return Nothing
                Finally
                    dsLocalSettings = Nothing
                End Try
            Catch ex As Exception
                MsgBox(ex)
                Return Nothing
            End Try
        End Get
    End Property
#End Region

#Region "User Sets"
	''' <summary>
	''' Holds one export configuration: the index source, the target workbook path, the
	''' AccX/ActX/ObsName selection and which sections to include. SaveAsXml persists it as a row of
	''' tblImExportIDX.
	''' </summary>
	Class Settings
		Private m_IDX As DefIndexes
		Private m_FilePath As String
		Private m_AccX As Short
		Private m_ActX As Short
		Private m_ObsName As String
		Private m_IncludeObs As Boolean
		Private m_IncludeAcc As Boolean
		Private m_IncludeAct As Boolean
		Private m_InludeSSG As Boolean
		Public Property IDX() As DefIndexes
			Get
				Return m_IDX
			End Get
			Set(ByVal Value As DefIndexes)
				m_IDX = Value
			End Set
		End Property
		Public Property FilePath() As String
			Get
				Return m_FilePath
			End Get
			Set(ByVal Value As String)
				' Surrounding spaces are trimmed so the path compares equal to the trimmed paths
				' ScriptExportToTik looks up.
				Value = Trim(Value)
				m_FilePath = Value
			End Set
		End Property
		Public Property AccX() As Short
			Get
				Return m_AccX
			End Get
			Set(ByVal Value As Short)
				m_AccX = Value
			End Set
		End Property
		Public Property ActX() As Short
			Get
				Return m_ActX
			End Get
			Set(ByVal Value As Short)
				m_ActX = Value
			End Set
		End Property
		Public Property ObsName() As String
			Get
				Return m_ObsName
			End Get
			Set(ByVal Value As String)
				m_ObsName = Value
			End Set
		End Property
		Public Property IncludeAcc() As Boolean
			Get
				Return m_IncludeAcc
			End Get
			Set(ByVal Value As Boolean)
				m_IncludeAcc = Value
			End Set
		End Property
		Public Property IncludeAct() As Boolean
			Get
				Return m_IncludeAct
			End Get
			Set(ByVal Value As Boolean)
				m_IncludeAct = Value
			End Set
		End Property
		Public Property IncludeObs() As Boolean
			Get
				Return m_IncludeObs
			End Get
			Set(ByVal Value As Boolean)
				m_IncludeObs = Value
			End Set
		End Property
		Public Property IncludeSSG() As Boolean
			Get
				Return m_InludeSSG
			End Get
			Set(ByVal Value As Boolean)
				m_InludeSSG = Value
			End Set
		End Property
		''' <summary>
		''' Upserts this configuration into the local sets file. When the file is missing it starts
		''' from an empty dataset and logs that, and WriteXml then creates the file.
		''' </summary>
		Public Sub SaveAsXml()
			Try
                Dim Dss As New CONDL.dsLocalSettings
                Dim XmlPath As String = IXRERIA.Melvotix.Registration.WorkPath & "\" & LocalSetsFile
				Try
					If IO.File.Exists(XmlPath) Then
						Dss.ReadXml(XmlPath)
                    Else
    					LogWrite(XmlPath & " " & Language.ModLang.TXT("Not Found"))
					End If
				Catch ex As Exception
					MsgBox(ex)
					Exit Sub
				End Try
				' This covers a .xlsx target that does not exist yet while the same path without
				' its last character does, e.g. "C:\idx.xlsx" missing and "C:\idx.xls" present.
				' Every second-level FilePath node of a separately loaded XmlDocument is then set
				' to the current path.
				If FilePath.EndsWith(".xlsx", StringComparison.OrdinalIgnoreCase) And Not IO.File.Exists(FilePath) And IO.File.Exists(FilePath.Substring(0, FilePath.Length - 1)) Then
                    Dim doc As New System.Xml.XmlDocument()
                    doc.Load(XmlPath)
					Dim root As System.Xml.XmlNode = doc.DocumentElement
					For Each CurrentNode As System.Xml.XmlNode In root.ChildNodes
						For Each ChildNode As System.Xml.XmlNode In CurrentNode.ChildNodes
							Console.WriteLine(ChildNode.InnerText)
							If ChildNode.Name = "FilePath" Then
								ChildNode.InnerText = Me.FilePath
							End If
						Next
                    Next
				End If
                ' A row is identified by DataBase, FilePath, AccX, ActX and ObsName together.
                ' Single quotes are doubled for the filter literal, so an ObsName of Site's
                ' becomes 'Site''s'.
                Dim IsFound As CONDL.dsLocalSettings.tblImExportIDXRow() = Dss.tblImExportIDX.Select("[DataBase] = '" & Replace(IXRERIA.Melvotix.Registration.SQLDBName, "'", "''") & "' AND [FilePath] = '" & Replace(Me.FilePath, "'", "''") & "' AND [AccX] = " & Me.AccX & " AND [ActX] = " & Me.ActX & " AND [ObsName] = '" & Replace(Me.ObsName, "'", "''") & "'")
                ' A non-zero Length converts to True. Only the first match's include flags are
                ' updated; its key columns already equal these values.
                If IsFound.Length Then
                    With IsFound(0)
                        .FilePath = Me.FilePath
                        .ExportAccs = Me.IncludeAcc
                        .ExportSSGs = Me.IncludeSSG
                        .ExportActs = Me.IncludeAct
                        .ExportObs = Me.IncludeObs
                    End With
                Else
                    Dim NewRow As CONDL.dsLocalSettings.tblImExportIDXRow = Dss.tblImExportIDX.NewtblImExportIDXRow
                    With NewRow
                        .DataBase = IXRERIA.Melvotix.Registration.SQLDBName
                        .AccX = Me.AccX
                        .ActX = Me.ActX
                        .ObsName = Me.ObsName
                        .FilePath = Me.FilePath
                        .ExportAccs = Me.IncludeAcc
                        .ExportSSGs = Me.IncludeSSG
                        .ExportActs = Me.IncludeAct
                        .ExportObs = Me.IncludeObs
                    End With
                    Dss.tblImExportIDX.AddtblImExportIDXRow(NewRow)
                End If
                Dss.WriteXml(XmlPath)
            Catch ex As Exception
				MsgBox(ex)
			End Try
		End Sub
	End Class
    ''' <summary>
    ''' Runs in order: metadata sync, optional settings save and confirmation, then the workbook
    ''' fill. ScriptMode suppresses the dialogs and the save, and closes the workbook instead of
    ''' handing it to the user.
    ''' </summary>
    Sub ExportToTik(ByVal Settings As Settings, Optional ByVal ScriptMode As Boolean = False, Optional ByVal CreateObj As Boolean = True, Optional ByVal xlVisible As Boolean = False)
        Try
            Dim tda As New CONDL.DSindexesTA.ImportIndexesTableAdapter
            Try
                ' The default-constructed adapter is replaced by one using the connection string
                ' built with the Md1Min timeout.
                tda = New CONDL.DSindexesTA.ImportIndexesTableAdapter(IXRERIA.Melvotix.Registration.SqlConstr(IXRERIA.Melvotix.Registration.TimeOut.Md1Min))
                ' The adapter's Info messages are re-raised as Status; the handler is removed in
                ' Finally so repeated exports do not stack handlers.
                AddHandler tda.Info, AddressOf RaiseInfoEvent
                Dim synchro As String
                ' The flag string has one character per section, in the order SSG, Acc, Act, Obs.
                ' For example, SSG on, Acc off, Act on and Obs on gives "1011".
                If Settings.IncludeSSG Then
                    synchro = "1"
                Else
                    synchro = "0"
                End If
                If Settings.IncludeAcc Then
                    synchro = synchro & "1"
                Else
                    synchro = synchro & "0"
                End If
                If Settings.IncludeAct Then
                    synchro = synchro & "1"
                Else
                    synchro = synchro & "0"
                End If
                If Settings.IncludeObs Then
                    synchro = synchro & "1"
                Else
                    synchro = synchro & "0"
                End If
                tda.SinchronizeMetadata(synchro)
            Catch ex As Exception
                MsgBox(ex)
            Finally
                RemoveHandler tda.Info, AddressOf RaiseInfoEvent
                tda = Nothing
            End Try
        Catch ex As Exception
        End Try

        If Not ScriptMode Then
            Try
                ' The settings are saved before the confirmation prompts, so they persist even if
                ' the user cancels.
                Settings.SaveAsXml()
            Catch ex As Exception
                MsgBox(ex)
            End Try
        End If

        If Not ScriptMode Then
            If Not IO.File.Exists(Settings.FilePath) Then
                If MsgBox("File " & Settings.FilePath & " not found..." & vbCrLf & vbCrLf & _
                "Create a new Indexfile (" & Settings.FilePath & ")?", vbOKCancel) = DialogResult.OK Then
                Else
                    MsgBox("Operation aborted by user...")
                    Exit Sub
                End If
            Else
                If MsgBox("Overwrite excisting " & Settings.FilePath & "?", _
                    vbOKCancel + vbCritical + vbDefaultButton2, "Overwrite?") _
                    = vbCancel Then
                    MsgBox("Canceled Operation by user...")
                    Exit Sub
                End If
            End If
        End If

        ' The current culture is captured so the Finally block can restore it after Excel work
        ' under LocaleXlApp.
        Dim ThisThread As System.Threading.Thread = System.Threading.Thread.CurrentThread
        Dim Culture As System.Globalization.CultureInfo = ThisThread.CurrentCulture
        Try
            Dim strBase As String = IXRERIA.Melvotix.Registration.SQLDBName

            ThisThread.CurrentCulture = New System.Globalization.CultureInfo(IXRERIA.Melvotix.Registration.LocaleXlApp)
            Dim dbf As New CreateTikIdx
            Dim mArr As Array

            dbf.UpdateSheets = False

            RaiseEvent Status(Language.ModLang.TXT("Open Excel"))
            Try
                ' If opening fails, the workbook wrapper is disposed and the error is rethrown to
                ' the outer handler, which skips all writing.
                dbf.OpenIdxWb(Settings.FilePath, xlVisible, CreateObj, Not ScriptMode)
            Catch
                dbf.Dispose()
                Throw
            End Try
            Try
                dbf.Cells("DataBase") = strBase
                If Settings.IncludeObs Then
                    Dim Swhere As String
                    Swhere = "[ID_ActX] = " & Settings.ActX & " AND [ObsName] = '" & Replace(Settings.ObsName, "'", "''") & "' AND [CCname] <> '' "
                    ' Obs rows are limited to the selected ActX and ObsName with a non-empty
                    ' CCname, and ordered by CCrank. Clone gives the writer its own array of the
                    ' selected rows.
                    mArr = Settings.IDX.DsIndexes1.tblIDXObs.Select(Swhere, "[CCrank] ASC").Clone
                    dbf.CostCenterstoTik(mArr)
                    RaiseEvent Status(Language.ModLang.TXT("Writing Obs"))
                    dbf.Cells("OBSincluded") = True
                Else
                    ' The included flags are written in both branches, so the workbook records
                    ' which sections it contains.
                    dbf.Cells("OBSincluded") = False
                End If
                dbf.Cells("OBSname") = Settings.ObsName
                If Settings.IncludeAct Then
                    RaiseEvent Status(Language.ModLang.TXT("Writing Activity"))
                    mArr = Settings.IDX.DsIndexes1.tblIDXActivities.Select("[ID_ActX] = " & Settings.ActX & " AND [ObsName] = '" & Replace(Settings.ObsName, "'", "''") & "'", "[Firma] ASC, [ActCode] ASC").Clone
                    dbf.ActivitiestoTiK(mArr)
                    dbf.Cells("ActsIncluded") = True
                Else
                    dbf.Cells("ActsIncluded") = False
                End If
                dbf.Cells("ActX") = Settings.ActX
            Catch ex As Exception
                MsgBox(ex)
            End Try

            Try
                If Settings.IncludeSSG Then
                    RaiseEvent Status(Language.ModLang.TXT("Writing SSG"))
                    Dim Arr3, Arr2, Arr1 As Array
                    Arr3 = Settings.IDX.DsIndexes1.tblIDXSumGroup3.Select("[ID_AccX] = " & Settings.AccX, "[SumCode3] ASC").Clone
                    Arr2 = Settings.IDX.DsIndexes1.tblIDXSumGroup2.Select("[ID_AccX] = " & Settings.AccX, "[SumCode2] ASC").Clone

                    Arr1 = Settings.IDX.DsIndexes1.tblIDXSumGroup1.Select("[ID_AccX] = " & Settings.AccX, "[SumCode1] ASC").Clone

                    ' GetUpperBound(0) is -1 for an empty selection, so summary groups are written
                    ' only when level 3 has rows. SSG3toTiK also receives the level 2 and level 1
                    ' upper bounds; for example, five level-2 rows pass 4.
                    If Arr3.GetUpperBound(0) <> -1 Then
                        dbf.SSG3toTiK(Arr3, Arr2.GetUpperBound(0), Arr1.GetUpperBound(0))
                        dbf.SSG1toTiK(Arr1)
                        dbf.SSG2toTiK(Arr2)
                    End If
                    dbf.Cells("SSGIncluded") = True
                Else
                    dbf.Cells("SSGIncluded") = False
                End If

                If Settings.IncludeAcc Then
                    RaiseEvent Status(Language.ModLang.TXT("Writing Account"))
                    ' Accounts are filtered by AccX, ActX and ObsName. IncludeSSG is passed so the
                    ' account writer knows whether summary-group sheets were filled.
                    mArr = Settings.IDX.DsIndexes1.tblIDXAccounts.Select("[ID_AccX] = " & Settings.AccX & " AND [ID_ActX] = " & Settings.ActX & " AND [ObsName] = '" & Replace(Settings.ObsName, "'", "''") & "'", "[Firma] ASC, [AccCode] ASC").Clone
                    dbf.AccountstoTiK(mArr, Settings.IncludeSSG)
                    dbf.Cells("AccsIncluded") = True
                Else
                    dbf.Cells("AccsIncluded") = False
                End If
                dbf.Cells("AccX") = Settings.AccX

                RaiseEvent Status(Language.ModLang.TXT("Fix Names"))
                ' Runs after every section has been written, so it sees the final workbook
                ' content.
                dbf.FixNames()
            Catch ex As Exception
                MsgBox(ex)
            Finally
                ' In script mode the workbook is closed. Otherwise it is handed to the user; in
                ' both cases the wrapper is disposed afterwards.
                If ScriptMode Then
                    dbf.CloseIdxWb()
                Else
                    dbf.ExceltoUsercontrol()
                End If
                dbf.Dispose()
                dbf = Nothing
            End Try
            ' Reached whenever the workbook opened, because errors in the two writing blocks are
            ' caught and shown inside them.
            RaiseEvent Status(Language.ModLang.TXT("Export Succesfully"))
        Catch ex As Exception
            MsgBox(ex)
        Finally
            ' Restores the caller's culture even when opening the workbook failed.
            ThisThread.CurrentCulture = Culture
            If ScriptMode = False Then
                MsgBox("Finished")
            End If
        End Try
    End Sub
    Sub New()
        ' Each new instance sets the Logs.Msg log destination to SqlOnly.
        IXRERIA.Logs.Msg.MsgLogBox.LogTo = IXRERIA.Logs.Msg.LogFile.LogDestiny.SqlOnly
    End Sub

    Private Sub RaiseInfoEvent(ByVal Info As String)
        RaiseEvent Status(Info)
    End Sub
    ''' <summary>
    ''' Returns 1 when the sets file yields no dataset or no row matches the path. It returns 0
    ''' otherwise, including when an exception was caught and shown.
    ''' </summary>
    Function ScriptExportToTik(ByVal fPath As String) As Long
        Dim Settings As Settings
        Try
            ScriptExportToTik = 0
            Settings = New Settings
            Dim dsLocalSettings As CONDL.dsLocalSettings = LoadFromXml()
            If dsLocalSettings IsNot Nothing Then
                Dim dvLocalSettings As DataView = dsLocalSettings.tblImExportIDX.DefaultView
                ' Matching is on FilePath alone, so the first row with that path is used whatever
                ' its DataBase.
                dvLocalSettings.RowFilter = "FilePath ='" & Replace(fPath, "'", "''") & "'"
                ' Retries with the path's last character dropped when a .xlsx path has no row. For
                ' example, "D:\idx.xlsx" becomes "D:\idx.xls"; the shortened path is then also the
                ' export target.
                If dvLocalSettings.Count < 1 AndAlso StrComp(Right(Trim(fPath), 5), ".xlsx", CompareMethod.Text) = 0 Then
                    fPath = Trim(Left(fPath, fPath.Length - 1))
                    dvLocalSettings.RowFilter = "FilePath ='" & Replace(fPath, "'", "''") & "'"
                End If
                If dvLocalSettings.Count > 0 Then
                    Settings.FilePath = Trim(fPath)
                    Settings.AccX = dvLocalSettings(0)("AccX")
                    Settings.ActX = dvLocalSettings(0)("ActX")
                    Settings.ObsName = dvLocalSettings(0)("ObsName")
                    Settings.IncludeAcc = dvLocalSettings(0)("ExportAccs")
                    Settings.IncludeAct = dvLocalSettings(0)("ExportActs")
                    Settings.IncludeObs = dvLocalSettings(0)("ExportObs")
                    Settings.IncludeSSG = dvLocalSettings(0)("ExportSSGs")
                    RaiseEvent Status("Load Index")
                    Settings.IDX = New DefIndexes
                    ' The full index dataset is loaded before export, since ExportToTik selects
                    ' all sections from Settings.IDX.DsIndexes1.
                    Settings.IDX.LoadDataSetIDX()
                    ' Arguments are script mode, create object, and Excel hidden: no dialogs, no
                    ' settings save, and the workbook is closed when done.
                    ExportToTik(Settings, True, True, False)
                Else
                    dsLocalSettings = Nothing
                    Settings = Nothing
                    Return 1
                End If
                dvLocalSettings = Nothing
            Else
                Settings = Nothing
                Return 1
            End If
        Catch ex As Exception
            MsgBox(ex)
        Finally
            Settings = Nothing
        End Try
    End Function
#End Region
End Class
