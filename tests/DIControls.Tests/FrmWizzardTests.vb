Imports IXRERIA.DI_Controls

''' <summary>008's base wizard form (FrmWizzard) and the data set each of its forms works on.</summary>
Public Class FrmWizzardTests

    Private Class Wizzard
        Inherits FrmWizzard
        Public ReadOnly Property Data As DataSet1
            Get
                Return DsSet
            End Get
        End Property
    End Class

    <Fact>
    Public Sub A_second_wizard_keeps_the_pending_changes_of_the_first()
        Using first As New Wizzard
            first.Data.tblDI_Global.Rows.Add("Shop")
            Using second As New Wizzard
                Assert.True(first.Data.HasChanges)
                Assert.False(second.Data.HasChanges)
            End Using
        End Using
    End Sub
End Class
