' Loads global names, source names and cube set names from SQL Server into one dataset and binds a
' view of each table to a list control. Picking a global name narrows the source list to that
' global. Clicking Run copies the chosen global and the checked sources and cube sets into the
' public properties, then raises evRunImport so a handler can read them. Load must run first,
' because it creates the views the other handlers use.
Imports IXRERIA.Melvotix.Registration
Imports System.Data.SqlClient
Imports System.Data.DataView
Public Class teldenoGlobal

    Dim DvGlobalName As DataView
    Dim DvSourceName As DataView
    Dim DvCrcCreateCube As DataView
    ''' <summary>
    ''' Filled by BtnRun_Click; index 0 of each array stays empty, so the chosen entries start at
    ''' index 1.
    ''' </summary>
    Private p_CrcCreateCube() As String
    Private p_GlobalName As String
    Private p_SourceName() As String
    Public Event evRunImport()

    Property CrcCreateCube() As Array
        Get
            Return p_CrcCreateCube
        End Get
        Set(ByVal Value As Array)
            p_CrcCreateCube = Value
        End Set
    End Property

    Property GlobalName() As String
        Get
            Return p_GlobalName
        End Get
        Set(ByVal Value As String)
            p_GlobalName = Value
        End Set
    End Property

    Property SourceName() As Array
        Get
            Return p_SourceName
        End Get
        Set(ByVal Value As Array)
            p_SourceName = Value
        End Set
    End Property

    ''' <summary>
    ''' The connection string is set here so that Load can open the connection straight away.
    ''' </summary>
    Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.SqlConnection1.ConnectionString = SqlConstr(Nothing)
    End Sub

    Private Sub teldenoGlobal_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim vrDaGlobalName As SqlDataAdapter
        Dim cmd As New SqlCommand
        Dim cb As New SqlCommandBuilder
        Dim retry As Boolean = True

        ' The whole open-and-fill sequence repeats until it finishes without an exception; after
        ' each failure the connection is closed and the error is shown before the next attempt.
        Do While retry = True
            Try
                SqlConnection1.Open()
                DaGlobalName.Fill(DataSet11)
                DaSourceName.Fill(DataSet11)
                DaCrcCreateCube.Fill(DataSet11)

                DvGlobalName = New DataView(DataSet11.tblDI_Global)
                DvSourceName = New DataView(DataSet11.tblDI_SourceName)
                DvCrcCreateCube = New DataView(DataSet11.tblCrCCreateCube)


                retry = False
                With CmbGlobalName
                    .Items.Clear()
                    .DataSource = DvGlobalName
                    .DisplayMember = "GlobalName"
                    .ValueMember = "GlobalName"

                End With

                With ChklistSource
                    .Items.Clear()
                    .DataSource = DvSourceName
                    .DisplayMember = "SourceName"
                    .ValueMember = "SourceName"

                End With

                With CmbCubeName
                    .Items.Clear()
                    .DataSource = DvCrcCreateCube
                    .DisplayMember = "SetName"
                    .ValueMember = "SetName"

                End With

            Catch ex As Exception
                SqlConnection1.Close()
                MsgBox(ex.ToString)
            End Try
        Loop

        SqlConnection1.Close()
        vrDaGlobalName = Nothing
    End Sub

    Private Sub CmbGlobalName_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmbGlobalName.SelectedIndexChanged
        ' Doubling single quotes keeps the filter literal valid, so a'b becomes 'a''b'. Appending
        ' "" turns an empty cell into a string before Replace runs.
        DvSourceName.RowFilter = "GlobalName ='" & Replace(CmbGlobalName.SelectedItem.item(0) & "", "'", "''") & "'"
    End Sub

    Private Sub BtnRun_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnRun.Click
        Try
            Dim i As Int32
            GlobalName = CmbGlobalName.SelectedItem.item(0)
            ' Both arrays are reset to a single empty slot, and each checked item then grows the
            ' array by one.
            ReDim p_SourceName(0)
            ReDim p_CrcCreateCube(0)
            With ChklistSource
                For i = 0 To .Items.Count - 1
                    If .GetItemChecked(i) = True Then
                        ReDim Preserve p_SourceName(UBound(p_SourceName) + 1)
                        ' Each item is a DataRowView; column 1 is taken for sources, while column
                        ' 0 is taken for cube sets below.
                        p_SourceName(UBound(p_SourceName)) = .Items.Item(i).item(1)
                    End If
                Next
            End With
            With CmbCubeName
                For i = 0 To .Items.Count - 1
                    If .GetItemChecked(i) = True Then
                        ReDim Preserve p_CrcCreateCube(UBound(p_CrcCreateCube) + 1)
                        p_CrcCreateCube(UBound(p_CrcCreateCube)) = .Items.Item(i).item(0)
                    End If
                Next
            End With

            ' Handlers read GlobalName, SourceName and CrcCreateCube, which are already filled at
            ' this point.
            RaiseEvent evRunImport()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
End Class
