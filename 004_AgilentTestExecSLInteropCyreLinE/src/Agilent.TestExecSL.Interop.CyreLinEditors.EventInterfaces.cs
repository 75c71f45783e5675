#pragma warning disable 1591

namespace Agilent.TestExecSL.Interop.CyreLinEditors
{

    using System;
    using System.Runtime.InteropServices;
    using System.Runtime.CompilerServices;
    
    
    /// <summary>
    /// FNonExtensible tells clients that no members are added at run time beyond those listed, and
    /// FHidden keeps the interface out of type browsers. The Guid is the interface ID the COM side
    /// uses to find this sink, so altering it stops events from reaching managed code.
    /// </summary>
    [TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable)]
    [ComImport()]
    [Guid("0D629A60-DB5D-11D4-91A3-0010B5481257")]
    [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    public interface __DataTypeSelector
    {
        
        /// <summary>
        /// The COM side calls by DispId, not by method name or order, so these numbers must match
        /// the type library. A handler may overwrite KeyCode or Shift, and the new values go back
        /// to the control.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(1)]
        void KeyDown([In, Out] ref short KeyCode, [In, Out] ref short Shift);
        
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(2)]
        void KeyPress([In, Out] ref short KeyAscii);
        
        /// <summary>
        /// NewClass travels as a BSTR in both directions; assigning a different string in a handler
        /// sends that string back to the raiser.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(3)]
        void Change([In, Out, MarshalAs(UnmanagedType.BStr)] ref string NewClass);
    }
    
    [TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable)]
    [ComImport()]
    [Guid("903D4B02-9448-11D6-9C18-00108334478A")]
    [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    public interface __LimitsEditor
    {
        
        /// <summary>
        /// All four flags arrive together in one call, and each is by ref, so a handler can reset
        /// any of them before control returns.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(1)]
        void EditingModeChanged(
                            [In, Out] ref bool EditingName, 
                            [In, Out] ref bool EditingValue, 
                            [In, Out] ref bool EditingType, 
                            [In, Out] ref bool EditingDescription);
    }
    
    [TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable)]
    [ComImport()]
    [Guid("0D629A41-DB5D-11D4-91A3-0010B5481257")]
    [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    public interface __ParmFieldEditor
    {
        
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(1)]
        void KeyDown([In, Out] ref short KeyCode, [In, Out] ref short Shift);
        
        /// <summary>
        /// DataHandle is in-only and passed by value, so nothing a handler does to it reaches the
        /// caller.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(2)]
        void DialogEdit([In] int DataHandle);
        
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(3)]
        void DialogAcceptEdit([In] int DataHandle);
        
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(4)]
        void DialogCancelEdit();
        
        /// <summary>
        /// Fields is marshaled as a COM interface pointer by ref, letting a handler hand back a
        /// different object reference.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(5)]
        void FormatChanged([In, Out, MarshalAs(UnmanagedType.Interface)] ref TCStructEditFields Fields);
        
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(6)]
        void Change([In, Out, MarshalAs(UnmanagedType.Interface)] ref TCStructEditField Field);
        
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(7)]
        void ErrorStatusChange([In, Out, MarshalAs(UnmanagedType.Interface)] ref TCStructEditField Field);
        
        /// <summary>
        /// ErrorMessage is a by-ref BSTR, so a handler can rewrite the message before the control
        /// uses it.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(8)]
        void DisplayError([In, Out, MarshalAs(UnmanagedType.BStr)] ref string ErrorMessage);
    }
    
    [TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable)]
    [ComImport()]
    [Guid("0D629A62-DB5D-11D4-91A3-0010B5481257")]
    [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    public interface __ParmNameEditor
    {
        
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(1)]
        void KeyDown([In, Out] ref short KeyCode, [In, Out] ref short Shift);
        
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(2)]
        void Change([In, Out, MarshalAs(UnmanagedType.BStr)] ref string Name);
        
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(3)]
        void DisplayError([In, Out, MarshalAs(UnmanagedType.BStr)] ref string ErrorMessage);
    }
    
    [TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable)]
    [ComImport()]
    [Guid("0D629A45-DB5D-11D4-91A3-0010B5481257")]
    [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    public interface __SymbolSelector
    {
        
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(1)]
        void KeyDown([In, Out] ref short KeyCode, [In, Out] ref short Shift);
        
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(2)]
        void KeyPress([In, Out] ref short KeyAscii);
        
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(3)]
        void KeyUp([In, Out] ref short KeyCode, [In, Out] ref short Shift);
        
        /// <summary>
        /// Unlike the other Change events, all three strings here are in-only and by value, so a
        /// handler cannot send altered text back.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(4)]
        void Change(
                            [In, MarshalAs(UnmanagedType.BStr)] string TableName, 
                            [In, MarshalAs(UnmanagedType.BStr)] string SymbolName, 
                            [In, MarshalAs(UnmanagedType.BStr)] string ErrorMessage);
        
        /// <summary>
        /// DblClick carries no arguments; a handler must query the control itself for any context.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(5)]
        void DblClick();
    }
    /// <summary>
    /// Delegates are hidden from COM and serve only managed subscribers; each keeps the ref
    /// parameters of its interface method so edits made in a handler still flow back.
    /// </summary>
    [ComVisible(false)]
    public delegate void __DataTypeSelector_KeyDownEventHandler([In, Out] ref short KeyCode, [In, Out] ref short Shift);
    
    [ComVisible(false)]
    public delegate void __DataTypeSelector_KeyPressEventHandler([In, Out] ref short KeyAscii);
    
    [ComVisible(false)]
    public delegate void __LimitsEditor_EditingModeChangedEventHandler(
                [In, Out] ref bool EditingName, 
                [In, Out] ref bool EditingValue, 
                [In, Out] ref bool EditingType, 
                [In, Out] ref bool EditingDescription);
    
    /// <summary>
    /// Same four-flag shape as the LimitsEditor delegate, but delegate types are distinct in C#, so
    /// a handler built for one cannot be assigned to the other without wrapping.
    /// </summary>
    [ComVisible(false)]
    public delegate void __ParmBlockEditor_EditingModeChangedEventHandler(
                [In, Out] ref bool EditingName, 
                [In, Out] ref bool EditingValue, 
                [In, Out] ref bool EditingType, 
                [In, Out] ref bool EditingDescription);
    
    [ComVisible(false)]
    public delegate void __ParmFieldEditor_KeyDownEventHandler([In, Out] ref short KeyCode, [In, Out] ref short Shift);
    
    /// <summary>
    /// Same in-only int parameter as DialogAcceptEdit; the two are separate types so each event
    /// keeps its own handler type.
    /// </summary>
    [ComVisible(false)]
    public delegate void __ParmFieldEditor_DialogEditEventHandler([In] int DataHandle);
    
    [ComVisible(false)]
    public delegate void __ParmFieldEditor_DialogAcceptEditEventHandler([In] int DataHandle);
    
    /// <summary>
    /// Takes no arguments, matching DialogCancelEdit at DispId 4.
    /// </summary>
    [ComVisible(false)]
    public delegate void __ParmFieldEditor_DialogCancelEditEventHandler();
    
    [ComVisible(false)]
    public delegate void __ParmNameEditor_KeyDownEventHandler([In, Out] ref short KeyCode, [In, Out] ref short Shift);
    
    [ComVisible(false)]
    public delegate void __SymbolSelector_KeyDownEventHandler([In, Out] ref short KeyCode, [In, Out] ref short Shift);
    
    [ComVisible(false)]
    public delegate void __SymbolSelector_KeyPressEventHandler([In, Out] ref short KeyAscii);
    
    [ComVisible(false)]
    public delegate void __SymbolSelector_KeyUpEventHandler([In, Out] ref short KeyCode, [In, Out] ref short Shift);
    
    /// <summary>
    /// Matches DblClick at DispId 5 and likewise takes no arguments.
    /// </summary>
    [ComVisible(false)]
    public delegate void __SymbolSelector_DblClickEventHandler();
}
#pragma warning restore 1591
