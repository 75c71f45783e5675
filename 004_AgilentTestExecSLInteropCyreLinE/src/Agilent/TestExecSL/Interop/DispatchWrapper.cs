/*
 * Bridges COM connection-point events from several editor and dialog objects to .NET delegates. An
 * event provider keeps a weak reference to a COM connection-point container. On the first handler
 * added, it finds the connection point for its event interface. For each handler it creates a sink
 * helper, advises the helper with that connection point, and lists it with its cookie. When the
 * COM source raises an event it calls the sink helper's method, which forwards the by-reference
 * arguments to the stored delegate. Removing a handler unadvises its helper, and removing the last
 * helper releases the connection point so the next add connects again.
 */
using System;
using System.Runtime.InteropServices.ComTypes;
using System.Runtime.InteropServices;
using System.Collections;
using System.Runtime.CompilerServices;
using StdOle = stdole;

namespace Agilent.TestExecSL.Interop
{
    namespace CyreLinEditors
    {

        #region "__DataTypeSelector_EventProvider Helper Class"
        internal sealed partial class __DataTypeSelector_EventProvider : __DataTypeSelector_Event, IDisposable
        {
            /// <summary>
            /// Weak reference to the object exposing the connection points, so the provider does
            /// not keep it alive; Init needs it still reachable, otherwise Target is null and the
            /// FindConnectionPoint call throws NullReferenceException.
            /// </summary>
            private System.WeakReference m_wkConnectionPointContainer;
            /// <summary>
            /// Helpers currently advised, one per added handler, shared by every event type; null
            /// until Init runs and set back to null when the last helper is removed.
            /// </summary>
            private System.Collections.ArrayList m_aEventSinkHelpers;
            /// <summary>
            /// Null means not yet connected or already released; the add methods test it to decide
            /// whether Init must run first.
            /// </summary>
            private IConnectionPoint m_ConnectionPoint;

            /// <summary>
            /// Asks the container for the connection point of the IID below, then starts an empty
            /// helper list; called only inside the lock of an add method.
            /// </summary>
            private void Init()
            {
                IConnectionPoint connectionPoint;
                Guid iid;

                // Sixteen bytes in the layout the Guid(byte[]) constructor reads; the connection
                // point found must accept the sink helper's interface or Advise will not connect.
                iid = new Guid(new byte[] { 0x60, 0x9a, 0x62, 0x0d, 0x5d, 0xdb, 0xd4, 0x11, 0x91, 0xa3, 0x0, 0x10, 0xb5, 0x48, 0x12, 0x57 });

                ((IConnectionPointContainer)m_wkConnectionPointContainer.Target).FindConnectionPoint(ref iid, out connectionPoint);
                // This field and the list are set together here and cleared together on the last
                // removal, so both are null or both are set.
                m_ConnectionPoint = connectionPoint;
                m_aEventSinkHelpers = new System.Collections.ArrayList();
            }

            /// <summary>
            /// Subscribes a KeyDown handler with its own helper and cookie. Adding the same
            /// delegate twice makes two COM connections and two callbacks per event.
            /// </summary>
            public void add_KeyDown(__DataTypeSelector_KeyDownEventHandler handler)
            {
                __DataTypeSelector_SinkHelper helper;
                int cookie;

                // Locking on the instance serializes add and remove, so the lazy Init and the list
                // changes cannot interleave between threads.
                lock (this)
                {
                    if ((m_ConnectionPoint == null))
                    {
                        Init();
                    }

                    // A fresh helper per handler ties one delegate to one cookie, which is what
                    // remove uses to unadvise exactly one connection.
                    helper = new __DataTypeSelector_SinkHelper();
                    cookie = 0;

                    // Hands the helper to the COM source as a sink and returns the cookie; if
                    // Advise throws, the helper is never added to the list.
                    m_ConnectionPoint.Advise(helper, out cookie);
                    // Unadvise needs this cookie to disconnect this one sink.
                    helper.m_dwCookie = cookie;
                    helper.m_KeyDownDelegate = handler;
                    m_aEventSinkHelpers.Add(helper);
                }
            }

