/*
 * Gives managed code typed access to a COM reference editor object. The object hands out three
 * things: a _TCStructEditing facet for direct field editing, a _TCRuntimeDataEvaluation facet for
 * work on data handles, and a late-bound editor object. The runtime forwards each call to the
 * unmanaged object.
 */
namespace Agilent.TestExecSL.Interop.CyreLinEditors {
    using System.Runtime.InteropServices;
    
    
    /// <summary>
    /// The interface is dual and is not marked InterfaceIsIDispatch, so calls bind by vtable slot
    /// in declaration order. Reordering these methods would call the wrong slot.
    /// </summary>
    [System.Runtime.InteropServices.GuidAttribute("41A15EA1-2A6A-4EB0-AE49-1ED71AAC3CBF")]
    [System.Runtime.InteropServices.ComImportAttribute()]
    [System.Runtime.InteropServices.TypeLibTypeAttribute(System.Runtime.InteropServices.TypeLibTypeFlags.FHidden | System.Runtime.InteropServices.TypeLibTypeFlags.FDual | System.Runtime.InteropServices.TypeLibTypeFlags.FNonExtensible | System.Runtime.InteropServices.TypeLibTypeFlags.FDispatchable)]
    public interface _ReferenceEditor {
        
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(1610809360)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
        Agilent.TestExecSL.Interop.CyreLinEditors._TCStructEditing GetDirect();
        
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(1610809361)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
        Agilent.TestExecSL.Interop.CyreLinEditors._TCRuntimeDataEvaluation GetRuntime();
        
        /// <summary>
        /// The result comes back as a bare IDispatch object, so its members can only be reached
        /// late-bound.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(1610809362)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)]
        object GetEditor();
    }
}
