/*
 * An embedded interop view of a worksheet, with the members that the add-in's table explosion
 * uses.
 */
namespace Microsoft.Office.Interop.Excel {
    using System.Runtime.InteropServices;
    using System.Runtime.CompilerServices;
    
    
    /// <summary>
    ///Worksheet Interface.
    ///</summary>
    [ComImport()]
    [Guid("000208D8-0000-0000-C000-000000000046")]
    [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    [TypeIdentifier()]
    public interface Worksheet {
        
        /// <summary>
        /// Indexed [row, column] from 1, so Cells[1, 1] is A1.
        /// </summary>
        [DispId(238)]
        Range Cells {
            [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
            [DispId(238)]
            get;
        }
        
        [DispId(486)]
        int Index {
            [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
            [DispId(486)]
            get;
        }
        
        /// <summary>
        /// Its indexer counts from the range's first cell, not from A1, so callers pass celula.Row
        /// and celula.Column on to get absolute positions.
        /// </summary>
        [DispId(412)]
        Range UsedRange {
            [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
            [DispId(412)]
            get;
        }
    }
}
