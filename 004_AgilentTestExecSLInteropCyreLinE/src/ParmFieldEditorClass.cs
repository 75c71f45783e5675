/*
 * Declares the COM coclass for an ActiveX field-editor control so managed code can create it and
 * call its native methods through extern members. ClassInterfaceType.None means it exposes only
 * the listed interfaces, and ComSourceInterfaces ties its events to __ParmFieldEditor.
 */
using System;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace Agilent.TestExecSL.Interop.CyreLinEditors;

[ComSourceInterfaces("Agilent.TestExecSL.Interop.CyreLinEditors.__ParmFieldEditor\0\0")]
[TypeLibType(TypeLibTypeFlags.FControl)]
[ClassInterface(ClassInterfaceType.None)]
[Guid("F02E2A66-F757-11D2-962B-0060B087235D")]
[ComImport]
public partial class ParmFieldEditorClass : _ParmFieldEditor, ParmFieldEditor, __ParmFieldEditor_Event
{
	/// <summary>
	/// KeyAscii is passed by reference, so the control can change the key code and the caller sees
	/// the new value after the call.
	/// </summary>
	[MethodImpl(MethodImplOptions.InternalCall)]
	[DispId(1610809405)]
	public virtual extern void ParmText_KeyPress([In][Out] ref short KeyAscii);

	[MethodImpl(MethodImplOptions.InternalCall)]
	[DispId(1610809417)]
	public virtual extern void Clear();

	[MethodImpl(MethodImplOptions.InternalCall)]
	[DispId(1610809418)]
	public virtual extern void DialogEdit();

	[MethodImpl(MethodImplOptions.InternalCall)]
	[DispId(1610809444)]
	public virtual extern void CancelHoverError([In] bool FocusToEditor = true);
}
