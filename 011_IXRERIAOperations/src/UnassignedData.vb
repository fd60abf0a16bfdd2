' IXRERIA.MelvoTix.Data.UnassignedData: the NewAcc/NewAct checks, which only 011 calls. It counts the index rows the data import added without assignment, by the
' rules frmIndexes shows them with: an account whose SumCode3 is "000", an activity without a cost centre.
Imports System.Data.SqlClient

Namespace Global.IXRERIA.MelvoTix.Data

    Public Class UnassignedData
        Public Event Info(ByVal Info As String)

        ''' <summary>Unassigned accounts of dimension ID_AccX, optionally of one ActX and one OBS of it.</summary>
        Public Function UnassignedAccountsCount(ByVal ID_AccX As Short, Optional ByVal ID_ActX As Short = -1, Optional ByVal ObsName As String = Nothing) As Long
            Dim sql As String = "SELECT COUNT(*) FROM [tblIDXAccounts] WHERE [ID_AccX] = @ID_AccX AND [SumCode3] = '000'"
            If ID_ActX >= 0 Then sql &= " AND [ID_ActX] = @ID_ActX"
            If ObsName IsNot Nothing Then sql &= " AND [ObsName] = @ObsName"
            Return Count(sql, ID_AccX, ID_ActX, ObsName)
        End Function

        ''' <summary>Activities of dimension ID_ActX without a cost centre, optionally of one OBS.</summary>
        Public Function UnassignedActivitiesCount(ByVal ID_ActX As Short, Optional ByVal ObsName As String = Nothing) As Long
            Dim sql As String = "SELECT COUNT(*) FROM [tblIDXActivities] WHERE [ID_ActX] = @ID_ActX AND ([CCname] IS NULL OR [CCname] = '')"
            If ObsName IsNot Nothing Then sql &= " AND [ObsName] = @ObsName"
            Return Count(sql, -1, ID_ActX, ObsName)
        End Function

        Private Function Count(ByVal sql As String, ByVal ID_AccX As Short, ByVal ID_ActX As Short, ByVal ObsName As String) As Long
            Using cn As New SqlConnection(IXRERIA.Melvotix.Registration.SqlConstr(IXRERIA.Melvotix.Registration.TimeOut.Normal)),
                  cm As New SqlCommand(sql, cn)
                cm.Parameters.AddWithValue("@ID_AccX", ID_AccX)
                cm.Parameters.AddWithValue("@ID_ActX", ID_ActX)
                cm.Parameters.AddWithValue("@ObsName", If(ObsName, ""))
                cn.Open()
                Dim n As Long = CLng(If(cm.ExecuteScalar(), 0))
                RaiseEvent Info(n & " " & IXRERIA.LANG.Language.ModLang.TXT("unassigned"))
                Return n
            End Using
        End Function
    End Class
End Namespace
