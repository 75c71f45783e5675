/*
 * Declares a late-bound COM view of a preference object. The runtime finds the interface by the
 * GUID in the attribute and sends every call through IDispatch. The properties cover looping,
 * multi-UUT setup, threading, reporting, failure handling and data logging. The six methods at the
 * end carry fixed dispatch IDs 17 to 22. The interface has no managed code, so nothing here checks
 * the values a caller sets.
 */
using System;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace DorveTor
{
    /// <summary>
    /// The GUID is the interface ID used in QueryInterface when a COM object is cast to this
    /// interface. If it does not match the server, the cast throws InvalidCastException.
    /// </summary>
    [Guid("47F2FA1D-C244-11D0-879A-0800099E134F")]
    [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    [TypeLibType(TypeLibTypeFlags.FDual)]
    [ComImport]
    public interface IPreference
    {
        // Properties that the programs read and write.
        int LoopMode { get; set; }
        TopologyFiles TopologyFiles { get; }
        MultiUUTPaths MultiUUTPaths { get; }
        bool MultiUUTEnabled { get; set; }
        int MultiUUTNumPositions { get; set; }
        TimeoutMode ThreadingTimeoutBehavior { get; set; }
        bool ThreadingMarkNonThreadSafe { get; set; }
        bool ThreadingForceSequentialMode { get; set; }
        bool ReportPass { get; set; }
        bool ReportFail { get; set; }
        bool ReportExceptions { get; set; }
        bool IgnoreFailures { get; set; }
        bool HaltOnFailure { get; set; }
        int FailCountLimit { get; set; }
        bool DataLogEnabled { get; set; }
        DataLogLevel DataLogLevel { get; set; }
        int DataLogSampleRate { get; set; }
        string DataLogDirectory { get; set; }
        bool DataLogCaptureReport { get; set; }

        /// <summary>
        /// Has no managed body: InternalCall with the Runtime code type lets the CLR forward the
        /// call to the COM object under dispatch ID 17.
        /// </summary>
        [DispId(17)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        void ConfigureMultiUUT(int numPositions);
        
        [DispId(18)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        void ConfigureTestplanForMultiUUTDefaults();
        
        /// <summary>
        /// The two flag arguments are plain ints rather than bool, so the caller chooses the
        /// integer that is sent; this declaration does not limit them to 0 or 1.
        /// </summary>
        [DispId(19)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        void ConfigureMultiUUTEx(int numPositions, int bSameParameters, int bSameLimits);
        
        [DispId(20)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        void ConfigureTestplanForMultiUUTSameParameters();
        
        [DispId(21)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        void ConfigureTestplanForMultiUUTSameLimits();
        
        [DispId(22)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        void ConfigureTestplanForMultiUUTSameParametersAndLimits();
    }
}
