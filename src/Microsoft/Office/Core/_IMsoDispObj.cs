namespace Microsoft.Office.Core {
    using System.Runtime.InteropServices;
    
    
    /// <summary>
    ///_IMsoDispObj Interface. The base of Office's shared objects; the add-in calls none of its
    ///members.
    ///</summary>
    [ComImport()]
    [Guid("000C0300-0000-0000-C000-000000000046")]
    [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    [TypeIdentifier()]
    public interface _IMsoDispObj {
    }
}
