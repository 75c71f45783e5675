/*
 * Passes threading controls through to pubapi.dll. Per-test settings take a CyreLinTest and
 * forward its Handle: the threaded flag, the thread locking mode, the wait-thread maximum wait
 * time, and a list of tests a wait thread waits for. That list can be added to, removed from,
 * counted, read by index as a name, or searched by name for an index. Global settings take no
 * handle and read or write the timeout mode, the non-thread-safe mark and the forced sequential
 * mode. Most setters return the native result as a Boolean, getters return raw numbers, and
 * nothing is converted or range-checked here.
 */
using System;
using System.Runtime.InteropServices;

namespace Agilent.TestExecSL.CInterop
{
    /// <summary>Interop Mulit-threading.</summary>
    public class Multithreading
    {
        /// <summary>19.1</summary>
        [DllImport("pubapi.dll", EntryPoint = "_VGetTestThreaded@4", ExactSpelling = true, CallingConvention = CallingConvention.StdCall, CharSet = CharSet.Ansi)]
        static private extern Boolean TestThreadedGetUta(IntPtr handle);
        
        /// <summary>19.2</summary>
        [DllImport("pubapi.dll", EntryPoint = "_VSetTestThreaded@8", ExactSpelling = true, CallingConvention = CallingConvention.StdCall, CharSet = CharSet.Ansi)]
        static private extern Boolean TestThreadedSetUta(IntPtr handle, Boolean OnFlag);
        
        /// <summary>19.3</summary>
        [DllImport("pubapi.dll", EntryPoint = "_VGetTestThreadLockingMode@4", ExactSpelling = true, CallingConvention = CallingConvention.StdCall, CharSet = CharSet.Ansi)]
        static private extern Int32 ThreadLockingModeGetUta(IntPtr handle);
        
        /// <summary>19.4</summary>
        [DllImport("pubapi.dll", EntryPoint = "_VSetTestThreadLockingMode@8", ExactSpelling = true, CallingConvention = CallingConvention.StdCall, CharSet = CharSet.Ansi)]
        static private extern Boolean ThreadLockingModeSetUta(IntPtr handle, Int32 mode);
        
        /// <summary>19.5</summary>
        [DllImport("pubapi.dll", EntryPoint = "_VGetTimeoutMode@0", ExactSpelling = true, CallingConvention = CallingConvention.StdCall, CharSet = CharSet.Ansi)]
        static private extern UInt16 TimeoutModeGetUta();
        
        /// <summary>19.6</summary>
        [DllImport("pubapi.dll", EntryPoint = "_VSetTimeoutMode@4", ExactSpelling = true, CallingConvention = CallingConvention.StdCall, CharSet = CharSet.Ansi)]
        static private extern Boolean TimeoutModeSetUta(Int32 mode);
        
        /// <summary>19.7</summary>
        [DllImport("pubapi.dll", EntryPoint = "_VGetMarkNonThreadSafe@0", ExactSpelling = true, CallingConvention = CallingConvention.StdCall, CharSet = CharSet.Ansi)]
        static private extern UInt16 MarkNonThreadSafeGetUta();
        
        /// <summary>19.8</summary>
        [DllImport("pubapi.dll", EntryPoint = "_VSetMarkNonThreadSafe@4", ExactSpelling = true, CallingConvention = CallingConvention.StdCall, CharSet = CharSet.Ansi)]
        static private extern Boolean MarkNonThreadSafeSetUta(Boolean mark);
        
        /// <summary>19.9</summary>
        [DllImport("pubapi.dll", EntryPoint = "_VGetForceSequentialMode@0", ExactSpelling = true, CallingConvention = CallingConvention.StdCall, CharSet = CharSet.Ansi)]
        static private extern UInt16 ForceSequentialModeGetUta();
        
        /// <summary>19.10</summary>
        [DllImport("pubapi.dll", EntryPoint = "_VSetForceSequentialMode@4", ExactSpelling = true, CallingConvention = CallingConvention.StdCall, CharSet = CharSet.Ansi)]
        static private extern Boolean ForceSequentialModeSetUta(Boolean mode);
        
