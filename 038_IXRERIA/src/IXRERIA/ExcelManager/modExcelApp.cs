/*
 * Brings a usable Excel instance to the user. It first enumerates every window under the desktop
 * for one of class EXCEL7, asks that window for its native object model and late-binds to the
 * owning Application. When no running instance can be bound, it starts a new one through COM.
 * Either way it makes sure one workbook exists, makes the instance interactive, visible and
 * user-controlled, then drops its own COM reference. OpenExcel and the ListExcelChildWindows
 * callback share _hWndList, which OpenExcel clears before enumerating and the callback fills.
 */
using IXRERIA.ExcelManager.My;
using Microsoft.Office.Interop.Excel;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using System;
using System.Data;
using System.Diagnostics;
using System.Linq;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace IXRERIA.ExcelManager
{
    [StandardModule()]
    sealed class modExcelApp
    {
        /// <summary>
        /// Object id that makes AccessibleObjectFromWindow return the window's native object model
        /// rather than an accessibility object.
        /// </summary>
        private const int OBJID_NATIVEOM = -16;
        [DllImport("user32", EntryPoint = "GetDesktopWindow", CharSet = CharSet.Ansi, ExactSpelling = true, SetLastError = true)]
        private static extern int GetDesktopWindow();

        /// <summary>
        /// EnumChildWindows also visits grandchildren, so starting from the desktop reaches EXCEL7
        /// windows nested inside each Excel main window.
        /// </summary>
        [DllImport("user32.dll", EntryPoint = "EnumChildWindows", CharSet = CharSet.Ansi, ExactSpelling = true, SetLastError = true)]
        private static extern bool EnumChildWindows(IntPtr WindowHandle, EnumWindowsProc Callback, IntPtr lParam);

        private delegate bool EnumWindowsProc(IntPtr hwnd, int lParam);

        /// <summary>
        /// The VBByRefStr buffer must already hold as many characters as the API may write; cch
        /// counts the terminating null, hence the +1 where it is called.
        /// </summary>
        [DllImport("user32.dll", EntryPoint = "GetWindowTextA", CharSet = CharSet.Ansi, ExactSpelling = true, SetLastError = true)]
        private static extern int GetWindowText(IntPtr hwnd, [MarshalAs(UnmanagedType.VBByRefStr)] ref string lpString, int cch);

        [DllImport("user32.dll", EntryPoint = "GetClassNameA", CharSet = CharSet.Ansi, ExactSpelling = true, SetLastError = true)]
        private static extern int GetClassName(IntPtr hWnd, [MarshalAs(UnmanagedType.VBByRefStr)] ref string lpClassName, int nMaxCount);

        [DllImport("user32.dll", EntryPoint = "GetWindowTextLengthA", CharSet = CharSet.Ansi, ExactSpelling = true, SetLastError = true)]
        private static extern int GetWindowTextLength(IntPtr hwnd);

        /// <summary>
        /// Returns an HRESULT that OpenExcel ignores; success is judged only by whether ppvObject
        /// comes back non-null.
        /// </summary>
        [DllImport("oleacc", EntryPoint = "AccessibleObjectFromWindow", CharSet = CharSet.Ansi, ExactSpelling = true, SetLastError = true)]
        private static extern int AccessibleObjectFromWindow(int Hwnd, int dwId, ref Guid riid, [MarshalAs(UnmanagedType.IUnknown)] ref object ppvObject);

        [DllImport("user32", EntryPoint = "BringWindowToTop", CharSet = CharSet.Ansi, ExactSpelling = true, SetLastError = true)]
        private static extern IntPtr BringWindowToTop(IntPtr hwnd);

        [DllImport("user32", CharSet = CharSet.Ansi, ExactSpelling = true, SetLastError = true)]
        private static extern IntPtr GetWindowThreadProcessId(int hWnd, ref IntPtr lpdwProcessId);

        /// <summary>
        /// Handles collected by ListExcelChildWindows; null means no EXCEL7 window was found.
        /// </summary>
        private static IntPtr[] _hWndList;

        public static bool OpenExcel()
        {
            // The IDispatch interface id, passed by reference as the requested interface id.
            Guid iidIDispatch = new Guid("00020400-0000-0000-C000-000000000046");
            try
            {
                Application excelApp = null;
                object pIDispatch = null;
                int desktopHwnd = GetDesktopWindow();
                // Cleared so handles from an earlier call are not tried again.
                _hWndList = null;

                EnumChildWindows((IntPtr)desktopHwnd, new EnumWindowsProc(ListExcelChildWindows), (IntPtr)0);
                if (_hWndList is object)
                {
                    // Tries the handles in order and leaves at the first one whose object yields
                    // an Application.
                    for (int i = 0, loopTo = Enumerable.Count(_hWndList) - 1; i <= loopTo; i++)
                    {
                        AccessibleObjectFromWindow((int)_hWndList[i], OBJID_NATIVEOM, ref iidIDispatch, ref pIDispatch);
                        if (pIDispatch is object)
                        {
                            try
                            {
                                // The object is asked for its Application property to reach the
                                // owning instance; if that or the cast fails, the catch below
                                // beeps and the loop moves on to the next handle.
                                excelApp = (Application)NewLateBinding.LateGet(pIDispatch, null, "Application", new object[] { }, null, null, null);
                                // An instance with no open workbook gets a new one of worksheet
                                // type, so the user sees a sheet.
                                if (excelApp.Workbooks.Count == 0)
                                    excelApp.Workbooks.Add(XlSheetType.xlWorksheet);
                                excelApp.Interactive = true;
                                excelApp.EnableEvents = true;
                                excelApp.ScreenUpdating = true;
                                break;
                            }
                            catch (Exception ex)
                            {
                                ProjectData.SetProjectError(ex);
                                Debug.WriteLine(ex.ToString());
                                Interaction.Beep();
                                ProjectData.ClearProjectError();
                            }
                        }
                    }
                }

                // Falls back to starting a fresh instance by ProgID when no running one could be
                // bound.
                if (excelApp is null)
                {
                    excelApp = (Application)Interaction.CreateObject("Excel.Application", "");
                    if (excelApp is null)
                    {
                        Interaction.MsgBox("Excel Is Nothing", MsgBoxStyle.Exclamation, My.MyProject.Application.Info.ProductName);
                        // The outer catch turns this into a false return after the message box.
                        throw new NoNullAllowedException();
                    }
                }

                if (excelApp.Workbooks.Count == 0)
                    excelApp.Workbooks.Add(XlSheetType.xlWorksheet);
                // Failures here are shown to the user but do not fail the call; the method still
                // releases the reference and returns true.
                try
                {
                    excelApp.Interactive = true;
                    excelApp.UserControl = true;
                    excelApp.EnableEvents = true;
                    excelApp.UserControl = true;
                    excelApp.Visible = true;

                    excelApp.ScreenUpdating = true;
                    // xlNormal takes the window out of a minimized or maximized state.
                    excelApp.WindowState = XlWindowState.xlNormal;
                }
                catch (Exception ex)
                {
                    ProjectData.SetProjectError(ex);
                    Debug.WriteLine(ex.ToString());
                    Interaction.Beep();
                    Interaction.MsgBox(ex.ToString(), MsgBoxStyle.OkOnly);
                    ProjectData.ClearProjectError();
                }

                // Releases this process's references to the instance. The spreadsheet program
                // keeps running because Visible and UserControl were set above.
                // The Excel stand-in's Application is a plain object, which FinalReleaseComObject refuses ("Value must
                // be a Com object"): it holds no COM reference to release.
                if (Marshal.IsComObject(excelApp))
                    Marshal.FinalReleaseComObject(excelApp);
                excelApp = null;
                return true;
            }
            catch (Exception ex)
            {
                ProjectData.SetProjectError(ex);
                Debug.WriteLine(ex.ToString());
                Interaction.Beep();
                ProjectData.ClearProjectError();
                // Any exception from lookup, creation or the null check ends here and reports
                // false to the caller.
                return false;
            }
        }

        /// <summary>
        /// Enumeration callback: returning true asks for the next window and false stops the
        /// enumeration, so at most one EXCEL7 handle is stored per call.
        /// </summary>
        private static bool ListExcelChildWindows(IntPtr hwnd, int lParam)
        {
            var ClassName = Strings.Space(255);
            int RealClassNameLength;
            string WindowText;
            var WindowTextLength = default(int);
            // GetClassName returns the count of characters copied, e.g. 6 for "EXCEL7", and Left
            // trims the 255-space buffer to that length.
            RealClassNameLength = GetClassName(hwnd, ref ClassName, 255);
            ClassName = Strings.Left(ClassName, RealClassNameLength);
            // Binary comparison (false), so the match is exact and case-sensitive.
            if (Operators.CompareString(ClassName, "EXCEL7", false) == 0)
            {
                // Resize global array
                if (_hWndList is null)
                {
                    _hWndList = new IntPtr[1];
                }
                else
                {
                    // CopyArray keeps the existing entries while growing the array by one, e.g.
                    // length 1 becomes 2 and the new handle goes in the last slot.
                    _hWndList = (IntPtr[])Utils.CopyArray(_hWndList, new IntPtr[_hWndList.Length + 1]);
                }

                // The window text is read only for the debug output below.
                WindowTextLength = GetWindowTextLength(hwnd);
                WindowText = Strings.Space(WindowTextLength);
                GetWindowText(hwnd, ref WindowText, WindowTextLength + 1);
                Debug.Print(WindowText);
                _hWndList[_hWndList.Length - 1] = hwnd;
                return false;
            }
            else
            {
                return true;
            }
        }
    }
}
