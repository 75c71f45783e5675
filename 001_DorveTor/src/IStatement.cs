/*
 * Describes one statement of a test plan as a COM dispatch interface. Properties read and set its
 * name, enable and skip flags, multi-UUT control, threading, pass/fail branching, call targets and
 * limits. Methods run or select it, insert limits, and manage a list of waits keyed by test name.
 * The methods use fixed dispatch IDs 34 to 38 and 43 to 50, while the properties carry none in
 * these declarations.
 */
using System;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace DorveTor
{
    [Guid("1352B015-8807-4D90-A895-F888FE85488E")]
    [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    [TypeLibType(TypeLibTypeFlags.FDual)]
    [ComImport]
    public interface IStatement
    {
        // Properties that the programs read and write.
        string Name { get; set; }
        string Description { get; set; }
        string Summary { get; set; }
        StatementType StmtType { get; }
        bool IsTestOrTestgroup { get; }
        bool Enabled { get; set; }
        bool Skip { get; set; }
        Actions Actions { get; }
        UutControl MultiUutControl { get; set; }
        int CurrentUUTView { get; set; }
        bool Threaded { get; set; }
        LockingMode ThreadLockingMode { get; set; }
        int WaitThreadMaxWaitTime { get; set; }
        bool PassFail { get; set; }
        string OnFailBranchTo { get; set; }
        bool ExecIndXOut { get; set; }
        bool ExecIndFail { get; set; }
        bool GenerateUniqueDatalogName { get; set; }
        string DatalogTestNameOverride { get; set; }
        /// <summary>
        /// CallParameters, CallTestplanName and CallSequenceName are get-only; the two call names
        /// change only through SetCallData.
        /// </summary>
        Symbols CallParameters { get; }
        string CallTestplanName { get; }
        string CallSequenceName { get; }
        int LimitsCount { get; }
        int SelectedLimits { get; set; }
        string LimitsName { get; }
        Symbols LimitSymbols { get; }
        /// <summary>
        /// LowLimit and HighLimit arrive as object, so their runtime type follows the VARIANT the
        /// server returns. Check the type before casting: a boxed double unboxes only as double,
        /// and unboxing it as int throws InvalidCastException.
        /// </summary>
        object LowLimit { get; }
        object HighLimit { get; }

        /// <summary>
        /// The sequence name comes first and the test plan name second, the reverse of the order
        /// the two get-only properties are listed. A swapped pair still compiles because both are
        /// strings.
        /// </summary>
        [DispId(34)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        void SetCallData([MarshalAs(UnmanagedType.BStr)] string sequenceName, [MarshalAs(UnmanagedType.BStr)] string testplanName);
        
        /// <summary>
        /// LimitType is passed as its underlying enum value, so any integer cast to LimitType
        /// compiles and reaches the server without a check here.
        /// </summary>
        [DispId(35)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        int InsertLimit(int actionIndex, [MarshalAs(UnmanagedType.BStr)] string OutputName, LimitType LimitType, int limitIndex);
        
        [DispId(36)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        void Select();
        
        [DispId(37)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        void Execute();
        
        /// <summary>
        /// All three strings are ref BSTRs: the caller's values go in, and the server may replace
        /// each one before the call returns. The int result is returned separately from the three
        /// strings.
        /// </summary>
        [DispId(38)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        int GetStmtContext([MarshalAs(UnmanagedType.BStr)] ref string stmtName, [MarshalAs(UnmanagedType.BStr)] ref string seqName, [MarshalAs(UnmanagedType.BStr)] ref string callName);
        
        [DispId(43)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        void ConfigureMultiUUTSameParameters();
        
        [DispId(44)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        void ConfigureMultiUUTSameLimits();
        
        [DispId(45)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        void ConfigureMultiUUTSameParametersAndLimits();
        
        /// <summary>
        /// The WaitThread methods keep a list of test names on this statement: add or remove by
        /// name, get the count, read by position, or look up the position of a name. Each returns
        /// an int for the caller to inspect.
        /// </summary>
        [DispId(46)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        int WaitThreadAddWait([MarshalAs(UnmanagedType.BStr)] string testName);
        
        [DispId(47)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        int WaitThreadRemoveWait([MarshalAs(UnmanagedType.BStr)] string testName);
        
        [DispId(48)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        int WaitThreadGetWaitCount();
        
        /// <summary>
        /// The name is written into the ref argument, so reading every entry means calling
        /// WaitThreadGetWaitCount first and then calling this method once per position.
        /// </summary>
        [DispId(49)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        int WaitThreadGetWaitAt(int waitThreadIndex, [MarshalAs(UnmanagedType.BStr)] ref string testName);
        
        [DispId(50)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        int WaitThreadGetWaitIndex([MarshalAs(UnmanagedType.BStr)] string testName);
    }
}
