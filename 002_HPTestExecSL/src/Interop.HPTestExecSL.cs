#pragma warning disable CS1591

namespace HPTestExecSL
{
    using System;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;
    
    /// <summary>
    /// TypeLibType 4112 is FDispatchable (4096) plus FHidden (16), and InterfaceType 2 is
    /// InterfaceIsIDispatch, so the runtime reaches members only through IDispatch::Invoke, never
    /// through vtable slots. The Guid must equal the server's interface id, or casting the server
    /// object to this interface fails.
    /// </summary>
    [TypeLibType(((System.Int16)(4112)))]
    [Guid("E359DAF9-BCDA-11D0-8873-080009B1F340")]
    [ComImport()]
    [InterfaceType(((System.Int16)(2)))]
    public interface DTestExecSL
    {
        /// <summary>
        /// The getter and setter both carry DispId 1; IDispatch tells them apart by the invoke kind
        /// (property get or property put), not by a separate id. The getter returns a COM interface
        /// pointer wrapped in the runtime's callable wrapper.
        /// </summary>
        [DispId(1)]
        DorveTor.Testplan Testplan
        {
            // MethodImplOptions.InternalCall with MethodCodeType.Runtime means the body is
            // supplied by the runtime's COM wrapper, so accessors and methods here have no managed
            // code to step into.
            [DispId(1)]
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [return: MarshalAs(UnmanagedType.Interface)]
            get;
            [DispId(1)]
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            set;
        }

        /// <summary>
        /// Follows the same get/put pattern as Testplan under DispId 2; the getter is marshalled as
        /// an interface pointer.
        /// </summary>
        [DispId(2)]
        DorveTor.Security Security
        {
            [DispId(2)]
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [return: MarshalAs(UnmanagedType.Interface)]
            get;
            [DispId(2)]
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            set;
        }

        /// <summary>
        /// DispId 3 pairs a get and a put for the registered-testplans collection; the value
        /// crosses the boundary as an interface pointer, as with the other collection properties.
        /// </summary>
        [DispId(3)]
        DorveTor.RegisteredTestplans RegisteredTestplans
        {
            [DispId(3)]
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [return: MarshalAs(UnmanagedType.Interface)]
            get;
            [DispId(3)]
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            set;
        }

        /// <summary>
        /// DispId 4 exposes the registered-UUTs collection with the same get/put pairing as DispIds
        /// 1 to 3.
        /// </summary>
        [DispId(4)]
        DorveTor.RegisteredUUTs RegisteredUUTs
        {
            [DispId(4)]
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [return: MarshalAs(UnmanagedType.Interface)]
            get;
            [DispId(4)]
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            set;
        }

        /// <summary>
        /// DispId 5 exposes the symbol tables collection, which LoadSymbolTable (DispId 11) works
        /// alongside.
        /// </summary>
        [DispId(5)]
        DorveTor.SymbolTables SymbolTables
        {
            [DispId(5)]
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [return: MarshalAs(UnmanagedType.Interface)]
            get;
            [DispId(5)]
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            set;
        }

        /// <summary>
        /// The bool travels inside a VARIANT as VARIANT_BOOL; the interop layer converts it to and
        /// from a managed bool, so callers see only true or false.
        /// </summary>
        [DispId(6)]
        bool TestEventsEnabled
        {
            [DispId(6)]
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            get;
            [DispId(6)]
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            set;
        }

        /// <summary>
        /// A second bool switch, at DispId 7, kept separate from TestEventsEnabled at DispId 6.
        /// </summary>
        [DispId(7)]
        bool AdviseUpdateEventEnabled
        {
            [DispId(7)]
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            get;
            [DispId(7)]
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            set;
        }

        /// <summary>
        /// AdviseUpdateInterval is a plain int at DispId 8; the shown code sets no range or unit
        /// for it, so any int value is passed through unchanged.
        /// </summary>
        [DispId(8)]
        int AdviseUpdateInterval
        {
            [DispId(8)]
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            get;
            [DispId(8)]
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            set;
        }

