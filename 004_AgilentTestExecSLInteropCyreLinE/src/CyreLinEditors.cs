/*
 * Declares COM interop interfaces for a set of editor components, so managed code can call them
 * through runtime callable wrappers. One large dual interface drives a parameter-block table
 * editor. Two small ones handle key presses and hover errors for field and name editors. Six more
 * share a three-method shape that returns a direct-editing interface, a runtime-evaluation
 * interface and a late-bound editor object. Nothing is implemented here: each call crosses into
 * COM, and the order of members sets the vtable slots that early-bound calls use.
 */
#pragma warning disable 1591

namespace Agilent.TestExecSL.Interop.CyreLinEditors
{
	using System.Runtime.InteropServices;

	/// <summary>
	/// The Guid is the IID the runtime asks the COM object for. Because the interface is dual,
	/// early-bound calls use vtable slots in declaration order, so inserting, removing or
	/// reordering any member shifts every later slot. The TypeLibType flags only describe the type
	/// library entry.
	/// </summary>
	[ComImport]
	[InterfaceType(ComInterfaceType.InterfaceIsDual)]
	[Guid("477822DE-7472-47AF-84A9-445D04C202F4")]
	[TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FDual | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable)]
	public interface _ParmBlockEditor
	{
		/// <summary>
		/// Most members take an optional short Index that C# callers may omit. Omitting it sends 0,
		/// so get_DefaultCount() is the same call as get_DefaultCount(0). The get_ methods are
		/// property getters exposed as methods because they take parameters.
		/// </summary>
		[DispId(1745027086)]
		short get_DefaultCount([In][Optional][DefaultParameterValue((short) 0)] short Index);

		/// <summary>
		/// The BSTR result is marshalled into a managed string, and the marshaller frees the native
		/// copy.
		/// </summary>
		[DispId(1745027085)]
		[return: MarshalAs(UnmanagedType.BStr)]
		string get_ParameterName([In][Optional][DefaultParameterValue((short) 0)] short Index);

		[DispId(1745027084)]
		[return: MarshalAs(UnmanagedType.BStr)]
		string get_Description([In][Optional][DefaultParameterValue((short) 0)] short Index);

		[DispId(1745027083)]
		[return: MarshalAs(UnmanagedType.BStr)]
		string get_DefaultDescription([In][Optional][DefaultParameterValue((short) 0)] short Index);

		/// <summary>
		/// In COM interop, a bool return or parameter is marshalled as VARIANT_BOOL by default.
		/// </summary>
		[DispId(1745027082)]
		bool get_InsertNewEnabled([In][Optional][DefaultParameterValue((short) 0)] short Index);

		[DispId(1745027081)]
		bool get_DeleteEnabled([In][Optional][DefaultParameterValue((short) 0)] short Index);

		[DispId(1745027080)]
		bool get_DialogEditEnabled([In][Optional][DefaultParameterValue((short) 0)] short Index);

		/// <summary>
		/// Both arguments are optional, and DataClass is passed as a BSTR.
		/// </summary>
		[DispId(1610809459)]
		void InsertNew([In][Optional][DefaultParameterValue((short) 0)] short Index, [In][Optional][DefaultParameterValue("")][MarshalAs(UnmanagedType.BStr)] string DataClass);

		[DispId(1610809461)]
		void Delete([In][Optional][DefaultParameterValue((short) 0)] short Index);

		[DispId(1610809462)]
		void DialogEdit([In][Optional][DefaultParameterValue((short) 0)] short Index);

		/// <summary>
		/// The defaults here differ from the rest of the interface: Column is 1, Index is 0 and
		/// FieldIndex is -1. A call with no arguments sends (1, 0, -1), and EditCell below uses the
		/// same defaults.
		/// </summary>
		[DispId(1745027079)]
		bool get_EditCellEnabled([In][Optional][DefaultParameterValue((short) 1)] short Column, [In][Optional][DefaultParameterValue((short) 0)] short Index, [In][Optional][DefaultParameterValue((short) -1)] short FieldIndex);

		[DispId(1610809463)]
		void EditCell([In][Optional][DefaultParameterValue((short) 1)] short Column, [In][Optional][DefaultParameterValue((short) 0)] short Index, [In][Optional][DefaultParameterValue((short) -1)] short FieldIndex);

		[DispId(1745027078)]
		bool get_MoveDownEnabled([In][Optional][DefaultParameterValue((short) 0)] short Index);

		[DispId(1745027077)]
		bool get_MoveUpEnabled([In][Optional][DefaultParameterValue((short) 0)] short Index);

		[DispId(1610809465)]
		void MoveDown([In][Optional][DefaultParameterValue((short) 0)] short Index);

		[DispId(1610809467)]
		void MoveUp([In][Optional][DefaultParameterValue((short) 0)] short Index);

		/// <summary>
		/// ToIndex is required and passed by reference, so the callee can write a new value back
		/// into the caller's variable. FromIndex is optional and defaults to 0.
		/// </summary>
		[DispId(1610809468)]
		void MoveTo([In][Out] ref short ToIndex, [In][Optional][DefaultParameterValue((short) 0)] short FromIndex);

		[DispId(1745027076)]
		bool get_ResetToDefaultEnabled([In][Optional][DefaultParameterValue((short) 0)] short Index);

		[DispId(1610809469)]
		void ResetToDefault([In][Optional][DefaultParameterValue((short) 0)] short Index);

		/// <summary>
		/// Column is required here and has no default. The setter below takes the same Column
		/// first.
		/// </summary>
		[DispId(1745027074)]
		short get_ColumnWidth([In] short Column);

		/// <summary>
		/// This shares DispId 1745027074 with get_ColumnWidth, so late-bound clients see the two as
		/// one indexed property. The value goes last, as width, in the order COM property setters
		/// use.
		/// </summary>
		[DispId(1745027074)]
		void set_ColumnWidth([In] short Column, [In] short width);

		/// <summary>
		/// TablePath is in/out, so whatever string the callee leaves is copied back into the
		/// caller's variable after the call.
		/// </summary>
		[DispId(1610809470)]
		void SaveTable([In][Out][MarshalAs(UnmanagedType.BStr)] ref string TablePath);

		/// <summary>
		/// This is the same by-reference path pattern as SaveTable. The variable may hold a
		/// different path when the call returns.
		/// </summary>
		[DispId(1610809471)]
		void RestoreTable([In][Out][MarshalAs(UnmanagedType.BStr)] ref string TablePath);

		/// <summary>
		/// With no arguments, the call sends an empty IniFilename and "DataEditors" as the
		/// SectionName.
		/// </summary>
		[DispId(1610809472)]
		void LoadDataEditors([In][Optional][DefaultParameterValue("")][MarshalAs(UnmanagedType.BStr)] string IniFilename, [In][Optional][DefaultParameterValue("DataEditors")][MarshalAs(UnmanagedType.BStr)] string SectionName);

		/// <summary>
		/// Handles are passed as 32-bit ints. The flags default to true, so EditSymbolTable(h)
		/// sends DesignTime, ReadOnly and BrowseOnly all as true.
		/// </summary>
		[DispId(1610809473)]
		void EditSymbolTable([In] int SymbolTableHandle, [In][Optional][DefaultParameterValue(true)] bool DesignTime, [In][Optional][DefaultParameterValue(true)] bool ReadOnly, [In][Optional][DefaultParameterValue(true)] bool BrowseOnly);

		[DispId(1610809474)]
		void EditActionCall([In] int ActualParameterBlockHandle, [In] int DefaultParameterBlockHandle, [In][Optional][DefaultParameterValue(true)] bool ReadOnly, [In][Optional][DefaultParameterValue(true)] bool BrowseOnly);

		[DispId(1610809475)]
		void EditParameterBlockDefinition([In] int ParameterBlockDefinitionHandle, [In][Optional][DefaultParameterValue(true)] bool ReadOnly, [In][Optional][DefaultParameterValue(true)] bool BrowseOnly);

		/// <summary>
		/// MaxParameters defaults to 0 when it is omitted. ReadOnly and BrowseOnly default to true,
		/// as in the other Edit methods.
		/// </summary>
		[DispId(1610809476)]
		void EditParameterBlock([In] int ParameterBlockHandle, [In][Optional][DefaultParameterValue(true)] bool ReadOnly, [In][Optional][DefaultParameterValue(true)] bool BrowseOnly, [In][Optional][DefaultParameterValue((short) 0)] short MaxParameters);

		/// <summary>
		/// The four Validate methods return bool and share one tail. PillsHandle defaults to 0, and
		/// PillsAdded is an in/out flag that the callee can set.
		/// </summary>
		[DispId(1610809479)]
		bool ValidateParameterBlockDefinition([In] int ParameterBlockHandle, [In][Optional][DefaultParameterValue(0)] int PillsHandle, [In][Out][Optional] ref bool PillsAdded);

		[DispId(1610809480)]
		bool ValidateParameterBlock([In] int ParameterBlockHandle, [In][Optional][DefaultParameterValue(0)] int PillsHandle, [In][Out][Optional] ref bool PillsAdded);

		[DispId(1610809481)]
		bool ValidateSymbolTable([In] int SymbolTableHandle, [In][Optional][DefaultParameterValue(0)] int PillsHandle, [In][Out][Optional] ref bool PillsAdded);

		[DispId(1610809482)]
		bool ValidateActionCall([In] int ActualParameterBlockHandle, [In] int DefaultParameterBlockHandle, [In][Optional][DefaultParameterValue(0)] int PillsHandle, [In][Out][Optional] ref bool PillsAdded);

		/// <summary>
		/// PillHandle is in/out with a default of 0, so the callee may replace the handle the
		/// caller passed.
		/// </summary>
		[DispId(1610809483)]
		void ShowProblem([In][Out][Optional][DefaultParameterValue(0)] ref int PillHandle);

		/// <summary>
		/// Omitting the argument sends true.
		/// </summary>
		[DispId(1610809484)]
		void EndInplaceEditing([In][Optional][DefaultParameterValue(true)] bool bAcceptChanges);

		[DispId(1610809493)]
		void Undo();

		/// <summary>
		/// This getter is indexed by the same optional short Index as the other row getters.
		/// </summary>
		[DispId(1745027228)]
		[return: MarshalAs(UnmanagedType.BStr)]
		string get_Comment([In][Optional][DefaultParameterValue((short) 0)] short Index);

		/// <summary>
		/// Cut, Copy, Paste and ReferenceSymbol each pair a bool get_...Enabled getter with an
		/// action method, and both take the same optional Index.
		/// </summary>
		[DispId(1745027227)]
		bool get_CutEnabled([In][Optional][DefaultParameterValue((short) 0)] short Index);

		[DispId(1610809615)]
		void Cut([In][Optional][DefaultParameterValue((short) 0)] short Index);

		[DispId(1745027226)]
		bool get_CopyEnabled([In][Optional][DefaultParameterValue((short) 0)] short Index);

		[DispId(1610809616)]
		void Copy([In][Optional][DefaultParameterValue((short) 0)] short Index);

		[DispId(1745027225)]
		bool get_PasteEnabled([In][Optional][DefaultParameterValue((short) 0)] short Index);

		[DispId(1610809618)]
		void Paste([In][Optional][DefaultParameterValue((short) 0)] short Index);

		[DispId(1745027224)]
		bool get_ReferenceSymbolEnabled([In][Optional][DefaultParameterValue((short) 0)] short Index);

		/// <summary>
		/// All three arguments are optional. The two names are passed as BSTRs.
		/// </summary>
		[DispId(1610809619)]
		void ReferenceSymbol([In][Optional][DefaultParameterValue((short) 0)] short Index, [In][Optional][DefaultParameterValue("")][MarshalAs(UnmanagedType.BStr)] string SymbolName, [In][Optional][DefaultParameterValue("")][MarshalAs(UnmanagedType.BStr)] string TableName);

		/// <summary>
		/// This is a separate method with its own DispId, not an overload. It adds a fourth flag,
		/// LimitedDesign, which also defaults to true, and both methods keep their own vtable
		/// slots.
		/// </summary>
		[DispId(1610809740)]
		void EditParameterBlockDefinition2([In] int ParameterBlockDefinitionHandle, [In][Optional][DefaultParameterValue(true)] bool ReadOnly, [In][Optional][DefaultParameterValue(true)] bool BrowseOnly, [In][Optional][DefaultParameterValue(true)] bool LimitedDesign);

		/// <summary>
		/// ParameterId and OnlyParent are required, and both array indices default to -1. For
		/// example, SetParameterSelect(5, false) sends (5, false, -1, -1).
		/// </summary>
		[DispId(1610809883)]
		void SetParameterSelect([In] short ParameterId, [In] bool OnlyParent, [In][Optional][DefaultParameterValue((short) -1)] short ArrayIndex1, [In][Optional][DefaultParameterValue((short) -1)] short ArrayIndex2);
	}

	/// <summary>
	/// This dual interface has its own IID. It is not related by inheritance to the block editor
	/// interface, so a wrapper for one cannot be cast to the other.
	/// </summary>
	[ComImport]
	[InterfaceType(ComInterfaceType.InterfaceIsDual)]
	[Guid("0D629A40-DB5D-11D4-91A3-0010B5481257")]
	[TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FDual | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable)]
	public interface _ParmFieldEditor
	{
		/// <summary>
		/// KeyAscii is in/out, so after the call the caller's variable holds whatever key code the
		/// callee leaves in it.
		/// </summary>
		[DispId(1610809405)]
		void ParmText_KeyPress([In][Out] ref short KeyAscii);

		[DispId(1610809417)]
		void Clear();

		[DispId(1610809418)]
		void DialogEdit();

		/// <summary>
		/// Omitting FocusToEditor sends true.
		/// </summary>
		[DispId(1610809444)]
		void CancelHoverError([In][Optional][DefaultParameterValue(true)] bool FocusToEditor);
	}

	[ComImport]
	[InterfaceType(ComInterfaceType.InterfaceIsDual)]
	[Guid("0D629A61-DB5D-11D4-91A3-0010B5481257")]
	[TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FDual | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable)]
	public interface _ParmNameEditor
	{
		/// <summary>
		/// This follows the same in/out key-code pattern as the field editor's ParmText_KeyPress.
		/// </summary>
		[DispId(1610809351)]
		void NameText_KeyPress([In][Out] ref short KeyAscii);

		[DispId(1610809355)]
		void SelectAll();

		[DispId(1610809369)]
		void CancelHoverError([In][Optional][DefaultParameterValue(true)] bool FocusToEditor);
	}

	/// <summary>
	/// This interface and the five after it declare GetDirect, GetRuntime and GetEditor in the same
	/// order. Each has its own IID and DispIds, and they share no base interface, so each must be
	/// requested separately.
	/// </summary>
	[ComImport]
	[InterfaceType(ComInterfaceType.InterfaceIsDual)]
	[Guid("0D629A50-DB5D-11D4-91A3-0010B5481257")]
	[TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FDual | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable)]
	public interface _PointArrayEditor
	{
		/// <summary>
		/// The result is marshalled as an interface pointer and wrapped in a runtime callable
		/// wrapper typed as _TCStructEditing.
		/// </summary>
		[DispId(1610809643)]
		[return: MarshalAs(UnmanagedType.Interface)]
		_TCStructEditing GetDirect();

		[DispId(1610809644)]
		[return: MarshalAs(UnmanagedType.Interface)]
		_TCRuntimeDataEvaluation GetRuntime();

		/// <summary>
		/// The result comes back as an IDispatch pointer typed as object, so callers must use late
		/// binding or cast it to a known interface.
		/// </summary>
		[DispId(1610809645)]
		[return: MarshalAs(UnmanagedType.IDispatch)]
		object GetEditor();
	}

	/// <summary>
	/// This has the same three-method shape as the point array editor, but under a different IID
	/// and different DispIds.
	/// </summary>
	[ComImport]
	[InterfaceType(ComInterfaceType.InterfaceIsDual)]
	[Guid("0D629A4C-DB5D-11D4-91A3-0010B5481257")]
	[TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FDual | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable)]
	public interface _PointEditor
	{
		[DispId(1610809434)]
		[return: MarshalAs(UnmanagedType.Interface)]
		_TCStructEditing GetDirect();

		[DispId(1610809435)]
		[return: MarshalAs(UnmanagedType.Interface)]
		_TCRuntimeDataEvaluation GetRuntime();

		[DispId(1610809436)]
		[return: MarshalAs(UnmanagedType.IDispatch)]
		object GetEditor();
	}

	/// <summary>
	/// This is the same pattern again. Only its Guid and DispIds tell it apart from the others.
	/// </summary>
	[ComImport]
	[InterfaceType(ComInterfaceType.InterfaceIsDual)]
	[Guid("0D629A58-DB5D-11D4-91A3-0010B5481257")]
	[TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FDual | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable)]
	public interface _RangeArrayEditor
	{
		[DispId(1610809634)]
		[return: MarshalAs(UnmanagedType.Interface)]
		_TCStructEditing GetDirect();

		[DispId(1610809635)]
		[return: MarshalAs(UnmanagedType.Interface)]
		_TCRuntimeDataEvaluation GetRuntime();

		[DispId(1610809636)]
		[return: MarshalAs(UnmanagedType.IDispatch)]
		object GetEditor();
	}

	/// <summary>
	/// This follows the shared shape, so the member order must stay GetDirect, GetRuntime,
	/// GetEditor to keep its vtable slots.
	/// </summary>
	[ComImport]
	[InterfaceType(ComInterfaceType.InterfaceIsDual)]
	[Guid("0D629A56-DB5D-11D4-91A3-0010B5481257")]
	[TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FDual | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable)]
	public interface _RangeEditor
	{
		[DispId(1610809531)]
		[return: MarshalAs(UnmanagedType.Interface)]
		_TCStructEditing GetDirect();

		[DispId(1610809532)]
		[return: MarshalAs(UnmanagedType.Interface)]
		_TCRuntimeDataEvaluation GetRuntime();

		[DispId(1610809533)]
		[return: MarshalAs(UnmanagedType.IDispatch)]
		object GetEditor();
	}

	/// <summary>
	/// This is the array counterpart in the same shared shape, with its own IID.
	/// </summary>
	[ComImport]
	[InterfaceType(ComInterfaceType.InterfaceIsDual)]
	[Guid("0D629A52-DB5D-11D4-91A3-0010B5481257")]
	[TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FDual | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable)]
	public interface _Real64ArrayEditor
	{
		[DispId(1610809733)]
		[return: MarshalAs(UnmanagedType.Interface)]
		_TCStructEditing GetDirect();

		[DispId(1610809734)]
		[return: MarshalAs(UnmanagedType.Interface)]
		_TCRuntimeDataEvaluation GetRuntime();

		[DispId(1610809735)]
		[return: MarshalAs(UnmanagedType.IDispatch)]
		object GetEditor();
	}

	/// <summary>
	/// This is the last of the six. Its getters return the same two interface types, plus a
	/// late-bound editor object.
	/// </summary>
	[ComImport]
	[InterfaceType(ComInterfaceType.InterfaceIsDual)]
	[Guid("0D629A38-DB5D-11D4-91A3-0010B5481257")]
	[TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FDual | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable)]
	public interface _Real64Editor
	{
		[DispId(1610809495)]
		[return: MarshalAs(UnmanagedType.Interface)]
		_TCStructEditing GetDirect();

		[DispId(1610809496)]
		[return: MarshalAs(UnmanagedType.Interface)]
		_TCRuntimeDataEvaluation GetRuntime();

		[DispId(1610809497)]
		[return: MarshalAs(UnmanagedType.IDispatch)]
		object GetEditor();
	}
}