            /// <summary>
            /// Scans helpers in order and unadvises the first one whose KeyDown delegate equals the
            /// handler. A handler never added, or a provider that never connected, leaves
            /// everything unchanged.
            /// </summary>
            public void remove_KeyDown(__DataTypeSelector_KeyDownEventHandler handler)
            {
                int i;
                int count;
                __DataTypeSelector_SinkHelper helper;

                lock (this)
                {
                    if ((m_aEventSinkHelpers != null))
                    {
                        // Read before any removal and counting helpers of all events, so it tells
                        // below whether the matched helper was the last one.
                        count = m_aEventSinkHelpers.Count;
                        i = 0;
                        if ((0 < count))
                        {
                            do
                            {
                                helper = ((__DataTypeSelector_SinkHelper)(m_aEventSinkHelpers[i]));
                                // Delegate equality compares target and method, so a new delegate
                                // wrapping the same method on the same object still matches an
                                // earlier registration.
                                if (((helper.m_KeyDownDelegate != null) 
                                            && helper.m_KeyDownDelegate.Equals(handler)))
                                {
                                    // Only the first match is removed per call, so a handler added
                                    // twice needs two removals.
                                    m_aEventSinkHelpers.RemoveAt(i);
                                    m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                                    // Example: with two helpers listed, count is 2 and the
                                    // connection stays for the other one; with one helper, count
                                    // is 1 and the code goes on to release the connection point.
                                    if ((count > 1))
                                    {
                                        break;
                                    }
                                    // Releasing the runtime callable wrapper and nulling both
                                    // fields restores the initial state, so a later add runs Init
                                    // and finds the connection point again.
                                    System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
                                    m_ConnectionPoint = null;
                                    m_aEventSinkHelpers = null;
                                    break;
                                }
                                // The index advances only on a miss, and every match path breaks,
                                // so RemoveAt never shifts items under the running loop.
                                i = (i + 1);
                            }
                            while ((i < count));
                        }
                    }
                }
            }

            /// <summary>
            /// Adds a KeyPress handler; its helper uses the same list and connection point as the
            /// KeyDown and Change helpers.
            /// </summary>
            public void add_KeyPress(__DataTypeSelector_KeyPressEventHandler handler)
            {
                __DataTypeSelector_SinkHelper helper;
                int cookie;

                lock (this)
                {
                    if ((m_ConnectionPoint == null))
                    {
                        Init();
                    }

                    helper = new __DataTypeSelector_SinkHelper();
                    cookie = 0;

                    m_ConnectionPoint.Advise(helper, out cookie);
                    helper.m_dwCookie = cookie;
                    helper.m_KeyPressDelegate = handler;
                    m_aEventSinkHelpers.Add(helper);
                }
            }

            /// <summary>
            /// Matches on the KeyPress delegate only, skipping helpers where it is null.
            /// </summary>
            public void remove_KeyPress(__DataTypeSelector_KeyPressEventHandler handler)
            {
                int i;
                int count;
                __DataTypeSelector_SinkHelper helper;

                lock (this)
                {
                    if ((m_aEventSinkHelpers != null))
                    {
                        count = m_aEventSinkHelpers.Count;
                        i = 0;
                        if ((0 < count))
                        {
                            do
                            {
                                helper = ((__DataTypeSelector_SinkHelper)(m_aEventSinkHelpers[i]));
                                if (((helper.m_KeyPressDelegate != null) 
                                            && helper.m_KeyPressDelegate.Equals(handler)))
                                {
                                    m_aEventSinkHelpers.RemoveAt(i);
                                    m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                                    // Example: one KeyDown and one KeyPress helper give count 2,
                                    // so removing the KeyPress one keeps the shared connection
                                    // alive for KeyDown.
                                    if ((count > 1))
                                    {
                                        break;
                                    }
                                    System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
                                    m_ConnectionPoint = null;
                                    m_aEventSinkHelpers = null;
                                    break;
                                }
                                i = (i + 1);
                            }
                            while ((i < count));
                        }
                    }
                }
            }

            /// <summary>
            /// A null handler is still advised here, producing a helper that no remove call can
            /// match, because remove skips helpers whose delegate is null.
            /// </summary>
            public void add_Change(__DataTypeSelector_ChangeEventHandler handler)
            {
                __DataTypeSelector_SinkHelper helper;
                int cookie;

                lock (this)
                {
                    if ((m_ConnectionPoint == null))
                    {
                        Init();
                    }

                    helper = new __DataTypeSelector_SinkHelper();
                    cookie = 0;

                    m_ConnectionPoint.Advise(helper, out cookie);
                    helper.m_dwCookie = cookie;
                    helper.m_ChangeDelegate = handler;
                    m_aEventSinkHelpers.Add(helper);
                }
            }

