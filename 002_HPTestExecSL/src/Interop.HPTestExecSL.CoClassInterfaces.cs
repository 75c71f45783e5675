/*
 * Declares the managed interfaces behind the test executive control and its events class.
 * TestExecSL joins the DTestExecSL dispatch members with the events of DTestExecSLEvents_Event,
 * and TestExecSLClass implements it. TestExecSLEvents adds nothing to DCyreLinEvents and is
 * implemented by TestExecSLEventsClass. DTestExecSLEvents_Event is hidden from COM. Its events
 * reach native listeners only through the DTestExecSLEvents source interface named on
 * TestExecSLClass.
 */
namespace HPTestExecSL
{
    using System.Runtime.InteropServices;

    /// <summary>
    /// The control's default interface under its coclass name: the dispatch members and the events.
    /// </summary>
    [ComImport, Guid("E359DAF9-BCDA-11D0-8873-080009B1F340")]
    public interface TestExecSL : DTestExecSL, DTestExecSLEvents_Event
    {
    }

    /// <summary>
    /// The managed event face of DTestExecSLEvents, one event per member.
    /// </summary>
    [ComVisible(false)]
    public interface DTestExecSLEvents_Event
    {
        /// <summary>
        /// TestExecSLClass declares each of these events as extern with the same name and handler
        /// type, and that is how the class implements this interface. Renaming or retyping an event
        /// here or there breaks the implementation and the build.
        /// </summary>
        event DTestExecSLEvents_BeforeTestplanLoadEventHandler BeforeTestplanLoad;
        event DTestExecSLEvents_AfterTestplanLoadEventHandler AfterTestplanLoad;
        event DTestExecSLEvents_AfterTestplanUnloadEventHandler AfterTestplanUnload;
        event DTestExecSLEvents_AdviseClearReportEventHandler AdviseClearReport;
        event DTestExecSLEvents_ReportMessageEventHandler ReportMessage;
        event DTestExecSLEvents_BeforeTestplanBeginEventHandler BeforeTestplanBegin;
        event DTestExecSLEvents_AfterTestplanPauseEventHandler AfterTestplanPause;
        event DTestExecSLEvents_AfterTestplanStopEventHandler AfterTestplanStop;
        event DTestExecSLEvents_BeforeTestBeginEventHandler BeforeTestBegin;
        event DTestExecSLEvents_AfterTestDoneEventHandler AfterTestDone;
        event DTestExecSLEvents_UserDefinedMessageEventHandler UserDefinedMessage;
        event DTestExecSLEvents_AdviseUpdateEventHandler AdviseUpdate;
        event DTestExecSLEvents_TraceEventHandler Trace;
        event DTestExecSLEvents_BeforeSubSequenceBeginEventHandler BeforeSubSequenceBegin;
        event DTestExecSLEvents_AfterSubSequenceEndEventHandler AfterSubSequenceEnd;
        event DTestExecSLEvents_BeforeTestBeginExEventHandler BeforeTestBeginEx;
        event DTestExecSLEvents_AfterTestDoneExEventHandler AfterTestDoneEx;
        event DTestExecSLEvents_ReportMessageEx1EventHandler ReportMessageEx1;
        event DTestExecSLEvents_UserDefinedMessageEx1EventHandler UserDefinedMessageEx1;
        event DTestExecSLEvents_BeforeTestBeginEx1EventHandler BeforeTestBeginEx1;
        event DTestExecSLEvents_AfterTestDoneEx1EventHandler AfterTestDoneEx1;
    }

    /// <summary>
    /// The events class's default interface under its coclass name.
    /// </summary>
    [ComImport, Guid("B8F40C07-1994-11D1-8880-080009B1F340")]
    public interface TestExecSLEvents : DCyreLinEvents
    {
    }
}