        /// <summary>19.11</summary>
        [DllImport("pubapi.dll", EntryPoint = "_VGetWaitThreadMaxWaitTime@4", ExactSpelling = true, CallingConvention = CallingConvention.StdCall, CharSet = CharSet.Ansi)]
        static private extern Int32 WaitThreadMaxWaitTimeGetUta(IntPtr handle);
        
        /// <summary>19.12</summary>
        [DllImport("pubapi.dll", EntryPoint = "_VSetWaitThreadMaxWaitTime@8", ExactSpelling = true, CallingConvention = CallingConvention.StdCall, CharSet = CharSet.Ansi)]
        static private extern Boolean WaitThreadMaxWaitTimeSetUta(IntPtr handle, Int32 timeout);
        
        /// <summary>19.13</summary>
        [DllImport("pubapi.dll", EntryPoint = "_VAddWaitThreadWaitfor@8", ExactSpelling = true, CallingConvention = CallingConvention.StdCall, CharSet = CharSet.Ansi)]
        static private extern Boolean WaitThreadWaitforAddUta(IntPtr handle, IntPtr waitforhandle);
        
        /// <summary>19.14</summary>
        [DllImport("pubapi.dll", EntryPoint = "_VRemoveWaitThreadWaitfor@8", ExactSpelling = true, CallingConvention = CallingConvention.StdCall, CharSet = CharSet.Ansi)]
        static private extern Boolean WaitThreadWaitforRemoveUta(IntPtr handle, IntPtr waitforhandle);
        
        /// <summary>19.15</summary>
        [DllImport("pubapi.dll", EntryPoint = "_VGetWaitThreadWaitforCount@4", ExactSpelling = true, CallingConvention = CallingConvention.StdCall, CharSet = CharSet.Ansi)]
        static private extern Int32 WaitThreadWaitforCountGetUta(IntPtr handle);
        
        /// <summary>19.16</summary>
        [DllImport("pubapi.dll", EntryPoint = "_VGetWaitThreadWaitfor@8", ExactSpelling = true, CallingConvention = CallingConvention.StdCall, CharSet = CharSet.Ansi)]
        static private extern IntPtr WaitThreadWaitforGetUta(IntPtr handle, Int32 index);
        
        /// <summary>19.17</summary>
        [DllImport("pubapi.dll", EntryPoint = "_VGetWaitThreadWaitforIndex@8", ExactSpelling = true, CallingConvention = CallingConvention.StdCall, CharSet = CharSet.Ansi)]
        static private extern Int32 WaitThreadWaitforIndexGetUta(IntPtr handle, [MarshalAs(UnmanagedType.LPStr)] String testName);

        /// <summary>19.1</summary>
        static public Boolean TestThreadedGet(CyreLinTest handle)
        {
            // Any nonzero native BOOL maps to true; a null wrapper throws NullReferenceException
            // before the native call is made.
            return TestThreadedGetUta(handle.Handle);
        }

        /// <summary>19.2</summary>
        static public Boolean TestThreadedSet(CyreLinTest handle, Boolean OnFlag)
        {
            // The returned Boolean is the native call's own result, not an echo of the OnFlag
            // value passed in.
            return TestThreadedSetUta(handle.Handle, OnFlag);
        }
        
        /// <summary>19.3</summary>
        static public Int32 ThreadLockingModeGet(CyreLinTest handle)
        {
            // The locking mode comes back as a raw 32-bit integer; this class defines no names for
            // its values.
            return ThreadLockingModeGetUta(handle.Handle);
        }
        
        /// <summary>19.4</summary>
        static public Boolean ThreadLockingModeSet(CyreLinTest handle, Int32 mode)
        {
            // mode is passed through unchecked, so any Int32, negative values included, reaches
            // the native setter.
            return ThreadLockingModeSetUta(handle.Handle, mode);
        }
        