            /// <summary>
            /// If the provider never connected, the helper list is null and this returns without
            /// any COM call.
            /// </summary>
            public void remove_Change(__DataTypeSelector_ChangeEventHandler handler)
            {
                int i;
                int count;
                __DataTypeSelector_SinkHelper helper;

                lock (this)
                {
                    if ((m_aEventSinkHelpers != null))
                    {
                        count = m_aEventSinkHelpers.Count;
                        i = 0;
                        if ((0 < count))
                        {
                            do
                            {
                                helper = ((__DataTypeSelector_SinkHelper)(m_aEventSinkHelpers[i]));
                                if (((helper.m_ChangeDelegate != null) 
                                            && helper.m_ChangeDelegate.Equals(handler)))
                                {
                                    m_aEventSinkHelpers.RemoveAt(i);
                                    m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                                    if ((count > 1))
                                    {
                                        break;
                                    }
                                    System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
                                    m_ConnectionPoint = null;
                                    m_aEventSinkHelpers = null;
                                    break;
                                }
                                i = (i + 1);
                            }
                            while ((i < count));
                        }
                    }
                }
            }

            /// <summary>
            /// Only records the container, and no COM call is made until the first handler is
            /// added; the cast throws InvalidCastException if the object does not implement
            /// IConnectionPointContainer.
            /// </summary>
            public __DataTypeSelector_EventProvider(object connectionPointContainer)
            {
                m_wkConnectionPointContainer = new System.WeakReference((IConnectionPointContainer)connectionPointContainer, false);
            }

            /// <summary>
            /// Invokes Object.Finalize on this instance through reflection, then calls
            /// SuppressFinalize so the garbage collector does not finalize it again.
            /// </summary>
            public void Dispose()
            {
                typeof(object).GetMethod("Finalize", System.Reflection.BindingFlags.Instance | System.Reflection.BindingFlags.NonPublic).Invoke(this, null);
                System.GC.SuppressFinalize(this);
            }
        }
        #endregion

        #region "__ParmNameEditor_SinkHelper"
        /// <summary>
        /// Sink that the COM source calls through the __ParmNameEditor interface. The provider's
        /// add methods set one delegate per helper. FHidden hides the class from type-library
        /// browsers, and ClassInterfaceType.None exposes only the implemented interface to COM.
        /// </summary>
        [TypeLibType(TypeLibTypeFlags.FHidden)]
        [ClassInterface(ClassInterfaceType.None)]
        public sealed class __ParmNameEditor_SinkHelper : __ParmNameEditor
        {
            /// <summary>
            /// Zero until the provider stores the cookie returned by Advise; passed to Unadvise on
            /// removal.
            /// </summary>
            public int m_dwCookie;
            /// <summary>
            /// The provider sets only one of these three delegates per helper, so a helper made for
            /// KeyDown leaves Change and DisplayError calls alone.
            /// </summary>
            public __ParmNameEditor_KeyDownEventHandler m_KeyDownDelegate;
            public __ParmNameEditor_ChangeEventHandler m_ChangeDelegate;
            public __ParmNameEditor_DisplayErrorEventHandler m_DisplayErrorDelegate;

            // Handler for KeyDown event
            public void KeyDown(ref short KeyCode, ref short Shift)
            {
                // The source raises each event on every advised sink, so with one helper per
                // event, each helper receives all three kinds of call but only one of them
                // forwards.
                if ((m_KeyDownDelegate != null))
                    m_KeyDownDelegate(ref KeyCode, ref Shift);
            }

            public void Change(ref string sNewInput)
            {
                // sNewInput is by reference, so a handler can replace the text seen by the caller.
                if ((m_ChangeDelegate != null))
                    m_ChangeDelegate(ref sNewInput);
            }

            public void DisplayError(ref string sMsg)
            {
                if ((m_DisplayErrorDelegate != null))
                    m_DisplayErrorDelegate(ref sMsg);
            }

            /// <summary>
            /// Internal, so helpers are created only inside this assembly; every delegate starts
            /// null, and the helper forwards nothing until the provider assigns one.
            /// </summary>
            internal __ParmNameEditor_SinkHelper()
            {
                m_dwCookie = 0;
                m_KeyDownDelegate = null;
                m_ChangeDelegate = null;
                m_DisplayErrorDelegate = null;
            }
        }
        #endregion

        #region "__ParmNameEditor_EventProvider Helper Class"
        internal sealed partial class __ParmNameEditor_EventProvider : __ParmNameEditor_Event, IDisposable
        {
            /// <summary>
            /// Weak, so this provider never extends the editor object's lifetime.
            /// </summary>
            private System.WeakReference m_wkConnectionPointContainer;
            /// <summary>
            /// One list for KeyDown, Change and DisplayError helpers; its Count decides when the
            /// connection point is released.
            /// </summary>
            private System.Collections.ArrayList m_aEventSinkHelpers;
            /// <summary>
            /// Set by Init on the first add and released when the last listed helper is removed.
            /// </summary>
            private IConnectionPoint m_ConnectionPoint;

