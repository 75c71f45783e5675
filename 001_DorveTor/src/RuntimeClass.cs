/*
 * Wraps the COM runtime object that loads and unloads testplans and symbol tables, exchanges
 * tagged user-defined strings, and raises events as testplans, tests and subsequences start and
 * finish. Every member is extern, so each call passes straight to that object. The bool results of
 * the load methods come back from the COM object unchanged, because no managed code inspects them.
 * Handlers added to the events receive callbacks from the object through the source interface
 * named in ComSourceInterfaces.
 */
namespace DorveTor
{
    /// <summary>
    /// Because of ComImport and this Guid, new RuntimeClass() asks COM to create the object with
    /// this CLSID, and FCanCreate marks the class as creatable.
    /// </summary>
    [global::System.Runtime.InteropServices.ComImport()]
    [global::System.Runtime.InteropServices.GuidAttribute("BD0A02EA-B2A9-11D0-8873-080009B1F340")]
    [global::System.Runtime.InteropServices.ComSourceInterfaces("DorveTor.DTestCoreRuntimeAutoEvents\0\0")]
    [global::System.Runtime.InteropServices.TypeLibType(global::System.Runtime.InteropServices.TypeLibTypeFlags.FCanCreate)]
    [global::System.Runtime.InteropServices.ClassInterface(global::System.Runtime.InteropServices.ClassInterfaceType.None)]
    public class RuntimeClass : DTestCoreRuntimeAuto, Runtime, DTestCoreRuntimeAutoEvents_Event
    {
        /// <summary>
        /// Returns whatever bool the COM object reports for loading the named testplan. The name is
        /// passed as a BSTR with no managed check for null, so callers must test the result.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [global::System.Runtime.InteropServices.DispId(9)]
        public virtual extern bool LoadTestplan([global::System.Runtime.InteropServices.MarshalAs(global::System.Runtime.InteropServices.UnmanagedType.BStr)] string Name);

        /// <summary>
        /// Takes no argument, so it acts on whatever testplan the runtime currently holds. The bool
        /// comes from the COM object.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [global::System.Runtime.InteropServices.DispId(10)]
        public virtual extern bool UnloadTestplan();

        /// <summary>
        /// Loads a symbol table from a path given as a BSTR. The success flag is the COM object's
        /// own answer.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [global::System.Runtime.InteropServices.DispId(11)]
        public virtual extern bool LoadSymbolTable([global::System.Runtime.InteropServices.MarshalAs(global::System.Runtime.InteropServices.UnmanagedType.BStr)] string Path);

        /// <summary>
        /// Sends a tagged message and returns nothing, so the caller gets no acknowledgement from
        /// this call. The Tag integer travels alongside the BSTR text.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [global::System.Runtime.InteropServices.DispId(12)]
        public virtual extern void SendUserDefinedMessage(int Tag, [global::System.Runtime.InteropServices.MarshalAs(global::System.Runtime.InteropServices.UnmanagedType.BStr)] string Message);

        /// <summary>
        /// Same shape as SendUserDefinedMessage, an int tag plus BSTR text and no result, but it is
        /// a separate dispatch entry, 13 against 12.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [global::System.Runtime.InteropServices.DispId(13)]
        public virtual extern void SendUserDefinedResponse(int Tag, [global::System.Runtime.InteropServices.MarshalAs(global::System.Runtime.InteropServices.UnmanagedType.BStr)] string Message);

        /// <summary>
        /// Unlike the two send methods, this one returns the reply as a BSTR. The timeout is given
        /// in seconds as a double, so 2.5 means two and a half seconds.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [global::System.Runtime.InteropServices.DispId(14)]
        [return: global::System.Runtime.InteropServices.MarshalAs(global::System.Runtime.InteropServices.UnmanagedType.BStr)]
        public virtual extern string SendUserDefinedQuery(int Tag, [global::System.Runtime.InteropServices.MarshalAs(global::System.Runtime.InteropServices.UnmanagedType.BStr)] string Message, double TimeoutInSeconds);

        /// <summary>
        /// Each event is extern. Adding or removing a handler subscribes to or unsubscribes from
        /// the matching callback on the COM source interface, and handlers run when the COM object
        /// fires them.
        /// </summary>
        public virtual extern event DTestCoreRuntimeAutoEvents_BeforeTestplanLoadEventHandler BeforeTestplanLoad;
        public virtual extern event DTestCoreRuntimeAutoEvents_AfterTestplanLoadEventHandler AfterTestplanLoad;
        public virtual extern event DTestCoreRuntimeAutoEvents_AfterTestplanUnloadEventHandler AfterTestplanUnload;
        public virtual extern event DTestCoreRuntimeAutoEvents_AdviseClearReportEventHandler AdviseClearReport;
        public virtual extern event DTestCoreRuntimeAutoEvents_ReportMessageEventHandler ReportMessage;
        public virtual extern event DTestCoreRuntimeAutoEvents_BeforeTestplanBeginEventHandler BeforeTestplanBegin;
        public virtual extern event DTestCoreRuntimeAutoEvents_AfterTestplanPauseEventHandler AfterTestplanPause;
        public virtual extern event DTestCoreRuntimeAutoEvents_AfterTestplanStopEventHandler AfterTestplanStop;
        public virtual extern event DTestCoreRuntimeAutoEvents_BeforeTestBeginEventHandler BeforeTestBegin;
        public virtual extern event DTestCoreRuntimeAutoEvents_AfterTestDoneEventHandler AfterTestDone;
        public virtual extern event DTestCoreRuntimeAutoEvents_UserDefinedMessageEventHandler UserDefinedMessage;
        public virtual extern event DTestCoreRuntimeAutoEvents_AdviseUpdateEventHandler AdviseUpdate;
        public virtual extern event DTestCoreRuntimeAutoEvents_BeforeSubSequenceBeginEventHandler BeforeSubSequenceBegin;
        public virtual extern event DTestCoreRuntimeAutoEvents_AfterSubSequenceEndEventHandler AfterSubSequenceEnd;
        /// <summary>
        /// The Ex and Ex1 events are separate events from the plain ones with similar names. A
        /// handler added to BeforeTestBegin is not attached to BeforeTestBeginEx or
        /// BeforeTestBeginEx1; it must be added to each one it should hear.
        /// </summary>
        public virtual extern event DTestCoreRuntimeAutoEvents_BeforeTestBeginExEventHandler BeforeTestBeginEx;
        public virtual extern event DTestCoreRuntimeAutoEvents_AfterTestDoneExEventHandler AfterTestDoneEx;
        public virtual extern event DTestCoreRuntimeAutoEvents_ReportMessageEx1EventHandler ReportMessageEx1;
        public virtual extern event DTestCoreRuntimeAutoEvents_UserDefinedMessageEx1EventHandler UserDefinedMessageEx1;
        public virtual extern event DTestCoreRuntimeAutoEvents_BeforeTestBeginEx1EventHandler BeforeTestBeginEx1;
        public virtual extern event DTestCoreRuntimeAutoEvents_AfterTestDoneEx1EventHandler AfterTestDoneEx1;
    }
}
