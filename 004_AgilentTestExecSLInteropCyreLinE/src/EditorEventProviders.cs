/*
 * Tears down each editor event provider's COM connections when the garbage collector finalizes it,
 * and ties providers and control classes to their event interfaces. Every provider's finalizer
 * calls EventSinkList.UnadviseAll with its own connection point field, its own sink list and a
 * lambda that reads the cookie from its own sink helper type, so one routine serves all of them.
 * Where a provider's __X_Event interface lists events here, each one is implemented explicitly and
 * forwards add and remove to the provider's add_X and remove_X methods. The control classes at the
 * end declare the same events as extern.
 */
namespace Agilent.TestExecSL.Interop.CyreLinEditors
{
    using System;
    using System.Collections;
    using System.Runtime.InteropServices;
    using System.Runtime.InteropServices.ComTypes;

    /// <summary>
    /// The providers' finalizer, which their Dispose runs: every sink still advised is unadvised by its cookie
    /// and the connection point is let go. A finalizer must not throw, so a failure ends the cleanup quietly
    /// (a caller's own managed connection point is no COM object to release).
    /// </summary>
    internal static class EventSinkList
    {
        /// <summary>
        /// Point and sinks are passed by ref so that the nulling at the end clears the provider's
        /// own fields, not copies of them. The cookie delegate lets one method read m_dwCookie from
        /// sinks whose helper type differs per provider. Each cookie is the value
        /// IConnectionPoint.Advise returned for that sink, and Unadvise needs exactly that value to
        /// drop the connection.
        /// </summary>
        internal static void UnadviseAll(object provider, ref IConnectionPoint point, ref ArrayList sinks, Func<object, int> cookie)
        {
            // Locks on the provider instance itself, so other code that locks the same instance
            // cannot run its locked section while the list is walked and the fields are cleared.
            lock (provider)
            {
                try
                {
                    // A null point means nothing is connected, or an earlier call already nulled
                    // it. In that case only the field resets below take effect.
                    if (point != null)
                    {
                        // Every sink is unadvised before the point is released, because Unadvise
                        // is a call on the point. With an empty list no call is made and the point
                        // is released at once. A sink of another helper type makes the cookie cast
                        // throw, and the catch absorbs that.
                        foreach (object sink in sinks)
                            point.Unadvise(cookie(sink));
                        // ReleaseComObject lowers the runtime callable wrapper's reference count
                        // by one. The field is nulled just after, so it no longer holds the
                        // released wrapper.
                        Marshal.ReleaseComObject(point);
                    }
                }
                catch (Exception)
                {
                }
                // Runs whether or not the try finished, so after any call both fields are null and
                // a repeat call only reassigns them.
                point = null;
                sinks = null;
            }
        }
    }

    partial class __ComplexEditor_EventProvider
    {
        /// <summary>
        /// Each finalizer passes this as the lock object and casts to its own sink helper type in
        /// the lambda. Copying the line to a new provider needs both names changed; otherwise the
        /// cast throws, the catch swallows it, and the rest of the loop and the release are
        /// skipped.
        /// </summary>
        ~__ComplexEditor_EventProvider() { EventSinkList.UnadviseAll(this, ref m_ConnectionPoint, ref m_aEventSinkHelpers, s => ((__ComplexEditor_SinkHelper) s).m_dwCookie); }
    }

