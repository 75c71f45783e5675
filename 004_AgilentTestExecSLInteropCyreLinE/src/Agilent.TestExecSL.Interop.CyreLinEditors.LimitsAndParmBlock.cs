/*
 * Declares three COM class wrappers for editor controls, each marked ComImport with a class GUID,
 * TypeLibTypeFlags.FControl, an event source interface named through ComSourceInterfaces, and
 * ClassInterfaceType.None so no class interface is generated. Every member is an extern method
 * with MethodImplOptions.InternalCall, so the runtime forwards each call to the COM object, and
 * DispId numbers identify members on the dispatch interfaces. SpecialName get_/set_ methods are
 * property accessors. Most editing members take a short Index that defaults to 0. Many come as a
 * bool ...Enabled getter plus an action with the same leading parameters, so a host can check a
 * row before acting on it.
 */
namespace Agilent.TestExecSL.Interop.CyreLinEditors
{

    using System;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;

    [ComImport, Guid("903D4B01-9448-11D6-9C18-00108334478A"), TypeLibType(TypeLibTypeFlags.FControl), ComSourceInterfaces("Agilent.TestExecSL.Interop.CyreLinEditors.__LimitsEditor\0\0"), 
    ClassInterface(ClassInterfaceType.None)]
    public partial class LimitsEditorClass : _LimitsEditor, LimitsEditor, __LimitsEditor_Event
    {
        /// <summary>
        /// Indexed property accessor: a C# caller that omits Index passes 0, and the returned BSTR
        /// is marshaled into a managed string. get_Description and get_Comment below have the same
        /// shape with their own DispIds.
        /// </summary>
        [DispId(0x6803000B), MethodImpl(MethodImplOptions.InternalCall), SpecialName]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string get_ParameterName([In, Optional, DefaultParameterValue((short) 0)] short Index);
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(0x6803000A)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string get_Description([In, Optional, DefaultParameterValue((short) 0)] short Index);
        [DispId(0x68030009), MethodImpl(MethodImplOptions.InternalCall), SpecialName]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string get_Comment([In, Optional, DefaultParameterValue((short) 0)] short Index);
        /// <summary>
        /// Takes the same optional Index as DialogEdit below, so a host can check the row it is
        /// about to edit and then call DialogEdit with that same row.
        /// </summary>
        [DispId(0x68030008), MethodImpl(MethodImplOptions.InternalCall), SpecialName]
        public virtual extern bool get_DialogEditEnabled([In, Optional, DefaultParameterValue((short) 0)] short Index);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x6003006C)]
        public virtual extern void DialogEdit([In, Optional, DefaultParameterValue((short) 0)] short Index);
        /// <summary>
        /// Has the same three parameters as EditCell, so the check and the edit can use identical
        /// arguments. Omitted arguments arrive as Column 1, Index 0 and FieldIndex -1, so
        /// get_EditCellEnabled() checks column 1 at Index 0 with FieldIndex -1.
        /// </summary>
        [DispId(0x68030007), MethodImpl(MethodImplOptions.InternalCall), SpecialName]
        public virtual extern bool get_EditCellEnabled([In, Optional, DefaultParameterValue((short) 1)] short Column, [In, Optional, DefaultParameterValue((short) 0)] short Index, [In, Optional, DefaultParameterValue((short)(-1))] short FieldIndex);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x6003006D)]
        public virtual extern void EditCell([In, Optional, DefaultParameterValue((short) 1)] short Column, [In, Optional, DefaultParameterValue((short) 0)] short Index, [In, Optional, DefaultParameterValue((short)(-1))] short FieldIndex);
        [DispId(0x68030006), MethodImpl(MethodImplOptions.InternalCall), SpecialName]
        public virtual extern bool get_CopyEnabled([In, Optional, DefaultParameterValue((short) 0)] short Index);
        [DispId(0x6003006F), MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void Copy([In, Optional, DefaultParameterValue((short) 0)] short Index);
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(0x68030005)]
        public virtual extern bool get_ReferenceSymbolEnabled([In, Optional, DefaultParameterValue((short) 0)] short Index);
        /// <summary>
        /// get_ReferenceSymbolEnabled above takes only Index, so SymbolName and TableName play no
        /// part in that check. Both names are optional BSTRs.
        /// </summary>
        [DispId(0x60030070), MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void ReferenceSymbol([In, Optional, DefaultParameterValue((short) 0)] short Index, [In, Optional, DefaultParameterValue(""), MarshalAs(UnmanagedType.BStr)] string SymbolName, [In, Optional, DefaultParameterValue(""), MarshalAs(UnmanagedType.BStr)] string TableName);
        /// <summary>
        /// get_ColumnWidth and set_ColumnWidth share DispId 0x68030001 because they are the two
        /// accessors of one indexed property. Column has no default and must always be supplied.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(0x68030001)]
        public virtual extern short get_ColumnWidth([In] short Column);
        /// <summary>
        /// width is the value being set for the given Column.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(0x68030001)]
        public virtual extern void set_ColumnWidth([In] short Column, [In] short width);
        /// <summary>
        /// Both arguments are optional BSTRs: a caller that omits SectionName sends "DataEditors".
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60030073)]
        public virtual extern void LoadDataEditors([In, Optional, DefaultParameterValue(""), MarshalAs(UnmanagedType.BStr)] string IniFilename, [In, Optional, DefaultParameterValue("DataEditors"), MarshalAs(UnmanagedType.BStr)] string SectionName);
        /// <summary>
        /// Reports through two channels: the bool return value and the in/out PillsAdded flag,
        /// which the callee may overwrite. Read PillsAdded after the call returns. PillsHandle is
        /// passed by value and defaults to 0.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x6003007A)]
        public virtual extern bool ValidateParameterBlock([In] int ParameterBlockHandle, [Optional, DefaultParameterValue(0), In] int PillsHandle, [Optional, In, Out] ref bool PillsAdded);
        /// <summary>
        /// PillHandle is both sent and returned, so the caller's variable may hold a different
        /// handle after the call. Omitting it passes 0.
        /// </summary>
        [DispId(0x6003007B), MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void ShowProblem([Optional, DefaultParameterValue(0), In, Out] ref int PillHandle);
        /// <summary>
        /// bAcceptChanges defaults to true, so EndInplaceEditing() with no argument passes true.
        /// The other case needs an explicit false.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x6003007C)]
        public virtual extern void EndInplaceEditing([In, Optional, DefaultParameterValue(true)] bool bAcceptChanges);
        /// <summary>
        /// Reuses DispId 0x60030087, which ParmBlockEditorClass gives to
        /// ValidateParameterBlockDefinition. DispIds are scoped to each dispatch interface, so the
        /// two do not clash.
        /// </summary>
        [DispId(0x60030087), MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void Undo();
        /// <summary>
        /// Only TestHandle is required. A call that passes just that handle sends SelectorHandle 0
        /// with ReadOnly and BrouseOnly both true.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x6003008A)]
        public virtual extern void EditTestLimits([In] int TestHandle, [In, Optional, DefaultParameterValue(0)] int SelectorHandle, [In, Optional, DefaultParameterValue(true)] bool ReadOnly, [In, Optional, DefaultParameterValue(true)] bool BrouseOnly);
    }

    /// <summary>
    /// Wraps a second control with the same attribute pattern: class GUID, FControl flags, an event
    /// source interface and no generated class interface. It exposes a single member.
    /// </summary>
    [ComImport, Guid("DE4F4764-3C90-11D4-965A-0060B087235D"), TypeLibType(TypeLibTypeFlags.FControl), ComSourceInterfaces("Agilent.TestExecSL.Interop.CyreLinEditors.__ParameterDialogs\0\0"), 
    ClassInterface(ClassInterfaceType.None)]
    public class ParameterDialogsClass : _ParameterDialogs, ParameterDialogs, __ParameterDialogs_Event
    {
        /// <summary>
        /// ParameterHandle is passed by value as an int, and the bool result comes back from the
        /// COM object. ReadOnly defaults to true when omitted.
        /// </summary>
        [DispId(0x60030000), MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern bool EditActionDefinitionParameterDialog([In] int ParameterHandle, [In, Optional, DefaultParameterValue(true)] bool ReadOnly);

    }

    [ComImport, Guid("F02E2A6A-F757-11D2-962B-0060B087235D"), ComSourceInterfaces("Agilent.TestExecSL.Interop.CyreLinEditors.__ParmBlockEditor\0\0"), 
    TypeLibType(TypeLibTypeFlags.FControl), ClassInterface(ClassInterfaceType.None)]
    public partial class ParmBlockEditorClass : _ParmBlockEditor, ParmBlockEditor, __ParmBlockEditor_Event
    {
        /// <summary>
        /// ParmBlockEditorClass carries the largest member set of the three classes. It pairs
        /// row-level enabled checks with actions on the same Index, and adds table save and
        /// restore, several Edit entry points and matching Validate methods. get_DefaultCount
        /// returns a short for the optional Index.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(0x6803000E)]
        public virtual extern short get_DefaultCount([In, Optional, DefaultParameterValue((short) 0)] short Index);
        [DispId(0x6803000D), MethodImpl(MethodImplOptions.InternalCall), SpecialName]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string get_ParameterName([In, Optional, DefaultParameterValue((short) 0)] short Index);
        [DispId(0x6803000C), MethodImpl(MethodImplOptions.InternalCall), SpecialName]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string get_Description([In, Optional, DefaultParameterValue((short) 0)] short Index);
        [return: MarshalAs(UnmanagedType.BStr)]
        [DispId(0x6803000B), MethodImpl(MethodImplOptions.InternalCall), SpecialName]
        public virtual extern string get_DefaultDescription([In, Optional, DefaultParameterValue((short) 0)] short Index);
        /// <summary>
        /// get_InsertNewEnabled, get_DeleteEnabled and get_DialogEditEnabled each take only Index,
        /// which matches the first parameter of InsertNew, Delete and DialogEdit below.
        /// </summary>
        [DispId(0x6803000A), MethodImpl(MethodImplOptions.InternalCall), SpecialName]
        public virtual extern bool get_InsertNewEnabled([In, Optional, DefaultParameterValue((short) 0)] short Index);
        [DispId(0x68030009), MethodImpl(MethodImplOptions.InternalCall), SpecialName]
        public virtual extern bool get_DeleteEnabled([In, Optional, DefaultParameterValue((short) 0)] short Index);
        [DispId(0x68030008), MethodImpl(MethodImplOptions.InternalCall), SpecialName]
        public virtual extern bool get_DialogEditEnabled([In, Optional, DefaultParameterValue((short) 0)] short Index);
        /// <summary>
        /// DataClass is an optional BSTR. Because the enabled check takes only Index, the DataClass
        /// value is not part of that check.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60030073)]
        public virtual extern void InsertNew([In, Optional, DefaultParameterValue((short) 0)] short Index, [In, Optional, DefaultParameterValue(""), MarshalAs(UnmanagedType.BStr)] string DataClass);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60030075)]
        public virtual extern void Delete([In, Optional, DefaultParameterValue((short) 0)] short Index);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60030076)]
        public virtual extern void DialogEdit([In, Optional, DefaultParameterValue((short) 0)] short Index);
        [DispId(0x68030007), MethodImpl(MethodImplOptions.InternalCall), SpecialName]
        public virtual extern bool get_EditCellEnabled([In, Optional, DefaultParameterValue((short) 1)] short Column, [In, Optional, DefaultParameterValue((short) 0)] short Index, [In, Optional, DefaultParameterValue((short)(-1))] short FieldIndex);
        /// <summary>
        /// Has the same signature and defaults as LimitsEditorClass.EditCell but a different DispId
        /// (0x60030077 rather than 0x6003006D), since each class implements its own dispatch
        /// interface.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60030077)]
        public virtual extern void EditCell([In, Optional, DefaultParameterValue((short) 1)] short Column, [In, Optional, DefaultParameterValue((short) 0)] short Index, [In, Optional, DefaultParameterValue((short)(-1))] short FieldIndex);
        [DispId(0x68030006), MethodImpl(MethodImplOptions.InternalCall), SpecialName]
        public virtual extern bool get_MoveDownEnabled([In, Optional, DefaultParameterValue((short) 0)] short Index);
        [DispId(0x68030005), MethodImpl(MethodImplOptions.InternalCall), SpecialName]
        public virtual extern bool get_MoveUpEnabled([In, Optional, DefaultParameterValue((short) 0)] short Index);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60030079)]
        public virtual extern void MoveDown([In, Optional, DefaultParameterValue((short) 0)] short Index);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x6003007B)]
        public virtual extern void MoveUp([In, Optional, DefaultParameterValue((short) 0)] short Index);
        /// <summary>
        /// The destination comes first and is a ref short that is sent in and read back, so the
        /// callee can change the caller's ToIndex. FromIndex follows and defaults to 0. For
        /// example, with to = 3 and FromIndex omitted, MoveTo(ref to) sends 3 and 0, and afterwards
        /// to holds whatever the callee wrote back.
        /// </summary>
        [DispId(0x6003007C), MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void MoveTo([In, Out] ref short ToIndex, [In, Optional, DefaultParameterValue((short) 0)] short FromIndex);
        [DispId(0x68030004), MethodImpl(MethodImplOptions.InternalCall), SpecialName]
        public virtual extern bool get_ResetToDefaultEnabled([In, Optional, DefaultParameterValue((short) 0)] short Index);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x6003007D)]
        public virtual extern void ResetToDefault([In, Optional, DefaultParameterValue((short) 0)] short Index);
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(0x68030002)]
        public virtual extern short get_ColumnWidth([In] short Column);
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(0x68030002)]
        public virtual extern void set_ColumnWidth([In] short Column, [In] short width);
        /// <summary>
        /// TablePath is an in/out BSTR: the caller's string is sent and then replaced by the value
        /// the callee returns, so keep a copy if the original path is still needed. RestoreTable
        /// below uses the same convention.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x6003007E)]
        public virtual extern void SaveTable([In, MarshalAs(UnmanagedType.BStr), Out] ref string TablePath);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x6003007F)]
        public virtual extern void RestoreTable([In, MarshalAs(UnmanagedType.BStr), Out] ref string TablePath);
        [DispId(0x60030080), MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void LoadDataEditors([In, Optional, DefaultParameterValue(""), MarshalAs(UnmanagedType.BStr)] string IniFilename, [In, Optional, DefaultParameterValue("DataEditors"), MarshalAs(UnmanagedType.BStr)] string SectionName);
        /// <summary>
        /// SymbolTableHandle is required. DesignTime, ReadOnly and BrowseOnly each default to true.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60030081)]
        public virtual extern void EditSymbolTable([In] int SymbolTableHandle, [In, Optional, DefaultParameterValue(true)] bool DesignTime, [In, Optional, DefaultParameterValue(true)] bool ReadOnly, [In, Optional, DefaultParameterValue(true)] bool BrowseOnly);
        /// <summary>
        /// Takes an actual and a default parameter block handle, in that order. ValidateActionCall
        /// takes the same pair in the same order.
        /// </summary>
        [DispId(0x60030082), MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void EditActionCall([In] int ActualParameterBlockHandle, [In] int DefaultParameterBlockHandle, [In, Optional, DefaultParameterValue(true)] bool ReadOnly, [Optional, DefaultParameterValue(true), In] bool BrowseOnly);
        [DispId(0x60030083), MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void EditParameterBlockDefinition([In] int ParameterBlockDefinitionHandle, [In, Optional, DefaultParameterValue(true)] bool ReadOnly, [Optional, DefaultParameterValue(true), In] bool BrowseOnly);
        /// <summary>
        /// MaxParameters defaults to 0 and comes after both flags. To set it, a caller must also
        /// pass the flags or use named arguments.
        /// </summary>
        [DispId(0x60030084), MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void EditParameterBlock([In] int ParameterBlockHandle, [In, Optional, DefaultParameterValue(true)] bool ReadOnly, [In, Optional, DefaultParameterValue(true)] bool BrowseOnly, [In, Optional, DefaultParameterValue((short) 0)] short MaxParameters);
        /// <summary>
        /// Each of the four Validate methods ends with PillsHandle, which defaults to 0, and then
        /// the in/out PillsAdded flag. Each returns a bool, so the result and PillsAdded are read
        /// separately after each call.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60030087)]
        public virtual extern bool ValidateParameterBlockDefinition([In] int ParameterBlockHandle, [In, Optional, DefaultParameterValue(0)] int PillsHandle, [Optional, In, Out] ref bool PillsAdded);
        [DispId(0x60030088), MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern bool ValidateParameterBlock([In] int ParameterBlockHandle, [In, Optional, DefaultParameterValue(0)] int PillsHandle, [Optional, In, Out] ref bool PillsAdded);
        [DispId(0x60030089), MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern bool ValidateSymbolTable([In] int SymbolTableHandle, [In, Optional, DefaultParameterValue(0)] int PillsHandle, [Optional, In, Out] ref bool PillsAdded);
        [DispId(0x6003008A), MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern bool ValidateActionCall([In] int ActualParameterBlockHandle, [In] int DefaultParameterBlockHandle, [In, Optional, DefaultParameterValue(0)] int PillsHandle, [Optional, In, Out] ref bool PillsAdded);
        /// <summary>
        /// The attributes are listed in a different order than in LimitsEditorClass.ShowProblem,
        /// but the marshaling is the same: the handle goes in, and the callee can write a new one
        /// back.
        /// </summary>
        [DispId(0x6003008B), MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void ShowProblem([In, Optional, DefaultParameterValue(0), Out] ref int PillHandle);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x6003008C)]
        public virtual extern void EndInplaceEditing([In, Optional, DefaultParameterValue(true)] bool bAcceptChanges);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60030095)]
        public virtual extern void Undo();
        /// <summary>
        /// From here the accessors use DispIds from 0x68030098 upward and the actions use DispIds
        /// from 0x6003010F upward. Dispatch calls find members by these numbers, so they must stay
        /// as declared.
        /// </summary>
        [DispId(0x6803009C), MethodImpl(MethodImplOptions.InternalCall), SpecialName]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string get_Comment([In, Optional, DefaultParameterValue((short) 0)] short Index);
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(0x6803009B)]
        public virtual extern bool get_CutEnabled([In, Optional, DefaultParameterValue((short) 0)] short Index);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x6003010F)]
        public virtual extern void Cut([In, Optional, DefaultParameterValue((short) 0)] short Index);
        [DispId(0x6803009A), MethodImpl(MethodImplOptions.InternalCall), SpecialName]
        public virtual extern bool get_CopyEnabled([In, Optional, DefaultParameterValue((short) 0)] short Index);
        [DispId(0x60030110), MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void Copy([In, Optional, DefaultParameterValue((short) 0)] short Index);
        [DispId(0x68030099), MethodImpl(MethodImplOptions.InternalCall), SpecialName]
        public virtual extern bool get_PasteEnabled([In, Optional, DefaultParameterValue((short) 0)] short Index);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60030112)]
        public virtual extern void Paste([In, Optional, DefaultParameterValue((short) 0)] short Index);
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(0x68030098)]
        public virtual extern bool get_ReferenceSymbolEnabled([In, Optional, DefaultParameterValue((short) 0)] short Index);
        [DispId(0x60030113), MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void ReferenceSymbol([In, Optional, DefaultParameterValue((short) 0)] short Index, [Optional, DefaultParameterValue(""), In, MarshalAs(UnmanagedType.BStr)] string SymbolName, [Optional, DefaultParameterValue(""), In, MarshalAs(UnmanagedType.BStr)] string TableName);
        /// <summary>
        /// Adds LimitedDesign after the parameters of EditParameterBlockDefinition, under its own
        /// DispId. All three flags default to true, so EditParameterBlockDefinition2(h) sends (h,
        /// true, true, true).
        /// </summary>
        [DispId(0x6003018C), MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void EditParameterBlockDefinition2([In] int ParameterBlockDefinitionHandle, [Optional, DefaultParameterValue(true), In] bool ReadOnly, [In, Optional, DefaultParameterValue(true)] bool BrowseOnly, [In, Optional, DefaultParameterValue(true)] bool LimitedDesign);
        /// <summary>
        /// ParameterId and OnlyParent are required. ArrayIndex1 and ArrayIndex2 each default to -1,
        /// so SetParameterSelect(5, false) sends (5, false, -1, -1).
        /// </summary>
        [DispId(0x6003021B), MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void SetParameterSelect([In] short ParameterId, [In] bool OnlyParent, [Optional, DefaultParameterValue((short) (-1)), In] short ArrayIndex1, [In, Optional, DefaultParameterValue((short) (-1))] short ArrayIndex2);
    }

}
