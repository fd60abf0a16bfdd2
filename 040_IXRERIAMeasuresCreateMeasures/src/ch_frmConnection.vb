' Provides a dialog that points a ClDataSettings object at an OLAP source named in one of three
' text boxes, lists that source's catalogs and cubes, and writes the choice back. clCube is the
' shared state: iniButtons fills the controls from it, the check and catalog handlers open
' connections through it to fill CmbCatalog and then CmbCube, and BtnSave_Click copies the names,
' source and type back into it. The expected order is check the connection, pick a catalog to load
' its cubes, then save. The dialog closes with OK only when every check in BtnSave_Click passes.
Imports IXRERIA.Lang.Translate
Imports IXRERIA.UI.Tools
Imports IXRERIA.Logs.Msg
Imports IXRERIA.CubSettings


Friend Class ch_frmConnection
#Region "Variables"
    ''' <summary>
    ''' Set on Load and used as the starting folder of the browse dialog.
    ''' </summary>
    Private sWorkPath As String

#End Region

#Region "Properties"

    ''' <summary>
    ''' Read and written by every handler; the parameterless constructor creates an empty one and
    ''' does not call iniButtons, so the controls keep their designer defaults.
    ''' </summary>
    Public clCube As ClDataSettings
#End Region

    Sub New()
        MyBase.New
        clCube = New ClDataSettings
        InitializeComponent()
    End Sub

    Sub New(ByVal cl As ClDataSettings)
        MyBase.New
        ' The licence key is assigned before InitializeComponent creates the controls.
        Xceed.SmartUI.Licenser.LicenseKey = "<XCEED-LICENSE-KEY>"

        InitializeComponent()

        clCube = cl

        ' Needs clCube assigned first, because it reads every field from it.
        iniButtons()

    End Sub

#Region "Change UI style"

    ''' <summary>
    ''' The getter always returns style value 3 and the setter discards its input, so assigning this
    ''' property changes nothing.
    ''' </summary>
    Property SetUi As Xceed.SmartUI.UIStyle.UIStyle
        Get
            Return CType(3, Xceed.SmartUI.UIStyle.UIStyle)
        End Get
        Set(ByVal Value As Xceed.SmartUI.UIStyle.UIStyle)
        End Set
    End Property
#End Region

    Private Sub ch_frmConnection_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The help file path is made absolute only when the file exists under the startup folder;
        ' otherwise the relative name is left as it was.
        If IO.File.Exists(Application.StartupPath & "\" & HelpProv.HelpNamespace) = True Then HelpProv.HelpNamespace = Application.StartupPath & "\" & HelpProv.HelpNamespace

        Opacity = 1
        sWorkPath = Melvotix.Registration.WorkPath
        Me.WindowState = FormWindowState.Normal
    End Sub

    ''' <summary>
    ''' The chosen .cub file goes into TxtMode2, which BtnSave_Click and On_BtnCheckConnecton check
    ''' first.
    ''' </summary>
    Public Overrides Sub On_BtnBrowse()
        With OpenFileDialog1
            .RestoreDirectory = False
            .InitialDirectory = sWorkPath
            .Filter = "Cube Files|*.cub"
            If .ShowDialog() = DialogResult.OK Then
                TxtMode2.Text = .FileName
            End If
        End With
    End Sub

    ''' <summary>
    ''' The connection type is chosen from whichever input has text, with TxtMode1 checked first;
    ''' the connection is then opened and CmbCube is reloaded with the cubes of the selected
    ''' catalog.
    ''' </summary>
    Public Overrides Sub On_CmbCatalog()
        If Len(TxtMode1.Text) > 0 Then
            clCube.ConnectionsType = SourceTypeCube.Server
        Else
            If Len(Mode2.Text) > 0 Then
                clCube.ConnectionsType = SourceTypeCube.XML
            Else
                clCube.ConnectionsType = SourceTypeCube.Http
            End If
        End If
        clCube.OpenConnection()
        If CmbCatalog.Text.Length > 0 Then

            Try
                clCube.adoCn.DefaultDatabase = CmbCatalog.Text
                CmbCube.Items.Clear()
                ' The connection is closed and reopened with Initial Catalog set. Cases 1, 2 and 3
                ' take the source from TxtMode1, TxtMode2 and TxtMode3; any other type leaves it
                ' closed, so OpenSchema below fails into the Catch.
                clCube.adoCn.Close()
                Select Case clCube.ConnectionsType
                    Case 1
                        clCube.adoCn.Open("Provider=MSOLAP;Data Source=" & TxtMode1.Text & ";Initial Catalog=" & CmbCatalog.Text & ";Client Cache Size=25;Auto Synch Period=10000", "", "", ADODB.ConnectOptionEnum.adConnectUnspecified)
                    Case 2
                        clCube.adoCn.Open("Provider=MSOLAP;Data Source=" & TxtMode2.Text & ";Initial Catalog=" & CmbCatalog.Text & ";Client Cache Size=25;Auto Synch Period=10000", "", "", ADODB.ConnectOptionEnum.adConnectUnspecified)
                    Case 3
                        clCube.adoCn.Open("Provider=MSOLAP;Data Source=" & TxtMode3.Text & ";Initial Catalog=" & CmbCatalog.Text & ";Client Cache Size=25;Auto Synch Period=10000", "", "", ADODB.ConnectOptionEnum.adConnectUnspecified)
                End Select


                Dim rs As ADODB.Recordset = clCube.adoCn.OpenSchema(ADODB.SchemaEnum.adSchemaCubes)
                ' MoveFirst raises on an empty schema, and SelectedIndex = 0 raises on an empty
                ' list; both errors end in the message box below.
                rs.MoveFirst()
                CmbCube.Items.Clear()
                While Not rs.EOF

                    ' Column 2 of the cubes schema row is CUBE_NAME.
                    CmbCube.Items.Add(rs.Fields(2).Value)

                    rs.MoveNext()
                End While

                CmbCube.SelectedIndex = 0

            Catch ex As Exception
                MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Hand)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' The source is taken from TxtMode2, then TxtMode1, then TxtMode3; when all three are empty,
    ''' nothing is opened.
    ''' </summary>
    Public Overrides Sub On_BtnCheckConnecton()
        ' Trim is applied to the length, not the text, so text made only of spaces still counts as
        ' present.
        If Trim(TxtMode2.Text.Length) > 0 Then
            clCube.ConnectionSource = TxtMode2.Text
        Else
            If Trim(TxtMode1.Text.Length) > 0 Then
                clCube.ConnectionSource = TxtMode1.Text
            Else
                clCube.ConnectionSource = TxtMode3.Text
            End If
        End If

        If clCube.ConnectionSource.Length = 0 Then Exit Sub

        clCube.OpenConnection()
        ' The array from GetCubes fills CmbCatalog; Nothing leaves both lists untouched.
        Dim sCatalogs As String() = clCube.GetCubes()
        If sCatalogs Is Nothing Then
            Return
        End If
        Dim theType As Type = sCatalogs.GetType()
        If Not theType.IsArray Then
            Return
        End If
        CmbCatalog.Items.Clear()
        CmbCube.Items.Clear()

        clCube.ConnectionsType = ConType

        Dim i As Int16
        ' The Int16 counter would overflow on an array with more than 32767 entries.
        For i = 0 To UBound(sCatalogs)
            CmbCatalog.Items.Add(sCatalogs(i))

        Next i
        If CmbCatalog.Items.Count > 0 Then CmbCatalog.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Provider and password are copied into the advanced dialog and written back on any result
    ''' except Cancel.
    ''' </summary>
    Public Overrides Sub On_BtnAdvanced()
        Dim frmAdvanced As New frmAdvanced()
        With frmAdvanced

            .txtProvider.Text = clCube.ConnectionProvider
            .TxtPassword.Text = clCube.ConnectionPassword

            If .ShowDialog(Me) <> DialogResult.Cancel Then
                clCube.ConnectionProvider = .txtProvider.Text
                clCube.ConnectionPassword = .TxtPassword.Text
            End If


        End With

    End Sub

    ''' <summary>
    ''' Clears the error as soon as the box holds non-blank text.
    ''' </summary>
    Public Overrides Sub On_TxtMode2_Validating()
        If Trim(TxtMode2.Text) = "" Then
            ErrorProvider1.SetError(TxtMode2, "Must enter a name")
        Else
            ErrorProvider1.SetError(TxtMode2, "")
        End If

    End Sub

    ''' <summary>
    ''' The input that matches the stored type receives the source, and the other two are cleared
    ''' and disabled. An unknown type falls back to Mode2 with an empty box but does not clear
    ''' TxtMode1 or TxtMode3.
    ''' </summary>
    Sub iniButtons()
        With clCube
            TxtName.Text = .NameSet
            Select Case .ConnectionsType
                Case 1
                    Mode1.Checked = True
                    TxtMode1.Text = .ConnectionSource
                    TxtMode2.Text = ""
                    TxtMode3.Text = ""
                    TxtMode2.Enabled = False
                    TxtMode3.Enabled = False

                Case 2
                    Mode2.Checked = True
                    TxtMode2.Text = .ConnectionSource
                    TxtMode1.Text = ""
                    TxtMode3.Text = ""
                    TxtMode1.Enabled = False
                    TxtMode3.Enabled = False

                Case 3
                    Mode3.Checked = True
                    TxtMode3.Text = .ConnectionSource
                    TxtMode2.Text = ""
                    TxtMode1.Text = ""
                    TxtMode2.Enabled = False
                    TxtMode1.Enabled = False
                Case Else
                    Mode2.Checked = True
                    TxtMode2.Text = ""
                    TxtMode1.Enabled = False
                    TxtMode3.Enabled = False
            End Select
            CmbCatalog.Items.Clear()
            CmbCube.Items.Clear()
            ' The stored catalog and cube are added as single items, so the lists show them
            ' without a new connection.
            CmbCatalog.Items.Add(.ConnectionCatalog)
            CmbCube.Items.Add(.ConnectionCube)

            CmbCatalog.Text = .ConnectionCatalog
            CmbCube.Text = .ConnectionCube


        End With
    End Sub

    Private Sub BtnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSave.Click
        Try
            ' The result is kept here and set once at the end: Mono closes a modal form as soon as its
            ' DialogResult is OK, even when a check below sets it back to None.
            Dim result As DialogResult = DialogResult.OK

            ' The connection error is shown on TxtMode2 only when all three source boxes are
            ' blank.
            If Trim(TxtMode1.Text) = "" And Trim(TxtMode2.Text) = "" And Trim(TxtMode3.Text) = "" Then
                ErrorProvider1.SetError(TxtMode2, "Must Insert  name")
                result = DialogResult.None
            End If
            ' Only where the name box shows: frmSelectMeasToPivot and ClRefresh hide it, asking for a connection alone.
            If TxtName.Visible And Trim(TxtName.Text) = "" Then
                ErrorProvider1.SetError(TxtName, "Must Insert  name")
                result = DialogResult.None
            End If
            If Trim(CmbCatalog.Text) = "" Then
                ErrorProvider1.SetError(CmbCatalog, "Must Insert  name")
                result = DialogResult.None
            End If
            ' Settings are written back even when a check failed, so a dialog that stays open
            ' still holds the edited values in clCube.
            With clCube

                .ConnectionCatalog = CmbCatalog.Text

                .ConnectionCube = CmbCube.Text


                .NameSet = TxtName.Text

                ' Source priority on save is TxtMode2 (XML), then TxtMode3 (Http), then TxtMode1
                ' (Server). For example, text in both TxtMode1 and TxtMode3 saves TxtMode3 as
                ' Http.
                If Trim(TxtMode2.Text).Length > 0 Then
                    .ConnectionSource = TxtMode2.Text
                    .ConnectionsType = SourceTypeCube.XML
                Else
                    If Trim(TxtMode3.Text).Length > 0 Then
                        .ConnectionSource = TxtMode3.Text
                        .ConnectionsType = SourceTypeCube.Http
                    Else
                        .ConnectionSource = TxtMode1.Text
                        .ConnectionsType = SourceTypeCube.Server
                    End If

                End If

            End With

            ' None from a check above keeps the dialog open.
            Me.DialogResult = result
            ' The save is logged even when result is None.
            MsgLogBox.LogWrite("Save Settings")
        Catch ex As Exception
            ' Any exception is routed to MsgLogBox, and DialogResult is left unchanged.
            MsgLogBox.MsgBox(ex, False)
        End Try
    End Sub

    ''' <summary>
    ''' Runs after the name box loses focus and validates, and shows or clears the same marker that
    ''' BtnSave_Click sets.
    ''' </summary>
    Private Sub TxtName_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtName.Validated
        If Trim(TxtName.Text) = "" Then
            ErrorProvider1.SetError(TxtName, "Must enter a name")
        Else
            ErrorProvider1.SetError(TxtName, "")

        End If
    End Sub


    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        If Trim(TxtMode2.Text) = "" And Trim(TxtMode3.Text) = "" And Trim(TxtMode1.Text) = "" Then
            ErrorProvider1.SetError(TxtMode2, "Must Insert  name")
        End If
        If Trim(TxtName.Text) = "" Then
            ErrorProvider1.SetError(TxtName, "Must Insert  name")
        End If
        If Trim(CmbCatalog.Text) = "" Then
            ErrorProvider1.SetError(CmbCatalog, "Must Insert  name")
        End If
    End Sub

    Private Sub BtnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnClose.Click
        ' Cancel closes the modal dialog without writing anything to clCube.
        Me.DialogResult = DialogResult.Cancel
    End Sub

End Class