    partial class __DataEditor_EventProvider
    {
        ~__DataEditor_EventProvider() { EventSinkList.UnadviseAll(this, ref m_ConnectionPoint, ref m_aEventSinkHelpers, s => ((__DataEditor_SinkHelper) s).m_dwCookie); }
        /// <summary>
        /// The five __DataEditor_Event events are implemented explicitly, so they are reached only
        /// through the interface. Each accessor hands the delegate to the provider's add_ or
        /// remove_ method for the same event.
        /// </summary>
        event __DataEditor_HideEditEventHandler __DataEditor_Event.HideEdit { add { add_HideEdit(value); } remove { remove_HideEdit(value); } }
        event __DataEditor_ShowEditEventHandler __DataEditor_Event.ShowEdit { add { add_ShowEdit(value); } remove { remove_ShowEdit(value); } }
        /// <summary>
        /// The interface names this event __DataEditor_Event_AcceptEdit, while the provider's
        /// methods are add_AcceptEdit and remove_AcceptEdit. This explicit implementation ties the
        /// two names together, and DataEditorClass declares the event under the long name too.
        /// </summary>
        event __DataEditor_AcceptEditEventHandler __DataEditor_Event.__DataEditor_Event_AcceptEdit { add { add_AcceptEdit(value); } remove { remove_AcceptEdit(value); } }
        event __DataEditor_CancelEditEventHandler __DataEditor_Event.__DataEditor_Event_CancelEdit { add { add_CancelEdit(value); } remove { remove_CancelEdit(value); } }
        event __DataEditor_BeginEditEventHandler __DataEditor_Event.BeginEdit { add { add_BeginEdit(value); } remove { remove_BeginEdit(value); } }
    }

    partial class __DataTypeSelector_EventProvider
    {
        ~__DataTypeSelector_EventProvider() { EventSinkList.UnadviseAll(this, ref m_ConnectionPoint, ref m_aEventSinkHelpers, s => ((__DataTypeSelector_SinkHelper) s).m_dwCookie); }
        /// <summary>
        /// Same forwarding as in __DataEditor_EventProvider, here for KeyDown, KeyPress and Change.
        /// This KeyDown belongs to __DataTypeSelector_Event and cannot clash with other providers'
        /// KeyDown events, since each comes from a different interface.
        /// </summary>
        event __DataTypeSelector_KeyDownEventHandler __DataTypeSelector_Event.KeyDown { add { add_KeyDown(value); } remove { remove_KeyDown(value); } }
        event __DataTypeSelector_KeyPressEventHandler __DataTypeSelector_Event.KeyPress { add { add_KeyPress(value); } remove { remove_KeyPress(value); } }
        event __DataTypeSelector_ChangeEventHandler __DataTypeSelector_Event.Change { add { add_Change(value); } remove { remove_Change(value); } }
    }

    partial class __InstEditor_EventProvider
    {
        ~__InstEditor_EventProvider() { EventSinkList.UnadviseAll(this, ref m_ConnectionPoint, ref m_aEventSinkHelpers, s => ((__InstEditor_SinkHelper) s).m_dwCookie); }
    }

    partial class __Int32ArrayEditor_EventProvider
    {
        ~__Int32ArrayEditor_EventProvider() { EventSinkList.UnadviseAll(this, ref m_ConnectionPoint, ref m_aEventSinkHelpers, s => ((__Int32ArrayEditor_SinkHelper) s).m_dwCookie); }
    }

    partial class __Int32Editor_EventProvider
    {
        ~__Int32Editor_EventProvider() { EventSinkList.UnadviseAll(this, ref m_ConnectionPoint, ref m_aEventSinkHelpers, s => ((__Int32Editor_SinkHelper) s).m_dwCookie); }
    }

    partial class __LifetimeEditor_EventProvider
    {
        ~__LifetimeEditor_EventProvider() { EventSinkList.UnadviseAll(this, ref m_ConnectionPoint, ref m_aEventSinkHelpers, s => ((__LifetimeEditor_SinkHelper) s).m_dwCookie); }
    }

    partial class __LimitsEditor_EventProvider
    {
        ~__LimitsEditor_EventProvider() { EventSinkList.UnadviseAll(this, ref m_ConnectionPoint, ref m_aEventSinkHelpers, s => ((__LimitsEditor_SinkHelper) s).m_dwCookie); }
        /// <summary>
        /// The one event this partial implements. __ParmBlockEditor_Event has an EditingModeChanged
        /// of its own, with its own delegate type, forwarded the same way below.
        /// </summary>
        event __LimitsEditor_EditingModeChangedEventHandler __LimitsEditor_Event.EditingModeChanged { add { add_EditingModeChanged(value); } remove { remove_EditingModeChanged(value); } }
    }