        /// <summary>
        /// DispId 15 is declared here although the methods below use 9 to 14; binding is by id, so
        /// declaration order is irrelevant and reordering members changes nothing at run time,
        /// while changing a DispId breaks the call.
        /// </summary>
        [DispId(15)]
        string InstanceName
        {
            // The getter returns a BSTR that the marshaller converts into a managed string.
            [DispId(15)]
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [return: MarshalAs(UnmanagedType.BStr)]
            get;
            [DispId(15)]
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            set;
        }

        /// <summary>
        /// Name crosses as a BSTR and the bool result comes back from the server's VARIANT return
        /// value; the success or failure meaning of that bool is decided by the server.
        /// </summary>
        [DispId(9)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        bool LoadTestplan([MarshalAs(UnmanagedType.BStr)] string Name);

        /// <summary>
        /// Takes no argument, so it acts on whatever testplan the server currently holds; its bool
        /// result is reported the same way as LoadTestplan's.
        /// </summary>
        [DispId(10)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        bool UnloadTestplan();

        /// <summary>
        /// Mirrors LoadTestplan with its own DispId 11, returning the server's bool for the named
        /// symbol table.
        /// </summary>
        [DispId(11)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        bool LoadSymbolTable([MarshalAs(UnmanagedType.BStr)] string Name);

        /// <summary>
        /// Sends an id and a text with no reply; SendUserDefinedResponse (DispId 13) has the same
        /// signature, so only the DispId decides which of the two the server receives.
        /// </summary>
        [DispId(12)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void SendUserDefinedMessage(int Id, [MarshalAs(UnmanagedType.BStr)] string Message);

        [DispId(13)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void SendUserDefinedResponse(int Id, [MarshalAs(UnmanagedType.BStr)] string Message);

        /// <summary>
        /// Unlike the two send calls above, this one returns a BSTR marshalled to a managed string
        /// and takes a timeout as a double in seconds, for example 2.5 for two and a half seconds.
        /// </summary>
        [DispIdAttribute(14)]
        [MethodImplAttribute(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string SendUserDefinedQuery(int Id, [MarshalAs(UnmanagedType.BStr)] string Message, double TimeoutInSeconds);

        /// <summary>
        /// -552 is the standard automation DISPID_ABOUTBOX id, so this binds to the server's
        /// about-box entry regardless of the interface's other DispIds.
        /// </summary>
        [DispId(-552)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void AboutBox();
    }
    
    /// <summary>
    /// TypeLibType 4096 is FDispatchable alone, so unlike the other two interfaces this one is not
    /// hidden. A managed class implementing it is called through IDispatch by DispId, so each
    /// method's DispId and parameter list, not its name, decide which notification it receives.
    /// </summary>
    [TypeLibType(((System.Int16)(4096)))]
    [Guid("E359DAFA-BCDA-11D0-8873-080009B1F340")]
    [ComImport()]
    [InterfaceType(((System.Int16)(2)))]
    public interface DTestExecSLEvents
    {
        /// <summary>
        /// BeforeTestplanLoad and AfterTestplanLoad (DispIds 1 and 2) both carry the path as a
        /// BSTR, so a sink can pair the two calls by that string.
        /// </summary>
        [DispId(1)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void BeforeTestplanLoad([MarshalAs(UnmanagedType.BStr)] string Path);

        [DispId(2)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void AfterTestplanLoad([MarshalAs(UnmanagedType.BStr)] string Path);

        /// <summary>
        /// Carries no arguments, in contrast to the load notifications, which report the path.
        /// </summary>
        [DispId(3)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void AfterTestplanUnload();

        [DispId(4)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void AdviseClearReport();

        [DispId(5)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void ReportMessage([MarshalAs(UnmanagedType.BStr)] string Message);

        /// <summary>
        /// Count arrives as a plain int in the call's VARIANT arguments.
        /// </summary>
        [DispId(6)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void BeforeTestplanBegin(int Count);

        /// <summary>
        /// Reason is the TestplanState enum passed by value, and TestName is a BSTR;
        /// AfterTestplanStop at DispId 8 carries the same Reason without a test name.
        /// </summary>
        [DispId(7)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void AfterTestplanPause(TestplanState Reason, [MarshalAs(UnmanagedType.BStr)] string TestName);

        [DispId(8)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void AfterTestplanStop(TestplanState Reason);

        /// <summary>
        /// BeforeTestBegin and AfterTestDone (DispIds 9 and 10) carry only the test name; DispIds
        /// 16, 17, 20 and 21 carry richer forms of the same pair.
        /// </summary>
        [DispId(9)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void BeforeTestBegin([MarshalAs(UnmanagedType.BStr)] string TestName);

        [DispId(10)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void AfterTestDone([MarshalAs(UnmanagedType.BStr)] string TestName);

        /// <summary>
        /// Carries the same Id and Message pair that DTestExecSL.SendUserDefinedMessage sends in
        /// the other direction.
        /// </summary>
        [DispId(11)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void UserDefinedMessage(int Id, [MarshalAs(UnmanagedType.BStr)] string Message);

        [DispId(12)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void AdviseUpdate();

        /// <summary>
        /// DispId 13 belongs to Trace here. The DCyreLinEvents interface has no Trace, so every later
        /// member there sits one DispId lower than its counterpart in this interface.
        /// </summary>
        [DispId(13)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void Trace([MarshalAs(UnmanagedType.BStr)] string TraceString);

        /// <summary>
        /// SeqName and FileName arrive in that order; both are BSTRs, so swapping them in an
        /// implementation compiles but receives the values reversed.
        /// </summary>
        [DispId(14)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void BeforeSubSequenceBegin([MarshalAs(UnmanagedType.BStr)] string SeqName, [MarshalAs(UnmanagedType.BStr)] string FileName);

        [DispId(15)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void AfterSubSequenceEnd([MarshalAs(UnmanagedType.BStr)] string SeqName, [MarshalAs(UnmanagedType.BStr)] string FileName);

        /// <summary>
        /// The Ex form adds SeqName and FileName after TestName; the Ex1 forms at DispIds 20 and 21
        /// add an int UutPosId at the end of the same list.
        /// </summary>
        [DispId(16)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void BeforeTestBeginEx(
            [MarshalAs(UnmanagedType.BStr)] string TestName, 
            [MarshalAs(UnmanagedType.BStr)] string SeqName, 
            [MarshalAs(UnmanagedType.BStr)] string FileName);

        [DispId(17)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void AfterTestDoneEx(
            [MarshalAs(UnmanagedType.BStr)] string TestName, 
            [MarshalAs(UnmanagedType.BStr)] string SeqName, 
            [MarshalAs(UnmanagedType.BStr)] string FileName);

        /// <summary>
        /// Ex1 variants append UutPosId as the last int argument, for example ReportMessageEx1 is
        /// ReportMessage (DispId 5) plus UutPosId.
        /// </summary>
        [DispId(18)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void ReportMessageEx1([MarshalAs(UnmanagedType.BStr)] string Message, int UutPosId);

        [DispId(19)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void UserDefinedMessageEx1(int Id, [MarshalAs(UnmanagedType.BStr)] string Message, int UutPosId);

        /// <summary>
        /// Four arguments in the order TestName, SeqName, FileName, UutPosId; a sink must keep this
        /// order because dispatch arguments are matched by position.
        /// </summary>
        [DispId(20)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void BeforeTestBeginEx1(
            [MarshalAs(UnmanagedType.BStr)] string TestName, 
            [MarshalAs(UnmanagedType.BStr)] string SeqName, 
            [MarshalAs(UnmanagedType.BStr)] string FileName, 
            int UutPosId);

        [DispId(21)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void AfterTestDoneEx1(
            [MarshalAs(UnmanagedType.BStr)] string TestName, 
            [MarshalAs(UnmanagedType.BStr)] string SeqName, 
            [MarshalAs(UnmanagedType.BStr)] string FileName, 
            int UutPosId);
    }
    
    /// <summary>
    /// Also FDispatchable plus FHidden (4112) and IDispatch-only. Each member below is additionally
    /// marked TypeLibFunc 64 (FHidden), and each is a Fire call whose parameters match the
    /// notification of the same name in DTestExecSLEvents.
    /// </summary>
    [TypeLibType(((System.Int16)(4112)))]
    [Guid("B8F40C07-1994-11D1-8880-080009B1F340")]
    [ComImport()]
    [InterfaceType(((System.Int16)(2)))]
    public interface DCyreLinEvents
    {
        /// <summary>
        /// For DispIds 1 to 12, each Fire method here has the same DispId as its counterpart in
        /// DTestExecSLEvents, for example FireBeforeTestplanLoad and BeforeTestplanLoad both use 1.
        /// </summary>
        [DispId(1)]
        [TypeLibFunc(((System.Int16)(64)))]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void FireBeforeTestplanLoad([MarshalAs(UnmanagedType.BStr)] string Path);

        [DispId(2)]
        [TypeLibFunc(((System.Int16)(64)))]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void FireAfterTestplanLoad([MarshalAs(UnmanagedType.BStr)] string Path);

        [DispId(3)]
        [TypeLibFunc(((System.Int16)(64)))]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void FireAfterTestplanUnload();

        [DispId(4)]
        [TypeLibFunc(((System.Int16)(64)))]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void FireAdviseClearReport();

        [DispId(5)]
        [TypeLibFunc(((System.Int16)(64)))]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void FireReportMessage([MarshalAs(UnmanagedType.BStr)] string Message);

        [DispId(6)]
        [TypeLibFunc(((System.Int16)(64)))]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void FireBeforeTestplanBegin(int Count);

        /// <summary>
        /// Takes the same TestplanState and BSTR pair as AfterTestplanPause, so a value read from
        /// one can be passed to the other unchanged.
        /// </summary>
        [DispId(7)]
        [TypeLibFunc(((System.Int16)(64)))]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void FireAfterTestplanPause(TestplanState Reason, [MarshalAs(UnmanagedType.BStr)] string TestName);

        [DispId(8)]
        [TypeLibFunc(((System.Int16)(64)))]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void FireAfterTestplanStop(TestplanState Reason);

        [DispId(9)]
        [TypeLibFunc(((System.Int16)(64)))]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void FireBeforeTestBegin([MarshalAs(UnmanagedType.BStr)] string TestName);

        [DispId(10)]
        [TypeLibFunc(((System.Int16)(64)))]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void FireAfterTestDone([MarshalAs(UnmanagedType.BStr)] string TestName);

        [DispId(11)]
        [TypeLibFunc(((System.Int16)(64)))]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void FireUserDefinedMessage(int Id, [MarshalAs(UnmanagedType.BStr)] string Message);

        [DispId(12)]
        [TypeLibFunc(((System.Int16)(64)))]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void FireAdviseUpdate();

        /// <summary>
        /// Worked mapping from 13 upward: BeforeSubSequenceBegin at 14 becomes
        /// FireBeforeSubSequenceBegin at 13, and AfterTestDoneEx1 at 21 becomes
        /// FireAfterTestDoneEx1 at 20.
        /// </summary>
        [DispId(13)]
        [TypeLibFunc(((System.Int16)(64)))]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void FireBeforeSubSequenceBegin([MarshalAs(UnmanagedType.BStr)] string SeqName, [MarshalAs(UnmanagedType.BStr)] string FileName);

        [DispId(14)]
        [TypeLibFunc(((System.Int16)(64)))]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void FireAfterSubSequenceEnd([MarshalAs(UnmanagedType.BStr)] string SeqName, [MarshalAs(UnmanagedType.BStr)] string FileName);

        [DispId(15)]
        [TypeLibFunc(((System.Int16)(64)))]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void FireBeforeTestBeginEx(
            [MarshalAs(UnmanagedType.BStr)] string TestName, 
            [MarshalAs(UnmanagedType.BStr)] string SeqName, 
            [MarshalAs(UnmanagedType.BStr)] string FileName);

        [DispId(16)]
        [TypeLibFunc(((System.Int16)(64)))]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void FireAfterTestDoneEx(
            [MarshalAs(UnmanagedType.BStr)] string TestName, 
            [MarshalAs(UnmanagedType.BStr)] string SeqName, 
            [MarshalAs(UnmanagedType.BStr)] string FileName);

        /// <summary>
        /// Same argument list as ReportMessageEx1, with the message first and UutPosId last.
        /// </summary>
        [DispId(17)]
        [TypeLibFunc(((System.Int16)(64)))]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void FireReportMessageEx1([MarshalAs(UnmanagedType.BStr)] string Message, int UutPosId);

        [DispId(18)]
        [TypeLibFunc(((System.Int16)(64)))]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void FireUserDefinedMessageEx1(int Id, [MarshalAs(UnmanagedType.BStr)] string Message, int UutPosId);

        [DispId(19)]
        [TypeLibFunc(((System.Int16)(64)))]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void FireBeforeTestBeginEx1(
            [MarshalAs(UnmanagedType.BStr)] string TestName, 
            [MarshalAs(UnmanagedType.BStr)] string SeqName, 
            [MarshalAs(UnmanagedType.BStr)] string FileName, 
            int UutPosId);

        /// <summary>
        /// Last member, at DispId 20; its four-argument list matches AfterTestDoneEx1 at DispId 21.
        /// </summary>
        [DispId(20)]
        [TypeLibFunc(((System.Int16)(64)))]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void FireAfterTestDoneEx1(
            [MarshalAs(UnmanagedType.BStr)] string TestName, 
            [MarshalAs(UnmanagedType.BStr)] string SeqName, 
            [MarshalAs(UnmanagedType.BStr)] string FileName, 
            int UutPosId);
    }
    
    /// <summary>
    /// No member has value 0, so a field of this type that was never assigned holds 0, which
    /// matches none of the three named values.
    /// </summary>
    public enum DataLogLevel
    {
        
        DataLogLevelFailures = 1,

        DataLogLevelAll = 2,

        DataLogLevelRandom = 3,
    }
    
    /// <summary>
    /// ComVisible(false) keeps these delegates out of anything exported to COM. There is one
    /// delegate for each of the 21 DTestExecSLEvents methods, each repeating that method's
    /// parameters and BStr markers; they are declared in a different order, which does not matter
    /// here.
    /// </summary>
    [ComVisible(false)]
    public delegate void DTestExecSLEvents_AdviseUpdateEventHandler();
    
    [ComVisible(false)]
    public delegate void DTestExecSLEvents_AdviseClearReportEventHandler();
    
    /// <summary>
    /// Path keeps its BStr marker, matching BeforeTestplanLoad on the notification interface.
    /// </summary>
    [ComVisible(false)]
    public delegate void DTestExecSLEvents_BeforeTestplanLoadEventHandler(
        [MarshalAs(UnmanagedType.BStr)] string Path);
    
    [ComVisible(false)]
    public delegate void DTestExecSLEvents_AfterTestplanLoadEventHandler(
        [MarshalAs(UnmanagedType.BStr)] string Path);
    
    [ComVisible(false)]
    public delegate void DTestExecSLEvents_AfterTestplanUnloadEventHandler();
    
    [ComVisible(false)]
    public delegate void DTestExecSLEvents_ReportMessageEventHandler(
        [MarshalAs(UnmanagedType.BStr)] string Message);
    
    /// <summary>
    /// Count is a plain int, so no marshalling attribute is needed.
    /// </summary>
    [ComVisible(false)]
    public delegate void DTestExecSLEvents_BeforeTestplanBeginEventHandler(int Count);
    
    /// <summary>
    /// Reason comes first and TestName second, matching AfterTestplanPause; a handler with the two
    /// swapped would not fit this delegate.
    /// </summary>
    [ComVisible(false)]
    public delegate void DTestExecSLEvents_AfterTestplanPauseEventHandler(
        TestplanState Reason, 
        [MarshalAs(UnmanagedType.BStr)] string TestName);
    
    [ComVisible(false)]
    public delegate void DTestExecSLEvents_AfterTestplanStopEventHandler(TestplanState Reason);
    
    [ComVisible(false)]
    public delegate void DTestExecSLEvents_BeforeTestBeginEventHandler(
        [MarshalAs(UnmanagedType.BStr)] string TestName);
    
    [ComVisible(false)]
    public delegate void DTestExecSLEvents_AfterTestDoneEventHandler(
        [MarshalAs(UnmanagedType.BStr)] string TestName);
    
    [ComVisible(false)]
    public delegate void DTestExecSLEvents_UserDefinedMessageEventHandler(
        int Id, 
        [MarshalAs(UnmanagedType.BStr)] string Message);
    
    /// <summary>
    /// A delegate exists for Trace even though DCyreLinEvents has no Fire counterpart for it.
    /// </summary>
    [ComVisible(false)]
    public delegate void DTestExecSLEvents_TraceEventHandler(
        [MarshalAs(UnmanagedType.BStr)] string TraceString);
    
    [ComVisible(false)]
    public delegate void DTestExecSLEvents_BeforeSubSequenceBeginEventHandler(
        [MarshalAs(UnmanagedType.BStr)] string SeqName, 
        [MarshalAs(UnmanagedType.BStr)] string FileName);
    
    [ComVisible(false)]
    public delegate void DTestExecSLEvents_AfterSubSequenceEndEventHandler(
        [MarshalAs(UnmanagedType.BStr)] string SeqName, 
        [MarshalAs(UnmanagedType.BStr)] string FileName);
    
    /// <summary>
    /// Takes three strings in the order TestName, SeqName, FileName, the same order as
    /// BeforeTestBeginEx.
    /// </summary>
    [ComVisible(false)]
    public delegate void DTestExecSLEvents_BeforeTestBeginExEventHandler(
        [MarshalAs(UnmanagedType.BStr)] string TestName, 
        [MarshalAs(UnmanagedType.BStr)] string SeqName, 
        [MarshalAs(UnmanagedType.BStr)] string FileName);
    
    [ComVisible(false)]
    public delegate void DTestExecSLEvents_AfterTestDoneExEventHandler(
        [MarshalAs(UnmanagedType.BStr)] string TestName, 
        [MarshalAs(UnmanagedType.BStr)] string SeqName, 
        [MarshalAs(UnmanagedType.BStr)] string FileName);
    
    /// <summary>
    /// Message first and UutPosId second, matching ReportMessageEx1 at DispId 18.
    /// </summary>
    [ComVisible(false)]
    public delegate void DTestExecSLEvents_ReportMessageEx1EventHandler(
        [MarshalAs(UnmanagedType.BStr)] string Message, 
        int UutPosId);
    
    /// <summary>
    /// Id, Message and UutPosId follow UserDefinedMessageEx1 exactly, with the int position id
    /// last.
    /// </summary>
    [ComVisible(false)]
    public delegate void DTestExecSLEvents_UserDefinedMessageEx1EventHandler(
        int Id, 
        [MarshalAs(UnmanagedType.BStr)] string Message, 
        int UutPosId);
    
    /// <summary>
    /// Four arguments in the order TestName, SeqName, FileName, UutPosId, matching
    /// BeforeTestBeginEx1.
    /// </summary>
    [ComVisible(false)]
    public delegate void DTestExecSLEvents_BeforeTestBeginEx1EventHandler(
        [MarshalAs(UnmanagedType.BStr)] string TestName, 
        [MarshalAs(UnmanagedType.BStr)] string SeqName, 
        [MarshalAs(UnmanagedType.BStr)] string FileName, 
        int UutPosId);
    
    /// <summary>
    /// Same four-argument order as AfterTestDoneEx1, the last event at DispId 21.
    /// </summary>
    [ComVisible(false)]
    public delegate void DTestExecSLEvents_AfterTestDoneEx1EventHandler(
        [MarshalAs(UnmanagedType.BStr)] string TestName, 
        [MarshalAs(UnmanagedType.BStr)] string SeqName, 
        [MarshalAs(UnmanagedType.BStr)] string FileName, 
        int UutPosId);
}

#pragma warning restore CS1591
