/*
 * Declares a COM site interface with two argument-free methods, AcceptEdit and CancelEdit, which
 * are forwarded to the unmanaged object.
 */
namespace Agilent.TestExecSL.Interop.CyreLinEditors {
    using System.Runtime.InteropServices;
    
    
    /// <summary>
    /// This dual interface has the vtable order AcceptEdit then CancelEdit, and the DispIds serve
    /// late-bound callers.
    /// </summary>
    [System.Runtime.InteropServices.GuidAttribute("0D629A46-DB5D-11D4-91A3-0010B5481257")]
    [System.Runtime.InteropServices.ComImportAttribute()]
    [System.Runtime.InteropServices.TypeLibTypeAttribute(System.Runtime.InteropServices.TypeLibTypeFlags.FHidden | System.Runtime.InteropServices.TypeLibTypeFlags.FDual | System.Runtime.InteropServices.TypeLibTypeFlags.FNonExtensible | System.Runtime.InteropServices.TypeLibTypeFlags.FDispatchable)]
    public interface _TCDialogDataEditorSite {
        
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(1610809348)]
        void AcceptEdit();
        
        /// <summary>
        /// Neither method returns data, so an HRESULT failure, raised as an exception, is the only
        /// result a caller sees.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(1610809349)]
        void CancelEdit();
    }
}
