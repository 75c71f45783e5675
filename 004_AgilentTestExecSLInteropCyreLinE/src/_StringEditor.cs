/*
 * Wraps a COM string editor that yields its _TCStructEditing facet, a late-bound editor object and
 * its _TCRuntimeDataEvaluation facet. The runtime marshals every call, and the interface holds no
 * state of its own.
 */
namespace Agilent.TestExecSL.Interop.CyreLinEditors {
    using System.Runtime.InteropServices;
    
    
    /// <summary>
    /// Calls bind by vtable slot in declaration order. Here GetEditor comes before GetRuntime,
    /// unlike in the sibling editor interfaces, and that order must be kept as declared rather than
    /// aligned with them.
    /// </summary>
    [System.Runtime.InteropServices.GuidAttribute("0D629A3C-DB5D-11D4-91A3-0010B5481257")]
    [System.Runtime.InteropServices.ComImportAttribute()]
    [System.Runtime.InteropServices.TypeLibTypeAttribute(System.Runtime.InteropServices.TypeLibTypeFlags.FHidden | System.Runtime.InteropServices.TypeLibTypeFlags.FDual | System.Runtime.InteropServices.TypeLibTypeFlags.FNonExtensible | System.Runtime.InteropServices.TypeLibTypeFlags.FDispatchable)]
    public interface _StringEditor {
        
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(1610809491)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
        Agilent.TestExecSL.Interop.CyreLinEditors._TCStructEditing GetDirect();
        
        /// <summary>
        /// MarshalAs IDispatch hands back the raw dispatch pointer wrapped as an object, with no
        /// typed interface.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(1610809492)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)]
        object GetEditor();
        
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(1610809493)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
        Agilent.TestExecSL.Interop.CyreLinEditors._TCRuntimeDataEvaluation GetRuntime();
    }
}
