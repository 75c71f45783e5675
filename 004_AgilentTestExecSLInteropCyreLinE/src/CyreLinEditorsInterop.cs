/*
 * Declares the managed COM interop surface for a set of editor components: one creatable coclass,
 * WaveformEditorClass, and several dual dispatch interfaces. Every member is an extern
 * InternalCall with no managed body, so the CLR forwards each call to the COM object and marshals
 * the arguments as their MarshalAs attributes say. Five of the interfaces repeat the same
 * GetDirect/GetRuntime/GetEditor trio, each under its own DispIds. Data, parameters, tests and
 * pills are passed as int handles whose objects live on the COM side.
 */
namespace Agilent.TestExecSL.Interop.CyreLinEditors
{
using System;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;


/// <summary>
/// FLicensed means the COM side controls creation through licensing, and ClassInterfaceType.None
/// means no class interface is generated, so callers reach members only through the listed
/// interfaces. The ComSourceInterfaces string is a null-separated list ending in a double null,
/// naming the event interface that __WaveformEditor_Event wraps.
/// </summary>
[ComImport, TypeLibType(TypeLibTypeFlags.FLicensed | TypeLibTypeFlags.FControl), ComSourceInterfaces("Agilent.TestExecSL.Interop.CyreLinEditors.__WaveformEditor\0\0"), Guid("F02E2A8A-F757-11D2-962B-0060B087235D"), ClassInterface(ClassInterfaceType.None)]
public class WaveformEditorClass : _WaveformEditor, WaveformEditor, __WaveformEditor_Event, _TCStructEditing
{
    /// <summary>
    /// The interface comes back marshaled as a typed COM interface pointer. The class also
    /// implements _TCStructEditing directly, so struct-editing calls can go through either route.
    /// </summary>
    [DispId(0x60030153), MethodImpl(MethodImplOptions.InternalCall)]
    [return: MarshalAs(UnmanagedType.Interface)]
    public virtual extern _TCStructEditing GetDirect();
    [DispId(0x60030154), MethodImpl(MethodImplOptions.InternalCall)]
    [return: MarshalAs(UnmanagedType.Interface)]
    public virtual extern _TCRuntimeDataEvaluation GetRuntime();
    /// <summary>
    /// The editor is marshaled as IDispatch and typed object, so members reached through it are
    /// late-bound.
    /// </summary>
    [DispId(0x60030155), MethodImpl(MethodImplOptions.InternalCall)]
    [return: MarshalAs(UnmanagedType.IDispatch)]
    public virtual extern object GetEditor();
    /// <summary>
    /// This and the next three members carry no DispId because they fulfil _TCStructEditing. Fields
    /// is ref In/Out, so the callee may hand back a different object and the caller's variable then
    /// points to it.
    /// </summary>
    [MethodImpl(MethodImplOptions.InternalCall)]
    public virtual extern void DeclareFields([In] int DataHandle, [In, Out, MarshalAs(UnmanagedType.Interface)] ref TCStructEditFields Fields);
    [MethodImpl(MethodImplOptions.InternalCall)]
    public virtual extern void GetField([In] int DataHandle, [In, Out, MarshalAs(UnmanagedType.Interface)] ref TCStructEditField Field);
    [MethodImpl(MethodImplOptions.InternalCall)]
    public virtual extern void DeclareField([In] int DataHandle, [In, Out, MarshalAs(UnmanagedType.Interface)] ref TCStructEditField Field);
    /// <summary>
    /// Refresh is In/Out, so the callee can set it, and the caller sees the new value after the
    /// call returns.
    /// </summary>
    [MethodImpl(MethodImplOptions.InternalCall)]
    public virtual extern void FieldChanged([In] int DataHandle, [In, Out, MarshalAs(UnmanagedType.Interface)] ref TCStructEditField Field, [In] bool PostEdits, [In, Out] ref bool Refresh);
}

/// <summary>
/// For a ComImport interface, the order of declarations must match the COM vtable slot order.
/// Reordering or inserting members breaks early-bound calls even when the DispIds stay correct.
/// </summary>
[ComImport, Guid("0D629A4E-DB5D-11D4-91A3-0010B5481257"), TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FDual | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable)]
public interface _ComplexEditor
{
    [DispId(0x6003005e), MethodImpl(MethodImplOptions.InternalCall)]
    [return: MarshalAs(UnmanagedType.Interface)]
    _TCStructEditing GetDirect();
    [DispId(0x6003005f), MethodImpl(MethodImplOptions.InternalCall)]
    [return: MarshalAs(UnmanagedType.Interface)]
    _TCRuntimeDataEvaluation GetRuntime();
    [DispId(0x60030060), MethodImpl(MethodImplOptions.InternalCall)]
    [return: MarshalAs(UnmanagedType.IDispatch)]
    object GetEditor();
}

