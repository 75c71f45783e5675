/*
 * Bridges a COM object's connection-point events to .NET delegates. Each add_ method subscribes
 * one handler: it creates a sink helper, registers it with the connection point through Advise,
 * and keeps the helper and its cookie in a shared list. Each remove_ method finds the helper
 * holding an equal delegate, unregisters it with Unadvise and drops it from the list. Init looks
 * up the connection point on the first subscription; after the last helper is removed it is
 * released and both fields are set to null, so a later subscription starts over with Init. Every
 * add and remove locks the instance while touching this shared state.
 */
namespace DorveTor
{
    using System;
    using System.Runtime.InteropServices;
    using ComTypes = System.Runtime.InteropServices.ComTypes;

    internal sealed partial class DTestCoreRuntimeAutoEvents_EventProvider :
        DTestCoreRuntimeAutoEvents_Event, //Event interface
        IDisposable
    {
        /// <summary>
        /// Set once by the constructor from the object passed in. Init asks it for the connection
        /// point on every fresh start, so it stays usable after the last handler is removed and the
        /// connection is torn down.
        /// </summary>
        ComTypes.IConnectionPointContainer m_ConnectionPointContainer;
        /// <summary>
        /// Holds one sink helper per subscribed handler, in subscription order, with helpers of all
        /// event kinds mixed together. It is null before the first add and again after the last
        /// remove, and remove_ methods return early in that state.
        /// </summary>
        System.Collections.ArrayList m_aEventSinkHelpers;
        /// <summary>
        /// Null means no connection is active. The add_ methods test it to decide whether Init must
        /// run, and it is set back to null when the helper list empties.
        /// </summary>
        ComTypes.IConnectionPoint m_ConnectionPoint;
        /// <summary>
        /// Fetches the connection point for the event interface and starts an empty helper list.
        /// Callers run it only when m_ConnectionPoint is null, and teardown clears the list at the
        /// same moment. So both are created together, and no live helper list is replaced while its
        /// connections are still advised.
        /// </summary>
        void Init()
        {
            ComTypes.IConnectionPoint pCP = null;
            // The fixed IID selects which of the container's outgoing interfaces to connect to.
            // Every helper is later advised on the connection point found for it.
            Guid iid = new Guid(new byte[] { 0xe9, 0x2, 0xa, 0xbd, 0xa9, 0xb2, 0xd0, 0x11, 0x88, 0x73, 0x8, 0x0, 0x9, 0xb1, 0xf3, 0x40 });
            // ComTypes.IConnectionPointContainer.FindConnectionPoint reports a failing HRESULT as
            // an exception. If the container does not source this interface, Init throws before
            // the list is created, and the calling add_ method fails without subscribing anything.
            m_ConnectionPointContainer.FindConnectionPoint(ref iid, out pCP);
            m_ConnectionPoint = pCP;
            // A fresh list is made each time a connection starts, because the previous one is set
            // to null when the last handler is removed.
            m_aEventSinkHelpers = new System.Collections.ArrayList();
        }
        #region Event
        /// <summary>
        /// Subscribes h by giving it its own sink helper and its own Advise connection, so n
        /// handlers mean n sinks registered on the same connection point. Adding the same delegate
        /// twice registers it twice.
        /// </summary>
        public void add_BeforeTestplanLoad(DTestCoreRuntimeAutoEvents_BeforeTestplanLoadEventHandler h)
        {
            // Locking the instance serializes all add and remove calls, which share the connection
            // point and the helper list.
            lock (this)
            {
                if (m_ConnectionPoint == null) //no events connected yet
                    Init();
                // Each helper gets exactly one delegate field set and the rest stay null. That is
                // why the remove_ methods test for null before comparing.
                DTestCoreRuntimeAutoEvents_SinkHelper helper = new DTestCoreRuntimeAutoEvents_SinkHelper();
                int cookie = 0;
                // Advise hands the helper to the COM object as an event sink and returns a cookie.
                // If Advise throws, nothing has been added to the list yet.
                m_ConnectionPoint.Advise(helper, out cookie);
                // The cookie is kept on the helper because Unadvise needs exactly this value to
                // end this one connection.
                helper.m_dwCookie = cookie;
                helper.m_BeforeTestplanLoadDelegate = h;
                // The helper is recorded only after Advise succeeds, so each listed helper has a
                // connection that was successfully advised.
                m_aEventSinkHelpers.Add(helper);
            }
        }
        /// <summary>
        /// Unsubscribes the first helper whose BeforeTestplanLoad delegate equals h. Delegate
        /// equality compares target and method, so a new delegate built from the same object and
        /// method matches. If no helper matches, nothing changes and no error is raised.
        /// </summary>
        public void remove_BeforeTestplanLoad(DTestCoreRuntimeAutoEvents_BeforeTestplanLoadEventHandler h)
        {
            lock (this)
            {
                // A null list means nothing is subscribed, either because nothing ever was or
                // because the last handler has already been removed.
                if (m_aEventSinkHelpers == null)
                    return;
                // cnt is read before any removal. The loop leaves with break right after RemoveAt,
                // so the shrinking list is never indexed past its end.
                int cnt = m_aEventSinkHelpers.Count;
                for (int i = 0; i < cnt; i++)
                {
                    DTestCoreRuntimeAutoEvents_SinkHelper helper = (DTestCoreRuntimeAutoEvents_SinkHelper)m_aEventSinkHelpers[i];
                    // Helpers created for other event kinds have this field null and are skipped.
                    if (helper.m_BeforeTestplanLoadDelegate != null && helper.m_BeforeTestplanLoadDelegate.Equals(h))
                    {
                        // The helper leaves the list before Unadvise. It stays reachable through
                        // the local variable, which supplies its cookie.
                        m_aEventSinkHelpers.RemoveAt(i);
                        m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                        // cnt is the count before RemoveAt, so 1 means the list is now empty.
                        // Example: adding A and then B gives two helpers. Removing A sees cnt 2
                        // and keeps the connection; removing B sees cnt 1 and tears it down.
                        if (cnt == 1)
                        {
                            // Releasing the runtime callable wrapper drops this side's reference
                            // to the connection point. Setting both fields to null right after
                            // lets the next add_ call run Init again and keeps later calls away
                            // from the released wrapper.
                            Marshal.ReleaseComObject(m_ConnectionPoint);
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                        }
                        // Only the first match is removed, so a handler added twice needs two
                        // remove calls.
                        break;
                    }
                }
            }
        }
        /// <summary>
        /// Follows the same steps as the other add_ methods, storing h in the AfterTestplanLoad
        /// field. This helper shares the one list, so it counts toward the total that decides when
        /// the connection point is released.
        /// </summary>
        public void add_AfterTestplanLoad(DTestCoreRuntimeAutoEvents_AfterTestplanLoadEventHandler h)
        {
            lock (this)
            {
                if (m_ConnectionPoint == null) //no events connected yet
                    Init();
                DTestCoreRuntimeAutoEvents_SinkHelper helper = new DTestCoreRuntimeAutoEvents_SinkHelper();
                int cookie = 0;
                m_ConnectionPoint.Advise(helper, out cookie);
                helper.m_dwCookie = cookie;
                helper.m_AfterTestplanLoadDelegate = h;
                m_aEventSinkHelpers.Add(helper);
            }
        }
        /// <summary>
        /// Matching looks only at the AfterTestplanLoad field. Subscriptions to other events stay
        /// in place even if they wrap the same method.
        /// </summary>
        public void remove_AfterTestplanLoad(DTestCoreRuntimeAutoEvents_AfterTestplanLoadEventHandler h)
        {
            lock (this)
            {
                if (m_aEventSinkHelpers == null)
                    return;
                int cnt = m_aEventSinkHelpers.Count;
                for (int i = 0; i < cnt; i++)
                {
                    DTestCoreRuntimeAutoEvents_SinkHelper helper = (DTestCoreRuntimeAutoEvents_SinkHelper)m_aEventSinkHelpers[i];
                    if (helper.m_AfterTestplanLoadDelegate != null && helper.m_AfterTestplanLoadDelegate.Equals(h))
                    {
                        m_aEventSinkHelpers.RemoveAt(i);
                        m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                        if (cnt == 1)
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
        /// <summary>
        /// Subscribing here after every other handler has been removed starts over.
        /// m_ConnectionPoint is null again, so Init fetches the connection point anew and makes a
        /// new list.
        /// </summary>
        public void add_AfterTestplanUnload(DTestCoreRuntimeAutoEvents_AfterTestplanUnloadEventHandler h)
        {
            lock (this)
            {
                if (m_ConnectionPoint == null) //no events connected yet
                    Init();
                DTestCoreRuntimeAutoEvents_SinkHelper helper = new DTestCoreRuntimeAutoEvents_SinkHelper();
                int cookie = 0;
                // Each Advise returns its own cookie, so the cookie ties the COM side's
                // registration to this helper alone.
                m_ConnectionPoint.Advise(helper, out cookie);
                helper.m_dwCookie = cookie;
                helper.m_AfterTestplanUnloadDelegate = h;
                m_aEventSinkHelpers.Add(helper);
            }
        }
        /// <summary>
        /// Removing a handler that was never added, or removing it a second time, finds no match
        /// and returns without touching the connection.
        /// </summary>
        public void remove_AfterTestplanUnload(DTestCoreRuntimeAutoEvents_AfterTestplanUnloadEventHandler h)
        {
            lock (this)
            {
                if (m_aEventSinkHelpers == null)
                    return;
                int cnt = m_aEventSinkHelpers.Count;
                for (int i = 0; i < cnt; i++)
                {
                    DTestCoreRuntimeAutoEvents_SinkHelper helper = (DTestCoreRuntimeAutoEvents_SinkHelper)m_aEventSinkHelpers[i];
                    if (helper.m_AfterTestplanUnloadDelegate != null && helper.m_AfterTestplanUnloadDelegate.Equals(h))
                    {
                        m_aEventSinkHelpers.RemoveAt(i);
                        // Unadvise runs even when this is the last helper, and it runs before the
                        // connection point is released. The COM side therefore drops the sink
                        // while the wrapper is still held.
                        m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                        if (cnt == 1)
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
        /// <summary>
        /// The lock covers Init, Advise and the list add together. Two threads subscribing at once
        /// therefore cannot both see a null connection point and both run Init.
        /// </summary>
        public void add_AdviseClearReport(DTestCoreRuntimeAutoEvents_AdviseClearReportEventHandler h)
        {
            lock (this)
            {
                if (m_ConnectionPoint == null) //no events connected yet
                    Init();
                DTestCoreRuntimeAutoEvents_SinkHelper helper = new DTestCoreRuntimeAutoEvents_SinkHelper();
                int cookie = 0;
                m_ConnectionPoint.Advise(helper, out cookie);
                helper.m_dwCookie = cookie;
                helper.m_AdviseClearReportDelegate = h;
                m_aEventSinkHelpers.Add(helper);
            }
        }
        /// <summary>
        /// Searches the whole shared list, where helpers of all event kinds sit in subscription
        /// order, and stops at the first helper whose AdviseClearReport field equals h.
        /// </summary>
        public void remove_AdviseClearReport(DTestCoreRuntimeAutoEvents_AdviseClearReportEventHandler h)
        {
            lock (this)
            {
                if (m_aEventSinkHelpers == null)
                    return;
                int cnt = m_aEventSinkHelpers.Count;
                for (int i = 0; i < cnt; i++)
                {
                    DTestCoreRuntimeAutoEvents_SinkHelper helper = (DTestCoreRuntimeAutoEvents_SinkHelper)m_aEventSinkHelpers[i];
                    if (helper.m_AdviseClearReportDelegate != null && helper.m_AdviseClearReportDelegate.Equals(h))
                    {
                        m_aEventSinkHelpers.RemoveAt(i);
                        m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                        if (cnt == 1)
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
        /// <summary>
        /// Subscribes h as a ReportMessage handler. Each subscription has its own Advise, so the
        /// number of sinks registered with the COM object equals the list's count.
        /// </summary>
        public void add_ReportMessage(DTestCoreRuntimeAutoEvents_ReportMessageEventHandler h)
        {
            lock (this)
            {
                if (m_ConnectionPoint == null) //no events connected yet
                    Init();
                DTestCoreRuntimeAutoEvents_SinkHelper helper = new DTestCoreRuntimeAutoEvents_SinkHelper();
                int cookie = 0;
                m_ConnectionPoint.Advise(helper, out cookie);
                helper.m_dwCookie = cookie;
                helper.m_ReportMessageDelegate = h;
                m_aEventSinkHelpers.Add(helper);
            }
        }
        /// <summary>
        /// Example with helpers [X for another event, R, R2 equal to R]: calling with R skips X
        /// because its field is null, matches R at index 1, removes and unadvises it, and leaves R2
        /// subscribed.
        /// </summary>
        public void remove_ReportMessage(DTestCoreRuntimeAutoEvents_ReportMessageEventHandler h)
        {
            lock (this)
            {
                if (m_aEventSinkHelpers == null)
                    return;
                int cnt = m_aEventSinkHelpers.Count;
                for (int i = 0; i < cnt; i++)
                {
                    DTestCoreRuntimeAutoEvents_SinkHelper helper = (DTestCoreRuntimeAutoEvents_SinkHelper)m_aEventSinkHelpers[i];
                    if (helper.m_ReportMessageDelegate != null && helper.m_ReportMessageDelegate.Equals(h))
                    {
                        m_aEventSinkHelpers.RemoveAt(i);
                        m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                        if (cnt == 1)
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
        /// <summary>
        /// Suppose Init succeeds but Advise then throws. The connection point and an empty list
        /// stay set, and the next add_ call skips Init and reuses them.
        /// </summary>
        public void add_BeforeTestplanBegin(DTestCoreRuntimeAutoEvents_BeforeTestplanBeginEventHandler h)
        {
            lock (this)
            {
                if (m_ConnectionPoint == null) //no events connected yet
                    Init();
                DTestCoreRuntimeAutoEvents_SinkHelper helper = new DTestCoreRuntimeAutoEvents_SinkHelper();
                int cookie = 0;
                m_ConnectionPoint.Advise(helper, out cookie);
                helper.m_dwCookie = cookie;
                helper.m_BeforeTestplanBeginDelegate = h;
                m_aEventSinkHelpers.Add(helper);
            }
        }
        /// <summary>
        /// The early return on a null list also covers calls made before any add_, when both fields
        /// are still null, so m_ConnectionPoint is not touched in that state.
        /// </summary>
        public void remove_BeforeTestplanBegin(DTestCoreRuntimeAutoEvents_BeforeTestplanBeginEventHandler h)
        {
            lock (this)
            {
                if (m_aEventSinkHelpers == null)
                    return;
                int cnt = m_aEventSinkHelpers.Count;
                for (int i = 0; i < cnt; i++)
                {
                    DTestCoreRuntimeAutoEvents_SinkHelper helper = (DTestCoreRuntimeAutoEvents_SinkHelper)m_aEventSinkHelpers[i];
                    if (helper.m_BeforeTestplanBeginDelegate != null && helper.m_BeforeTestplanBeginDelegate.Equals(h))
                    {
                        m_aEventSinkHelpers.RemoveAt(i);
                        m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                        if (cnt == 1)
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
        /// <summary>
        /// A null h is still advised and listed, because nothing here checks it. No remove_ call
        /// can match that helper, since its stored field is null.
        /// </summary>
        public void add_AfterTestplanPause(DTestCoreRuntimeAutoEvents_AfterTestplanPauseEventHandler h)
        {
            lock (this)
            {
                if (m_ConnectionPoint == null) //no events connected yet
                    Init();
                DTestCoreRuntimeAutoEvents_SinkHelper helper = new DTestCoreRuntimeAutoEvents_SinkHelper();
                int cookie = 0;
                m_ConnectionPoint.Advise(helper, out cookie);
                helper.m_dwCookie = cookie;
                helper.m_AfterTestplanPauseDelegate = h;
                m_aEventSinkHelpers.Add(helper);
            }
        }
        /// <summary>
        /// Passing null finds no match, because each comparison first requires a non-null stored
        /// delegate, so the call changes nothing.
        /// </summary>
        public void remove_AfterTestplanPause(DTestCoreRuntimeAutoEvents_AfterTestplanPauseEventHandler h)
        {
            lock (this)
            {
                if (m_aEventSinkHelpers == null)
                    return;
                int cnt = m_aEventSinkHelpers.Count;
                for (int i = 0; i < cnt; i++)
                {
                    DTestCoreRuntimeAutoEvents_SinkHelper helper = (DTestCoreRuntimeAutoEvents_SinkHelper)m_aEventSinkHelpers[i];
                    if (helper.m_AfterTestplanPauseDelegate != null && helper.m_AfterTestplanPauseDelegate.Equals(h))
                    {
                        m_aEventSinkHelpers.RemoveAt(i);
                        m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                        if (cnt == 1)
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
        /// <summary>
        /// The cookie and delegate are stored on the same helper instance that was advised.
        /// remove_AfterTestplanStop later finds that instance and unadvises it.
        /// </summary>
        public void add_AfterTestplanStop(DTestCoreRuntimeAutoEvents_AfterTestplanStopEventHandler h)
        {
            lock (this)
            {
                if (m_ConnectionPoint == null) //no events connected yet
                    Init();
                DTestCoreRuntimeAutoEvents_SinkHelper helper = new DTestCoreRuntimeAutoEvents_SinkHelper();
                int cookie = 0;
                m_ConnectionPoint.Advise(helper, out cookie);
                helper.m_dwCookie = cookie;
                helper.m_AfterTestplanStopDelegate = h;
                m_aEventSinkHelpers.Add(helper);
            }
        }
        /// <summary>
        /// The list counts handlers of all event kinds together. Teardown happens only when the
        /// removed helper was the only one left; while other kinds are still subscribed, the
        /// connection point stays held.
        /// </summary>
        public void remove_AfterTestplanStop(DTestCoreRuntimeAutoEvents_AfterTestplanStopEventHandler h)
        {
            lock (this)
            {
                if (m_aEventSinkHelpers == null)
                    return;
                int cnt = m_aEventSinkHelpers.Count;
                for (int i = 0; i < cnt; i++)
                {
                    DTestCoreRuntimeAutoEvents_SinkHelper helper = (DTestCoreRuntimeAutoEvents_SinkHelper)m_aEventSinkHelpers[i];
                    if (helper.m_AfterTestplanStopDelegate != null && helper.m_AfterTestplanStopDelegate.Equals(h))
                    {
                        m_aEventSinkHelpers.RemoveAt(i);
                        m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                        if (cnt == 1)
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
        /// <summary>
        /// Subscribes h for BeforeTestBegin. The null test on m_ConnectionPoint is the only gate on
        /// Init, and it relies on Init and teardown setting and clearing both fields together under
        /// the lock.
        /// </summary>
        public void add_BeforeTestBegin(DTestCoreRuntimeAutoEvents_BeforeTestBeginEventHandler h)
        {
            lock (this)
            {
                if (m_ConnectionPoint == null) //no events connected yet
                    Init();
                DTestCoreRuntimeAutoEvents_SinkHelper helper = new DTestCoreRuntimeAutoEvents_SinkHelper();
                int cookie = 0;
                m_ConnectionPoint.Advise(helper, out cookie);
                helper.m_dwCookie = cookie;
                helper.m_BeforeTestBeginDelegate = h;
                m_aEventSinkHelpers.Add(helper);
            }
        }
        /// <summary>
        /// Lookup is linear in the total number of subscriptions across all events, since helpers
        /// of every kind share one list.
        /// </summary>
        public void remove_BeforeTestBegin(DTestCoreRuntimeAutoEvents_BeforeTestBeginEventHandler h)
        {
            lock (this)
            {
                if (m_aEventSinkHelpers == null)
                    return;
                int cnt = m_aEventSinkHelpers.Count;
                for (int i = 0; i < cnt; i++)
                {
                    DTestCoreRuntimeAutoEvents_SinkHelper helper = (DTestCoreRuntimeAutoEvents_SinkHelper)m_aEventSinkHelpers[i];
                    if (helper.m_BeforeTestBeginDelegate != null && helper.m_BeforeTestBeginDelegate.Equals(h))
                    {
                        m_aEventSinkHelpers.RemoveAt(i);
                        m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                        if (cnt == 1)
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
        /// <summary>
        /// Subscribing one method to AfterTestDone and also to AfterTestDoneEx creates two separate
        /// helpers, one per event, each with its own cookie.
        /// </summary>
        public void add_AfterTestDone(DTestCoreRuntimeAutoEvents_AfterTestDoneEventHandler h)
        {
            lock (this)
            {
                if (m_ConnectionPoint == null) //no events connected yet
                    Init();
                DTestCoreRuntimeAutoEvents_SinkHelper helper = new DTestCoreRuntimeAutoEvents_SinkHelper();
                int cookie = 0;
                m_ConnectionPoint.Advise(helper, out cookie);
                helper.m_dwCookie = cookie;
                helper.m_AfterTestDoneDelegate = h;
                m_aEventSinkHelpers.Add(helper);
            }
        }
        /// <summary>
        /// Compares only against the AfterTestDone field. A helper created by add_AfterTestDoneEx
        /// or add_AfterTestDoneEx1 is never removed here.
        /// </summary>
        public void remove_AfterTestDone(DTestCoreRuntimeAutoEvents_AfterTestDoneEventHandler h)
        {
            lock (this)
            {
                if (m_aEventSinkHelpers == null)
                    return;
                int cnt = m_aEventSinkHelpers.Count;
                for (int i = 0; i < cnt; i++)
                {
                    DTestCoreRuntimeAutoEvents_SinkHelper helper = (DTestCoreRuntimeAutoEvents_SinkHelper)m_aEventSinkHelpers[i];
                    if (helper.m_AfterTestDoneDelegate != null && helper.m_AfterTestDoneDelegate.Equals(h))
                    {
                        m_aEventSinkHelpers.RemoveAt(i);
                        m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                        if (cnt == 1)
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
        /// <summary>
        /// Each successful call adds one entry to m_aEventSinkHelpers. Since the last Init, the
        /// list's count equals the successful add_ calls minus the matched remove_ calls.
        /// </summary>
        public void add_UserDefinedMessage(DTestCoreRuntimeAutoEvents_UserDefinedMessageEventHandler h)
        {
            lock (this)
            {
                if (m_ConnectionPoint == null) //no events connected yet
                    Init();
                DTestCoreRuntimeAutoEvents_SinkHelper helper = new DTestCoreRuntimeAutoEvents_SinkHelper();
                int cookie = 0;
                m_ConnectionPoint.Advise(helper, out cookie);
                helper.m_dwCookie = cookie;
                helper.m_UserDefinedMessageDelegate = h;
                m_aEventSinkHelpers.Add(helper);
            }
        }
        /// <summary>
        /// After a match, only this helper's cookie goes to Unadvise. Every other helper stays
        /// connected, including other UserDefinedMessage handlers.
        /// </summary>
        public void remove_UserDefinedMessage(DTestCoreRuntimeAutoEvents_UserDefinedMessageEventHandler h)
        {
            lock (this)
            {
                if (m_aEventSinkHelpers == null)
                    return;
                int cnt = m_aEventSinkHelpers.Count;
                for (int i = 0; i < cnt; i++)
                {
                    DTestCoreRuntimeAutoEvents_SinkHelper helper = (DTestCoreRuntimeAutoEvents_SinkHelper)m_aEventSinkHelpers[i];
                    if (helper.m_UserDefinedMessageDelegate != null && helper.m_UserDefinedMessageDelegate.Equals(h))
                    {
                        m_aEventSinkHelpers.RemoveAt(i);
                        m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                        if (cnt == 1)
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
        /// <summary>
        /// The helper is created inside the lock. If Advise throws, no reference to it is kept here
        /// and the list is unchanged.
        /// </summary>
        public void add_AdviseUpdate(DTestCoreRuntimeAutoEvents_AdviseUpdateEventHandler h)
        {
            lock (this)
            {
                if (m_ConnectionPoint == null) //no events connected yet
                    Init();
                DTestCoreRuntimeAutoEvents_SinkHelper helper = new DTestCoreRuntimeAutoEvents_SinkHelper();
                int cookie = 0;
                m_ConnectionPoint.Advise(helper, out cookie);
                helper.m_dwCookie = cookie;
                helper.m_AdviseUpdateDelegate = h;
                m_aEventSinkHelpers.Add(helper);
            }
        }
        /// <summary>
        /// Suppose Unadvise throws after RemoveAt. The helper is already out of the list. If it was
        /// the last one, the release step is skipped and both fields stay set, so a later add_
        /// reuses that connection point without Init.
        /// </summary>
        public void remove_AdviseUpdate(DTestCoreRuntimeAutoEvents_AdviseUpdateEventHandler h)
        {
            lock (this)
            {
                if (m_aEventSinkHelpers == null)
                    return;
                int cnt = m_aEventSinkHelpers.Count;
                for (int i = 0; i < cnt; i++)
                {
                    DTestCoreRuntimeAutoEvents_SinkHelper helper = (DTestCoreRuntimeAutoEvents_SinkHelper)m_aEventSinkHelpers[i];
                    if (helper.m_AdviseUpdateDelegate != null && helper.m_AdviseUpdateDelegate.Equals(h))
                    {
                        m_aEventSinkHelpers.RemoveAt(i);
                        m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                        if (cnt == 1)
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
        /// <summary>
        /// New helpers go to the end of the shared list. When the same delegate is subscribed more
        /// than once, the earliest subscription is the one a later remove finds first.
        /// </summary>
        public void add_BeforeSubSequenceBegin(DTestCoreRuntimeAutoEvents_BeforeSubSequenceBeginEventHandler h)
        {
            lock (this)
            {
                if (m_ConnectionPoint == null) //no events connected yet
                    Init();
                DTestCoreRuntimeAutoEvents_SinkHelper helper = new DTestCoreRuntimeAutoEvents_SinkHelper();
                int cookie = 0;
                m_ConnectionPoint.Advise(helper, out cookie);
                helper.m_dwCookie = cookie;
                helper.m_BeforeSubSequenceBeginDelegate = h;
                m_aEventSinkHelpers.Add(helper);
            }
        }
        /// <summary>
        /// A remove that hits the last helper returns the provider to its state right after
        /// construction: both connection fields are null and only the container is kept.
        /// </summary>
        public void remove_BeforeSubSequenceBegin(DTestCoreRuntimeAutoEvents_BeforeSubSequenceBeginEventHandler h)
        {
            lock (this)
            {
                if (m_aEventSinkHelpers == null)
                    return;
                int cnt = m_aEventSinkHelpers.Count;
                for (int i = 0; i < cnt; i++)
                {
                    DTestCoreRuntimeAutoEvents_SinkHelper helper = (DTestCoreRuntimeAutoEvents_SinkHelper)m_aEventSinkHelpers[i];
                    if (helper.m_BeforeSubSequenceBeginDelegate != null && helper.m_BeforeSubSequenceBeginDelegate.Equals(h))
                    {
                        m_aEventSinkHelpers.RemoveAt(i);
                        m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                        if (cnt == 1)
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
        /// <summary>
        /// Init runs only when no connection is active. The first subscription of any event kind
        /// pays for FindConnectionPoint, and later ones reuse the same connection point.
        /// </summary>
        public void add_AfterSubSequenceEnd(DTestCoreRuntimeAutoEvents_AfterSubSequenceEndEventHandler h)
        {
            lock (this)
            {
                if (m_ConnectionPoint == null) //no events connected yet
                    Init();
                DTestCoreRuntimeAutoEvents_SinkHelper helper = new DTestCoreRuntimeAutoEvents_SinkHelper();
                int cookie = 0;
                m_ConnectionPoint.Advise(helper, out cookie);
                helper.m_dwCookie = cookie;
                helper.m_AfterSubSequenceEndDelegate = h;
                m_aEventSinkHelpers.Add(helper);
            }
        }
        /// <summary>
        /// Trace with a single helper for this event: cnt is 1 and index 0 matches. RemoveAt
        /// empties the list and Unadvise uses the helper's cookie. The wrapper is then released and
        /// both fields become null.
        /// </summary>
        public void remove_AfterSubSequenceEnd(DTestCoreRuntimeAutoEvents_AfterSubSequenceEndEventHandler h)
        {
            lock (this)
            {
                if (m_aEventSinkHelpers == null)
                    return;
                int cnt = m_aEventSinkHelpers.Count;
                for (int i = 0; i < cnt; i++)
                {
                    DTestCoreRuntimeAutoEvents_SinkHelper helper = (DTestCoreRuntimeAutoEvents_SinkHelper)m_aEventSinkHelpers[i];
                    if (helper.m_AfterSubSequenceEndDelegate != null && helper.m_AfterSubSequenceEndDelegate.Equals(h))
                    {
                        m_aEventSinkHelpers.RemoveAt(i);
                        m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                        if (cnt == 1)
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
        /// <summary>
        /// The handler type differs from the one for add_BeforeTestBegin, and the helper keeps it
        /// in its own field. Subscriptions to the two events never match each other on removal.
        /// </summary>
        public void add_BeforeTestBeginEx(DTestCoreRuntimeAutoEvents_BeforeTestBeginExEventHandler h)
        {
            lock (this)
            {
                if (m_ConnectionPoint == null) //no events connected yet
                    Init();
                DTestCoreRuntimeAutoEvents_SinkHelper helper = new DTestCoreRuntimeAutoEvents_SinkHelper();
                int cookie = 0;
                m_ConnectionPoint.Advise(helper, out cookie);
                helper.m_dwCookie = cookie;
                helper.m_BeforeTestBeginExDelegate = h;
                m_aEventSinkHelpers.Add(helper);
            }
        }
        /// <summary>
        /// Does nothing while the list is null, including right after the last subscription of any
        /// event kind has been removed.
        /// </summary>
        public void remove_BeforeTestBeginEx(DTestCoreRuntimeAutoEvents_BeforeTestBeginExEventHandler h)
        {
            lock (this)
            {
                if (m_aEventSinkHelpers == null)
                    return;
                int cnt = m_aEventSinkHelpers.Count;
                for (int i = 0; i < cnt; i++)
                {
                    DTestCoreRuntimeAutoEvents_SinkHelper helper = (DTestCoreRuntimeAutoEvents_SinkHelper)m_aEventSinkHelpers[i];
                    if (helper.m_BeforeTestBeginExDelegate != null && helper.m_BeforeTestBeginExDelegate.Equals(h))
                    {
                        m_aEventSinkHelpers.RemoveAt(i);
                        m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                        if (cnt == 1)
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
        /// <summary>
        /// Advise is called on m_ConnectionPoint, which is set here only because the Init check
        /// runs first under the same lock.
        /// </summary>
        public void add_AfterTestDoneEx(DTestCoreRuntimeAutoEvents_AfterTestDoneExEventHandler h)
        {
            lock (this)
            {
                if (m_ConnectionPoint == null) //no events connected yet
                    Init();
                DTestCoreRuntimeAutoEvents_SinkHelper helper = new DTestCoreRuntimeAutoEvents_SinkHelper();
                int cookie = 0;
                m_ConnectionPoint.Advise(helper, out cookie);
                helper.m_dwCookie = cookie;
                helper.m_AfterTestDoneExDelegate = h;
                m_aEventSinkHelpers.Add(helper);
            }
        }
        /// <summary>
        /// Helpers are examined from index 0 upward, so among equal delegates the one subscribed
        /// first is removed first.
        /// </summary>
        public void remove_AfterTestDoneEx(DTestCoreRuntimeAutoEvents_AfterTestDoneExEventHandler h)
        {
            lock (this)
            {
                if (m_aEventSinkHelpers == null)
                    return;
                int cnt = m_aEventSinkHelpers.Count;
                for (int i = 0; i < cnt; i++)
                {
                    DTestCoreRuntimeAutoEvents_SinkHelper helper = (DTestCoreRuntimeAutoEvents_SinkHelper)m_aEventSinkHelpers[i];
                    if (helper.m_AfterTestDoneExDelegate != null && helper.m_AfterTestDoneExDelegate.Equals(h))
                    {
                        m_aEventSinkHelpers.RemoveAt(i);
                        m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                        if (cnt == 1)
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
        /// <summary>
        /// The cookie and delegate are written into the helper before it is added to the list. Any
        /// later reader under the lock sees both values in place.
        /// </summary>
        public void add_ReportMessageEx1(DTestCoreRuntimeAutoEvents_ReportMessageEx1EventHandler h)
        {
            lock (this)
            {
                if (m_ConnectionPoint == null) //no events connected yet
                    Init();
                DTestCoreRuntimeAutoEvents_SinkHelper helper = new DTestCoreRuntimeAutoEvents_SinkHelper();
                int cookie = 0;
                m_ConnectionPoint.Advise(helper, out cookie);
                helper.m_dwCookie = cookie;
                helper.m_ReportMessageEx1Delegate = h;
                m_aEventSinkHelpers.Add(helper);
            }
        }
        /// <summary>
        /// When the list empties here, the connection point is released and m_ConnectionPoint is
        /// set to null in the same locked block. No later call reaches the released wrapper.
        /// </summary>
        public void remove_ReportMessageEx1(DTestCoreRuntimeAutoEvents_ReportMessageEx1EventHandler h)
        {
            lock (this)
            {
                if (m_aEventSinkHelpers == null)
                    return;
                int cnt = m_aEventSinkHelpers.Count;
                for (int i = 0; i < cnt; i++)
                {
                    DTestCoreRuntimeAutoEvents_SinkHelper helper = (DTestCoreRuntimeAutoEvents_SinkHelper)m_aEventSinkHelpers[i];
                    if (helper.m_ReportMessageEx1Delegate != null && helper.m_ReportMessageEx1Delegate.Equals(h))
                    {
                        m_aEventSinkHelpers.RemoveAt(i);
                        m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                        if (cnt == 1)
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
        /// <summary>
        /// Returns nothing about the subscription. The cookie stays inside the helper and is used
        /// only by the matching remove_ call.
        /// </summary>
        public void add_UserDefinedMessageEx1(DTestCoreRuntimeAutoEvents_UserDefinedMessageEx1EventHandler h)
        {
            lock (this)
            {
                if (m_ConnectionPoint == null) //no events connected yet
                    Init();
                DTestCoreRuntimeAutoEvents_SinkHelper helper = new DTestCoreRuntimeAutoEvents_SinkHelper();
                int cookie = 0;
                m_ConnectionPoint.Advise(helper, out cookie);
                helper.m_dwCookie = cookie;
                helper.m_UserDefinedMessageEx1Delegate = h;
                m_aEventSinkHelpers.Add(helper);
            }
        }
        /// <summary>
        /// Delegate equality also compares invocation lists. A combined multicast handler is found
        /// only when it is passed in the same combination it was added with.
        /// </summary>
        public void remove_UserDefinedMessageEx1(DTestCoreRuntimeAutoEvents_UserDefinedMessageEx1EventHandler h)
        {
            lock (this)
            {
                if (m_aEventSinkHelpers == null)
                    return;
                int cnt = m_aEventSinkHelpers.Count;
                for (int i = 0; i < cnt; i++)
                {
                    DTestCoreRuntimeAutoEvents_SinkHelper helper = (DTestCoreRuntimeAutoEvents_SinkHelper)m_aEventSinkHelpers[i];
                    if (helper.m_UserDefinedMessageEx1Delegate != null && helper.m_UserDefinedMessageEx1Delegate.Equals(h))
                    {
                        m_aEventSinkHelpers.RemoveAt(i);
                        m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                        if (cnt == 1)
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
        /// <summary>
        /// Each BeforeTestBegin variant has its own field on the helper. A helper holds only one
        /// delegate, because each add_ call sets exactly one field on a new helper.
        /// </summary>
        public void add_BeforeTestBeginEx1(DTestCoreRuntimeAutoEvents_BeforeTestBeginEx1EventHandler h)
        {
            lock (this)
            {
                if (m_ConnectionPoint == null) //no events connected yet
                    Init();
                DTestCoreRuntimeAutoEvents_SinkHelper helper = new DTestCoreRuntimeAutoEvents_SinkHelper();
                int cookie = 0;
                m_ConnectionPoint.Advise(helper, out cookie);
                helper.m_dwCookie = cookie;
                helper.m_BeforeTestBeginEx1Delegate = h;
                m_aEventSinkHelpers.Add(helper);
            }
        }
        /// <summary>
        /// Returns silently in every no-match case: a null list, a search with no equal delegate,
        /// or a handler stored under another event.
        /// </summary>
        public void remove_BeforeTestBeginEx1(DTestCoreRuntimeAutoEvents_BeforeTestBeginEx1EventHandler h)
        {
            lock (this)
            {
                if (m_aEventSinkHelpers == null)
                    return;
                int cnt = m_aEventSinkHelpers.Count;
                for (int i = 0; i < cnt; i++)
                {
                    DTestCoreRuntimeAutoEvents_SinkHelper helper = (DTestCoreRuntimeAutoEvents_SinkHelper)m_aEventSinkHelpers[i];
                    if (helper.m_BeforeTestBeginEx1Delegate != null && helper.m_BeforeTestBeginEx1Delegate.Equals(h))
                    {
                        m_aEventSinkHelpers.RemoveAt(i);
                        m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                        if (cnt == 1)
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
        /// <summary>
        /// Leaves the list one entry longer and the COM object with one more advised sink, the same
        /// as every other subscription method here.
        /// </summary>
        public void add_AfterTestDoneEx1(DTestCoreRuntimeAutoEvents_AfterTestDoneEx1EventHandler h)
        {
            lock (this)
            {
                if (m_ConnectionPoint == null) //no events connected yet
                    Init();
                DTestCoreRuntimeAutoEvents_SinkHelper helper = new DTestCoreRuntimeAutoEvents_SinkHelper();
                int cookie = 0;
                m_ConnectionPoint.Advise(helper, out cookie);
                helper.m_dwCookie = cookie;
                helper.m_AfterTestDoneEx1Delegate = h;
                m_aEventSinkHelpers.Add(helper);
            }
        }
        /// <summary>
        /// Release happens only inside a match that empties the list. The connection point stays
        /// held while any helper of any event remains.
        /// </summary>
        public void remove_AfterTestDoneEx1(DTestCoreRuntimeAutoEvents_AfterTestDoneEx1EventHandler h)
        {
            lock (this)
            {
                if (m_aEventSinkHelpers == null)
                    return;
                int cnt = m_aEventSinkHelpers.Count;
                for (int i = 0; i < cnt; i++)
                {
                    DTestCoreRuntimeAutoEvents_SinkHelper helper = (DTestCoreRuntimeAutoEvents_SinkHelper)m_aEventSinkHelpers[i];
                    if (helper.m_AfterTestDoneEx1Delegate != null && helper.m_AfterTestDoneEx1Delegate.Equals(h))
                    {
                        m_aEventSinkHelpers.RemoveAt(i);
                        m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                        if (cnt == 1)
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
        #endregion
        /// <summary>
        /// Constructor
        /// </summary>
        /// <param name="RCWEvent">Event interface implemented by RCW.</param>
        public DTestCoreRuntimeAutoEvents_EventProvider(object RCWEvent)
        {
            // The cast queries the object for IConnectionPointContainer and throws
            // InvalidCastException if it does not implement it. Nothing else is set up until the
            // first add_ call runs Init.
            m_ConnectionPointContainer = (ComTypes.IConnectionPointContainer)RCWEvent;
        }
        /// <summary>
        /// Dispose 
        /// </summary>
        public void Dispose()
        {
            // Calls the class's Finalize method directly, so its work happens at Dispose time
            // rather than whenever the garbage collector reaches the object.
            Finalize();
            // Finalize has already run on this path, so the finalizer queue is told not to call it
            // again for this instance.
            GC.SuppressFinalize(this);
        }
    }
}
