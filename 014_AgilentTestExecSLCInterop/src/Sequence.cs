/*
 * Wraps pubapi.dll and utacore.dll calls that run, stop, abort and query the sequence engine, and
 * that look up tests and sequence names. Most methods take no handle and act on whatever state the
 * native side holds. Those that need one take a CyreLinSequence and pass its Handle. Results come
 * back in three forms: raw ints, ANSI string pointers copied into managed strings, or enums whose
 * underlying types match the export's return width so values map without conversion. TestFind
 * turns a non-zero handle into a CyreLinTest and a zero handle into null.
 */
using System;
using System.ComponentModel;
using System.Runtime.InteropServices;
using System.Text;

namespace Agilent.TestExecSL.CInterop
{
    public class Sequence
	{
        /// <summary>
        /// .NET wrapper interop methods for UtaSequence.cs
        /// </summary>
        [DllImport("pubapi.dll", EntryPoint = "_VGetState@0", ExactSpelling = true, CharSet = CharSet.Ansi, CallingConvention = CallingConvention.StdCall)]
		private static extern States StateGetUta();

		/// <summary>
		/// Returns the run status as a 16-bit value, which matches the ushort base of ResultStatus.
		/// </summary>
		[DllImport("pubapi.dll", EntryPoint = "_VRunSequence@4", ExactSpelling = true, CharSet = CharSet.Ansi, CallingConvention = CallingConvention.StdCall)]
		private static extern ushort Run(IntPtr seq);

		[DllImport("pubapi.dll", EntryPoint = "_VRunSequenceNoBlock@4", ExactSpelling = true, CharSet = CharSet.Ansi, CallingConvention = CallingConvention.StdCall)]
		private static extern void RunNoBlock(IntPtr seq);

		[DllImport("pubapi.dll", EntryPoint = "_VStopSequence@0", ExactSpelling = true, CharSet = CharSet.Ansi, CallingConvention = CallingConvention.StdCall)]
		private static extern int StopUta();

		[DllImport("pubapi.dll", EntryPoint = "_VGetCurrentSeqName@0", ExactSpelling = true, CharSet = CharSet.Ansi, CallingConvention = CallingConvention.StdCall)]
		private static extern IntPtr NameGetUta();

		/// <summary>
		/// The buffer size is declared as a 32-bit int, matching the 16-byte argument suffix of
		/// the export.
		/// </summary>
		[DllImport("pubapi.dll", EntryPoint = "_VGetSubContext@16", ExactSpelling = true, CharSet = CharSet.Ansi, CallingConvention = CallingConvention.StdCall)]
		private static extern void VGetSubContext(IntPtr sequence, StringBuilder subName, StringBuilder callName, int buffSize);

		[DllImport("pubapi.dll", EntryPoint = "_VGetSeqName@4", ExactSpelling = true, CharSet = CharSet.Ansi, CallingConvention = CallingConvention.StdCall)]
		private static extern IntPtr SeqNameGetUta(IntPtr hSeq);

		/// <summary>
		/// This public extern takes a raw handle; the parameterless public overload below calls it
		/// with a zero handle.
		/// </summary>
		[DllImport("pubapi.dll", EntryPoint = "_VGetSequenceStatementCount@4", ExactSpelling = true, CharSet = CharSet.Ansi, CallingConvention = CallingConvention.StdCall)]
		public static extern int TestCountGet(IntPtr hSeq);

		[DllImport("pubapi.dll", EntryPoint = "_VFindTest@8", ExactSpelling = true, CharSet = CharSet.Ansi, CallingConvention = CallingConvention.StdCall)]
		private static extern IntPtr TestFindUta(string sequenceName, string testName);

		[DllImport("pubapi.dll", EntryPoint = "_VGetCurrentSubName@0", ExactSpelling = true, CharSet = CharSet.Ansi, CallingConvention = CallingConvention.StdCall)]
		private static extern IntPtr SubSequenceNameGetUta();

		[DllImport("utacore.dll", EntryPoint = "_UtaIsOperatorAbort@0", ExactSpelling = true, CharSet = CharSet.Ansi, CallingConvention = CallingConvention.StdCall)]
		[EditorBrowsable(EditorBrowsableState.Never)]
		private static extern bool IsOperatorAbortUta();
		[DllImport("utacore.dll", EntryPoint = "_UtaKeepAlive@0", ExactSpelling = true, CharSet = CharSet.Ansi, CallingConvention = CallingConvention.StdCall)]
		private static extern bool KeepAliveUta();

