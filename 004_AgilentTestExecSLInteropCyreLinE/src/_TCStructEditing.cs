/*
 * Declares the direct-editing facet that each editor's GetDirect returns. DeclareFields, GetField,
 * DeclareField and FieldChanged each take a data handle and pass a field or field collection
 * reference in and out. The runtime forwards each call to the COM object, which can replace the
 * reference it is handed.
 */
namespace Agilent.TestExecSL.Interop.CyreLinEditors {
    using System.Runtime.InteropServices;
    
    
    [System.Runtime.InteropServices.GuidAttribute("0D629A5B-DB5D-11D4-91A3-0010B5481257")]
    [System.Runtime.InteropServices.ComImportAttribute()]
    [System.Runtime.InteropServices.TypeLibTypeAttribute(System.Runtime.InteropServices.TypeLibTypeFlags.FHidden | System.Runtime.InteropServices.TypeLibTypeFlags.FDual | System.Runtime.InteropServices.TypeLibTypeFlags.FNonExtensible | System.Runtime.InteropServices.TypeLibTypeFlags.FDispatchable)]
    public interface _TCStructEditing {
        
        /// <summary>
        /// Fields is in/out by reference: the interface pointer the caller passes goes in, and
        /// whatever pointer the callee leaves there is written back to the caller's variable.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(1610809344)]
        void DeclareFields([System.Runtime.InteropServices.In()] int DataHandle, [System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.Out()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] ref Agilent.TestExecSL.Interop.CyreLinEditors.TCStructEditFields Fields);
        
        /// <summary>
        /// GetField and DeclareField share this signature, and each returns its field through the
        /// ref argument rather than a return value.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(1610809345)]
        void GetField([System.Runtime.InteropServices.In()] int DataHandle, [System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.Out()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] ref Agilent.TestExecSL.Interop.CyreLinEditors.TCStructEditField Field);
        
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(1610809346)]
        void DeclareField([System.Runtime.InteropServices.In()] int DataHandle, [System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.Out()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] ref Agilent.TestExecSL.Interop.CyreLinEditors.TCStructEditField Field);
        
        /// <summary>
        /// PostEdits goes in only, while Field and Refresh are copied back. The callee can
        /// therefore signal through Refresh, and the caller reads it after the call returns.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(1610809347)]
        void FieldChanged([System.Runtime.InteropServices.In()] int DataHandle, [System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.Out()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] ref Agilent.TestExecSL.Interop.CyreLinEditors.TCStructEditField Field, [System.Runtime.InteropServices.In()] bool PostEdits, [System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.Out()] ref bool Refresh);
    }
}
