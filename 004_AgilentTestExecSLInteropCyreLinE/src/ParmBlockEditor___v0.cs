#pragma warning disable 1591

namespace Agilent.TestExecSL.Interop.CyreLinEditors
{
    using System;
    using System.ComponentModel;
    using System.Runtime.InteropServices;
    using System.Runtime.InteropServices.ComTypes;
    using System.Security;
    using System.Runtime.CompilerServices;

    /// <summary>
    /// This interface is imported from COM, so the runtime calls each member by its position in the
    /// native vtable and not by name. Members must stay in the order the native type declares them.
    /// Inserting, removing or reordering any member shifts every later slot and calls the wrong
    /// native method without any error. The DispId values are used only by late-bound callers; they
    /// do not fix the vtable order.
    /// </summary>
    [ComImport]
    [TypeLibType(TypeLibTypeFlags.FHidden)]
    [Guid("0D629A32-DB5D-11D4-91A3-0010B5481257")]
    public interface ParmBlockEditor___v0
    {
        /// <summary>
        /// This placeholder stands in for seven native slots that come before Handle and are not
        /// exposed here. The runtime reads the number before the underscore in the name as the
        /// number of slots to skip. Renaming it, changing that count or moving it would shift every
        /// member below onto a different native method.
        /// </summary>
        void _VtblGap7_482();
        /// <summary>
        /// Handle (read-only)
        /// Dispid: 1745027093
        /// Member Of: Agilent.TestExecSL.Interop.CyreLinEditors.ParameterBlockEditor
        /// The handle of the editor
        /// </summary>
        [DispId(1745027093)]
        int Handle
        {
            // InternalCall leaves the body to the runtime's COM stub. The getter has no managed
            // code, and any failure HRESULT from the editor comes back as a COMException. The same
            // holds for every accessor and method marked this way below.
            [MethodImpl(MethodImplOptions.InternalCall)]
            [DispId(1745027093)]
            get;
        }

        /// <summary>
        /// DefaultHandle (read-only)
        /// Dispid: 1745027092
        /// Member Of: Agilent.TestExecSL.Interop.CyreLinEditors.ParameterBlockEditor
        /// The default handle of the editor
        /// </summary>
        [DispId(1745027092)]
        int DefaultHandle
        {
            // DefaultHandle sits in the slot right after Handle. The two are separate vtable
            // entries, so neither can be removed or merged without moving the members after it.
            [MethodImpl(MethodImplOptions.InternalCall)]
            [DispId(1745027092)]
            get;
        }

        /// <summary>
        /// ReadOnly (read-only)
        /// Dispid: 1745027091
        /// Member Of: Agilent.TestExecSL.Interop.CyreLinEditors.ParameterBlockEditor
        /// Read-only property </summary>
        [DispId(1745027091)]
        bool ReadOnly
        {
            // ReadOnly has only a getter here, so managed code cannot change it through this
            // property. EditSymbolTable, EditActionCall, EditParameterBlockDefinition,
            // EditParameterBlockDefinition2 and EditParameterBlock each take their own ReadOnly
            // argument, and all of them default it to true.
            [MethodImpl(MethodImplOptions.InternalCall)]
            [DispId(1745027091)]
            get;
        }

        /// <summary>
        /// BrowseOnly (read-only)
        /// Dispid: 1745027090
        /// Member Of: Agilent.TestExecSL.Interop.CyreLinEditors.ParameterBlockEditor
        /// When true the symbol table is meant to be browsed, a new parameter block not instanciated independently.
        /// </summary>
        [DispId(1745027090)]
        bool BrowseOnly
        {
            // BrowseOnly is likewise read-only here. The Edit methods all default their BrowseOnly
            // argument to true, so a caller that omits it gets a browse-only editor.
            [MethodImpl(MethodImplOptions.InternalCall)]
            [DispId(1745027090)]
            get;
        }

        /// <summary>
        /// DesignTime (read-only)
        /// Dispid: 1745027089
        /// Member Of: Agilent.TestExecSL.Interop.CyreLinEditors.ParameterBlockEditor
        /// True when the editor is within a design application (such as ITAPP5 or CITE), False for runtime TEST.exe only.
        /// </summary>
        [DispId(1745027089)]
        bool DesignTime
        {
            // DesignTime can only be read. EditSymbolTable is the one method shown that takes a
            // DesignTime argument, and it defaults that argument to true.
            [MethodImpl(MethodImplOptions.InternalCall)]
            [DispId(1745027089)]
            get;
        }

