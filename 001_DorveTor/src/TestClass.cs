/*
 * Wraps a COM test object with its name, limits and threading settings, an Execute call, and three
 * multi-UUT configuration calls. Every member is extern and forwards to the COM object.
 */
namespace DorveTor
{
    [global::System.Runtime.InteropServices.ComImport()]
    [global::System.Runtime.InteropServices.GuidAttribute("47F2FA16-C244-11D0-879A-0800099E134F")]
    [global::System.Runtime.InteropServices.TypeLibType(global::System.Runtime.InteropServices.TypeLibTypeFlags.FCanCreate)]
    [global::System.Runtime.InteropServices.ClassInterface(global::System.Runtime.InteropServices.ClassInterfaceType.None)]
    public class TestClass : ITest, Test
    {
        /// <summary>
        /// HighLimit and LowLimit come back as boxed VARIANT values, so their runtime type depends
        /// on the test's limits.
        /// </summary>
        public virtual extern object HighLimit { get; }
        public virtual extern string LimitsName { get; }
        public virtual extern object LowLimit { get; }
        public virtual extern string Name { get; set; }
        /// <summary>
        /// ThreadLockingMode and Threaded are both writable. Each write is a separate call to the
        /// COM object, so setting both takes two calls.
        /// </summary>
        public virtual extern LockingMode ThreadLockingMode { get; set; }
        public virtual extern bool Threaded { get; set; }

        /// <summary>
        /// Execute returns void, so it reports no outcome directly.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [global::System.Runtime.InteropServices.DispId(14)]
        public virtual extern void Execute();

        /// <summary>
        /// The same three parameterless configuration calls appear on StatementClass under other
        /// dispatch IDs: 22 to 24 here, 43 to 45 there.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [global::System.Runtime.InteropServices.DispId(22)]
        public virtual extern void ConfigureMultiUUTSameParameters();

        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [global::System.Runtime.InteropServices.DispId(23)]
        public virtual extern void ConfigureMultiUUTSameLimits();

        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [global::System.Runtime.InteropServices.DispId(24)]
        public virtual extern void ConfigureMultiUUTSameParametersAndLimits();
    }
}