    partial class __ParameterDialogs_EventProvider
    {
        ~__ParameterDialogs_EventProvider() { EventSinkList.UnadviseAll(this, ref m_ConnectionPoint, ref m_aEventSinkHelpers, s => ((__ParameterDialogs_SinkHelper) s).m_dwCookie); }
    }

    partial class __ParmBlockEditor_EventProvider
    {
        ~__ParmBlockEditor_EventProvider() { EventSinkList.UnadviseAll(this, ref m_ConnectionPoint, ref m_aEventSinkHelpers, s => ((__ParmBlockEditor_SinkHelper) s).m_dwCookie); }
        /// <summary>
        /// Six events, from ParameterSelected to EditingModeChanged, each forwarded to its matching
        /// add_/remove_ pair. An event added to the interface needs a line here in the same
        /// pattern, since an explicit implementation must exist for every interface event.
        /// </summary>
        event __ParmBlockEditor_ParameterSelectedEventHandler __ParmBlockEditor_Event.ParameterSelected { add { add_ParameterSelected(value); } remove { remove_ParameterSelected(value); } }
        event __ParmBlockEditor_ParameterChangedEventHandler __ParmBlockEditor_Event.ParameterChanged { add { add_ParameterChanged(value); } remove { remove_ParameterChanged(value); } }
        event __ParmBlockEditor_ParameterRemovedEventHandler __ParmBlockEditor_Event.ParameterRemoved { add { add_ParameterRemoved(value); } remove { remove_ParameterRemoved(value); } }
        event __ParmBlockEditor_ParameterCreatedEventHandler __ParmBlockEditor_Event.ParameterCreated { add { add_ParameterCreated(value); } remove { remove_ParameterCreated(value); } }
        event __ParmBlockEditor_ParameterRenamedEventHandler __ParmBlockEditor_Event.ParameterRenamed { add { add_ParameterRenamed(value); } remove { remove_ParameterRenamed(value); } }
        event __ParmBlockEditor_EditingModeChangedEventHandler __ParmBlockEditor_Event.EditingModeChanged { add { add_EditingModeChanged(value); } remove { remove_EditingModeChanged(value); } }
    }

    partial class __ParmFieldEditor_EventProvider
    {
        ~__ParmFieldEditor_EventProvider() { EventSinkList.UnadviseAll(this, ref m_ConnectionPoint, ref m_aEventSinkHelpers, s => ((__ParmFieldEditor_SinkHelper) s).m_dwCookie); }
        event __ParmFieldEditor_KeyDownEventHandler __ParmFieldEditor_Event.KeyDown { add { add_KeyDown(value); } remove { remove_KeyDown(value); } }
        /// <summary>
        /// Another renamed event: the interface calls it __ParmFieldEditor_Event_DialogEdit, while
        /// the accessor methods use DialogEdit.
        /// </summary>
        event __ParmFieldEditor_DialogEditEventHandler __ParmFieldEditor_Event.__ParmFieldEditor_Event_DialogEdit { add { add_DialogEdit(value); } remove { remove_DialogEdit(value); } }
        event __ParmFieldEditor_DialogAcceptEditEventHandler __ParmFieldEditor_Event.DialogAcceptEdit { add { add_DialogAcceptEdit(value); } remove { remove_DialogAcceptEdit(value); } }
        event __ParmFieldEditor_DialogCancelEditEventHandler __ParmFieldEditor_Event.DialogCancelEdit { add { add_DialogCancelEdit(value); } remove { remove_DialogCancelEdit(value); } }
        event __ParmFieldEditor_FormatChangedEventHandler __ParmFieldEditor_Event.FormatChanged { add { add_FormatChanged(value); } remove { remove_FormatChanged(value); } }
        event __ParmFieldEditor_ChangeEventHandler __ParmFieldEditor_Event.Change { add { add_Change(value); } remove { remove_Change(value); } }
        event __ParmFieldEditor_ErrorStatusChangeEventHandler __ParmFieldEditor_Event.ErrorStatusChange { add { add_ErrorStatusChange(value); } remove { remove_ErrorStatusChange(value); } }
        event __ParmFieldEditor_DisplayErrorEventHandler __ParmFieldEditor_Event.DisplayError { add { add_DisplayError(value); } remove { remove_DisplayError(value); } }
    }

