/*
 * Declares managed wrappers for a group of COM classes that edit and evaluate structured data.
 * Each class is marked ComImport and each method is an extern InternalCall with no managed body,
 * so the runtime forwards every call to the underlying COM object and raises a failing HRESULT as
 * an exception. The editor classes hand out struct-editing, runtime-evaluation and dialog-editor
 * interfaces. Struct editing passes TCStructEditFields and TCStructEditField objects through
 * in/out references, while data, parameter blocks and symbols cross as int handles. Warning CS0108
 * (a member hides an inherited member without the new modifier) is silenced up to the restore at
 * the end.
 */
#pragma warning disable 108

namespace Agilent.TestExecSL.Interop.CyreLinEditors {

    /// <summary>
    /// The runtime creates this class through COM using the GUID below, so it must stay equal to
    /// the registered class identifier. Changing it makes creation fail.
    /// </summary>
    [global::System.Runtime.InteropServices.ComImportAttribute()]
    [global::System.Runtime.InteropServices.GuidAttribute("F02E2A86-F757-11D2-962B-0060B087235D")]
    [global::System.Runtime.InteropServices.ClassInterfaceAttribute(global::System.Runtime.InteropServices.ClassInterfaceType.None)]
    [global::System.Runtime.InteropServices.ComSourceInterfacesAttribute("Agilent.TestExecSL.Interop.CyreLinEditors.__StringEditor\0\0")]
    [global::System.Runtime.InteropServices.TypeLibTypeAttribute((global::System.Runtime.InteropServices.TypeLibTypeFlags.FLicensed | global::System.Runtime.InteropServices.TypeLibTypeFlags.FControl))]
    public class StringEditorClass : _StringEditor, StringEditor, __StringEditor_Event, _TCStructEditing, _TCRuntimeDataEvaluation {
        
        /// <summary>
        /// Calls made through IDispatch resolve by DispId, not by name. Renumbering any DispId in
        /// this class breaks late-bound callers even though early-bound calls still compile.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [return: global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.Interface)]
        [global::System.Runtime.InteropServices.DispIdAttribute(1610809491)]
        public virtual extern _TCStructEditing GetDirect();
        
        /// <summary>
        /// The editor is marshaled back as IDispatch and typed as object, so callers must cast it
        /// or call it late-bound.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [return: global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.IDispatch)]
        [global::System.Runtime.InteropServices.DispIdAttribute(1610809492)]
        public virtual extern object GetEditor();
        
        /// <summary>
        /// Returns the runtime-evaluation interface as an early-bound interface pointer rather than
        /// as IDispatch. This class also lists _TCRuntimeDataEvaluation among its interfaces, so
        /// Bind, Evaluate, Scan and Unbind can be called on the returned reference or directly on
        /// this object. Its DispId is one above GetEditor's and completes the run 1610809491 to
        /// 1610809493 that the three accessors share.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [return: global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.Interface)]
        [global::System.Runtime.InteropServices.DispIdAttribute(1610809493)]
        public virtual extern _TCRuntimeDataEvaluation GetRuntime();
        
        /// <summary>
        /// This member and those after it carry no DispId because they are reached through the
        /// _TCStructEditing and _TCRuntimeDataEvaluation vtables. Their order and signatures must
        /// match those interfaces.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void DeclareFields([global::System.Runtime.InteropServices.InAttribute()] int DataHandle, [global::System.Runtime.InteropServices.InAttribute()] [global::System.Runtime.InteropServices.OutAttribute()] [global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.Interface)] ref TCStructEditFields Fields);
        
        /// <summary>
        /// GetField and DeclareField have exactly the same parameter list: an int handle followed
        /// by an in/out field reference. The compiler therefore cannot catch the two being swapped,
        /// and only their slot position tells them apart. After the call the caller's field
        /// variable holds whatever the COM side wrote back, and a null interface pointer arrives as
        /// null.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void GetField([global::System.Runtime.InteropServices.InAttribute()] int DataHandle, [global::System.Runtime.InteropServices.InAttribute()] [global::System.Runtime.InteropServices.OutAttribute()] [global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.Interface)] ref TCStructEditField Field);
        
        /// <summary>
        /// DeclareField has the same signature as GetField above. Keeping this declaration directly
        /// after GetField keeps the slot order. The Field reference goes in as an interface
        /// pointer, and the variable is replaced by whatever the callee returns.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void DeclareField([global::System.Runtime.InteropServices.InAttribute()] int DataHandle, [global::System.Runtime.InteropServices.InAttribute()] [global::System.Runtime.InteropServices.OutAttribute()] [global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.Interface)] ref TCStructEditField Field);
        
