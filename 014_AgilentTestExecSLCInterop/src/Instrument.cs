/*
 * Lets managed code attach an opaque pointer to a native instrument and read it back: each method
 * unwraps the CyreLinInst handle and forwards it to a utacore.dll StdCall export.
 */
using System;
using System.Runtime.InteropServices;


// Instrument support
namespace Agilent.TestExecSL.CInterop
{
    /// <summary>
    /// .NET wrapper interop methods for UtaInst.cs
    /// </summary>
    public class Instrument
    {
        [DllImport("utacore.dll", EntryPoint = "_UtaInstGetUserHandle@4", ExactSpelling = true, CharSet = CharSet.Ansi, CallingConvention = CallingConvention.StdCall)]
        internal static extern IntPtr UtaInstGetUserHandle(IntPtr hModule);

        [DllImport("utacore.dll", EntryPoint = "_UtaInstSetUserHandle@8", ExactSpelling = true, CharSet = CharSet.Ansi, CallingConvention = CallingConvention.StdCall)]
        internal static extern void UtaInstSetUserHandle(IntPtr hInst, IntPtr userhandle);

        /// <summary>
        /// Returns the stored pointer as a raw IntPtr; the wrapper does no conversion or
        /// validation.
        /// </summary>
        public static IntPtr UserHandleGet(CyreLinInst handle)
        {
            return UtaInstGetUserHandle(handle.Handle);
        }

        public static void UserHandleSet(CyreLinInst handle, IntPtr userHandle)
        {
            UtaInstSetUserHandle(handle.Handle, userHandle);
        }
    }
}
