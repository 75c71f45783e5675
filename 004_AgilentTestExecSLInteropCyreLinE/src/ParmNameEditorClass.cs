/*
 * Declares the COM coclass for an ActiveX name-editor control that exposes only its listed
 * interfaces and raises events through __ParmNameEditor; the runtime forwards each extern method
 * to the native control.
 */
using System;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace Agilent.TestExecSL.Interop.CyreLinEditors;

[TypeLibType(TypeLibTypeFlags.FControl)]
[Guid("F02E2A56-F757-11D2-962B-0060B087235D")]
[ClassInterface(ClassInterfaceType.None)]
[ComSourceInterfaces("Agilent.TestExecSL.Interop.CyreLinEditors.__ParmNameEditor\0\0")]
[ComImport]
public partial class ParmNameEditorClass : _ParmNameEditor, ParmNameEditor, __ParmNameEditor_Event
{
	/// <summary>
	/// As in the field editor, KeyAscii is in/out, so read it back after the call to see any change
	/// the control made.
	/// </summary>
	[MethodImpl(MethodImplOptions.InternalCall)]
	[DispId(1610809351)]
	public virtual extern void NameText_KeyPress([In][Out] ref short KeyAscii);

	[MethodImpl(MethodImplOptions.InternalCall)]
	[DispId(1610809355)]
	public virtual extern void SelectAll();

	[MethodImpl(MethodImplOptions.InternalCall)]
	[DispId(1610809369)]
	public virtual extern void CancelHoverError([In] bool FocusToEditor = true);
}
