/*
 * Declares the COM coclass for a licensed ActiveX point-array editor that also implements
 * _TCStructEditing, so one object serves both as a control and as a struct-editing component.
 * GetDirect, GetRuntime and GetEditor return further interfaces from the native object. The four
 * field methods pass a data handle, along with field objects by reference.
 */
using System;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace Agilent.TestExecSL.Interop.CyreLinEditors;

/// <summary>
/// FLicensed means creating an instance goes through COM licensing, so creation can fail where no
/// license is available.
/// </summary>
[ComSourceInterfaces("Agilent.TestExecSL.Interop.CyreLinEditors.__PointArrayEditor\0\0")]
[Guid("F02E2A9E-F757-11D2-962B-0060B087235D")]
[ClassInterface(ClassInterfaceType.None)]
[TypeLibType(TypeLibTypeFlags.FLicensed | TypeLibTypeFlags.FControl)]
[ComImport]
public class PointArrayEditorClass : _PointArrayEditor, PointArrayEditor, __PointArrayEditor_Event, _TCStructEditing
{
	/// <summary>
	/// Returns are marshaled as COM interfaces; GetEditor returns an IDispatch, so its result is a
	/// late-bound object that callers must cast or call dynamically.
	/// </summary>
	[MethodImpl(MethodImplOptions.InternalCall)]
	[return: MarshalAs(UnmanagedType.Interface)]
	[DispId(1610809643)]
	public virtual extern _TCStructEditing GetDirect();

	[MethodImpl(MethodImplOptions.InternalCall)]
	[DispId(1610809644)]
	[return: MarshalAs(UnmanagedType.Interface)]
	public virtual extern _TCRuntimeDataEvaluation GetRuntime();

	[MethodImpl(MethodImplOptions.InternalCall)]
	[return: MarshalAs(UnmanagedType.IDispatch)]
	[DispId(1610809645)]
	public virtual extern object GetEditor();

	/// <summary>
	/// These members carry no DispId and take Fields or Field by reference, so the native side may
	/// replace the object the caller passed in.
	/// </summary>
	[MethodImpl(MethodImplOptions.InternalCall)]
	public virtual extern void DeclareFields([In] int DataHandle, [In][Out][MarshalAs(UnmanagedType.Interface)] ref TCStructEditFields Fields);

	[MethodImpl(MethodImplOptions.InternalCall)]
	public virtual extern void GetField([In] int DataHandle, [In][Out][MarshalAs(UnmanagedType.Interface)] ref TCStructEditField Field);

	[MethodImpl(MethodImplOptions.InternalCall)]
	public virtual extern void DeclareField([In] int DataHandle, [In][Out][MarshalAs(UnmanagedType.Interface)] ref TCStructEditField Field);

	/// <summary>
	/// Refresh is in/out, so after the call it holds whatever the native code left in it; PostEdits
	/// is input only.
	/// </summary>
	[MethodImpl(MethodImplOptions.InternalCall)]
	public virtual extern void FieldChanged([In] int DataHandle, [In][Out][MarshalAs(UnmanagedType.Interface)] ref TCStructEditField Field, [In] bool PostEdits, [In][Out] ref bool Refresh);
}
