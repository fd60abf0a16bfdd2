' Adds public WithEvents fields for a grid data row and help provider, so Handles clauses can bind
' their events.
Partial Public Class frmIndexes
    Inherits System.Windows.Forms.Form

    Public WithEvents dataRowActivities As Xceed.Grid.DataRow
    Public WithEvents HelpProv As System.Windows.Forms.HelpProvider

End Class