            /// <summary>
            /// Reads the container from the weak reference, finds the connection point for the IID
            /// below, and creates an empty helper list.
            /// </summary>
            private void Init()
            {
                IConnectionPoint connectionPoint;
                Guid iid;

                // Must name the source interface that __ParmNameEditor_SinkHelper implements,
                // because Advise on the found connection point expects a sink of that interface.
                iid = new Guid(new byte[] { 0x62, 0x9a, 0x62, 0x0d, 0x5d, 0xdb, 0xd4, 0x11, 0x91, 0xa3, 0x0, 0x10, 0xb5, 0x48, 0x12, 0x57 });

                ((IConnectionPointContainer)m_wkConnectionPointContainer.Target).FindConnectionPoint(ref iid, out connectionPoint);
                m_ConnectionPoint = connectionPoint;
                m_aEventSinkHelpers = new System.Collections.ArrayList();
            }

            /// <summary>
            /// Connects on first use, then advises a new helper whose only delegate is the KeyDown
            /// handler.
            /// </summary>
            public void add_KeyDown(__ParmNameEditor_KeyDownEventHandler handler)
            {
                __ParmNameEditor_SinkHelper helper;
                int cookie;

                lock (this)
                {
                    if ((m_ConnectionPoint == null))
                    {
                        Init();
                    }

                    helper = new __ParmNameEditor_SinkHelper();
                    cookie = 0;

                    // If Advise throws, the helper is never listed, so the list holds only helpers
                    // that carry a cookie from Advise.
                    m_ConnectionPoint.Advise(helper, out cookie);
                    helper.m_dwCookie = cookie;
                    // Set after Advise; an event raised in between reaches a helper whose
                    // delegates are all null, and its null checks drop it.
                    helper.m_KeyDownDelegate = handler;
                    m_aEventSinkHelpers.Add(helper);
                }
            }

            /// <summary>
            /// Removes and unadvises the first helper whose KeyDown delegate equals the handler,
            /// and drops the connection only if that helper was the only one listed.
            /// </summary>
            public void remove_KeyDown(__ParmNameEditor_KeyDownEventHandler handler)
            {
                int i;
                int count;
                __ParmNameEditor_SinkHelper helper;

                lock (this)
                {
                    if ((m_aEventSinkHelpers != null))
                    {
                        count = m_aEventSinkHelpers.Count;
                        i = 0;
                        if ((0 < count))
                        {
                            do
                            {
                                helper = ((__ParmNameEditor_SinkHelper)(m_aEventSinkHelpers[i]));
                                if (((helper.m_KeyDownDelegate != null) 
                                            && helper.m_KeyDownDelegate.Equals(handler)))
                                {
                                    m_aEventSinkHelpers.RemoveAt(i);
                                    m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                                    // Example: with a KeyDown helper and a DisplayError helper
                                    // listed, count is 2, so removing the KeyDown one keeps the
                                    // connection for DisplayError.
                                    if ((count > 1))
                                    {
                                        break;
                                    }
                                    // With no helpers left, the wrapper is released and both
                                    // fields are nulled; later remove calls see a null list and
                                    // return at once.
                                    System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
                                    m_ConnectionPoint = null;
                                    m_aEventSinkHelpers = null;
                                    break;
                                }
                                i = (i + 1);
                            }
                            while ((i < count));
                        }
                    }
                }
            }

            /// <summary>
            /// Each call gets its own helper and cookie, so one delegate added twice is called
            /// twice per Change event.
            /// </summary>
            public void add_Change(__ParmNameEditor_ChangeEventHandler handler)
            {
                __ParmNameEditor_SinkHelper helper;
                int cookie;

                lock (this)
                {
                    if ((m_ConnectionPoint == null))
                    {
                        Init();
                    }

                    helper = new __ParmNameEditor_SinkHelper();
                    cookie = 0;

                    m_ConnectionPoint.Advise(helper, out cookie);
                    helper.m_dwCookie = cookie;
                    helper.m_ChangeDelegate = handler;
                    m_aEventSinkHelpers.Add(helper);
                }
            }

            /// <summary>
            /// Skips every KeyDown and DisplayError helper, since their constructor leaves the
            /// Change delegate null.
            /// </summary>
            public void remove_Change(__ParmNameEditor_ChangeEventHandler handler)
            {
                int i;
                int count;
                __ParmNameEditor_SinkHelper helper;

                lock (this)
                {
                    if ((m_aEventSinkHelpers != null))
                    {
                        count = m_aEventSinkHelpers.Count;
                        i = 0;
                        if ((0 < count))
                        {
                            do
                            {
                                helper = ((__ParmNameEditor_SinkHelper)(m_aEventSinkHelpers[i]));
                                if (((helper.m_ChangeDelegate != null) 
                                            && helper.m_ChangeDelegate.Equals(handler)))
                                {
                                    // The loop breaks right after this removal, so removing at i
                                    // never skips or re-reads an element.
                                    m_aEventSinkHelpers.RemoveAt(i);
                                    m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                                    if ((count > 1))
                                    {
                                        break;
                                    }
                                    System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
                                    m_ConnectionPoint = null;
                                    m_aEventSinkHelpers = null;
                                    break;
                                }
                                i = (i + 1);
                            }
                            while ((i < count));
                        }
                    }
                }
            }

