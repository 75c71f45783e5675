/*
 * Bridges COM connection-point events of one interface to Change, DblClick, KeyDown, KeyPress and
 * KeyUp handlers. Each add_ call runs Init lazily on the first subscription, creates a new sink
 * helper, advises it on the connection point and appends it with its cookie to a shared list. Each
 * remove_ call finds the first helper holding an equal delegate, unadvises its cookie and, when it
 * was the last helper, releases the connection point so the next add starts over. Every add and
 * remove locks this instance, so the list and the connection point change under one lock.
 */
namespace Agilent.TestExecSL.Interop.CyreLinEditors
{
    using System;
    using System.Collections;
    using System.Runtime.InteropServices;
    using System.Runtime.InteropServices.ComTypes;
    using System.Threading;

    internal sealed partial class __SymbolSelector_EventProvider : __SymbolSelector_Event, IDisposable
    {
        /// <summary>
        /// Weak, so the provider does not keep the COM source alive; Init reads Target, which is
        /// null once the source has been collected.
        /// </summary>
        private WeakReference m_wkConnectionPointContainer;
        /// <summary>
        /// Sink helpers in subscription order; null before the first add and again after the last
        /// remove, in step with m_ConnectionPoint.
        /// </summary>
        private ArrayList m_aEventSinkHelpers;
        /// <summary>
        /// Found lazily; null means the next add must call Init first.
        /// </summary>
        private IConnectionPoint m_ConnectionPoint;

        public __SymbolSelector_EventProvider(object connectionPointContainer)
        {
            // No COM call happens here; the connection point is looked up only on the first add.
            this.m_wkConnectionPointContainer = new WeakReference((IConnectionPointContainer) connectionPointContainer, false);
        }

        /// <summary>
        /// Each subscription gets its own sink helper and its own Advise connection, so adding the
        /// same handler twice creates two connections that need two removes.
        /// </summary>
        public void add_Change(__SymbolSelector_ChangeEventHandler handler)
        {
            bool lockTaken = false;
            try
            {
                // Passing lockTaken lets the finally block release the monitor only if it was
                // really acquired, even when Enter is interrupted by an exception.
                Monitor.Enter(this, ref lockTaken);
                // True on the first subscription, or on the first one after the last remove
                // released everything.
                if (this.m_ConnectionPoint == null)
                {
                    this.Init();
                }
                __SymbolSelector_SinkHelper helper = new __SymbolSelector_SinkHelper();
                int cookie = 0;
                // If Advise throws, the helper is never listed, so remove never tries to unadvise
                // a cookie that was not issued.
                this.m_ConnectionPoint.Advise(helper, out cookie);
                // The cookie is kept so the matching remove can Unadvise exactly this connection.
                helper.m_dwCookie = cookie;
                helper.m_ChangeDelegate = handler;
                this.m_aEventSinkHelpers.Add(helper);
            }
            finally
            {
                if (lockTaken)
                {
                    Monitor.Exit(this);
                }
            }
        }

        /// <summary>
        /// Same lazy Init, Advise and listing as add_Change; only the DblClick slot of the new
        /// helper is filled.
        /// </summary>
        public void add_DblClick(__SymbolSelector_DblClickEventHandler handler)
        {
            bool lockTaken = false;
            try
            {
                Monitor.Enter(this, ref lockTaken);
                if (this.m_ConnectionPoint == null)
                {
                    this.Init();
                }
                __SymbolSelector_SinkHelper helper = new __SymbolSelector_SinkHelper();
                int cookie = 0;
                this.m_ConnectionPoint.Advise(helper, out cookie);
                helper.m_dwCookie = cookie;
                helper.m_DblClickDelegate = handler;
                this.m_aEventSinkHelpers.Add(helper);
            }
            finally
            {
                if (lockTaken)
                {
                    Monitor.Exit(this);
                }
            }
        }

        /// <summary>
        /// Same lazy Init, Advise and listing as add_Change; only the KeyDown slot of the new
        /// helper is filled.
        /// </summary>
        public void add_KeyDown(__SymbolSelector_KeyDownEventHandler handler)
        {
            bool lockTaken = false;
            try
            {
                Monitor.Enter(this, ref lockTaken);
                if (this.m_ConnectionPoint == null)
                {
                    this.Init();
                }
                __SymbolSelector_SinkHelper helper = new __SymbolSelector_SinkHelper();
                int cookie = 0;
                this.m_ConnectionPoint.Advise(helper, out cookie);
                helper.m_dwCookie = cookie;
                helper.m_KeyDownDelegate = handler;
                this.m_aEventSinkHelpers.Add(helper);
            }
            finally
            {
                if (lockTaken)
                {
                    Monitor.Exit(this);
                }
            }
        }