        /// <summary>19.5</summary>
        static public UInt16 TimeoutModeGet()
        {
            // The getter returns a 16-bit unsigned value while TimeoutModeSet takes a 32-bit
            // signed one, so a value read here widens without loss if it is passed back.
            return TimeoutModeGetUta();
        }
        
        /// <summary>19.6</summary>
        static public Boolean TimeoutModeSet(Int32 mode)
        {
            // The native result is unmarshaled from a 4-byte BOOL; any nonzero value reads as
            // true.
            return TimeoutModeSetUta(mode);
        }
        
        /// <summary>19.7</summary>
        static public UInt16 MarkNonThreadSafeGet()
        {
            // Returned as a 16-bit number even though MarkNonThreadSafeSet takes a Boolean; no
            // conversion to true or false happens here.
            return MarkNonThreadSafeGetUta();
        }
        
        /// <summary>19.8</summary>
        static public Boolean MarkNonThreadSafeSet(Boolean mark)
        {
            // The Boolean argument is marshaled as a 4-byte BOOL: true as 1, false as 0.
            return MarkNonThreadSafeSetUta(mark);
        }
        
        /// <summary>19.9</summary>
        static public UInt16 ForceSequentialModeGet()
        {
            // Same shape as MarkNonThreadSafeGet: a 16-bit number read back, paired with a setter
            // that takes a Boolean.
            return ForceSequentialModeGetUta();
        }
        
        /// <summary>19.10</summary>
        static public Boolean ForceSequentialModeSet(Boolean mode)
        {
            // The mode argument and the result both cross the boundary as 4-byte BOOLs.
            return ForceSequentialModeSetUta(mode);
        }
        
        /// <summary>19.11</summary>
        static public Int32 WaitThreadMaxWaitTimeGet(CyreLinTest handle)
        {
            // The wait time is returned as the raw 32-bit integer, with no unit conversion
            // applied.
            return WaitThreadMaxWaitTimeGetUta(handle.Handle);
        }
        
        /// <summary>19.12</summary>
        static public Boolean WaitThreadMaxWaitTimeSet(CyreLinTest handle, Int32 timeout)
        {
            // timeout is forwarded unchanged, so zero or negative values reach the native setter
            // without a check.
            return WaitThreadMaxWaitTimeSetUta(handle.Handle, timeout);
        }
        
        /// <summary>19.13</summary>
        static public Boolean WaitThreadWaitforAdd(CyreLinTest handle, CyreLinTest waitforhandle)
        {
            // Both wrappers are dereferenced here, so a null value for either one throws before
            // the native call is made.
            return WaitThreadWaitforAddUta(handle.Handle, waitforhandle.Handle);
        }
        
        /// <summary>19.14</summary>
        static public Boolean WaitThreadWaitforRemove(CyreLinTest handle, CyreLinTest waitforhandle)
        {
            // Mirrors WaitThreadWaitforAdd: the same pair of raw handles identifies the entry to
            // remove.
            return WaitThreadWaitforRemoveUta(handle.Handle, waitforhandle.Handle);
        }
        
        /// <summary>19.15</summary>
        static public Int32 WaitThreadWaitforCountGet(CyreLinTest handle)
        {
            // The count goes with WaitThreadWaitforGet, which reads the entries one index at a
            // time.
            return WaitThreadWaitforCountGetUta(handle.Handle);
        }
        
        /// <summary>19.16</summary>
        static public String WaitThreadWaitforGet(CyreLinTest handle, Int32 index)
        {
            // Each entry comes back as a name, not as a CyreLinTest wrapper; the native text is
            // copied, and a zero pointer yields null.
            IntPtr local = WaitThreadWaitforGetUta(handle.Handle, index);
            return Marshal.PtrToStringAnsi(local);
        }
        
        /// <summary>19.17</summary>
        static public Int32 WaitThreadWaitforIndexGet(CyreLinTest handle, String testName)
        {
            // The reverse of WaitThreadWaitforGet: the test name goes out as ANSI text through the
            // explicit LPStr marshaling, and the native integer result is returned unchanged.
            return WaitThreadWaitforIndexGetUta(handle.Handle, testName);
        }
    }
}