            /// <summary>
            /// A null handler is still advised, leaving a helper that forwards nothing and that no
            /// remove call can match.
            /// </summary>
            public void add_DisplayError(__ParmNameEditor_DisplayErrorEventHandler handler)
            {
                __ParmNameEditor_SinkHelper helper;
                int cookie;

                lock (this)
                {
                    if ((m_ConnectionPoint == null))
                    {
                        Init();
                    }

                    helper = new __ParmNameEditor_SinkHelper();
                    cookie = 0;

                    m_ConnectionPoint.Advise(helper, out cookie);
                    helper.m_dwCookie = cookie;
                    helper.m_DisplayErrorDelegate = handler;
                    m_aEventSinkHelpers.Add(helper);
                }
            }

            /// <summary>
            /// Removes at most one helper per call; an unknown or null handler runs through the
            /// loop with no effect.
            /// </summary>
            public void remove_DisplayError(__ParmNameEditor_DisplayErrorEventHandler handler)
            {
                int i;
                int count;
                __ParmNameEditor_SinkHelper helper;

                lock (this)
                {
                    if ((m_aEventSinkHelpers != null))
                    {
                        count = m_aEventSinkHelpers.Count;
                        i = 0;
                        if ((0 < count))
                        {
                            do
                            {
                                helper = ((__ParmNameEditor_SinkHelper)(m_aEventSinkHelpers[i]));
                                if (((helper.m_DisplayErrorDelegate != null) 
                                            && helper.m_DisplayErrorDelegate.Equals(handler)))
                                {
                                    m_aEventSinkHelpers.RemoveAt(i);
                                    m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                                    if ((count > 1))
                                    {
                                        break;
                                    }
                                    System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
                                    m_ConnectionPoint = null;
                                    m_aEventSinkHelpers = null;
                                    break;
                                }
                                i = (i + 1);
                            }
                            while ((i < count));
                        }
                    }
                }
            }

            /// <summary>
            /// The cast runs here rather than at the first add, so a wrong object type fails at
            /// construction.
            /// </summary>
            public __ParmNameEditor_EventProvider(object connectionPointContainer)
            {
                m_wkConnectionPointContainer = new System.WeakReference((IConnectionPointContainer)connectionPointContainer, false);
            }

            public void Dispose()
            {
                typeof(object).GetMethod("Finalize", System.Reflection.BindingFlags.Instance | System.Reflection.BindingFlags.NonPublic).Invoke(this, null);
                System.GC.SuppressFinalize(this);
            }
        }
        #endregion

        #region "__SymbolDialogs_SinkHelper"
        /// <summary>
        /// Sink for __SymbolDialogs that holds only the Advise cookie and declares no delegates.
        /// </summary>
        [TypeLibType(TypeLibTypeFlags.FHidden)]
        [ClassInterface(ClassInterfaceType.None)]
        public sealed class __SymbolDialogs_SinkHelper : __SymbolDialogs
        {
            public int m_dwCookie;

            internal __SymbolDialogs_SinkHelper()
            {
                m_dwCookie = 0;
            }
        }
        #endregion

        #region "__SymbolDialogs_EventProvider Helper Class"
        internal sealed partial class __SymbolDialogs_EventProvider : __SymbolDialogs_Event, IDisposable
        {
            /// <summary>
            /// Same state as the other providers: a weak container reference, a helper list and a
            /// connection point found lazily.
            /// </summary>
            private System.WeakReference m_wkConnectionPointContainer;
            private System.Collections.ArrayList m_aEventSinkHelpers;
            private IConnectionPoint m_ConnectionPoint;
            /// <summary>
            /// Connects to the connection point of the IID below and starts an empty helper list;
            /// the container must still be alive when this runs.
            /// </summary>
            private void Init()
            {
                IConnectionPoint connectionPoint;
                Guid iid;

                // Written as decimal bytes; the Guid(byte[]) constructor reads the same
                // sixteen-byte layout whether the values are decimal or hex.
                iid = new Guid(new byte[] { 100, 154, 98, 13, 93, 219, 212, 17, 145, 163, 0, 16, 181, 72, 18, 87 });

                ((IConnectionPointContainer)m_wkConnectionPointContainer.Target).FindConnectionPoint(ref iid, out connectionPoint);
                m_ConnectionPoint = connectionPoint;
                m_aEventSinkHelpers = new System.Collections.ArrayList();
            }

