/*
 * Wraps pubapi.dll, utacore.dll and seq.dll calls that read and change one test statement. These
 * cover its judgment, skip and breakpoint flags, name and text, and its actions, as well as
 * running it, copying it and reaching its sequence and local parameter blocks. Public methods take
 * a CyreLinTest, but several translate it first. The breakpoint and text calls turn it into a
 * statement line via IndexGet. The action removal and move methods, Copy and the parameter-block
 * getters turn it into a CyreLinUtaTest via UtaTestHandleGet. Zero native handles become null, and
 * a missing UtaTest becomes 0 where the method returns int. Calls into seq.dll use Cdecl; the rest
 * use StdCall.
 */
using System;
using System.Runtime.InteropServices;
using System.Text;

/// <summary>
/// Interop
/// </summary>
namespace Agilent.TestExecSL.CInterop
{
    /// <summary>
    /// .NET wrapper interop methods for UtaTest.cs
    /// </summary>
	public class Test
	{
		/// <summary>
		/// JudgmentGet and JudgmentGetEx return the export's raw int; the Ex form also forwards
		/// posId unchanged.
		/// </summary>
		[DllImport("pubapi.dll", EntryPoint = "_VTestJudgment@4", ExactSpelling = true, CharSet = CharSet.Ansi, CallingConvention = CallingConvention.StdCall)]
		private static extern int JudgmentGet(IntPtr handle);

		[DllImport("pubapi.dll", EntryPoint = "_VTestJudgmentEx@8", ExactSpelling = true, CharSet = CharSet.Ansi, CallingConvention = CallingConvention.StdCall)]
		private static extern int JudgmentGetExUta(IntPtr handle, int posId);

		/// <summary>
		/// The breakpoint exports take a statement line index, not a test handle; BreakpointGet and
		/// BreakpointSet supply it from IndexGet.
		/// </summary>
		[DllImport("pubapi.dll", EntryPoint = "_VGetBreakpointFlag@4", ExactSpelling = true, CharSet = CharSet.Ansi, CallingConvention = CallingConvention.StdCall)]
		private static extern int BreakpointGetUta(uint index);

		[DllImport("pubapi.dll", EntryPoint = "_VSetBreakpointFlag@8", ExactSpelling = true, CharSet = CharSet.Ansi, CallingConvention = CallingConvention.StdCall)]
		private static extern int BreakpointSetUta(uint index, uint value);

		[DllImport("pubapi.dll", EntryPoint = "_VGetTestSkip@4", ExactSpelling = true, CharSet = CharSet.Ansi, CallingConvention = CallingConvention.StdCall)]
		private static extern int SkipGetUta(IntPtr handle);

		[DllImport("pubapi.dll", EntryPoint = "_VSetTestSkip@8", ExactSpelling = true, CharSet = CharSet.Ansi, CallingConvention = CallingConvention.StdCall)]
		private static extern int SkipSetUta(IntPtr handle, bool value);

		[DllImport("pubapi.dll", EntryPoint = "_VGetActionHandleAt@8", ExactSpelling = true, CharSet = CharSet.Ansi, CallingConvention = CallingConvention.StdCall)]
		private static extern IntPtr ActionGet(IntPtr handle, int index);

		[DllImport("pubapi.dll", EntryPoint = "_VGetActionNameAt@8", ExactSpelling = true, CharSet = CharSet.Ansi, CallingConvention = CallingConvention.StdCall)]
		private static extern IntPtr ActionNameGet(IntPtr handle, int index);

		[DllImport("pubapi.dll", EntryPoint = "_VGetNumActions@4", ExactSpelling = true, CharSet = CharSet.Ansi, CallingConvention = CallingConvention.StdCall)]
		private static extern int ActionCountGet(IntPtr handle);

		[DllImport("pubapi.dll", EntryPoint = "_VInsertActionBeforeIndex@12", ExactSpelling = true, CharSet = CharSet.Ansi, CallingConvention = CallingConvention.StdCall)]
        private static extern int ActionInsert(IntPtr handle, int index, string actionName);

		/// <summary>
		/// These three utacore exports work on the UtaTest handle plus a selector handle rather
		/// than on the statement handle.
		/// </summary>
		[DllImport("utacore.dll", EntryPoint = "_UtaTestReleaseAction@12", ExactSpelling = true, CharSet = CharSet.Ansi, CallingConvention = CallingConvention.StdCall)]
		private static extern int ActionRemove(IntPtr handle, IntPtr testSelector, int index);

