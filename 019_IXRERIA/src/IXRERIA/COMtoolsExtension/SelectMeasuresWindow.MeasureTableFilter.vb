Namespace IXRERIA.COMtoolsExtension
Partial Public Class SelectMeasuresWindow
    Inherits System.Windows.Window

    ''' <summary>
    ''' The tests TableMeasureSaver.SaveMeasures sorts a table's target measures with: the table's
    ''' measures, and those of them that were moved, added or moved, or marked deleted.
    ''' </summary>
    Friend NotInheritable Class MeasureTableFilter
        Public TableName As String

        Public Sub New(other As MeasureTableFilter)
            If other IsNot Nothing Then TableName = other.TableName
        End Sub

        Friend Function IsInTable(m As Measure) As Boolean
            Return m.Table = TableName
        End Function

        Friend Function IsMovedInTable(m As Measure) As Boolean
            Return IsInTable(m) AndAlso m.Status = MeasureActions.Moved
        End Function

        Friend Function IsAddedOrMovedInTable(m As Measure) As Boolean
            Return IsInTable(m) AndAlso (m.Status = MeasureActions.Added OrElse m.Status = MeasureActions.Moved)
        End Function

        Friend Function IsDeletedInTable(m As Measure) As Boolean
            Return IsInTable(m) AndAlso m.Status = MeasureActions.Deleted
        End Function
    End Class

End Class
End Namespace
