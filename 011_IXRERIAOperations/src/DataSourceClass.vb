''' <summary>
''' Stores a value and a display object fixed at construction, and formats them as "display - value"
''' text through ToString.
''' </summary>
Public Class DataSourceClass
    Private myValue As Object
    Private myDisplay As Object
    Public Sub New(ValueMember As Object, DisplayMember As Object)
        Me.myValue = ValueMember
        Me.myDisplay = DisplayMember
    End Sub
    Public ReadOnly Property ValueMember As Object
        Get
            Return myValue
        End Get
    End Property
    Public ReadOnly Property DisplayMember As Object
        Get
            Return myDisplay
        End Get
    End Property
    Public Overrides Function ToString() As String
        ' For example, display "Red" and value 1 give "Red - 1"; a Nothing member throws
        ' NullReferenceException here.
        Return DisplayMember.ToString & " - " & ValueMember.ToString
    End Function
End Class
