/*
 * Declares P/Invoke bindings into two native DLLs so managed code can call their exported stdcall
 * functions directly. CoreAPI holds one channel-declaration call. RuntimeAPI holds calls that load
 * a suite, run a sequence, read a test judgment and register managed callbacks for run events.
 * Every binding names its export explicitly, so the C# method name does not have to match the
 * native one.
 */
using System;
using System.Runtime.InteropServices;

namespace Agilent.TestExecSL
{
	internal class CoreAPI
	{
        #region CUtaCore API Functions

        [DllImport("utacore.dll", EntryPoint = "_UtaHwModDeclareChannel@8", CharSet = System.Runtime.InteropServices.CharSet.Ansi,
            CallingConvention = System.Runtime.InteropServices.CallingConvention.StdCall)]
        internal static extern ushort UtaHwModDeclareChannel(IntPtr hModule, string channelName);

        #endregion
    }
    internal class RuntimeAPI
    {
        #region TestExec Runtime API Functions

        /// <summary>
        /// The managed name says test plan but the export is _VLoadTestsuite, so callers reach that
        /// function through VLoadTestplan.
        /// </summary>
        [DllImport("pubapi.dll", EntryPoint = "_VLoadTestsuite@4", CharSet = System.Runtime.InteropServices.CharSet.Ansi,
            CallingConvention = System.Runtime.InteropServices.CallingConvention.StdCall)]
        internal static extern UInt16 VLoadTestplan(string path);


        [DllImport("pubapi.dll", EntryPoint = "_VRunSequence@4", CharSet = System.Runtime.InteropServices.CharSet.Ansi,
            CallingConvention = System.Runtime.InteropServices.CallingConvention.StdCall)]
        internal static extern UInt16 VRunSequence(IntPtr seq);


        [DllImport("pubapi.dll", EntryPoint = "_VTestJudgment@4", CharSet = System.Runtime.InteropServices.CharSet.Ansi,
            CallingConvention = System.Runtime.InteropServices.CallingConvention.StdCall)]
        internal static extern UInt16 VTestJudgment(IntPtr test);


        /// <summary>
        /// The marshaler gives native code a function pointer for the delegate. The caller must
        /// hold its own reference to the delegate for as long as native code may call it, or the
        /// garbage collector can free it. The same holds for every Register method below.
        /// </summary>
        [DllImport("pubapi.dll", EntryPoint = "_VRegisterTestsuiteLoaded@4", CharSet = System.Runtime.InteropServices.CharSet.Ansi,
            CallingConvention = System.Runtime.InteropServices.CallingConvention.StdCall)]
        internal static extern UInt16 VRegisterTestsuiteLoaded(TestsuiteLoadedCallback callback);

        [DllImport("pubapi.dll", EntryPoint = "_VRegisterSequenceBegin@4", CharSet = System.Runtime.InteropServices.CharSet.Ansi,
            CallingConvention = System.Runtime.InteropServices.CallingConvention.StdCall)]
        internal static extern UInt16 VRegisterSequenceBegin(SequenceBeginCallback callback);

        [DllImport("pubapi.dll", EntryPoint = "_VRegisterSendReportMsg@4", CharSet = System.Runtime.InteropServices.CharSet.Ansi,
            CallingConvention = System.Runtime.InteropServices.CallingConvention.StdCall)]
        internal static extern UInt16 VRegisterSendReportMsg(SendReportMsgCallback callback);

        [DllImport("pubapi.dll", EntryPoint = "_VRegisterTestReport@4", CharSet = System.Runtime.InteropServices.CharSet.Ansi,
            CallingConvention = System.Runtime.InteropServices.CallingConvention.StdCall)]
        internal static extern UInt16 VRegisterTestReport(TestReportCallback callback);

        [DllImport("pubapi.dll", EntryPoint = "_VRegisterSequenceEnd@4", CharSet = System.Runtime.InteropServices.CharSet.Ansi,
            CallingConvention = System.Runtime.InteropServices.CallingConvention.StdCall)]
        internal static extern UInt16 VRegisterSequenceEnd(SequenceEndCallback callback);

        #endregion
    }
}