    partial class __ParmNameEditor_EventProvider
    {
        ~__ParmNameEditor_EventProvider() { EventSinkList.UnadviseAll(this, ref m_ConnectionPoint, ref m_aEventSinkHelpers, s => ((__ParmNameEditor_SinkHelper) s).m_dwCookie); }
        /// <summary>
        /// The name editor's KeyDown, Change and DisplayError use delegate types of their own,
        /// separate from the field editor's events with the same names.
        /// </summary>
        event __ParmNameEditor_KeyDownEventHandler __ParmNameEditor_Event.KeyDown { add { add_KeyDown(value); } remove { remove_KeyDown(value); } }
        event __ParmNameEditor_ChangeEventHandler __ParmNameEditor_Event.Change { add { add_Change(value); } remove { remove_Change(value); } }
        event __ParmNameEditor_DisplayErrorEventHandler __ParmNameEditor_Event.DisplayError { add { add_DisplayError(value); } remove { remove_DisplayError(value); } }
    }

    partial class __PointArrayEditor_EventProvider
    {
        ~__PointArrayEditor_EventProvider() { EventSinkList.UnadviseAll(this, ref m_ConnectionPoint, ref m_aEventSinkHelpers, s => ((__PointArrayEditor_SinkHelper) s).m_dwCookie); }
    }

    partial class __PointEditor_EventProvider
    {
        /// <summary>
        /// The providers for PointEditor, RangeArrayEditor, RangeEditor, Real64ArrayEditor,
        /// Real64Editor, ReferenceEditor and StringArrayEditor follow the same finalizer pattern,
        /// each with its own sink helper type in the cast.
        /// </summary>
        ~__PointEditor_EventProvider() { EventSinkList.UnadviseAll(this, ref m_ConnectionPoint, ref m_aEventSinkHelpers, s => ((__PointEditor_SinkHelper) s).m_dwCookie); }
    }

    partial class __RangeArrayEditor_EventProvider
    {
        ~__RangeArrayEditor_EventProvider() { EventSinkList.UnadviseAll(this, ref m_ConnectionPoint, ref m_aEventSinkHelpers, s => ((__RangeArrayEditor_SinkHelper) s).m_dwCookie); }
    }

    partial class __RangeEditor_EventProvider
    {
        ~__RangeEditor_EventProvider() { EventSinkList.UnadviseAll(this, ref m_ConnectionPoint, ref m_aEventSinkHelpers, s => ((__RangeEditor_SinkHelper) s).m_dwCookie); }
    }

    partial class __Real64ArrayEditor_EventProvider
    {
        ~__Real64ArrayEditor_EventProvider() { EventSinkList.UnadviseAll(this, ref m_ConnectionPoint, ref m_aEventSinkHelpers, s => ((__Real64ArrayEditor_SinkHelper) s).m_dwCookie); }
    }

    partial class __Real64Editor_EventProvider
    {
        ~__Real64Editor_EventProvider() { EventSinkList.UnadviseAll(this, ref m_ConnectionPoint, ref m_aEventSinkHelpers, s => ((__Real64Editor_SinkHelper) s).m_dwCookie); }
    }

    partial class __ReferenceEditor_EventProvider
    {
        ~__ReferenceEditor_EventProvider() { EventSinkList.UnadviseAll(this, ref m_ConnectionPoint, ref m_aEventSinkHelpers, s => ((__ReferenceEditor_SinkHelper) s).m_dwCookie); }
    }

    partial class __StringArrayEditor_EventProvider
    {
        ~__StringArrayEditor_EventProvider() { EventSinkList.UnadviseAll(this, ref m_ConnectionPoint, ref m_aEventSinkHelpers, s => ((__StringArrayEditor_SinkHelper) s).m_dwCookie); }
    }

