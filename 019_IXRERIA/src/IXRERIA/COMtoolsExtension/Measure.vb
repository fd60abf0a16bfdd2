Namespace IXRERIA.COMtoolsExtension

    ''' <summary>
    ''' A DAX measure of a workbook's data model, or a row of a measures library sheet (name,
    ''' description, formula, format, sort index), with what the window did to it.
    ''' </summary>
    Public Class Measure
        Implements System.ComponentModel.INotifyPropertyChanged

        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        Public Sub New()
        End Sub

        ''' <summary>A measure of the model, with its table and format.</summary>
        Public Sub New(md As Microsoft.Office.Interop.Excel.ModelMeasure)
            Name = md.Name
            Formula = md.Formula
            Description = md.Description
            Table = CStr(md.AssociatedTable.Name)
            Format = md.FormatInformation
            FormatInfo = New FormatInformation(md.FormatInformation)
        End Sub

        Public Property Name As String
        Public Property Description As String
        Public Property Formula As String
        Public Property Table As String
        ''' <summary>The model's format object; Nothing for a measure read from a list.</summary>
        Public Property Format As Object
        Public Property FormatInfo As New FormatInformation
        Public Property SortIndex As Integer

        Private _status As MeasureActions
        Public Property Status As MeasureActions
            Get
                Return _status
            End Get
            Set(value As MeasureActions)
                _status = value
                RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(NameOf(Status)))
            End Set
        End Property

        Private _isChoosen As Boolean
        Public Property IsChoosen As Boolean
            Get
                Return _isChoosen
            End Get
            Set(value As Boolean)
                _isChoosen = value
                RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(NameOf(IsChoosen)))
            End Set
        End Property

        Public Function Clone() As Measure
            Return CType(MemberwiseClone(), Measure)
        End Function

        Public Overrides Function ToString() As String
            Return Name
        End Function
    End Class

    ''' <summary>
    ''' A measure's format as the measures library keeps it: the model format's type name and its
    ''' settings.
    ''' </summary>
    Public Class FormatInformation
        Public Property TypeName As String
        Public Property DecimalPlaces As Long
        Public Property ThousandSeparator As Boolean
        Public Property Symbol As String
        Public Property FormatString As String

        Public Sub New()
        End Sub

        ''' <summary>Reads the settings that the model format object has (a setting it lacks stays unset).</summary>
        Public Sub New(modelFormat As Object)
            If IsNothing(modelFormat) Then Return
            TypeName = Microsoft.VisualBasic.Information.TypeName(modelFormat)
            Try : DecimalPlaces = modelFormat.DecimalPlaces : Catch : End Try
            Try : ThousandSeparator = modelFormat.UseThousandSeparator : Catch : End Try
            Try : Symbol = modelFormat.Symbol : Catch : End Try
            Try : FormatString = modelFormat.FormatString : Catch : End Try
        End Sub
    End Class

End Namespace