		[DllImport("pubapi.dll", EntryPoint = "_VAbortSequence@0", ExactSpelling = true, CharSet = CharSet.Ansi, CallingConvention = CallingConvention.StdCall)]
		private static extern int AbortUta();

		public static States StateGet()
		{
			return StateGetUta();
		}

		/// <summary>
		/// Starts the run with a zero sequence handle and waits for the export to return. The
		/// ushort result is cast to ResultStatus: for example, 65532 becomes AbortRequested, while
		/// a value with no named member, such as 8, stays a bare number.
		/// </summary>
		public static ResultStatus Run()
		{
			return (ResultStatus)Run(IntPtr.Zero);
		}

		/// <summary>
		/// Uses the same zero handle as Run, but the export returns nothing, so this call gives no
		/// status; StateGet reports the engine state separately.
		/// </summary>
		public static void RunNoBlock()
		{
			RunNoBlock(IntPtr.Zero);
		}

		/// <summary>
		/// Returns the export's int unchanged; Abort below does the same with its own export.
		/// </summary>
		public static int Stop()
		{
			return StopUta();
		}

		public static string NameGet()
		{
			IntPtr namePtr = NameGetUta();
			return Marshal.PtrToStringAnsi(namePtr);
		}

		/// <summary>
		/// Allocates two StringBuilders of 2048 characters and passes that one capacity for both,
		/// so the export sees the same limit for each name. Both builders are read into the out
		/// parameters after the call returns.
		/// </summary>
		public static void SubContextGet(CyreLinSequence sequence, out string subName, out string callName)
		{
			int bufferSize = 2048;
			StringBuilder subNameBuffer = new StringBuilder(bufferSize);
			StringBuilder callNameBuffer = new StringBuilder(bufferSize);
			VGetSubContext(sequence.Handle, subNameBuffer, callNameBuffer, bufferSize);
			subName = subNameBuffer.ToString();
			callName = callNameBuffer.ToString();
		}

		public static string SeqNameGet(CyreLinSequence hSeq)
		{
			IntPtr namePtr = SeqNameGetUta(hSeq.Handle);
			return Marshal.PtrToStringAnsi(namePtr);
		}

		public static int TestCountGet()
		{
			return TestCountGet(IntPtr.Zero);
		}

		/// <summary>
		/// Both names are marshaled as ANSI strings; a zero test handle from the export gives null.
		/// </summary>
		public static CyreLinTest TestFind(string sequenceName, string testName)
		{
			IntPtr testHandle = TestFindUta(sequenceName, testName);
			if (testHandle == IntPtr.Zero)
			{
				return null;
			}
			return new CyreLinTest(testHandle);
		}

		public static string SubSequenceNameGet()
		{
			IntPtr namePtr = SubSequenceNameGetUta();
			return Marshal.PtrToStringAnsi(namePtr);
		}

		public static bool IsOperatorAbort()
		{
			return IsOperatorAbortUta();
		}

		public static bool KeepAlive()
		{
			return KeepAliveUta();
		}

		public static int Abort()
		{
			return AbortUta();
		}

		/// <summary>
		/// Backed by ushort so the cast in Run keeps every value the export can return; only the
		/// listed values have names.
		/// </summary>
		public enum ResultStatus : ushort
		{
			Ok = 0,
			HaltNoError = 1,
			BreakpointHalt = 2,
			StepHalt = 3,
			UserStop = 4,
			UserPause = 5,
			PrerunError = 6,
			LimitError = 7,
			CurrentlyExecuting = 10,
			ExceptionHalt = 65533,
			AbortRequested = 65532,
		}

		/// <summary>
		/// Backed by int to match the return type of the state export, which marshals straight into
		/// this enum.
		/// </summary>
		public enum States : int
		{
			Unknown = 0,
			InitState = 1,
			EmptyState = 2,
			FixtureLoadedState = 3,
			TestsuiteLoadedState = 4,
			PrerunState = 5,
			SequencingState = 6,
			VRunningState = 7,
			TestExecutingState = 8,
			ReportingState = 9,
		}
	}
}
