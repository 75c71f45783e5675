/*
 * Declares the .NET view of a COM automation model for running test plans: two creatable classes,
 * dispatch interfaces for loading plans and sending tagged text, collections of actions, limits,
 * multi-UUT paths and search paths, and an event interface with a delegate type for each of its
 * events. No member has a managed body, so the runtime forwards each call to the underlying COM
 * object. On the IDispatch interfaces, a call reaches the server member by its DispId, not by its
 * name or its order in the declaration. Callers walk from a collection to its items through a
 * default indexer that takes a VARIANT and returns another interface or a string. Events flow the
 * other way: the server calls the DTestCoreRuntimeAutoEvents methods, and the delegates repeat
 * those signatures so handlers can be attached in .NET.
 */
namespace DorveTor
{
    using System;
    using System.Reflection;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;

    /// <summary>
    /// ComImport with a Guid means that constructing this class with new asks COM to create the
    /// object registered under that class ID, and FCanCreate marks it as creatable; ClassInterface
    /// None adds no class interface of its own, so the members are reached through IActions or
    /// Actions.
    /// </summary>
    [ComImport, Guid("4B10D8DF-A607-495E-9FBA-E6503E9FF8E5"), TypeLibType(TypeLibTypeFlags.FCanCreate), ClassInterface(ClassInterfaceType.None)]
    public class ActionsClass : IActions, Actions
    {
        /// <summary>
        /// Has no managed field behind it, so each read is a call to the server and reflects Add
        /// and Remove calls made through any reference to the same object.
        /// </summary>
        public virtual extern int Count { get; }

