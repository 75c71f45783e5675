/*
 * Declares a COM field collection interface. Add builds a field from a caption, an indentation, a
 * bitmap name and a picture, and returns it as TCStructEditField. Age is an int property, Tag is a
 * VARIANT property, and ConvertLpcstrToString returns a string for an int argument. Each
 * property's accessors appear as methods sharing one DispId, and all calls go to the unmanaged
 * object.
 */
namespace Agilent.TestExecSL.Interop.CyreLinEditors {
    using System.Runtime.InteropServices;
    using stdole;
    
    
    /// <summary>
    /// Members bind by vtable slot in declaration order, so the accessor methods must stay in this
    /// sequence.
    /// </summary>
    [System.Runtime.InteropServices.GuidAttribute("0D629A5D-DB5D-11D4-91A3-0010B5481257")]
    [System.Runtime.InteropServices.ComImportAttribute()]
    [System.Runtime.InteropServices.TypeLibTypeAttribute(System.Runtime.InteropServices.TypeLibTypeFlags.FHidden | System.Runtime.InteropServices.TypeLibTypeFlags.FDual | System.Runtime.InteropServices.TypeLibTypeFlags.FNonExtensible | System.Runtime.InteropServices.TypeLibTypeFlags.FDispatchable)]
    public interface _TCStructEditFields {
        
        /// <summary>
        /// Only Caption is required, and Indentation defaults to 0. The optional StdPicture Bitmap
        /// carries IDispatchConstant instead of a DefaultParameterValue.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(1610809401)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
        Agilent.TestExecSL.Interop.CyreLinEditors.TCStructEditField Add([System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string Caption, [System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.Optional()] [System.Runtime.InteropServices.DefaultParameterValue(((short)(0)))] short Indentation, [System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] [System.Runtime.InteropServices.Optional()] [System.Runtime.InteropServices.DefaultParameterValue("")] string BitmapName, [System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] [System.Runtime.InteropServices.Optional()] [System.Runtime.CompilerServices.IDispatchConstantAttribute()] StdPicture Bitmap);
        
        /// <summary>
        /// get_Age and set_Age share one DispId and carry SpecialName, which marks them as the two
        /// accessors of the Age property.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(1745027119)]
        [System.Runtime.CompilerServices.SpecialNameAttribute()]
        int get_Age();
        
        /// <summary>
        /// The new value is passed by reference in and out, so the caller must pass a variable, and
        /// any value the callee writes back lands in it.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(1745027119)]
        [System.Runtime.CompilerServices.SpecialNameAttribute()]
        void set_Age([System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.Out()] ref int value);
        
        /// <summary>
        /// MarshalAs Struct marshals the returned object as a VARIANT, so any VARIANT-compatible
        /// value can come back.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(1745027103)]
        [System.Runtime.CompilerServices.SpecialNameAttribute()]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)]
        object get_Tag();
        
        /// <summary>
        /// let_Tag and set_Tag share the getter's DispId. let_Tag is the by-value put and set_Tag
        /// is the by-reference put, so value assignment and object assignment reach different
        /// accessors.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(1745027103)]
        [System.Runtime.CompilerServices.SpecialNameAttribute()]
        void let_Tag([System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.Out()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] ref object value);
        
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(1745027103)]
        [System.Runtime.CompilerServices.SpecialNameAttribute()]
        void set_Tag([System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.Out()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] ref object value);
        
        /// <summary>
        /// This has the same int-to-string signature as on the field and selector interfaces, and
        /// returns a BSTR as a managed string.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(1610809403)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
        string ConvertLpcstrToString([System.Runtime.InteropServices.In()] int lpszString);
    }
}