        /// <summary>
        /// Same lazy Init, Advise and listing as add_Change; only the KeyPress slot of the new
        /// helper is filled.
        /// </summary>
        public void add_KeyPress(__SymbolSelector_KeyPressEventHandler handler)
        {
            bool lockTaken = false;
            try
            {
                Monitor.Enter(this, ref lockTaken);
                if (this.m_ConnectionPoint == null)
                {
                    this.Init();
                }
                __SymbolSelector_SinkHelper helper = new __SymbolSelector_SinkHelper();
                int cookie = 0;
                this.m_ConnectionPoint.Advise(helper, out cookie);
                helper.m_dwCookie = cookie;
                helper.m_KeyPressDelegate = handler;
                this.m_aEventSinkHelpers.Add(helper);
            }
            finally
            {
                if (lockTaken)
                {
                    Monitor.Exit(this);
                }
            }
        }

        /// <summary>
        /// Same lazy Init, Advise and listing as add_Change; only the KeyUp slot of the new helper
        /// is filled.
        /// </summary>
        public void add_KeyUp(__SymbolSelector_KeyUpEventHandler handler)
        {
            bool lockTaken = false;
            try
            {
                Monitor.Enter(this, ref lockTaken);
                if (this.m_ConnectionPoint == null)
                {
                    this.Init();
                }
                __SymbolSelector_SinkHelper helper = new __SymbolSelector_SinkHelper();
                int cookie = 0;
                this.m_ConnectionPoint.Advise(helper, out cookie);
                helper.m_dwCookie = cookie;
                helper.m_KeyUpDelegate = handler;
                this.m_aEventSinkHelpers.Add(helper);
            }
            finally
            {
                if (lockTaken)
                {
                    Monitor.Exit(this);
                }
            }
        }

        /// <summary>
        /// Every caller holds the lock and has seen a null m_ConnectionPoint, so replacing the list
        /// here drops no live helpers.
        /// </summary>
        private void Init()
        {
            IConnectionPoint point;
            // If the container was collected, Target is null and the lookup fails with
            // NullReferenceException before any field changes.
            Guid guid = new Guid("0d629a45-db5d-11d4-91a3-0010b5481257");
            ((IConnectionPointContainer) this.m_wkConnectionPointContainer.Target).FindConnectionPoint(ref guid, out point);
            // Both fields are set only after the lookup returns, so a failed lookup leaves the
            // provider unsubscribed and the next add tries again.
            this.m_ConnectionPoint = point;
            this.m_aEventSinkHelpers = new ArrayList();
        }

        /// <summary>
        /// Removes only the first helper whose Change delegate equals handler; delegate equality
        /// compares target and method, so a fresh delegate for the same method on the same object
        /// still matches.
        /// </summary>
        public void remove_Change(__SymbolSelector_ChangeEventHandler handler)
        {
            bool lockTaken = false;
            try
            {
                __SymbolSelector_SinkHelper helper;
                Monitor.Enter(this, ref lockTaken);
                // A null list means there are no subscriptions, so the call returns quietly; a
                // handler that matches no helper also changes nothing.
                if (this.m_aEventSinkHelpers != null)
                {
                    // count is read before RemoveAt, so count == 1 below means the list held only
                    // this helper and is now empty; for example, with two helpers, the first
                    // remove sees 2 and keeps the connection, and the second sees 1 and releases
                    // it.
                    int count = this.m_aEventSinkHelpers.Count;
                    for (int i = 0; i < count; i++)
                    {
                        helper = (__SymbolSelector_SinkHelper) this.m_aEventSinkHelpers[i];
                        if ((helper.m_ChangeDelegate != null) && helper.m_ChangeDelegate.Equals(handler))
                        {
                            // The helper leaves the list before its cookie is unadvised.
                            this.m_aEventSinkHelpers.RemoveAt(i);
                            this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            // The last subscriber is gone: release the COM connection point and
                            // null both fields so that a later add calls Init again.
                            if (count == 1)
                            {
                                Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                            }
                            // Returning at once keeps the loop from indexing past the list, which
                            // is now shorter than count.
                            return;
                        }
                    }
                }
            }
            finally
            {
                if (lockTaken)
                {
                    Monitor.Exit(this);
                }
            }
        }