        /// <summary>
        /// OutputDefinition (read-only)
        /// Dispid: 1745027088
        /// Member Of: Agilent.TestExecSL.Interop.CyreLinEditors.ParameterBlockEditor
        /// True - The editor was invoked by TestExec.exe to edit a DUT Output Definition
        /// False - The editor is editing a stand alone Parameter Block.
        /// </summary>
        [DispId(1745027088)]
        bool OutputDefinition
        {
            // OutputDefinition is a plain getter with no index. Adding a parameter would change
            // the native signature the slot expects.
            [MethodImpl(MethodImplOptions.InternalCall)]
            [DispId(1745027088)]
            get;
        }

        /// <summary>
        /// Count (read-only)
        /// Dispid: 1745027087
        /// Member Of: Agilent.TestExecSL.Interop.CyreLinEditors.ParameterBlockEditor
        /// The number of parameters currently in the defintion
        /// </summary>
        [IndexerName("Count")]
        [DispId(1745027087)]
        short this[[In] short Index = 0]
        {
            // This indexer is the Count property. IndexerName("Count") keeps the native name, and
            // the short Index defaults to 0. Callers write editor[0] in C#, or Count(0) from
            // late-bound hosts. The result is a short, so callers get at most 32767 parameters
            // before the value overflows.
            [MethodImpl(MethodImplOptions.InternalCall)]
            [DispId(1745027087)]
            get;
        }

