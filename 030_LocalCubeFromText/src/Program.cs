/*
 * Reads a connection string from the file named by the first argument, opens an ADODB connection
 * with it and closes it again, reporting any failure with exit code 1.
 */
using System;
using System.IO;
using ADODB;
using System.Diagnostics;

namespace LocalCubeFromText
{
    static class Program
    {
        static void Main(string[] args)
        {
            Connection adoConn=null;
            try
            {
                // With no argument, this throws and the catch below reports it.
                String ConnectionStringFileName= args[0];
                String ConnectionString = File.ReadAllText(ConnectionStringFileName);
                
                adoConn = new ConnectionClass();
                adoConn.Open(ConnectionString, "", "", (Int32)ConnectOptionEnum.adConnectUnspecified);

            }
            catch (Exception ex)
            {
                Debug.Print(ex.Message);
                Console.Error.WriteLine(ex.Message);
                Environment.ExitCode = 1;
            }
            finally
            {
                // Null covers failures before the connection exists, and the state check skips a
                // connection whose Open failed.
                if (adoConn != null && adoConn.State == (int)ObjectStateEnum.adStateOpen)
                {
                    adoConn.Close();
                }
            }
        }
    }
}
