/*
 * A dispatch interface for a test object: name, threading mode and read-only limits as properties,
 * plus Execute and three multi-UUT configuration methods. These method names match ones on
 * IStatement, but the dispatch IDs differ (14 and 22 to 24 here, 37 and 43 to 45 there), so the
 * numbers cannot be reused between the two interfaces.
 */
using System;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace DorveTor
{
    [Guid("47F2FA14-C244-11D0-879A-0800099E134F")]
    [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    [TypeLibType(TypeLibTypeFlags.FDual)]
    [ComImport]
    public interface ITest
    {
        // Properties that the programs read and write.
        string Name { get; set; }
        bool Threaded { get; set; }
        LockingMode ThreadLockingMode { get; set; }
        string LimitsName { get; }
        /// <summary>
        /// LowLimit and HighLimit are object, so their runtime type depends on the VARIANT the
        /// server returns; check it before unboxing.
        /// </summary>
        object LowLimit { get; }
        object HighLimit { get; }

        [DispId(14)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        void Execute();
        
        [DispId(22)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        void ConfigureMultiUUTSameParameters();
        
        [DispId(23)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        void ConfigureMultiUUTSameLimits();
        
        [DispId(24)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        void ConfigureMultiUUTSameParametersAndLimits();
    }
}