        /// <summary>
        /// Field and Refresh are in/out. The COM side may replace the field object and set Refresh,
        /// so callers should read both back after the call rather than keep the references they
        /// passed in.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void FieldChanged([global::System.Runtime.InteropServices.InAttribute()] int DataHandle, [global::System.Runtime.InteropServices.InAttribute()] [global::System.Runtime.InteropServices.OutAttribute()] [global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.Interface)] ref TCStructEditField Field, [global::System.Runtime.InteropServices.InAttribute()] bool PostEdits, [global::System.Runtime.InteropServices.InAttribute()] [global::System.Runtime.InteropServices.OutAttribute()] ref bool Refresh);
        
        /// <summary>
        /// Data and parameter blocks travel as 32-bit int handles, not as managed objects. The
        /// caller owns them and has to keep them valid for the whole call.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void Bind([global::System.Runtime.InteropServices.InAttribute()] int DataHandle, [global::System.Runtime.InteropServices.InAttribute()] int ParmBlockHandle);
        
        /// <summary>
        /// Bind, Evaluate, Scan and Unbind all take the same two int handles and return nothing.
        /// Any two of them can be reordered without a compile error, and calls then land on the
        /// wrong slot. Results can only come from what the COM side does with the data behind the
        /// handles, and a failure surfaces as an exception.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void Evaluate([global::System.Runtime.InteropServices.InAttribute()] int DataHandle, [global::System.Runtime.InteropServices.InAttribute()] int ParmBlockHandle);
        
        /// <summary>
        /// Scan takes the same handle pair as Evaluate. A handle is a plain 32-bit int, so a zero
        /// or a handle from a different block still compiles and is sent unchanged. Whether it is
        /// accepted is decided on the COM side.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void Scan([global::System.Runtime.InteropServices.InAttribute()] int DataHandle, [global::System.Runtime.InteropServices.InAttribute()] int ParmBlockHandle);
        
        /// <summary>
        /// Unbind closes the member list. The list runs in the same order as the class's interface
        /// list: the _StringEditor accessors first, then the four _TCStructEditing members, then
        /// the four _TCRuntimeDataEvaluation members, ending here.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void Unbind([global::System.Runtime.InteropServices.InAttribute()] int DataHandle, [global::System.Runtime.InteropServices.InAttribute()] int ParmBlockHandle);
    }

    /// <summary>
    /// This GUID also has to match the registered class. Unlike StringEditorClass, this class does
    /// not list _TCRuntimeDataEvaluation, although GetRuntime still returns one.
    /// </summary>
    [global::System.Runtime.InteropServices.ComImportAttribute()]
    [global::System.Runtime.InteropServices.GuidAttribute("F02E2A7A-F757-11D2-962B-0060B087235D")]
    [global::System.Runtime.InteropServices.ClassInterfaceAttribute(global::System.Runtime.InteropServices.ClassInterfaceType.None)]
    [global::System.Runtime.InteropServices.ComSourceInterfacesAttribute("Agilent.TestExecSL.Interop.CyreLinEditors.__SwitchPathEditor\0\0")]
    [global::System.Runtime.InteropServices.TypeLibTypeAttribute((global::System.Runtime.InteropServices.TypeLibTypeFlags.FLicensed | global::System.Runtime.InteropServices.TypeLibTypeFlags.FControl))]
    public class SwitchPathEditorClass : _SwitchPathEditor, SwitchPathEditor, __SwitchPathEditor_Event, _TCStructEditing {
        
        /// <summary>
        /// SwitchPathEditorClass numbers its accessors from 1610810001, a range separate from
        /// StringEditorClass's 1610809491 block. GetDirect returns the struct-editing interface.
        /// This class also implements that interface itself, so DeclareFields and the other editing
        /// members can be reached through the returned reference or directly on the instance.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [return: global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.Interface)]
        [global::System.Runtime.InteropServices.DispIdAttribute(1610810001)]
        public virtual extern _TCStructEditing GetDirect();
        
        /// <summary>
        /// The DispIds here follow a different order from StringEditorClass: GetRuntime comes
        /// before GetEditor. Each class keeps the numbering of its own interface, so they must not
        /// be aligned with each other.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [return: global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.Interface)]
        [global::System.Runtime.InteropServices.DispIdAttribute(1610810002)]
        public virtual extern _TCRuntimeDataEvaluation GetRuntime();
        
        /// <summary>
        /// As with StringEditorClass.GetEditor, the result comes back as an IDispatch pointer held
        /// in an object. Offsets from GetDirect differ, though: 1610809492 − 1610809491 = 1 there,
        /// but 1610810003 − 1610810001 = 2 here. A caller that derives DispIds by offset must
        /// therefore do so per class.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [return: global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.IDispatch)]
        [global::System.Runtime.InteropServices.DispIdAttribute(1610810003)]
        public virtual extern object GetEditor();
        
