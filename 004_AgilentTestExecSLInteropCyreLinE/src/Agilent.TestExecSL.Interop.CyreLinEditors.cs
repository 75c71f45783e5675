/*
 * Exposes a set of COM editor controls to managed code. Each class is marked ComImport, so
 * creating one with new asks COM for the coclass with that GUID. Every method is an extern
 * InternalCall whose body the runtime supplies by forwarding the call to the underlying COM
 * object. Data moves as int handles plus COM interface references, and ref parameters are
 * marshaled both ways so the control can write values back. Five classes share one struct-editing
 * surface, while the dialog data editor and the type selector have their own handle-based entry
 * points.
 */
namespace Agilent.TestExecSL.Interop.CyreLinEditors
{
    using System;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;

    /// <summary>
    /// The type library flags this coclass as a control and as licensed. ClassInterfaceType.None
    /// means the runtime builds no class interface for it, so calls go through the implemented
    /// interfaces. The ComSourceInterfaces string names the event source interface and ends with
    /// the double null that terminates that list.
    /// </summary>
    [ComImport, Guid("F02E2A9A-F757-11D2-962B-0060B087235D"), TypeLibType(TypeLibTypeFlags.FControl | TypeLibTypeFlags.FLicensed), ClassInterface(ClassInterfaceType.None), ComSourceInterfaces("Agilent.TestExecSL.Interop.CyreLinEditors.__ComplexEditor\0\0")]
    public class ComplexEditorClass : _ComplexEditor, ComplexEditor, __ComplexEditor_Event, _TCStructEditing
    {
        /// <summary>
        /// Returns a _TCStructEditing reference marshaled as a COM interface pointer. The DispId is
        /// the dispatch number used when the member is called late-bound.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.Interface)]
        [DispId(1610809438)]
        public virtual extern _TCStructEditing GetDirect();
        /// <summary>
        /// Returns the runtime evaluation interface the control hands out, wrapped by the runtime
        /// as a managed interface reference.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.Interface)]
        [DispId(1610809439)]
        public virtual extern _TCRuntimeDataEvaluation GetRuntime();
        /// <summary>
        /// Marshaled as IDispatch, so the result arrives as a plain object and its members can only
        /// be reached by late binding or a cast to a known interface.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.IDispatch)]
        [DispId(1610809440)]
        public virtual extern object GetEditor();
        /// <summary>
        /// DataHandle goes in by value, but Fields is ref in both directions. The control may
        /// replace the reference the caller passed, so the caller must read Fields again after the
        /// call.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void DeclareFields([In] int DataHandle, [In, Out, MarshalAs(UnmanagedType.Interface)] ref TCStructEditFields Fields);
        /// <summary>
        /// Same handle-plus-ref pattern as DeclareFields, for one field. Any object the control
        /// stores into Field replaces the caller's reference.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void GetField([In] int DataHandle, [In, Out, MarshalAs(UnmanagedType.Interface)] ref TCStructEditField Field);
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void DeclareField([In] int DataHandle, [In, Out, MarshalAs(UnmanagedType.Interface)] ref TCStructEditField Field);
        /// <summary>
        /// PostEdits only goes in, while Refresh is also written back by the control. Callers check
        /// Refresh after the call returns rather than relying on the value they passed.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void FieldChanged([In] int DataHandle, [In, Out, MarshalAs(UnmanagedType.Interface)] ref TCStructEditField Field, [In] bool PostEdits, [In, Out] ref bool Refresh);
    }

    /// <summary>
    /// The Guid ties this enum to its type library entry. The members take 0, 1 and 2 by position,
    /// so reordering them changes the numbers exchanged with COM.
    /// </summary>
    [Guid("D2356075-58A5-11D3-9639-0060B087235D")]
    public enum CtlStateEnum
    {
        /// <summary>
        /// Being first, this member is 0, which is also the value of any CtlStateEnum field that
        /// was never set.
        /// </summary>
        ValueEditState,
        PatternEditState,
        FormatLockState
    }

