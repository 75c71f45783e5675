/*
 * Exposes static wrappers over native test-executive entry points for reading profile settings,
 * expanding paths, waking the core and getting selectors. String results come back as native ANSI
 * pointers and are copied into managed strings. Selector handles are wrapped in CyreLinSelector,
 * and a zero handle becomes null. The current-selector lookup depends on Testplan.HandleGet for
 * the test-suite handle that the cdecl seq.dll entry point needs.
 */
using System;
using System.Runtime.InteropServices;
using System.Security;

namespace Agilent.TestExecSL.CInterop
{
    public class Application
    {
        [DllImport("utacore.dll", ExactSpelling = true, CharSet = CharSet.Ansi, CallingConvention = CallingConvention.StdCall, EntryPoint = "_UtaCoreGetProfileString@12")]
        static extern IntPtr GetProfileStringUta(string section, string entry, string defaultValue);

        [DllImport("utacore.dll", ExactSpelling = true, CharSet = CharSet.Ansi, CallingConvention = CallingConvention.StdCall, EntryPoint = "_UtaFPathExpandPath@4")]
        public static extern IntPtr ExpandPathUta(string path);

        [DllImport("utacore.dll", ExactSpelling = true, CharSet = CharSet.Ansi, CallingConvention = CallingConvention.StdCall, EntryPoint = "_UtaCopyDefaultSelector@0")]
        static extern IntPtr SelectorDefaultGetUta();

        [DllImport("seq.dll", ExactSpelling = true, CharSet = CharSet.Ansi, CallingConvention = CallingConvention.Cdecl, EntryPoint = "copyCurrentSelector")]
        static extern IntPtr SelectorCurrentGetUta(IntPtr handle);

        [DllImport("utacore.dll", ExactSpelling = true, CharSet = CharSet.Ansi, CallingConvention = CallingConvention.StdCall, EntryPoint = "_UtaCoreWakeUp@12")]
        public static extern void WakeUp(string appPath, string IniPath, string helpPath);

        public static string GetProfileString(string section, string entry, string defaultValue)
        {
            IntPtr ptr = GetProfileStringUta(section, entry, defaultValue);
            // PtrToStringAnsi copies characters up to the first null byte, and a zero pointer
            // yields null, so callers must handle a null result.
            string str = Marshal.PtrToStringAnsi(ptr);
            return str;
        }

        public static string ExpandPath(string path)
        {
            IntPtr ptr = ExpandPathUta(path);
            string str = Marshal.PtrToStringAnsi(ptr);
            return str;
        }

        public static CyreLinSelector SelectorDefaultGet()
        {
            IntPtr handle = SelectorDefaultGetUta();
            if( handle == IntPtr.Zero )
            {
                return null;
            }
            return new CyreLinSelector(handle);
        }

        public static CyreLinSelector SelectorCurrentGet()
        {
            // HandleGet returns null when the native test-suite handle is zero, and reading Handle
            // then throws NullReferenceException, so a loaded test plan is a precondition.
            CyreLinTestplan testplan = Testplan.HandleGet();
            IntPtr ptr = SelectorCurrentGetUta(testplan.Handle);
            if (ptr == IntPtr.Zero)
            {
                return null;
            }
            return new CyreLinSelector(ptr);
        }
    }
}
