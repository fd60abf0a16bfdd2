' Displays and exports a status summary of imported activities and accounts, counted per status
' code. The constructor fills two status summary tables from the database through data adapters;
' if that fails, it reports the error and closes the form once it has been shown. On Load,
' AddStatusDescription walks the rows of both grids. For each row it sets a status caption and a
' background colour, then appends the row to a tab-separated text file in the log folder, so the
' grids and the file show the same captions.
Imports Xceed.Grid
Imports Xceed.UI
Imports System.Text
Imports System.IO
Imports IXRERIA.Melvotix


Public Class frmStatus

    Public Sub New()
        MyBase.New()
        ' The key is assigned before InitializeComponent, which creates the grid controls on this
        ' form.
        Xceed.Grid.Licenser.LicenseKey = "<XCEED-GRID-LICENSE-KEY>"
        InitializeComponent()
        Try
            ' The connection string must be set before either Fill, because both adapters use
            ' SqlCon. Activities are loaded first, then accounts.
            SqlCon.ConnectionString = Registration.SqlConstr(Registration.TimeOut.Normal)
            daStatusSumAct.Fill(DsStatusSumary1.StatusSummeryAct)
            daStatusSumAcc.Fill(DsStatusSumary1.StatusSummeryAcc)
        Catch ex As Exception
            ' The message text goes through the language lookup before the exception details are
            ' appended.
            IXRERIA.Logs.Msg.MsgLogBox.MsgBox(IXRERIA.LANG.Language.ModLang.TXT("Error most possible caused by outdated database, run script '0.2.0.8 CountStatus.sql' for patch", Nothing) & vbCrLf & vbCrLf & ex.ToString())
            ' The form is not closed inside the constructor; the close is deferred to the Shown
            ' event. Load still runs first, so the file is still written from whatever the grids
            ' hold.
            AddHandler Me.Shown, AddressOf CloseAfterShown
        End Try
    End Sub

