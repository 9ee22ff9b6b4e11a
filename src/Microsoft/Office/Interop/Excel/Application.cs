/*
 * An embedded interop view of Excel's Application that holds the members the add-in uses. Against
 * Excel, each member is called through IDispatch by its DispId, and TypeIdentifier lets the
 * runtime match the interface to Excel's own by its GUID. Under the ExcelHost console host, its
 * proxy forwards calls by member name instead, so the names must match that host's Excel class.
 */
namespace Microsoft.Office.Interop.Excel {
    using System.Runtime.InteropServices;
    using System.Runtime.CompilerServices;
    
    
    /// <summary>
    ///Application Interface.
    ///</summary>
    [ComImport()]
    [Guid("000208D5-0000-0000-C000-000000000046")]
    [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    [TypeIdentifier()]
    public interface Application {
        
        [DispId(305)]
        Range ActiveCell {
            [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
            [DispId(305)]
            get;
        }
        
        /// <summary>
        /// A worksheet or a chart sheet, late bound as in Excel's own type library.
        /// </summary>
        [DispId(307)]
        dynamic ActiveSheet {
            [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
            [DispId(307)]
            get;
        }
        
        /// <summary>
        /// MyRibbon.OnLoad indexes this with the user-interface language id to get the LCID that
        /// the ribbon follows.
        /// </summary>
        [DispId(1640)]
        Microsoft.Office.Core.LanguageSettings LanguageSettings {
            [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
            [DispId(1640)]
            get;
        }
        
        /// <summary>
        /// Eticadata.ShutDown sets this back to automatic on exit; under the console host, manual
        /// stops cell writes from recalculating formulas.
        /// </summary>
        [DispId(316)]
        XlCalculation Calculation {
            [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
            [DispId(316)]
            get;
            [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
            [DispId(316)]
            [param: In()]
            set;
        }
        
        [DispId(382)]
        bool ScreenUpdating {
            [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
            [DispId(382)]
            get;
            [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
            [DispId(382)]
            [param: In()]
            set;
        }
        
        /// <summary>
        /// This counts chart sheets too and is indexed from 1, which is why ExplodeTableAll loops
        /// from 1 to Count and skips anything that is not a Worksheet.
        /// </summary>
        [DispId(485)]
        Sheets Sheets {
            [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
            [DispId(485)]
            get;
        }
        
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(1420)]
        void CalculateFull();
        
        /// <summary>
        /// Name is a formula without its "=" or with it. A formula that returns a table gives a
        /// 2-D array.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(1)]
        object Evaluate([In()] [MarshalAs(UnmanagedType.Struct)] object Name);
    }
}