        /// <summary>
        /// These members have no DispId because they implement the _TCStructEditing vtable slots.
        /// Their order and signatures must match that interface.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void DeclareFields([global::System.Runtime.InteropServices.InAttribute()] int DataHandle, [global::System.Runtime.InteropServices.InAttribute()] [global::System.Runtime.InteropServices.OutAttribute()] [global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.Interface)] ref TCStructEditFields Fields);
        
        /// <summary>
        /// GetField and DeclareField below share one signature, so their relative order is the only
        /// thing that distinguishes them at the vtable. The field reference is in/out, and the
        /// callee's result replaces it.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void GetField([global::System.Runtime.InteropServices.InAttribute()] int DataHandle, [global::System.Runtime.InteropServices.InAttribute()] [global::System.Runtime.InteropServices.OutAttribute()] [global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.Interface)] ref TCStructEditField Field);
        
        /// <summary>
        /// DeclareField follows GetField. Its DataHandle is a raw int with no check on this side,
        /// so zero or a stale value reaches the COM side as given.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void DeclareField([global::System.Runtime.InteropServices.InAttribute()] int DataHandle, [global::System.Runtime.InteropServices.InAttribute()] [global::System.Runtime.InteropServices.OutAttribute()] [global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.Interface)] ref TCStructEditField Field);
        
        /// <summary>
        /// This is the last member, so SwitchPathEditorClass stops after the four _TCStructEditing
        /// slots and declares no Bind, Evaluate, Scan or Unbind of its own. Through this wrapper,
        /// runtime evaluation is reached via the reference GetRuntime returns. PostEdits is passed
        /// by value and is not written back, unlike Field and Refresh.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void FieldChanged([global::System.Runtime.InteropServices.InAttribute()] int DataHandle, [global::System.Runtime.InteropServices.InAttribute()] [global::System.Runtime.InteropServices.OutAttribute()] [global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.Interface)] ref TCStructEditField Field, [global::System.Runtime.InteropServices.InAttribute()] bool PostEdits, [global::System.Runtime.InteropServices.InAttribute()] [global::System.Runtime.InteropServices.OutAttribute()] ref bool Refresh);
    }

    /// <summary>
    /// This class is flagged only as a control, without FLicensed, so creating it does not go
    /// through the licensing path.
    /// </summary>
    [global::System.Runtime.InteropServices.ComImportAttribute()]
    [global::System.Runtime.InteropServices.GuidAttribute("9D1EBE30-5959-11D3-9639-0060B087235D")]
    [global::System.Runtime.InteropServices.ClassInterfaceAttribute(global::System.Runtime.InteropServices.ClassInterfaceType.None)]
    [global::System.Runtime.InteropServices.ComSourceInterfacesAttribute("Agilent.TestExecSL.Interop.CyreLinEditors.__SymbolDialogs\0\0")]
    [global::System.Runtime.InteropServices.TypeLibTypeAttribute(global::System.Runtime.InteropServices.TypeLibTypeFlags.FControl)]
    public class SymbolDialogsClass : _SymbolDialogs, SymbolDialogs, __SymbolDialogs_Event {
        
