Imports IXRERIA.Data.SqlServer

''' <summary>Jobs of 007's windows that Mono's WinForms once broke.</summary>
<Collection("SQL Server stand-in")>
Public Class MonoFormsTests
    Inherits StandInTest

    <Fact>
    Public Sub SelectDatabaseTakesTheSqlLoginWhenWindowsAuthenticationIsOff()
        Dim usable As Boolean
        AnswerDialogs(Sub() SqlLogon.ShowSQLLogonSettings(),
                      fill:=Sub(f) If f.GetType.Name = "frmSQLServersLogin" Then usable = Find(Of TextBox)(f, "txtUsername").Enabled AndAlso Find(Of TextBox)(f, "txtPasswd").Enabled)
        Assert.True(usable)
    End Sub
End Class
