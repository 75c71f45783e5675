/*
 * Wraps the native test-plan API as static methods for loading, saving and unloading a plan,
 * reading and editing its statements, managing selectors, and querying multi-UUT positions and
 * counters. The pubapi.dll calls use stdcall and take no plan handle. The seq.dll calls use cdecl
 * and take an explicit test-suite handle, which each wrapper first fetches through HandleGet.
 * Native handles are wrapped in CyreLinTest or CyreLinTestplan, with a zero handle mapped to null,
 * and native ANSI string pointers are copied into managed strings. Statement indices and position
 * ids pass through without checks here.
 */
using System;
using System.Runtime.InteropServices;
using System.Security;

namespace Agilent.TestExecSL.CInterop
{
    /// <summary>
    /// Holds no fields and only static members, so any state between calls lives in the native
    /// libraries.
    /// </summary>
    public class Testplan
    {
        [DllImport("pubapi.dll", ExactSpelling = true, CharSet = CharSet.Ansi, CallingConvention = CallingConvention.StdCall, EntryPoint = "_VGetTestsuiteHandle@0")]
        static extern IntPtr HandleGetUta();

        [DllImport("pubapi.dll", ExactSpelling = true, CharSet = CharSet.Ansi, CallingConvention = CallingConvention.StdCall, EntryPoint = "_VLoadTestsuite@4")]
        static extern int LoadUta(String path);

        [DllImport("pubapi.dll", ExactSpelling = true, CharSet = CharSet.Ansi, CallingConvention = CallingConvention.StdCall, EntryPoint = "_VUnloadTestsuite@0")]
        static extern int UnloadUta();

        [DllImport("pubapi.dll", ExactSpelling = true, CharSet = CharSet.Ansi, CallingConvention = CallingConvention.StdCall, EntryPoint = "_VCloseAllUsedThreads@0")]
        static extern void CloseAllUsedThreadsUta();

        /// <summary>
        /// The bool return uses default marshaling as a 4-byte Win32 BOOL, so any nonzero native
        /// value reads as true.
        /// </summary>
        [DllImport("pubapi.dll", ExactSpelling = true, CharSet = CharSet.Ansi, CallingConvention = CallingConvention.StdCall, EntryPoint = "_VSaveTestplan@4")]
        static extern bool SaveUta(string path);

        [DllImport("pubapi.dll", ExactSpelling = true, CharSet = CharSet.Ansi, CallingConvention = CallingConvention.StdCall, EntryPoint = "_VGetTestsuiteName@0")]
        static extern IntPtr NameGetUta();

        [DllImport("pubapi.dll", ExactSpelling = true, CharSet = CharSet.Ansi, CallingConvention = CallingConvention.StdCall, EntryPoint = "_VSelectStmt@4")]
        static extern void TestSelectUta(int index);

        [DllImport("pubapi.dll", ExactSpelling = true, CharSet = CharSet.Ansi, CallingConvention = CallingConvention.StdCall, EntryPoint = "_VGetSelectedStmt@0")]
        static extern IntPtr TestSelectedGetUta();

        /// <summary>
        /// Activation goes through seq.dll and needs the test-suite handle, while selection through
        /// pubapi.dll does not. The two are separate native calls with separate getters.
        /// </summary>
        [DllImport("seq.dll", ExactSpelling = true, CharSet = CharSet.Ansi, CallingConvention = CallingConvention.Cdecl, EntryPoint = "activateStatementNumber")]
        static extern void TestActivate(IntPtr testsuiteHandle, int index);

        [DllImport("seq.dll", ExactSpelling = true, CharSet = CharSet.Ansi, CallingConvention = CallingConvention.Cdecl, EntryPoint = "getActivatedStatement")]
        static extern IntPtr TestActivatedGet(IntPtr testsuiteHandle);

        /// <summary>
        /// The index comes first and the handle second; the managed TestGet overload always passes
        /// IntPtr.Zero as the handle.
        /// </summary>
        [DllImport("pubapi.dll", ExactSpelling = true, CharSet = CharSet.Ansi, CallingConvention = CallingConvention.StdCall, EntryPoint = "_VGetTestHandle@8")]
        static extern IntPtr TestGet(int index, IntPtr handle);