    [ComImport, Guid("F02E2A76-F757-11D2-962B-0060B087235D"), TypeLibType(TypeLibTypeFlags.FControl | TypeLibTypeFlags.FLicensed), ClassInterface(ClassInterfaceType.None), ComSourceInterfaces("Agilent.TestExecSL.Interop.CyreLinEditors.__DataEditor\0\0")]
    public partial class DataEditorClass : _DataEditor, DataEditor, __DataEditor_Event, _TCDialogDataEditing, _TCEditArea
    {
        /// <summary>
        /// Returns an IDispatch reference as object, so its members are reached only by late
        /// binding.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.IDispatch)]
        [DispId(1610809532)]
        public virtual extern object GetExtender();
        /// <summary>
        /// Takes an int and returns a BSTR that the marshaler copies into a managed string.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.BStr)]
        [DispId(1610809536)]
        public virtual extern string ConvertLpcstrToString([In] int lpszString);
        /// <summary>
        /// Both values travel in and out. Height comes first in the argument order, and callers
        /// read both back after the call.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void GetRecommendedSize([In, Out] ref int Height, [In, Out] ref int Width);
        /// <summary>
        /// The last three parameters are ref with defaults of 0, true and true. A C# caller that
        /// omits them gets compiler-made temporaries, and anything the control writes back into
        /// them is lost.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void EditData([In, MarshalAs(UnmanagedType.Interface)] TCDialogDataEditorSite EditorSite, [In] int DataHandle, [Optional, DefaultParameterValue(0), In, Out] ref int DefaultDataHandle, [Optional, DefaultParameterValue(true), In, Out] ref bool DesignTime, [Optional, DefaultParameterValue(true), In, Out] ref bool ReadOnly);
        /// <summary>
        /// Unlike EditData, every optional argument here is passed in by value, so nothing comes
        /// back through the parameters. The defaults are 0, 0, true, true and true.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void EditParameter([In, MarshalAs(UnmanagedType.Interface)] TCDialogDataEditorSite EditorSite, [In] int ParameterHandle, [In] int DefaultParameterHandle = 0, [In] int LocalsParmBlockHandle = 0, [In] bool DesignTime = true, [In] bool OutputDefinition = true, [In] bool ReadOnly = true);
        /// <summary>
        /// Takes a symbol handle plus the same design-time and read-only flags, both defaulting to
        /// true.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void EditSymbol([In, MarshalAs(UnmanagedType.Interface)] TCDialogDataEditorSite EditorSite, [In] int SymbolHandle, [In] bool DesignTime = true, [In] bool ReadOnly = true);
        /// <summary>
        /// Has no arguments or result. A failing HRESULT from the control reaches managed code as
        /// an exception, since the signature does not preserve it.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void AcceptEdit();
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void CancelEdit();
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void Refresh();
    }

