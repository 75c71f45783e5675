/*
 * Declares the managed COM interop surface for a test executive component, so that .NET code can
 * create it, drive it and receive its notifications. TestExecSLClass is a creatable control: each
 * property, method and event on it is an extern stub that the runtime forwards to the COM object
 * by dispatch ID. Its events reach managed handlers through the source interface named on the
 * class. TestExecSLEventsClass is a hidden creatable class whose Fire methods use the same
 * numbering as those events, one per event except Trace. TestplanState numbers the plan states
 * passed through both classes and adds alias names that share those numbers.
 */
namespace HPTestExecSL
{
    using System.Diagnostics.CodeAnalysis;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;
    
    
    /// <summary>
    /// ComImport with this Guid makes "new TestExecSLClass()" create the COM object with this
    /// CLSID; the class has no managed bodies. TypeLibType 34 is FCanCreate plus FControl,
    /// ClassInterface 0 is None so no class interface is generated, and the ComSourceInterfaces
    /// string is a null-separated list of source interface names, ended by a double null.
    /// </summary>
    [ComImportAttribute()]
    [GuidAttribute("E359DAFB-BCDA-11D0-8873-080009B1F340")]
    [TypeLibTypeAttribute(((short)(34)))]
    [ClassInterfaceAttribute(((short)(0)))]
    [ComSourceInterfacesAttribute("HPTestExecSL.DTestExecSLEvents\0\0")]
    public class TestExecSLClass : DTestExecSL, TestExecSL, DTestExecSLEvents_Event {
        
        /// <summary>
        /// The getter and setter share one DispId; IDispatch tells them apart by invoke kind,
        /// property get versus property put. InternalCall means the runtime supplies the body,
        /// which routes the call to the COM object.
        /// </summary>
        [DispIdAttribute(1)]
        public virtual extern DorveTor.Testplan Testplan
        {
            [DispIdAttribute(1)]
            [MethodImplAttribute(MethodImplOptions.InternalCall)]
            get;
            [DispIdAttribute(1)]
            [MethodImplAttribute(MethodImplOptions.InternalCall)]
            set;
        }
        
        [DispIdAttribute(2)]
        public virtual extern DorveTor.Security Security
        {
            [DispIdAttribute(2)]
            [MethodImplAttribute(MethodImplOptions.InternalCall)]
            get;
            [DispIdAttribute(2)]
            [MethodImplAttribute(MethodImplOptions.InternalCall)]
            set;
        }
        
        [DispIdAttribute(3)]
        public virtual extern DorveTor.RegisteredTestplans RegisteredTestplans
        {
            [DispIdAttribute(3)]
            [MethodImplAttribute(MethodImplOptions.InternalCall)]
            get;
            [DispIdAttribute(3)]
            [MethodImplAttribute(MethodImplOptions.InternalCall)]
            set;
        }
        
        [DispIdAttribute(4)]
        public virtual extern DorveTor.RegisteredUUTs RegisteredUUTs
        {
            [DispIdAttribute(4)]
            [MethodImplAttribute(MethodImplOptions.InternalCall)]
            get;
            [DispIdAttribute(4)]
            [MethodImplAttribute(MethodImplOptions.InternalCall)]
            set;
        }
        
        /// <summary>
        /// Like the other object-valued properties, this one hands back a reference to the COM
        /// object's own member object, typed with the DorveTor interop types.
        /// </summary>
        [DispIdAttribute(5)]
        public virtual extern DorveTor.SymbolTables SymbolTables
        {
            [DispIdAttribute(5)]
            [MethodImplAttribute(MethodImplOptions.InternalCall)]
            get;
            [DispIdAttribute(5)]
            [MethodImplAttribute(MethodImplOptions.InternalCall)]
            set;
        }
        
        [DispIdAttribute(6)]
        public virtual extern bool TestEventsEnabled
        {
            [DispIdAttribute(6)]
            [MethodImplAttribute(MethodImplOptions.InternalCall)]
            get;
            [DispIdAttribute(6)]
            [MethodImplAttribute(MethodImplOptions.InternalCall)]
            set;
        }
        