        /// <summary>
        /// The statement text is marshaled as an ANSI string. A zero returned handle is mapped to
        /// null by TestInsert.
        /// </summary>
        [DllImport("pubapi.dll", ExactSpelling = true, CharSet = CharSet.Ansi, CallingConvention = CallingConvention.StdCall, EntryPoint = "_VInsertNewStatementBeforeIndex@8")]
        static extern IntPtr TestInsertUta(int index, String statement);

        [DllImport("pubapi.dll", ExactSpelling = true, CharSet = CharSet.Ansi, CallingConvention = CallingConvention.StdCall, EntryPoint = "_VCutStmt@4")]
        static extern void TestRemoveUta(int lineNumber);

        [DllImport("pubapi.dll", ExactSpelling = true, CharSet = CharSet.Ansi, CallingConvention = CallingConvention.StdCall, EntryPoint = "_VIsThreading@0")]
        static extern bool IsThreadingUta();

        /// <summary>
        /// Public, unlike its neighbours, so callers holding their own test-suite handle can cut a
        /// statement without going through HandleGet.
        /// </summary>
        [DllImport("seq.dll", ExactSpelling = true, CharSet = CharSet.Ansi, CallingConvention = CallingConvention.Cdecl, EntryPoint = "cutStmt")]
        public static extern IntPtr TestCutUta(IntPtr testsuiteHandle, int index);

        [DllImport("seq.dll", ExactSpelling = true, CharSet = CharSet.Ansi, CallingConvention = CallingConvention.Cdecl, EntryPoint = "pasteStmt")]
        static extern int TestPaste(IntPtr testsuiteHandle, int index, IntPtr testHandle);

        [DllImport("seq.dll", ExactSpelling = true, CharSet = CharSet.Ansi, CallingConvention = CallingConvention.Cdecl, EntryPoint = "reindent")]
        static extern int TestDisplayReindent(IntPtr testsuiteHandle, int startIndex);

        [DllImport("pubapi.dll", ExactSpelling = true, CharSet = CharSet.Ansi, CallingConvention = CallingConvention.StdCall, EntryPoint = "_VGetSelector@0")]
        static extern IntPtr GetSelectorUta();

        [DllImport("pubapi.dll", ExactSpelling = true, CharSet = CharSet.Ansi, CallingConvention = CallingConvention.StdCall, EntryPoint = "_VSetSelector@4")]
        static extern bool SetSelectorUta(string selectorName);

        /// <summary>
        /// The count is returned as an unsigned 16-bit value, so it ranges from 0 to 65535, and
        /// GetSelectorArraySize passes it on without widening.
        /// </summary>
        [DllImport("pubapi.dll", ExactSpelling = true, CharSet = CharSet.Ansi, CallingConvention = CallingConvention.StdCall, EntryPoint = "_VGetSelectorArraySize@0")]
        static extern ushort GetSelectorArraySizeUta();

        [DllImport("pubapi.dll", ExactSpelling = true, CharSet = CharSet.Ansi, CallingConvention = CallingConvention.StdCall, EntryPoint = "_VGetSelectorAt@4")]
        static extern IntPtr GetSelectorAtUta(int index);

        [DllImport("pubapi.dll", ExactSpelling = true, CharSet = CharSet.Ansi, CallingConvention = CallingConvention.StdCall, EntryPoint = "_VIsMultiUutTestplan@0")]
        static extern bool IsMultiUut();

        /// <summary>
        /// The min and max position ids come from the native side. The posId arguments of the later
        /// multi-UUT and count calls are not checked against them here.
        /// </summary>
        [DllImport("pubapi.dll", ExactSpelling = true, CharSet = CharSet.Ansi, CallingConvention = CallingConvention.StdCall, EntryPoint = "_VGetMultiUutMaxPosId@0")]
        static extern int GetUutMaxPosId();

        [DllImport("pubapi.dll", ExactSpelling = true, CharSet = CharSet.Ansi, CallingConvention = CallingConvention.StdCall, EntryPoint = "_VGetMultiUutMinPosId@0")]
        static extern int GetUutMinPosId();

        [DllImport("pubapi.dll", ExactSpelling = true, CharSet = CharSet.Ansi, CallingConvention = CallingConvention.StdCall, EntryPoint = "_VGetMultiUutPosName@4")]
        static extern IntPtr GetUutPosName(int posId);

