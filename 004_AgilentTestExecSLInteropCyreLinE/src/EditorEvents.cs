/*
 * Declares the COM event plumbing for a family of editor controls: dispatch source interfaces
 * identified by GUID, delegate types for handlers, and per-editor _Event interfaces that .NET code
 * subscribes to. A caller adds a handler to an event on an _Event interface, and the runtime
 * passes that subscription to the provider type named in its ComEventInterface attribute. The
 * provider then connects to the editor through the source interface whose GUID matches. When the
 * editor fires an event, the call arrives through IDispatch carrying a DispId, which selects the
 * method on the source interface. A source method, its delegate type and its _Event member have to
 * change together.
 */
namespace Agilent.TestExecSL.Interop.CyreLinEditors
{
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;

    // The editors' event source interfaces that no file holds. The IDs are the ones each event provider asks its
    // connection point container for; the editors without events have empty sources.
    [ComImport, Guid("0D629A4F-DB5D-11D4-91A3-0010B5481257"), InterfaceType(ComInterfaceType.InterfaceIsIDispatch), TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FDispatchable)]
    public interface __ComplexEditor { }

    /// <summary>
    /// Each source is a dispatch interface, so events reach a sink through IDispatch::Invoke by
    /// DispId rather than through vtable slots; with no members declared, the paired _Event
    /// interface has nothing to subscribe to.
    /// </summary>
    [ComImport, Guid("0D629A49-DB5D-11D4-91A3-0010B5481257"), InterfaceType(ComInterfaceType.InterfaceIsIDispatch), TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FDispatchable)]
    public interface __InstEditor { }

    /// <summary>
    /// The GUID has to equal the interface ID the editor uses for this outgoing source, because the
    /// connection point is looked up by that ID; a wrong digit compiles fine and fails only when a
    /// handler is first added.
    /// </summary>
    [ComImport, Guid("0D629A55-DB5D-11D4-91A3-0010B5481257"), InterfaceType(ComInterfaceType.InterfaceIsIDispatch), TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FDispatchable)]
    public interface __Int32ArrayEditor { }

    [ComImport, Guid("0D629A37-DB5D-11D4-91A3-0010B5481257"), InterfaceType(ComInterfaceType.InterfaceIsIDispatch), TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FDispatchable)]
    public interface __Int32Editor { }

    [ComImport, Guid("A42E5B4C-637F-4479-BDE3-20343B38AE03"), InterfaceType(ComInterfaceType.InterfaceIsIDispatch), TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FDispatchable)]
    public interface __LifetimeEditor { }

    [ComImport, Guid("0D629A66-DB5D-11D4-91A3-0010B5481257"), InterfaceType(ComInterfaceType.InterfaceIsIDispatch), TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FDispatchable)]
    public interface __ParameterDialogs { }

    [ComImport, Guid("0D629A51-DB5D-11D4-91A3-0010B5481257"), InterfaceType(ComInterfaceType.InterfaceIsIDispatch), TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FDispatchable)]
    public interface __PointArrayEditor { }

    [ComImport, Guid("0D629A4D-DB5D-11D4-91A3-0010B5481257"), InterfaceType(ComInterfaceType.InterfaceIsIDispatch), TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FDispatchable)]
    public interface __PointEditor { }

    [ComImport, Guid("0D629A59-DB5D-11D4-91A3-0010B5481257"), InterfaceType(ComInterfaceType.InterfaceIsIDispatch), TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FDispatchable)]
    public interface __RangeArrayEditor { }

    [ComImport, Guid("0D629A57-DB5D-11D4-91A3-0010B5481257"), InterfaceType(ComInterfaceType.InterfaceIsIDispatch), TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FDispatchable)]
    public interface __RangeEditor { }

    [ComImport, Guid("0D629A53-DB5D-11D4-91A3-0010B5481257"), InterfaceType(ComInterfaceType.InterfaceIsIDispatch), TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FDispatchable)]
    public interface __Real64ArrayEditor { }

    [ComImport, Guid("0D629A39-DB5D-11D4-91A3-0010B5481257"), InterfaceType(ComInterfaceType.InterfaceIsIDispatch), TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FDispatchable)]
    public interface __Real64Editor { }

    [ComImport, Guid("64097974-5A9F-4960-BE26-1A995A1F0A31"), InterfaceType(ComInterfaceType.InterfaceIsIDispatch), TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FDispatchable)]
    public interface __ReferenceEditor { }

    [ComImport, Guid("0D629A4B-DB5D-11D4-91A3-0010B5481257"), InterfaceType(ComInterfaceType.InterfaceIsIDispatch), TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FDispatchable)]
    public interface __StringArrayEditor { }

    [ComImport, Guid("0D629A3D-DB5D-11D4-91A3-0010B5481257"), InterfaceType(ComInterfaceType.InterfaceIsIDispatch), TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FDispatchable)]
    public interface __StringEditor { }

    [ComImport, Guid("0D629A35-DB5D-11D4-91A3-0010B5481257"), InterfaceType(ComInterfaceType.InterfaceIsIDispatch), TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FDispatchable)]
    public interface __SwitchPathEditor { }

    [ComImport, Guid("0D629A64-DB5D-11D4-91A3-0010B5481257"), InterfaceType(ComInterfaceType.InterfaceIsIDispatch), TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FDispatchable)]
    public interface __SymbolDialogs { }

    /// <summary>
    /// FHidden and FDispatchable are type library flags: the interface is hidden from type browsers
    /// and is callable through IDispatch.
    /// </summary>
    [ComImport, Guid("0D629A3F-DB5D-11D4-91A3-0010B5481257"), InterfaceType(ComInterfaceType.InterfaceIsIDispatch), TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FDispatchable)]
    public interface __TCDataEditorExtender { }

    [ComImport, Guid("0D629A43-DB5D-11D4-91A3-0010B5481257"), InterfaceType(ComInterfaceType.InterfaceIsIDispatch), TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FDispatchable)]
    public interface __WaveformEditor { }

    /// <summary>
    /// The parameter block editor's six events, in the order its sink helper lists them.
    /// </summary>
    [ComImport, Guid("55840971-F415-45B1-BFCB-0BB9E252A745"), InterfaceType(ComInterfaceType.InterfaceIsIDispatch), TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable)]
    public interface __ParmBlockEditor
    {
        /// <summary>
        /// PreserveSig means no HRESULT is turned into an exception, and InternalCall leaves the
        /// body to the runtime. DispId 1 is the number the editor passes to Invoke to fire this
        /// event, so renumbering it reroutes or drops the event.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(1)]
        void ParameterSelected([In, Out, MarshalAs(UnmanagedType.BStr)] ref string A_1, [In, Out, MarshalAs(UnmanagedType.BStr)] ref string A_2);
        /// <summary>
        /// Both strings go by reference as BSTRs marked In and Out, so a value a handler assigns
        /// can travel back to the editor that raised the event.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(2)]
        void ParameterChanged([In, Out, MarshalAs(UnmanagedType.BStr)] ref string A_1, [In, Out, MarshalAs(UnmanagedType.BStr)] ref string A_2);
        /// <summary>
        /// FNonExtensible appears on this interface and on no other source in this file, and marks
        /// its member set as fixed at run time.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(3)]
        void ParameterRemoved([In, Out, MarshalAs(UnmanagedType.BStr)] ref string A_1, [In, Out, MarshalAs(UnmanagedType.BStr)] ref string A_2);
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(4)]
        void ParameterCreated([In, Out, MarshalAs(UnmanagedType.BStr)] ref string A_1, [In, Out, MarshalAs(UnmanagedType.BStr)] ref string A_2);
        /// <summary>
        /// This is the only event here with three strings; its delegate keeps the same three
        /// by-reference parameters in the same order.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(5)]
        void ParameterRenamed([In, Out, MarshalAs(UnmanagedType.BStr)] ref string A_1, [In, Out, MarshalAs(UnmanagedType.BStr)] ref string A_2, [In, Out, MarshalAs(UnmanagedType.BStr)] ref string A_3);
        /// <summary>
        /// Four Boolean flags, each by reference and In/Out like the strings. DispId 6 is the last
        /// one, so a seventh event would need a new DispId here and a matching member on
        /// __ParmBlockEditor_Event.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(6)]
        void EditingModeChanged([In, Out] ref bool EditingName, [In, Out] ref bool EditingValue, [In, Out] ref bool EditingType, [In, Out] ref bool EditingDescription);
    }

    // The handlers the sink helpers call, where no file declares them.
    [ComVisible(false)]
    public delegate void __DataTypeSelector_ChangeEventHandler(ref string NewClass);

    /// <summary>
    /// ComVisible(false) keeps these delegate types out of an exported type library, so they serve
    /// .NET subscribers only. The two ref parameters mirror ParameterSelected's In/Out BSTRs one to
    /// one.
    /// </summary>
    [ComVisible(false)]
    public delegate void __ParmBlockEditor_ParameterSelectedEventHandler(ref string A_1, ref string A_2);

    /// <summary>
    /// This has the same signature as the ParameterSelected handler but is a separate type. A
    /// delegate instance of one can't be passed where the other is expected, though one method can
    /// be bound to both.
    /// </summary>
    [ComVisible(false)]
    public delegate void __ParmBlockEditor_ParameterChangedEventHandler(ref string A_1, ref string A_2);

    [ComVisible(false)]
    public delegate void __ParmBlockEditor_ParameterRemovedEventHandler(ref string A_1, ref string A_2);

    [ComVisible(false)]
    public delegate void __ParmBlockEditor_ParameterCreatedEventHandler(ref string A_1, ref string A_2);

    /// <summary>
    /// Three strings, matching ParameterRenamed at DispId 5 in count and order.
    /// </summary>
    [ComVisible(false)]
    public delegate void __ParmBlockEditor_ParameterRenamedEventHandler(ref string A_1, ref string A_2, ref string A_3);

    /// <summary>
    /// Fields is by reference, so a handler may replace it and the caller that invoked the delegate
    /// sees the new value.
    /// </summary>
    [ComVisible(false)]
    public delegate void __ParmFieldEditor_FormatChangedEventHandler(ref TCStructEditFields Fields);

    /// <summary>
    /// Change and ErrorStatusChange share this shape, a single by-reference TCStructEditField, but
    /// keep separate delegate types.
    /// </summary>
    [ComVisible(false)]
    public delegate void __ParmFieldEditor_ChangeEventHandler(ref TCStructEditField Field);

    [ComVisible(false)]
    public delegate void __ParmFieldEditor_ErrorStatusChangeEventHandler(ref TCStructEditField Field);

    /// <summary>
    /// The message arrives by reference, so assigning to it changes the string the caller holds
    /// after the call.
    /// </summary>
    [ComVisible(false)]
    public delegate void __ParmFieldEditor_DisplayErrorEventHandler(ref string ErrorMessage);

    [ComVisible(false)]
    public delegate void __ParmNameEditor_ChangeEventHandler(ref string Name);

    [ComVisible(false)]
    public delegate void __ParmNameEditor_DisplayErrorEventHandler(ref string ErrorMessage);

    /// <summary>
    /// Unlike every other handler declared here, its three strings are passed by value. Assigning
    /// to TableName, SymbolName or ErrorMessage inside a handler is not seen by the caller.
    /// </summary>
    [ComVisible(false)]
    public delegate void __SymbolSelector_ChangeEventHandler(string TableName, string SymbolName, string ErrorMessage);

    // What a caller subscribes to on an editor; ComEventInterface names the source and the provider that joins
    // a handler to the editor's connection point. An event whose name a method of its control already takes is
    // named __X_Event_Name, as C# can't give a class a method and an event of one name.
    [ComEventInterface(typeof(__ComplexEditor), typeof(__ComplexEditor_EventProvider)), ComVisible(false), TypeLibType(TypeLibTypeFlags.FHidden)]
    public interface __ComplexEditor_Event { }

    [ComEventInterface(typeof(__DataEditor), typeof(__DataEditor_EventProvider)), ComVisible(false), TypeLibType(TypeLibTypeFlags.FHidden)]
    public interface __DataEditor_Event
    {
        /// <summary>
        /// Adding a handler here doesn't call the editor directly. The runtime passes the add to
        /// the provider type named in ComEventInterface, and that provider makes the connection.
        /// </summary>
        event __DataEditor_HideEditEventHandler HideEdit;
        event __DataEditor_ShowEditEventHandler ShowEdit;
        /// <summary>
        /// Under the naming rule above, AcceptEdit and CancelEdit take the prefixed form, so code
        /// subscribes to __DataEditor_Event_AcceptEdit and __DataEditor_Event_CancelEdit, not to
        /// the plain names.
        /// </summary>
        event __DataEditor_AcceptEditEventHandler __DataEditor_Event_AcceptEdit;
        event __DataEditor_CancelEditEventHandler __DataEditor_Event_CancelEdit;
        event __DataEditor_BeginEditEventHandler BeginEdit;
    }

    [ComEventInterface(typeof(__DataTypeSelector), typeof(__DataTypeSelector_EventProvider)), ComVisible(false), TypeLibType(TypeLibTypeFlags.FHidden)]
    public interface __DataTypeSelector_Event
    {
        /// <summary>
        /// KeyDown appears on several _Event interfaces, each with its own delegate type. A
        /// delegate built for one control's KeyDown can't be added to another's without creating a
        /// new delegate of that other type.
        /// </summary>
        event __DataTypeSelector_KeyDownEventHandler KeyDown;
        event __DataTypeSelector_KeyPressEventHandler KeyPress;
        /// <summary>
        /// Change here passes a single by-reference string, NewClass, so a handler's assignment to
        /// it reaches the caller.
        /// </summary>
        event __DataTypeSelector_ChangeEventHandler Change;
    }

    /// <summary>
    /// This interface is empty because __InstEditor declares no events, so an editor cast to it
    /// offers nothing to subscribe to.
    /// </summary>
    [ComEventInterface(typeof(__InstEditor), typeof(__InstEditor_EventProvider)), ComVisible(false), TypeLibType(TypeLibTypeFlags.FHidden)]
    public interface __InstEditor_Event { }

    [ComEventInterface(typeof(__Int32ArrayEditor), typeof(__Int32ArrayEditor_EventProvider)), ComVisible(false), TypeLibType(TypeLibTypeFlags.FHidden)]
    public interface __Int32ArrayEditor_Event { }

    [ComEventInterface(typeof(__Int32Editor), typeof(__Int32Editor_EventProvider)), ComVisible(false), TypeLibType(TypeLibTypeFlags.FHidden)]
    public interface __Int32Editor_Event { }

    [ComEventInterface(typeof(__LifetimeEditor), typeof(__LifetimeEditor_EventProvider)), ComVisible(false), TypeLibType(TypeLibTypeFlags.FHidden)]
    public interface __LifetimeEditor_Event { }

    [ComEventInterface(typeof(__LimitsEditor), typeof(__LimitsEditor_EventProvider)), ComVisible(false), TypeLibType(TypeLibTypeFlags.FHidden)]
    public interface __LimitsEditor_Event
    {
        /// <summary>
        /// EditingModeChanged here and on __ParmBlockEditor_Event use different delegate types, so
        /// the same delegate instance can't be added to both.
        /// </summary>
        event __LimitsEditor_EditingModeChangedEventHandler EditingModeChanged;
    }

    [ComEventInterface(typeof(__ParameterDialogs), typeof(__ParameterDialogs_EventProvider)), ComVisible(false), TypeLibType(TypeLibTypeFlags.FHidden)]
    public interface __ParameterDialogs_Event { }

    /// <summary>
    /// Its six events line up with DispIds 1 to 6 of __ParmBlockEditor, the only source in this
    /// file whose events are declared with DispIds.
    /// </summary>
    [ComEventInterface(typeof(__ParmBlockEditor), typeof(__ParmBlockEditor_EventProvider)), ComVisible(false), TypeLibType(TypeLibTypeFlags.FHidden)]
    public interface __ParmBlockEditor_Event
    {
        /// <summary>
        /// Event names here match the source method names exactly; none needs the prefix form.
        /// </summary>
        event __ParmBlockEditor_ParameterSelectedEventHandler ParameterSelected;
        event __ParmBlockEditor_ParameterChangedEventHandler ParameterChanged;
        event __ParmBlockEditor_ParameterRemovedEventHandler ParameterRemoved;
        event __ParmBlockEditor_ParameterCreatedEventHandler ParameterCreated;
        event __ParmBlockEditor_ParameterRenamedEventHandler ParameterRenamed;
        event __ParmBlockEditor_EditingModeChangedEventHandler EditingModeChanged;
    }

    [ComEventInterface(typeof(__ParmFieldEditor), typeof(__ParmFieldEditor_EventProvider)), ComVisible(false), TypeLibType(TypeLibTypeFlags.FHidden)]
    public interface __ParmFieldEditor_Event
    {
        event __ParmFieldEditor_KeyDownEventHandler KeyDown;
        /// <summary>
        /// Only DialogEdit takes the __ParmFieldEditor_Event_ prefix, while DialogAcceptEdit and
        /// DialogCancelEdit keep their plain names.
        /// </summary>
        event __ParmFieldEditor_DialogEditEventHandler __ParmFieldEditor_Event_DialogEdit;
        event __ParmFieldEditor_DialogAcceptEditEventHandler DialogAcceptEdit;
        event __ParmFieldEditor_DialogCancelEditEventHandler DialogCancelEdit;
        /// <summary>
        /// FormatChanged passes TCStructEditFields, whereas Change and ErrorStatusChange pass a
        /// single TCStructEditField, each by reference.
        /// </summary>
        event __ParmFieldEditor_FormatChangedEventHandler FormatChanged;
        event __ParmFieldEditor_ChangeEventHandler Change;
        event __ParmFieldEditor_ErrorStatusChangeEventHandler ErrorStatusChange;
        /// <summary>
        /// DisplayError hands the handler its message by reference, as the delegate declared above
        /// shows.
        /// </summary>
        event __ParmFieldEditor_DisplayErrorEventHandler DisplayError;
    }

    [ComEventInterface(typeof(__ParmNameEditor), typeof(__ParmNameEditor_EventProvider)), ComVisible(false), TypeLibType(TypeLibTypeFlags.FHidden)]
    public interface __ParmNameEditor_Event
    {
        event __ParmNameEditor_KeyDownEventHandler KeyDown;
        /// <summary>
        /// Change passes the edited name by reference, unlike __SymbolSelector_Event.Change, whose
        /// strings arrive by value.
        /// </summary>
        event __ParmNameEditor_ChangeEventHandler Change;
        /// <summary>
        /// This DisplayError has its own delegate type, distinct from __ParmFieldEditor's, even
        /// though both take one by-reference string.
        /// </summary>
        event __ParmNameEditor_DisplayErrorEventHandler DisplayError;
    }

    [ComEventInterface(typeof(__PointArrayEditor), typeof(__PointArrayEditor_EventProvider)), ComVisible(false), TypeLibType(TypeLibTypeFlags.FHidden)]
    public interface __PointArrayEditor_Event { }

    [ComEventInterface(typeof(__PointEditor), typeof(__PointEditor_EventProvider)), ComVisible(false), TypeLibType(TypeLibTypeFlags.FHidden)]
    public interface __PointEditor_Event { }

    [ComEventInterface(typeof(__RangeArrayEditor), typeof(__RangeArrayEditor_EventProvider)), ComVisible(false), TypeLibType(TypeLibTypeFlags.FHidden)]
    public interface __RangeArrayEditor_Event { }

    [ComEventInterface(typeof(__RangeEditor), typeof(__RangeEditor_EventProvider)), ComVisible(false), TypeLibType(TypeLibTypeFlags.FHidden)]
    public interface __RangeEditor_Event { }

    [ComEventInterface(typeof(__Real64ArrayEditor), typeof(__Real64ArrayEditor_EventProvider)), ComVisible(false), TypeLibType(TypeLibTypeFlags.FHidden)]
    public interface __Real64ArrayEditor_Event { }

    /// <summary>
    /// Empty like the other scalar and array editors' interfaces, since their sources declare no
    /// events.
    /// </summary>
    [ComEventInterface(typeof(__Real64Editor), typeof(__Real64Editor_EventProvider)), ComVisible(false), TypeLibType(TypeLibTypeFlags.FHidden)]
    public interface __Real64Editor_Event { }

    [ComEventInterface(typeof(__ReferenceEditor), typeof(__ReferenceEditor_EventProvider)), ComVisible(false), TypeLibType(TypeLibTypeFlags.FHidden)]
    public interface __ReferenceEditor_Event { }

    [ComEventInterface(typeof(__StringArrayEditor), typeof(__StringArrayEditor_EventProvider)), ComVisible(false), TypeLibType(TypeLibTypeFlags.FHidden)]
    public interface __StringArrayEditor_Event { }

    [ComEventInterface(typeof(__StringEditor), typeof(__StringEditor_EventProvider)), ComVisible(false), TypeLibType(TypeLibTypeFlags.FHidden)]
    public interface __StringEditor_Event { }

    [ComEventInterface(typeof(__SwitchPathEditor), typeof(__SwitchPathEditor_EventProvider)), ComVisible(false), TypeLibType(TypeLibTypeFlags.FHidden)]
    public interface __SwitchPathEditor_Event { }

    [ComEventInterface(typeof(__SymbolDialogs), typeof(__SymbolDialogs_EventProvider)), ComVisible(false), TypeLibType(TypeLibTypeFlags.FHidden)]
    public interface __SymbolDialogs_Event { }

    [ComEventInterface(typeof(__SymbolSelector), typeof(__SymbolSelector_EventProvider)), ComVisible(false), TypeLibType(TypeLibTypeFlags.FHidden)]
    public interface __SymbolSelector_Event
    {
        event __SymbolSelector_KeyDownEventHandler KeyDown;
        event __SymbolSelector_KeyPressEventHandler KeyPress;
        event __SymbolSelector_KeyUpEventHandler KeyUp;
        /// <summary>
        /// This is the one Change event in this file whose handler receives its strings by value,
        /// so it can't hand values back to the selector.
        /// </summary>
        event __SymbolSelector_ChangeEventHandler Change;
        /// <summary>
        /// DblClick is the last of the five input events on the symbol selector; the order here
        /// needn't match the source's DispIds, because events bind by name.
        /// </summary>
        event __SymbolSelector_DblClickEventHandler DblClick;
    }

    [ComEventInterface(typeof(__TCDataEditorExtender), typeof(__TCDataEditorExtender_EventProvider)), ComVisible(false), TypeLibType(TypeLibTypeFlags.FHidden)]
    public interface __TCDataEditorExtender_Event { }

    /// <summary>
    /// This is the last of the empty pairs. Giving the waveform editor an event means adding a
    /// DispId method to __WaveformEditor, a delegate type, and an event member here, all with
    /// matching parameters.
    /// </summary>
    [ComEventInterface(typeof(__WaveformEditor), typeof(__WaveformEditor_EventProvider)), ComVisible(false), TypeLibType(TypeLibTypeFlags.FHidden)]
    public interface __WaveformEditor_Event { }

}
