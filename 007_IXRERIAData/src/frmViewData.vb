' Shows a DataView in an Xceed grid and lets the user pick rows and a wildcard choice, returning
' the result through DialogResult and two properties. The constructor binds the view.
' BtnSelect_Click chooses one column by the name of the view's table, copies that column from
' every selected row into ArrSelect in selection order, and copies the wildcard combo's item into
' StrSelItem. The caller reads both properties after the dialog closes with OK.
Imports IXRERIA.Logs.Msg
Imports IXRERIA.LANG.Language
Imports Xceed.Grid
Public Class frmViewData
    Inherits IXRERIA.UI.Forms.frmGradient


    ''' <summary>
    ''' Stays Nothing until a successful Select on one of the known tables.
    ''' </summary>
    Public ReadOnly Property ArrSelect() As System.Array
        Get
            Return p_ArrSelect
        End Get
    End Property
    Private p_ArrSelect As String()

    ''' <summary>
    ''' Filled from the wildcard combo when Select succeeds.
    ''' </summary>
    Public Property StrSelItem() As String
        Get
            Return P_StrSelItem
        End Get
        Set(ByVal Value As String)
            P_StrSelItem = Value
        End Set
    End Property
    Private P_StrSelItem As String

    ''' <summary>
    ''' Its Table.TableName decides which column BtnSelect_Click reads.
    ''' </summary>
    Private dvData As DataView

    Public Sub New(ByVal dv As DataView)
        ' The grid licence is set before InitializeComponent, the call that creates the grid
        ' control.
        Licenser.LicenseKey = "YOUR-XCEED-GRID-LICENSE-KEY"
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.Text = TXT("Select Data", Nothing)

        dvData = dv

        GridControl1.DataSource = dvData
    End Sub

    Private Sub BtnSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSelect.Click
        Dim Rc As CellRow

        Dim Counter As Integer
        Try
            ' With no rows selected the dialog closes as Cancel; Exit Try still passes through
            ' Finally.
            If GridControl1.SelectedRows.Count = 0 Then
                Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
                Exit Try
            End If

            ' Each case reads one column: tblDIFile Path, tblDIDateTypes DateName, tblNumCurNames
            ' CurName, tblNumGroupNames GroupName, tblIDXFirma Firma, VWOpenBalance OpenBalance,
            ' VWExtra Extra, vwGenAtt GenAtt. A table name matching none of these leaves ArrSelect
            ' as it was, yet the dialog still returns OK.
            Select Case dvData.Table.TableName
                Case "tblDIFile"
                    ' The array is sized to the selection, so 3 selected rows give New String(2)
                    ' with indexes 0 to 2.
                    Me.p_ArrSelect = New String(GridControl1.SelectedRows.Count - 1) {}
                    For Counter = 0 To GridControl1.SelectedRows.Count - 1

                        Rc = GridControl1.SelectedRows(Counter)

                        p_ArrSelect(Counter) = ""

                        ' A DBNull cell becomes the literal text "IS NULL" rather than an empty
                        ' string, so a null value can be told apart from an empty one.
                        If IsDBNull(Rc.Cells("Path").Value) Then
                            p_ArrSelect(Counter) = "IS NULL"
                        Else
                            ' The cell's Object value is converted to String implicitly by the
                            ' assignment.
                            p_ArrSelect(Counter) = Rc.Cells("Path").Value
                        End If


                    Next

                Case "tblDIDateTypes"
                    Me.p_ArrSelect = New String(GridControl1.SelectedRows.Count - 1) {}
                    For Counter = 0 To GridControl1.SelectedRows.Count - 1

                        Rc = GridControl1.SelectedRows(Counter)

                        p_ArrSelect(Counter) = ""

                        If IsDBNull(Rc.Cells("DateName").Value) Then
                            p_ArrSelect(Counter) = "IS NULL"
                        Else
                            p_ArrSelect(Counter) = Rc.Cells("DateName").Value
                        End If

                    Next
                Case "tblNumCurNames"
                    Me.p_ArrSelect = New String(GridControl1.SelectedRows.Count - 1) {}
                    For Counter = 0 To GridControl1.SelectedRows.Count - 1

                        Rc = GridControl1.SelectedRows(Counter)

                        p_ArrSelect(Counter) = ""

                        If IsDBNull(Rc.Cells("CurName").Value) Then
                            p_ArrSelect(Counter) = "IS NULL"
                        Else
                            p_ArrSelect(Counter) = Rc.Cells("CurName").Value
                        End If

                    Next

                Case "tblNumGroupNames"
                    Me.p_ArrSelect = New String(GridControl1.SelectedRows.Count - 1) {}
                    For Counter = 0 To GridControl1.SelectedRows.Count - 1

                        Rc = GridControl1.SelectedRows(Counter)

                        p_ArrSelect(Counter) = ""

                        If IsDBNull(Rc.Cells("GroupName").Value) Then
                            p_ArrSelect(Counter) = "IS NULL"
                        Else
                            p_ArrSelect(Counter) = Rc.Cells("GroupName").Value
                        End If

                    Next

                Case "tblIDXFirma"
                    Me.p_ArrSelect = New String(GridControl1.SelectedRows.Count - 1) {}
                    For Counter = 0 To GridControl1.SelectedRows.Count - 1

                        Rc = GridControl1.SelectedRows(Counter)

                        p_ArrSelect(Counter) = ""

                        If IsDBNull(Rc.Cells("Firma").Value) Then
                            p_ArrSelect(Counter) = "IS NULL"
                        Else
                            p_ArrSelect(Counter) = Rc.Cells("Firma").Value
                        End If

                    Next
                Case "VWOpenBalance"
                    Me.p_ArrSelect = New String(GridControl1.SelectedRows.Count - 1) {}
                    For Counter = 0 To GridControl1.SelectedRows.Count - 1

                        Rc = GridControl1.SelectedRows(Counter)

                        p_ArrSelect(Counter) = ""

                        If IsDBNull(Rc.Cells("OpenBalance").Value) Then
                            p_ArrSelect(Counter) = "IS NULL"
                        Else
                            p_ArrSelect(Counter) = Rc.Cells("OpenBalance").Value
                        End If

                    Next
                Case "VWExtra"
                    Me.p_ArrSelect = New String(GridControl1.SelectedRows.Count - 1) {}
                    For Counter = 0 To GridControl1.SelectedRows.Count - 1

                        Rc = GridControl1.SelectedRows(Counter)

                        p_ArrSelect(Counter) = ""

                        If IsDBNull(Rc.Cells("Extra").Value) Then
                            p_ArrSelect(Counter) = "IS NULL"
                        Else
                            p_ArrSelect(Counter) = Rc.Cells("Extra").Value
                        End If

                    Next
                Case "vwGenAtt"
                    Me.p_ArrSelect = New String(GridControl1.SelectedRows.Count - 1) {}
                    For Counter = 0 To GridControl1.SelectedRows.Count - 1

                        Rc = GridControl1.SelectedRows(Counter)

                        p_ArrSelect(Counter) = ""

                        If IsDBNull(Rc.Cells("GenAtt").Value) Then
                            p_ArrSelect(Counter) = "IS NULL"
                        Else
                            p_ArrSelect(Counter) = Rc.Cells("GenAtt").Value
                        End If

                    Next
            End Select


            ' With no wildcard chosen, the first item is forced. If the combo has no items, this
            ' assignment throws and the catch below logs it without setting DialogResult.
            If cmbWild.SelectedIndex < 0 Then cmbWild.SelectedIndex = 0

            Me.StrSelItem = cmbWild.SelectedItem
            ' Setting DialogResult on a modally shown form closes it.
            Me.DialogResult = System.Windows.Forms.DialogResult.OK

        Catch UnExpectedException As Exception
            ' After a logged error the form stays open, so the user can try again.
            MsgLogBox.MsgBox(UnExpectedException, False)
        Finally
            Rc = Nothing
        End Try

    End Sub


End Class
