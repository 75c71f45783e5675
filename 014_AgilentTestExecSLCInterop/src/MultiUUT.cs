/*
 * Passes multi-UUT settings through to pubapi.dll. Some calls act on a single test, identified by
 * the Handle of a CyreLinTest: they read or change its current UUT view index, or configure it for
 * shared parameters, limits or both. Others take no handle and either configure the test plan as a
 * whole or set the same-parameters and same-limits flags. MultiUutXoutSet and IsMultiUutXout set
 * and read an X-out flag by position id. No state is held in managed code; each call's effect
 * lives in the native library.
 */
using System;
using System.Runtime.InteropServices;

namespace Agilent.TestExecSL.CInterop
{
    /// <summary>Interop MultiUUT.</summary>
    public class MultiUUT
    {
        /// <summary>10.1</summary>
        [DllImport("pubapi.dll", EntryPoint = "_VGetTestCurrentUUTView@4", ExactSpelling = true, CallingConvention = CallingConvention.StdCall, CharSet = CharSet.Ansi)]
        static private extern Int32 CurrentUUTViewGetUta(IntPtr handle);
        
        /// <summary>10.2</summary>
        [DllImport("pubapi.dll", EntryPoint = "_VSetTestCurrentUUTView@8", ExactSpelling = true, CallingConvention = CallingConvention.StdCall, CharSet = CharSet.Ansi)]
        static private extern Boolean CurrentUUTViewSetUta(IntPtr handle, Int32 index);
        
        /// <summary>10.3</summary>
        [DllImport("pubapi.dll", EntryPoint = "_VSetMultiUUTSameParameters@4", ExactSpelling = true, CallingConvention = CallingConvention.StdCall, CharSet = CharSet.Ansi)]
        static private extern void MultiUUTSameParametersSetUta(Boolean sameparameters);
        
        /// <summary>10.4</summary>
        [DllImport("pubapi.dll", EntryPoint = "_VSetMultiUUTSameLimits@4", ExactSpelling = true, CallingConvention = CallingConvention.StdCall, CharSet = CharSet.Ansi)]
        static private extern void MultiUUTSameLimitsSetUta(Boolean samelimits);

        /// <summary>10.5</summary>
        [DllImport("pubapi.dll", EntryPoint = "_VConfigureTestplanForMultiUUTSameParameters@0", ExactSpelling = true, CallingConvention = CallingConvention.StdCall, CharSet = CharSet.Ansi)]
        static private extern void TestplanForMultiUUTSameParametersConfigureUta();
        
        /// <summary>10.6</summary>
        [DllImport("pubapi.dll", EntryPoint = "_VConfigureTestplanForMultiUUTSameLimits@0", ExactSpelling = true, CallingConvention = CallingConvention.StdCall, CharSet = CharSet.Ansi)]
        static private extern void TestplanForMultiUUTSameLimitsConfigureUta();
        
        /// <summary>10.7</summary>
        [DllImport("pubapi.dll", EntryPoint = "_VConfigureTestplanForMultiUUTSameParametersAndLimits@0", ExactSpelling = true, CallingConvention = CallingConvention.StdCall, CharSet = CharSet.Ansi)]
        static private extern void TestplanForMultiUUTSameParametersAndLimitsConfigureUta();
        
        /// <summary>10.8</summary>
        [DllImport("pubapi.dll", EntryPoint = "_VConfigureMultiUUTSameParameters@4", ExactSpelling = true, CallingConvention = CallingConvention.StdCall, CharSet = CharSet.Ansi)]
        static private extern void MultiUUTSameParametersConfigureUta(IntPtr handle);
        
        /// <summary>10.9</summary>
        [DllImport("pubapi.dll", EntryPoint = "_VConfigureMultiUUTSameLimits@4", ExactSpelling = true, CallingConvention = CallingConvention.StdCall, CharSet = CharSet.Ansi)]
        static private extern void MultiUUTSameLimitsConfigureUta(IntPtr handle);

        /// <summary>10.10</summary>
        [DllImport("pubapi.dll", EntryPoint = "_VConfigureMultiUUTSameParametersAndLimits@4", ExactSpelling = true, CallingConvention = CallingConvention.StdCall, CharSet = CharSet.Ansi)]
        static private extern void MultiUUTSameParametersAndLimitsConfigureUta(IntPtr handle);
        