        /// <summary>
        /// The string result is marshaled as a BSTR and freed by the interop layer after it is
        /// copied into a managed string.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [return: global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.BStr)]
        [global::System.Runtime.InteropServices.DispIdAttribute(1610809346)]
        public virtual extern string InsertNewSymbolDialog(
                        [global::System.Runtime.InteropServices.InAttribute()] [global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.BStr)] string SymbolTable, 
                        [global::System.Runtime.InteropServices.InAttribute()] [global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.BStr)] string DataType = "");
        
        /// <summary>
        /// All four arguments are optional and default to empty strings. Arguments bind by
        /// position, so supplying a later one means supplying every earlier one.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [return: global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.BStr)]
        [global::System.Runtime.InteropServices.DispIdAttribute(1610809347)]
        public virtual extern string ReferenceSymbolDialog(
                        [global::System.Runtime.InteropServices.InAttribute()] [global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.BStr)] string DataType = "", 
                        [global::System.Runtime.InteropServices.InAttribute()] [global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.BStr)] string SelectTable = "", 
                        [global::System.Runtime.InteropServices.InAttribute()] [global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.BStr)] string SelectSymbol = "", 
                        [global::System.Runtime.InteropServices.InAttribute()] [global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.BStr)] string Separator = "");
    }

    [global::System.Runtime.InteropServices.ComImportAttribute()]
    [global::System.Runtime.InteropServices.GuidAttribute("F02E2A5A-F757-11D2-962B-0060B087235D")]
    [global::System.Runtime.InteropServices.ClassInterfaceAttribute(global::System.Runtime.InteropServices.ClassInterfaceType.None)]
    [global::System.Runtime.InteropServices.ComSourceInterfacesAttribute("Agilent.TestExecSL.Interop.CyreLinEditors.__SymbolSelector\0\0")]
    [global::System.Runtime.InteropServices.TypeLibTypeAttribute(global::System.Runtime.InteropServices.TypeLibTypeFlags.FControl)]
    public partial class SymbolSelectorClass : _SymbolSelector, SymbolSelector, __SymbolSelector_Event {
        
        /// <summary>
        /// Refresh takes no arguments and returns nothing, so a failure on the COM side shows up
        /// only as an exception. It is a different method from TCDialogDataEditingClass.Refresh,
        /// which belongs to another interface under DispId 1610809364.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [global::System.Runtime.InteropServices.DispIdAttribute(1610809456)]
        public virtual extern void Refresh();
        
        /// <summary>
        /// The string address is taken as a 32-bit int. The caller must pass a pointer value that
        /// fits in an int, and the memory must stay alive until the call returns.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [return: global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.BStr)]
        [global::System.Runtime.InteropServices.DispIdAttribute(1610809460)]
        public virtual extern string ConvertLpcstrToString([global::System.Runtime.InteropServices.InAttribute()] int lpszString);
    }

    /// <summary>
    /// This class lists no event source, so no events can be sunk from it through these wrappers.
    /// </summary>
    [global::System.Runtime.InteropServices.ComImportAttribute()]
    [global::System.Runtime.InteropServices.GuidAttribute("F02E2A74-F757-11D2-962B-0060B087235D")]
    [global::System.Runtime.InteropServices.ClassInterfaceAttribute(global::System.Runtime.InteropServices.ClassInterfaceType.None)]
    public class TCDialogDataEditingClass : _TCDialogDataEditing, TCDialogDataEditing {
        
        /// <summary>
        /// Height and Width are passed by reference in and out. The callee writes the recommended
        /// size into the caller's variables.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [global::System.Runtime.InteropServices.DispIdAttribute(1610809358)]
        public virtual extern void GetRecommendedSize([global::System.Runtime.InteropServices.InAttribute()] [global::System.Runtime.InteropServices.OutAttribute()] ref int Height, [global::System.Runtime.InteropServices.InAttribute()] [global::System.Runtime.InteropServices.OutAttribute()] ref int Width);
        
        /// <summary>
        /// The three optional arguments are in/out references. When a caller omits them, the
        /// declared defaults are passed (0, true, true), and any value the callee writes back is
        /// discarded.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [global::System.Runtime.InteropServices.DispIdAttribute(1610809359)]
        public virtual extern void EditData(
                        [global::System.Runtime.InteropServices.InAttribute()] [global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.Interface)] TCDialogDataEditorSite EditorSite, 
                        [global::System.Runtime.InteropServices.InAttribute()] int DataHandle, 
                        [global::System.Runtime.InteropServices.InAttribute()] [global::System.Runtime.InteropServices.OutAttribute()] [global::System.Runtime.InteropServices.OptionalAttribute()] [global::System.Runtime.InteropServices.DefaultParameterValueAttribute(0)] ref int DefaultDataHandle, 
                        [global::System.Runtime.InteropServices.InAttribute()] [global::System.Runtime.InteropServices.OutAttribute()] [global::System.Runtime.InteropServices.OptionalAttribute()] [global::System.Runtime.InteropServices.DefaultParameterValueAttribute(true)] ref bool DesignTime, 
                        [global::System.Runtime.InteropServices.InAttribute()] [global::System.Runtime.InteropServices.OutAttribute()] [global::System.Runtime.InteropServices.OptionalAttribute()] [global::System.Runtime.InteropServices.DefaultParameterValueAttribute(true)] ref bool ReadOnly);
        
        /// <summary>
        /// Every optional handle defaults to 0, and all three flags default to true. A call that
        /// gives only the site and handle therefore opens the parameter in design-time,
        /// output-definition, read-only mode.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [global::System.Runtime.InteropServices.DispIdAttribute(1610809360)]
        public virtual extern void EditParameter(
                        [global::System.Runtime.InteropServices.InAttribute()] [global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.Interface)] TCDialogDataEditorSite EditorSite, 
                        [global::System.Runtime.InteropServices.InAttribute()] int ParameterHandle, 
                        [global::System.Runtime.InteropServices.InAttribute()] int DefaultParameterHandle = 0, 
                        [global::System.Runtime.InteropServices.InAttribute()] int LocalsParmBlockHandle = 0, 
                        [global::System.Runtime.InteropServices.InAttribute()] bool DesignTime = true, 
                        [global::System.Runtime.InteropServices.InAttribute()] bool OutputDefinition = true, 
                        [global::System.Runtime.InteropServices.InAttribute()] bool ReadOnly = true);
        
        /// <summary>
        /// DesignTime and ReadOnly both default to true, so omitting them opens the symbol
        /// read-only.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [global::System.Runtime.InteropServices.DispIdAttribute(1610809361)]
        public virtual extern void EditSymbol(
                        [global::System.Runtime.InteropServices.InAttribute()] [global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.Interface)] TCDialogDataEditorSite EditorSite, 
                        [global::System.Runtime.InteropServices.InAttribute()] int SymbolHandle, 
                        [global::System.Runtime.InteropServices.InAttribute()] bool DesignTime = true, 
                        [global::System.Runtime.InteropServices.InAttribute()] bool ReadOnly = true);
        
        /// <summary>
        /// AcceptEdit and CancelEdit take no arguments, so any target they act on is determined on
        /// the COM side, not by a handle passed here. DispId 1610809362 is also used by
        /// TCRuntimeDataEvaluationClass.Scan. The two never collide because each number is resolved
        /// on its own interface.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [global::System.Runtime.InteropServices.DispIdAttribute(1610809362)]
        public virtual extern void AcceptEdit();
        
        /// <summary>
        /// CancelEdit is numbered 1610809363, directly after AcceptEdit.
        /// TCDialogDataEditorSiteClass has methods with the same names at 1610809348 and
        /// 1610809349. Name-based late binding finds the right one on each object, but cached
        /// numbers do not carry over between the two classes.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [global::System.Runtime.InteropServices.DispIdAttribute(1610809363)]
        public virtual extern void CancelEdit();
        
        /// <summary>
        /// Refresh is the last of the seven methods, which run from 1610809358 to 1610809364 in
        /// declaration order. It takes no arguments.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [global::System.Runtime.InteropServices.DispIdAttribute(1610809364)]
        public virtual extern void Refresh();
    }

    /// <summary>
    /// AcceptEdit and CancelEdit here use DispIds that also appear on other classes. DispIds only
    /// have to be unique within one interface, so the overlap is expected.
    /// </summary>
    [global::System.Runtime.InteropServices.ComImportAttribute()]
    [global::System.Runtime.InteropServices.GuidAttribute("F02E2A72-F757-11D2-962B-0060B087235D")]
    [global::System.Runtime.InteropServices.ClassInterfaceAttribute(global::System.Runtime.InteropServices.ClassInterfaceType.None)]
    public class TCDialogDataEditorSiteClass : _TCDialogDataEditorSite, TCDialogDataEditorSite {
        
        /// <summary>
        /// This class implements TCDialogDataEditorSite, so an instance can be passed as the
        /// EditorSite argument of EditData, EditParameter and EditSymbol. AcceptEdit takes no
        /// arguments and returns nothing.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [global::System.Runtime.InteropServices.DispIdAttribute(1610809348)]
        public virtual extern void AcceptEdit();
        
        /// <summary>
        /// CancelEdit at 1610809349 is the only other member. The site exposes just these two calls
        /// and declares no event source.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [global::System.Runtime.InteropServices.DispIdAttribute(1610809349)]
        public virtual extern void CancelEdit();
    }

    /// <summary>
    /// Stand-alone wrapper for the runtime-evaluation interface. Unlike the editor classes above,
    /// it carries no TypeLibType flags and lists no event source. All four of its methods take a
    /// data handle and a parameter-block handle, both plain ints that the wrapper passes through
    /// unchanged.
    /// </summary>
    [global::System.Runtime.InteropServices.ComImportAttribute()]
    [global::System.Runtime.InteropServices.GuidAttribute("F02E2AB4-F757-11D2-962B-0060B087235D")]
    [global::System.Runtime.InteropServices.ClassInterfaceAttribute(global::System.Runtime.InteropServices.ClassInterfaceType.None)]
    public class TCRuntimeDataEvaluationClass : _TCRuntimeDataEvaluation, TCRuntimeDataEvaluation {
        
        /// <summary>
        /// These DispIds are this interface's own. StringEditorClass reaches the same operations
        /// through the vtable, not by these numbers.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [global::System.Runtime.InteropServices.DispIdAttribute(1610809360)]
        public virtual extern void Bind([global::System.Runtime.InteropServices.InAttribute()] int DataHandle, [global::System.Runtime.InteropServices.InAttribute()] int ParmBlockHandle);
        
        /// <summary>
        /// Evaluate is numbered 1610809361, one above Bind. The same number belongs to
        /// TCDialogDataEditingClass.EditSymbol, which causes no conflict because DispIds resolve
        /// per interface.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [global::System.Runtime.InteropServices.DispIdAttribute(1610809361)]
        public virtual extern void Evaluate([global::System.Runtime.InteropServices.InAttribute()] int DataHandle, [global::System.Runtime.InteropServices.InAttribute()] int ParmBlockHandle);
        
        /// <summary>
        /// Scan follows Evaluate at 1610809362. Its signature is identical to its neighbours', so a
        /// late-bound call made with the wrong DispId still passes two ints and silently runs a
        /// different operation.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [global::System.Runtime.InteropServices.DispIdAttribute(1610809362)]
        public virtual extern void Scan([global::System.Runtime.InteropServices.InAttribute()] int DataHandle, [global::System.Runtime.InteropServices.InAttribute()] int ParmBlockHandle);
        
        /// <summary>
        /// Unbind closes the run at 1610809363. The method is declared void, so a failing result
        /// from the COM side is raised as an exception instead of being returned.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [global::System.Runtime.InteropServices.DispIdAttribute(1610809363)]
        public virtual extern void Unbind([global::System.Runtime.InteropServices.InAttribute()] int DataHandle, [global::System.Runtime.InteropServices.InAttribute()] int ParmBlockHandle);
    }

    /// <summary>
    /// DefaultMember makes Text the default member, so late-bound access to the object without a
    /// member name reads or writes Text.
    /// </summary>
    [global::System.Reflection.DefaultMemberAttribute("Text")]
    [global::System.Runtime.InteropServices.ComImportAttribute()]
    [global::System.Runtime.InteropServices.GuidAttribute("F02E2A60-F757-11D2-962B-0060B087235D")]
    [global::System.Runtime.InteropServices.ClassInterfaceAttribute(global::System.Runtime.InteropServices.ClassInterfaceType.None)]
    public class TCStructEditFieldClass : _TCStructEditField, TCStructEditField {
        
        /// <summary>
        /// Turns a C string address into a managed string that arrives as a BSTR. Related
        /// conversions exist on SymbolSelectorClass (1610809460) and TCStructEditFieldsClass
        /// (1610809403) under other DispIds. A late-bound caller must use the number that belongs
        /// to the object it actually holds.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [return: global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.BStr)]
        [global::System.Runtime.InteropServices.DispIdAttribute(1610809389)]
        public virtual extern string ConvertLpcstrToString([global::System.Runtime.InteropServices.InAttribute()] int lpszString);
    }

    /// <summary>
    /// Wrapper exposing only Add and Clear, at the consecutive DispIds 1610809352 and 1610809353.
    /// It lists no event source.
    /// </summary>
    [global::System.Runtime.InteropServices.ComImportAttribute()]
    [global::System.Runtime.InteropServices.GuidAttribute("F02E2A5E-F757-11D2-962B-0060B087235D")]
    [global::System.Runtime.InteropServices.ClassInterfaceAttribute(global::System.Runtime.InteropServices.ClassInterfaceType.None)]
    public class TCStructEditFieldEnumsClass : _TCStructEditFieldEnums, TCStructEditFieldEnums {
        
        /// <summary>
        /// Index defaults to -1 when the caller gives none. Any other value is passed to the COM
        /// side unchanged.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [global::System.Runtime.InteropServices.DispIdAttribute(1610809352)]
        public virtual extern void Add([global::System.Runtime.InteropServices.InAttribute()] [global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.BStr)] string Enumeration, [global::System.Runtime.InteropServices.InAttribute()] int Index = -1);
        
        /// <summary>
        /// Clear takes no arguments and returns nothing, so the caller gets no count or status
        /// back. An error comes only as an exception.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [global::System.Runtime.InteropServices.DispIdAttribute(1610809353)]
        public virtual extern void Clear();
    }

    [global::System.Runtime.InteropServices.ComImportAttribute()]
    [global::System.Runtime.InteropServices.GuidAttribute("F02E2A62-F757-11D2-962B-0060B087235D")]
    [global::System.Runtime.InteropServices.ClassInterfaceAttribute(global::System.Runtime.InteropServices.ClassInterfaceType.None)]
    public class TCStructEditFieldsClass : _TCStructEditFields, TCStructEditFields, _TCStructEditing {
        
        /// <summary>
        /// Indentation defaults to 0 and BitmapName to an empty string. IDispatchConstant on Bitmap
        /// means an omitted picture is passed as a dispatch-typed missing value rather than as a
        /// null interface.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [return: global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.Interface)]
        [global::System.Runtime.InteropServices.DispIdAttribute(1610809401)]
        public virtual extern TCStructEditField Add(
                        [global::System.Runtime.InteropServices.InAttribute()] [global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.BStr)] string Caption, 
                        [global::System.Runtime.InteropServices.InAttribute()] [global::System.Runtime.InteropServices.OptionalAttribute()] [global::System.Runtime.InteropServices.DefaultParameterValueAttribute(((short)(0)))] short Indentation, 
                        [global::System.Runtime.InteropServices.InAttribute()] [global::System.Runtime.InteropServices.OptionalAttribute()] [global::System.Runtime.InteropServices.DefaultParameterValueAttribute("")] [global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.BStr)] string BitmapName, 
                        [global::System.Runtime.InteropServices.InAttribute()] [global::System.Runtime.InteropServices.OptionalAttribute()] [global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.Interface)] [global::System.Runtime.CompilerServices.IDispatchConstantAttribute()] stdole.StdPicture Bitmap);
        
        /// <summary>
        /// get_Age and set_Age share one DispId because they form the get and put halves of a
        /// single property.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [global::System.Runtime.CompilerServices.SpecialName()]
        [global::System.Runtime.InteropServices.DispIdAttribute(1745027119)]
        public virtual extern int get_Age();
        
        /// <summary>
        /// The setter takes its value by reference, so the argument must be a variable, not a
        /// literal.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [global::System.Runtime.CompilerServices.SpecialName()]
        [global::System.Runtime.InteropServices.DispIdAttribute(1745027119)]
        public virtual extern void set_Age([global::System.Runtime.InteropServices.InAttribute()] [global::System.Runtime.InteropServices.OutAttribute()] ref int value);
        
        /// <summary>
        /// Tag is returned as a VARIANT (UnmanagedType.Struct) and can therefore hold any
        /// COM-compatible value.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [return: global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.Struct)]
        [global::System.Runtime.CompilerServices.SpecialName()]
        [global::System.Runtime.InteropServices.DispIdAttribute(1745027103)]
        public virtual extern object get_Tag();
        
        /// <summary>
        /// Tag has both a let and a set accessor on one DispId. Let assigns a value, while set
        /// assigns an object reference, so choosing the wrong one changes what is stored.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [global::System.Runtime.CompilerServices.SpecialName()]
        [global::System.Runtime.InteropServices.DispIdAttribute(1745027103)]
        public virtual extern void let_Tag([global::System.Runtime.InteropServices.InAttribute()] [global::System.Runtime.InteropServices.OutAttribute()] [global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.Struct)] ref object value);
        
        /// <summary>
        /// set_Tag assigns an object reference. It is the counterpart of let_Tag above and shares
        /// DispId 1745027103 with it. The value is an in/out VARIANT by reference, so the caller's
        /// variable may hold something different after the call.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [global::System.Runtime.CompilerServices.SpecialName()]
        [global::System.Runtime.InteropServices.DispIdAttribute(1745027103)]
        public virtual extern void set_Tag([global::System.Runtime.InteropServices.InAttribute()] [global::System.Runtime.InteropServices.OutAttribute()] [global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.Struct)] ref object value);
        
        /// <summary>
        /// The fields collection has its own address-to-string conversion at DispId 1610809403,
        /// distinct from TCStructEditFieldClass's 1610809389.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [return: global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.BStr)]
        [global::System.Runtime.InteropServices.DispIdAttribute(1610809403)]
        public virtual extern string ConvertLpcstrToString([global::System.Runtime.InteropServices.InAttribute()] int lpszString);
        
        /// <summary>
        /// These members implement _TCStructEditing through the vtable and so carry no DispId.
        /// Their order must match that interface.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void DeclareFields([global::System.Runtime.InteropServices.InAttribute()] int DataHandle, [global::System.Runtime.InteropServices.InAttribute()] [global::System.Runtime.InteropServices.OutAttribute()] [global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.Interface)] ref TCStructEditFields Fields);
        
        /// <summary>
        /// TCStructEditFieldsClass implements _TCStructEditing in addition to its own collection
        /// interface, so a fields object can be used wherever a struct-editing implementation is
        /// expected. GetField replaces the caller's field variable with the callee's result.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void GetField([global::System.Runtime.InteropServices.InAttribute()] int DataHandle, [global::System.Runtime.InteropServices.InAttribute()] [global::System.Runtime.InteropServices.OutAttribute()] [global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.Interface)] ref TCStructEditField Field);
        
        /// <summary>
        /// DeclareField matches GetField's signature exactly. For early-bound calls, only its
        /// position after GetField distinguishes the two.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void DeclareField([global::System.Runtime.InteropServices.InAttribute()] int DataHandle, [global::System.Runtime.InteropServices.InAttribute()] [global::System.Runtime.InteropServices.OutAttribute()] [global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.Interface)] ref TCStructEditField Field);
        
        /// <summary>
        /// Refresh is an in/out bool: the callee may overwrite the value passed in, so it is
        /// meaningful only after the call returns. PostEdits travels one way, to the COM side only.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void FieldChanged([global::System.Runtime.InteropServices.InAttribute()] int DataHandle, [global::System.Runtime.InteropServices.InAttribute()] [global::System.Runtime.InteropServices.OutAttribute()] [global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.Interface)] ref TCStructEditField Field, [global::System.Runtime.InteropServices.InAttribute()] bool PostEdits, [global::System.Runtime.InteropServices.InAttribute()] [global::System.Runtime.InteropServices.OutAttribute()] ref bool Refresh);
    }

    /// <summary>
    /// Stand-alone struct-editing wrapper. The editor classes reach these members through the
    /// vtable without DispIds. This class instead numbers them 1610809344 to 1610809347 in
    /// declaration order, so late-bound callers can reach them.
    /// </summary>
    [global::System.Runtime.InteropServices.ComImportAttribute()]
    [global::System.Runtime.InteropServices.GuidAttribute("F02E2A64-F757-11D2-962B-0060B087235D")]
    [global::System.Runtime.InteropServices.ClassInterfaceAttribute(global::System.Runtime.InteropServices.ClassInterfaceType.None)]
    public class TCStructEditingClass : _TCStructEditing, TCStructEditing {
        
        /// <summary>
        /// DeclareFields takes the fields collection by reference, in and out. The callee can fill
        /// it or replace the reference, so the caller's variable should be read again after the
        /// call.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [global::System.Runtime.InteropServices.DispIdAttribute(1610809344)]
        public virtual extern void DeclareFields([global::System.Runtime.InteropServices.InAttribute()] int DataHandle, [global::System.Runtime.InteropServices.InAttribute()] [global::System.Runtime.InteropServices.OutAttribute()] [global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.Interface)] ref TCStructEditFields Fields);
        
        /// <summary>
        /// GetField at 1610809345 shares its signature with DeclareField. Late-bound callers tell
        /// the two apart only by number.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [global::System.Runtime.InteropServices.DispIdAttribute(1610809345)]
        public virtual extern void GetField([global::System.Runtime.InteropServices.InAttribute()] int DataHandle, [global::System.Runtime.InteropServices.InAttribute()] [global::System.Runtime.InteropServices.OutAttribute()] [global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.Interface)] ref TCStructEditField Field);
        
        /// <summary>
        /// DeclareField sits at 1610809346. Its DataHandle is a raw int and is not checked on this
        /// side.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [global::System.Runtime.InteropServices.DispIdAttribute(1610809346)]
        public virtual extern void DeclareField([global::System.Runtime.InteropServices.InAttribute()] int DataHandle, [global::System.Runtime.InteropServices.InAttribute()] [global::System.Runtime.InteropServices.OutAttribute()] [global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.Interface)] ref TCStructEditField Field);
        
        /// <summary>
        /// FieldChanged at 1610809347 is the last struct-editing operation. Field and Refresh are
        /// written back into the caller's variables, while PostEdits is only sent.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [global::System.Runtime.InteropServices.DispIdAttribute(1610809347)]
        public virtual extern void FieldChanged([global::System.Runtime.InteropServices.InAttribute()] int DataHandle, [global::System.Runtime.InteropServices.InAttribute()] [global::System.Runtime.InteropServices.OutAttribute()] [global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.Interface)] ref TCStructEditField Field, [global::System.Runtime.InteropServices.InAttribute()] bool PostEdits, [global::System.Runtime.InteropServices.InAttribute()] [global::System.Runtime.InteropServices.OutAttribute()] ref bool Refresh);
    }
    
    /// <summary>
    /// The values are written out explicitly because they are exchanged with COM as integers.
    /// Renumbering or reordering the members changes what the COM side receives.
    /// </summary>
    [global::System.Runtime.InteropServices.GuidAttribute("D2356076-58A5-11D3-9639-0060B087235D")]
    public enum TokenType {
        
        /// <summary>
        /// Zero is the enum's default value, so an unassigned TokenType field or default(TokenType)
        /// reads as TextToken.
        /// </summary>
        TextToken = 0,
        
        /// <summary>
        /// SymbolToken is exchanged with COM as the integer 1.
        /// </summary>
        SymbolToken = 1,
        
        /// <summary>
        /// EndofLineToken is exchanged with COM as the integer 2.
        /// </summary>
        EndofLineToken = 2,
        
        /// <summary>
        /// ErrorToken is the highest named value. In C#, casting an integer outside 0 to 3 to
        /// TokenType does not fail; it yields an unnamed value. Code that receives a TokenType from
        /// COM cannot assume it is one of these four.
        /// </summary>
        ErrorToken = 3,
    }
}
#pragma warning restore 108