/// <summary>
/// GetExtender returns a late-bound IDispatch object.
/// </summary>
[ComImport, Guid("0D629A3A-DB5D-11D4-91A3-0010B5481257"), TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FDual | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable)]
public interface _DataEditor
{
    [DispId(0x600300bc), MethodImpl(MethodImplOptions.InternalCall)]
    [return: MarshalAs(UnmanagedType.IDispatch)]
    object GetExtender();
    /// <summary>
    /// The argument travels as a 32-bit int and the result comes back as a BSTR, which is marshaled
    /// to a managed string.
    /// </summary>
    [DispId(0x600300c0), MethodImpl(MethodImplOptions.InternalCall)]
    [return: MarshalAs(UnmanagedType.BStr)]
    string ConvertLpcstrToString([In] int lpszString);
}

/// <summary>
/// CreateDataHandle and ReleaseDataHandle work on the same kind of int handle. The two SetTo
/// methods point the selector at an existing data or parameter handle.
/// </summary>
[ComImport, Guid("0D629A5F-DB5D-11D4-91A3-0010B5481257"), TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FDual | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable)]
public interface _DataTypeSelector
{
    [DispId(0x6003000f), MethodImpl(MethodImplOptions.InternalCall)]
    void SetToDataHandle([In] int DataHandle);
    [DispId(0x60030010), MethodImpl(MethodImplOptions.InternalCall)]
    void SetToParameterHandle([In] int ParameterHandle);
    /// <summary>
    /// Optional together with DefaultParameterValue("") lets C# callers omit Name, in which case
    /// the compiler passes an empty string.
    /// </summary>
    [DispId(0x60030011), MethodImpl(MethodImplOptions.InternalCall)]
    int CreateDataHandle([In, Optional, DefaultParameterValue(""), MarshalAs(UnmanagedType.BStr)] string Name);
    [DispId(0x60030012), MethodImpl(MethodImplOptions.InternalCall)]
    void ReleaseDataHandle([In] int DataHandle);
    [DispId(0x60030013), MethodImpl(MethodImplOptions.InternalCall)]
    void Refresh();
    [DispId(0x60030016), MethodImpl(MethodImplOptions.InternalCall)]
    [return: MarshalAs(UnmanagedType.BStr)]
    string ConvertLpcstrToString([In] int lpszString);
}

[ComImport, Guid("0D629A48-DB5D-11D4-91A3-0010B5481257"), TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FDual | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable)]
public interface _InstEditor
{
    [DispId(0x6003007d), MethodImpl(MethodImplOptions.InternalCall)]
    [return: MarshalAs(UnmanagedType.Interface)]
    _TCStructEditing GetDirect();
    [DispId(0x6003007e), MethodImpl(MethodImplOptions.InternalCall)]
    [return: MarshalAs(UnmanagedType.Interface)]
    _TCRuntimeDataEvaluation GetRuntime();
    [DispId(0x6003007f), MethodImpl(MethodImplOptions.InternalCall)]
    [return: MarshalAs(UnmanagedType.IDispatch)]
    object GetEditor();
}

[ComImport, Guid("0D629A54-DB5D-11D4-91A3-0010B5481257"), TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FDual | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable)]
public interface _Int32ArrayEditor
{
    [DispId(0x6003018c), MethodImpl(MethodImplOptions.InternalCall)]
    [return: MarshalAs(UnmanagedType.Interface)]
    _TCStructEditing GetDirect();
    [DispId(0x6003018d), MethodImpl(MethodImplOptions.InternalCall)]
    [return: MarshalAs(UnmanagedType.Interface)]
    _TCRuntimeDataEvaluation GetRuntime();
    [DispId(0x6003018e), MethodImpl(MethodImplOptions.InternalCall)]
    [return: MarshalAs(UnmanagedType.IDispatch)]
    object GetEditor();
}

