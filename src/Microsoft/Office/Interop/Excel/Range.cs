/*
 * Declares a dispatch-only embedded view of Excel's Range with a small set of members: position,
 * size, formula access and cell indexing. InterfaceIsIDispatch means every member is invoked
 * through IDispatch by its DispId. Member order does not matter, but each DispId must match
 * Excel's, or the call reaches a different property.
 */
namespace Microsoft.Office.Interop.Excel { 
    using System.Runtime.InteropServices;
    using System.Runtime.CompilerServices;
    
    
    /// <summary>
    ///Range Interface.
    ///</summary>
    [ComImport()]
    [Guid("00020846-0000-0000-C000-000000000046")]
    [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    [TypeIdentifier()]
    public interface Range {
        
        /// <summary>
        /// Gives the 1-based number of the first column. For C5:E9, Column is 3 and Row is 5.
        /// </summary>
        [DispId(240)]
        int Column {
            [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
            [DispId(240)]
            get;
        }
        
        [DispId(241)]
        Range Columns {
            [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
            [DispId(241)]
            get;
        }
        
        /// <summary>
        /// Counts cells: B2:D4 gives 9, while Rows.Count and Columns.Count give 3 each.
        /// </summary>
        [DispId(118)]
        int Count {
            [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
            [DispId(118)]
            get;
        }
        
        [DispId(261)]
        object Formula {
            [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
            [DispId(261)]
            get;
            [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
            [DispId(261)]
            [param: In()]
            set;
        }
        
        /// <summary>
        /// Typed as object because Excel returns true, false, or null when only some cells hold
        /// formulas. Check the value rather than casting it to bool.
        /// </summary>
        [DispId(267)]
        object HasFormula {
            [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
            [DispId(267)]
            get;
        }
        
        /// <summary>
        /// Default Item, relative to the range's top-left cell and 1-based. On B2:D4, this[1, 1] is
        /// B2 and this[2, 3] is D3.
        /// </summary>
        [IndexerName("_Default")]
        [DispId(0)]
        object this[
        [In()]
        [Optional()]
        [MarshalAs(UnmanagedType.Struct)]
        object RowIndex, 
        [In()]
        [Optional()]
        [MarshalAs(UnmanagedType.Struct)]
        object ColumnIndex] {
            [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
            [DispId(0)]
            [return: MarshalAs(UnmanagedType.Struct)]
            get;
            [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
            [DispId(0)]
            [param: In()]
            [param: Optional()]
            [param: MarshalAs(UnmanagedType.Struct)]
            set;
        }
        
        [DispId(257)]
        int Row {
            [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
            [DispId(257)]
            get;
        }
        
        /// <summary>
        /// Returns the rows as another Range. Its Count gives the row count rather than the cell
        /// count.
        /// </summary>
        [DispId(258)]
        Range Rows {
            [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
            [DispId(258)]
            get;
        }
    }
}
