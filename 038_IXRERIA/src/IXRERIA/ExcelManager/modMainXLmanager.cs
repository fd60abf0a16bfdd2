/*
 * Program entry point: opens or attaches to Excel on every start, then reads the first
 * command-line argument to decide whether to show the Excel Manager window.
 */
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using System;
using System.Diagnostics;
using System.Security.Principal;
using System.Windows.Forms;

namespace IXRERIA.ExcelManager
{
    [StandardModule()]
    sealed class modMainXLmanager
    {
        [STAThread]
        public static void Main()
        {
            // Makes the thread principal a WindowsPrincipal for the signed-in Windows user.
            AppDomain.CurrentDomain.SetPrincipalPolicy(PrincipalPolicy.WindowsPrincipal);
            try
            {
                // Runs before the arguments are inspected, so Excel is opened whatever they are;
                // the true or false result is only written to the console.
                Console.WriteLine("IXRERIA.OpenExcel = " + modExcelApp.OpenExcel().ToString());
                string[] args = Environment.GetCommandLineArgs();
                bool isOpenExcelOnly = false;
                // args[0] is the program path, so an upper bound above 0 means at least one real
                // argument.
                if (Information.UBound(args) > 0)
                {
                    // UCase makes the match case-insensitive, so "ui" and "/Ui" both select the
                    // window.
                    switch (Strings.UCase(args[1]))
                    {
                        case "/UI":
                        case "-UI":
                        case "UI":
                            {
                                var _frmExcelManager = new global::IXRERIA.ExcelManager.frmExcelManager();
                                Debug.WriteLine("Excel Manager UI loaded...");
                                // ShowDialog blocks until the window is closed.
                                _frmExcelManager.ShowDialog();
                                _frmExcelManager.TopLevel = true;
                                _frmExcelManager.TopMost = true;
                                break;
                            }

                        case "/SA":
                            {
                                isOpenExcelOnly = true;
                                break;
                            }

                        case "CITMELVOTIX17":
                            {
                                break;
                            }

                        default:
                            {
                                break;
                            }
                    }
                }
            }
            catch (Exception ex)
            {
                // Startup failures are reported on debug output, on the console and in a message
                // box.
                ProjectData.SetProjectError(ex);
                Debug.WriteLine(ex.ToString());
                Console.WriteLine(ex.ToString());
                Interaction.MsgBox(ex.ToString(), MsgBoxStyle.OkOnly);
                ProjectData.ClearProjectError();
            }
        }
    }
}