        [DispIdAttribute(7)]
        public virtual extern bool AdviseUpdateEventEnabled
        {
            [DispIdAttribute(7)]
            [MethodImplAttribute(MethodImplOptions.InternalCall)]
            get;
            [DispIdAttribute(7)]
            [MethodImplAttribute(MethodImplOptions.InternalCall)]
            set;
        }
        
        [DispIdAttribute(8)]
        public virtual extern int AdviseUpdateInterval
        {
            [DispIdAttribute(8)]
            [MethodImplAttribute(MethodImplOptions.InternalCall)]
            get;
            [DispIdAttribute(8)]
            [MethodImplAttribute(MethodImplOptions.InternalCall)]
            set;
        }
        
        /// <summary>
        /// The DispId jumps to 15 because 9 to 14 belong to the methods further down. Dispatch
        /// matches members by these numbers, not by declaration order, so changing an id here would
        /// call a different member on the COM object.
        /// </summary>
        [DispIdAttribute(15)]
        public virtual extern string InstanceName
        {
            [DispIdAttribute(15)]
            [MethodImplAttribute(MethodImplOptions.InternalCall)]
            get;
            [DispIdAttribute(15)]
            [MethodImplAttribute(MethodImplOptions.InternalCall)]
            set;
        }
        
        /// <summary>
        /// Adding a handler to any of these events goes through the runtime's COM event support. It
        /// connects to the DTestExecSLEvents source interface named on the class and routes each
        /// callback to the delegate.
        /// </summary>
        public virtual extern event DTestExecSLEvents_BeforeTestplanLoadEventHandler BeforeTestplanLoad;
        public virtual extern event DTestExecSLEvents_AfterTestplanLoadEventHandler AfterTestplanLoad;
        public virtual extern event DTestExecSLEvents_AfterTestplanUnloadEventHandler AfterTestplanUnload;
        public virtual extern event DTestExecSLEvents_AdviseClearReportEventHandler AdviseClearReport;
        public virtual extern event DTestExecSLEvents_ReportMessageEventHandler ReportMessage;
        public virtual extern event DTestExecSLEvents_BeforeTestplanBeginEventHandler BeforeTestplanBegin;
        public virtual extern event DTestExecSLEvents_AfterTestplanPauseEventHandler AfterTestplanPause;
        public virtual extern event DTestExecSLEvents_AfterTestplanStopEventHandler AfterTestplanStop;
        public virtual extern event DTestExecSLEvents_BeforeTestBeginEventHandler BeforeTestBegin;
        public virtual extern event DTestExecSLEvents_AfterTestDoneEventHandler AfterTestDone;
        public virtual extern event DTestExecSLEvents_UserDefinedMessageEventHandler UserDefinedMessage;
        public virtual extern event DTestExecSLEvents_AdviseUpdateEventHandler AdviseUpdate;
        /// <summary>
        /// Trace has a matching event here, but TestExecSLEventsClass has no Fire method for it.
        /// </summary>
        public virtual extern event DTestExecSLEvents_TraceEventHandler Trace;
        public virtual extern event DTestExecSLEvents_BeforeSubSequenceBeginEventHandler BeforeSubSequenceBegin;
        public virtual extern event DTestExecSLEvents_AfterSubSequenceEndEventHandler AfterSubSequenceEnd;
        /// <summary>
        /// Going by the matching Fire signatures, the Ex events add a sequence name and a file name
        /// to the test name. The Ex1 events add an integer UUT position id on top of that.
        /// </summary>
        public virtual extern event DTestExecSLEvents_BeforeTestBeginExEventHandler BeforeTestBeginEx;
        public virtual extern event DTestExecSLEvents_AfterTestDoneExEventHandler AfterTestDoneEx;
        public virtual extern event DTestExecSLEvents_ReportMessageEx1EventHandler ReportMessageEx1;
        public virtual extern event DTestExecSLEvents_UserDefinedMessageEx1EventHandler UserDefinedMessageEx1;
        public virtual extern event DTestExecSLEvents_BeforeTestBeginEx1EventHandler BeforeTestBeginEx1;
        public virtual extern event DTestExecSLEvents_AfterTestDoneEx1EventHandler AfterTestDoneEx1;
        