        /// <summary>10.11</summary>
        [DllImport("pubapi.dll", EntryPoint = "_VSetMultiUutXout@8", ExactSpelling = true, CallingConvention = CallingConvention.StdCall, CharSet = CharSet.Ansi)]
        static private extern void MultiUutXoutSetUta(Int32 posId, Boolean XoutFlag);

        /// <summary>10.11</summary>
        [DllImport("pubapi.dll", EntryPoint = "_VIsMultiUutXout@4", ExactSpelling = true, CallingConvention = CallingConvention.StdCall, CharSet = CharSet.Ansi)]
        static private extern Boolean IsMultiUutXoutUta(Int32 posId);

        /// <summary>10.1</summary>
        static public Int32 CurrentUUTViewGet(CyreLinTest handle)
        {
            // The view index is returned as the native 32-bit integer with no range check; a null
            // test wrapper throws before the native call is made.
            return CurrentUUTViewGetUta(handle.Handle);
        }
        
        /// <summary>10.2</summary>
        static public Boolean CurrentUUTViewSet(CyreLinTest handle, Int32 index)
        {
            // The Boolean result is unmarshaled from a 4-byte Win32 BOOL, so any nonzero native
            // value reads as true.
            return CurrentUUTViewSetUta(handle.Handle, index);
        }

        /// <summary>10.3</summary>
        static public void MultiUUTSameParametersSet(Boolean sameparameters)
        {
            // The flag is sent as a 4-byte BOOL, the default marshaling for Boolean parameters:
            // true as 1, false as 0.
            MultiUUTSameParametersSetUta(sameparameters);
        }

        /// <summary>10.4</summary>
        static public void MultiUUTSameLimitsSet(Boolean samelimits)
        {
            // Marshaled the same way as the parameters flag; only the native entry point differs.
            MultiUUTSameLimitsSetUta(samelimits);
        }

        /// <summary>10.5</summary>
        static public void TestplanForMultiUUTSameParametersConfigure()
        {
            // Takes no arguments and returns nothing, so the outcome of the test-plan
            // configuration cannot be checked from here.
            TestplanForMultiUUTSameParametersConfigureUta();
        }
        
        /// <summary>10.6</summary>
        static public void TestplanForMultiUUTSameLimitsConfigure()
        {
            // Acts on the test plan as a whole, unlike MultiUUTSameLimitsConfigure, which targets
            // one test through its handle.
            TestplanForMultiUUTSameLimitsConfigureUta();
        }
        
        /// <summary>10.7</summary>
        static public void TestplanForMultiUUTSameParametersAndLimitsConfigure()
        {
            // Covers parameters and limits in one native call instead of calling the two separate
            // test-plan configure methods.
            TestplanForMultiUUTSameParametersAndLimitsConfigureUta();
        }
        
        /// <summary>10.8</summary>
        static public void MultiUUTSameParametersConfigure(CyreLinTest handle)
        {
            // Per-test counterpart of TestplanForMultiUUTSameParametersConfigure; the test's raw
            // handle is the only argument.
            MultiUUTSameParametersConfigureUta(handle.Handle);
        }
        
        /// <summary>10.9</summary>
        static public void MultiUUTSameLimitsConfigure(CyreLinTest handle)
        {
            // Per-test counterpart of TestplanForMultiUUTSameLimitsConfigure; a null wrapper
            // throws before the native call.
            MultiUUTSameLimitsConfigureUta(handle.Handle);
        }

        /// <summary>10.10</summary>
        static public void MultiUUTSameParametersAndLimitsConfigure(CyreLinTest handle)
        {
            // Configures parameters and limits for one test together, through a single native
            // entry point.
            MultiUUTSameParametersAndLimitsConfigureUta(handle.Handle);
        }
        
        /// <summary>10.11</summary>
        static public void MultiUutXoutSet(Int32 posId, Boolean XoutFlag)
        {
            // posId and the flag are forwarded unchecked; no position range is enforced here.
            MultiUutXoutSetUta(posId, XoutFlag);
        }

        /// <summary>10.11</summary>
        static public Boolean IsMultiUutXout(Int32 posId)
        {
            // Reads back the flag for a position id of the kind used with MultiUutXoutSet; any
            // nonzero native BOOL maps to true.
            return IsMultiUutXoutUta(posId);
        }
    }
}
