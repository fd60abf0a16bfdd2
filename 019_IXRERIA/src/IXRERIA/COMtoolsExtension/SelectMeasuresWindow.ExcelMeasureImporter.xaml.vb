' Copies one source measure's name, formula, format and table name into a new Measure and appends
' it to the context's measure list. It skips the copy while the window's background worker is
' cancelling.
Imports IXRERIA.Logs.Msg

Namespace IXRERIA.COMtoolsExtension
Partial Public Class SelectMeasuresWindow
    Inherits System.Windows.Window

    Partial Friend NotInheritable Class ExcelMeasureImporter

        Friend Sub CopyMeasure()
            Try
                ' Returns only when the worker is running and also asked to cancel, so a cancelled
                ' import adds no more measures.
                If Context.Window.TargetBackgroundWorker.IsBusy AndAlso Context.Window.TargetBackgroundWorker.CancellationPending Then Return
                Dim newMeasure As New Measure()
                newMeasure.Name = CStr(SourceObject.Name)
                newMeasure.Formula = CStr(SourceObject.Formula)
                newMeasure.Format = SourceObject.FormatInformation
                newMeasure.Table = CStr(SourceObject.AssociatedTable.Name)
                Context.MeasureItems.Add(newMeasure)
            Catch ex As Exception
                ' Because Add runs last, a failed read of the source object adds nothing and is
                ' only logged.
                MsgLogBox.LogWrite(ex)
            End Try
        End Sub
    End Class

End Class
End Namespace
