/*
 * Lets managed code drive a COM dialog editor. GetRecommendedSize asks for dimensions, and
 * EditData, EditParameter and EditSymbol start an edit of the item named by an int handle. Each
 * Edit method receives a TCDialogDataEditorSite object as its first argument, and AcceptEdit,
 * CancelEdit and Refresh act on the edit. The interface has no managed state; calls are forwarded
 * to the COM object.
 */
namespace Agilent.TestExecSL.Interop.CyreLinEditors {
    using System.Runtime.InteropServices;
    
    
    /// <summary>
    /// The DispIds here overlap those of other interfaces in this namespace, which is allowed
    /// because dispatch IDs are scoped per interface.
    /// </summary>
    [System.Runtime.InteropServices.GuidAttribute("0D629A5A-DB5D-11D4-91A3-0010B5481257")]
    [System.Runtime.InteropServices.ComImportAttribute()]
    [System.Runtime.InteropServices.TypeLibTypeAttribute(System.Runtime.InteropServices.TypeLibTypeFlags.FHidden | System.Runtime.InteropServices.TypeLibTypeFlags.FDual | System.Runtime.InteropServices.TypeLibTypeFlags.FNonExtensible | System.Runtime.InteropServices.TypeLibTypeFlags.FDispatchable)]
    public interface _TCDialogDataEditing {
        
        /// <summary>
        /// Height and Width are in/out by reference: the caller's values are copied in and the
        /// callee's values are copied back after the call, so pass variables that hold starting
        /// values.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(1610809358)]
        void GetRecommendedSize([System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.Out()] ref int Height, [System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.Out()] ref int Width);
        
        /// <summary>
        /// Only DataHandle is by value. DefaultDataHandle, DesignTime and ReadOnly are optional ref
        /// arguments defaulting to 0, true and true, and whatever the callee writes to them is
        /// copied back to the caller.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(1610809359)]
        void EditData([System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] Agilent.TestExecSL.Interop.CyreLinEditors.TCDialogDataEditorSite EditorSite, [System.Runtime.InteropServices.In()] int DataHandle, [System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.Out()] [System.Runtime.InteropServices.Optional()] [System.Runtime.InteropServices.DefaultParameterValue(0)] ref int DefaultDataHandle, [System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.Out()] [System.Runtime.InteropServices.Optional()] [System.Runtime.InteropServices.DefaultParameterValue(true)] ref bool DesignTime, [System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.Out()] [System.Runtime.InteropServices.Optional()] [System.Runtime.InteropServices.DefaultParameterValue(true)] ref bool ReadOnly);
        
        /// <summary>
        /// Unlike in EditData, every extra argument is by value, so the callee cannot report
        /// changes through them. Omitted ones default to 0 for both handles and true for the three
        /// flags.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(1610809360)]
        void EditParameter([System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] Agilent.TestExecSL.Interop.CyreLinEditors.TCDialogDataEditorSite EditorSite, [System.Runtime.InteropServices.In()] int ParameterHandle, [System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.Optional()] [System.Runtime.InteropServices.DefaultParameterValue(0)] int DefaultParameterHandle, [System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.Optional()] [System.Runtime.InteropServices.DefaultParameterValue(0)] int LocalsParmBlockHandle, [System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.Optional()] [System.Runtime.InteropServices.DefaultParameterValue(true)] bool DesignTime, [System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.Optional()] [System.Runtime.InteropServices.DefaultParameterValue(true)] bool OutputDefinition, [System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.Optional()] [System.Runtime.InteropServices.DefaultParameterValue(true)] bool ReadOnly);
        
        /// <summary>
        /// Takes a symbol handle and two optional flags that default to true, all passed by value.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(1610809361)]
        void EditSymbol([System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] Agilent.TestExecSL.Interop.CyreLinEditors.TCDialogDataEditorSite EditorSite, [System.Runtime.InteropServices.In()] int SymbolHandle, [System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.Optional()] [System.Runtime.InteropServices.DefaultParameterValue(true)] bool DesignTime, [System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.Optional()] [System.Runtime.InteropServices.DefaultParameterValue(true)] bool ReadOnly);
        
        /// <summary>
        /// AcceptEdit, CancelEdit and Refresh take no arguments and return nothing; any failure
        /// surfaces as an exception from the HRESULT.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(1610809362)]
        void AcceptEdit();
        
        /// <summary>
        /// This method sits between AcceptEdit and Refresh, and moving it would shift both
        /// neighbouring vtable slots.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(1610809363)]
        void CancelEdit();
        
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(1610809364)]
        void Refresh();
    }
}