        /// <summary>
        /// PreserveSig asks interop to pass the native return value through as declared, instead of
        /// turning a failing HRESULT into an exception. The bool result is therefore the caller's
        /// only sign of success from this call.
        /// </summary>
        [DispIdAttribute(9)]
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [PreserveSigAttribute()]
        public virtual extern bool LoadTestplan([In()] [MarshalAs(UnmanagedType.BStr)] string Name);
        
        [DispIdAttribute(10)]
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [PreserveSigAttribute()]
        public virtual extern bool UnloadTestplan();
        
        [DispIdAttribute(11)]
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [PreserveSigAttribute()]
        public virtual extern bool LoadSymbolTable([In()] [MarshalAs(UnmanagedType.BStr)] string Name);
        
        /// <summary>
        /// Message, Response and Query share the same Id and Message parameters. Only the query
        /// returns a value, so of these three it is the only one that waits for an answer.
        /// </summary>
        [DispIdAttribute(12)]
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [PreserveSigAttribute()]
        public virtual extern void SendUserDefinedMessage(int Id, [In()] [MarshalAs(UnmanagedType.BStr)] string Message);
        
        [DispIdAttribute(13)]
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [PreserveSigAttribute()]
        public virtual extern void SendUserDefinedResponse(int Id, [In()] [MarshalAs(UnmanagedType.BStr)] string Message);
        
        /// <summary>
        /// The answer comes back as a BSTR and is marshalled into a managed string. The timeout is
        /// a double in seconds, so fractions such as 0.5 are allowed.
        /// </summary>
        [DispIdAttribute(14)]
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [PreserveSigAttribute()]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string SendUserDefinedQuery(int Id, [In()] [MarshalAs(UnmanagedType.BStr)] string Message, double TimeoutInSeconds);
        
        /// <summary>
        /// DispId -552 is the standard OLE DISPID_ABOUTBOX, the id that control containers call to
        /// show a control's About dialog.
        /// </summary>
        [DispIdAttribute(-552)]
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [PreserveSigAttribute()]
        public virtual extern void AboutBox();
    }
    
    /// <summary>
    /// TypeLibType 18 is FCanCreate plus FHidden, so the class can be created but is left out of
    /// browsers. Like the class above, it gets no generated class interface and forwards every
    /// member to COM.
    /// </summary>
    [ComImportAttribute()]
    [GuidAttribute("B8F40C09-1994-11D1-8880-080009B1F340")]
    [TypeLibTypeAttribute(((short)(18)))]
    [ClassInterfaceAttribute(((short)(0)))]
    public class TestExecSLEventsClass : DCyreLinEvents, TestExecSLEvents {
        
        /// <summary>
        /// TypeLibFunc 64 is FHidden on each method. DispIds 1 to 20 follow the same order as the
        /// events declared on TestExecSLClass, with Trace left out.
        /// </summary>
        [TypeLibFuncAttribute(((short)(64)))]
        [DispIdAttribute(1)]
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [PreserveSigAttribute()]
        public virtual extern void FireBeforeTestplanLoad([In()] [MarshalAs(UnmanagedType.BStr)] string Path);
        
        [TypeLibFuncAttribute(((short)(64)))]
        [DispIdAttribute(2)]
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [PreserveSigAttribute()]
        public virtual extern void FireAfterTestplanLoad([In()] [MarshalAs(UnmanagedType.BStr)] string Path);
        
        [TypeLibFuncAttribute(((short)(64)))]
        [DispIdAttribute(3)]
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [PreserveSigAttribute()]
        public virtual extern void FireAfterTestplanUnload();
        
        [TypeLibFuncAttribute(((short)(64)))]
        [DispIdAttribute(4)]
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [PreserveSigAttribute()]
        public virtual extern void FireAdviseClearReport();
        
        [TypeLibFuncAttribute(((short)(64)))]
        [DispIdAttribute(5)]
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [PreserveSigAttribute()]
        public virtual extern void FireReportMessage([In()] [MarshalAs(UnmanagedType.BStr)] string Message);
        
        /// <summary>
        /// Count is a plain 32-bit int that is passed through unchanged, with no range check on the
        /// managed side.
        /// </summary>
        [TypeLibFuncAttribute(((short)(64)))]
        [DispIdAttribute(6)]
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [PreserveSigAttribute()]
        public virtual extern void FireBeforeTestplanBegin(int Count);
        
