/*
 * Retrieves the text of a test's standard report and clears the report through native calls.
 * TestReportGet passes the handle wrapped by a CyreLinTest and copies the returned ANSI text, and
 * a zero pointer gives null. TestReportClear passes the native integer status back unchanged.
 */
using System;
using System.Runtime.InteropServices;
using System.Security;

namespace Agilent.TestExecSL.CInterop
{
    public class Reporting
    {
        [DllImport("rprtfmt.dll", ExactSpelling = true, CharSet = CharSet.Ansi, CallingConvention = CallingConvention.StdCall, EntryPoint = "_SafeStandardTestReport@4")]
        static extern IntPtr TestReportGet(IntPtr hTest);

        [DllImport("pubapi.dll", ExactSpelling = true, CharSet = CharSet.Ansi, CallingConvention = CallingConvention.StdCall, EntryPoint = "_VClearReport@0")]
        static extern int TestReportClearUta();

        public static string TestReportGet(CyreLinTest handle)
        {
            IntPtr ptr = TestReportGet(handle.Handle);
            string str = Marshal.PtrToStringAnsi(ptr);
            return str;
        }

        public static int TestReportClear()
        {
            return TestReportClearUta();
        }
    }
}
