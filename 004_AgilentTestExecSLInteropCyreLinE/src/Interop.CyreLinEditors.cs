/*
 * Bridges COM connection-point events from editor objects to .NET delegates. Each event provider
 * holds its COM container through a weak reference and, on the first subscription, looks up one
 * connection point with Init. Every add_ call then creates a fresh sink helper, advises it to that
 * connection point and keeps it in a list together with the returned cookie. Each remove_ call
 * finds the first helper carrying an equal delegate, unadvises it by cookie and, if it was the
 * only helper left, releases the connection point so the next add starts over. Sink helpers are
 * the objects COM calls into; the parameter-field helper forwards each incoming event to its
 * stored delegate when one is set.
 */
namespace Agilent.TestExecSL.Interop.CyreLinEditors {
    using System.Runtime.InteropServices;

    /// <summary>
    /// FHidden keeps the class out of type-library browsing, and ClassInterfaceType.None means no
    /// class interface is generated, so COM reaches the helper only through the interface it
    /// implements.
    /// </summary>
    [TypeLibType(TypeLibTypeFlags.FHidden)]
    [ClassInterface(ClassInterfaceType.None)]
    public sealed class __StringEditor_SinkHelper : __StringEditor
    {
        /// <summary>
        /// Connection cookie for this helper; it starts at zero and is the value Unadvise needs to
        /// undo the connection.
        /// </summary>
        public int m_dwCookie;

        /// <summary>
        /// Internal, so helpers are created only inside this assembly.
        /// </summary>
        internal __StringEditor_SinkHelper()
        {
            m_dwCookie = 0;
        }
    }

    internal sealed partial class __StringEditor_EventProvider : __StringEditor_Event, System.IDisposable
    {
        /// <summary>
        /// Weak so the provider does not keep the COM container alive. Init reads Target, which
        /// becomes null once the container has been collected, and calling FindConnectionPoint on
        /// it then throws a NullReferenceException.
        /// </summary>
        private System.WeakReference m_wkConnectionPointContainer;
        /// <summary>
        /// One sink helper per subscription; null until Init creates it.
        /// </summary>
        private System.Collections.ArrayList m_aEventSinkHelpers;
        /// <summary>
        /// Null until Init assigns it.
        /// </summary>
        private System.Runtime.InteropServices.ComTypes.IConnectionPoint m_ConnectionPoint;

        /// <summary>
        /// Looks up the connection point for the interface identified by iid on the container, then
        /// starts a new empty helper list, replacing whatever list was there.
        /// </summary>
        private void Init()
        {
            System.Runtime.InteropServices.ComTypes.IConnectionPoint tempConnectionPoint = null;

            // The 16-byte array is the interface id passed to FindConnectionPoint; it goes by ref
            // because the COM signature takes the GUID by pointer.
            System.Guid iid = new System.Guid(new byte[] { 61, 154, 98, 13, 93, 219, 212, 17, 145, 163, 0, 16, 181, 72, 18, 87 });
            ((System.Runtime.InteropServices.ComTypes.IConnectionPointContainer)m_wkConnectionPointContainer.Target).FindConnectionPoint(ref iid, out tempConnectionPoint);
            // Assigned only after the lookup returns, so a lookup that throws leaves the field
            // null and the next caller runs Init again.
            m_ConnectionPoint = tempConnectionPoint;
            m_aEventSinkHelpers = new System.Collections.ArrayList();
        }

        /// <summary>
        /// The cast rejects a container that does not implement IConnectionPointContainer with
        /// InvalidCastException at construction; a null container passes the cast and fails only
        /// later, in Init.
        /// </summary>
        public __StringEditor_EventProvider(object pContainer)
        {
            // false makes this a short weak reference, which stops tracking the container as soon
            // as it becomes unreachable, before any finalization.
            m_wkConnectionPointContainer = new System.WeakReference((System.Runtime.InteropServices.ComTypes.IConnectionPointContainer) pContainer, false);
        }

        /// <summary>
        /// MethodInfo.Invoke dispatches virtually, so calling Object.Finalize by reflection runs
        /// any finalizer override on this type now; SuppressFinalize then keeps the GC from running
        /// it a second time.
        /// </summary>
        public void Dispose()
        {
            typeof(object).GetMethod("Finalize", System.Reflection.BindingFlags.Instance | System.Reflection.BindingFlags.NonPublic).Invoke(this, null);
            System.GC.SuppressFinalize(this);
        }
    }

