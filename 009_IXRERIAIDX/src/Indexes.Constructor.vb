' The component's designer constructor: it runs InitializeComponent, which gives Indexes (and DefIndexes)
' their dataset, connection and adapters.
Partial Public Class Indexes
    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub
End Class
