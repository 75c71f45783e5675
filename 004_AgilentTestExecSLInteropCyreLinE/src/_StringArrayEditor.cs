/*
 * Exposes a COM string array editor through the same three accessors as the other editor
 * interfaces here. GetDirect returns the _TCStructEditing facet, GetRuntime returns the
 * _TCRuntimeDataEvaluation facet, and GetEditor returns an untyped dispatch object. Nothing runs
 * in managed code; the runtime marshals each call to the COM object.
 */
namespace Agilent.TestExecSL.Interop.CyreLinEditors {
    using System.Runtime.InteropServices;
    
    
    /// <summary>
    /// The Guid is the interface ID requested from the object. Vtable binding follows declaration
    /// order, so member order must match the type library.
    /// </summary>
    [System.Runtime.InteropServices.GuidAttribute("0D629A4A-DB5D-11D4-91A3-0010B5481257")]
    [System.Runtime.InteropServices.ComImportAttribute()]
    [System.Runtime.InteropServices.TypeLibTypeAttribute(System.Runtime.InteropServices.TypeLibTypeFlags.FHidden | System.Runtime.InteropServices.TypeLibTypeFlags.FDual | System.Runtime.InteropServices.TypeLibTypeFlags.FNonExtensible | System.Runtime.InteropServices.TypeLibTypeFlags.FDispatchable)]
    public interface _StringArrayEditor {
        
        /// <summary>
        /// PreserveSig is not set, so a failing HRESULT surfaces as an exception and the interface
        /// pointer arrives as the return value.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(1610809611)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
        Agilent.TestExecSL.Interop.CyreLinEditors._TCStructEditing GetDirect();
        
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(1610809612)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
        Agilent.TestExecSL.Interop.CyreLinEditors._TCRuntimeDataEvaluation GetRuntime();
        
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(1610809613)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)]
        object GetEditor();
    }
}
