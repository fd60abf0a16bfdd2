' A gradient user control that lets the user pick date labels in a grid and optionally a from/to
' date range, and tells its host when the grid's current cell moves by raising evChangeDateFilter.
' On load it makes sure the database table tblCrCDateType has a LimitSlicers column, adding it if
' absent. ChecError walks every grid row to count checked Include cells, and sets mCheckingDates
' so that walk does not fire the change event.
Imports IXRERIA.Lang

Partial Public Class TeldenoDate
    Inherits IXRERIA.UI.UserControls.UserControlGradient

#Region " Public variables "

#End Region

#Region " Private variables "
    Private Const cYEAR As String = "YEAR"
    Private Const cMONTH As String = "MONTH"
    Private Const cQUARTER As String = "QUARTER"
    Private Const cDAY As String = "DAY"

    Private Const bYEAR As Boolean = True
    Private Const bMONTH As Boolean = True
    Private Const bQUARTER As Boolean = True
    Private Const bDAY As Boolean = False

    Private Const TopDAte As Integer = 1

    ''' <summary>
    ''' True only while ChecError is moving the current cell; GridDate_CurrentCellChanged reads it
    ''' to suppress evChangeDateFilter.
    ''' </summary>
    Private mCheckingDates As Boolean = False


#End Region


#Region " Events "

    Public Event evChangeDateFilter()

#End Region

#Region " Constructor "

    Public Sub New()
        MyBase.New()

        Xceed.SmartUI.Licenser.LicenseKey = "XXXXX-XXXXX-XXXXX-XXXX"
        Xceed.Grid.Licenser.LicenseKey = "XXXXX-XXXXX-XXXXX-XXXX"


        'agrega los controles a la forma
        InitializeComponent()


        ' Each caption passes its designer text to ModLang.TXT and shows the returned text.
        Me.LblDateType.Text = Language.ModLang.TXT(LblDateType.Text, Nothing)
        Me.LblToDAte.Text = Language.ModLang.TXT(LblToDAte.Text, Nothing)
        Me.ChkDates.Text = Language.ModLang.TXT(ChkDates.Text, Nothing)
        Me.chkLimitSlicers.Text = Language.ModLang.TXT(chkLimitSlicers.Tag, Nothing)

    End Sub

#End Region

    Private Sub TeldenoDate_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        CheckLimitSlicers()
    End Sub

    Public Sub CheckLimitSlicers()
        Dim obj As Object
        Dim cn As SqlClient.SqlConnection
        Dim sql As String
        Dim cmd As SqlClient.SqlCommand
        Try
            cn = New SqlClient.SqlConnection
            ' The connection string comes from the registration helper, so the schema check runs
            ' against that configured database.
            cn.ConnectionString = Melvotix.Registration.SqlConstr()
            cn.Open()

            sql = "select COL_LENGTH('tblCrCDateType', 'LimitSlicers')"
            cmd = New SqlClient.SqlCommand(sql, cn)
            obj = cmd.ExecuteScalar
            ' COL_LENGTH yields NULL when the column is absent; a bit column reports 1, so any
            ' result below 1 or missing triggers the ALTER.
            If IsNothing(obj) OrElse IsDBNull(obj) OrElse obj < 1 Then
                ' DEFAULT 0 NOT NULL lets the column be added to a table that already has rows.
                cmd.CommandText = "ALTER TABLE [dbo].[tblCrCDateType] ADD [LimitSlicers] [bit] DEFAULT 0 NOT NULL"
                cmd.ExecuteNonQuery()
            End If


        Catch ex As Exception
            ' Any failure is only printed to debug output and not rethrown, so loading continues.
            Debug.Print(ex.Message)
        Finally
            ' If the connection failed to open, cmd is still Nothing, so it is checked before
            ' disposal.
            If Not IsNothing(cmd) Then
                cmd.Dispose()
            End If
            If Not IsNothing(cn) Then
                If cn.State = ConnectionState.Open Then
                    cn.Close()
                End If
            End If
        End Try
    End Sub

#Region " Public functions "

    ''' <summary>
    ''' Returns 0 when at least one Include cell is checked and 1 otherwise, e.g. three rows all
    ''' unchecked show the message and return 1.
    ''' </summary>
    Public Function ChecError() As Long
        Dim i As Integer
        Dim iSelected As Integer = 0
        Dim oldCell As Xceed.Grid.Cell = Me.GridDate.CurrentCell
        mCheckingDates = True
        Try
            For i = 0 To Me.GridDate.DataRows.Count - 1
                ' Moving the current cell raises CurrentCellChanged; evChangeDateFilter is held back
                ' during this check and the original current cell is restored afterwards.
                Me.GridDate.CurrentCell = CType(Me.GridDate.DataRows.Item(i), Xceed.Grid.CellRow).Cells.Item("Include")
                If CType(Me.GridDate.DataRows.Item(i), Xceed.Grid.CellRow).Cells.Item("Include").Value = True Then
                    iSelected = iSelected + 1
                End If
            Next
        Finally
            ' The current cell may be Nothing if the grid had none before the loop.
            If Not IsNothing(oldCell) Then
                Me.GridDate.CurrentCell = oldCell
            End If
            mCheckingDates = False
        End Try
        If iSelected = 0 Then
            MsgBox("Select one label at least")
            Return 1
        End If
        Return 0
    End Function


    Private Sub GridDate_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridDate.CurrentCellChanged
        If mCheckingDates Then Return
        RaiseEvent evChangeDateFilter()
    End Sub

    Private Sub ChkDates_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkDates.CheckedChanged
        ' Both date boxes are editable only while ChkDates is checked.
        If Me.ChkDates.Checked = True Then
            Me.TxtToDate.Enabled = True
            Me.TxtFromDate.Enabled = True
        Else
            Me.TxtToDate.Enabled = False
            Me.TxtFromDate.Enabled = False
        End If
    End Sub

    Public Sub addEvent()
        Try
            For Each c As Xceed.Grid.Cell In CType(Me.GridDate.DataRowTemplate, Xceed.Grid.CellRow).Cells
                ' Calling this more than once adds cell_ValueChanging again, so the handler would
                ' then run once per call.
                AddHandler c.ValueChanging, AddressOf cell_ValueChanging
            Next
        Catch ex As Exception
        End Try

    End Sub

    Public Sub ApplySheet()
    End Sub

#End Region

#Region " Private functions "


#End Region

End Class