        [DllImport("pubapi.dll", ExactSpelling = true, CharSet = CharSet.Ansi, CallingConvention = CallingConvention.StdCall, EntryPoint = "_VGetMultiUutSerialNumber@4")]
        static extern IntPtr GetUutSerialNumber(int posId);

        [DllImport("pubapi.dll", ExactSpelling = true, CharSet = CharSet.Ansi, CallingConvention = CallingConvention.StdCall, EntryPoint = "_VSetMultiUutSerialNumber@8")]
        static extern IntPtr SetUutSerialNumber(int posId, string serialNo);

        [DllImport("pubapi.dll", ExactSpelling = true, CharSet = CharSet.Ansi, CallingConvention = CallingConvention.StdCall, EntryPoint = "_VGetMultiUutPositionJudgment@4")]
        static extern ushort GetUutPositionJudgment(int posId);

        [DllImport("pubapi.dll", ExactSpelling = true, CharSet = CharSet.Ansi, CallingConvention = CallingConvention.StdCall, EntryPoint = "_VGetTestplanPassCount@4")]
        static extern int GetPassCount(int posId);

        [DllImport("pubapi.dll", ExactSpelling = true, CharSet = CharSet.Ansi, CallingConvention = CallingConvention.StdCall, EntryPoint = "_VGetTestplanFailureCount@4")]
        static extern int GetFailureCount(int posId);

        [DllImport("pubapi.dll", ExactSpelling = true, CharSet = CharSet.Ansi, CallingConvention = CallingConvention.StdCall, EntryPoint = "_VGetCountedLoops@0")]
        static extern int GetTestplanLoopCount();

        /// <summary>
        /// Delegates to Sequence.TestCountGet with a zero handle instead of a handle from
        /// HandleGet. It therefore does not throw when no test-suite handle exists.
        /// </summary>
        public static int TestCountGet()
        {
            return Sequence.TestCountGet(IntPtr.Zero);
        }

        public static CyreLinTestplan HandleGet()
        {
            // A zero native handle becomes null. The seq.dll wrappers below read Handle on this
            // result without a check, so they throw NullReferenceException when it is null.
            IntPtr handle = HandleGetUta();
            if ( handle == IntPtr.Zero )
            {
                return null;
            }
            return new CyreLinTestplan(handle);
        }

        public static int Load(string path)
        {
            // The native int status is returned unchanged; its meaning is defined by the native
            // library.
            return LoadUta(path);
        }

        public static int Unload()
        {
            return UnloadUta();
        }

        public static void CloseAllUsedThreads()
        {
            CloseAllUsedThreadsUta();
        }

        public static bool Save(string path)
        {
            return SaveUta(path);
        }

        public static string NameGet()
        {
            IntPtr ptr = NameGetUta();
            // The native ANSI name is copied into a new managed string, and a zero pointer yields
            // null.
            string str = Marshal.PtrToStringAnsi(ptr);
            return str;
        }

        public static void TestSelect(int index)
        {
            TestSelectUta(index);
        }

        public static CyreLinTest TestSelectedGet()
        {
            IntPtr handle = TestSelectedGetUta();
            if (handle == IntPtr.Zero)
            {
                return null;
            }
            return new CyreLinTest(handle);
        }

        public static void TestActivate(int index)
        {
            // The handle is fetched on every call and never cached, so activation targets
            // whichever test suite HandleGet reports at that moment.
            CyreLinTestplan testplan = HandleGet();
            TestActivate(testplan.Handle, index);
        }

        public static CyreLinTest TestActivatedGet()
        {
            CyreLinTestplan testplan = HandleGet();
            // A zero activated-statement handle maps to null, the same as the selected-statement
            // getter above.
            IntPtr handle = TestActivatedGet(testplan.Handle);
            if (handle == IntPtr.Zero)
            {
                return null;
            }
            return new CyreLinTest(handle);
        }

        public static CyreLinTest TestGet(int index)
        {
            // The native call receives IntPtr.Zero as its handle argument. A zero result maps to
            // null, so an out-of-range index that yields no handle gives null.
            IntPtr handle = TestGet(index, IntPtr.Zero);
            if (handle == IntPtr.Zero)
            {
                return null;
            }
            return new CyreLinTest(handle);
        }

        public static CyreLinTest TestInsert(int index, string statement)
        {
            IntPtr handle = TestInsertUta(index, statement);
            if (handle == IntPtr.Zero)
            {
                return null;
            }
            return new CyreLinTest(handle);
        }

