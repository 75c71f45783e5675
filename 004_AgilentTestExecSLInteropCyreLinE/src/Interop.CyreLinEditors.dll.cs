/*
 * Bridges COM connection-point events from editor controls to .NET delegates. An event provider
 * holds a weak reference to the control's IConnectionPointContainer. On the first handler added,
 * it looks up one connection point by interface ID and starts a list of sink helpers. Each add
 * creates a fresh sink helper, advises it on the connection point, and stores the returned cookie
 * and the handler in it; each remove finds the first helper holding an equal delegate, unadvises
 * it by its cookie and drops it, releasing the connection point when the list empties. Sink
 * helpers receive the COM callbacks and forward them to whichever delegate fields are set, and
 * every add and remove shown locks on its provider.
 */
using System;
using System.Runtime.InteropServices;
using System.Runtime.InteropServices.ComTypes;
using System.Collections;
using System.Security.Permissions;
using Microsoft.Win32;

namespace Agilent.TestExecSL.Interop.CyreLinEditors
{
    #pragma warning disable 1591

    internal sealed partial class __ParmFieldEditor_EventProvider :
        __ParmFieldEditor_Event,
        System.IDisposable
    {
        //
        // Class internal implementation
        //
        private WeakReference m_wkConnectionPointContainer;
        /// <summary>
        /// Sink helpers currently advised, one per added handler. It is null before the first add
        /// and again after the last remove, and the remove methods test for that null to do
        /// nothing.
        /// </summary>
        private ArrayList m_aEventSinkHelpers;
        /// <summary>
        /// Connection point found by Init. Null means the next add must run Init first; it is
        /// released with Marshal.ReleaseComObject when the helper list empties.
        /// </summary>
        private IConnectionPoint m_ConnectionPoint;

        /// <summary>
        /// Resolves the connection point from the container behind the weak reference and starts an
        /// empty helper list. If the container has been collected, Target is null, the cast yields
        /// null and the FindConnectionPoint call throws NullReferenceException; if the lookup fails
        /// on the COM side, interop raises an exception instead.
        /// </summary>
        private void Init()
        {
            IConnectionPoint connectionPoint = null;
            // Interface ID of the event interface requested from the container, built from 16 raw
            // bytes in the byte order the Guid byte-array constructor expects.
            Guid riid = new Guid(new byte[] { 65, 154, 98, 13, 93, 219, 212, 17, 145, 163, 0, 16, 181, 72, 18, 87 });

            ((IConnectionPointContainer)m_wkConnectionPointContainer.Target).FindConnectionPoint(ref riid, out connectionPoint);
            // Both fields are assigned only after the lookup returns, so a thrown lookup leaves
            // the provider uninitialized and the next add simply tries Init again.
            m_ConnectionPoint = connectionPoint;
            m_aEventSinkHelpers = new ArrayList();
        }

        //
        // Event KeyDown
        //

        public void add_KeyDown(__ParmFieldEditor_KeyDownEventHandler handler)
        {
            // Locking on the provider makes the lazy Init, the Advise call and the list update one
            // unit, so two threads can't both initialize or interleave list changes with a
            // concurrent remove.
            lock (this)
            {
                // Runs on the very first add, and again on the first add after the last handler
                // was removed and both fields were reset.
                if (m_ConnectionPoint == null)
                    { Init(); }

                // A new helper is made per call, even for a delegate already added. Adding the
                // same delegate twice therefore advises two separate sinks and needs two removes
                // to undo.
                __ParmFieldEditor_SinkHelper eventSinkHelper =
                    new __ParmFieldEditor_SinkHelper();

                Int32 dwCookie = 0;

                // Advise registers the helper with the COM source and returns the cookie that
                // Unadvise needs later. If Advise throws, nothing reaches the list and the handler
                // is not recorded.
                m_ConnectionPoint.Advise(eventSinkHelper, out dwCookie);

                eventSinkHelper.m_dwCookie = dwCookie;
                eventSinkHelper.m_KeyDownDelegate = handler;
                // Keeping the helper in the list holds a managed reference to it and lets the
                // remove methods find its cookie again.
                m_aEventSinkHelpers.Add(eventSinkHelper);
            }
        }


        public void remove_KeyDown(__ParmFieldEditor_KeyDownEventHandler handler)
        {
            lock (this)
            {
                // A null list means no handler is registered at all, either never added or all
                // removed, so removing is a no-op; a handler not found in the list is likewise
                // ignored.
                if (m_aEventSinkHelpers != null)
                {
                    Int32 nIndex;
                    // Count is captured before RemoveAt, so nCount <= 1 below means the list held
                    // only this helper and has just become empty.
                    Int32 nCount = m_aEventSinkHelpers.Count;

                    for (nIndex = 0; nIndex < nCount; nIndex++)
                    {
                        __ParmFieldEditor_SinkHelper eventSinkHelper =
                            (__ParmFieldEditor_SinkHelper)m_aEventSinkHelpers[nIndex];

                        // Matches by delegate equality, which compares target and method, so a new
                        // delegate built from the same instance method still matches. Helpers with
                        // no KeyDown delegate are skipped.
                        if (eventSinkHelper.m_KeyDownDelegate != null
                            && eventSinkHelper.m_KeyDownDelegate.Equals(handler))
                        {
                            // The helper leaves the list before Unadvise. If Unadvise throws, the
                            // helper is already gone and the connection point is not released.
                            m_aEventSinkHelpers.RemoveAt(nIndex);
                            m_ConnectionPoint.Unadvise(eventSinkHelper.m_dwCookie);

                            // Example: with one helper, nCount is 1, so the connection point is
                            // released and both fields go back to null, making the next add call
                            // Init. With three helpers, nCount is 3 and the connection point stays
                            // for the remaining two.
                            if (nCount <= 1)
                            {
                                // ReleaseComObject drops the runtime callable wrapper's reference
                                // to the connection point once no sink remains advised.
                                Marshal.ReleaseComObject(m_ConnectionPoint);
                                m_ConnectionPoint = null;
                                m_aEventSinkHelpers = null;
                            }
                            // Stops at the first match, so one call removes one registration.
                            // Leaving here also avoids reading indexes that RemoveAt has just
                            // shifted down.
                            break;
                        }
                    }
                }
            }
        }

        //
        // Event DialogEdit
        //

        public void add_DialogEdit(__ParmFieldEditor_DialogEditEventHandler handler)
        {
            // Same locking, lazy Init and one-helper-per-handler pattern as the KeyDown pair, with
            // the handler kept in the helper's DialogEdit field.
            lock (this)
            {
                if (m_ConnectionPoint == null)
                    { Init(); }

                __ParmFieldEditor_SinkHelper eventSinkHelper =
                    new __ParmFieldEditor_SinkHelper();

                Int32 dwCookie = 0;

                m_ConnectionPoint.Advise(eventSinkHelper, out dwCookie);

                eventSinkHelper.m_dwCookie = dwCookie;
                // Only the DialogEdit field is set here, and only its remove method looks at that
                // field.
                eventSinkHelper.m_DialogEditDelegate = handler;
                m_aEventSinkHelpers.Add(eventSinkHelper);
            }
        }


        public void remove_DialogEdit(__ParmFieldEditor_DialogEditEventHandler handler)
        {
            lock (this)
            {
                if (m_aEventSinkHelpers != null)
                {
                    Int32 nIndex;
                    Int32 nCount = m_aEventSinkHelpers.Count;

                    for (nIndex = 0; nIndex < nCount; nIndex++)
                    {
                        __ParmFieldEditor_SinkHelper eventSinkHelper =
                            (__ParmFieldEditor_SinkHelper)m_aEventSinkHelpers[nIndex];

                        // A helper is matched only on its DialogEdit delegate; KeyDown or other
                        // entries in the shared list are passed over.
                        if (eventSinkHelper.m_DialogEditDelegate != null
                            && eventSinkHelper.m_DialogEditDelegate.Equals(handler))
                        {
                            m_aEventSinkHelpers.RemoveAt(nIndex);
                            m_ConnectionPoint.Unadvise(eventSinkHelper.m_dwCookie);

                            // The helper list is shared by all event kinds, so the connection
                            // point is released only when the last handler of any kind goes, not
                            // the last DialogEdit handler.
                            if (nCount <= 1)
                            {
                                Marshal.ReleaseComObject(m_ConnectionPoint);
                                m_ConnectionPoint = null;
                                m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                    }
                }
            }
        }

        //
        // Event DialogAcceptEdit
        //

        public void add_DialogAcceptEdit(__ParmFieldEditor_DialogAcceptEditEventHandler handler)
        {
            // Each event kind adds its helpers to the same list and advises them on the same
            // connection point found by Init.
            lock (this)
            {
                if (m_ConnectionPoint == null)
                    { Init(); }

                __ParmFieldEditor_SinkHelper eventSinkHelper =
                    new __ParmFieldEditor_SinkHelper();

                Int32 dwCookie = 0;

                m_ConnectionPoint.Advise(eventSinkHelper, out dwCookie);

                eventSinkHelper.m_dwCookie = dwCookie;
                // The cookie is stored before the handler, and both are stored only after Advise
                // has returned.
                eventSinkHelper.m_DialogAcceptEditDelegate = handler;
                m_aEventSinkHelpers.Add(eventSinkHelper);
            }
        }


        public void remove_DialogAcceptEdit(__ParmFieldEditor_DialogAcceptEditEventHandler handler)
        {
            lock (this)
            {
                if (m_aEventSinkHelpers != null)
                {
                    Int32 nIndex;
                    Int32 nCount = m_aEventSinkHelpers.Count;

                    for (nIndex = 0; nIndex < nCount; nIndex++)
                    {
                        __ParmFieldEditor_SinkHelper eventSinkHelper =
                            (__ParmFieldEditor_SinkHelper)m_aEventSinkHelpers[nIndex];

                        // Delegate equality decides the match, so removing a handler that was
                        // never added for DialogAcceptEdit leaves the list untouched.
                        if (eventSinkHelper.m_DialogAcceptEditDelegate != null
                            && eventSinkHelper.m_DialogAcceptEditDelegate.Equals(handler))
                        {
                            m_aEventSinkHelpers.RemoveAt(nIndex);
                            m_ConnectionPoint.Unadvise(eventSinkHelper.m_dwCookie);

                            if (nCount <= 1)
                            {
                                Marshal.ReleaseComObject(m_ConnectionPoint);
                                m_ConnectionPoint = null;
                                m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                    }
                }
            }
        }

        //
        // Event DialogCancelEdit
        //

        public void add_DialogCancelEdit(__ParmFieldEditor_DialogCancelEditEventHandler handler)
        {
            // Add for DialogCancelEdit: lock, initialize if needed, advise a fresh helper, then
            // record it.
            lock (this)
            {
                if (m_ConnectionPoint == null)
                    { Init(); }

                __ParmFieldEditor_SinkHelper eventSinkHelper =
                    new __ParmFieldEditor_SinkHelper();

                Int32 dwCookie = 0;

                m_ConnectionPoint.Advise(eventSinkHelper, out dwCookie);

                eventSinkHelper.m_dwCookie = dwCookie;
                eventSinkHelper.m_DialogCancelEditDelegate = handler;
                m_aEventSinkHelpers.Add(eventSinkHelper);
            }
        }


        public void remove_DialogCancelEdit(__ParmFieldEditor_DialogCancelEditEventHandler handler)
        {
            lock (this)
            {
                if (m_aEventSinkHelpers != null)
                {
                    Int32 nIndex;
                    Int32 nCount = m_aEventSinkHelpers.Count;

                    for (nIndex = 0; nIndex < nCount; nIndex++)
                    {
                        __ParmFieldEditor_SinkHelper eventSinkHelper =
                            (__ParmFieldEditor_SinkHelper)m_aEventSinkHelpers[nIndex];

                        // Same first-match search as the other remove methods, keyed on the
                        // DialogCancelEdit field.
                        if (eventSinkHelper.m_DialogCancelEditDelegate != null
                            && eventSinkHelper.m_DialogCancelEditDelegate.Equals(handler))
                        {
                            m_aEventSinkHelpers.RemoveAt(nIndex);
                            m_ConnectionPoint.Unadvise(eventSinkHelper.m_dwCookie);

                            if (nCount <= 1)
                            {
                                Marshal.ReleaseComObject(m_ConnectionPoint);
                                m_ConnectionPoint = null;
                                m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                    }
                }
            }
        }

        //
        // Event FormatChanged
        //

        public void add_FormatChanged(__ParmFieldEditor_FormatChangedEventHandler handler)
        {
            // Add for FormatChanged follows the shared pattern; a failed Advise leaves the list
            // unchanged.
            lock (this)
            {
                if (m_ConnectionPoint == null)
                    { Init(); }

                __ParmFieldEditor_SinkHelper eventSinkHelper =
                    new __ParmFieldEditor_SinkHelper();

                Int32 dwCookie = 0;

                m_ConnectionPoint.Advise(eventSinkHelper, out dwCookie);

                eventSinkHelper.m_dwCookie = dwCookie;
                eventSinkHelper.m_FormatChangedDelegate = handler;
                m_aEventSinkHelpers.Add(eventSinkHelper);
            }
        }


        public void remove_FormatChanged(__ParmFieldEditor_FormatChangedEventHandler handler)
        {
            lock (this)
            {
                if (m_aEventSinkHelpers != null)
                {
                    Int32 nIndex;
                    Int32 nCount = m_aEventSinkHelpers.Count;

                    for (nIndex = 0; nIndex < nCount; nIndex++)
                    {
                        __ParmFieldEditor_SinkHelper eventSinkHelper =
                            (__ParmFieldEditor_SinkHelper)m_aEventSinkHelpers[nIndex];

                        // Only helpers carrying a FormatChanged delegate can match here.
                        if (eventSinkHelper.m_FormatChangedDelegate != null
                            && eventSinkHelper.m_FormatChangedDelegate.Equals(handler))
                        {
                            m_aEventSinkHelpers.RemoveAt(nIndex);
                            m_ConnectionPoint.Unadvise(eventSinkHelper.m_dwCookie);

                            // Example: one FormatChanged and one Change handler give nCount 2
                            // here, so removing the FormatChanged one keeps the connection point
                            // for the Change helper.
                            if (nCount <= 1)
                            {
                                Marshal.ReleaseComObject(m_ConnectionPoint);
                                m_ConnectionPoint = null;
                                m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                    }
                }
            }
        }

        //
        // Event Change
        //

        public void add_Change(__ParmFieldEditor_ChangeEventHandler handler)
        {
            // Add for Change: the handler lands in the helper's Change field.
            lock (this)
            {
                if (m_ConnectionPoint == null)
                    { Init(); }

                __ParmFieldEditor_SinkHelper eventSinkHelper =
                    new __ParmFieldEditor_SinkHelper();

                Int32 dwCookie = 0;

                m_ConnectionPoint.Advise(eventSinkHelper, out dwCookie);

                eventSinkHelper.m_dwCookie = dwCookie;
                eventSinkHelper.m_ChangeDelegate = handler;
                m_aEventSinkHelpers.Add(eventSinkHelper);
            }
        }


        public void remove_Change(__ParmFieldEditor_ChangeEventHandler handler)
        {
            lock (this)
            {
                if (m_aEventSinkHelpers != null)
                {
                    Int32 nIndex;
                    Int32 nCount = m_aEventSinkHelpers.Count;

                    for (nIndex = 0; nIndex < nCount; nIndex++)
                    {
                        __ParmFieldEditor_SinkHelper eventSinkHelper =
                            (__ParmFieldEditor_SinkHelper)m_aEventSinkHelpers[nIndex];

                        // First helper with an equal Change delegate wins; later duplicates stay
                        // advised.
                        if (eventSinkHelper.m_ChangeDelegate != null
                            && eventSinkHelper.m_ChangeDelegate.Equals(handler))
                        {
                            m_aEventSinkHelpers.RemoveAt(nIndex);
                            m_ConnectionPoint.Unadvise(eventSinkHelper.m_dwCookie);

                            if (nCount <= 1)
                            {
                                Marshal.ReleaseComObject(m_ConnectionPoint);
                                m_ConnectionPoint = null;
                                m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                    }
                }
            }
        }

        //
        // Event ErrorStatusChange
        //

        public void add_ErrorStatusChange(__ParmFieldEditor_ErrorStatusChangeEventHandler handler)
        {
            lock (this)
            {
                if (m_ConnectionPoint == null)
                    { Init(); }

                __ParmFieldEditor_SinkHelper eventSinkHelper =
                    new __ParmFieldEditor_SinkHelper();

                Int32 dwCookie = 0;

                m_ConnectionPoint.Advise(eventSinkHelper, out dwCookie);

                eventSinkHelper.m_dwCookie = dwCookie;
                // Add for ErrorStatusChange uses the same lock and lazy setup as the other events.
                eventSinkHelper.m_ErrorStatusChangeDelegate = handler;
                m_aEventSinkHelpers.Add(eventSinkHelper);
            }
        }


        public void remove_ErrorStatusChange(__ParmFieldEditor_ErrorStatusChangeEventHandler handler)
        {
            lock (this)
            {
                if (m_aEventSinkHelpers != null)
                {
                    Int32 nIndex;
                    Int32 nCount = m_aEventSinkHelpers.Count;

                    for (nIndex = 0; nIndex < nCount; nIndex++)
                    {
                        __ParmFieldEditor_SinkHelper eventSinkHelper =
                            (__ParmFieldEditor_SinkHelper)m_aEventSinkHelpers[nIndex];

                        if (eventSinkHelper.m_ErrorStatusChangeDelegate != null
                            && eventSinkHelper.m_ErrorStatusChangeDelegate.Equals(handler))
                        {
                            m_aEventSinkHelpers.RemoveAt(nIndex);
                            m_ConnectionPoint.Unadvise(eventSinkHelper.m_dwCookie);

                            // When this was the last helper of any kind, the connection point is
                            // released and both fields are reset.
                            if (nCount <= 1)
                            {
                                Marshal.ReleaseComObject(m_ConnectionPoint);
                                m_ConnectionPoint = null;
                                m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                    }
                }
            }
        }

        //
        // Event DisplayError
        //

        public void add_DisplayError(__ParmFieldEditor_DisplayErrorEventHandler handler)
        {
            lock (this)
            {
                if (m_ConnectionPoint == null)
                    { Init(); }

                __ParmFieldEditor_SinkHelper eventSinkHelper =
                    new __ParmFieldEditor_SinkHelper();

                Int32 dwCookie = 0;

                m_ConnectionPoint.Advise(eventSinkHelper, out dwCookie);

                eventSinkHelper.m_dwCookie = dwCookie;
                // Add for DisplayError: the last event kind wired the same way.
                eventSinkHelper.m_DisplayErrorDelegate = handler;
                m_aEventSinkHelpers.Add(eventSinkHelper);
            }
        }


        public void remove_DisplayError(__ParmFieldEditor_DisplayErrorEventHandler handler)
        {
            lock (this)
            {
                if (m_aEventSinkHelpers != null)
                {
                    Int32 nIndex;
                    Int32 nCount = m_aEventSinkHelpers.Count;

                    for (nIndex = 0; nIndex < nCount; nIndex++)
                    {
                        __ParmFieldEditor_SinkHelper eventSinkHelper =
                            (__ParmFieldEditor_SinkHelper)m_aEventSinkHelpers[nIndex];

                        // Matching on DisplayError only, with the same first-match-and-break
                        // behavior.
                        if (eventSinkHelper.m_DisplayErrorDelegate != null
                            && eventSinkHelper.m_DisplayErrorDelegate.Equals(handler))
                        {
                            m_aEventSinkHelpers.RemoveAt(nIndex);
                            m_ConnectionPoint.Unadvise(eventSinkHelper.m_dwCookie);

                            if (nCount <= 1)
                            {
                                Marshal.ReleaseComObject(m_ConnectionPoint);
                                m_ConnectionPoint = null;
                                m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                    }
                }
            }
        }

        //
        // Constructor and Destructor
        //

        public __ParmFieldEditor_EventProvider(Object connectionPointContainer)
        {
            // Only a weak reference to the container is held, so this provider does not keep the
            // COM control alive. connectionPointContainer must implement IConnectionPointContainer or the cast throws
            // here.
            m_wkConnectionPointContainer = new WeakReference(
                                           (IConnectionPointContainer)connectionPointContainer, false);
        }

        public void Dispose()
        {
            // The Finalize method is looked up on object and invoked through reflection with this
            // instance as the target. Reflection invocation of a virtual method dispatches to the
            // most derived override, and SuppressFinalize then keeps the garbage collector from
            // running finalization again.
            typeof(object).GetMethod("Finalize", System.Reflection.BindingFlags.Instance | System.Reflection.BindingFlags.NonPublic).Invoke(this, null);
            GC.SuppressFinalize(this);
        }
    }

    /// <summary>
    /// Sink object handed to the COM source. ClassInterface None exposes only the implemented event
    /// interface to COM, and FHidden hides the type in type libraries.
    /// </summary>
    [ClassInterface(ClassInterfaceType.None)]
    [TypeLibType(TypeLibTypeFlags.FHidden)]
    public sealed class __WaveformEditor_SinkHelper :
        __WaveformEditor
    {
        /// <summary>
        /// Cookie from Advise that identifies this sink to Unadvise; it is 0 until a provider
        /// stores the real value.
        /// </summary>
        public Int32 m_dwCookie;

        //
        // Constructor and Destructor
        //
        internal __WaveformEditor_SinkHelper()
        {
            m_dwCookie = 0;
        }

        #pragma warning restore 1591
    }

    internal sealed partial class __WaveformEditor_EventProvider :
        __WaveformEditor_Event,
        System.IDisposable
    {
        //
        // Class internal implementation
        //
        private WeakReference m_wkConnectionPointContainer;
        /// <summary>
        /// Sink helpers for this provider, null until Init runs.
        /// </summary>
        private ArrayList m_aEventSinkHelpers;
        /// <summary>
        /// Null until Init runs; a null value tells the next add that Init must run first.
        /// </summary>
        private IConnectionPoint m_ConnectionPoint;

        /// <summary>
        /// Same lazy lookup as the ParmFieldEditor provider, but for a different event interface
        /// ID. A collected container makes the cast yield null and the call throw.
        /// </summary>
        private void Init()
        {
            IConnectionPoint connectionPoint = null;
            // Differs from the ParmFieldEditor interface ID only in its first byte, so the two
            // providers find different connection points.
            Guid riid = new Guid(new byte[] { 67, 154, 98, 13, 93, 219, 212, 17, 145, 163, 0, 16, 181, 72, 18, 87 });

            ((IConnectionPointContainer)m_wkConnectionPointContainer.Target).FindConnectionPoint(ref riid, out connectionPoint);
            // Set only after FindConnectionPoint returns, so a thrown lookup leaves this null.
            m_ConnectionPoint = connectionPoint;
            m_aEventSinkHelpers = new ArrayList();
        }

        //
        // Constructor and Destructor
        //

        public __WaveformEditor_EventProvider(Object connectionPointContainer)
        {
            // The cast makes a container without IConnectionPointContainer fail here, at
            // construction. The weak reference does not keep the control alive.
            m_wkConnectionPointContainer = new WeakReference(
                                           (IConnectionPointContainer)connectionPointContainer, false);
        }

        public void Dispose()
        {
            // Same reflection call to Finalize followed by SuppressFinalize as the other provider.
            typeof(object).GetMethod("Finalize", System.Reflection.BindingFlags.Instance | System.Reflection.BindingFlags.NonPublic).Invoke(this, null);
            GC.SuppressFinalize(this);
        }
    }

    /// <summary>
    /// Receives SymbolSelector callbacks from COM and forwards each to its own delegate field. A
    /// field left null makes that event a no-op for this sink.
    /// </summary>
    [ClassInterface(ClassInterfaceType.None)]
    [TypeLibType(TypeLibTypeFlags.FHidden)]
    public sealed class __SymbolSelector_SinkHelper :
        __SymbolSelector
    {
        /// <summary>
        /// Each delegate field is public and null until set.
        /// </summary>
        public __SymbolSelector_KeyDownEventHandler m_KeyDownDelegate;
        public __SymbolSelector_KeyPressEventHandler m_KeyPressDelegate;
        public __SymbolSelector_KeyUpEventHandler m_KeyUpDelegate;
        public __SymbolSelector_ChangeEventHandler m_ChangeDelegate;
        public __SymbolSelector_DblClickEventHandler m_DblClickDelegate;
        /// <summary>
        /// Advise cookie used to unadvise this sink; 0 until set.
        /// </summary>
        public Int32 m_dwCookie;
        //
        // Class internal implementation
        //

        //
        // Event KeyDown
        //

        public void KeyDown(ref Int16 keyCode, ref Int16 shift)
        {
            // The null check lets a sink advised for one event ignore every other event the source
            // raises.
            if (m_KeyDownDelegate != null)
            {
                // keyCode and shift go by ref, so values a handler writes are passed back to the
                // COM caller.
                this.m_KeyDownDelegate(ref keyCode, ref shift);
            }
        }
        //
        // Event KeyPress
        //

        public void KeyPress(ref Int16 keyAscii)
        {
            if (m_KeyPressDelegate != null)
            {
                // keyAscii goes by ref, so a handler can change it and the caller sees the new
                // value.
                this.m_KeyPressDelegate(ref keyAscii);
            }
        }
        //
        // Event KeyUp
        //

        public void KeyUp(ref Int16 keyCode, ref Int16 shift)
        {
            if (m_KeyUpDelegate != null)
            {
                this.m_KeyUpDelegate(ref keyCode, ref shift);
            }
        }
        //
        // Event Change
        //

        public void Change(String tableName, String symbolName, String errorMessage)
        {
            if (m_ChangeDelegate != null)
            {
                // All three strings are passed through unchanged.
                this.m_ChangeDelegate(tableName, symbolName, errorMessage);
            }
        }
        //
        // Event DblClick
        //

        public void DblClick()
        {
            // DblClick carries no arguments; without a delegate it does nothing.
            if (m_DblClickDelegate != null)
            {
                this.m_DblClickDelegate();
            }
        }

        //
        // Constructor and Destructor
        //
        internal __SymbolSelector_SinkHelper()
        {
            // Starts with a cookie of 0 and every delegate null, so the sink forwards nothing
            // until a provider sets a field.
            m_dwCookie = 0;
            m_KeyDownDelegate = null;
            m_KeyPressDelegate = null;
            m_KeyUpDelegate = null;
            m_ChangeDelegate = null;
            m_DblClickDelegate = null;
        }

        #pragma warning restore 1591
    }
}