        /// <summary>
        /// The index is marshaled as a VARIANT, so any boxed value can be passed and the server
        /// alone decides how it is matched; the result is an interface reference onto the server's
        /// Action object.
        /// </summary>
        public virtual extern Action this[[MarshalAs(UnmanagedType.Struct)] object index]
        {
            // DispId 0 is the dispatch default member, so late-bound code that indexes the
            // collection directly also lands on this getter.
            [DispId(0), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
            [return: MarshalAs(UnmanagedType.Interface)]
            get;
        }
        /// <summary>
        /// Uses the same DispIds as the matching IActions members (0, 3, 4 and 5), so calling
        /// through the class or through the interface reaches the same server entry.
        /// </summary>
        [DispId(3), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern Action Add(int actionIndex, [MarshalAs(UnmanagedType.BStr)] string actionName);
        /// <summary>
        /// Takes only an int position, while the indexer takes a VARIANT.
        /// </summary>
        [DispId(4), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern void Remove(int actionIndex);
        /// <summary>
        /// Like Add it returns an Action interface, but it takes only the position and no name.
        /// </summary>
        [DispId(5), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern Action AddSwitching(int actionIndex);
    }

    /// <summary>
    /// Command side of the runtime: loading and unloading a test plan, loading a symbol table, and
    /// sending tagged user text to the server; its DispIds run from 9 to 14, and each must stay as
    /// declared because the server dispatches by number.
    /// </summary>
    [ComImport, Guid("BD0A02E8-B2A9-11D0-8873-080009B1F340"), InterfaceType(ComInterfaceType.InterfaceIsIDispatch), TypeLibType(TypeLibTypeFlags.FDispatchable)]
    public interface DTestCoreRuntimeAuto
    {
        /// <summary>
        /// Reports its outcome as a bool, which callers need to check.
        /// </summary>
        [DispId(9), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        bool LoadTestplan([MarshalAs(UnmanagedType.BStr)] string Name);
        [DispId(10), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        bool UnloadTestplan();
        [DispId(11), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        bool LoadSymbolTable([MarshalAs(UnmanagedType.BStr)] string Path);
        /// <summary>
        /// Sends Tag and Message and returns nothing, so no reply reaches the caller through this
        /// call.
        /// </summary>
        [DispId(12), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void SendUserDefinedMessage(int Tag, [MarshalAs(UnmanagedType.BStr)] string Message);
        [DispId(13), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void SendUserDefinedResponse(int Tag, [MarshalAs(UnmanagedType.BStr)] string Message);
        /// <summary>
        /// The only send here that returns a value; TimeoutInSeconds is a double, so a fraction
        /// such as 0.5 can be passed.
        /// </summary>
        [DispId(14), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string SendUserDefinedQuery(int Tag, [MarshalAs(UnmanagedType.BStr)] string Message, double TimeoutInSeconds);
    }

    /// <summary>
    /// Source interface that the server calls to raise events. A sink must keep every DispId
    /// exactly as declared: 1 to 15 in decimal, then 0x10 to 0x13 (16 to 19), then 20.
    /// </summary>
    [ComImport, Guid("BD0A02E9-B2A9-11D0-8873-080009B1F340"), TypeLibType(TypeLibTypeFlags.FDispatchable), InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    public interface DTestCoreRuntimeAutoEvents
    {
        [DispId(1), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void BeforeTestplanLoad([MarshalAs(UnmanagedType.BStr)] string Path);
        [DispId(2), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void AfterTestplanLoad([MarshalAs(UnmanagedType.BStr)] string Path);
        [DispId(3), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void AfterTestplanUnload();
        [DispId(4), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void AdviseClearReport();
        [DispId(5), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void ReportMessage([MarshalAs(UnmanagedType.BStr)] string Message);
        [DispId(6), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void BeforeTestplanBegin(int Count);
        /// <summary>
        /// Passes a TestplanState reason together with the name of a test, while AfterTestplanStop
        /// below passes only the reason.
        /// </summary>
        [DispId(7), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void AfterTestplanPause(TestplanState Reason, [MarshalAs(UnmanagedType.BStr)] string testName);
        [DispId(8), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void AfterTestplanStop(TestplanState Reason);
        [DispId(9), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void BeforeTestBegin([MarshalAs(UnmanagedType.BStr)] string testName);
        [DispId(10), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void AfterTestDone([MarshalAs(UnmanagedType.BStr)] string testName);
        [DispId(11), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void UserDefinedMessage(int Tag, [MarshalAs(UnmanagedType.BStr)] string Message);
        [DispId(12), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void AdviseUpdate();
        [DispId(13), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void BeforeSubSequenceBegin([MarshalAs(UnmanagedType.BStr)] string seqName, [MarshalAs(UnmanagedType.BStr)] string FileName);
        [DispId(14), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void AfterSubSequenceEnd([MarshalAs(UnmanagedType.BStr)] string seqName, [MarshalAs(UnmanagedType.BStr)] string FileName);
        /// <summary>
        /// The Ex events add the sequence name and file name to the test name carried by
        /// BeforeTestBegin and AfterTestDone.
        /// </summary>
        [DispId(15), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void BeforeTestBeginEx([MarshalAs(UnmanagedType.BStr)] string testName, [MarshalAs(UnmanagedType.BStr)] string seqName, [MarshalAs(UnmanagedType.BStr)] string FileName);
        [DispId(0x10), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void AfterTestDoneEx([MarshalAs(UnmanagedType.BStr)] string testName, [MarshalAs(UnmanagedType.BStr)] string seqName, [MarshalAs(UnmanagedType.BStr)] string FileName);
        /// <summary>
        /// The Ex1 events append an int UutPosId to the arguments of the matching base or Ex event;
        /// ReportMessageEx1, for example, is ReportMessage plus that int.
        /// </summary>
        [DispId(0x11), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void ReportMessageEx1([MarshalAs(UnmanagedType.BStr)] string Message, int UutPosId);
        [DispId(0x12), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void UserDefinedMessageEx1(int Tag, [MarshalAs(UnmanagedType.BStr)] string Message, int UutPosId);
        [DispId(0x13), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void BeforeTestBeginEx1([MarshalAs(UnmanagedType.BStr)] string testName, [MarshalAs(UnmanagedType.BStr)] string seqName, [MarshalAs(UnmanagedType.BStr)] string FileName, int UutPosId);
        [DispId(20), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void AfterTestDoneEx1([MarshalAs(UnmanagedType.BStr)] string testName, [MarshalAs(UnmanagedType.BStr)] string seqName, [MarshalAs(UnmanagedType.BStr)] string FileName, int UutPosId);
    }

    /// <summary>
    /// Each delegate repeats the parameters and BStr marshaling of the event with the same name
    /// part, so a handler matches the server's call; ComVisible false keeps these types from being
    /// exposed to COM.
    /// </summary>
    [ComVisible(false)]
    public delegate void DTestCoreRuntimeAutoEvents_AdviseClearReportEventHandler();

    [ComVisible(false)]
    public delegate void DTestCoreRuntimeAutoEvents_AdviseUpdateEventHandler();

    [ComVisible(false)]
    public delegate void DTestCoreRuntimeAutoEvents_AfterSubSequenceEndEventHandler([MarshalAs(UnmanagedType.BStr)] string seqName, [MarshalAs(UnmanagedType.BStr)] string FileName);

    [ComVisible(false)]
    public delegate void DTestCoreRuntimeAutoEvents_AfterTestDoneEventHandler([MarshalAs(UnmanagedType.BStr)] string testName);

    [ComVisible(false)]
    public delegate void DTestCoreRuntimeAutoEvents_AfterTestDoneEx1EventHandler([MarshalAs(UnmanagedType.BStr)] string testName, [MarshalAs(UnmanagedType.BStr)] string seqName, [MarshalAs(UnmanagedType.BStr)] string FileName, int UutPosId);

    [ComVisible(false)]
    public delegate void DTestCoreRuntimeAutoEvents_AfterTestDoneExEventHandler([MarshalAs(UnmanagedType.BStr)] string testName, [MarshalAs(UnmanagedType.BStr)] string seqName, [MarshalAs(UnmanagedType.BStr)] string FileName);

    [ComVisible(false)]
    public delegate void DTestCoreRuntimeAutoEvents_AfterTestplanLoadEventHandler([MarshalAs(UnmanagedType.BStr)] string Path);

    /// <summary>
    /// TestplanState is passed by value as the enum, so handlers receive the same member the server
    /// reported.
    /// </summary>
    [ComVisible(false)]
    public delegate void DTestCoreRuntimeAutoEvents_AfterTestplanPauseEventHandler(TestplanState Reason, [MarshalAs(UnmanagedType.BStr)] string testName);

    [ComVisible(false)]
    public delegate void DTestCoreRuntimeAutoEvents_AfterTestplanStopEventHandler(TestplanState Reason);

    [ComVisible(false)]
    public delegate void DTestCoreRuntimeAutoEvents_AfterTestplanUnloadEventHandler();

    [ComVisible(false)]
    public delegate void DTestCoreRuntimeAutoEvents_BeforeSubSequenceBeginEventHandler([MarshalAs(UnmanagedType.BStr)] string seqName, [MarshalAs(UnmanagedType.BStr)] string FileName);

    [ComVisible(false)]
    public delegate void DTestCoreRuntimeAutoEvents_BeforeTestBeginEventHandler([MarshalAs(UnmanagedType.BStr)] string testName);

    [ComVisible(false)]
    public delegate void DTestCoreRuntimeAutoEvents_BeforeTestBeginEx1EventHandler([MarshalAs(UnmanagedType.BStr)] string testName, [MarshalAs(UnmanagedType.BStr)] string seqName, [MarshalAs(UnmanagedType.BStr)] string FileName, int UutPosId);

    [ComVisible(false)]
    public delegate void DTestCoreRuntimeAutoEvents_BeforeTestBeginExEventHandler([MarshalAs(UnmanagedType.BStr)] string testName, [MarshalAs(UnmanagedType.BStr)] string seqName, [MarshalAs(UnmanagedType.BStr)] string FileName);

    [ComVisible(false)]
    public delegate void DTestCoreRuntimeAutoEvents_BeforeTestplanBeginEventHandler(int Count);

    [ComVisible(false)]
    public delegate void DTestCoreRuntimeAutoEvents_BeforeTestplanLoadEventHandler([MarshalAs(UnmanagedType.BStr)] string Path);

    [ComVisible(false)]
    public delegate void DTestCoreRuntimeAutoEvents_ReportMessageEventHandler([MarshalAs(UnmanagedType.BStr)] string Message);

    [ComVisible(false)]
    public delegate void DTestCoreRuntimeAutoEvents_ReportMessageEx1EventHandler([MarshalAs(UnmanagedType.BStr)] string Message, int UutPosId);

    [ComVisible(false)]
    public delegate void DTestCoreRuntimeAutoEvents_UserDefinedMessageEventHandler(int Tag, [MarshalAs(UnmanagedType.BStr)] string Message);

    [ComVisible(false)]
    public delegate void DTestCoreRuntimeAutoEvents_UserDefinedMessageEx1EventHandler(int Tag, [MarshalAs(UnmanagedType.BStr)] string Message, int UutPosId);

    /// <summary>
    /// The values start at 1, so default(DataLogLevel), which is 0, has no named member, and a
    /// field left unset will not compare equal to any of them.
    /// </summary>
    public enum DataLogLevel
    {
        DataLogLevelFailures = 1,
        DataLogLevelAll = 2,
        /// <summary>
        /// Header_Plus_Test and dlDeviceAppend below take the values 1 and 2 from the first two
        /// members, so Enum.ToString on 1 or 2 may return either name, and a switch can list only
        /// one name from each pair.
        /// </summary>
        DataLogLevelRandom = 3,
        // The names the programs use for these members.
        Header_Plus_Test = DataLogLevelFailures, dlDeviceAppend = DataLogLevelAll,
    }

    /// <summary>
    /// Creatable the same way as ActionsClass, under its own class ID, and reached through
    /// IDescription or Description.
    /// </summary>
    [ComImport, Guid("A6AFA908-3E97-11D1-B7F8-080009EBC1F8"), TypeLibType(TypeLibTypeFlags.FCanCreate), ClassInterface(ClassInterfaceType.None)]
    public class DescriptionClass : IDescription, Description
    {
        /// <summary>
        /// Both get and set are calls to the server, so a value written here is stored on the COM
        /// object and not in this instance.
        /// </summary>
        public virtual extern string Text { get; set; }

        /// <summary>
        /// The index is a short, so it cannot exceed 32767.
        /// </summary>
        [DispId(3), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string KeywordAt(short index);
        /// <summary>
        /// Answers with a bool whether the keyword is present; how keywords are matched is decided
        /// by the server.
        /// </summary>
        [DispId(4), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern bool FindKeyword([MarshalAs(UnmanagedType.BStr)] string keyword);
    }

    /// <summary>
    /// Interface form of ActionsClass, with the same members and DispIds.
    /// </summary>
    [ComImport, Guid("5B51603B-4B0F-40B2-BD69-D93882E81A63"), InterfaceType(ComInterfaceType.InterfaceIsIDispatch), TypeLibType(TypeLibTypeFlags.FDispatchable)]
    public interface IActions
    {
        // Properties that the programs read and write.
        int Count { get; }

        Action this[[MarshalAs(UnmanagedType.Struct)] object index]
        {
            [DispId(0), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
            [return: MarshalAs(UnmanagedType.Interface)]
            get;
        }
        [DispId(3), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.Interface)]
        Action Add(int actionIndex, [MarshalAs(UnmanagedType.BStr)] string actionName);
        [DispId(4), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void Remove(int actionIndex);
        [DispId(5), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.Interface)]
        Action AddSwitching(int actionIndex);
    }

    [ComImport, Guid("A6AFA906-3E97-11D1-B7F8-080009EBC1F8"), TypeLibType(TypeLibTypeFlags.FDispatchable), InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    public interface IDescription
    {
        // Properties that the programs read and write.
        string Text { get; set; }

        [DispId(3), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string KeywordAt(short index);
        [DispId(4), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        bool FindKeyword([MarshalAs(UnmanagedType.BStr)] string keyword);
    }

    /// <summary>
    /// Collection of Limit objects that can be grown and shrunk through Add and Remove.
    /// </summary>
    [ComImport, TypeLibType(TypeLibTypeFlags.FDispatchable), InterfaceType(ComInterfaceType.InterfaceIsIDispatch), Guid("4C2C1134-8196-4A6D-80CD-E12FEFB5DEA8")]
    public interface ILimits
    {
        // Properties that the programs read and write.
        int Count { get; }

        Limit this[[MarshalAs(UnmanagedType.Struct)] object index]
        {
            [DispId(0), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
            [return: MarshalAs(UnmanagedType.Interface)]
            get;
        }
        /// <summary>
        /// OutputName is marshaled as LPWStr, a null-terminated UTF-16 pointer, while the other
        /// strings in this file go as BSTR; changing either attribute changes what the server
        /// receives.
        /// </summary>
        [DispId(2), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.Interface)]
        Limit Add([MarshalAs(UnmanagedType.LPWStr)] string OutputName, LimitType LimitType);
        /// <summary>
        /// The argument is a VARIANT, so a boxed string or a boxed int can be passed; which of them
        /// the server accepts is decided on its side.
        /// </summary>
        [DispId(3), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void Remove([MarshalAs(UnmanagedType.Struct)] object outputNameOrLimitIndex);
    }

    /// <summary>
    /// Offers only Count and the indexer, so through this interface the collection can be read but
    /// not changed.
    /// </summary>
    [ComImport, TypeLibType(TypeLibTypeFlags.FDispatchable), InterfaceType(ComInterfaceType.InterfaceIsIDispatch), Guid("4948A7F1-FB17-401C-BCFE-4BD6D2801639")]
    public interface IMultiUUTPaths
    {
        // Properties that the programs read and write.
        int Count { get; }

        MultiUUTPath this[[MarshalAs(UnmanagedType.Struct)] object index]
        {
            [DispId(0), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
            [return: MarshalAs(UnmanagedType.Interface)]
            get;
        }
    }

    /// <summary>
    /// Maps each PathCategory to its own Paths collection.
    /// </summary>
    [ComImport, InterfaceType(ComInterfaceType.InterfaceIsIDispatch), TypeLibType(TypeLibTypeFlags.FDispatchable), Guid("B8160AE7-92A4-4E55-90FC-BC39E51B3A89")]
    public interface IPathCategories
    {
        /// <summary>
        /// Keyed by the PathCategory enum, which is passed as its integer value, unlike the other
        /// indexers here, which take a VARIANT.
        /// </summary>
        Paths this[PathCategory category]
        {
            [DispId(0), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
            [return: MarshalAs(UnmanagedType.Interface)]
            get;
        }
    }

    /// <summary>
    /// Collection whose items are plain strings, so the indexer returns a BSTR rather than an
    /// interface.
    /// </summary>
    [ComImport, Guid("A3F0CEEB-8DE8-46CB-BA89-9E3FCFBD797B"), InterfaceType(ComInterfaceType.InterfaceIsIDispatch), TypeLibType(TypeLibTypeFlags.FDispatchable)]
    public interface IPaths
    {
        // Properties that the programs read and write.
        int Count { get; }

        string this[[MarshalAs(UnmanagedType.Struct)] object index]
        {
            [DispId(0), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
            [return: MarshalAs(UnmanagedType.BStr)]
            get;
        }
        /// <summary>
        /// Takes the search path as a BSTR and returns a string from the server.
        /// </summary>
        [DispId(3), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string Add([MarshalAs(UnmanagedType.BStr)] string searchPath);
        /// <summary>
        /// Takes a VARIANT index like the indexer, while Add takes the path string itself.
        /// </summary>
        [DispId(4), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void Remove([MarshalAs(UnmanagedType.Struct)] object index);
    }
}
