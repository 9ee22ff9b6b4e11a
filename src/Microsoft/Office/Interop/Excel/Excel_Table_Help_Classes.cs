/*
 * Embeds minimal COM interop definitions for Excel's Sheets collection, Office's LanguageSettings
 * and its MsoAppLanguageID enum, and Excel's XlCalculation enum. TypeIdentifier marks each as an
 * embedded type. The runtime treats each one as equivalent to the full interop type with the same
 * GUID or the same scope and name. This lets objects obtained from Excel be used through these
 * short definitions.
 */
namespace Microsoft.Office.Interop.Excel {
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;
    
    
    /// <summary>
    ///Sheets Interface.
    ///</summary>
    [global::System.Runtime.InteropServices.ComImportAttribute()]
    [global::System.Runtime.InteropServices.GuidAttribute("000208D7-0000-0000-C000-000000000046")]
    [global::System.Runtime.InteropServices.TypeIdentifierAttribute()]
    public interface Sheets : global::System.Collections.IEnumerable {
        
        /// <summary>Returns the number of objects in the collection.</summary>
        [global::System.Runtime.InteropServices.DispIdAttribute(118)]
        int Count {
            // InternalCall means there is no managed body; the runtime forwards the read to the
            // COM object.
            [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [global::System.Runtime.InteropServices.DispIdAttribute(118)]
            get;
        }

        /// <summary>
        /// Default member, DispId 0. Index is marshalled as a VARIANT, so it can be a 1-based
        /// position or a sheet name. The result comes back as IDispatch and needs a cast to a sheet
        /// type.
        /// </summary>
        [IndexerName("_Default")]
        [DispId(0)]
        object this[
        [In()]
        [MarshalAs(UnmanagedType.Struct)]
        object Index] {
            [MethodImpl(MethodImplOptions.InternalCall)]
            [DispId(0)]
            [return: MarshalAs(UnmanagedType.IDispatch)]
            get;
        }

    }
}

namespace Microsoft.Office.Core {
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;
    
    
    /// <summary>
    ///LanguageSettings Interface.
    ///</summary>
    [global::System.Runtime.InteropServices.ComImportAttribute()]
    [global::System.Runtime.InteropServices.GuidAttribute("000C0353-0000-0000-C000-000000000046")]
    [global::System.Runtime.InteropServices.TypeIdentifierAttribute()]
    public interface LanguageSettings : _IMsoDispObj {
        
        /// <summary>
        /// Returns the language identifier for the requested category. For example, passing
        /// msoLanguageIDUI asks for the user interface language.
        /// </summary>
        [IndexerName("LanguageID")]
        [DispId(1)]
        int this[
        [In()]
        MsoAppLanguageID Id] {
            [MethodImpl(MethodImplOptions.InternalCall)]
            [DispId(1)]
            get;
        }
    }
    
    /// <summary>
    /// These numbers are passed to Office unchanged, so they must stay 1 to 5.
    /// </summary>
    [global::System.Runtime.InteropServices.TypeIdentifierAttribute("2df8d04c-5bfa-101b-bde5-00aa0044de52", "Microsoft.Office.Core.MsoAppLanguageID")]
    public enum MsoAppLanguageID : int {
        
        msoLanguageIDInstall = 1,
        
        msoLanguageIDUI = 2,
        
        msoLanguageIDHelp = 3,
        
        msoLanguageIDExeMode = 4,
        
        msoLanguageIDUIPrevious = 5,
    }
}

namespace Microsoft.Office.Interop.Excel {

	/// <summary>
	/// The values cross COM as plain ints and must equal Excel's own constants. Renumbering one
	/// would silently select a different calculation mode.
	/// </summary>
	[global::System.Runtime.InteropServices.TypeIdentifierAttribute("00020813-0000-0000-c000-000000000046", "Microsoft.Office.Interop.Excel.XlCalculation")]
	public enum XlCalculation : int {	
		xlCalculationAutomatic = -4105,

		xlCalculationManual = -4135,

		xlCalculationSemiautomatic = 2
	}

}