            /// <summary>
            /// Stores only a weak reference, so creating the provider neither connects nor keeps
            /// the container alive.
            /// </summary>
            public __SymbolDialogs_EventProvider(object connectionPointContainer)
            {
                m_wkConnectionPointContainer = new System.WeakReference((IConnectionPointContainer)connectionPointContainer, false);
            }
            public void Dispose()
            {
                typeof(object).GetMethod("Finalize", System.Reflection.BindingFlags.Instance | System.Reflection.BindingFlags.NonPublic).Invoke(this, null);
                System.GC.SuppressFinalize(this);
            }
        }
        #endregion

        #region "__ParameterDialogs_SinkHelper"
        /// <summary>
        /// Holds just the Advise cookie; with ClassInterfaceType.None, COM sees only the
        /// __ParameterDialogs interface on it.
        /// </summary>
        [TypeLibType(TypeLibTypeFlags.FHidden)]
        [ClassInterface(ClassInterfaceType.None)]
        public sealed class __ParameterDialogs_SinkHelper : __ParameterDialogs
        {
            public int m_dwCookie;

            internal __ParameterDialogs_SinkHelper()
            {
                m_dwCookie = 0;
            }
        }
        #endregion

        #region "__ParameterDialogs_EventProvider Helper Class"
        internal sealed partial class __ParameterDialogs_EventProvider : __ParameterDialogs_Event, IDisposable
        {
            private System.WeakReference m_wkConnectionPointContainer;
            private System.Collections.ArrayList m_aEventSinkHelpers;
            private IConnectionPoint m_ConnectionPoint;

            /// <summary>
            /// Sets both the connection point and the helper list, so it has to run before any
            /// Advise on this provider.
            /// </summary>
            private void Init()
            {
                IConnectionPoint connectionPoint;
                Guid iid;

                iid = new Guid(new byte[] { 102, 154, 98, 13, 93, 219, 212, 17, 145, 163, 0, 16, 181, 72, 18, 87 });

                ((IConnectionPointContainer)m_wkConnectionPointContainer.Target).FindConnectionPoint(ref iid, out connectionPoint);
                m_ConnectionPoint = connectionPoint;
                m_aEventSinkHelpers = new System.Collections.ArrayList();
            }
            /// <summary>
            /// Throws InvalidCastException here if the object does not implement
            /// IConnectionPointContainer.
            /// </summary>
            public __ParameterDialogs_EventProvider(object connectionPointContainer)
            {
                m_wkConnectionPointContainer = new System.WeakReference((IConnectionPointContainer)connectionPointContainer, false);
            }
            public void Dispose()
            {
                typeof(object).GetMethod("Finalize", System.Reflection.BindingFlags.Instance | System.Reflection.BindingFlags.NonPublic).Invoke(this, null);
                System.GC.SuppressFinalize(this);
            }
        }
        #endregion

        #region "__LimitsEditor_SinkHelper"
        /// <summary>
        /// Sink for the EditingModeChanged event of __LimitsEditor; each helper forwards to the one
        /// delegate the provider sets.
        /// </summary>
        [TypeLibType(TypeLibTypeFlags.FHidden)]
        [ClassInterface(ClassInterfaceType.None)]
        public sealed class __LimitsEditor_SinkHelper : __LimitsEditor
        {
            public int m_dwCookie;

            /// <summary>
            /// Null until add_EditingModeChanged assigns it after Advise returns.
            /// </summary>
            public __LimitsEditor_EditingModeChangedEventHandler m_EditingModeChangedDelegate;

            // Handler for EditingModeChanged event
            public void EditingModeChanged(ref bool ValueIsMeasured, ref bool NullValue, ref bool ValidValue, ref bool ValueRequired)
            {
                // All four flags are by reference, so the handler can change any of them and the
                // new values go back to the caller.
                if ((m_EditingModeChangedDelegate != null))
                    m_EditingModeChangedDelegate(ref ValueIsMeasured, ref NullValue, ref ValidValue, ref ValueRequired);
            }

            /// <summary>
            /// Starts with no delegate, so a callback that arrives before assignment is ignored.
            /// </summary>
            internal __LimitsEditor_SinkHelper()
            {
                m_dwCookie = 0;
                m_EditingModeChangedDelegate = null;
            }
        }
        #endregion