        public static void TestRemove(int index)
        {
            // The index is forwarded as the native lineNumber argument. Unlike TestCut, this call
            // takes no test-suite handle and returns no statement handle.
            TestRemoveUta(index);
        }

        public static bool IsThreading()
        {
            return IsThreadingUta();
        }

        /// <summary>
        /// Requires a loaded test plan. The returned CyreLinTest wraps the cut statement and can be
        /// passed to TestPaste.
        /// </summary>
        public static CyreLinTest TestCut(int index)
        {
            // HandleGet is evaluated before the cut. A zero cut result maps to null, and passing
            // that null on to TestPaste throws when TestPaste reads its Handle.
            CyreLinTestplan testplan = HandleGet();
            IntPtr handle = TestCutUta(testplan.Handle, index);
            if (handle == IntPtr.Zero)
            {
                return null;
            }
            return new CyreLinTest(handle);
        }

        public static int TestPaste(int index, CyreLinTest handle)
        {
            CyreLinTestplan testplan = HandleGet();
            // Both the plan handle and the statement handle are read without null checks. A null
            // CyreLinTest or an absent plan therefore throws NullReferenceException before the
            // native call, and the native int result is returned unchanged.
            return TestPaste(testplan.Handle, index, handle.Handle);
        }

        public static int TestDisplayReindent(int startIndex)
        {
            CyreLinTestplan testplan = HandleGet();
            // startIndex goes to the native reindent call unchanged, and its int result is passed
            // back as is.
            int i = TestDisplayReindent(testplan.Handle, startIndex);
            return i;
        }

        public static string GetSelector()
        {
            // The current selector name is copied from the native ANSI pointer, and a zero pointer
            // gives null.
            IntPtr ptr = GetSelectorUta();
            string str = Marshal.PtrToStringAnsi(ptr);
            return str;
        }

        public static bool SetSelector(string selectorName)
        {
            // The selector name is marshaled as ANSI. The bool result follows 4-byte BOOL
            // marshaling, so any nonzero native value is true.
            return SetSelectorUta(selectorName);
        }

        public static ushort GetSelectorArraySize()
        {
            return GetSelectorArraySizeUta();
        }

        public static string GetSelectorAt(int index)
        {
            // The index is passed straight through. Each call copies the native ANSI name into a
            // new managed string, and a zero pointer yields null.
            IntPtr ptr = GetSelectorAtUta(index);
            string str = Marshal.PtrToStringAnsi(ptr);
            return str;
        }

        public static bool IsMultiUutTestplan()
        {
            // Returns the native flag, marshaled as a 4-byte BOOL, without caching it.
            return IsMultiUut();
        }

        public static int GetMultiUutMaxPosId()
        {
            return GetUutMaxPosId();
        }

        public static int GetMultiUutMinPosId()
        {
            return GetUutMinPosId();
        }

        public static string GetMultiUutPosName(int posId)
        {
            // The posId is forwarded unchecked, and the position name is copied from ANSI, with a
            // zero pointer giving null.
            IntPtr ptr = GetUutPosName(posId);
            string str = Marshal.PtrToStringAnsi(ptr);
            return str;
        }

        public static string GetMultiUutSerialNumber(int posId)
        {
            // The serial number is read back as an ANSI string, and a zero pointer gives null.
            IntPtr ptr = GetUutSerialNumber(posId);
            string str = Marshal.PtrToStringAnsi(ptr);
            return str;
        }

        public static void SetMultiUutSerialNumber(int posId, string serialNo)
        {
            SetUutSerialNumber(posId, serialNo);
        }

        public static ushort GetMultiUutPositionJudgment(int posId)
        {
            // The judgment comes back as a raw ushort and is not translated here.
            return GetUutPositionJudgment(posId);
        }

        public static int GetTestplanPassCount(int posId)
        {
            // Pass and failure counts are queried per posId and returned as native ints without
            // range checks.
            return GetPassCount(posId);
        }

        public static int GetTestplanFailureCount(int posId)
        {
            return GetFailureCount(posId);
        }

        public static int GetCountedLoops()
        {
            // Unlike the pass and failure counts, this query takes no position id, and the native
            // int is returned unchanged.
            return GetTestplanLoopCount();
        }
    }
}
