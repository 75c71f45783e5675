/*
 * Wraps one COM statement of a testplan sequence and exposes its kind, names, limits, call target,
 * multi-UUT settings and threading settings, plus methods to select or execute it. All members are
 * extern, so each property read or write and each call is a round trip to the COM object. StmtType
 * reports the statement kind as a StatementType value. The WaitThread methods keep a list of test
 * names that can be addressed both by name and by index.
 */
namespace DorveTor
{
    [global::System.Runtime.InteropServices.ComImport()]
    [global::System.Runtime.InteropServices.TypeLibType(global::System.Runtime.InteropServices.TypeLibTypeFlags.FCanCreate)]
    [global::System.Runtime.InteropServices.GuidAttribute("A8E91B0F-BC54-463C-A4C6-0790D65653DE")]
    [global::System.Runtime.InteropServices.ClassInterface(global::System.Runtime.InteropServices.ClassInterfaceType.None)]
    public class StatementClass : IStatement, Statement
    {
        /// <summary>
        /// Read-only handles to child COM collections; each read fetches the object from the COM
        /// side.
        /// </summary>
        public virtual extern Actions Actions { get; }
        public virtual extern Symbols CallParameters { get; }
        /// <summary>
        /// CallSequenceName and CallTestplanName are get-only here; SetCallData below writes both
        /// together.
        /// </summary>
        public virtual extern string CallSequenceName { get; }
        public virtual extern string CallTestplanName { get; }
        public virtual extern int CurrentUUTView { get; set; }
        public virtual extern string DatalogTestNameOverride { get; set; }
        public virtual extern string Description { get; set; }
        public virtual extern bool Enabled { get; set; }
        public virtual extern bool ExecIndFail { get; set; }
        public virtual extern bool ExecIndXOut { get; set; }
        public virtual extern bool GenerateUniqueDatalogName { get; set; }
        /// <summary>
        /// HighLimit and LowLimit are VARIANTs, so the boxed type depends on the limit the COM
        /// object holds. Check the runtime type before casting.
        /// </summary>
        public virtual extern object HighLimit { get; }
        public virtual extern bool IsTestOrTestgroup { get; }
        public virtual extern Symbols LimitSymbols { get; }
        /// <summary>
        /// LimitsCount and LimitsName are read-only. SelectedLimits is a writable int, and this
        /// wrapper does no range check, so any bound is the COM object's to enforce.
        /// </summary>
        public virtual extern int LimitsCount { get; }
        public virtual extern string LimitsName { get; }
        public virtual extern object LowLimit { get; }
        public virtual extern UutControl MultiUutControl { get; set; }
        public virtual extern string Name { get; set; }
        public virtual extern string OnFailBranchTo { get; set; }
        public virtual extern bool PassFail { get; set; }
        public virtual extern int SelectedLimits { get; set; }
        public virtual extern bool Skip { get; set; }
        /// <summary>
        /// Read-only. Compare the result against StatementType, noting that stSequence and CallStmt
        /// are the same value, 12.
        /// </summary>
        public virtual extern StatementType StmtType { get; }
        public virtual extern string Summary { get; set; }
        public virtual extern LockingMode ThreadLockingMode { get; set; }
        public virtual extern bool Threaded { get; set; }
        public virtual extern int WaitThreadMaxWaitTime { get; set; }

        /// <summary>
        /// Sets the call's sequence and testplan names in one step. This is the only member shown
        /// that changes CallSequenceName and CallTestplanName, because both properties are
        /// get-only.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [global::System.Runtime.InteropServices.DispId(34)]
        public virtual extern void SetCallData([global::System.Runtime.InteropServices.MarshalAs(global::System.Runtime.InteropServices.UnmanagedType.BStr)] string sequenceName, [global::System.Runtime.InteropServices.MarshalAs(global::System.Runtime.InteropServices.UnmanagedType.BStr)] string testplanName);

        /// <summary>
        /// Adds a limit for the named output at actionIndex and limitIndex with the given
        /// LimitType, and returns an int from the COM object. The output name travels as a BSTR.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [global::System.Runtime.InteropServices.DispId(35)]
        public virtual extern int InsertLimit(int actionIndex, [global::System.Runtime.InteropServices.MarshalAs(global::System.Runtime.InteropServices.UnmanagedType.BStr)] string OutputName, LimitType LimitType, int limitIndex);

        /// <summary>
        /// Select and Execute take nothing and return void, so any effect can be seen only by
        /// reading properties afterward.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [global::System.Runtime.InteropServices.DispId(36)]
        public virtual extern void Select();

        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [global::System.Runtime.InteropServices.DispId(37)]
        public virtual extern void Execute();

        /// <summary>
        /// The three ref strings are marshaled as BSTRs in both directions, so values the COM
        /// object writes replace the caller's variables. The int return is a separate result from
        /// those three.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [global::System.Runtime.InteropServices.DispId(38)]
        public virtual extern int GetStmtContext([global::System.Runtime.InteropServices.MarshalAs(global::System.Runtime.InteropServices.UnmanagedType.BStr)] ref string stmtName, [global::System.Runtime.InteropServices.MarshalAs(global::System.Runtime.InteropServices.UnmanagedType.BStr)] ref string seqName, [global::System.Runtime.InteropServices.MarshalAs(global::System.Runtime.InteropServices.UnmanagedType.BStr)] ref string callName);

        /// <summary>
        /// These three configuration methods have no parameters or result and change this
        /// statement's multi-UUT setup on the COM side.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [global::System.Runtime.InteropServices.DispId(43)]
        public virtual extern void ConfigureMultiUUTSameParameters();

        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [global::System.Runtime.InteropServices.DispId(44)]
        public virtual extern void ConfigureMultiUUTSameLimits();

        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [global::System.Runtime.InteropServices.DispId(45)]
        public virtual extern void ConfigureMultiUUTSameParametersAndLimits();

        /// <summary>
        /// WaitThreadAddWait and WaitThreadRemoveWait add and remove wait entries by test name, and
        /// each returns an int from the COM object.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [global::System.Runtime.InteropServices.DispId(46)]
        public virtual extern int WaitThreadAddWait([global::System.Runtime.InteropServices.MarshalAs(global::System.Runtime.InteropServices.UnmanagedType.BStr)] string testName);

        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [global::System.Runtime.InteropServices.DispId(47)]
        public virtual extern int WaitThreadRemoveWait([global::System.Runtime.InteropServices.MarshalAs(global::System.Runtime.InteropServices.UnmanagedType.BStr)] string testName);

        /// <summary>
        /// Together with WaitThreadGetWaitAt and WaitThreadGetWaitIndex, this count lets a caller
        /// walk the wait list by index.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [global::System.Runtime.InteropServices.DispId(48)]
        public virtual extern int WaitThreadGetWaitCount();

        /// <summary>
        /// The name at waitThreadIndex comes back through the ref BSTR, and the int return is
        /// separate from it.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [global::System.Runtime.InteropServices.DispId(49)]
        public virtual extern int WaitThreadGetWaitAt(int waitThreadIndex, [global::System.Runtime.InteropServices.MarshalAs(global::System.Runtime.InteropServices.UnmanagedType.BStr)] ref string testName);

        /// <summary>
        /// Works in the opposite direction to WaitThreadGetWaitAt: it maps a test name to its index
        /// as an int.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [global::System.Runtime.InteropServices.DispId(50)]
        public virtual extern int WaitThreadGetWaitIndex([global::System.Runtime.InteropServices.MarshalAs(global::System.Runtime.InteropServices.UnmanagedType.BStr)] string testName);
    }
}