        /// <summary>
        /// Same search and teardown as remove_Change, matching only on the DblClick delegate field.
        /// </summary>
        public void remove_DblClick(__SymbolSelector_DblClickEventHandler handler)
        {
            bool lockTaken = false;
            try
            {
                __SymbolSelector_SinkHelper helper;
                Monitor.Enter(this, ref lockTaken);
                if (this.m_aEventSinkHelpers != null)
                {
                    int count = this.m_aEventSinkHelpers.Count;
                    for (int i = 0; i < count; i++)
                    {
                        helper = (__SymbolSelector_SinkHelper) this.m_aEventSinkHelpers[i];
                        if ((helper.m_DblClickDelegate != null) && helper.m_DblClickDelegate.Equals(handler))
                        {
                            this.m_aEventSinkHelpers.RemoveAt(i);
                            this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            // count covers helpers of every event kind, so with one Change and one
                            // DblClick helper, removing the DblClick one sees 2 and keeps the
                            // connection.
                            if (count == 1)
                            {
                                Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                            }
                            return;
                        }
                    }
                }
            }
            finally
            {
                if (lockTaken)
                {
                    Monitor.Exit(this);
                }
            }
        }

        /// <summary>
        /// Same search and teardown as remove_Change, matching only on the KeyDown delegate field.
        /// </summary>
        public void remove_KeyDown(__SymbolSelector_KeyDownEventHandler handler)
        {
            bool lockTaken = false;
            try
            {
                __SymbolSelector_SinkHelper helper;
                Monitor.Enter(this, ref lockTaken);
                if (this.m_aEventSinkHelpers != null)
                {
                    int count = this.m_aEventSinkHelpers.Count;
                    for (int i = 0; i < count; i++)
                    {
                        helper = (__SymbolSelector_SinkHelper) this.m_aEventSinkHelpers[i];
                        if ((helper.m_KeyDownDelegate != null) && helper.m_KeyDownDelegate.Equals(handler))
                        {
                            this.m_aEventSinkHelpers.RemoveAt(i);
                            this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            if (count == 1)
                            {
                                Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                            }
                            return;
                        }
                    }
                }
            }
            finally
            {
                if (lockTaken)
                {
                    Monitor.Exit(this);
                }
            }
        }

        /// <summary>
        /// Same search and teardown as remove_Change, matching only on the KeyPress delegate field.
        /// </summary>
        public void remove_KeyPress(__SymbolSelector_KeyPressEventHandler handler)
        {
            bool lockTaken = false;
            try
            {
                __SymbolSelector_SinkHelper helper;
                Monitor.Enter(this, ref lockTaken);
                if (this.m_aEventSinkHelpers != null)
                {
                    int count = this.m_aEventSinkHelpers.Count;
                    for (int i = 0; i < count; i++)
                    {
                        helper = (__SymbolSelector_SinkHelper) this.m_aEventSinkHelpers[i];
                        if ((helper.m_KeyPressDelegate != null) && helper.m_KeyPressDelegate.Equals(handler))
                        {
                            this.m_aEventSinkHelpers.RemoveAt(i);
                            this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            if (count == 1)
                            {
                                Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                            }
                            return;
                        }
                    }
                }
            }
            finally
            {
                if (lockTaken)
                {
                    Monitor.Exit(this);
                }
            }
        }

        /// <summary>
        /// Same search and teardown as remove_Change, matching only on the KeyUp delegate field.
        /// </summary>
        public void remove_KeyUp(__SymbolSelector_KeyUpEventHandler handler)
        {
            bool lockTaken = false;
            try
            {
                __SymbolSelector_SinkHelper helper;
                Monitor.Enter(this, ref lockTaken);
                if (this.m_aEventSinkHelpers != null)
                {
                    int count = this.m_aEventSinkHelpers.Count;
                    for (int i = 0; i < count; i++)
                    {
                        helper = (__SymbolSelector_SinkHelper) this.m_aEventSinkHelpers[i];
                        if ((helper.m_KeyUpDelegate != null) && helper.m_KeyUpDelegate.Equals(handler))
                        {
                            this.m_aEventSinkHelpers.RemoveAt(i);
                            this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            if (count == 1)
                            {
                                Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                            }
                            return;
                        }
                    }
                }
            }
            finally
            {
                if (lockTaken)
                {
                    Monitor.Exit(this);
                }
            }
        }

        /// <summary>
        /// Runs this instance's Finalize through reflection, then suppresses finalization so the
        /// garbage collector does not run it a second time.
        /// </summary>
        public void Dispose()
        {
            typeof(object).GetMethod("Finalize", System.Reflection.BindingFlags.Instance | System.Reflection.BindingFlags.NonPublic).Invoke(this, null);
            GC.SuppressFinalize(this);
        }
    }
}
