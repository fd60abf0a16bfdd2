/*
 * Runs two queries against one SQL Server connection to find rows whose FunctionUserName is not
 * present in tblDI_Functions: first in tblDI_FldFunction, then in tblDI_DataFields. The matching
 * rows become a tab-separated text report with a heading for each non-empty section. If the report
 * is not empty it is appended to the log file, and it is returned either way. On failure the
 * exception text is returned instead.
 */
using System;
using System.Data.SqlClient;
using Microsoft.VisualBasic;

namespace IXRERIA.Utilities
{

    public class ClCheckFunction
    {
        public string NotValidNames()
        {
            try
            {
                // Declared outside the inner try so the finally block can close it; it stays null
                // if the constructor throws, hence the null check there.
                SqlConnection cnn = null;
                Logs.Msg.LogFile log = new Logs.Msg.LogFile();
                log.FileDateName = false;
                log.LogFileName = "CheckFunctions.txt";
                log.Append = true;
                string report = "";
                try
                {
                    cnn = new SqlConnection(Melvotix.Registration.SqlConstr(Melvotix.Registration.TimeOut.None));
                    if ((cnn.State != System.Data.ConnectionState.Open))
                        cnn.Open();
                    SqlCommand Scmd;
                    SqlDataReader DR;
                    string sqlstr;
                    sqlstr = " SELECT  FunctionUserName,DataFieldName ";
                    sqlstr = sqlstr + " FROM dbo.tblDI_FldFunction ";
                    sqlstr = sqlstr + " WHERE   FunctionUserName NOT IN ";
                    sqlstr = sqlstr + " (SELECT FunctionUserName ";
                    sqlstr = sqlstr + " FROM dbo.tblDI_Functions)  ";
                    // Rows with NULL or empty names are excluded, and because LEN ignores trailing
                    // spaces, names made only of spaces are excluded too.
                    sqlstr = sqlstr + " AND LEN(FunctionUserName) > 0 ";
                    Scmd = new SqlCommand(sqlstr, cnn);
                    DR = Scmd.ExecuteReader();

                    while (DR.Read())
                        report = report + "\u200FDataFieldName:\t" + DR["DataFieldName"] + '\t' + "FunctionUserName:" + '\t' + DR["FunctionUserName"] + "\r\n";
                    DR.Close();
                    // The heading is prepended after the loop, so it appears only when the first
                    // query returned rows; at this point report holds nothing else.
                    if (report.Length > 0)
                        report = " Invalid Global Functions in the following rows \r\n" + report;

                    sqlstr = " SELECT  FunctionUserName,GlobalName,SourceName,DataLinkName,ID_UI_Fields ";
                    sqlstr = sqlstr + " FROM dbo.tblDI_DataFields ";
                    sqlstr = sqlstr + " WHERE   FunctionUserName NOT IN ";
                    sqlstr = sqlstr + " (SELECT FunctionUserName ";
                    sqlstr = sqlstr + " FROM dbo.tblDI_Functions ) ";
                    sqlstr = sqlstr + " AND LEN(FunctionUserName) > 0 ";
                    Scmd = new SqlCommand(sqlstr, cnn);
                    DR = Scmd.ExecuteReader();
                    // HasRows is used here instead of report.Length because report may already
                    // hold the first section.
                    if (DR.HasRows)
                        report = report + "\r\n Invalid Data Functions in the following rows \r\n";
                    while (DR.Read())

                        report = report + "\u200FGlobalName:\t" + DR["GlobalName"] + '\t' + "SourceName:" + '\t' + DR["SourceName"] + '\t' + "DataLinkName:" + '\t' + DR["DataLinkName"] + '\t' + "ID_UI_Fields:" + '\t' + DR["ID_UI_Fields"] + '\t' + "FunctionUserName:" + '\t' + DR["FunctionUserName"] + "\r\n";
                    DR.Close();
                    if (report.Length > 0)
                    {
                        log.TimeStamp = true;
                        log.WriteLine(report);
                    }
                }
                catch (Exception ex)
                {
                    // The partial report is discarded, so the caller receives the exception text
                    // rather than an incomplete list.
                    Interaction.MsgBox(ex);
                    report = ex.ToString();
                }
                finally
                {
                    if (cnn != null && (cnn.State != System.Data.ConnectionState.Closed)) cnn.Close();
                }
                return report;
            }
            catch (Exception ex)
            {
                // Reached by errors outside the inner try, such as setting up the log object.
                return ex.ToString();
            }
        }
    }
}
