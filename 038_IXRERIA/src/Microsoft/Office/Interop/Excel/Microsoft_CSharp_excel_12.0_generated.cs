/*
 * Declares the part of the Excel COM type library that OpenExcel uses: the Workbooks collection
 * interface and two enumerations. TypeIdentifier marks each type as an embedded local copy that
 * the runtime treats as equivalent to the type with the same identity in the real library.
 */
namespace Microsoft.Office.Interop.Excel {
        
        [global::System.Runtime.InteropServices.TypeIdentifierAttribute()]
        [global::System.Runtime.InteropServices.ComImportAttribute()]
        [global::System.Runtime.InteropServices.GuidAttribute("000208DB-0000-0000-C000-000000000046")]
        public partial interface Workbooks : System.Collections.IEnumerable {
            
            /// <summary>
            /// DispId 181 is the dispatch id of Add; InternalCall members have no managed body and
            /// are called through COM. Template is optional, and OpenExcel passes xlWorksheet.
            /// </summary>
            [global::System.Runtime.InteropServices.DispIdAttribute(181)]
            [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [return: global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.Interface)]
            [global::System.Runtime.InteropServices.LCIDConversionAttribute(1)]
            Microsoft.Office.Interop.Excel.Workbook Add([global::System.Runtime.InteropServices.InAttribute()] [global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.Struct)] [global::System.Runtime.InteropServices.OptionalAttribute()] object Template) ;

            /// <summary>
            /// OpenExcel reads this to decide whether a workbook must be added, which happens when
            /// the count is 0.
            /// </summary>
            [global::System.Runtime.InteropServices.DispIdAttribute(118)]
            int Count
            {
                [global::System.Runtime.InteropServices.DispIdAttribute(118)]
                [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
                get ;
            }
            
            /// <summary>
            /// Default member (DispId 0), indexed by a variant Index.
            /// </summary>
            [global::System.Runtime.InteropServices.DispIdAttribute(0)]
            [global::System.Runtime.CompilerServices.IndexerNameAttribute("_Default")]
            Microsoft.Office.Interop.Excel.Workbook this[[global::System.Runtime.InteropServices.InAttribute()] [global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.Struct)] object Index] {
                [global::System.Runtime.InteropServices.DispIdAttribute(0)]
                [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
                [return: global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.Interface)]
                get ;
            }
        }

    /// <summary>
    /// Values are passed to COM as raw integers, so each must equal the value in the Excel type
    /// library.
    /// </summary>
    [global::System.Runtime.InteropServices.TypeIdentifierAttribute("00020813-0000-0000-c000-000000000046", "Microsoft.Office.Interop.Excel.XlSheetType")]
    public enum XlSheetType {
        
        xlChart = -4109,
        
        xlDialogSheet = -4116,
        
        xlExcel4IntlMacroSheet = 4,
        
        xlExcel4MacroSheet = 3,
        
        xlWorksheet = -4167,
    }
    
    /// <summary>
    /// OpenExcel sets xlNormal on the Application's WindowState.
    /// </summary>
    [global::System.Runtime.InteropServices.TypeIdentifierAttribute("00020813-0000-0000-c000-000000000046", "Microsoft.Office.Interop.Excel.XlWindowState")]
    public enum XlWindowState {
        
        xlMaximized = -4137,
        
        xlMinimized = -4140,
        
        xlNormal = -4143,
    }
}