    partial class __StringEditor_EventProvider
    {
        ~__StringEditor_EventProvider() { EventSinkList.UnadviseAll(this, ref m_ConnectionPoint, ref m_aEventSinkHelpers, s => ((__StringEditor_SinkHelper) s).m_dwCookie); }
    }

    partial class __SwitchPathEditor_EventProvider
    {
        ~__SwitchPathEditor_EventProvider() { EventSinkList.UnadviseAll(this, ref m_ConnectionPoint, ref m_aEventSinkHelpers, s => ((__SwitchPathEditor_SinkHelper) s).m_dwCookie); }
    }

    partial class __SymbolDialogs_EventProvider
    {
        ~__SymbolDialogs_EventProvider() { EventSinkList.UnadviseAll(this, ref m_ConnectionPoint, ref m_aEventSinkHelpers, s => ((__SymbolDialogs_SinkHelper) s).m_dwCookie); }
    }

    partial class __SymbolSelector_EventProvider
    {
        ~__SymbolSelector_EventProvider() { EventSinkList.UnadviseAll(this, ref m_ConnectionPoint, ref m_aEventSinkHelpers, s => ((__SymbolSelector_SinkHelper) s).m_dwCookie); }
        /// <summary>
        /// Five events, each forwarded to the add_/remove_ method named after it.
        /// SymbolSelectorClass below declares the same five as extern events.
        /// </summary>
        event __SymbolSelector_KeyDownEventHandler __SymbolSelector_Event.KeyDown { add { add_KeyDown(value); } remove { remove_KeyDown(value); } }
        event __SymbolSelector_KeyPressEventHandler __SymbolSelector_Event.KeyPress { add { add_KeyPress(value); } remove { remove_KeyPress(value); } }
        event __SymbolSelector_KeyUpEventHandler __SymbolSelector_Event.KeyUp { add { add_KeyUp(value); } remove { remove_KeyUp(value); } }
        event __SymbolSelector_ChangeEventHandler __SymbolSelector_Event.Change { add { add_Change(value); } remove { remove_Change(value); } }
        event __SymbolSelector_DblClickEventHandler __SymbolSelector_Event.DblClick { add { add_DblClick(value); } remove { remove_DblClick(value); } }
    }

    partial class __TCDataEditorExtender_EventProvider
    {
        /// <summary>
        /// The extender's provider is finalized like the editors' providers; its lambda must name
        /// __TCDataEditorExtender_SinkHelper for the cookie cast to succeed.
        /// </summary>
        ~__TCDataEditorExtender_EventProvider() { EventSinkList.UnadviseAll(this, ref m_ConnectionPoint, ref m_aEventSinkHelpers, s => ((__TCDataEditorExtender_SinkHelper) s).m_dwCookie); }
    }

    partial class __WaveformEditor_EventProvider
    {
        /// <summary>
        /// The last provider; its finalizer matches the others, with __WaveformEditor_SinkHelper as
        /// the cast.
        /// </summary>
        ~__WaveformEditor_EventProvider() { EventSinkList.UnadviseAll(this, ref m_ConnectionPoint, ref m_aEventSinkHelpers, s => ((__WaveformEditor_SinkHelper) s).m_dwCookie); }
    }

    // The controls' events; the runtime joins them to the providers named by the __X_Event interfaces.
    partial class DataEditorClass
    {
        /// <summary>
        /// These events have no body: being extern, their add and remove are not written in C#.
        /// Their names and delegate types match the interface events the provider implements,
        /// including the long __DataEditor_Event_AcceptEdit and __DataEditor_Event_CancelEdit
        /// forms, since they are the same events seen from the class.
        /// </summary>
        public virtual extern event __DataEditor_HideEditEventHandler HideEdit;
        public virtual extern event __DataEditor_ShowEditEventHandler ShowEdit;
        public virtual extern event __DataEditor_AcceptEditEventHandler __DataEditor_Event_AcceptEdit;
        public virtual extern event __DataEditor_CancelEditEventHandler __DataEditor_Event_CancelEdit;
        public virtual extern event __DataEditor_BeginEditEventHandler BeginEdit;
    }

