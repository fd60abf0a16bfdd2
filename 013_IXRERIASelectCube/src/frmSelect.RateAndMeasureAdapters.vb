#Region " Imports"

Imports IXRERIA.UI
Imports IXRERIA.ClassLib
Imports IXRERIA.DI_Controls
Imports IXRERIA.Lang
Imports System.Data.SqlClient
Imports IXRERIA.ConClassLib
Imports IXRERIA.DefineCubeControls
Imports IXRERIA.Logs
Imports Xceed.Grid
Imports IXRERIA.DefineCube
Imports Xceed.SmartUI

#End Region

Partial Public Class frmSelect
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer. 
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeRateAndMeasureAdapters()

        ' fpF8 is passed as the last argument of the five-argument Font constructor, the
        ' gdiCharSet byte. Only TskClearMeasures and TskRun use it. The other fonts set up here
        ' use the two-argument constructor and take the default character set, so changing this
        ' constant affects only those two tasks.
        Const fpF8 As Integer = 177
        ' Resources are looked up by name in the resource set keyed to frmSelect's type. Several
        ' command texts and every task and node image in this method are read from it. If a
        ' component is renamed, its resource key ("TskAdd.Image", "SqlUpdateCommand37.CommandText"
        ' and so on) must be renamed too. Otherwise GetString or GetObject returns Nothing and the
        ' command or image is left empty.
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSelect))

        '
        'SqlInsertCommand26
        '
        Me.SqlInsertCommand26.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@ID_Cur", System.Data.SqlDbType.TinyInt, 0, "ID_Cur"), New System.Data.SqlClient.SqlParameter("@ID_Acredit", System.Data.SqlDbType.TinyInt, 0, "ID_Acredit"), New System.Data.SqlClient.SqlParameter("@RateDate", System.Data.SqlDbType.DateTime, 0, "RateDate"), New System.Data.SqlClient.SqlParameter("@Rate", System.Data.SqlDbType.[Decimal], 0, System.Data.ParameterDirection.Input, False, CType(10, Byte), CType(2, Byte), "Rate", System.Data.DataRowVersion.Current, Nothing)})
        '
        'SqlSelectCommand26
        '
        Me.SqlSelectCommand26.CommandText = "SELECT ID_Cur, ID_Acredit, RateDate, Rate FROM tblNumRates"
        ' SqlSelectCommand26 reads the same four tblNumRates columns that SqlInsertCommand26
        ' binds. Its connection is the form's shared SqlConnection1. If that connection is closed,
        ' a DataAdapter Fill opens and closes it around the read. If a caller has already opened
        ' it, as the show-index handlers do before their Fill calls, it is left open for the
        ' caller to close.
        Me.SqlSelectCommand26.Connection = Me.SqlConnection1
        '
        'SqlUpdateCommand37
        '
        Me.SqlUpdateCommand37.CommandText = resources.GetString("SqlUpdateCommand37.CommandText")
        ' The UPDATE text for tblNumRates is read from the form's resources, not written inline.
        ' The parameters below must match the placeholder names in that stored text.
        Me.SqlUpdateCommand37.Connection = Me.SqlConnection1
        ' The first four parameters carry the row's Current values. The Original_ parameters carry
        ' the values the row had when it was filled or last accepted, so the statement can find
        ' the row as it was loaded. IsNull_Rate is built with sourceColumnNullMapping True, so the
        ' adapter sets it to 1 when the original Rate is null and to 0 otherwise. Rate is declared
        ' with precision 10 and scale 2, which holds up to eight digits before the point and two
        ' after, for example 12345678.90.
        Me.SqlUpdateCommand37.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@ID_Cur", System.Data.SqlDbType.TinyInt, 0, "ID_Cur"), New System.Data.SqlClient.SqlParameter("@ID_Acredit", System.Data.SqlDbType.TinyInt, 0, "ID_Acredit"), New System.Data.SqlClient.SqlParameter("@RateDate", System.Data.SqlDbType.DateTime, 0, "RateDate"), New System.Data.SqlClient.SqlParameter("@Rate", System.Data.SqlDbType.[Decimal], 0, System.Data.ParameterDirection.Input, False, CType(10, Byte), CType(2, Byte), "Rate", System.Data.DataRowVersion.Current, Nothing), New System.Data.SqlClient.SqlParameter("@Original_ID_Cur", System.Data.SqlDbType.TinyInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ID_Cur", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_ID_Acredit", System.Data.SqlDbType.TinyInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ID_Acredit", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_RateDate", System.Data.SqlDbType.DateTime, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "RateDate", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_Rate", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "Rate", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_Rate", System.Data.SqlDbType.[Decimal], 0, System.Data.ParameterDirection.Input, False, CType(10, Byte), CType(2, Byte), "Rate", System.Data.DataRowVersion.Original, Nothing)})
        '
        'DaNumCurNames
        '
        Me.DaNumCurNames.DeleteCommand = Me.SqlDeleteCommand38
        ' DaNumCurNames.Update sends rows in the Added state through this insert command. Rows in
        ' the Deleted state go through DeleteCommand, and rows in the Modified state go through
        ' UpdateCommand.
        Me.DaNumCurNames.InsertCommand = Me.SqlInsertCommand39
        ' Fill runs SqlSelectCommand40. Its result set comes back under the default name "Table",
        ' which the mapping below redirects.
        Me.DaNumCurNames.SelectCommand = Me.SqlSelectCommand40
        ' The adapter names the first result set "Table". This mapping sends it into the DataTable
        ' tblNumCurNames and maps each of the three columns to the same name. Fill on a DataSet
        ' therefore fills, or creates, tblNumCurNames rather than a table called "Table".
        Me.DaNumCurNames.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "tblNumCurNames", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("ID_Cur", "ID_Cur"), New System.Data.Common.DataColumnMapping("CurName", "CurName"), New System.Data.Common.DataColumnMapping("CurCode", "CurCode")})})
        ' Modified rows go through SqlUpdateCommand38, whose text is stored in resources.
        Me.DaNumCurNames.UpdateCommand = Me.SqlUpdateCommand38
        '
        'SqlDeleteCommand38
        '
        Me.SqlDeleteCommand38.CommandText = "DELETE FROM [tblNumCurNames] WHERE (([ID_Cur] = @Original_ID_Cur) AND ([CurName] " & _
                "= @Original_CurName) AND ((@IsNull_CurCode = 1 AND [CurCode] IS NULL) OR ([CurCo" & _
                "de] = @Original_CurCode)))"
        ' The delete finds a row only when ID_Cur and CurName still equal their original values
        ' and CurCode also matches. For CurCode the null case is handled separately, because
        ' [CurCode] = NULL is never true in SQL. Example: a row loaded as ID_Cur 3 with a null
        ' CurCode sends @IsNull_CurCode = 1, so the IS NULL branch matches. If CurName was changed
        ' in the database after the load, no row matches, zero rows are affected, and the adapter
        ' raises a DBConcurrencyException unless ContinueUpdateOnError is set.
        Me.SqlDeleteCommand38.Connection = Me.SqlConnection1
        ' A size of 0 lets each NVarChar parameter take its size from the value sent. Every
        ' parameter here reads DataRowVersion.Original, so a deleted row is matched by what it
        ' held before it was deleted locally.
        Me.SqlDeleteCommand38.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@Original_ID_Cur", System.Data.SqlDbType.TinyInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ID_Cur", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_CurName", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "CurName", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_CurCode", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "CurCode", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_CurCode", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "CurCode", System.Data.DataRowVersion.Original, Nothing)})
        '
        'SqlInsertCommand39
        '
        Me.SqlInsertCommand39.CommandText = "INSERT INTO [tblNumCurNames] ([ID_Cur], [CurName], [CurCode]) VALUES (@ID_Cur, @C" & _
                "urName, @CurCode);" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "SELECT ID_Cur, CurName, CurCode FROM tblNumCurNames WHERE (ID_Cur =" & _
                " @ID_Cur)"
        ' The INSERT is followed, after a CR LF pair (ChrW 13 and ChrW 10), by a SELECT of the new
        ' row by @ID_Cur. Under the command's UpdatedRowSource setting, the adapter can copy that
        ' returned row back into the local DataRow, so values the server supplies replace the
        ' local ones.
        Me.SqlInsertCommand39.Connection = Me.SqlConnection1
        ' The three insert parameters read the Current version of the row. ID_Cur is a TinyInt, so
        ' it holds values from 0 to 255.
        Me.SqlInsertCommand39.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@ID_Cur", System.Data.SqlDbType.TinyInt, 0, "ID_Cur"), New System.Data.SqlClient.SqlParameter("@CurName", System.Data.SqlDbType.NVarChar, 0, "CurName"), New System.Data.SqlClient.SqlParameter("@CurCode", System.Data.SqlDbType.NVarChar, 0, "CurCode")})
        '
        'SqlSelectCommand40
        '
        Me.SqlSelectCommand40.CommandText = "SELECT ID_Cur, CurName, CurCode FROM tblNumCurNames"
        ' This select supplies the three columns that the table mapping for DaNumCurNames expects.
        Me.SqlSelectCommand40.Connection = Me.SqlConnection1
        '
        'SqlUpdateCommand38
        '
        Me.SqlUpdateCommand38.CommandText = resources.GetString("SqlUpdateCommand38.CommandText")
        ' The UPDATE text for tblNumCurNames is stored in resources. It uses the new-value and
        ' Original_ parameter pairs that follow.
        Me.SqlUpdateCommand38.Connection = Me.SqlConnection1
        ' There are three new-value parameters, then the original values used to locate the row:
        ' ID_Cur, CurName, and the IsNull_CurCode and Original_CurCode pair. The pair lets a null
        ' CurCode be compared correctly, in the same way as in SqlDeleteCommand38.
        Me.SqlUpdateCommand38.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@ID_Cur", System.Data.SqlDbType.TinyInt, 0, "ID_Cur"), New System.Data.SqlClient.SqlParameter("@CurName", System.Data.SqlDbType.NVarChar, 0, "CurName"), New System.Data.SqlClient.SqlParameter("@CurCode", System.Data.SqlDbType.NVarChar, 0, "CurCode"), New System.Data.SqlClient.SqlParameter("@Original_ID_Cur", System.Data.SqlDbType.TinyInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ID_Cur", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_CurName", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "CurName", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_CurCode", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "CurCode", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_CurCode", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "CurCode", System.Data.DataRowVersion.Original, Nothing)})
        '
        'DaNumGroupNames
        '
        Me.DaNumGroupNames.DeleteCommand = Me.SqlDeleteCommand39
        ' DaNumGroupNames follows the same wiring as DaNumCurNames, over tblNumGroupNames with
        ' ID_Group, GroupName and GroupCode. Only its delete, update and insert texts differ in
        ' source, since they come from resources.
        Me.DaNumGroupNames.InsertCommand = Me.SqlInsertCommand40
        Me.DaNumGroupNames.SelectCommand = Me.SqlSelectCommand41
        ' The default "Table" result set lands in tblNumGroupNames, with each column under the
        ' same name.
        Me.DaNumGroupNames.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "tblNumGroupNames", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("ID_Group", "ID_Group"), New System.Data.Common.DataColumnMapping("GroupName", "GroupName"), New System.Data.Common.DataColumnMapping("GroupCode", "GroupCode")})})
        Me.DaNumGroupNames.UpdateCommand = Me.SqlUpdateCommand39
        '
        'SqlDeleteCommand39
        '
        Me.SqlDeleteCommand39.CommandText = resources.GetString("SqlDeleteCommand39.CommandText")
        ' The DELETE text for tblNumGroupNames is read from resources. It must use the four
        ' Original and IsNull parameters added next.
        Me.SqlDeleteCommand39.Connection = Me.SqlConnection1
        ' GroupCode is the nullable column here. IsNull_GroupCode is 1 when the original GroupCode
        ' is null and 0 otherwise, so the stored text can match a null GroupCode.
        Me.SqlDeleteCommand39.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@Original_ID_Group", System.Data.SqlDbType.TinyInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ID_Group", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_GroupName", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "GroupName", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_GroupCode", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "GroupCode", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_GroupCode", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "GroupCode", System.Data.DataRowVersion.Original, Nothing)})
        '
        'SqlInsertCommand40
        '
        Me.SqlInsertCommand40.CommandText = resources.GetString("SqlInsertCommand40.CommandText")
        ' The insert text for groups is read from resources. Its parameters take the row's three
        ' Current values.
        Me.SqlInsertCommand40.Connection = Me.SqlConnection1
        ' ID_Group is a TinyInt, limiting group ids to the range 0 to 255.
        Me.SqlInsertCommand40.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@ID_Group", System.Data.SqlDbType.TinyInt, 0, "ID_Group"), New System.Data.SqlClient.SqlParameter("@GroupName", System.Data.SqlDbType.NVarChar, 0, "GroupName"), New System.Data.SqlClient.SqlParameter("@GroupCode", System.Data.SqlDbType.NVarChar, 0, "GroupCode")})
        '
        'SqlSelectCommand41
        '
        Me.SqlSelectCommand41.CommandText = "SELECT ID_Group, GroupName, GroupCode FROM tblNumGroupNames"
        ' This query reads the three columns mapped for tblNumGroupNames.
        Me.SqlSelectCommand41.Connection = Me.SqlConnection1
        '
        'SqlUpdateCommand39
        '
        Me.SqlUpdateCommand39.CommandText = resources.GetString("SqlUpdateCommand39.CommandText")
        ' The update text for groups comes from resources, like the insert and delete texts before
        ' it.
        Me.SqlUpdateCommand39.Connection = Me.SqlConnection1
        ' The layout matches SqlUpdateCommand38: three new values, then ID_Group, GroupName and a
        ' nullable GroupCode taken from the Original row version.
        Me.SqlUpdateCommand39.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@ID_Group", System.Data.SqlDbType.TinyInt, 0, "ID_Group"), New System.Data.SqlClient.SqlParameter("@GroupName", System.Data.SqlDbType.NVarChar, 0, "GroupName"), New System.Data.SqlClient.SqlParameter("@GroupCode", System.Data.SqlDbType.NVarChar, 0, "GroupCode"), New System.Data.SqlClient.SqlParameter("@Original_ID_Group", System.Data.SqlDbType.TinyInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ID_Group", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_GroupName", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "GroupName", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_GroupCode", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "GroupCode", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_GroupCode", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "GroupCode", System.Data.DataRowVersion.Original, Nothing)})
        '
        'DaNumAcredit
        '
        Me.DaNumAcredit.DeleteCommand = Me.SqlDeleteCommand40
        ' DaNumAcredit handles tblNumAcredit, a two-column table of ID_Acredit and AcreditName,
        ' with the usual delete, insert, select and update commands.
        Me.DaNumAcredit.InsertCommand = Me.SqlInsertCommand41
        Me.DaNumAcredit.SelectCommand = Me.SqlSelectCommand42
        ' Fill places the result set in tblNumAcredit. ID_Acredit is also a column of tblNumRates
        ' and vwAcredit_Rate, which are read by other adapters set up here.
        Me.DaNumAcredit.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "tblNumAcredit", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("ID_Acredit", "ID_Acredit"), New System.Data.Common.DataColumnMapping("AcreditName", "AcreditName")})})
        Me.DaNumAcredit.UpdateCommand = Me.SqlUpdateCommand40
        '
        'SqlDeleteCommand40
        '
        Me.SqlDeleteCommand40.CommandText = "DELETE FROM [tblNumAcredit] WHERE (([ID_Acredit] = @Original_ID_Acredit) AND ((@" & _
                "IsNull_AcreditName = 1 AND [AcreditName] IS NULL) OR ([AcreditName] = @Original_" & _
                "AcreditName)))"
        ' A row is deleted only when ID_Acredit matches and AcreditName is unchanged. A null
        ' original AcreditName is matched through the IsNull_AcreditName branch. A changed name
        ' leaves zero rows affected, which the adapter reports as a concurrency failure.
        Me.SqlDeleteCommand40.Connection = Me.SqlConnection1
        ' IsNull_AcreditName is created with sourceColumnNullMapping True, so the adapter sets it
        ' to 1 or 0 from the original AcreditName rather than from a value the code sets.
        Me.SqlDeleteCommand40.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@Original_ID_Acredit", System.Data.SqlDbType.TinyInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ID_Acredit", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_AcreditName", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "AcreditName", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_AcreditName", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "AcreditName", System.Data.DataRowVersion.Original, Nothing)})
        '
        'SqlInsertCommand41
        '
        Me.SqlInsertCommand41.CommandText = "INSERT INTO [tblNumAcredit] ([ID_Acredit], [AcreditName]) VALUES (@ID_Acredit, @A" & _
                "creditName);" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "SELECT ID_Acredit, AcreditName FROM tblNumAcredit WHERE (ID_Acredit " & _
                "= @ID_Acredit)"
        ' After the insert, the trailing SELECT returns the stored row by @ID_Acredit so the
        ' adapter can refresh the local row.
        Me.SqlInsertCommand41.Connection = Me.SqlConnection1
        ' The two insert parameters take the Current values. ID_Acredit is a TinyInt, like ID_Cur
        ' in the currency tables.
        Me.SqlInsertCommand41.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@ID_Acredit", System.Data.SqlDbType.TinyInt, 0, "ID_Acredit"), New System.Data.SqlClient.SqlParameter("@AcreditName", System.Data.SqlDbType.NVarChar, 0, "AcreditName")})
        '
        'SqlSelectCommand42
        '
        Me.SqlSelectCommand42.CommandText = "SELECT ID_Acredit, AcreditName FROM tblNumAcredit"
        ' This select returns the two columns that DaNumAcredit maps.
        Me.SqlSelectCommand42.Connection = Me.SqlConnection1
        '
        'SqlUpdateCommand40
        '
        Me.SqlUpdateCommand40.CommandText = resources.GetString("SqlUpdateCommand40.CommandText")
        ' The UPDATE text for tblNumAcredit is read from resources under this command's name.
        Me.SqlUpdateCommand40.Connection = Me.SqlConnection1
        ' There are two new values, then Original_ID_Acredit and the IsNull and Original pair for
        ' AcreditName, used to find the row as it was loaded.
        Me.SqlUpdateCommand40.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@ID_Acredit", System.Data.SqlDbType.TinyInt, 0, "ID_Acredit"), New System.Data.SqlClient.SqlParameter("@AcreditName", System.Data.SqlDbType.NVarChar, 0, "AcreditName"), New System.Data.SqlClient.SqlParameter("@Original_ID_Acredit", System.Data.SqlDbType.TinyInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ID_Acredit", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_AcreditName", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "AcreditName", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_AcreditName", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "AcreditName", System.Data.DataRowVersion.Original, Nothing)})
        '
        'DaVWAcredit_Rate
        '
        Me.DaVWAcredit_Rate.SelectCommand = Me.SqlSelectCommand43
        ' DaVWAcredit_Rate has only a SelectCommand, so it can fill vwAcredit_Rate but cannot
        ' write it back. If Update is called while that table holds added, changed or deleted
        ' rows, the adapter throws an InvalidOperationException because it has no command for
        ' them.
        Me.DaVWAcredit_Rate.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "vwAcredit_Rate", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("ID_Cur", "ID_Cur"), New System.Data.Common.DataColumnMapping("CurName", "CurName"), New System.Data.Common.DataColumnMapping("ID_Acredit", "ID_Acredit")})})
        '
        'SqlSelectCommand43
        '
        Me.SqlSelectCommand43.CommandText = "SELECT ID_Cur, CurName, ID_Acredit FROM vwAcredit_Rate"
        ' The view query returns ID_Cur, CurName and ID_Acredit, the three columns mapped above.
        Me.SqlSelectCommand43.Connection = Me.SqlConnection1
        '
        'DaCrcGlobalSettings
        '
        Me.DaCrcGlobalSettings.DeleteCommand = Me.SqlDeleteCommand34
        ' DaCrcGlobalSettings maps the one-column table tblCrcGlobalSettings, and its commands
        ' find rows by that single column.
        Me.DaCrcGlobalSettings.InsertCommand = Me.SqlInsertCommand36
        Me.DaCrcGlobalSettings.SelectCommand = Me.SqlSelectCommand36
        ' Only UnasignedCostCenter is mapped, spelled as it stands in the database, so code
        ' reading the filled table must use that exact column name.
        Me.DaCrcGlobalSettings.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "tblCrcGlobalSettings", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("UnasignedCostCenter", "UnasignedCostCenter")})})
        Me.DaCrcGlobalSettings.UpdateCommand = Me.SqlUpdateCommand34
        '
        'SqlDeleteCommand34
        '
        Me.SqlDeleteCommand34.CommandText = "DELETE FROM [tblCrcGlobalSettings] WHERE (([UnasignedCostCenter] = @Original_Unas" & _
                "ignedCostCenter))"
        ' The row is located only by its original UnasignedCostCenter value. There is no IS NULL
        ' branch, so a row whose original value is null matches nothing, because NULL = value is
        ' never true in SQL.
        Me.SqlDeleteCommand34.Connection = Me.SqlConnection1
        ' The single Original parameter carries the value the row had when it was loaded.
        Me.SqlDeleteCommand34.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@Original_UnasignedCostCenter", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "UnasignedCostCenter", System.Data.DataRowVersion.Original, Nothing)})
        '
        'SqlInsertCommand36
        '
        Me.SqlInsertCommand36.CommandText = "INSERT INTO [tblCrcGlobalSettings] ([UnasignedCostCenter]) VALUES (@UnasignedCost" & _
                "Center);" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "SELECT UnasignedCostCenter FROM tblCrcGlobalSettings WHERE (UnasignedCostCenter" & _
                " = @UnasignedCostCenter)"
        ' After inserting, the SELECT reads the row back by the value just inserted, so the
        ' adapter can refresh the local row.
        Me.SqlInsertCommand36.Connection = Me.SqlConnection1
        ' The insert reads the Current UnasignedCostCenter of the added row.
        Me.SqlInsertCommand36.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@UnasignedCostCenter", System.Data.SqlDbType.NVarChar, 0, "UnasignedCostCenter")})
        '
        'SqlSelectCommand36
        '
        Me.SqlSelectCommand36.CommandText = "SELECT UnasignedCostCenter FROM tblCrcGlobalSettings"
        ' The select returns every row of tblCrcGlobalSettings with its one column.
        Me.SqlSelectCommand36.Connection = Me.SqlConnection1
        '
        'SqlUpdateCommand34
        '
        Me.SqlUpdateCommand34.CommandText = resources.GetString("SqlUpdateCommand34.CommandText")
        ' The update text is stored in resources and must use the two parameters added next.
        Me.SqlUpdateCommand34.Connection = Me.SqlConnection1
        ' The new value goes in @UnasignedCostCenter. The old value, from the Original version,
        ' identifies which row to change. For example, changing "A" to "B" sends
        ' @UnasignedCostCenter = "B" and @Original_UnasignedCostCenter = "A".
        Me.SqlUpdateCommand34.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@UnasignedCostCenter", System.Data.SqlDbType.NVarChar, 0, "UnasignedCostCenter"), New System.Data.SqlClient.SqlParameter("@Original_UnasignedCostCenter", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "UnasignedCostCenter", System.Data.DataRowVersion.Original, Nothing)})
        '
        'SqlDeleteCommand19
        '
        Me.SqlDeleteCommand19.CommandText = resources.GetString("SqlDeleteCommand19.CommandText")
        ' The DELETE text for tblCrCDestination comes from resources. Its 14 Original parameters
        ' cover the same 14 columns that SqlSelectCommand19 reads.
        Me.SqlDeleteCommand19.Connection = Me.SqlConnection1
        ' Sizes are fixed here, unlike the size-0 parameters elsewhere: SetName 15, Server 150,
        ' Provider 100, CubeName, Catalog, UserName and CubeType 20, and Password 8. The Bit and
        ' TinyInt flags use size 1. There are no IsNull parameters, so each original value is
        ' passed as read from the row.
        Me.SqlDeleteCommand19.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@Original_SetName", System.Data.SqlDbType.NVarChar, 15, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "SetName", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_AllowBlank", System.Data.SqlDbType.Bit, 1, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "AllowBlank", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_Catalog", System.Data.SqlDbType.NVarChar, 20, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Catalog", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_CubeName", System.Data.SqlDbType.NVarChar, 20, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "CubeName", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_CubeType", System.Data.SqlDbType.NVarChar, 20, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "CubeType", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_Incomplete", System.Data.SqlDbType.TinyInt, 1, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Incomplete", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_KeepTablesOlP", System.Data.SqlDbType.Bit, 1, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "KeepTablesOlP", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_KeepTemporaryTables", System.Data.SqlDbType.Bit, 1, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "KeepTemporaryTables", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_Password", System.Data.SqlDbType.NVarChar, 8, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Password", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_Provider", System.Data.SqlDbType.NVarChar, 100, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Provider", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_RenewTables", System.Data.SqlDbType.TinyInt, 1, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "RenewTables", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_Server", System.Data.SqlDbType.NVarChar, 150, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Server", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_SourceType", System.Data.SqlDbType.TinyInt, 1, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "SourceType", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_UserName", System.Data.SqlDbType.NVarChar, 20, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "UserName", System.Data.DataRowVersion.Original, Nothing)})
        '
        'SqlUpdateCommand19
        '
        Me.SqlUpdateCommand19.CommandText = resources.GetString("SqlUpdateCommand19.CommandText")
        ' The UPDATE text for tblCrCDestination is read from resources. It takes 28 parameters: 14
        ' new values and 14 originals.
        Me.SqlUpdateCommand19.Connection = Me.SqlConnection1
        ' The first 14 parameters are the Current values, in the column order of
        ' SqlSelectCommand19. The next 14 repeat the same columns from DataRowVersion.Original,
        ' with the same sizes, so the row can be located as it was loaded.
        Me.SqlUpdateCommand19.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@SetName", System.Data.SqlDbType.NVarChar, 15, "SetName"), New System.Data.SqlClient.SqlParameter("@Server", System.Data.SqlDbType.NVarChar, 150, "Server"), New System.Data.SqlClient.SqlParameter("@SourceType", System.Data.SqlDbType.TinyInt, 1, "SourceType"), New System.Data.SqlClient.SqlParameter("@CubeName", System.Data.SqlDbType.NVarChar, 20, "CubeName"), New System.Data.SqlClient.SqlParameter("@Catalog", System.Data.SqlDbType.NVarChar, 20, "Catalog"), New System.Data.SqlClient.SqlParameter("@Provider", System.Data.SqlDbType.NVarChar, 100, "Provider"), New System.Data.SqlClient.SqlParameter("@AllowBlank", System.Data.SqlDbType.Bit, 1, "AllowBlank"), New System.Data.SqlClient.SqlParameter("@UserName", System.Data.SqlDbType.NVarChar, 20, "UserName"), New System.Data.SqlClient.SqlParameter("@Password", System.Data.SqlDbType.NVarChar, 8, "Password"), New System.Data.SqlClient.SqlParameter("@CubeType", System.Data.SqlDbType.NVarChar, 20, "CubeType"), New System.Data.SqlClient.SqlParameter("@Incomplete", System.Data.SqlDbType.TinyInt, 1, "Incomplete"), New System.Data.SqlClient.SqlParameter("@RenewTables", System.Data.SqlDbType.TinyInt, 1, "RenewTables"), New System.Data.SqlClient.SqlParameter("@KeepTemporaryTables", System.Data.SqlDbType.Bit, 1, "KeepTemporaryTables"), New System.Data.SqlClient.SqlParameter("@KeepTablesOlP", System.Data.SqlDbType.Bit, 1, "KeepTablesOlP"), New System.Data.SqlClient.SqlParameter("@Original_SetName", System.Data.SqlDbType.NVarChar, 15, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "SetName", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_AllowBlank", System.Data.SqlDbType.Bit, 1, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "AllowBlank", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_Catalog", System.Data.SqlDbType.NVarChar, 20, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Catalog", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_CubeName", System.Data.SqlDbType.NVarChar, 20, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "CubeName", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_CubeType", System.Data.SqlDbType.NVarChar, 20, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "CubeType", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_Incomplete", System.Data.SqlDbType.TinyInt, 1, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Incomplete", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_KeepTablesOlP", System.Data.SqlDbType.Bit, 1, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "KeepTablesOlP", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_KeepTemporaryTables", System.Data.SqlDbType.Bit, 1, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "KeepTemporaryTables", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_Password", System.Data.SqlDbType.NVarChar, 8, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Password", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_Provider", System.Data.SqlDbType.NVarChar, 100, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Provider", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_RenewTables", System.Data.SqlDbType.TinyInt, 1, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "RenewTables", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_Server", System.Data.SqlDbType.NVarChar, 150, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Server", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_SourceType", System.Data.SqlDbType.TinyInt, 1, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "SourceType", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_UserName", System.Data.SqlDbType.NVarChar, 20, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "UserName", System.Data.DataRowVersion.Original, Nothing)})
        '
        'SqlInsertCommand19
        '
        Me.SqlInsertCommand19.CommandText = resources.GetString("SqlInsertCommand19.CommandText")
        ' The insert text for tblCrCDestination is read from resources.
        Me.SqlInsertCommand19.Connection = Me.SqlConnection1
        ' All 14 insert parameters read the Current values, in the same order and with the same
        ' sizes as the new-value half of SqlUpdateCommand19.
        Me.SqlInsertCommand19.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@SetName", System.Data.SqlDbType.NVarChar, 15, "SetName"), New System.Data.SqlClient.SqlParameter("@Server", System.Data.SqlDbType.NVarChar, 150, "Server"), New System.Data.SqlClient.SqlParameter("@SourceType", System.Data.SqlDbType.TinyInt, 1, "SourceType"), New System.Data.SqlClient.SqlParameter("@CubeName", System.Data.SqlDbType.NVarChar, 20, "CubeName"), New System.Data.SqlClient.SqlParameter("@Catalog", System.Data.SqlDbType.NVarChar, 20, "Catalog"), New System.Data.SqlClient.SqlParameter("@Provider", System.Data.SqlDbType.NVarChar, 100, "Provider"), New System.Data.SqlClient.SqlParameter("@AllowBlank", System.Data.SqlDbType.Bit, 1, "AllowBlank"), New System.Data.SqlClient.SqlParameter("@UserName", System.Data.SqlDbType.NVarChar, 20, "UserName"), New System.Data.SqlClient.SqlParameter("@Password", System.Data.SqlDbType.NVarChar, 8, "Password"), New System.Data.SqlClient.SqlParameter("@CubeType", System.Data.SqlDbType.NVarChar, 20, "CubeType"), New System.Data.SqlClient.SqlParameter("@Incomplete", System.Data.SqlDbType.TinyInt, 1, "Incomplete"), New System.Data.SqlClient.SqlParameter("@RenewTables", System.Data.SqlDbType.TinyInt, 1, "RenewTables"), New System.Data.SqlClient.SqlParameter("@KeepTemporaryTables", System.Data.SqlDbType.Bit, 1, "KeepTemporaryTables"), New System.Data.SqlClient.SqlParameter("@KeepTablesOlP", System.Data.SqlDbType.Bit, 1, "KeepTablesOlP")})
        '
        'SqlSelectCommand19
        '
        Me.SqlSelectCommand19.CommandText = "SELECT SetName, Server, SourceType, CubeName, Catalog, Provider, AllowBlank, User" & _
                "Name, Password, CubeType, Incomplete, RenewTables, KeepTemporaryTables, KeepTabl" & _
                "esOlP FROM tblCrCDestination"
        ' SqlSelectCommand19 reads tblCrCDestination. Its SetName, Server and CubeName columns
        ' have the names that TskCalcMeasure_Click reads from dvDestination to check the Server
        ' file and build the cube XML path.
        Me.SqlSelectCommand19.Connection = Me.SqlConnection1
        '
        'Group1
        '
        Me.Group1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Group1.ForeColor = System.Drawing.SystemColors.ControlText
        ' Group1 holds the set-level tasks: the set list combo, then add, copy, delete and rename.
        ' They are listed in that order in the group.
        Me.Group1.Items.AddRange(New Xceed.SmartUI.SmartItem() {Me.CmbListCubeSetings, Me.TskAddNew, Me.tskCopySet, Me.TskRemoveSet, Me.TskRenameSet})
        Me.Group1.Name = "Group1"
        Me.Group1.OverFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        ' Tag and Text hold the same caption here, as they do for most items in this method.
        Me.Group1.Tag = "List Settings"
        Me.Group1.Text = "List Settings"
        '
        'CmbListCubeSetings
        '
        Me.CmbListCubeSetings.FitWidthToLayout = True
        Me.CmbListCubeSetings.Name = "CmbListCubeSetings"
        Me.CmbListCubeSetings.Tag = "List"
        Me.CmbListCubeSetings.Text = "List"
        ' TextWidth belongs to the SmartUI toolbar Tool type, so the combo is cast to that type
        ' before the width of 85 is set.
        CType(Me.CmbListCubeSetings, Xceed.SmartUI.Controls.ToolBar.Tool).TextWidth = 85
        '
        'TskAddNew
        '
        Me.TskAddNew.FitHeightToLayout = True
        Me.TskAddNew.FitWidthToLayout = True
        Me.TskAddNew.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.TskAddNew.ForeColor = System.Drawing.SystemColors.ControlText
        ' This and every other task and node image is loaded from resources by the component name
        ' followed by ".Image".
        Me.TskAddNew.Image = CType(resources.GetObject("TskAddNew.Image"), System.Drawing.Image)
        Me.TskAddNew.Name = "TskAddNew"
        Me.TskAddNew.OverFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.TskAddNew.OverForeColor = System.Drawing.SystemColors.Highlight
        Me.TskAddNew.Tag = "Add New Set"
        ' TskAddNew stretches to the layout's width and height, while the other set tasks keep
        ' their own size.
        Me.TskAddNew.Text = "Add New Set"
        '
        'tskCopySet
        '
        Me.tskCopySet.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tskCopySet.Image = CType(resources.GetObject("tskCopySet.Image"), System.Drawing.Image)
        Me.tskCopySet.Name = "tskCopySet"
        Me.tskCopySet.Tag = "Copy Set"
        Me.tskCopySet.Text = "Copy Set"
        '
        'TskRemoveSet
        '
        Me.TskRemoveSet.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TskRemoveSet.Image = CType(resources.GetObject("TskRemoveSet.Image"), System.Drawing.Image)
        Me.TskRemoveSet.Name = "TskRemoveSet"
        Me.TskRemoveSet.Tag = "Delete Set"
        Me.TskRemoveSet.Text = "Delete Set"
        '
        'TskRenameSet
        '
        Me.TskRenameSet.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TskRenameSet.Image = CType(resources.GetObject("TskRenameSet.Image"), System.Drawing.Image)
        Me.TskRenameSet.Name = "TskRenameSet"
        ' Only Text is set for TskRenameSet, and its Tag is left unassigned.
        Me.TskRenameSet.Text = "Rename Set"
        '
        'GroupDefinitions
        '
        Me.GroupDefinitions.Enabled = False
        Me.GroupDefinitions.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.GroupDefinitions.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupDefinitions.Image = CType(resources.GetObject("GroupDefinitions.Image"), System.Drawing.Image)
        ' Among the group's tasks are TskCalcMeasure and TskClearMeasures. Their Click handlers
        ' add calculated measures to the current set and remove them.
        Me.GroupDefinitions.Items.AddRange(New Xceed.SmartUI.SmartItem() {Me.TskAdd, Me.tskCopy, Me.TskRemove, Me.TskRename, Me.TskCalcMeasure, Me.TskClearMeasures})
        Me.GroupDefinitions.Name = "GroupDefinitions"
        Me.GroupDefinitions.OverFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        ' The hover colour is built from red 192, green 192 and blue 255, each cast through Byte
        ' to Integer for Color.FromArgb.
        Me.GroupDefinitions.OverForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.GroupDefinitions.Tag = "Dimension"
        Me.GroupDefinitions.Text = "Dimension"
        '
        'TskAdd
        '
        Me.TskAdd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.TskAdd.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TskAdd.Image = CType(resources.GetObject("TskAdd.Image"), System.Drawing.Image)
        Me.TskAdd.Name = "TskAdd"
        Me.TskAdd.OverFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.TskAdd.Tag = "Add New"
        Me.TskAdd.Text = "Add New"
        '
        'tskCopy
        '
        Me.tskCopy.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tskCopy.Image = CType(resources.GetObject("tskCopy.Image"), System.Drawing.Image)
        Me.tskCopy.Name = "tskCopy"
        Me.tskCopy.Tag = "Copy"
        Me.tskCopy.Text = "Copy"
        '
        'TskRemove
        '
        Me.TskRemove.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.TskRemove.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TskRemove.Image = CType(resources.GetObject("TskRemove.Image"), System.Drawing.Image)
        Me.TskRemove.Name = "TskRemove"
        Me.TskRemove.OverFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.TskRemove.Tag = "Delete"
        Me.TskRemove.Text = "Delete"
        '
        'TskRename
        '
        Me.TskRename.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TskRename.Image = CType(resources.GetObject("TskRename.Image"), System.Drawing.Image)
        Me.TskRename.Name = "TskRename"
        Me.TskRename.Tag = "Rename"
        Me.TskRename.Text = "Rename"
        '
        'TskCalcMeasure
        '
        Me.TskCalcMeasure.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TskCalcMeasure.Image = CType(resources.GetObject("TskCalcMeasure.Image"), System.Drawing.Image)
        Me.TskCalcMeasure.Name = "TskCalcMeasure"
        Me.TskCalcMeasure.Tag = "Calculate Measure"
        Me.TskCalcMeasure.Text = "Calculate Measure"
        ' TskCalcMeasure starts hidden. Its Click handler can only be reached after other code
        ' makes it visible.
        Me.TskCalcMeasure.Visible = False
        '
        'TskClearMeasures
        '
        Me.TskClearMeasures.Enabled = False
        Me.TskClearMeasures.FitWidthToLayout = True
        ' The font is 8.25 points, regular style, in point units, with fpF8 as its character set
        ' byte.
        Me.TskClearMeasures.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(fpF8, Byte))
        Me.TskClearMeasures.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TskClearMeasures.Image = CType(resources.GetObject("TskClearMeasures.Image"), System.Drawing.Image)
        Me.TskClearMeasures.Name = "TskClearMeasures"
        Me.TskClearMeasures.Text = "Clear Calculated measures"
        ' Visible and Enabled are changed together in the measures code, so the task is never
        ' shown while disabled by that code.
        Me.TskClearMeasures.Visible = False
        '
        'tskCancel
        '
        Me.tskCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tskCancel.Image = CType(resources.GetObject("tskCancel.Image"), System.Drawing.Image)
        Me.tskCancel.Name = "tskCancel"
        Me.tskCancel.Tag = "Cancel"
        Me.tskCancel.Text = "Cancel"
        '
        'Taskexp
        '
        Me.Taskexp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Taskexp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Taskexp.Image = CType(resources.GetObject("Taskexp.Image"), System.Drawing.Image)
        Me.Taskexp.Name = "Taskexp"
        Me.Taskexp.OverFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Taskexp.OverForeColor = System.Drawing.Color.Brown
        Me.Taskexp.Tag = "Save"
        Me.Taskexp.Text = "Save"
        '
        'TskClose
        '
        Me.TskClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.TskClose.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TskClose.Image = CType(resources.GetObject("TskClose.Image"), System.Drawing.Image)
        Me.TskClose.Name = "TskClose"
        Me.TskClose.OverFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.TskClose.OverForeColor = System.Drawing.Color.Brown
        Me.TskClose.Tag = "Return"
        Me.TskClose.Text = "Return"
        '
        'TskRun
        '
        Me.TskRun.Enabled = False
        ' TskRun uses a 10-point font with the same character set byte as TskClearMeasures.
        Me.TskRun.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(fpF8, Byte))
        Me.TskRun.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TskRun.Image = CType(resources.GetObject("TskRun.Image"), System.Drawing.Image)
        Me.TskRun.Name = "TskRun"
        Me.TskRun.Tag = "Run"
        Me.TskRun.Text = "Run"
        Me.TskRun.Visible = False
        '
        'tskSave
        '
        Me.tskSave.BackColor = System.Drawing.Color.White
        Me.tskSave.Cursor = System.Windows.Forms.Cursors.Hand
        ' The task pane lists Group1, GroupDefinitions, then the standalone tasks tskCancel,
        ' Taskexp (captioned "Save"), TskClose (captioned "Return") and TskRun.
        Me.tskSave.Items.AddRange(New Xceed.SmartUI.SmartItem() {Me.Group1, Me.GroupDefinitions, Me.tskCancel, Me.Taskexp, Me.TskClose, Me.TskRun})
        Me.tskSave.Location = New System.Drawing.Point(0, 0)
        Me.tskSave.Name = "tskSave"
        ' The pane is 240 wide and 563 high at the origin. Panel1 starts at x = 240, and
        ' TextBox1's bottom edge is at 515 + 48 = 563, the same height.
        Me.tskSave.Size = New System.Drawing.Size(240, 563)
        Me.tskSave.TabIndex = 0
        Me.tskSave.Tag = ""
        Me.tskSave.UIStyle = CType(3, Xceed.SmartUI.UIStyle.UIStyle)
        '
        'TextBox1
        '
        Me.TextBox1.BackColor = System.Drawing.SystemColors.Info
        ' TextBox1 is docked to the bottom at (240, 515), 649 wide and 48 high, so it sits under
        ' the tree panel to the right of the task pane. Together the pane and the box span 240 +
        ' 649 = 889.
        Me.TextBox1.Dock = System.Windows.Forms.DockStyle.Bottom
        ' The help keyword is used with HelpNavigator.Topic, so pressing F1 while TextBox1 has
        ' focus opens the topic named by the keyword in the help file set on HelpProv.
        Me.HelpProv.SetHelpKeyword(Me.TextBox1, "Main12600.htm")
        Me.HelpProv.SetHelpNavigator(Me.TextBox1, System.Windows.Forms.HelpNavigator.Topic)
        Me.TextBox1.Location = New System.Drawing.Point(240, 515)
        ' Multiline lets the 48-pixel-high box show more than one line of text.
        Me.TextBox1.Multiline = True
        Me.TextBox1.Name = "TextBox1"
        ' SetShowHelp True turns on F1 help for TextBox1. Without it, the keyword and navigator
        ' set above are not used.
        Me.HelpProv.SetShowHelp(Me.TextBox1, True)
        Me.TextBox1.Size = New System.Drawing.Size(649, 48)
        Me.TextBox1.TabIndex = 10
        '
        'SmTrViewCube
        '
        Me.SmTrViewCube.CausesValidation = False
        Me.SmTrViewCube.Cursor = System.Windows.Forms.Cursors.Default
        Me.SmTrViewCube.Dock = System.Windows.Forms.DockStyle.Fill
        ' The tree lists Connection, the dimension nodes, Balances, the general dimensions node,
        ' Measures and, last, NodeCalcMeasures, which TskCalcMeasure_Click fills with measure
        ' names.
        Me.SmTrViewCube.Items.AddRange(New Xceed.SmartUI.SmartItem() {Me.NodeConnection, Me.NodeDimDates, Me.NodeDimAct, Me.NodeDimAcc, Me.NodeBalances, Me.NodeDimensinons, Me.NodeMeasures, Me.NodeCalcMeasures})
        Me.SmTrViewCube.Location = New System.Drawing.Point(0, 0)
        Me.SmTrViewCube.Name = "SmTrViewCube"
        ' The tree is 168 by 515, the same size as Panel1, and is docked to fill it. Splitter1
        ' takes 8 pixels on the right.
        Me.SmTrViewCube.Size = New System.Drawing.Size(168, 515)
        Me.SmTrViewCube.TabIndex = 0
        Me.SmTrViewCube.Text = "SmTrViewCube"
        Me.SmTrViewCube.UIStyle = CType(3, Xceed.SmartUI.UIStyle.UIStyle)
        '
        'NodeConnection
        '
        Me.NodeConnection.Enabled = False
        Me.NodeConnection.Expanded = False
        Me.NodeConnection.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.NodeConnection.Image = CType(resources.GetObject("NodeConnection.Image"), System.Drawing.Image)
        Me.NodeConnection.ImageIndex = 1
        Me.NodeConnection.Name = "NodeConnection"
        Me.NodeConnection.OverFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.NodeConnection.Tag = "Connection"
        Me.NodeConnection.Text = "Connection"
        '
        'NodeDimDates
        '
        Me.NodeDimDates.Enabled = False
        Me.NodeDimDates.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.NodeDimDates.Image = CType(resources.GetObject("NodeDimDates.Image"), System.Drawing.Image)
        Me.NodeDimDates.Name = "NodeDimDates"
        Me.NodeDimDates.OverFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        ' Tag and Text both take the value of dDate. The nodes below do the same with dAct, dAcc,
        ' dBalance, dDims, dMeas and dCalcMeas, so a node's caption and tag change together.
        Me.NodeDimDates.Tag = dDate
        Me.NodeDimDates.Text = dDate
        '
        'NodeDimAct
        '
        Me.NodeDimAct.Enabled = False
        Me.NodeDimAct.Image = CType(resources.GetObject("NodeDimAct.Image"), System.Drawing.Image)
        Me.NodeDimAct.Name = "NodeDimAct"
        Me.NodeDimAct.Tag = dAct
        Me.NodeDimAct.Text = dAct
        '
        'NodeDimAcc
        '
        Me.NodeDimAcc.Enabled = False
        Me.NodeDimAcc.Image = CType(resources.GetObject("NodeDimAcc.Image"), System.Drawing.Image)
        Me.NodeDimAcc.Name = "NodeDimAcc"
        Me.NodeDimAcc.Tag = dAcc
        Me.NodeDimAcc.Text = dAcc
        '
        'NodeBalances
        '
        Me.NodeBalances.Enabled = False
        Me.NodeBalances.Image = CType(resources.GetObject("NodeBalances.Image"), System.Drawing.Image)
        Me.NodeBalances.Name = "NodeBalances"
        Me.NodeBalances.Tag = dBalance
        Me.NodeBalances.Text = dBalance
        '
        'NodeDimensinons
        '
        Me.NodeDimensinons.Enabled = False
        Me.NodeDimensinons.Image = CType(resources.GetObject("NodeDimensinons.Image"), System.Drawing.Image)
        Me.NodeDimensinons.Name = "NodeDimensinons"
        Me.NodeDimensinons.Tag = dDims
        Me.NodeDimensinons.Text = dDims
        '
        'NodeMeasures
        '
        Me.NodeMeasures.Enabled = False
        Me.NodeMeasures.Image = CType(resources.GetObject("NodeMeasures.Image"), System.Drawing.Image)
        Me.NodeMeasures.Name = "NodeMeasures"
        Me.NodeMeasures.Tag = dMeas
        Me.NodeMeasures.Text = dMeas
        '
        'NodeCalcMeasures
        '
        Me.NodeCalcMeasures.Enabled = False
        Me.NodeCalcMeasures.Image = CType(resources.GetObject("NodeCalcMeasures.Image"), System.Drawing.Image)
        Me.NodeCalcMeasures.Name = "NodeCalcMeasures"
        Me.NodeCalcMeasures.Tag = dCalcMeas
        Me.NodeCalcMeasures.Text = dCalcMeas
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Splitter1)
        Me.Panel1.Controls.Add(Me.SmTrViewCube)
        ' Panel1 is docked left after the 240-wide task pane and is 168 wide, so the tree column
        ' covers x = 240 to 408.
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel1.Location = New System.Drawing.Point(240, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(168, 515)
        Me.Panel1.TabIndex = 11
        '
        'Splitter1
        '
        Me.Splitter1.BackColor = System.Drawing.SystemColors.ActiveCaption
        ' Splitter1 is docked to the panel's right edge at x = 160, 8 wide in a 168-wide panel,
        ' leaving 160 pixels for the tree.
        Me.Splitter1.Dock = System.Windows.Forms.DockStyle.Right
        Me.Splitter1.Location = New System.Drawing.Point(160, 0)
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(8, 515)
        Me.Splitter1.TabIndex = 9
        ' TabStop False keeps the splitter out of the tab order.
        Me.Splitter1.TabStop = False
        '
        'DaCalcMeasures
        '
        Me.DaCalcMeasures.DeleteCommand = Me.SqlDeleteCommand42
        Me.DaCalcMeasures.InsertCommand = Me.SqlInsertCommand44
        Me.DaCalcMeasures.SelectCommand = Me.SqlSelectCommand45
        ' The mapping fills tblCrcCalcMeasures with SetName, CalcMeasName and Order_ID, the three
        ' columns that TskCalcMeasure_Click sets on each new row.
        Me.DaCalcMeasures.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "tblCrcCalcMeasures", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("SetName", "SetName"), New System.Data.Common.DataColumnMapping("CalcMeasName", "CalcMeasName"), New System.Data.Common.DataColumnMapping("Order_ID", "Order_ID")})})
        Me.DaCalcMeasures.UpdateCommand = Me.SqlUpdateCommand42
        '
        'SqlDeleteCommand42
        '
        Me.SqlDeleteCommand42.CommandText = "DELETE FROM [tblCrcCalcMeasures] WHERE (([SetName] = @Original_SetName) AND ([Cal" & _
                "cMeasName] = @Original_CalcMeasName) AND ([Order_ID] = @Original_Order_ID))"
        ' A row is removed only when SetName, CalcMeasName and Order_ID all equal their loaded
        ' values. Example: a row added as Order_ID 1 for "Margin" in its set is deleted only where
        ' all three match. If no row matches, the adapter reports a concurrency failure.
        Me.SqlDeleteCommand42.Connection = Me.SqlConnection1
        ' All three delete parameters read DataRowVersion.Original, so they use the values a row
        ' held before it was marked deleted. Order_ID is an Int.
        Me.SqlDeleteCommand42.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@Original_SetName", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "SetName", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_CalcMeasName", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "CalcMeasName", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_Order_ID", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Order_ID", System.Data.DataRowVersion.Original, Nothing)})
        '
        'SqlInsertCommand44
        '
        Me.SqlInsertCommand44.CommandText = resources.GetString("SqlInsertCommand44.CommandText")
        ' The insert text for tblCrcCalcMeasures is read from resources and uses the three
        ' parameters below.
        Me.SqlInsertCommand44.Connection = Me.SqlConnection1
        ' SetName and CalcMeasName are size-0 NVarChar parameters. Order_ID is an Int that carries
        ' the index assigned in TskCalcMeasure_Click.
        Me.SqlInsertCommand44.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@SetName", System.Data.SqlDbType.NVarChar, 0, "SetName"), New System.Data.SqlClient.SqlParameter("@CalcMeasName", System.Data.SqlDbType.NVarChar, 0, "CalcMeasName"), New System.Data.SqlClient.SqlParameter("@Order_ID", System.Data.SqlDbType.Int, 0, "Order_ID")})
        '
        'SqlSelectCommand45
        '
        Me.SqlSelectCommand45.CommandText = "SELECT SetName, CalcMeasName, Order_ID FROM tblCrcCalcMeasures"
        ' The select has no WHERE clause, so Fill loads calculated measures for every set.
        ' Narrowing to one set is left to views such as dvCalcMeasures.
        Me.SqlSelectCommand45.Connection = Me.SqlConnection1
        '
        'SqlUpdateCommand42
        '
        Me.SqlUpdateCommand42.CommandText = resources.GetString("SqlUpdateCommand42.CommandText")
        ' The update text is stored in resources and must use the six parameters added next.
        Me.SqlUpdateCommand42.Connection = Me.SqlConnection1
        ' There are three new values, then the three originals that locate the row. Changing any
        ' key column, such as Order_ID, updates the row found by its old values.
        Me.SqlUpdateCommand42.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@SetName", System.Data.SqlDbType.NVarChar, 0, "SetName"), New System.Data.SqlClient.SqlParameter("@CalcMeasName", System.Data.SqlDbType.NVarChar, 0, "CalcMeasName"), New System.Data.SqlClient.SqlParameter("@Order_ID", System.Data.SqlDbType.Int, 0, "Order_ID"), New System.Data.SqlClient.SqlParameter("@Original_SetName", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "SetName", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_CalcMeasName", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "CalcMeasName", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_Order_ID", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Order_ID", System.Data.DataRowVersion.Original, Nothing)})
        '
        'HelpProv
        '
        Me.HelpProv.HelpNamespace = "MelvoTixHeb.chm"
        '
        'DaGenAtt
        '
        Me.DaGenAtt.SelectCommand = Me.SqlSelectGenAtt
        ' DaGenAtt has only a select and maps vwGenAtt with the single column GenAtt. Like the
        ' other select-only adapters, it can fill but not write back.
        Me.DaGenAtt.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "vwGenAtt", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("GenAtt", "GenAtt")})})
        '
        'SqlSelectGenAtt
        '
        Me.SqlSelectGenAtt.CommandText = "SELECT GenAtt FROM vwGenAtt"
        ' This query reads GenAtt from vwGenAtt over SqlConnection1.
        Me.SqlSelectGenAtt.Connection = Me.SqlConnection1
        '
        'DaOpenBalance
        '
        Me.DaOpenBalance.SelectCommand = Me.SqlSelectOpenBalance
        ' DaOpenBalance is select-only too, filling VWOpenBalance with the OpenBalance column.
        Me.DaOpenBalance.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "VWOpenBalance", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("OpenBalance", "OpenBalance")})})
        '
        'SqlSelectOpenBalance
        '
        Me.SqlSelectOpenBalance.CommandText = "SELECT OpenBalance FROM VWOpenBalance"
        ' This query reads OpenBalance from VWOpenBalance over SqlConnection1.
        Me.SqlSelectOpenBalance.Connection = Me.SqlConnection1
        '
        'DaCrCMeasures
        '
        Me.DaCrCMeasures.DeleteCommand = Me.SqlDeleteCommand15
        ' DaCrCMeasures has the full set of commands over tblCrCMeasures. Its insert command is
        ' SqlInsertCommand25.
        Me.DaCrCMeasures.InsertCommand = Me.SqlInsertCommand25
        Me.DaCrCMeasures.SelectCommand = Me.SqlSelectCommand15
        ' The mapping covers 15 columns of tblCrCMeasures, from SetName and Name through the
        ' money, currency and rate fields to Format, each under the same name.
        Me.DaCrCMeasures.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "tblCrCMeasures", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("SetName", "SetName"), New System.Data.Common.DataColumnMapping("Name", "Name"), New System.Data.Common.DataColumnMapping("Description", "Description"), New System.Data.Common.DataColumnMapping("MoneyGroup", "MoneyGroup"), New System.Data.Common.DataColumnMapping("TypeMeasure", "TypeMeasure"), New System.Data.Common.DataColumnMapping("NumType", "NumType"), New System.Data.Common.DataColumnMapping("MoneyConvertion", "MoneyConvertion"), New System.Data.Common.DataColumnMapping("Id_Acredit", "Id_Acredit"), New System.Data.Common.DataColumnMapping("ID_Cur", "ID_Cur"), New System.Data.Common.DataColumnMapping("DateRate", "DateRate"), New System.Data.Common.DataColumnMapping("Rate", "Rate"), New System.Data.Common.DataColumnMapping("AllMoneySet", "AllMoneySet"), New System.Data.Common.DataColumnMapping("ID_Cur_Dest", "ID_Cur_Dest"), New System.Data.Common.DataColumnMapping("AllID_Cur", "AllID_Cur"), New System.Data.Common.DataColumnMapping("Format", "Format")})})
        Me.DaCrCMeasures.UpdateCommand = Me.SqlUpdateCommand15
        '
        'SqlDeleteCommand15
        '
        Me.SqlDeleteCommand15.CommandText = resources.GetString("SqlDeleteCommand15.CommandText")
        ' The DELETE text for tblCrCMeasures is read from resources and uses the Original and
        ' IsNull parameters below.
        Me.SqlDeleteCommand15.Connection = Me.SqlConnection1
        ' Description, MoneyGroup, Rate and Format each have an IsNull and Original pair, so the
        ' stored text can match a null original value. The other columns are passed only as
        ' Original values. Original_Rate is declared as a Decimal with precision 18 and scale 0.
        Me.SqlDeleteCommand15.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@Original_SetName", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "SetName", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_Name", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Name", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_Description", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "Description", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_Description", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Description", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_MoneyGroup", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "MoneyGroup", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_MoneyGroup", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "MoneyGroup", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_TypeMeasure", System.Data.SqlDbType.TinyInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "TypeMeasure", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_NumType", System.Data.SqlDbType.TinyInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "NumType", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_MoneyConvertion", System.Data.SqlDbType.TinyInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "MoneyConvertion", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_Id_Acredit", System.Data.SqlDbType.TinyInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Id_Acredit", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_ID_Cur", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ID_Cur", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_DateRate", System.Data.SqlDbType.DateTime, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "DateRate", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_Rate", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "Rate", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_Rate", System.Data.SqlDbType.[Decimal], 0, System.Data.ParameterDirection.Input, False, CType(18, Byte), CType(0, Byte), "Rate", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_AllMoneySet", System.Data.SqlDbType.TinyInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "AllMoneySet", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_ID_Cur_Dest", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ID_Cur_Dest", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@Original_AllID_Cur", System.Data.SqlDbType.TinyInt, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "AllID_Cur", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@IsNull_Format", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "Format", System.Data.DataRowVersion.Original, True, Nothing, "", "", ""), New System.Data.SqlClient.SqlParameter("@Original_Format", System.Data.SqlDbType.NVarChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Format", System.Data.DataRowVersion.Original, Nothing)})
        '
        'SqlInsertCommand25
        '
        Me.SqlInsertCommand25.CommandText = resources.GetString("SqlInsertCommand25.CommandText")
        ' The insert command for DaCrCMeasures takes its text from resources and uses the shared
        ' SqlConnection1.
        Me.SqlInsertCommand25.Connection = Me.SqlConnection1

    End Sub

#End Region


End Class