[ComImport, Guid("0D629A36-DB5D-11D4-91A3-0010B5481257"), TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FDual | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable)]
public interface _Int32Editor
{
    [DispId(0x60030109), MethodImpl(MethodImplOptions.InternalCall)]
    [return: MarshalAs(UnmanagedType.Interface)]
    _TCStructEditing GetDirect();
    [DispId(0x6003010a), MethodImpl(MethodImplOptions.InternalCall)]
    [return: MarshalAs(UnmanagedType.Interface)]
    _TCRuntimeDataEvaluation GetRuntime();
    [DispId(0x6003010b), MethodImpl(MethodImplOptions.InternalCall)]
    [return: MarshalAs(UnmanagedType.IDispatch)]
    object GetEditor();
}

/// <summary>
/// These DispIds overlap those in _DataTypeSelector. That is allowed because DispIds are scoped to
/// one interface.
/// </summary>
[ComImport, Guid("EE68960E-D0D8-4E4E-8039-A1774F08F795"), TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FDual | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable)]
public interface _LifetimeEditor
{
    [DispId(0x60030011), MethodImpl(MethodImplOptions.InternalCall)]
    [return: MarshalAs(UnmanagedType.Interface)]
    _TCStructEditing GetDirect();
    [DispId(0x60030012), MethodImpl(MethodImplOptions.InternalCall)]
    [return: MarshalAs(UnmanagedType.Interface)]
    _TCRuntimeDataEvaluation GetRuntime();
    [DispId(0x60030013), MethodImpl(MethodImplOptions.InternalCall)]
    [return: MarshalAs(UnmanagedType.IDispatch)]
    object GetEditor();
}

