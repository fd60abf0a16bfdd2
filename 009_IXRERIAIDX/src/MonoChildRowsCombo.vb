''' <summary>
''' Mono's ComboBox doesn't follow a relation named in its DisplayMember ("relation.Column", with the parent table
''' as DataSource): it lists the parent rows as "System.Data.DataRowView". Under Mono the OBS combos of the index
''' forms (009's frmIndexes and frmExportIdxToTik, 006's frmImportIDXTik) are bound instead to the child rows of
''' the parent combo's current row, which is what the relation lists on .NET.
''' </summary>
Public Module MonoChildRowsCombo
    Public Sub BindChildRows(ByVal parent As ComboBox, ByVal child As ComboBox, ByVal relation As String, ByVal display As String, Optional ByVal value As String = "")
        Dim row As DataRowView = TryCast(parent.SelectedItem, DataRowView)
        If Type.GetType("Mono.Runtime") Is Nothing OrElse row Is Nothing Then Return
        child.DataSource = Nothing
        child.DisplayMember = display
        child.ValueMember = value
        child.DataSource = row.CreateChildView(relation)
    End Sub
End Module