        /// <summary>
        /// Reason travels as the enum's integer value. Passing the alias Pausing, for example,
        /// sends 3, exactly as TestplanPaused does.
        /// </summary>
        [TypeLibFuncAttribute(((short)(64)))]
        [DispIdAttribute(7)]
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [PreserveSigAttribute()]
        public virtual extern void FireAfterTestplanPause(TestplanState Reason, [In()] [MarshalAs(UnmanagedType.BStr)] string TestName);
        
        [TypeLibFuncAttribute(((short)(64)))]
        [DispIdAttribute(8)]
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [PreserveSigAttribute()]
        public virtual extern void FireAfterTestplanStop(TestplanState Reason);
        
        [TypeLibFuncAttribute(((short)(64)))]
        [DispIdAttribute(9)]
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [PreserveSigAttribute()]
        public virtual extern void FireBeforeTestBegin([In()] [MarshalAs(UnmanagedType.BStr)] string TestName);
        
        [TypeLibFuncAttribute(((short)(64)))]
        [DispIdAttribute(10)]
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [PreserveSigAttribute()]
        public virtual extern void FireAfterTestDone([In()] [MarshalAs(UnmanagedType.BStr)] string TestName);
        
        [TypeLibFuncAttribute(((short)(64)))]
        [DispIdAttribute(11)]
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [PreserveSigAttribute()]
        public virtual extern void FireUserDefinedMessage(int Id, [In()] [MarshalAs(UnmanagedType.BStr)] string Message);
        
        [TypeLibFuncAttribute(((short)(64)))]
        [DispIdAttribute(12)]
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [PreserveSigAttribute()]
        public virtual extern void FireAdviseUpdate();
        
        /// <summary>
        /// The subsequence calls take the sequence name first and then the file name. The Ex and
        /// Ex1 test calls put these two arguments after the test name.
        /// </summary>
        [TypeLibFuncAttribute(((short)(64)))]
        [DispIdAttribute(13)]
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [PreserveSigAttribute()]
        public virtual extern void FireBeforeSubSequenceBegin([In()] [MarshalAs(UnmanagedType.BStr)] string SeqName, [In()] [MarshalAs(UnmanagedType.BStr)] string FileName);
        
        [TypeLibFuncAttribute(((short)(64)))]
        [DispIdAttribute(14)]
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [PreserveSigAttribute()]
        public virtual extern void FireAfterSubSequenceEnd([In()] [MarshalAs(UnmanagedType.BStr)] string SeqName, [In()] [MarshalAs(UnmanagedType.BStr)] string FileName);
        
        [TypeLibFuncAttribute(((short)(64)))]
        [DispIdAttribute(15)]
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [PreserveSigAttribute()]
        public virtual extern void FireBeforeTestBeginEx([In()] [MarshalAs(UnmanagedType.BStr)] string TestName, [In()] [MarshalAs(UnmanagedType.BStr)] string SeqName, [In()] [MarshalAs(UnmanagedType.BStr)] string FileName);
        
        [TypeLibFuncAttribute(((short)(64)))]
        [DispIdAttribute(16)]
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [PreserveSigAttribute()]
        public virtual extern void FireAfterTestDoneEx([In()] [MarshalAs(UnmanagedType.BStr)] string TestName, [In()] [MarshalAs(UnmanagedType.BStr)] string SeqName, [In()] [MarshalAs(UnmanagedType.BStr)] string FileName);
        
        /// <summary>
        /// The Ex1 calls add a trailing integer UutPosId to the arguments of the non-Ex1 call.
        /// </summary>
        [TypeLibFuncAttribute(((short)(64)))]
        [DispIdAttribute(17)]
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [PreserveSigAttribute()]
        public virtual extern void FireReportMessageEx1([In()] [MarshalAs(UnmanagedType.BStr)] string Message, int UutPosId);
        
        [TypeLibFuncAttribute(((short)(64)))]
        [DispIdAttribute(18)]
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [PreserveSigAttribute()]
        public virtual extern void FireUserDefinedMessageEx1(int Id, [In()] [MarshalAs(UnmanagedType.BStr)] string Message, int UutPosId);
        