		[DllImport("utacore.dll", EntryPoint = "_UtaTestMoveActionUp@12", ExactSpelling = true, CharSet = CharSet.Ansi, CallingConvention = CallingConvention.StdCall)]
		private static extern int ActionMoveUp(IntPtr handle, IntPtr testSelector, int index);

		[DllImport("utacore.dll", EntryPoint = "_UtaTestMoveActionDown@12", ExactSpelling = true, CharSet = CharSet.Ansi, CallingConvention = CallingConvention.StdCall)]
		private static extern int ActionMoveDown(IntPtr handle, IntPtr testSelector, int index);

		[DllImport("pubapi.dll", EntryPoint = "_VGetTestName@4", ExactSpelling = true, CharSet = CharSet.Ansi, CallingConvention = CallingConvention.StdCall)]
		private static extern IntPtr NameGet(IntPtr handle);

		[DllImport("pubapi.dll", EntryPoint = "_VSetTestName@8", ExactSpelling = true, CharSet = CharSet.Ansi, CallingConvention = CallingConvention.StdCall)]
		private static extern bool NameSet(IntPtr handle, string name);

		[DllImport("pubapi.dll", EntryPoint = "_VGetTestText@4", ExactSpelling = true, CharSet = CharSet.Ansi, CallingConvention = CallingConvention.StdCall)]
		private static extern IntPtr TextGet(IntPtr handle);

		/// <summary>
		/// This Cdecl export is addressed by plan handle and line instead of by test handle;
		/// TextSet passes the test plan handle and the line from IndexGet.
		/// </summary>
		[DllImport("seq.dll", EntryPoint = "setLineText", ExactSpelling = true, CharSet = CharSet.Ansi, CallingConvention = CallingConvention.Cdecl)]
		private static extern uint TextSet(IntPtr handle, int line, string text);

		/// <summary>
		/// Fills a caller-supplied StringBuilder and reports a length through the out parameter.
		/// </summary>
		[DllImport("seq.dll", EntryPoint = "getDisplayText", ExactSpelling = true, CharSet = CharSet.Ansi, CallingConvention = CallingConvention.Cdecl)]
		private static extern uint DisplayTextGet(IntPtr testsuiteHandle, int index, StringBuilder text, out int stringLength);

		[DllImport("pubapi.dll", EntryPoint = "_VRunTest@4", ExactSpelling = true, CharSet = CharSet.Ansi, CallingConvention = CallingConvention.StdCall)]
		private static extern int Run(IntPtr handle);

		[DllImport("pubapi.dll", EntryPoint = "_VRunTestNoBlock@4", ExactSpelling = true, CharSet = CharSet.Ansi, CallingConvention = CallingConvention.StdCall)]
		private static extern void RunNoBlock(IntPtr handle);

		/// <summary>
		/// Marshals the native int straight into TestType, so statement codes with no named member
		/// arrive as bare numbers.
		/// </summary>
		[DllImport("pubapi.dll", EntryPoint = "_VGetStatementType@4", ExactSpelling = true, CharSet = CharSet.Ansi, CallingConvention = CallingConvention.StdCall)]
		private static extern Test.TestType TypeGet(IntPtr handle);

		[DllImport("pubapi.dll", EntryPoint = "_VFindStmtLine@4", ExactSpelling = true, CharSet = CharSet.Ansi, CallingConvention = CallingConvention.StdCall)]
		private static extern int IndexGet(IntPtr handle);

		[DllImport("utacore.dll", EntryPoint = "_UtaTestCopy@4", ExactSpelling = true, CharSet = CharSet.Ansi, CallingConvention = CallingConvention.StdCall)]
		public static extern IntPtr Copy(IntPtr hTest);

		/// <summary>
		/// Imported by ordinal rather than by name and called with Cdecl; unlike Copy, it takes the
		/// statement handle directly.
		/// </summary>
		[DllImport("seq.dll", CharSet = CharSet.Ansi, CallingConvention = CallingConvention.Cdecl, EntryPoint = "#16", ExactSpelling = true)]
		public static extern IntPtr CopyStatement(IntPtr hTest);

		[DllImport("pubapi.dll", EntryPoint = "_VGetUtaTest@4", ExactSpelling = true, CharSet = CharSet.Ansi, CallingConvention = CallingConvention.StdCall)]
		private static extern IntPtr UtaTestHandleGet(IntPtr handle);

		[DllImport("utacore.dll", EntryPoint = "_UtaTestGetSequenceParmsPbDef@4", ExactSpelling = true, CharSet = CharSet.Ansi, CallingConvention = CallingConvention.StdCall)]
		private static extern IntPtr SequenceParmsGet(IntPtr handle);

