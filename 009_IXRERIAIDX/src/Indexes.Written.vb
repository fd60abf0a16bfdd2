' Written for the build: the component's designer constructor was lost; without it InitializeComponent never
' runs and Indexes (and DefIndexes) hold no dataset, connection or adapters.
Partial Public Class Indexes
    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub
End Class