        [TypeLibFuncAttribute(((short)(64)))]
        [DispIdAttribute(19)]
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [PreserveSigAttribute()]
        public virtual extern void FireBeforeTestBeginEx1([In()] [MarshalAs(UnmanagedType.BStr)] string TestName, [In()] [MarshalAs(UnmanagedType.BStr)] string SeqName, [In()] [MarshalAs(UnmanagedType.BStr)] string FileName, int UutPosId);
        
        [TypeLibFuncAttribute(((short)(64)))]
        [DispIdAttribute(20)]
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [PreserveSigAttribute()]
        public virtual extern void FireAfterTestDoneEx1([In()] [MarshalAs(UnmanagedType.BStr)] string TestName, [In()] [MarshalAs(UnmanagedType.BStr)] string SeqName, [In()] [MarshalAs(UnmanagedType.BStr)] string FileName, int UutPosId);
    }
    
    /// <summary>
    /// Plan states as plain integers starting at 0. Several names share each value, so when a value
    /// has more than one name, Enum.ToString and Enum.GetName may return any of them, and a switch
    /// cannot list two aliases of one value as separate case labels.
    /// </summary>
    public enum TestplanState {
        
        /// <summary>
        /// Value 0 is also reached through NotLoaded, tpNotLoaded, tpSynching and SyncInconsistent.
        /// A state of 0 therefore cannot say which of these conditions applied.
        /// </summary>
        NoTestplan = 0,
        
        TestplanNotRun = 1,
        
        TestplanRunning = 2,
        
        TestplanPaused = 3,
        
        TestplanBreakpoint = 4,
        
        TestplanStepPause = 5,
        
        TestplanError = 6,
        
        TestplanAbort = 7,
        
        TestplanStopped = 8,
        
        TestplanPassed = 9,
        
        TestplanFailed = 10,
        
        TestplanException = 11,
        
        /// <summary>
        /// Value 12 is the one state with no alias below, so its name is the only one ToString can
        /// return for it.
        /// </summary>
        TestplanUnhandledException = 12,
        // The names the programs use for these members.
        NotLoaded = NoTestplan, tpNotLoaded = NoTestplan, tpSynching = NoTestplan, SyncInconsistent = NoTestplan,
        /// <summary>
        /// Each alias line maps names onto one of the values above. Ready, tpIdle and NotRun all
        /// equal 1.
        /// </summary>
        NotRun = TestplanNotRun, tpIdle = TestplanNotRun, Ready = TestplanNotRun,
        Running = TestplanRunning, tpRunning = TestplanRunning,
        /// <summary>
        /// The in-progress forms share numbers with the settled states. Pausing equals Paused (3),
        /// and Aborting or tpAborting equals TestplanAbort (7), so code reading the value cannot
        /// tell whether the transition has finished.
        /// </summary>
        Paused = TestplanPaused, Pausing = TestplanPaused, tpSuspended = TestplanPaused,
        /// <summary>
        /// Runtime errors, load failures and TerminatedFailure all collapse to 6, so callers that
        /// need the cause must get it from somewhere other than this value.
        /// </summary>
        tpRuntimeError = TestplanError, tpLoadFailed = TestplanError, TerminatedFailure = TestplanError,
        Aborted = TestplanAbort, Aborting = TestplanAbort, tpAborting = TestplanAbort, TerminatedOperator = TestplanAbort,
        /// <summary>
        /// Stopping, tpComplete and tpFaultTolerantComplete all equal 8, the same number as
        /// TestplanStopped.
        /// </summary>
        Stopping = TestplanStopped, tpComplete = TestplanStopped, tpFaultTolerantComplete = TestplanStopped,
        Passed = TestplanPassed, tpPassed = TestplanPassed, TestplanState_PASSED = TestplanPassed,
        /// <summary>
        /// Six names equal 10 here, including tpMeasurementFailed and both BIN variants. Comparing
        /// against any of them matches every failed state.
        /// </summary>
        Failed = TestplanFailed, Failing = TestplanFailed, tpFailed = TestplanFailed, tpMeasurementFailed = TestplanFailed, Failed_BIN = TestplanFailed, Failed_BIN_NPA = TestplanFailed,
        /// <summary>
        /// tpException equals 11, the plain exception state, not the unhandled one at 12.
        /// </summary>
        tpException = TestplanException,
    }
}