		[DllImport("utacore.dll", EntryPoint = "_UtaTestGetLocPbDef@4", ExactSpelling = true, CharSet = CharSet.Ansi, CallingConvention = CallingConvention.StdCall)]
		private static extern IntPtr LocalsParmsGet(IntPtr handle);

		public static int JudgmentGet(CyreLinTest handle)
		{
			return JudgmentGet(handle.Handle);
		}

		public static int JudgmentGetEx(CyreLinTest handle, int posId)
		{
			return JudgmentGetExUta(handle.Handle, posId);
		}

		/// <summary>
		/// Finds the statement's line with IndexGet and casts it to uint for the export.
		/// </summary>
		public static int BreakpointGet(CyreLinTest handle)
		{
			int index = IndexGet(handle.Handle);
			return BreakpointGetUta((uint)index);
		}

		/// <summary>
		/// Both the line and the flag value are cast to uint, so a value of -1 reaches the export
		/// as 4294967295.
		/// </summary>
		public static int BreakpointSet(CyreLinTest handle, int value)
		{
			int index = IndexGet(handle.Handle);
			return BreakpointSetUta((uint)index, (uint)value);
		}

		public static int SkipGet(CyreLinTest handle)
		{
			return SkipGetUta(handle.Handle);
		}

		/// <summary>
		/// value is marshaled as a 4-byte Win32 BOOL, the default for bool in P/Invoke.
		/// </summary>
		public static int SkipSet(CyreLinTest handle, bool value)
		{
			return SkipSetUta(handle.Handle, value);
		}

		/// <summary>
		/// A zero action handle from the export gives null instead of a CyreLinAction.
		/// </summary>
		public static CyreLinAction ActionGet(CyreLinTest handle, int index)
		{
			IntPtr actionHandle = ActionGet(handle.Handle, index);
			if (actionHandle == IntPtr.Zero)
			{
				return null;
			}
			return new CyreLinAction(actionHandle);
		}

		public static string ActionNameGet(CyreLinTest handle, int index)
		{
			IntPtr namePtr = ActionNameGet(handle.Handle, index);
			return Marshal.PtrToStringAnsi(namePtr);
		}

		public static int ActionCountGet(CyreLinTest handle)
		{
			return ActionCountGet(handle.Handle);
		}

		public static int ActionInsert(CyreLinTest handle, int index, string actionName)
		{
			return ActionInsert(handle.Handle, index, actionName);
		}

		/// <summary>
		/// First resolves the UtaTest behind the statement and returns 0 if there is none. It then
		/// passes the UtaTest handle, the selector from Application.SelectorCurrentGet and the
		/// index. ActionMoveUp and ActionMoveDown follow the same steps.
		/// </summary>
		public static int ActionRemove(CyreLinTest handle, int index)
		{
			CyreLinUtaTest utaTest = UtaTestHandleGet(handle);
			if (utaTest == null)
			{
				return 0;
			}
			return ActionRemove(utaTest.Handle, Application.SelectorCurrentGet().Handle, index);
		}

		public static int ActionMoveUp(CyreLinTest handle, int index)
		{
			CyreLinUtaTest utaTest = UtaTestHandleGet(handle);
			if (utaTest == null)
			{
				return 0;
			}
			return ActionMoveUp(utaTest.Handle, Application.SelectorCurrentGet().Handle, index);
		}

		public static int ActionMoveDown(CyreLinTest handle, int index)
		{
			CyreLinUtaTest utaTest = UtaTestHandleGet(handle);
			if (utaTest == null)
			{
				return 0;
			}
			return ActionMoveDown(utaTest.Handle, Application.SelectorCurrentGet().Handle, index);
		}

		public static string NameGet(CyreLinTest handle)
		{
			IntPtr namePtr = NameGet(handle.Handle);
			return Marshal.PtrToStringAnsi(namePtr);
		}

		/// <summary>
		/// name is marshaled as ANSI, and the export's bool result is returned unchanged.
		/// </summary>
		public static bool NameSet(CyreLinTest handle, string name)
		{
			return NameSet(handle.Handle, name);
		}

		public static string TextGet(CyreLinTest handle)
		{
			IntPtr textPtr = TextGet(handle.Handle);
			return Marshal.PtrToStringAnsi(textPtr);
		}

		/// <summary>
		/// Gets the plan handle from Testplan.HandleGet and the statement line from IndexGet,
		/// because the seq.dll export finds the text by plan and line; its uint result is passed
		/// back unchanged.
		/// </summary>
		public static uint TextSet(CyreLinTest handle, string text)
		{
			CyreLinTestplan testplan = Testplan.HandleGet();
			int line = IndexGet(handle.Handle);
			return TextSet(testplan.Handle, line, text);
		}

