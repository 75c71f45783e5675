/*
 * Exposes the runtime's COM callbacks as ordinary .NET events and sends each subscription to the
 * event provider. DTestCoreRuntimeAutoEvents_Event declares one event per callback. Its
 * ComEventInterface attribute pairs it with the source interface and the provider type. The
 * provider implements each event explicitly by passing the delegate to the add_ or remove_ method
 * of the same name. Finalize, under the provider's own lock, unadvises each sink helper in its
 * list and then drops the connection point and the list.
 */
namespace DorveTor
{
    using System.Runtime.InteropServices;

    // The managed event face of DTestCoreRuntimeAutoEvents; DTestCoreRuntimeAutoEvents_EventProvider connects its handlers.
    [ComEventInterface(typeof(DTestCoreRuntimeAutoEvents), typeof(DTestCoreRuntimeAutoEvents_EventProvider))]
    [ComVisible(false)]
    public interface DTestCoreRuntimeAutoEvents_Event
    {
        /// <summary>
        /// Event names match the source interface's methods one for one, with the same parameters;
        /// for example BeforeTestplanLoad pairs with DispId 1 there, and both take a single path
        /// string.
        /// </summary>
        event DTestCoreRuntimeAutoEvents_BeforeTestplanLoadEventHandler BeforeTestplanLoad;
        event DTestCoreRuntimeAutoEvents_AfterTestplanLoadEventHandler AfterTestplanLoad;
        event DTestCoreRuntimeAutoEvents_AfterTestplanUnloadEventHandler AfterTestplanUnload;
        event DTestCoreRuntimeAutoEvents_AdviseClearReportEventHandler AdviseClearReport;
        event DTestCoreRuntimeAutoEvents_ReportMessageEventHandler ReportMessage;
        event DTestCoreRuntimeAutoEvents_BeforeTestplanBeginEventHandler BeforeTestplanBegin;
        /// <summary>
        /// AfterTestplanPause gets both a TestplanState reason and the paused test's name, while
        /// AfterTestplanStop below gets only the reason.
        /// </summary>
        event DTestCoreRuntimeAutoEvents_AfterTestplanPauseEventHandler AfterTestplanPause;
        event DTestCoreRuntimeAutoEvents_AfterTestplanStopEventHandler AfterTestplanStop;
        event DTestCoreRuntimeAutoEvents_BeforeTestBeginEventHandler BeforeTestBegin;
        event DTestCoreRuntimeAutoEvents_AfterTestDoneEventHandler AfterTestDone;
        event DTestCoreRuntimeAutoEvents_UserDefinedMessageEventHandler UserDefinedMessage;
        event DTestCoreRuntimeAutoEvents_AdviseUpdateEventHandler AdviseUpdate;
        event DTestCoreRuntimeAutoEvents_BeforeSubSequenceBeginEventHandler BeforeSubSequenceBegin;
        event DTestCoreRuntimeAutoEvents_AfterSubSequenceEndEventHandler AfterSubSequenceEnd;
        /// <summary>
        /// The Ex and Ex1 events are separate events from the plain forms, each with its own
        /// delegate type, so a handler on BeforeTestBegin is not a handler on BeforeTestBeginEx.
        /// </summary>
        event DTestCoreRuntimeAutoEvents_BeforeTestBeginExEventHandler BeforeTestBeginEx;
        event DTestCoreRuntimeAutoEvents_AfterTestDoneExEventHandler AfterTestDoneEx;
        event DTestCoreRuntimeAutoEvents_ReportMessageEx1EventHandler ReportMessageEx1;
        event DTestCoreRuntimeAutoEvents_UserDefinedMessageEx1EventHandler UserDefinedMessageEx1;
        event DTestCoreRuntimeAutoEvents_BeforeTestBeginEx1EventHandler BeforeTestBeginEx1;
        /// <summary>
        /// The twenty events here match the twenty explicit implementations in the provider below;
        /// any event added to the interface needs a matching implementation there, or the provider
        /// no longer satisfies the interface.
        /// </summary>
        event DTestCoreRuntimeAutoEvents_AfterTestDoneEx1EventHandler AfterTestDoneEx1;
    }