        #region "__LimitsEditor_EventProvider Helper Class"
        internal sealed partial class __LimitsEditor_EventProvider : __LimitsEditor_Event, IDisposable
        {
            /// <summary>
            /// Init dereferences this on the first subscribe, so the limits editor must still be
            /// alive then.
            /// </summary>
            private System.WeakReference m_wkConnectionPointContainer;
            private System.Collections.ArrayList m_aEventSinkHelpers;
            private IConnectionPoint m_ConnectionPoint;

            /// <summary>
            /// Runs whenever an add finds no connection held, including after the last handler was
            /// removed.
            /// </summary>
            private void Init()
            {
                IConnectionPoint connectionPoint;
                Guid iid;

                // Must match the __LimitsEditor source interface the helper implements; otherwise
                // Advise on the found point will not connect.
                iid = new Guid(new byte[] { 2, 75, 61, 144, 72, 148, 214, 17, 156, 24, 0, 16, 131, 52, 71, 138 });

                ((IConnectionPointContainer)m_wkConnectionPointContainer.Target).FindConnectionPoint(ref iid, out connectionPoint);
                m_ConnectionPoint = connectionPoint;
                m_aEventSinkHelpers = new System.Collections.ArrayList();
            }

            /// <summary>
            /// Connects if needed, advises a new helper, then stores its cookie and the handler
            /// before listing it for later removal.
            /// </summary>
            public void add_EditingModeChanged(__LimitsEditor_EditingModeChangedEventHandler handler)
            {
                __LimitsEditor_SinkHelper helper;
                int cookie;

                lock (this)
                {
                    if ((m_ConnectionPoint == null))
                    {
                        Init();
                    }

                    helper = new __LimitsEditor_SinkHelper();
                    cookie = 0;

                    // The cookie is the only key Unadvise accepts, so it is copied onto the helper
                    // before the helper is listed.
                    m_ConnectionPoint.Advise(helper, out cookie);
                    helper.m_dwCookie = cookie;
                    helper.m_EditingModeChangedDelegate = handler;
                    m_aEventSinkHelpers.Add(helper);
                }
            }

            /// <summary>
            /// With one event type, count is the number of listed handlers. Example: with three
            /// handlers removed one by one, the first two removals see count 3 then 2 and keep the
            /// connection, and the third sees 1 and releases it.
            /// </summary>
            public void remove_EditingModeChanged(__LimitsEditor_EditingModeChangedEventHandler handler)
            {
                int i;
                int count;
                __LimitsEditor_SinkHelper helper;

                lock (this)
                {
                    if ((m_aEventSinkHelpers != null))
                    {
                        count = m_aEventSinkHelpers.Count;
                        i = 0;
                        if ((0 < count))
                        {
                            do
                            {
                                helper = ((__LimitsEditor_SinkHelper)(m_aEventSinkHelpers[i]));
                                if (((helper.m_EditingModeChangedDelegate != null) 
                                            && helper.m_EditingModeChangedDelegate.Equals(handler)))
                                {
                                    m_aEventSinkHelpers.RemoveAt(i);
                                    m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                                    if ((count > 1))
                                    {
                                        break;
                                    }
                                    // After this release the next add runs Init again and gets a
                                    // fresh connection point from the container.
                                    System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
                                    m_ConnectionPoint = null;
                                    m_aEventSinkHelpers = null;
                                    break;
                                }
                                i = (i + 1);
                            }
                            while ((i < count));
                        }
                    }
                }
            }
            /// <summary>
            /// Records the container weakly; the cast fails here if the object lacks
            /// IConnectionPointContainer.
            /// </summary>
            public __LimitsEditor_EventProvider(object connectionPointContainer)
            {
                m_wkConnectionPointContainer = new System.WeakReference((IConnectionPointContainer)connectionPointContainer, false);
            }
            /// <summary>
            /// Same reflection-based finalize followed by SuppressFinalize as in the other
            /// providers.
            /// </summary>
            public void Dispose()
            {
                typeof(object).GetMethod("Finalize", System.Reflection.BindingFlags.Instance | System.Reflection.BindingFlags.NonPublic).Invoke(this, null);
                System.GC.SuppressFinalize(this);
            }
        }
        #endregion

        #region "__ReferenceEditor_SinkHelper"
        /// <summary>
        /// Sink for __ReferenceEditor that holds only its Advise cookie.
        /// </summary>
        [TypeLibType(TypeLibTypeFlags.FHidden)]
        [ClassInterface(ClassInterfaceType.None)]
        public sealed class __ReferenceEditor_SinkHelper : __ReferenceEditor
        {
            public int m_dwCookie;

            internal __ReferenceEditor_SinkHelper()
            {
                m_dwCookie = 0;
            }
        }
        #endregion