		/// <summary>
		/// Uses the same plan and line lookup as TextSet, then reads into a StringBuilder of 256
		/// characters and returns what the export wrote there.
		/// </summary>
		public static string DisplayTextGet(CyreLinTest handle)
		{
			CyreLinTestplan testplan = Testplan.HandleGet();
			int index = IndexGet(handle);
			StringBuilder text = new StringBuilder(256);
			int stringLength;
			DisplayTextGet(testplan.Handle, index, text, out stringLength);
			return text.ToString();
		}

		public static int Run(CyreLinTest handle)
		{
			return Run(handle.Handle);
		}

		public static void RunNoBlock(CyreLinTest handle)
		{
			RunNoBlock(handle.Handle);
		}

		public static Test.TestType TypeGet(CyreLinTest handle)
		{
			return TypeGet(handle.Handle);
		}

		/// <summary>
		/// This is the public form of the line lookup that the breakpoint and text methods perform.
		/// </summary>
		public static int IndexGet(CyreLinTest handle)
		{
			return IndexGet(handle.Handle);
		}

		/// <summary>
		/// Copies at the UtaTest level: it resolves the UtaTest first and then copies it with the
		/// utacore export. A missing UtaTest or a zero copy handle gives null, and the result is a
		/// CyreLinUtaTest rather than a CyreLinTest.
		/// </summary>
		public static CyreLinUtaTest Copy(CyreLinTest handle)
		{
			CyreLinUtaTest utaTest = UtaTestHandleGet(handle);
			if (utaTest == null)
			{
				return null;
			}
			IntPtr copyHandle = Copy(utaTest.Handle);
			if (copyHandle == IntPtr.Zero)
			{
				return null;
			}
			return new CyreLinUtaTest(copyHandle);
		}

		/// <summary>
		/// Copies the statement itself through the seq.dll ordinal export and wraps the new handle
		/// as a CyreLinTest.
		/// </summary>
		public static CyreLinTest CopyStatement(CyreLinTest handle)
		{
			IntPtr copyHandle = CopyStatement(handle.Handle);
			if (copyHandle == IntPtr.Zero)
			{
				return null;
			}
			return new CyreLinTest(copyHandle);
		}

		/// <summary>
		/// This is the shared first step for the action edits, Copy and both parameter-block
		/// getters; its null result is what those callers turn into 0 or null.
		/// </summary>
		public static CyreLinUtaTest UtaTestHandleGet(CyreLinTest handle)
		{
			IntPtr utaTestHandle = UtaTestHandleGet(handle.Handle);
			if (utaTestHandle == IntPtr.Zero)
			{
				return null;
			}
			return new CyreLinUtaTest(utaTestHandle);
		}

		/// <summary>
		/// Two lookups, either of which can end in null: first the UtaTest, then its sequence
		/// parameter block. LocalsParmsGet below follows the same path with the locals export.
		/// </summary>
		public static CyreLinParmBlock SequenceParmsGet(CyreLinTest handle)
		{
			CyreLinUtaTest utaTest = UtaTestHandleGet(handle);
			if (utaTest == null)
			{
				return null;
			}
			IntPtr parmBlockHandle = SequenceParmsGet(utaTest.Handle);
			if (parmBlockHandle == IntPtr.Zero)
			{
				return null;
			}
			return new CyreLinParmBlock(parmBlockHandle);
		}

		public static CyreLinParmBlock LocalsParmsGet(CyreLinTest handle)
		{
			CyreLinUtaTest utaTest = UtaTestHandleGet(handle);
			if (utaTest == null)
			{
				return null;
			}
			IntPtr parmBlockHandle = LocalsParmsGet(utaTest.Handle);
			if (parmBlockHandle == IntPtr.Zero)
			{
				return null;
			}
			return new CyreLinParmBlock(parmBlockHandle);
		}

		/// <summary>
		/// Int-backed to match the statement type export. The numbering has gaps, for example
		/// nothing is named 9 to 11, so such codes stay numeric after marshaling.
		/// </summary>
		public enum TestType : int
		{
			UnknownStmt = 0,
			CommentStmt = 1,
			IfthenStmt = 2,
			ElseStmt = 3,
			EndifStmt = 4,
			ForToStmt = 5,
			ForInStmt = 6,
			NextStmt = 7,
			AssignStmt = 8,
			CallStmt = 12,
			LoopStmt = 21,
			ExitifStmt = 22,
			EndloopStmt = 23,
			TestStmt = 27,
			TestGrp = 28,
			EndTestGrp = 29,
			WaitThreadStmt = 30,
		}
	}
}