    internal sealed partial class __DataEditor_EventProvider : __DataEditor_Event, System.IDisposable
    {
        private System.WeakReference m_wkConnectionPointContainer;
        /// <summary>
        /// Shared by all five DataEditor events: helpers for HideEdit, ShowEdit, AcceptEdit,
        /// CancelEdit and BeginEdit sit in this one list, so the connection point stays open until
        /// every one of them is removed.
        /// </summary>
        private System.Collections.ArrayList m_aEventSinkHelpers;
        private System.Runtime.InteropServices.ComTypes.IConnectionPoint m_ConnectionPoint;

        /// <summary>
        /// Same lookup as the string editor provider with this provider's interface id; called
        /// lazily from each add_ method while the lock is held.
        /// </summary>
        private void Init()
        {
            System.Runtime.InteropServices.ComTypes.IConnectionPoint tempConnectionPoint = null;

            System.Guid iid = new System.Guid(new byte[] { 59, 154, 98, 13, 93, 219, 212, 17, 145, 163, 0, 16, 181, 72, 18, 87 });
            ((System.Runtime.InteropServices.ComTypes.IConnectionPointContainer)m_wkConnectionPointContainer.Target).FindConnectionPoint(ref iid, out tempConnectionPoint);
            m_ConnectionPoint = tempConnectionPoint;
            m_aEventSinkHelpers = new System.Collections.ArrayList();
        }

