/*
 * Gives managed access to a COM waveform editor with the same three accessors as the other editor
 * interfaces: typed _TCStructEditing and _TCRuntimeDataEvaluation facets and an untyped editor
 * object.
 */
namespace Agilent.TestExecSL.Interop.CyreLinEditors {
    using System.Runtime.InteropServices;
    
    
    /// <summary>
    /// This Guid is the IID the runtime requests from the object. The dual vtable follows
    /// declaration order, so existing members must not move.
    /// </summary>
    [System.Runtime.InteropServices.GuidAttribute("0D629A42-DB5D-11D4-91A3-0010B5481257")]
    [System.Runtime.InteropServices.ComImportAttribute()]
    [System.Runtime.InteropServices.TypeLibTypeAttribute(System.Runtime.InteropServices.TypeLibTypeFlags.FHidden | System.Runtime.InteropServices.TypeLibTypeFlags.FDual | System.Runtime.InteropServices.TypeLibTypeFlags.FNonExtensible | System.Runtime.InteropServices.TypeLibTypeFlags.FDispatchable)]
    public interface _WaveformEditor {
        
        /// <summary>
        /// The result is returned as an interface pointer, so it can be used directly as
        /// _TCStructEditing with early-bound calls.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(1610809683)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
        Agilent.TestExecSL.Interop.CyreLinEditors._TCStructEditing GetDirect();
        
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(1610809684)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
        Agilent.TestExecSL.Interop.CyreLinEditors._TCRuntimeDataEvaluation GetRuntime();
        
        /// <summary>
        /// This is the late-bound result, and casting it to a typed interface triggers a
        /// QueryInterface on the COM object.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(1610809685)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)]
        object GetEditor();
    }
}