    internal sealed partial class DTestCoreRuntimeAutoEvents_EventProvider
    {
        /// <summary>
        /// These are explicit implementations, so they are reachable only through a
        /// DTestCoreRuntimeAutoEvents_Event reference. Each accessor does nothing itself beyond
        /// passing the handler to its add_ or remove_ method.
        /// </summary>
        event DTestCoreRuntimeAutoEvents_BeforeTestplanLoadEventHandler DTestCoreRuntimeAutoEvents_Event.BeforeTestplanLoad { add { add_BeforeTestplanLoad(value); } remove { remove_BeforeTestplanLoad(value); } }
        event DTestCoreRuntimeAutoEvents_AfterTestplanLoadEventHandler DTestCoreRuntimeAutoEvents_Event.AfterTestplanLoad { add { add_AfterTestplanLoad(value); } remove { remove_AfterTestplanLoad(value); } }
        event DTestCoreRuntimeAutoEvents_AfterTestplanUnloadEventHandler DTestCoreRuntimeAutoEvents_Event.AfterTestplanUnload { add { add_AfterTestplanUnload(value); } remove { remove_AfterTestplanUnload(value); } }
        event DTestCoreRuntimeAutoEvents_AdviseClearReportEventHandler DTestCoreRuntimeAutoEvents_Event.AdviseClearReport { add { add_AdviseClearReport(value); } remove { remove_AdviseClearReport(value); } }
        event DTestCoreRuntimeAutoEvents_ReportMessageEventHandler DTestCoreRuntimeAutoEvents_Event.ReportMessage { add { add_ReportMessage(value); } remove { remove_ReportMessage(value); } }
        event DTestCoreRuntimeAutoEvents_BeforeTestplanBeginEventHandler DTestCoreRuntimeAutoEvents_Event.BeforeTestplanBegin { add { add_BeforeTestplanBegin(value); } remove { remove_BeforeTestplanBegin(value); } }
        event DTestCoreRuntimeAutoEvents_AfterTestplanPauseEventHandler DTestCoreRuntimeAutoEvents_Event.AfterTestplanPause { add { add_AfterTestplanPause(value); } remove { remove_AfterTestplanPause(value); } }
        event DTestCoreRuntimeAutoEvents_AfterTestplanStopEventHandler DTestCoreRuntimeAutoEvents_Event.AfterTestplanStop { add { add_AfterTestplanStop(value); } remove { remove_AfterTestplanStop(value); } }
        event DTestCoreRuntimeAutoEvents_BeforeTestBeginEventHandler DTestCoreRuntimeAutoEvents_Event.BeforeTestBegin { add { add_BeforeTestBegin(value); } remove { remove_BeforeTestBegin(value); } }
        event DTestCoreRuntimeAutoEvents_AfterTestDoneEventHandler DTestCoreRuntimeAutoEvents_Event.AfterTestDone { add { add_AfterTestDone(value); } remove { remove_AfterTestDone(value); } }
        event DTestCoreRuntimeAutoEvents_UserDefinedMessageEventHandler DTestCoreRuntimeAutoEvents_Event.UserDefinedMessage { add { add_UserDefinedMessage(value); } remove { remove_UserDefinedMessage(value); } }
        event DTestCoreRuntimeAutoEvents_AdviseUpdateEventHandler DTestCoreRuntimeAutoEvents_Event.AdviseUpdate { add { add_AdviseUpdate(value); } remove { remove_AdviseUpdate(value); } }
        event DTestCoreRuntimeAutoEvents_BeforeSubSequenceBeginEventHandler DTestCoreRuntimeAutoEvents_Event.BeforeSubSequenceBegin { add { add_BeforeSubSequenceBegin(value); } remove { remove_BeforeSubSequenceBegin(value); } }
        event DTestCoreRuntimeAutoEvents_AfterSubSequenceEndEventHandler DTestCoreRuntimeAutoEvents_Event.AfterSubSequenceEnd { add { add_AfterSubSequenceEnd(value); } remove { remove_AfterSubSequenceEnd(value); } }
        /// <summary>
        /// Ex accessors forward to their own add_ and remove_ methods, not to those of the plain
        /// forms.
        /// </summary>
        event DTestCoreRuntimeAutoEvents_BeforeTestBeginExEventHandler DTestCoreRuntimeAutoEvents_Event.BeforeTestBeginEx { add { add_BeforeTestBeginEx(value); } remove { remove_BeforeTestBeginEx(value); } }
        event DTestCoreRuntimeAutoEvents_AfterTestDoneExEventHandler DTestCoreRuntimeAutoEvents_Event.AfterTestDoneEx { add { add_AfterTestDoneEx(value); } remove { remove_AfterTestDoneEx(value); } }
        event DTestCoreRuntimeAutoEvents_ReportMessageEx1EventHandler DTestCoreRuntimeAutoEvents_Event.ReportMessageEx1 { add { add_ReportMessageEx1(value); } remove { remove_ReportMessageEx1(value); } }
        event DTestCoreRuntimeAutoEvents_UserDefinedMessageEx1EventHandler DTestCoreRuntimeAutoEvents_Event.UserDefinedMessageEx1 { add { add_UserDefinedMessageEx1(value); } remove { remove_UserDefinedMessageEx1(value); } }
        event DTestCoreRuntimeAutoEvents_BeforeTestBeginEx1EventHandler DTestCoreRuntimeAutoEvents_Event.BeforeTestBeginEx1 { add { add_BeforeTestBeginEx1(value); } remove { remove_BeforeTestBeginEx1(value); } }
        event DTestCoreRuntimeAutoEvents_AfterTestDoneEx1EventHandler DTestCoreRuntimeAutoEvents_Event.AfterTestDoneEx1 { add { add_AfterTestDoneEx1(value); } remove { remove_AfterTestDoneEx1(value); } }

        // The cleanup that Dispose runs: every sink still connected is unadvised.
        void Finalize()
        {
            // Locking the provider instance means other code that locks the same object cannot
            // change the connection point or the sink list partway through this teardown.
            lock (this)
            {
                // A null connection point means there is nothing to unadvise. After a first run
                // sets it to null, a second call returns here, so repeated calls do nothing.
                if (m_ConnectionPoint == null)
                    return;
                // Each helper's m_dwCookie is the key its advise was recorded under, and Unadvise
                // needs that exact cookie to disconnect that sink.
                foreach (DTestCoreRuntimeAutoEvents_SinkHelper helper in m_aEventSinkHelpers)
                    m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                // Clearing the field is what makes the early return above fire on later calls.
                m_ConnectionPoint = null;
                // Dropping the list releases the provider's references to the sink helpers once
                // they are disconnected.
                m_aEventSinkHelpers = null;
            }
        }
    }
}
