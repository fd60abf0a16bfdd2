' Lets a user pick values from a DataView into a second list and returns them to the caller as
' strings. The second constructor binds ListView1 to the given view, showing one field and using
' another as the value. Buttons copy the first column of ListView1 rows into ListMeasure or remove
' entries from it, and ListMeasure also accepts dragged text in a "text|tag" form. Send copies
' each ListMeasure entry's text, in list order, into the array behind ArrReturn and ends the
' dialog with OK; Cancel ends it with Cancel and leaves that array untouched.
Imports System                        'Temel amaçlı kütüphane
Imports System.IO                    'Dosya kütüphanesi
Imports System.Text          'Yazı tabanlı kütüphane
Imports System.Runtime.InteropServices.Marshal
Imports IXRERIA.Logs                         'Log kayıt tutma kütüphanesi
Imports IXRERIA.LANG.Language                 'Çoklu dil kütüphanesi
Imports IXRERIA.UI                              'Temel arayüz kütüphanesi
Imports IXRERIA.DefineCube.Main
Imports IXRERIA.Logs.Msg

Public Class frmShowFilter
    Inherits IXRERIA.UI.Forms.frmGradient

    Private DV As DataView
    Private p_ArrReturn As String()
    ''' <summary>
    ''' Filled by BtnSend_Click, so callers should read it only after the dialog returns OK.
    ''' </summary>
    Public Property ArrReturn As Array
        Get
            Return p_ArrReturn
        End Get
        Set(value As Array)
            p_ArrReturn = value
        End Set
    End Property
    Public Sub New()

        ' Designer tarafından erişilebilir (Accesible) kılınır.
        InitializeComponent()
        '=============================
        ' Fonsiyona gereken yerler eklenir
        '=============================
        Me.Text = ModLang.TXT(Me.Text, Nothing)
    End Sub
    ''' <summary>
    ''' FieldCaption names the column shown to the user and FieldValue the column used as each row's
    ''' value.
    ''' </summary>
    Public Sub New(ByVal sdv As DataView, ByVal FieldValue As String, ByVal FieldCaption As String)

        ' Designer tarafından erişilebilir (Accesible) kılınır.
        InitializeComponent()
        '=============================
        ' Fonsiyona gereken yerler eklenir
        '=============================
        Me.DV = sdv

        ' Items and bindings are cleared before DataSource is set, so the list shows only the rows
        ' of sdv.
        With ListView1
            .Items.Clear()
            .DataBindings.Clear()
            .DataSource = DV
            .DisplayMember = FieldCaption
            .ValueMember = FieldValue
        End With
    End Sub
    Private Sub frmShowFilter_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

    End Sub

    Private Sub ListView1_SelectedIndexChanged(sender As System.Object, e As System.EventArgs)
    End Sub

    Private Sub ListView1_ItemDrag(sender As System.Object, e As System.Windows.Forms.ItemDragEventArgs)
    End Sub

    ''' <summary>
    ''' Offering Move here is what lets ListMeasure_DragDrop receive the drop at all.
    ''' </summary>
    Private Sub ListMeasure_DragEnter(sender As System.Object, e As System.Windows.Forms.DragEventArgs) Handles ListMeasure.DragEnter
        e.Effect = DragDropEffects.Move
    End Sub

    ''' <summary>
    ''' Rebuilds an entry from the "text|tag" string that ListMeasure_ItemDrag sends. For example,
    ''' "Sales|7" gives an item with text "Sales" and tag "7", appended at the end of the list.
    ''' </summary>
    Private Sub ListMeasure_DragDrop(sender As System.Object, e As System.Windows.Forms.DragEventArgs) Handles ListMeasure.DragDrop

        Dim sData As String
        Dim arrData() As String
        Dim item As New System.Windows.Forms.ListViewItem
        sData = e.Data.GetData(DataFormats.Text)
        If sData Is Nothing Then Exit Sub
        arrData = sData.Split("|")
        ' A string without a "|" carries no tag and is ignored.
        If arrData.Length < 2 Then Exit Sub

        item.SubItems.Add(arrData(0).ToString)
        item.Text = arrData(0).ToString
        item.Tag = arrData(1).ToString
        item.ImageIndex = 1
        ListMeasure.Items.Add(item)

    End Sub

    Private Sub BtnOneToMeasure_Click(sender As System.Object, e As System.EventArgs) Handles BtnOneToMeasure.Click
        Dim item
        Try
            For Each item In ListView1.SelectedItems
                ' Late-bound: each selected item is expected to expose its data row, and only that
                ' row's first column is added as the new entry's text.
                ListMeasure.Items.Add(item.row.itemarray(0))
            Next

        Catch ex As Exception
            MsgLogBox.MsgBox(ex, False)
        End Try

    End Sub

    Private Sub BtnReturnSelec_Click(sender As System.Object, e As System.EventArgs) Handles BtnReturnSelec.Click
        Dim item As System.Windows.Forms.ListViewItem
        ' Removes only the highlighted entries from ListMeasure and leaves ListView1 unchanged.
        For Each item In ListMeasure.SelectedItems
            item.Remove()
        Next
    End Sub

    Private Sub ListMeasure_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles ListMeasure.SelectedIndexChanged
        If ListMeasure.SelectedItems.Count > 0 Then
        End If
    End Sub

    Private Sub BtnAllToMeasure_Click(sender As System.Object, e As System.EventArgs) Handles BtnAllToMeasure.Click
        Dim item
        Try
            For Each item In ListView1.Items
                ListMeasure.Items.Add(item.row.itemarray(0))
            Next
        Catch ex As Exception
            MsgLogBox.MsgBox(ex, False)
        End Try

    End Sub

    ''' <summary>
    ''' Drags the first selected entry as "text|tag". If the drop reports Move, the original is
    ''' removed. A drop back onto ListMeasure therefore moves the entry to the end of the list.
    ''' </summary>
    Private Sub ListMeasure_ItemDrag(sender As System.Object, e As System.Windows.Forms.ItemDragEventArgs) Handles ListMeasure.ItemDrag
        If ListMeasure.SelectedItems.Count > 0 Then
            If ListMeasure.DoDragDrop(ListMeasure.SelectedItems(0).Text & "|" & ListMeasure.SelectedItems(0).Tag, DragDropEffects.Move) = DragDropEffects.Move Then
                ListMeasure.SelectedItems(0).Remove()
            End If
        End If
    End Sub

    Private Sub BtnReturnAll_Click(sender As System.Object, e As System.EventArgs) Handles BtnReturnAll.Click
        Dim item As System.Windows.Forms.ListViewItem
        Try
            For Each item In ListMeasure.Items
                item.Remove()
            Next
        Catch ex As Exception
            MsgLogBox.MsgBox(ex, False)
        End Try
    End Sub

    Private Sub BtnSend_Click(sender As System.Object, e As System.EventArgs) Handles BtnSend.Click
        ' Sizes the array to the entry count. Three entries give indices 0 to 2, and an empty list
        ' gives an empty array.
        ReDim p_ArrReturn(ListMeasure.Items.Count - 1)
        For I As Integer = 0 To ListMeasure.Items.Count - 1
            p_ArrReturn(I) = ListMeasure.Items(I).Text
        Next
        ' Setting DialogResult ends a modally shown form, and the caller then sees OK.
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub BtnCancel_Click(sender As System.Object, e As System.EventArgs) Handles BtnCancel.Click
        Me.DialogResult = DialogResult.Cancel
    End Sub


End Class