    [ComImport, Guid("F02E2A52-F757-11D2-962B-0060B087235D"), TypeLibType(TypeLibTypeFlags.FControl), ClassInterface(ClassInterfaceType.None), ComSourceInterfaces("Agilent.TestExecSL.Interop.CyreLinEditors.__DataTypeSelector\0\0")]
    public partial class DataTypeSelectorClass : _DataTypeSelector, DataTypeSelector, __DataTypeSelector_Event
    {
        /// <summary>
        /// DataTypeSelectorClass lacks the licensed flag the other coclasses carry. Its methods
        /// pass handles as plain ints.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809359)]
        public virtual extern void SetToDataHandle([In] int DataHandle);
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809360)]
        public virtual extern void SetToParameterHandle([In] int ParameterHandle);
        /// <summary>
        /// Returns the new handle as an int. The default Name is inserted by the compiler at the
        /// call site and sent as a BSTR.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809361)]
        public virtual extern int CreateDataHandle([In, MarshalAs(UnmanagedType.BStr)] string Name = "");
        /// <summary>
        /// Accepts a data handle as an int, the same type CreateDataHandle returns.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809362)]
        public virtual extern void ReleaseDataHandle([In] int DataHandle);
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809363)]
        public virtual extern void Refresh();
        /// <summary>
        /// Same marshaling as the DataEditorClass method of this name: an int goes in and the
        /// returned BSTR is copied into a managed string.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809366)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string ConvertLpcstrToString([In] int lpszString);
    }

    /// <summary>
    /// Has the same struct-editing members and marshaling as ComplexEditorClass. Only the GUID, the
    /// event interface and the dispatch numbers differ.
    /// </summary>
    [ComImport, Guid("F02E2A8E-F757-11D2-962B-0060B087235D"), TypeLibType(TypeLibTypeFlags.FControl | TypeLibTypeFlags.FLicensed), ClassInterface(ClassInterfaceType.None), ComSourceInterfaces("Agilent.TestExecSL.Interop.CyreLinEditors.__InstEditor\0\0")]
    public class InstEditorClass : _InstEditor, InstEditor, __InstEditor_Event, _TCStructEditing
    {
        /// <summary>
        /// Dispatch numbers belong to each interface, so they need not match those of the other
        /// editor classes.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.Interface)]
        [DispId(1610809469)]
        public virtual extern _TCStructEditing GetDirect();
        [MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.Interface)]
        [DispId(1610809470)]
        public virtual extern _TCRuntimeDataEvaluation GetRuntime();
        [MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.IDispatch)]
        [DispId(1610809471)]
        public virtual extern object GetEditor();
        /// <summary>
        /// The ref Fields reference can be replaced by the control, as in the other editors.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void DeclareFields([In] int DataHandle, [In, Out, MarshalAs(UnmanagedType.Interface)] ref TCStructEditFields Fields);
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void GetField([In] int DataHandle, [In, Out, MarshalAs(UnmanagedType.Interface)] ref TCStructEditField Field);
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void DeclareField([In] int DataHandle, [In, Out, MarshalAs(UnmanagedType.Interface)] ref TCStructEditField Field);
        /// <summary>
        /// Refresh is written back by the control. Read it after the call.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void FieldChanged([In] int DataHandle, [In, Out, MarshalAs(UnmanagedType.Interface)] ref TCStructEditField Field, [In] bool PostEdits, [In, Out] ref bool Refresh);
    }

    /// <summary>
    /// Has the same struct-editing shape as the other editors, with its own GUID, event interface
    /// and dispatch numbers.
    /// </summary>
    [ComImport, Guid("F02E2AA6-F757-11D2-962B-0060B087235D"), TypeLibType(TypeLibTypeFlags.FControl | TypeLibTypeFlags.FLicensed), ClassInterface(ClassInterfaceType.None), ComSourceInterfaces("Agilent.TestExecSL.Interop.CyreLinEditors.__Int32ArrayEditor\0\0")]
    public class Int32ArrayEditorClass : _Int32ArrayEditor, Int32ArrayEditor, __Int32ArrayEditor_Event, _TCStructEditing
    {
        [MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.Interface)]
        [DispId(1610809740)]
        public virtual extern _TCStructEditing GetDirect();
        /// <summary>
        /// The order of the DispId and return attributes has no effect on marshaling.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809741)]
        [return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern _TCRuntimeDataEvaluation GetRuntime();
        [MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.IDispatch)]
        [DispId(1610809742)]
        public virtual extern object GetEditor();
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void DeclareFields([In] int DataHandle, [In, Out, MarshalAs(UnmanagedType.Interface)] ref TCStructEditFields Fields);
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void GetField([In] int DataHandle, [In, Out, MarshalAs(UnmanagedType.Interface)] ref TCStructEditField Field);
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void DeclareField([In] int DataHandle, [In, Out, MarshalAs(UnmanagedType.Interface)] ref TCStructEditField Field);
        /// <summary>
        /// PostEdits goes in only, while Refresh may be changed by the control.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void FieldChanged([In] int DataHandle, [In, Out, MarshalAs(UnmanagedType.Interface)] ref TCStructEditField Field, [In] bool PostEdits, [In, Out] ref bool Refresh);
    }

    /// <summary>
    /// The attributes are listed in a different order from the other editors, but attribute order
    /// carries no meaning, so the marshaling is the same.
    /// </summary>
    [ComImport, Guid("F02E2A7E-F757-11D2-962B-0060B087235D"), ComSourceInterfaces("Agilent.TestExecSL.Interop.CyreLinEditors.__Int32Editor\0\0"), ClassInterface(ClassInterfaceType.None), TypeLibType(TypeLibTypeFlags.FControl | TypeLibTypeFlags.FLicensed)]
    public class Int32EditorClass : _Int32Editor, Int32Editor, __Int32Editor_Event, _TCStructEditing
    {
        [MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.Interface)]
        [DispId(1610809609)]
        public virtual extern _TCStructEditing GetDirect();
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809610)]
        [return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern _TCRuntimeDataEvaluation GetRuntime();
        [MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.IDispatch)]
        [DispId(1610809611)]
        public virtual extern object GetEditor();
        /// <summary>
        /// Fields may be replaced by the control through the ref parameter.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void DeclareFields([In] int DataHandle, [In, Out, MarshalAs(UnmanagedType.Interface)] ref TCStructEditFields Fields);
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void GetField([In] int DataHandle, [In, Out, MarshalAs(UnmanagedType.Interface)] ref TCStructEditField Field);
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void DeclareField([In] int DataHandle, [In, Out, MarshalAs(UnmanagedType.Interface)] ref TCStructEditField Field);
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void FieldChanged([In] int DataHandle, [In, Out, MarshalAs(UnmanagedType.Interface)] ref TCStructEditField Field, [In] bool PostEdits, [In, Out] ref bool Refresh);
    }

    /// <summary>
    /// Its dispatch numbers coincide with some in DataTypeSelectorClass. There is no clash, because
    /// each number is resolved within its own interface.
    /// </summary>
    [ComImport, Guid("91FCA3E2-18EB-435D-995E-C2704B60CEF5"), ClassInterface(ClassInterfaceType.None), TypeLibType(TypeLibTypeFlags.FControl | TypeLibTypeFlags.FLicensed), ComSourceInterfaces("Agilent.TestExecSL.Interop.CyreLinEditors.__LifetimeEditor\0\0")]
    public class LifetimeEditorClass : _LifetimeEditor, LifetimeEditor, __LifetimeEditor_Event, _TCStructEditing
    {
        /// <summary>
        /// Returns a _TCStructEditing reference, as the other editors do.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.Interface)]
        [DispId(1610809361)]
        public virtual extern _TCStructEditing GetDirect();
        [MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.Interface)]
        [DispId(1610809362)]
        public virtual extern _TCRuntimeDataEvaluation GetRuntime();
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809363)]
        [return: MarshalAs(UnmanagedType.IDispatch)]
        public virtual extern object GetEditor();
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void DeclareFields([In] int DataHandle, [In, Out, MarshalAs(UnmanagedType.Interface)] ref TCStructEditFields Fields);
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void GetField([In] int DataHandle, [In, Out, MarshalAs(UnmanagedType.Interface)] ref TCStructEditField Field);
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void DeclareField([In] int DataHandle, [In, Out, MarshalAs(UnmanagedType.Interface)] ref TCStructEditField Field);
        /// <summary>
        /// The control can change Refresh. Callers read it after the call.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void FieldChanged([In] int DataHandle, [In, Out, MarshalAs(UnmanagedType.Interface)] ref TCStructEditField Field, [In] bool PostEdits, [In, Out] ref bool Refresh);
    }
}