    partial class DataTypeSelectorClass
    {
        /// <summary>
        /// The selector's three events, typed with the same __DataTypeSelector_ delegates that the
        /// provider's explicit implementations use.
        /// </summary>
        public virtual extern event __DataTypeSelector_KeyDownEventHandler KeyDown;
        public virtual extern event __DataTypeSelector_KeyPressEventHandler KeyPress;
        public virtual extern event __DataTypeSelector_ChangeEventHandler Change;
    }

    partial class LimitsEditorClass
    {
        /// <summary>
        /// A single event for the limits editor, matching the single explicit implementation in its
        /// provider.
        /// </summary>
        public virtual extern event __LimitsEditor_EditingModeChangedEventHandler EditingModeChanged;
    }

    partial class ParmBlockEditorClass
    {
        /// <summary>
        /// The six block editor events, with names and delegate types identical to those in
        /// __ParmBlockEditor_EventProvider.
        /// </summary>
        public virtual extern event __ParmBlockEditor_ParameterSelectedEventHandler ParameterSelected;
        public virtual extern event __ParmBlockEditor_ParameterChangedEventHandler ParameterChanged;
        public virtual extern event __ParmBlockEditor_ParameterRemovedEventHandler ParameterRemoved;
        public virtual extern event __ParmBlockEditor_ParameterCreatedEventHandler ParameterCreated;
        public virtual extern event __ParmBlockEditor_ParameterRenamedEventHandler ParameterRenamed;
        public virtual extern event __ParmBlockEditor_EditingModeChangedEventHandler EditingModeChanged;
    }

    partial class ParmFieldEditorClass
    {
        public virtual extern event __ParmFieldEditor_KeyDownEventHandler KeyDown;
        /// <summary>
        /// DialogEdit keeps the long name __ParmFieldEditor_Event_DialogEdit here as well, while
        /// the other seven events use plain names.
        /// </summary>
        public virtual extern event __ParmFieldEditor_DialogEditEventHandler __ParmFieldEditor_Event_DialogEdit;
        public virtual extern event __ParmFieldEditor_DialogAcceptEditEventHandler DialogAcceptEdit;
        public virtual extern event __ParmFieldEditor_DialogCancelEditEventHandler DialogCancelEdit;
        public virtual extern event __ParmFieldEditor_FormatChangedEventHandler FormatChanged;
        public virtual extern event __ParmFieldEditor_ChangeEventHandler Change;
        public virtual extern event __ParmFieldEditor_ErrorStatusChangeEventHandler ErrorStatusChange;
        public virtual extern event __ParmFieldEditor_DisplayErrorEventHandler DisplayError;
    }

    partial class ParmNameEditorClass
    {
        /// <summary>
        /// The name editor's three events, each typed with a __ParmNameEditor_ delegate rather than
        /// the field editor's delegates of the same names.
        /// </summary>
        public virtual extern event __ParmNameEditor_KeyDownEventHandler KeyDown;
        public virtual extern event __ParmNameEditor_ChangeEventHandler Change;
        public virtual extern event __ParmNameEditor_DisplayErrorEventHandler DisplayError;
    }

    partial class SymbolSelectorClass
    {
        /// <summary>
        /// The five symbol selector events, KeyUp and DblClick among them, matching the explicit
        /// implementations in __SymbolSelector_EventProvider.
        /// </summary>
        public virtual extern event __SymbolSelector_KeyDownEventHandler KeyDown;
        public virtual extern event __SymbolSelector_KeyPressEventHandler KeyPress;
        public virtual extern event __SymbolSelector_KeyUpEventHandler KeyUp;
        public virtual extern event __SymbolSelector_ChangeEventHandler Change;
        public virtual extern event __SymbolSelector_DblClickEventHandler DblClick;
    }

}
