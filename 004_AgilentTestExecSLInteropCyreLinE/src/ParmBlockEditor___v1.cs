/*
 * Declares the native parameter-block editor's COM interface so managed code can call it; nothing
 * here has a body, and the runtime routes each call to the COM object behind the reference. The
 * interface has no InterfaceType attribute, so it is treated as dual, and members must stay in
 * exactly this order to match the native vtable, with the gap placeholder first taking the slots
 * that come before them. Most members act on one row chosen by a short Index. A get_XxxEnabled
 * query is paired with an action of the same name that takes the same Index. The Edit* methods
 * give the editor a native handle to work on, and the Validate* methods check one by handle.
 */
using System;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace Agilent.TestExecSL.Interop.CyreLinEditors;

[TypeLibType(TypeLibTypeFlags.FHidden)]
[Guid("1C5B6997-781F-47A3-BC03-3AB7FB7CA961")]
[ComImport]
public interface ParmBlockEditor___v1
{
	/// <summary>
	/// Placeholder that fills vtable slots and is not meant to be called; removing or moving it
	/// would shift every later member onto the wrong native slot.
	/// </summary>
	[SpecialName]
	void _VtblGap7_482();

	/// <summary>
	/// Handles come back as plain int values with no managed type checking, so a wrong number is
	/// not caught on this side.
	/// </summary>
	[DispId(1745027093)]
	int Handle
	{
		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(1745027093)]
		get;
	}

	[DispId(1745027092)]
	int DefaultHandle
	{
		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(1745027092)]
		get;
	}

	[DispId(1745027091)]
	bool ReadOnly
	{
		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(1745027091)]
		get;
	}

	[DispId(1745027090)]
	bool BrowseOnly
	{
		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(1745027090)]
		get;
	}

	[DispId(1745027089)]
	bool DesignTime
	{
		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(1745027089)]
		get;
	}

	[DispId(1745027088)]
	bool OutputDefinition
	{
		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(1745027088)]
		get;
	}

	/// <summary>
	/// Exposed as an indexer whose metadata name is Count, so C# callers read it as editor[index]
	/// while COM sees an indexed property named Count.
	/// </summary>
	[DispId(1745027087)]
	[IndexerName("Count")]
	short this[[In] short Index = 0]
	{
		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(1745027087)]
		get;
	}

	/// <summary>
	/// C# allows only one indexer, so the other indexed getters are plain get_ methods marked
	/// SpecialName; each short Index defaults to 0 when omitted.
	/// </summary>
	[SpecialName]
	[DispId(1745027086)]
	[MethodImpl(MethodImplOptions.InternalCall)]
	short get_DefaultCount([In] short Index = 0);

	/// <summary>
	/// The marshaler converts the returned COM BSTR into a managed string, so the caller does no
	/// manual freeing.
	/// </summary>
	[SpecialName]
	[DispId(1745027085)]
	[MethodImpl(MethodImplOptions.InternalCall)]
	[return: MarshalAs(UnmanagedType.BStr)]
	string get_ParameterName([In] short Index = 0);

	[SpecialName]
	[DispId(1745027084)]
	[MethodImpl(MethodImplOptions.InternalCall)]
	[return: MarshalAs(UnmanagedType.BStr)]
	string get_Description([In] short Index = 0);

	[SpecialName]
	[DispId(1745027083)]
	[MethodImpl(MethodImplOptions.InternalCall)]
	[return: MarshalAs(UnmanagedType.BStr)]
	string get_DefaultDescription([In] short Index = 0);

	[SpecialName]
	[DispId(1745027082)]
	[MethodImpl(MethodImplOptions.InternalCall)]
	bool get_InsertNewEnabled([In] short Index = 0);

	[SpecialName]
	[DispId(1745027081)]
	[MethodImpl(MethodImplOptions.InternalCall)]
	bool get_DeleteEnabled([In] short Index = 0);

	[SpecialName]
	[DispId(1745027080)]
	[MethodImpl(MethodImplOptions.InternalCall)]
	bool get_DialogEditEnabled([In] short Index = 0);

	/// <summary>
	/// Both arguments may be omitted, in which case Index is 0 and DataClass is an empty string.
	/// </summary>
	[DispId(1610809459)]
	[MethodImpl(MethodImplOptions.InternalCall)]
	void InsertNew([In] short Index = 0, [In][MarshalAs(UnmanagedType.BStr)] string DataClass = "");

	[DispId(1610809461)]
	[MethodImpl(MethodImplOptions.InternalCall)]
	void Delete([In] short Index = 0);

	[DispId(1610809462)]
	[MethodImpl(MethodImplOptions.InternalCall)]
	void DialogEdit([In] short Index = 0);

	/// <summary>
	/// Cell-level calls take three coordinates; with no arguments the defaults give Column 1, Index
	/// 0 and FieldIndex -1.
	/// </summary>
	[SpecialName]
	[DispId(1745027079)]
	[MethodImpl(MethodImplOptions.InternalCall)]
	bool get_EditCellEnabled([In] short Column = 1, [In] short Index = 0, [In] short FieldIndex = -1);

	[DispId(1610809463)]
	[MethodImpl(MethodImplOptions.InternalCall)]
	void EditCell([In] short Column = 1, [In] short Index = 0, [In] short FieldIndex = -1);

	[SpecialName]
	[DispId(1745027078)]
	[MethodImpl(MethodImplOptions.InternalCall)]
	bool get_MoveDownEnabled([In] short Index = 0);

	[SpecialName]
	[DispId(1745027077)]
	[MethodImpl(MethodImplOptions.InternalCall)]
	bool get_MoveUpEnabled([In] short Index = 0);

	[DispId(1610809465)]
	[MethodImpl(MethodImplOptions.InternalCall)]
	void MoveDown([In] short Index = 0);

	[DispId(1610809467)]
	[MethodImpl(MethodImplOptions.InternalCall)]
	void MoveUp([In] short Index = 0);

	/// <summary>
	/// ToIndex is passed by reference, so the native side gets the caller's value and may write a
	/// different one back; read ToIndex after the call rather than assume it is unchanged. ToIndex
	/// is required, and FromIndex defaults to 0.
	/// </summary>
	[DispId(1610809468)]
	[MethodImpl(MethodImplOptions.InternalCall)]
	void MoveTo([In][Out] ref short ToIndex, [In] short FromIndex = 0);

	[SpecialName]
	[DispId(1745027076)]
	[MethodImpl(MethodImplOptions.InternalCall)]
	bool get_ResetToDefaultEnabled([In] short Index = 0);

	[DispId(1610809469)]
	[MethodImpl(MethodImplOptions.InternalCall)]
	void ResetToDefault([In] short Index = 0);

	[DispId(1745027075)]
	short Columns
	{
		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(1745027075)]
		get;
	}

	/// <summary>
	/// get_ColumnWidth and set_ColumnWidth share one DispId, so late-bound clients see a single
	/// read-write property indexed by Column; unlike the row getters, Column has no default.
	/// </summary>
	[SpecialName]
	[DispId(1745027074)]
	[MethodImpl(MethodImplOptions.InternalCall)]
	short get_ColumnWidth([In] short Column);

	[SpecialName]
	[DispId(1745027074)]
	[MethodImpl(MethodImplOptions.InternalCall)]
	void set_ColumnWidth([In] short Column, [In] short width);

	/// <summary>
	/// Read-write string property; the setter marshals the managed value to a BSTR on the way in.
	/// </summary>
	[DispId(1745027073)]
	string TableName
	{
		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(1745027073)]
		[return: MarshalAs(UnmanagedType.BStr)]
		get;
		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(1745027073)]
		[param: In]
		[param: MarshalAs(UnmanagedType.BStr)]
		set;
	}

	/// <summary>
	/// TablePath is in/out, so the native code may replace the path the caller passed; read it back
	/// after SaveTable or RestoreTable.
	/// </summary>
	[DispId(1610809470)]
	[MethodImpl(MethodImplOptions.InternalCall)]
	void SaveTable([In][Out][MarshalAs(UnmanagedType.BStr)] ref string TablePath);

	[DispId(1610809471)]
	[MethodImpl(MethodImplOptions.InternalCall)]
	void RestoreTable([In][Out][MarshalAs(UnmanagedType.BStr)] ref string TablePath);

	/// <summary>
	/// Called with no arguments, IniFilename is an empty string and SectionName is "DataEditors".
	/// </summary>
	[DispId(1610809472)]
	[MethodImpl(MethodImplOptions.InternalCall)]
	void LoadDataEditors([In][MarshalAs(UnmanagedType.BStr)] string IniFilename = "", [In][MarshalAs(UnmanagedType.BStr)] string SectionName = "DataEditors");

	/// <summary>
	/// Leaving out the flags passes true for each, so a caller that wants any of them off must pass
	/// false explicitly.
	/// </summary>
	[DispId(1610809473)]
	[MethodImpl(MethodImplOptions.InternalCall)]
	void EditSymbolTable([In] int SymbolTableHandle, [In] bool DesignTime = true, [In] bool ReadOnly = true, [In] bool BrowseOnly = true);

	[DispId(1610809474)]
	[MethodImpl(MethodImplOptions.InternalCall)]
	void EditActionCall([In] int ActualParameterBlockHandle, [In] int DefaultParameterBlockHandle, [In] bool ReadOnly = true, [In] bool BrowseOnly = true);

	[DispId(1610809475)]
	[MethodImpl(MethodImplOptions.InternalCall)]
	void EditParameterBlockDefinition([In] int ParameterBlockDefinitionHandle, [In] bool ReadOnly = true, [In] bool BrowseOnly = true);

	/// <summary>
	/// MaxParameters defaults to 0 when omitted, and the three flags default to true as in the
	/// other Edit* calls.
	/// </summary>
	[DispId(1610809476)]
	[MethodImpl(MethodImplOptions.InternalCall)]
	void EditParameterBlock([In] int ParameterBlockHandle, [In] bool ReadOnly = true, [In] bool BrowseOnly = true, [In] short MaxParameters = 0);

	/// <summary>
	/// Each Validate* call returns a bool. PillsHandle is optional and is sent as 0 when omitted.
	/// PillsAdded is in/out, so after the call it holds what the native side wrote.
	/// </summary>
	[DispId(1610809479)]
	[MethodImpl(MethodImplOptions.InternalCall)]
	bool ValidateParameterBlockDefinition([In] int ParameterBlockHandle, [In][Optional][DefaultParameterValue(0)] int PillsHandle, [In][Out][Optional] ref bool PillsAdded);

	[DispId(1610809480)]
	[MethodImpl(MethodImplOptions.InternalCall)]
	bool ValidateParameterBlock([In] int ParameterBlockHandle, [In][Optional][DefaultParameterValue(0)] int PillsHandle, [In][Out][Optional] ref bool PillsAdded);

	[DispId(1610809481)]
	[MethodImpl(MethodImplOptions.InternalCall)]
	bool ValidateSymbolTable([In] int SymbolTableHandle, [In][Optional][DefaultParameterValue(0)] int PillsHandle, [In][Out][Optional] ref bool PillsAdded);

	[DispId(1610809482)]
	[MethodImpl(MethodImplOptions.InternalCall)]
	bool ValidateActionCall([In] int ActualParameterBlockHandle, [In] int DefaultParameterBlockHandle, [In][Optional][DefaultParameterValue(0)] int PillsHandle, [In][Out][Optional] ref bool PillsAdded);

	/// <summary>
	/// PillHandle is passed by reference and starts at 0 when the caller leaves it out.
	/// </summary>
	[DispId(1610809483)]
	[MethodImpl(MethodImplOptions.InternalCall)]
	void ShowProblem([In][Out][Optional][DefaultParameterValue(0)] ref int PillHandle);

	/// <summary>
	/// The flag defaults to true when omitted.
	/// </summary>
	[DispId(1610809484)]
	[MethodImpl(MethodImplOptions.InternalCall)]
	void EndInplaceEditing([In] bool bAcceptChanges = true);

	[DispId(1745027072)]
	bool UndoEnabled
	{
		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(1745027072)]
		get;
	}

	[DispId(1610809493)]
	[MethodImpl(MethodImplOptions.InternalCall)]
	void Undo();

	[SpecialName]
	[DispId(1745027228)]
	[MethodImpl(MethodImplOptions.InternalCall)]
	[return: MarshalAs(UnmanagedType.BStr)]
	string get_Comment([In] short Index = 0);

	[SpecialName]
	[DispId(1745027227)]
	[MethodImpl(MethodImplOptions.InternalCall)]
	bool get_CutEnabled([In] short Index = 0);

	[DispId(1610809615)]
	[MethodImpl(MethodImplOptions.InternalCall)]
	void Cut([In] short Index = 0);

	[SpecialName]
	[DispId(1745027226)]
	[MethodImpl(MethodImplOptions.InternalCall)]
	bool get_CopyEnabled([In] short Index = 0);

	[DispId(1610809616)]
	[MethodImpl(MethodImplOptions.InternalCall)]
	void Copy([In] short Index = 0);

	[SpecialName]
	[DispId(1745027225)]
	[MethodImpl(MethodImplOptions.InternalCall)]
	bool get_PasteEnabled([In] short Index = 0);

	[DispId(1610809618)]
	[MethodImpl(MethodImplOptions.InternalCall)]
	void Paste([In] short Index = 0);

	[SpecialName]
	[DispId(1745027224)]
	[MethodImpl(MethodImplOptions.InternalCall)]
	bool get_ReferenceSymbolEnabled([In] short Index = 0);

	[DispId(1610809619)]
	[MethodImpl(MethodImplOptions.InternalCall)]
	void ReferenceSymbol([In] short Index = 0, [In][MarshalAs(UnmanagedType.BStr)] string SymbolName = "", [In][MarshalAs(UnmanagedType.BStr)] string TableName = "");

	[DispId(1610809740)]
	[MethodImpl(MethodImplOptions.InternalCall)]
	void EditParameterBlockDefinition2([In] int ParameterBlockDefinitionHandle, [In] bool ReadOnly = true, [In] bool BrowseOnly = true, [In] bool LimitedDesign = true);

	/// <summary>
	/// ParameterId and OnlyParent are required; both array indexes default to -1 when left out.
	/// </summary>
	[DispId(1610809883)]
	[MethodImpl(MethodImplOptions.InternalCall)]
	void SetParameterSelect([In] short ParameterId, [In] bool OnlyParent, [In] short ArrayIndex1 = -1, [In] short ArrayIndex2 = -1);
}