#Region "Form Events"

    Private Sub ButtonClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonClose.Click
        Me.Close()
    End Sub
    Private Sub CloseAfterShown(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub
    Private Sub ButtonGotoIdx_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonGotoIdx.Click

    End Sub

#End Region
#Region "Write to file"


    ''' <summary>
    ''' Rewrites "Index Status Summary.txt" under Registration.LogPath with both grids' rows, and
    ''' decorates the grid rows as it goes. Because the caption is set before the cells are written,
    ''' the caption appears in the exported line.
    ''' </summary>
    Private Sub AddStatusDescription()
        Try
            Dim Pth As String = Registration.LogPath
            Dim enc As Encoding = Encoding.UTF8
            ' False overwrites any earlier summary instead of appending to it. A missing or
            ' inaccessible folder fails here and is caught by the outer handler.
            Dim sw As New StreamWriter(Pth & "\Index Status Summary.txt", False, enc, 512)

            Dim tmpdataRow As Xceed.Grid.DataRow

            With sw
                Try
                    .WriteLine("")
                    .WriteLine("Status Summary After Import")
                    ' Date and time come from two separate reads of Now and use the current
                    ' culture's long formats.
                    .WriteLine(Now.ToLongDateString)
                    .WriteLine(Now.ToLongTimeString)
                    .WriteLine("")
                    .WriteLine("Activities=====>")
                    .WriteLine("")
                    For Each tmpdataRow In GridControlAct.DataRows

                        ' Each status code 1 to 10 selects a caption and a colour. For example,
                        ' Status 4 gives "Changed Assigned (Index Import)" on SkyBlue. A Status
                        ' that CInt cannot convert jumps to the outer Catch, which stops the
                        ' export after the rows already written.
                        Select Case CInt(tmpdataRow.Cells("Status").Value)
                            Case 1
                                tmpdataRow.Cells("StatusText").Value = "New Unassigned!!!(Data Import)"
                                tmpdataRow.BackColor = System.Drawing.Color.LightPink
                            Case 2
                                tmpdataRow.Cells("StatusText").Value = "New Auto Assigned (Data Import)"
                                tmpdataRow.BackColor = System.Drawing.Color.MistyRose
                            Case 3
                                tmpdataRow.Cells("StatusText").Value = "New Assigned (Index Import)"
                                tmpdataRow.BackColor = System.Drawing.Color.PowderBlue
                            Case 4
                                tmpdataRow.Cells("StatusText").Value = "Changed Assigned (Index Import)"
                                tmpdataRow.BackColor = System.Drawing.Color.SkyBlue
                            Case 5
                                tmpdataRow.Cells("StatusText").Value = "New Unassigned!!!(Index Import)"
                                tmpdataRow.BackColor = System.Drawing.Color.Thistle
                            Case 6
                                tmpdataRow.Cells("StatusText").Value = "Changed Unassigned!!! (Index Import)"
                                tmpdataRow.BackColor = System.Drawing.Color.Plum
                            Case 7
                                tmpdataRow.Cells("StatusText").Value = "Changed Assigned + defCC (Index Import)"
                                tmpdataRow.BackColor = System.Drawing.Color.SeaShell
                            Case 8
                                tmpdataRow.Cells("StatusText").Value = "Changed defCC!!!(Index Import)"
                                tmpdataRow.BackColor = System.Drawing.Color.AntiqueWhite
                            Case 9
                                tmpdataRow.Cells("StatusText").Value = "Changed Unassigned and defCC!!! (Index Import)"
                                tmpdataRow.BackColor = System.Drawing.Color.NavajoWhite
                            Case 10
                                tmpdataRow.Cells("StatusText").Value = "Custom Assigned"
                                tmpdataRow.BackColor = System.Drawing.Color.Honeydew
                            Case Else
                                tmpdataRow.Cells("StatusText").Value = ""
                                ' Other codes clear the caption, and Nothing resets the row to the
                                ' default (empty) colour.
                                tmpdataRow.BackColor = Nothing
                        End Select

                        Dim cl As DataCell
                        ' Every cell is written followed by a tab, the last one included, and each
                        ' row ends with CR LF.
                        For Each cl In tmpdataRow.Cells
                            Try
                                ' If a cell value cannot be turned into a string, for example an
                                ' empty value, the exception is swallowed. The cell is then left
                                ' blank, and Finally still writes its tab so the columns stay
                                ' aligned.
                                .Write(CType(cl.Value, String).ToString)
                            Catch ex As Exception
                            Finally
                                .Write(Chr(9))
                            End Try
                        Next
                        .Write(Chr(13) + Chr(10))
                    Next

                    .WriteLine("")
                    .WriteLine("----------------")
                    .WriteLine("")
                    .WriteLine("Accounts=======>")
                    .WriteLine("")

                    ' Account rows use the same codes and colours as activities, but captions 1 to
                    ' 4 are worded differently ("by Data Import", "New", "Changed").
                    For Each tmpdataRow In GridControlAcc.DataRows

                        Select Case CInt(tmpdataRow.Cells("Status").Value)
                            Case 1
                                tmpdataRow.Cells("StatusText").Value = "New Unassigned!!!(by Data Import)"
                                tmpdataRow.BackColor = System.Drawing.Color.LightPink
                            Case 2
                                tmpdataRow.Cells("StatusText").Value = "New Auto Assigned (by Data Import)"
                                tmpdataRow.BackColor = System.Drawing.Color.MistyRose
                            Case 3
                                tmpdataRow.Cells("StatusText").Value = "New (by Index Import)"
                                tmpdataRow.BackColor = System.Drawing.Color.PowderBlue
                            Case 4
                                tmpdataRow.Cells("StatusText").Value = "Changed (by Index Import)"
                                tmpdataRow.BackColor = System.Drawing.Color.SkyBlue
                            Case 5
                                tmpdataRow.Cells("StatusText").Value = "New Unassigned!!!(Index Import)"
                                tmpdataRow.BackColor = System.Drawing.Color.Thistle
                            Case 6
                                tmpdataRow.Cells("StatusText").Value = "Changed Unassigned!!! (Index Import)"
                                tmpdataRow.BackColor = System.Drawing.Color.Plum
                            Case 7
                                tmpdataRow.Cells("StatusText").Value = "Changed Assigned + defCC (Index Import)"
                                tmpdataRow.BackColor = System.Drawing.Color.SeaShell
                            Case 8
                                tmpdataRow.Cells("StatusText").Value = "Changed defCC!!!(Index Import)"
                                tmpdataRow.BackColor = System.Drawing.Color.AntiqueWhite
                            Case 9
                                tmpdataRow.Cells("StatusText").Value = "Changed Unassigned and defCC!!! (Index Import)"
                                tmpdataRow.BackColor = System.Drawing.Color.NavajoWhite
                            Case 10
                                tmpdataRow.Cells("StatusText").Value = "Custom Assigned"
                                tmpdataRow.BackColor = System.Drawing.Color.Honeydew
                            Case Else
                                tmpdataRow.Cells("StatusText").Value = ""
                                tmpdataRow.BackColor = Nothing
                        End Select

                        Dim cl As DataCell
                        For Each cl In tmpdataRow.Cells
                            Try
                                .Write(CType(cl.Value, String).ToString)
                            Catch ex As Exception
                            Finally
                                .Write(Chr(9))
                            End Try
                        Next
                        .Write(Chr(13) + Chr(10))
                    Next


                Catch ex As Exception
                    ' Any failure while writing is logged here, and Finally still closes the
                    ' writer, which flushes the buffered output and releases the file.
                    IXRERIA.Logs.Msg.MsgLogBox.MsgBox(ex, False)
                Finally
                    .Close()
                End Try
            End With
        Catch ex As Exception
            ' Catches failures that happen before the writer exists, such as creating the file.
            IXRERIA.Logs.Msg.MsgLogBox.MsgBox(ex, False)
        End Try

    End Sub

#End Region

    ''' <summary>
    ''' Runs the export once per form load, after the constructor has filled the datasets the grids
    ''' display.
    ''' </summary>
    Private Sub frmStatus_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        AddStatusDescription()
    End Sub
End Class
