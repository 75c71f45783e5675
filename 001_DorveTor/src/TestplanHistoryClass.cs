/*
 * Wraps a testplan's COM history: read-only counts of tested, passed and failed UUTs, and a call
 * that clears them.
 */
namespace DorveTor
{
    [global::System.Runtime.InteropServices.ComImport()]
    [global::System.Runtime.InteropServices.GuidAttribute("47F2FA1C-C244-11D0-879A-0800099E134F")]
    [global::System.Runtime.InteropServices.TypeLibType(global::System.Runtime.InteropServices.TypeLibTypeFlags.FCanCreate)]
    [global::System.Runtime.InteropServices.ClassInterface(global::System.Runtime.InteropServices.ClassInterfaceType.None)]
    public class TestplanHistoryClass : ITestplanHistory, TestplanHistory
    {
        public virtual extern int FailedUUTCount { get; }
        public virtual extern int PassedUUTCount { get; }
        public virtual extern int TestedUUTCount { get; }

        /// <summary>
        /// ClearHistory is the only member that changes the history, because the three counts are
        /// get-only.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [global::System.Runtime.InteropServices.DispId(12)]
        public virtual extern void ClearHistory();
    }
}