        /// <summary>
        /// DefaultCount (read-only)
        /// Dispid: 1745027086
        /// Member Of: Agilent.TestExecSL.Interop.CyreLinEditors.ParameterBlockEditor
        /// The number of parameters in the default definition
        /// </summary>
        [DispId(1745027086)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        short get_DefaultCount(
                        [In] [Optional] [DefaultParameterValue(0)] short Index);

        /// <summary>
        /// ParameterName (read-only)
        /// Dispid: 1745027085
        /// Member Of: Agilent.TestExecSL.Interop.CyreLinEditors.ParameterBlockEditor
        /// Returns the parameter name for the index
        /// </summary>
        [DispId(1745027085)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string get_ParameterName(
                        [In] [Optional] [DefaultParameterValue(0)] short Index);

        /// <summary>
        /// Description (read-only)
        /// Dispid: 1745027084
        /// Member Of: Agilent.TestExecSL.Interop.CyreLinEditors.ParameterBlockEditor
        /// Returns the description not already in the Parameter name
        /// </summary>
        [DispId(1745027084)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string get_Description(
                        [In] [Optional] [DefaultParameterValue(0)] short Index);

        /// <summary>
        /// DefaultDescription (read-only)
        /// Dispid: 1745027083
        /// Member Of: Agilent.TestExecSL.Interop.CyreLinEditors.ParameterBlockEditor
        /// Returns the default description not already in the default Parameter name
        /// </summary>
        [DispId(1745027083)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string get_DefaultDescription(
                        [In] [Optional] [DefaultParameterValue(0)] short Index);

        /// <summary>
        /// InsertNewEnabled (read-only)
        /// Dispid: 1745027082
        /// Member Of: Agilent.TestExecSL.Interop.CyreLinEditors.ParameterBlockEditor
        /// Returns TRUE if allowable to insert a new parameter at the specified location
        /// </summary>
        [DispId(1745027082)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        bool get_InsertNewEnabled(
                        [In] [Optional] [DefaultParameterValue(0)] short Index);

        /// <summary>
        /// DeleteEnabled (read-only)
        /// Dispid: 1745027081
        /// Member Of: Agilent.TestExecSL.Interop.CyreLinEditors.ParameterBlockEditor
        /// Returns TRUE if allowable to delete a parameter
        /// </summary>
        [DispId(1745027081)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        bool get_DeleteEnabled(
                        [In] [Optional] [DefaultParameterValue(0)] short Index);

        /// <summary>
        /// DialogEditEnabled (read-only)
        /// Dispid: 1745027080
        /// Member Of: Agilent.TestExecSL.Interop.CyreLinEditors.ParameterBlockEditor
        /// returns TRUE if the selected parameter allows a dialog edit
        /// </summary>
        [DispId(1745027080)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        bool get_DialogEditEnabled(
                        [In] [Optional] [DefaultParameterValue(0)] short Index);

        /// <summary>
        /// InsertNew ()
        /// Dispid: 1610809459
        /// Member Of: Agilent.TestExecSL.Interop.CyreLinEditors.ParameterBlockEditor
        /// Create a new parameter of the specified type at the selected location
        /// 
        /// If called without any arguments the insertion point moves to allow the user to enter the information
        /// </summary>
        [DispId(1610809459)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void InsertNew(
                        [In] [Optional] [DefaultParameterValue(0)] short Index,
                        [In] [MarshalAs(UnmanagedType.BStr)] [Optional] [DefaultParameterValue("")] string DataClass);

        /// <summary>
        /// Delete ()
        /// Dispid: 1610809461
        /// Member Of: Agilent.TestExecSL.Interop.CyreLinEditors.ParameterBlockEditor
        /// Deletes the parameter at the specified location
        /// 
        /// </summary>
        [DispId(1610809461)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void Delete(
                        [In] [Optional] [DefaultParameterValue(0)] short Index);

        /// <summary>
        /// DialogEdit ()
        /// Dispid: 1610809462
        /// Member Of: Agilent.TestExecSL.Interop.CyreLinEditors.ParameterBlockEditor
        /// Allows the user to dialog edit a parameter
        /// </summary>
        [DispId(1610809462)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void DialogEdit(
                        [In] [Optional] [DefaultParameterValue(0)] short Index);

        /// <summary>
        /// EditCellEnabled (read-only)
        /// Dispid: 1745027079
        /// Member Of: Agilent.TestExecSL.Interop.CyreLinEditors.ParameterBlockEditor
        /// Returns TRUE if the parameter can be edited
        /// </summary>
        [DispId(1745027079)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        bool get_EditCellEnabled(
                        [In] [Optional] [DefaultParameterValue(1)] short Column,
                        [In] [Optional] [DefaultParameterValue(0)] short Index,
                        [In] [Optional] [DefaultParameterValue(-1)] short FieldIndex);

        /// <summary>
        /// EditCell ()
        /// Dispid: 1610809463
        /// Member Of: Agilent.TestExecSL.Interop.CyreLinEditors.ParameterBlockEditor
        /// Allows the user to edit the specified parameter in place
        /// </summary>
        [DispId(1610809463)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void EditCell(
                        [In] [Optional] [DefaultParameterValue(1)] short Column,
                        [In] [Optional] [DefaultParameterValue(0)] short Index,
                        [In] [Optional] [DefaultParameterValue(-1)] short FieldIndex);

        /// <summary>
        /// MoveDownEnabled (read-only)
        /// Dispid: 1745027078
        /// Member Of: Agilent.TestExecSL.Interop.CyreLinEditors.ParameterBlockEditor
        /// Test weather a move down is allowable
        /// </summary>
        [DispId(1745027078)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        bool get_MoveDownEnabled(
                        [In] [Optional] [DefaultParameterValue(0)] short Index);

        /// <summary>
        /// MoveUpEnabled (read-only)
        /// Dispid: 1745027077
        /// Member Of: Agilent.TestExecSL.Interop.CyreLinEditors.ParameterBlockEditor
        /// Test weather a move up is allowable
        /// </summary>
        [DispId(1745027077)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        bool get_MoveUpEnabled(
                        [In] [Optional] [DefaultParameterValue(0)] short Index);

        /// <summary>
        /// MoveDown ()
        /// Dispid: 1610809465
        /// Member Of: Agilent.TestExecSL.Interop.CyreLinEditors.ParameterBlockEditor
        /// </summary>
        [DispId(1610809465)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void MoveDown(
                        [In] [Optional] [DefaultParameterValue(0)] short Index);

        /// <summary>
        /// MoveUp ()
        /// Dispid: 1610809467
        /// Member Of: Agilent.TestExecSL.Interop.CyreLinEditors.ParameterBlockEditor
        /// Move the selected parameter up or down
        /// </summary>
        [DispId(1610809467)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void MoveUp(
                        [In] [Optional] [DefaultParameterValue(0)] short Index);

        /// <summary>
        /// MoveTo ()
        /// Dispid: 1610809468
        /// Member Of: Agilent.TestExecSL.Interop.CyreLinEditors.ParameterBlockEditor
        /// </summary>
        [DispId(1610809468)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void MoveTo(
                        [In] [Out] ref short ToIndex,
                        [In] [Optional] [DefaultParameterValue(0)] short FromIndex);

        /// <summary>
        /// ResetToDefaultEnabled (read-only)
        /// Dispid: 1745027076
        /// Member Of: Agilent.TestExecSL.Interop.CyreLinEditors.ParameterBlockEditor
        /// Returns true if the value in this cell can be reset to the default value
        /// </summary>
        [DispId(1745027076)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        bool get_ResetToDefaultEnabled(
                        [In] [Optional] [DefaultParameterValue(0)] short Index);

        /// <summary>
        /// ResetToDefault ()
        /// Dispid: 1610809469
        /// Member Of: Agilent.TestExecSL.Interop.CyreLinEditors.ParameterBlockEditor
        /// Resets the specifed cell to it's default value
        /// </summary>
        [DispId(1610809469)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void ResetToDefault(
                        [In] [Optional] [DefaultParameterValue(0)] short Index);

        /// <summary>
        /// Columns (read-only)
        /// Dispid: 1745027075
        /// Member Of: Agilent.TestExecSL.Interop.CyreLinEditors.ParameterBlockEditor
        /// The Number of columns in the table
        /// </summary>
        [DispId(1745027075)]
        short Columns
        {
            // Columns gives the upper bound for the Column argument of get_ColumnWidth,
            // set_ColumnWidth, get_EditCellEnabled and EditCell. EditCell and get_EditCellEnabled
            // default Column to 1, which suggests columns are counted from 1 and not 0.
            // ColumnWidth appears below as a separate get_ and set_ pair because it takes a Column
            // argument, so C# cannot declare it as a property. Both halves share one DispId but
            // occupy two vtable slots, in getter-then-setter order.
            [MethodImpl(MethodImplOptions.InternalCall)]
            [DispId(1745027075)]
            get;
        }

        /// <summary>
        /// ColumnWidth ()
        /// Dispid: 1745027074
        /// Member Of: Agilent.TestExecSL.Interop.CyreLinEditors.ParameterBlockEditor
        /// The width of the column as the user has set it or TxIEditor::ColumnSizeAuto
        /// </summary>
        [DispId(1745027074)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        short get_ColumnWidth(
                        [In] short Column);

        /// <summary>
        /// ColumnWidth ()
        /// Dispid: 1745027074
        /// Member Of: Agilent.TestExecSL.Interop.CyreLinEditors.ParameterBlockEditor
        /// The width of the column as the user has set it or TxIEditor::ColumnSizeAuto
        /// </summary>
        [DispId(1745027074)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void set_ColumnWidth(
                        [In] short Column,
                        [In] short A_2);

        /// <summary>
        /// TableName (property)
        /// Dispid: 1745027073
        /// Member Of: Agilent.TestExecSL.Interop.CyreLinEditors.ParameterBlockEditor
        /// Set this property to allow the editor to load the text contents.
        /// If the WinIDEAPI or AfxExecDLL module which own the editor window are not instanciated
        /// it is important not to set the table name until the window is shown so that the editor log
        /// shows instances of these modules.  Setting the table name is the last part of the initialisation of the editor.
        /// </summary>
        [DispId(1745027073)]
        string TableName
        {
            // The getter returns the table name as a BSTR, which the marshaller turns into a
            // managed string. The marshaller frees the native copy, so the caller has nothing to
            // release.
            [MethodImpl(MethodImplOptions.InternalCall)]
            [DispId(1745027073)]
            [return: MarshalAs(UnmanagedType.BStr)]
            get;
            // Setting TableName makes the editor load its text contents. The interface comments
            // describe it as the last step of initialising the editor. If the modules that own the
            // editor window are not yet instantiated, set it only after the window is shown.
            // Setting it earlier means the editor log does not show those module instances.
            [MethodImpl(MethodImplOptions.InternalCall)]
            [DispId(1745027073)]
            [param: MarshalAs(UnmanagedType.BStr)]
            [param: In]
            set;
        }

        /// <summary>
        /// SaveTable ()
        /// Dispid: 1610809470
        /// Member Of: Agilent.TestExecSL.Interop.CyreLinEditors.ParameterBlockEditor
        /// Save out the contents of the editor window
        /// </summary>
        [DispId(1610809470)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void SaveTable(
                        [In] [Out] [MarshalAs(UnmanagedType.BStr)] ref string TablePath);

        /// <summary>
        /// RestoreTable ()
        /// Dispid: 1610809471
        /// Member Of: Agilent.TestExecSL.Interop.CyreLinEditors.ParameterBlockEditor
        /// Restores the contents of the editor
        /// </summary>
        [DispId(1610809471)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void RestoreTable(
                        [In] [Out] [MarshalAs(UnmanagedType.BStr)] ref string TablePath);

        /// <summary>
        /// LoadDataEditors ()
        /// Dispid: 1610809472
        /// Member Of: Agilent.TestExecSL.Interop.CyreLinEditors.ParameterBlockEditor
        /// Load 3rd party editors into Tx
        /// </summary>
        [DispId(1610809472)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void LoadDataEditors(
                        [In] [MarshalAs(UnmanagedType.BStr)] [Optional] [DefaultParameterValue("")] string IniFilename,
                        [In] [MarshalAs(UnmanagedType.BStr)] [Optional] [DefaultParameterValue("DataEditors")] string SectionName);

        /// <summary>
        /// EditSymbolTable ()
        /// Dispid: 1610809473
        /// Member Of: Agilent.TestExecSL.Interop.CyreLinEditors.ParameterBlockEditor
        /// Used by TestExec to edit a symbol table
        /// </summary>
        [DispId(1610809473)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void EditSymbolTable(
                        [In] int SymbolTableHandle,
                        [In] [Optional] [DefaultParameterValue(true)] bool DesignTime,
                        [In] [Optional] [DefaultParameterValue(true)] bool ReadOnly,
                        [In] [Optional] [DefaultParameterValue(true)] bool BrowseOnly);

        /// <summary>
        /// EditActionCall ()
        /// Dispid: 1610809474
        /// Member Of: Agilent.TestExecSL.Interop.CyreLinEditors.ParameterBlockEditor
        /// Used by TestExec to edit an action call's parameter block
        /// </summary>
        [DispId(1610809474)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void EditActionCall(
                        [In] int ActualParameterBlockHandle,
                        [In] int DefaultParameterBlockHandle,
                        [In] [Optional] [DefaultParameterValue(true)] bool ReadOnly,
                        [In] [Optional] [DefaultParameterValue(true)] bool BrowseOnly);

        /// <summary>
        /// EditParameterBlockDefinition ()
        /// Dispid: 1610809475
        /// Member Of: Agilent.TestExecSL.Interop.CyreLinEditors.ParameterBlockEditor
        /// Used by TestExec to edit a parameter block
        /// </summary>
        [DispId(1610809475)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void EditParameterBlockDefinition(
                        [In] int ParameterBlockDefinitionHandle,
                        [In] [Optional] [DefaultParameterValue(true)] bool ReadOnly,
                        [In] [Optional] [DefaultParameterValue(true)] bool BrowseOnly);

        /// <summary>
        /// EditParameterBlock ()
        /// Dispid: 1610809476
        /// Member Of: Agilent.TestExecSL.Interop.CyreLinEditors.ParameterBlockEditor
        /// Used by TestExec to edit a parameter block
        /// </summary>
        [DispId(1610809476)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void EditParameterBlock(
                        [In] int ParameterBlockHandle,
                        [In] [Optional] [DefaultParameterValue(true)] bool ReadOnly,
                        [In] [Optional] [DefaultParameterValue(true)] bool BrowseOnly,
                        [In] [Optional] [DefaultParameterValue(0)] short MaxParameters);

        /// <summary>
        /// ValidateParameterBlockDefinition ()
        /// Dispid: 1610809479
        /// Member Of: Agilent.TestExecSL.Interop.CyreLinEditors.ParameterBlockEditor
        /// Used by TestExec to perform validation of a parameter block definition
        /// </summary>
        [DispId(1610809479)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        bool ValidateParameterBlockDefinition(
                        [In] int ParameterBlockHandle,
                        [In] [Optional] [DefaultParameterValue(0)] int PillsHandle,
                        [In] [Out] [Optional] ref bool PillsAdded);

        /// <summary>
        /// ValidateParameterBlock ()
        /// Dispid: 1610809480
        /// Member Of: Agilent.TestExecSL.Interop.CyreLinEditors.ParameterBlockEditor
        /// Used by TestExec to perform validation of a parameter block
        /// </summary>
        [DispId(1610809480)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        bool ValidateParameterBlock(
                        [In] int ParameterBlockHandle,
                        [In] [Optional] [DefaultParameterValue(0)] int PillsHandle,
                        [In] [Out] [Optional] ref bool PillsAdded);

        /// <summary>
        /// ValidateSymbolTable ()
        /// Dispid: 1610809481
        /// Member Of: Agilent.TestExecSL.Interop.CyreLinEditors.ParameterBlockEditor
        /// Used by TestExec to perform validation of a symbol table
        /// </summary>
        [DispId(1610809481)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        bool ValidateSymbolTable(
                        [In] int SymbolTableHandle,
                        [In] [Optional] [DefaultParameterValue(0)] int PillsHandle,
                        [In] [Out] [Optional] ref bool PillsAdded);

        /// <summary>
        /// ValidateActionCall ()
        /// Dispid: 1610809482
        /// Member Of: Agilent.TestExecSL.Interop.CyreLinEditors.ParameterBlockEditor
        /// Used by TestExec to perform validation of an action call
        /// </summary>
        [DispId(1610809482)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        bool ValidateActionCall(
                        [In] int ActualParameterBlockHandle,
                        [In] int DefaultParameterBlockHandle,
                        [In] [Optional] [DefaultParameterValue(0)] int PillsHandle,
                        [In] [Out] [Optional] ref bool PillsAdded);

        /// <summary>
        /// ShowProblem ()
        /// Dispid: 1610809483
        /// Member Of: Agilent.TestExecSL.Interop.CyreLinEditors.ParameterBlockEditor
        /// Asks the Pills manager to show details of the Pills
        /// </summary>
        [DispId(1610809483)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void ShowProblem(
                        [In] [Out] [Optional] [DefaultParameterValue(0)] ref int PillHandle);

        /// <summary>
        /// EndInplaceEditing ()
        /// Dispid: 1610809484
        /// Member Of: Agilent.TestExecSL.Interop.CyreLinEditors.ParameterBlockEditor
        /// </summary>
        [DispId(1610809484)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void EndInplaceEditing(
                        [In] [Optional] [DefaultParameterValue(true)] bool bAcceptChanges);

        /// <summary>
        /// UndoEnabled (read-only)
        /// Dispid: 1745027072
        /// Member Of: Agilent.TestExecSL.Interop.CyreLinEditors.ParameterBlockEditor
        /// TRUE if the last command can undone.
        /// </summary>
        [DispId(1745027072)]
        bool UndoEnabled
        {
            // UndoEnabled reports whether Undo has a command to reverse. Undo is documented to act
            // only when this is true, so callers should check it first rather than call Undo
            // blindly.
            [MethodImpl(MethodImplOptions.InternalCall)]
            [DispId(1745027072)]
            get;
        }

        /// <summary>
        /// Undo ()
        /// Dispid: 1610809493
        /// Member Of: Agilent.TestExecSL.Interop.CyreLinEditors.ParameterBlockEditor
        /// Undo the last command if UndoEnabled is TRUE.
        /// </summary>
        [DispId(1610809493)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void Undo();

        /// <summary>
        /// Comment (read-only)
        /// Dispid: 1745027228
        /// Member Of: Agilent.TestExecSL.Interop.CyreLinEditors.ParameterBlockEditor
        /// Returns the comment of this parameter.
        /// </summary>
        [DispId(1745027228)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string get_Comment(
                        [In] [Optional] [DefaultParameterValue(0)] short Index);

        /// <summary>
        /// CutEnabled (read-only)
        /// Dispid: 1745027227
        /// Member Of: Agilent.TestExecSL.Interop.CyreLinEditors.ParameterBlockEditor
        /// TRUE if the current editor parameter can be cut.
        /// </summary>
        [DispId(1745027227)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        bool get_CutEnabled(
                        [In] [Optional] [DefaultParameterValue(0)] short Index);

        /// <summary>
        /// Cut ()
        /// Dispid: 1610809615
        /// Member Of: Agilent.TestExecSL.Interop.CyreLinEditors.ParameterBlockEditor
        /// Cut the current editor parameter.
        /// </summary>
        [DispId(1610809615)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void Cut(
                        [In] [Optional] [DefaultParameterValue(0)] short Index);

        /// <summary>
        /// CopyEnabled (read-only)
        /// Dispid: 1745027226
        /// Member Of: Agilent.TestExecSL.Interop.CyreLinEditors.ParameterBlockEditor
        /// TRUE if the current parameter can be copied
        /// </summary>
        [DispId(1745027226)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        bool get_CopyEnabled(
                        [In] [Optional] [DefaultParameterValue(0)] short Index);

        /// <summary>
        /// Copy ()
        /// Dispid: 1610809616
        /// Member Of: Agilent.TestExecSL.Interop.CyreLinEditors.ParameterBlockEditor
        /// Copy the current editor parameter.
        /// </summary>
        [DispId(1610809616)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void Copy(
                        [In] [Optional] [DefaultParameterValue(0)] short Index);

        /// <summary>
        /// PasteEnabled (read-only)
        /// Dispid: 1745027225
        /// Member Of: Agilent.TestExecSL.Interop.CyreLinEditors.ParameterBlockEditor
        /// TRUE if the Clipboard data can be pasted to the current location
        /// </summary>
        [DispId(1745027225)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        bool get_PasteEnabled(
                        [In] [Optional] [DefaultParameterValue(0)] short Index);

        /// <summary>
        /// Paste ()
        /// Dispid: 1610809618
        /// Member Of: Agilent.TestExecSL.Interop.CyreLinEditors.ParameterBlockEditor
        /// Pastes the clipboard data into the current location
        /// </summary>
        [DispId(1610809618)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void Paste(
                        [In] [Optional] [DefaultParameterValue(0)] short Index);

        /// <summary>
        /// ReferenceSymbolEnabled (read-only)
        /// Dispid: 1745027224
        /// Member Of: Agilent.TestExecSL.Interop.CyreLinEditors.ParameterBlockEditor
        /// If the table is the Actual parameter block of an Action call, returns TRUE if is possible
        /// to reference the specifed row of the Action call
        /// </summary>
        [DispId(1745027224)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        bool get_ReferenceSymbolEnabled(
                        [In] [Optional] [DefaultParameterValue(0)] short Index);

        /// <summary>
        /// ReferenceSymbol ()
        /// Dispid: 1610809619
        /// Member Of: Agilent.TestExecSL.Interop.CyreLinEditors.ParameterBlockEditor
        /// Set the called symbol in the Actual Parameter block.  If the Value and expression are
        /// both omitted and index = 0 the insert point is moved down to the next row.
        /// </summary>
        [DispId(1610809619)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void ReferenceSymbol(
                        [In] [Optional] [DefaultParameterValue(0)] short Index,
                        [In] [MarshalAs(UnmanagedType.BStr)] [Optional] [DefaultParameterValue("")] string SymbolName,
                        [In] [MarshalAs(UnmanagedType.BStr)] [Optional] [DefaultParameterValue("")] string TableName);

        /// <summary>
        /// EditParameterBlockDefinition2 ()
        /// Dispid: 1610809740
        /// Member Of: Agilent.TestExecSL.Interop.CyreLinEditors.ParameterBlockEditor
        /// Used by TestExec to edit a parameter block
        /// </summary>
        [DispId(1610809740)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void EditParameterBlockDefinition2(
                        [In] int ParameterBlockDefinitionHandle,
                        [In] [Optional] [DefaultParameterValue(true)] bool ReadOnly,
                        [In] [Optional] [DefaultParameterValue(true)] bool BrowseOnly,
                        [In] [Optional] [DefaultParameterValue(true)] bool LimitedDesign);

        /// <summary>
        /// SetParameterSelect ()
        /// Dispid: 1610809883
        /// Member Of: Agilent.TestExecSL.Interop.CyreLinEditors.ParameterBlockEditor
        /// Selects a parameter in the window
        /// </summary>
        [DispId(1610809883)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void SetParameterSelect(
                        [In] short ParameterId,
                        [In] bool OnlyParent,
                        [In] [Optional] [DefaultParameterValue(-1)] short ArrayIndex1,
                        [In] [Optional] [DefaultParameterValue(-1)] short ArrayIndex2);
    }
}