        #region "__ReferenceEditor_EventProvider Helper Class"
        internal sealed partial class __ReferenceEditor_EventProvider : __ReferenceEditor_Event, IDisposable
        {
            /// <summary>
            /// Weak reference to the reference editor's container, read only when Init runs.
            /// </summary>
            private System.WeakReference m_wkConnectionPointContainer;
            private System.Collections.ArrayList m_aEventSinkHelpers;
            private IConnectionPoint m_ConnectionPoint;

            /// <summary>
            /// Finds the connection point for the IID below and starts an empty helper list.
            /// </summary>
            private void Init()
            {
                IConnectionPoint connectionPoint;
                Guid iid;

                // The container is read through the weak reference right after the IID is built;
                // if it was collected, Target is null and this call throws NullReferenceException.
                iid = new Guid(new byte[] { 0x74, 0x79, 0x9, 0x64, 0x9f, 0x5a, 0x60, 0x49, 0xbe, 0x26, 0x1a, 0x99, 0x5a, 0x1f, 0xa, 0x31 });
                ((IConnectionPointContainer)m_wkConnectionPointContainer.Target).FindConnectionPoint(ref iid, out connectionPoint);
                m_ConnectionPoint = connectionPoint;
                m_aEventSinkHelpers = new System.Collections.ArrayList();
            }

            /// <summary>
            /// Casts eagerly, so a wrong object type fails at construction rather than at
            /// connection time.
            /// </summary>
            public __ReferenceEditor_EventProvider(object connectionPointContainer)
            {
                m_wkConnectionPointContainer = new System.WeakReference((IConnectionPointContainer)connectionPointContainer, false);
            }
            /// <summary>
            /// Finalizes through reflection, then suppresses the garbage collector's own
            /// finalization of this instance.
            /// </summary>
            public void Dispose()
            {
                typeof(object).GetMethod("Finalize", System.Reflection.BindingFlags.Instance | System.Reflection.BindingFlags.NonPublic).Invoke(this, null);
                System.GC.SuppressFinalize(this);
            }
        }
        #endregion

        #region "__LifetimeEditor_SinkHelper"
        /// <summary>
        /// Sink for __LifetimeEditor that holds only the cookie Advise returns.
        /// </summary>
        [TypeLibType(TypeLibTypeFlags.FHidden)]
        [ClassInterface(ClassInterfaceType.None)]
        public sealed class __LifetimeEditor_SinkHelper : __LifetimeEditor
        {
            public int m_dwCookie;

            internal __LifetimeEditor_SinkHelper()
            {
                m_dwCookie = 0;
            }
        }
        #endregion

        #region "__LifetimeEditor_EventProvider Helper Class"
        internal sealed partial class __LifetimeEditor_EventProvider : __LifetimeEditor_Event, IDisposable
        {
            /// <summary>
            /// Connection state for the lifetime editor: a weak container, the helper list and the
            /// connection point, the last two set only by Init.
            /// </summary>
            private System.WeakReference m_wkConnectionPointContainer;
            private System.Collections.ArrayList m_aEventSinkHelpers;
            private IConnectionPoint m_ConnectionPoint;

            /// <summary>
            /// Connects to the container's connection point for the IID below and replaces the
            /// helper list with an empty one.
            /// </summary>
            private void Init()
            {
                IConnectionPoint connectionPoint;
                Guid iid;

                // Given as decimal bytes in the order the Guid(byte[]) constructor expects.
                iid = new Guid(new byte[] { 76, 91, 46, 164, 127, 99, 121, 68, 189, 227, 32, 52, 59, 56, 174, 3 });

                ((IConnectionPointContainer)m_wkConnectionPointContainer.Target).FindConnectionPoint(ref iid, out connectionPoint);
                m_ConnectionPoint = connectionPoint;
                m_aEventSinkHelpers = new System.Collections.ArrayList();
            }

            /// <summary>
            /// Same cast and weak reference as the other constructors; the extra parentheses do not
            /// change behaviour.
            /// </summary>
            public __LifetimeEditor_EventProvider(object connectionPointContainer)
            {
                m_wkConnectionPointContainer = new System.WeakReference(((IConnectionPointContainer)(connectionPointContainer)), false);
            }

            /// <summary>
            /// Runs the finalization logic through reflection on Object.Finalize, then calls
            /// SuppressFinalize so it does not run a second time.
            /// </summary>
            public void Dispose()
            {
                typeof(object).GetMethod("Finalize", System.Reflection.BindingFlags.Instance | System.Reflection.BindingFlags.NonPublic).Invoke(this, null);
                System.GC.SuppressFinalize(this);
            }
        }
        #endregion

    }

}