        /// <summary>
        /// Each call creates its own helper and its own Advise connection, so adding the same
        /// handler twice registers two connections and the handler is called twice per event until
        /// both are removed.
        /// </summary>
        public void add_HideEdit(__DataEditor_HideEditEventHandler handler)
        {
            // Locking this instance serializes every add and remove call, so the lazy Init, the
            // Advise and the list updates cannot interleave between threads.
            System.Threading.Monitor.Enter(this);
            try
            {
                // Null on first use and again after the last helper has been removed, so Init runs
                // in both cases.
                if (m_ConnectionPoint == null)
                {
                    Init();
                }
                __DataEditor_SinkHelper wrapper = new __DataEditor_SinkHelper();
                int cookie = 0;
                // Advise makes the COM object start calling the helper; the returned cookie is the
                // only handle for undoing that later.
                m_ConnectionPoint.Advise(wrapper, out cookie);
                wrapper.m_dwCookie = cookie;
                wrapper.m_HideEditDelegate = handler;
                // If Advise throws, the helper never reaches the list, so no untracked cookie is
                // kept.
                m_aEventSinkHelpers.Add(wrapper);
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Compares the HideEdit slot by Equals, removes only the first matching helper and stops;
        /// removing a handler that was never added, or calling this before any add, does nothing.
        /// </summary>
        public void remove_HideEdit(__DataEditor_HideEditEventHandler handler)
        {
            System.Threading.Monitor.Enter(this);
            try
            {
                if (m_aEventSinkHelpers != null)
                {
                    // count is read before RemoveAt, so count <= 1 below means the removed helper
                    // was the last one. With two helpers, removing one sees count 2 and keeps the
                    // connection; removing the other then sees count 1 and tears it down.
                    int count = m_aEventSinkHelpers.Count;
                    for (int i = 0; i < count; i++)
                    {
                        __DataEditor_SinkHelper wrapper = (__DataEditor_SinkHelper) m_aEventSinkHelpers[i];
                        if ((wrapper.m_HideEditDelegate != null) && (wrapper.m_HideEditDelegate.Equals(handler)))
                        {
                            // RemoveAt is followed directly by break, so the loop never reads the
                            // shifted indices.
                            m_aEventSinkHelpers.RemoveAt(i);
                            m_ConnectionPoint.Unadvise(wrapper.m_dwCookie);
                            if (count <= 1)
                            {
                                // Releases the runtime wrapper's reference to the connection
                                // point; nulling both fields returns the provider to its
                                // unconnected state, so the next add_ call runs Init again.
                                System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
                                m_ConnectionPoint = null;
                                m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                    }
                }
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Same pattern as add_HideEdit, with the handler stored in the ShowEdit slot of a new
        /// helper.
        /// </summary>
        public void add_ShowEdit(__DataEditor_ShowEditEventHandler handler)
        {
            System.Threading.Monitor.Enter(this);
            try
            {
                if (m_ConnectionPoint == null)
                {
                    Init();
                }
                __DataEditor_SinkHelper wrapper = new __DataEditor_SinkHelper();
                int cookie = 0;
                m_ConnectionPoint.Advise(wrapper, out cookie);
                wrapper.m_dwCookie = cookie;
                wrapper.m_ShowEditDelegate = handler;
                m_aEventSinkHelpers.Add(wrapper);
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Checks only the ShowEdit slot; helpers added for other events leave that slot null and
        /// are skipped.
        /// </summary>
        public void remove_ShowEdit(__DataEditor_ShowEditEventHandler handler)
        {
            System.Threading.Monitor.Enter(this);
            try
            {
                if (m_aEventSinkHelpers != null)
                {
                    int count = m_aEventSinkHelpers.Count;
                    for (int i = 0; i < count; i++)
                    {
                        __DataEditor_SinkHelper wrapper = (__DataEditor_SinkHelper) m_aEventSinkHelpers[i];
                        if ((wrapper.m_ShowEditDelegate != null) && (wrapper.m_ShowEditDelegate.Equals(handler)))
                        {
                            m_aEventSinkHelpers.RemoveAt(i);
                            m_ConnectionPoint.Unadvise(wrapper.m_dwCookie);
                            // The last-helper check counts helpers of every event, not only
                            // ShowEdit ones.
                            if (count <= 1)
                            {
                                System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
                                m_ConnectionPoint = null;
                                m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                    }
                }
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Same pattern, with the handler stored in the AcceptEdit slot of a new helper.
        /// </summary>
        public void add_AcceptEdit(__DataEditor_AcceptEditEventHandler handler)
        {
            System.Threading.Monitor.Enter(this);
            try
            {
                if (m_ConnectionPoint == null)
                {
                    Init();
                }
                __DataEditor_SinkHelper wrapper = new __DataEditor_SinkHelper();
                int cookie = 0;
                m_ConnectionPoint.Advise(wrapper, out cookie);
                wrapper.m_dwCookie = cookie;
                wrapper.m_AcceptEditDelegate = handler;
                m_aEventSinkHelpers.Add(wrapper);
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Looks only at the AcceptEdit slot; the connection point is released only when this
        /// helper is the last one of any event.
        /// </summary>
        public void remove_AcceptEdit(__DataEditor_AcceptEditEventHandler handler)
        {
            System.Threading.Monitor.Enter(this);
            try
            {
                if (m_aEventSinkHelpers != null)
                {
                    int count = m_aEventSinkHelpers.Count;
                    for (int i = 0; i < count; i++)
                    {
                        __DataEditor_SinkHelper wrapper = (__DataEditor_SinkHelper) m_aEventSinkHelpers[i];
                        if ((wrapper.m_AcceptEditDelegate != null) && (wrapper.m_AcceptEditDelegate.Equals(handler)))
                        {
                            m_aEventSinkHelpers.RemoveAt(i);
                            m_ConnectionPoint.Unadvise(wrapper.m_dwCookie);
                            if (count <= 1)
                            {
                                System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
                                m_ConnectionPoint = null;
                                m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                    }
                }
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Same pattern, with the handler stored in the CancelEdit slot of a new helper.
        /// </summary>
        public void add_CancelEdit(__DataEditor_CancelEditEventHandler handler)
        {
            System.Threading.Monitor.Enter(this);
            try
            {
                if (m_ConnectionPoint == null)
                {
                    Init();
                }
                __DataEditor_SinkHelper wrapper = new __DataEditor_SinkHelper();
                int cookie = 0;
                m_ConnectionPoint.Advise(wrapper, out cookie);
                wrapper.m_dwCookie = cookie;
                wrapper.m_CancelEditDelegate = handler;
                m_aEventSinkHelpers.Add(wrapper);
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Looks only at the CancelEdit slot and removes only the first equal handler per call.
        /// </summary>
        public void remove_CancelEdit(__DataEditor_CancelEditEventHandler handler)
        {
            System.Threading.Monitor.Enter(this);
            try
            {
                if (m_aEventSinkHelpers != null)
                {
                    int count = m_aEventSinkHelpers.Count;
                    for (int i = 0; i < count; i++)
                    {
                        __DataEditor_SinkHelper wrapper = (__DataEditor_SinkHelper) m_aEventSinkHelpers[i];
                        if ((wrapper.m_CancelEditDelegate != null) && (wrapper.m_CancelEditDelegate.Equals(handler)))
                        {
                            m_aEventSinkHelpers.RemoveAt(i);
                            m_ConnectionPoint.Unadvise(wrapper.m_dwCookie);
                            if (count <= 1)
                            {
                                System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
                                m_ConnectionPoint = null;
                                m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                    }
                }
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Same pattern, with the handler stored in the BeginEdit slot of a new helper.
        /// </summary>
        public void add_BeginEdit(__DataEditor_BeginEditEventHandler handler)
        {
            System.Threading.Monitor.Enter(this);
            try
            {
                if (m_ConnectionPoint == null)
                {
                    Init();
                }
                __DataEditor_SinkHelper wrapper = new __DataEditor_SinkHelper();
                int cookie = 0;
                m_ConnectionPoint.Advise(wrapper, out cookie);
                wrapper.m_dwCookie = cookie;
                wrapper.m_BeginEditDelegate = handler;
                m_aEventSinkHelpers.Add(wrapper);
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Looks only at the BeginEdit slot; a second registration of the same handler needs a
        /// second call to remove it.
        /// </summary>
        public void remove_BeginEdit(__DataEditor_BeginEditEventHandler handler)
        {
            System.Threading.Monitor.Enter(this);
            try
            {
                if (m_aEventSinkHelpers != null)
                {
                    int count = m_aEventSinkHelpers.Count;
                    for (int i = 0; i < count; i++)
                    {
                        __DataEditor_SinkHelper wrapper = (__DataEditor_SinkHelper) m_aEventSinkHelpers[i];
                        if ((wrapper.m_BeginEditDelegate != null) && (wrapper.m_BeginEditDelegate.Equals(handler)))
                        {
                            m_aEventSinkHelpers.RemoveAt(i);
                            m_ConnectionPoint.Unadvise(wrapper.m_dwCookie);
                            if (count <= 1)
                            {
                                System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
                                m_ConnectionPoint = null;
                                m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                    }
                }
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Only stores the container; no connection is made until the first add_ call.
        /// </summary>
        public __DataEditor_EventProvider(object pContainer)
        {
            m_wkConnectionPointContainer = new System.WeakReference((System.Runtime.InteropServices.ComTypes.IConnectionPointContainer) pContainer, false);
        }

        /// <summary>
        /// Same reflective Finalize call followed by SuppressFinalize as in the other providers.
        /// </summary>
        public void Dispose()
        {
            typeof(object).GetMethod("Finalize", System.Reflection.BindingFlags.Instance | System.Reflection.BindingFlags.NonPublic).Invoke(this, null);
            System.GC.SuppressFinalize(this);
        }
    }

    /// <summary>
    /// Same COM visibility attributes as the string editor helper: hidden from type-library
    /// browsing and exposed only through the interface it implements.
    /// </summary>
    [System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None)][System.Runtime.InteropServices.TypeLibType(System.Runtime.InteropServices.TypeLibTypeFlags.FHidden)]
    public sealed class __TCDataEditorExtender_SinkHelper : __TCDataEditorExtender
    {
        /// <summary>
        /// Connection cookie for this helper, zero until it is set.
        /// </summary>
        public int m_dwCookie;

        internal __TCDataEditorExtender_SinkHelper()
        {
            m_dwCookie = 0;
        }
    }

    internal sealed partial class __TCDataEditorExtender_EventProvider : __TCDataEditorExtender_Event, System.IDisposable
    {
        private System.WeakReference m_wkConnectionPointContainer;
        private System.Collections.ArrayList m_aEventSinkHelpers;
        private System.Runtime.InteropServices.ComTypes.IConnectionPoint m_ConnectionPoint;

        /// <summary>
        /// Same lookup with this provider's interface id, again replacing the helper list with an
        /// empty one.
        /// </summary>
        private void Init()
        {
            System.Runtime.InteropServices.ComTypes.IConnectionPoint tempConnectionPoint = null;

            System.Guid iid = new System.Guid(new byte[] { 63, 154, 98, 13, 93, 219, 212, 17, 145, 163, 0, 16, 181, 72, 18, 87 });
            ((System.Runtime.InteropServices.ComTypes.IConnectionPointContainer)m_wkConnectionPointContainer.Target).FindConnectionPoint(ref iid, out tempConnectionPoint);
            m_ConnectionPoint = tempConnectionPoint;
            m_aEventSinkHelpers = new System.Collections.ArrayList();
        }

        /// <summary>
        /// Only stores the container weakly; the cast rejects an object that is not a
        /// connection-point container.
        /// </summary>
        public __TCDataEditorExtender_EventProvider(object pContainer)
        {
            m_wkConnectionPointContainer = new System.WeakReference((System.Runtime.InteropServices.ComTypes.IConnectionPointContainer) pContainer, false);
        }

        public void Dispose()
        {
            typeof(object).GetMethod("Finalize", System.Reflection.BindingFlags.Instance | System.Reflection.BindingFlags.NonPublic).Invoke(this, null);
            System.GC.SuppressFinalize(this);
        }
    }

    /// <summary>
    /// The helper COM calls for parameter-field editor events; each method forwards to the matching
    /// delegate slot below.
    /// </summary>
    [System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None)][System.Runtime.InteropServices.TypeLibType(System.Runtime.InteropServices.TypeLibTypeFlags.FHidden)]
    public sealed class __ParmFieldEditor_SinkHelper : __ParmFieldEditor
    {
        /// <summary>
        /// One slot per event; a slot left null makes that event a no-op for this helper.
        /// </summary>
        public __ParmFieldEditor_KeyDownEventHandler m_KeyDownDelegate;
        public __ParmFieldEditor_DialogEditEventHandler m_DialogEditDelegate;
        public __ParmFieldEditor_DialogAcceptEditEventHandler m_DialogAcceptEditDelegate;
        public __ParmFieldEditor_DialogCancelEditEventHandler m_DialogCancelEditDelegate;
        public __ParmFieldEditor_FormatChangedEventHandler m_FormatChangedDelegate;
        public __ParmFieldEditor_ChangeEventHandler m_ChangeDelegate;
        public __ParmFieldEditor_ErrorStatusChangeEventHandler m_ErrorStatusChangeDelegate;
        public __ParmFieldEditor_DisplayErrorEventHandler m_DisplayErrorDelegate;
        /// <summary>
        /// Connection cookie for this helper, zero until it is set.
        /// </summary>
        public int m_dwCookie;

        /// <summary>
        /// The key code and modifiers are by ref, so values the handler assigns are written back to
        /// the COM caller when the call returns.
        /// </summary>
        public void KeyDown(ref short plKeyCode, ref short plModifiers) {
            if (m_KeyDownDelegate != null)
            {
                m_KeyDownDelegate(ref plKeyCode, ref plModifiers);
                return;
            }
        }

        /// <summary>
        /// Forwards the edit id unchanged; with no handler set the event is ignored.
        /// </summary>
        public void DialogEdit(int lEditID) {
            if (m_DialogEditDelegate != null)
            {
                m_DialogEditDelegate(lEditID);
                return;
            }
        }

        /// <summary>
        /// Forwards the edit id unchanged; with no handler set the event is ignored.
        /// </summary>
        public void DialogAcceptEdit(int lEditID) {
            if (m_DialogAcceptEditDelegate != null)
            {
                m_DialogAcceptEditDelegate(lEditID);
                return;
            }
        }

        /// <summary>
        /// Carries no data; it only signals the handler when one is set.
        /// </summary>
        public void DialogCancelEdit() {
            if (m_DialogCancelEditDelegate != null)
            {
                m_DialogCancelEditDelegate();
                return;
            }
        }

        /// <summary>
        /// The field-set struct is passed by ref, so changes the handler makes to it flow back to
        /// the caller.
        /// </summary>
        public void FormatChanged(ref TCStructEditFields peff) {
            if (m_FormatChangedDelegate != null)
            {
                m_FormatChangedDelegate(ref peff);
                return;
            }
        }

        /// <summary>
        /// The edited field is passed by ref, so the handler can change it and the caller sees the
        /// result.
        /// </summary>
        public void Change(ref TCStructEditField pef) {
            if (m_ChangeDelegate != null)
            {
                m_ChangeDelegate(ref pef);
                return;
            }
        }

        /// <summary>
        /// Same by-ref forwarding as Change, for a change in a field's error status.
        /// </summary>
        public void ErrorStatusChange(ref TCStructEditField pef) {
            if (m_ErrorStatusChangeDelegate != null)
            {
                m_ErrorStatusChangeDelegate(ref pef);
                return;
            }
        }

        /// <summary>
        /// The error text is by ref, so a handler can replace the message the caller receives.
        /// </summary>
        public void DisplayError(ref string pError) {
            if (m_DisplayErrorDelegate != null)
            {
                m_DisplayErrorDelegate(ref pError);
                return;
            }
        }

        /// <summary>
        /// Clears the cookie and every delegate slot, so a new helper ignores all events until a
        /// slot is assigned.
        /// </summary>
        internal __ParmFieldEditor_SinkHelper()
        {
            m_dwCookie = 0;
            m_KeyDownDelegate = null;
            m_DialogEditDelegate = null;
            m_DialogAcceptEditDelegate = null;
            m_DialogCancelEditDelegate = null;
            m_FormatChangedDelegate = null;
            m_ChangeDelegate = null;
            m_ErrorStatusChangeDelegate = null;
            m_DisplayErrorDelegate = null;
        }
    }
}
