/*
 * Declares a pure dispatch COM interface with five methods, HideEdit, ShowEdit, AcceptEdit,
 * CancelEdit and BeginEdit, plus a delegate type matching each one's signature. Four of the
 * methods carry an int data handle, and CancelEdit has no argument. Calls go through
 * IDispatch::Invoke by DispId rather than through a vtable.
 */
namespace Agilent.TestExecSL.Interop.CyreLinEditors {
    using System.Runtime.InteropServices;
    
    
    /// <summary>
    /// ComVisible false keeps these delegates out of COM type information. Each one mirrors the
    /// parameters of the method named in it, so a handler for that method must take the same
    /// arguments.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void __DataEditor_HideEditEventHandler([System.Runtime.InteropServices.InAttribute()] int DataHandle);
    
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void __DataEditor_ShowEditEventHandler([System.Runtime.InteropServices.InAttribute()] int DataHandle);
    
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void __DataEditor_AcceptEditEventHandler([System.Runtime.InteropServices.InAttribute()] int DataHandle);
    
    /// <summary>
    /// This delegate takes no arguments, matching CancelEdit, which alone among the five methods
    /// has no data handle.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void __DataEditor_CancelEditEventHandler();
    
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void __DataEditor_BeginEditEventHandler([System.Runtime.InteropServices.InAttribute()] int DataHandle);
    
    /// <summary>
    /// InterfaceIsIDispatch means member order here does not affect calls, but each DispId from 1
    /// to 5 must match the dispatch IDs on the COM side.
    /// </summary>
    [System.Runtime.InteropServices.GuidAttribute("0D629A3B-DB5D-11D4-91A3-0010B5481257")]
    [System.Runtime.InteropServices.ComImportAttribute()]
    [System.Runtime.InteropServices.InterfaceTypeAttribute(System.Runtime.InteropServices.ComInterfaceType.InterfaceIsIDispatch)]
    [System.Runtime.InteropServices.TypeLibTypeAttribute(System.Runtime.InteropServices.TypeLibTypeFlags.FHidden | System.Runtime.InteropServices.TypeLibTypeFlags.FNonExtensible | System.Runtime.InteropServices.TypeLibTypeFlags.FDispatchable)]
    public interface __DataEditor {
        
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall | System.Runtime.CompilerServices.MethodImplOptions.PreserveSig)]
        [System.Runtime.InteropServices.DispIdAttribute(1)]
        void HideEdit([System.Runtime.InteropServices.InAttribute()] int DataHandle);
        
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall | System.Runtime.CompilerServices.MethodImplOptions.PreserveSig)]
        [System.Runtime.InteropServices.DispIdAttribute(2)]
        void ShowEdit([System.Runtime.InteropServices.InAttribute()] int DataHandle);
        
        /// <summary>
        /// This AcceptEdit takes a data handle, unlike the argument-free AcceptEdit on
        /// _TCDialogDataEditing and _TCDialogDataEditorSite.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall | System.Runtime.CompilerServices.MethodImplOptions.PreserveSig)]
        [System.Runtime.InteropServices.DispIdAttribute(3)]
        void AcceptEdit([System.Runtime.InteropServices.InAttribute()] int DataHandle);
        
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall | System.Runtime.CompilerServices.MethodImplOptions.PreserveSig)]
        [System.Runtime.InteropServices.DispIdAttribute(4)]
        void CancelEdit();
        
        /// <summary>
        /// BeginEdit has the highest DispId, 5, though nothing in the interface fixes an order in
        /// which the five methods are called.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall | System.Runtime.CompilerServices.MethodImplOptions.PreserveSig)]
        [System.Runtime.InteropServices.DispIdAttribute(5)]
        void BeginEdit([System.Runtime.InteropServices.InAttribute()] int DataHandle);
    }
}