/// <summary>
/// SpecialName get_/set_ pairs are COM properties that take arguments. C# cannot declare them as
/// properties, so callers invoke the accessor methods directly. Property DispIds start 0x6803 and
/// method DispIds start 0x6003.
/// </summary>
[ComImport, Guid("903D4B00-9448-11D6-9C18-00108334478A"), TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FDual | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable)]
public interface _LimitsEditor
{
    /// <summary>
    /// Index defaults to 0, so get_ParameterName() asks for index 0. The next two getters follow
    /// the same pattern.
    /// </summary>
    [DispId(0x6803000b), MethodImpl(MethodImplOptions.InternalCall), SpecialName]
    [return: MarshalAs(UnmanagedType.BStr)]
    string get_ParameterName([In, Optional, DefaultParameterValue((short)0)] short Index);
    [DispId(0x6803000a), MethodImpl(MethodImplOptions.InternalCall), SpecialName]
    [return: MarshalAs(UnmanagedType.BStr)]
    string get_Description([In, Optional, DefaultParameterValue((short)0)] short Index);
    [DispId(0x68030009), MethodImpl(MethodImplOptions.InternalCall), SpecialName]
    [return: MarshalAs(UnmanagedType.BStr)]
    string get_Comment([In, Optional, DefaultParameterValue((short)0)] short Index);
    /// <summary>
    /// Several actions below have a matching Enabled getter: DialogEdit, EditCell and Copy take the
    /// same arguments as their getters. ReferenceSymbol adds two name arguments that its getter
    /// lacks.
    /// </summary>
    [DispId(0x68030008), MethodImpl(MethodImplOptions.InternalCall), SpecialName]
    bool get_DialogEditEnabled([In, Optional, DefaultParameterValue((short)0)] short Index);
    [DispId(0x6003006c), MethodImpl(MethodImplOptions.InternalCall)]
    void DialogEdit([In, Optional, DefaultParameterValue((short)0)] short Index);
    /// <summary>
    /// Calling get_EditCellEnabled() with no arguments passes Column 1, Index 0 and FieldIndex −1,
    /// which matches the defaults of EditCell.
    /// </summary>
    [DispId(0x68030007), MethodImpl(MethodImplOptions.InternalCall), SpecialName]
    bool get_EditCellEnabled([In, Optional, DefaultParameterValue((short)1)] short Column, [In, Optional, DefaultParameterValue((short)0)] short Index, [In, Optional, DefaultParameterValue((short)-1)] short FieldIndex);
    [DispId(0x6003006d), MethodImpl(MethodImplOptions.InternalCall)]
    void EditCell([In, Optional, DefaultParameterValue((short)1)] short Column, [In, Optional, DefaultParameterValue((short)0)] short Index, [In, Optional, DefaultParameterValue((short)-1)] short FieldIndex);
    [DispId(0x68030006), MethodImpl(MethodImplOptions.InternalCall), SpecialName]
    bool get_CopyEnabled([In, Optional, DefaultParameterValue((short)0)] short Index);
    [DispId(0x6003006f), MethodImpl(MethodImplOptions.InternalCall)]
    void Copy([In, Optional, DefaultParameterValue((short)0)] short Index);
    [DispId(0x68030005), MethodImpl(MethodImplOptions.InternalCall), SpecialName]
    bool get_ReferenceSymbolEnabled([In, Optional, DefaultParameterValue((short)0)] short Index);
    /// <summary>
    /// SymbolName and TableName both default to empty strings when omitted.
    /// </summary>
    [DispId(0x60030070), MethodImpl(MethodImplOptions.InternalCall)]
    void ReferenceSymbol([In, Optional, DefaultParameterValue((short)0)] short Index, [In, Optional, DefaultParameterValue(""), MarshalAs(UnmanagedType.BStr)] string SymbolName, [In, Optional, DefaultParameterValue(""), MarshalAs(UnmanagedType.BStr)] string TableName);
    /// <summary>
    /// Column has no default, so a column must always be given.
    /// </summary>
    [DispId(0x68030001), MethodImpl(MethodImplOptions.InternalCall), SpecialName]
    short get_ColumnWidth([In] short Column);
    /// <summary>
    /// Shares DispId 0x68030001 with get_ColumnWidth; together they form one indexed COM property
    /// keyed by Column, and width carries the new width.
    /// </summary>
    [DispId(0x68030001), MethodImpl(MethodImplOptions.InternalCall), SpecialName]
    void set_ColumnWidth([In] short Column, [In] short width);
    /// <summary>
    /// Calling LoadDataEditors() passes "" for IniFilename and "DataEditors" for SectionName.
    /// </summary>
    [DispId(0x60030073), MethodImpl(MethodImplOptions.InternalCall)]
    void LoadDataEditors([In, Optional, DefaultParameterValue(""), MarshalAs(UnmanagedType.BStr)] string IniFilename, [In, Optional, DefaultParameterValue("DataEditors"), MarshalAs(UnmanagedType.BStr)] string SectionName);
    /// <summary>
    /// The result comes back as the return value, while PillsAdded is In/Out so the callee can
    /// report through it as well. PillsHandle defaults to 0 when omitted.
    /// </summary>
    [DispId(0x6003007a), MethodImpl(MethodImplOptions.InternalCall)]
    bool ValidateParameterBlock([In] int ParameterBlockHandle, [In, Optional, DefaultParameterValue(0)] int PillsHandle, [In, Out, Optional] ref bool PillsAdded);
    /// <summary>
    /// PillHandle is passed by reference with a default of 0, so the callee can write a handle
    /// back.
    /// </summary>
    [DispId(0x6003007b), MethodImpl(MethodImplOptions.InternalCall)]
    void ShowProblem([In, Out, Optional, DefaultParameterValue(0)] ref int PillHandle);
    /// <summary>
    /// bAcceptChanges defaults to true, so calling EndInplaceEditing() with no argument keeps the
    /// in-place edits.
    /// </summary>
    [DispId(0x6003007c), MethodImpl(MethodImplOptions.InternalCall)]
    void EndInplaceEditing([In, Optional, DefaultParameterValue(true)] bool bAcceptChanges);
    [DispId(0x60030087), MethodImpl(MethodImplOptions.InternalCall)]
    void Undo();
    /// <summary>
    /// Calling EditTestLimits(h) passes SelectorHandle 0 and sets both ReadOnly and BrouseOnly to
    /// true.
    /// </summary>
    [DispId(0x6003008a), MethodImpl(MethodImplOptions.InternalCall)]
    void EditTestLimits([In] int TestHandle, [In, Optional, DefaultParameterValue(0)] int SelectorHandle, [In, Optional, DefaultParameterValue(true)] bool ReadOnly, [In, Optional, DefaultParameterValue(true)] bool BrouseOnly);
}

/// <summary>
/// The dialog works from an int parameter handle and returns a bool result.
/// </summary>
[ComImport, Guid("0D629A65-DB5D-11D4-91A3-0010B5481257"), TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FDual | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable)]
public interface _ParameterDialogs
{
    /// <summary>
    /// ReadOnly defaults to true when omitted.
    /// </summary>
    [DispId(0x60030000), MethodImpl(MethodImplOptions.InternalCall)]
    bool EditActionDefinitionParameterDialog([In] int ParameterHandle, [In, Optional, DefaultParameterValue(true)] bool ReadOnly);
}

}
