/*
 * Connects native event notifications from pubapi.dll to managed handlers, with one set of members
 * per event. For each event a Register method does five things: it stores the caller's handler in
 * a static field, wraps a private On method in a new delegate, keeps that wrapper in a second
 * static field, hands the wrapper back through an out parameter, and passes it to the native
 * register import, returning the native int unchanged. When native code fires the event, the
 * wrapper's On method forwards the arguments to the stored handler. Where the public delegate uses
 * CyreLinTest or CyreLinSequence, raw pointers are first wrapped in new objects of those types.
 * Each UnRegister method passes the stored wrapper, not its argument, to the native unregister
 * import, so it relies on an earlier Register for the same event having set that field.
 * TestBeginEx and TestBeginEx1 differ: they keep a multicast list of handlers and reuse one
 * wrapper.
 */
using System;
using System.Runtime.InteropServices;

namespace Agilent.TestExecSL.CInterop
{
	/// <summary>
	/// Every member is static, so each event has one process-wide registration slot shared by all
	/// callers and threads, and nothing here synchronizes access to those fields.
	/// </summary>
	public class Event
	{
		/// <summary>
		/// Callbacks are declared Cdecl while the register imports are StdCall. Each must match how
		/// the native library declares it, because a mismatch leaves the stack unbalanced after the
		/// call.
		/// </summary>
		[UnmanagedFunctionPointer(CallingConvention.Cdecl)]
		public delegate void TestsuiteLoadedCallback(string testplan);
		/// <summary>
		/// Holds the handler given to RegisterTestsuiteLoaded. OnTestsuiteLoaded reads this field
		/// when the event fires, not when registration happens.
		/// </summary>
		private static TestsuiteLoadedCallback UserTestsuiteLoadedCallback;
		/// <summary>
		/// Wrapper delegate handed to native code. Keeping it in a static field keeps the delegate
		/// reachable, which the runtime requires for the function pointer it gave out to stay
		/// valid. Because it is public, outside code can replace it, and UnRegisterTestsuiteLoaded
		/// passes whatever it holds.
		/// </summary>
		public static TestsuiteLoadedCallback MyTestsuiteLoadedCallback;
		[DllImport("pubapi.dll", ExactSpelling = true, CharSet = CharSet.Ansi, CallingConvention = CallingConvention.StdCall, EntryPoint = "_VRegisterTestsuiteLoaded@4")]
		private static extern int RegisterTestsuiteLoadedUta(TestsuiteLoadedCallback callback);
		/// <summary>
		/// The handler is stored before the native register call, so the wrapper never runs against
		/// an unset handler once native code holds it. Calling this again replaces both the handler
		/// field and the wrapper field. The returned int comes straight from the native function
		/// and is not checked here.
		/// </summary>
		public static int RegisterTestsuiteLoaded(TestsuiteLoadedCallback callback, out Delegate unmanagedCallback)
		{
			UserTestsuiteLoadedCallback = callback;
			Event.MyTestsuiteLoadedCallback = new TestsuiteLoadedCallback(OnTestsuiteLoaded);
			// The out parameter gives the caller a second reference to the same wrapper, which
			// keeps it reachable even after a later Register call overwrites the static field.
			unmanagedCallback = MyTestsuiteLoadedCallback;
			return RegisterTestsuiteLoadedUta(MyTestsuiteLoadedCallback);
		}
		private static void OnTestsuiteLoaded(string testplan)
		{
			// Receives the string the marshaller built from the native argument. There is no null
			// check, so registering a null handler makes every event throw NullReferenceException
			// here.
			UserTestsuiteLoadedCallback(testplan);
		}
		[DllImport("pubapi.dll", ExactSpelling = true, CharSet = CharSet.Ansi, CallingConvention = CallingConvention.StdCall, EntryPoint = "_VUnregisterTestsuiteLoaded@4")]
		private static extern int UnRegisterTestsuiteLoadedUta(TestsuiteLoadedCallback callback);
		/// <summary>
		/// The callback argument is not used, because native code knows only the wrapper, so the
		/// stored MyTestsuiteLoadedCallback is passed instead. Before any Register call that field
		/// is null, and null is what reaches the native function. The handler field is left as it
		/// was.
		/// </summary>
		public static int UnRegisterTestsuiteLoaded(TestsuiteLoadedCallback callback)
		{
			return UnRegisterTestsuiteLoadedUta(MyTestsuiteLoadedCallback);
		}

		[UnmanagedFunctionPointer(CallingConvention.Cdecl)]
		public delegate void TestsuiteUnLoadedCallback();
		private static TestsuiteUnLoadedCallback UserTestsuiteUnLoadedCallback;
		/// <summary>
		/// Public like MyTestsuiteLoadedCallback, so assigning it from outside changes what
		/// UnRegisterTestsuiteUnLoaded sends to native code.
		/// </summary>
		public static TestsuiteUnLoadedCallback MyTestsuiteUnLoadedCallback;
		[DllImport("pubapi.dll", ExactSpelling = true, CharSet = CharSet.Ansi, CallingConvention = CallingConvention.StdCall, EntryPoint = "_VRegisterTestsuiteUnloaded@4")]
		private static extern int RegisterTestsuiteUnLoadedUta(TestsuiteUnLoadedCallback callback);
		/// <summary>
		/// Each call builds a fresh wrapper. Registering twice without unregistering therefore
		/// gives native code two different delegates, and the static field, which
		/// UnRegisterTestsuiteUnLoaded uses, names only the second.
		/// </summary>
		public static int RegisterTestsuiteUnLoaded(TestsuiteUnLoadedCallback callback, out Delegate unmanagedCallback)
		{
			UserTestsuiteUnLoadedCallback = callback;
			Event.MyTestsuiteUnLoadedCallback = new TestsuiteUnLoadedCallback(OnTestsuiteUnLoaded);
			unmanagedCallback = MyTestsuiteUnLoadedCallback;
			return RegisterTestsuiteUnLoadedUta(MyTestsuiteUnLoadedCallback);
		}
		private static void OnTestsuiteUnLoaded()
		{
			// Runs the handler with no arguments. As with every single-handler event in this
			// class, a null handler throws here.
			UserTestsuiteUnLoadedCallback();
		}
		[DllImport("pubapi.dll", ExactSpelling = true, CharSet = CharSet.Ansi, CallingConvention = CallingConvention.StdCall, EntryPoint = "_VUnregisterTestsuiteUnloaded@4")]
		private static extern int UnRegisterTestsuiteUnLoadedUta(TestsuiteUnLoadedCallback callback);
		/// <summary>
		/// The argument is ignored; native unregistration always uses the wrapper from the most
		/// recent RegisterTestsuiteUnLoaded.
		/// </summary>
		public static int UnRegisterTestsuiteUnLoaded(TestsuiteUnLoadedCallback callback)
		{
			return UnRegisterTestsuiteUnLoadedUta(MyTestsuiteUnLoadedCallback);
		}

		/// <summary>
		/// The state pointer is passed through unchanged. Nothing here reads or frees it, so its
		/// meaning and lifetime are left to the native caller and the handler.
		/// </summary>
		[UnmanagedFunctionPointer(CallingConvention.Cdecl)]
		public delegate void IdlePollCallback(IntPtr state);
		private static IdlePollCallback UserIdlePollCallback;
		public static IdlePollCallback MyIdlePollCallback;
		[DllImport("pubapi.dll", ExactSpelling = true, CharSet = CharSet.Ansi, CallingConvention = CallingConvention.StdCall, EntryPoint = "_VRegisterIdlePoll@4")]
		private static extern int RegisterIdlePollUta(IdlePollCallback callback);
		public static int RegisterIdlePoll(IdlePollCallback callback, out Delegate unmanagedCallback)
		{
			// Same sequence as the other single-handler events: store the handler, build a new
			// wrapper, expose it, then register it natively.
			UserIdlePollCallback = callback;
			Event.MyIdlePollCallback = new IdlePollCallback(OnIdlePoll);
			unmanagedCallback = MyIdlePollCallback;
			return RegisterIdlePollUta(MyIdlePollCallback);
		}
		private static void OnIdlePoll(IntPtr state)
		{
			// Forwards the raw pointer as is; an IntPtr.Zero from native code reaches the handler
			// without any check.
			UserIdlePollCallback(state);
		}
		[DllImport("pubapi.dll", ExactSpelling = true, CharSet = CharSet.Ansi, CallingConvention = CallingConvention.StdCall, EntryPoint = "_VUnregisterIdlePoll@4")]
		private static extern int UnRegisterIdlePollUta(IdlePollCallback callback);
		public static int UnRegisterIdlePoll(IdlePollCallback callback)
		{
			// Passes MyIdlePollCallback rather than the argument, so passing a different delegate
			// here has no effect on what is unregistered.
			return UnRegisterIdlePollUta(MyIdlePollCallback);
		}

		[UnmanagedFunctionPointer(CallingConvention.Cdecl)]
		public delegate void SequenceBeginCallback();
		private static SequenceBeginCallback UserSequenceBeginCallback;
		/// <summary>
		/// Public wrapper field, as for the first four events; later events keep their wrappers
		/// private.
		/// </summary>
		public static SequenceBeginCallback MySequenceBeginCallback;
		[DllImport("pubapi.dll", ExactSpelling = true, CharSet = CharSet.Ansi, CallingConvention = CallingConvention.StdCall, EntryPoint = "_VRegisterSequenceBegin@4")]
		private static extern int RegisterSequenceBeginUta(SequenceBeginCallback callback);
		public static int RegisterSequenceBegin(SequenceBeginCallback callback, out Delegate unmanagedCallback)
		{
			UserSequenceBeginCallback = callback;
			Event.MySequenceBeginCallback = new SequenceBeginCallback(OnSequenceBegin);
			unmanagedCallback = MySequenceBeginCallback;
			return RegisterSequenceBeginUta(MySequenceBeginCallback);
		}
		private static void OnSequenceBegin()
		{
			// No arguments to marshal, so the wrapper only relays the call to the stored handler.
			UserSequenceBeginCallback();
		}
		[DllImport("pubapi.dll", ExactSpelling = true, CharSet = CharSet.Ansi, CallingConvention = CallingConvention.StdCall, EntryPoint = "_VUnregisterSequenceBegin@4")]
		private static extern int UnRegisterSequenceBeginUta(SequenceBeginCallback callback);
		public static int UnRegisterSequenceBegin(SequenceBeginCallback callback)
		{
			return UnRegisterSequenceBeginUta(MySequenceBeginCallback);
		}

		/// <summary>
		/// The result arrives as a plain int and is not translated here. RunningEndCallback, by
		/// contrast, types its result as Sequence.ResultStatus.
		/// </summary>
		[UnmanagedFunctionPointer(CallingConvention.Cdecl)]
		public delegate void SequenceEndCallback(int result);
		private static SequenceEndCallback UserSequenceEndCallback;
		public static SequenceEndCallback MySequenceEndCallback;
		[DllImport("pubapi.dll", ExactSpelling = true, CharSet = CharSet.Ansi, CallingConvention = CallingConvention.StdCall, EntryPoint = "_VRegisterSequenceEnd@4")]
		private static extern int RegisterSequenceEndUta(SequenceEndCallback callback);
		public static int RegisterSequenceEnd(SequenceEndCallback callback, out Delegate unmanagedCallback)
		{
			UserSequenceEndCallback = callback;
			Event.MySequenceEndCallback = new SequenceEndCallback(OnSequenceEnd);
			unmanagedCallback = MySequenceEndCallback;
			return RegisterSequenceEndUta(MySequenceEndCallback);
		}
		private static void OnSequenceEnd(int result)
		{
			// The int is forwarded exactly as native code supplied it.
			UserSequenceEndCallback(result);
		}
		[DllImport("pubapi.dll", ExactSpelling = true, CharSet = CharSet.Ansi, CallingConvention = CallingConvention.StdCall, EntryPoint = "_VUnregisterSequenceEnd@4")]
		private static extern int UnRegisterSequenceEndUta(SequenceEndCallback callback);
		public static int UnRegisterSequenceEnd(SequenceEndCallback callback)
		{
			return UnRegisterSequenceEndUta(MySequenceEndCallback);
		}

		/// <summary>
		/// The public delegate exposes a CyreLinSequence, but native code passes a raw pointer. For
		/// that reason a private IntPtr-typed delegate is what actually crosses the boundary.
		/// </summary>
		[UnmanagedFunctionPointer(CallingConvention.Cdecl)]
		public delegate void SubSequenceBeginCallback(CyreLinSequence handle);
		/// <summary>
		/// Holds the handler with the CyreLinSequence signature. It is never handed to native code
		/// and is only called from OnSubSequenceBegin.
		/// </summary>
		private static SubSequenceBeginCallback UserSubSequenceBeginCallback;
		/// <summary>
		/// This IntPtr delegate is the type native code actually calls. It stays private, so
		/// callers can only register through the typed handler above.
		/// </summary>
		[UnmanagedFunctionPointer(CallingConvention.Cdecl)]
		private delegate void SubSequenceBeginCallbackUta(IntPtr handle);
		/// <summary>
		/// Private, unlike the wrapper fields of the earlier events, so only this class can change
		/// what UnRegisterSubSequenceBegin passes.
		/// </summary>
		private static SubSequenceBeginCallbackUta MySubSequenceBeginCallbackUta;
		[DllImport("pubapi.dll", ExactSpelling = true, CharSet = CharSet.Ansi, CallingConvention = CallingConvention.StdCall, EntryPoint = "_VRegisterSubSequenceBegin@4")]
		private static extern int RegisterSubSequenceBeginUta(SubSequenceBeginCallbackUta callback);
		/// <summary>
		/// The out parameter is typed Delegate because the wrapper's type,
		/// SubSequenceBeginCallbackUta, is private and so cannot appear in a public signature.
		/// </summary>
		public static int RegisterSubSequenceBegin(SubSequenceBeginCallback callback, out Delegate unmanagedCallback)
		{
			UserSubSequenceBeginCallback = callback;
			Event.MySubSequenceBeginCallbackUta = new SubSequenceBeginCallbackUta(OnSubSequenceBegin);
			unmanagedCallback = MySubSequenceBeginCallbackUta;
			return RegisterSubSequenceBeginUta(MySubSequenceBeginCallbackUta);
		}
		/// <summary>
		/// Each event wraps the raw pointer in a new CyreLinSequence. Two events for the same sequence
		/// therefore yield distinct objects, so compare by handle rather than by reference.
		/// </summary>
		private static void OnSubSequenceBegin(IntPtr sequence)
		{
			// An IntPtr.Zero from native code is wrapped like any other value, since no check is
			// made before constructing the CyreLinSequence.
			UserSubSequenceBeginCallback(new CyreLinSequence(sequence));
		}
		[DllImport("pubapi.dll", ExactSpelling = true, CharSet = CharSet.Ansi, CallingConvention = CallingConvention.StdCall, EntryPoint = "_VUnregisterSubSequenceBegin@4")]
		private static extern int UnRegisterSubSequenceBeginUta(SubSequenceBeginCallbackUta callback);
		public static int UnRegisterSubSequenceBegin(SubSequenceBeginCallback callback)
		{
			// Unregisters the pointer-typed wrapper, which is the only delegate native code was
			// ever given for this event.
			return UnRegisterSubSequenceBeginUta(MySubSequenceBeginCallbackUta);
		}

		[UnmanagedFunctionPointer(CallingConvention.Cdecl)]
		public delegate void SubSequenceEndCallback(CyreLinSequence handle);
		private static SubSequenceEndCallback UserSubSequenceEndCallback;
		[UnmanagedFunctionPointer(CallingConvention.Cdecl)]
		private delegate void SubSequenceEndCallbackUta(IntPtr handle);
		/// <summary>
		/// Replaced on each RegisterSubSequenceEnd call, so only the newest wrapper can be
		/// unregistered through this class.
		/// </summary>
		private static SubSequenceEndCallbackUta MySubSequenceEndCallbackUta;
		[DllImport("pubapi.dll", ExactSpelling = true, CharSet = CharSet.Ansi, CallingConvention = CallingConvention.StdCall, EntryPoint = "_VRegisterSubSequenceEnd@4")]
		private static extern int RegisterSubSequenceEndUta(SubSequenceEndCallbackUta callback);
		public static int RegisterSubSequenceEnd(SubSequenceEndCallback callback, out Delegate unmanagedCallback)
		{
			UserSubSequenceEndCallback = callback;
			Event.MySubSequenceEndCallbackUta = new SubSequenceEndCallbackUta(OnSubSequenceEnd);
			unmanagedCallback = MySubSequenceEndCallbackUta;
			return RegisterSubSequenceEndUta(MySubSequenceEndCallbackUta);
		}
		/// <summary>
		/// A new CyreLinSequence is built on every event.
		/// </summary>
		private static void OnSubSequenceEnd(IntPtr sequence)
		{
			// A null handler throws only after the CyreLinSequence has been constructed.
			UserSubSequenceEndCallback(new CyreLinSequence(sequence));
		}
		[DllImport("pubapi.dll", ExactSpelling = true, CharSet = CharSet.Ansi, CallingConvention = CallingConvention.StdCall, EntryPoint = "_VUnregisterSubSequenceEnd@4")]
		private static extern int UnRegisterSubSequenceEndUta(SubSequenceEndCallbackUta callback);
		public static int UnRegisterSubSequenceEnd(SubSequenceEndCallback callback)
		{
			return UnRegisterSubSequenceEndUta(MySubSequenceEndCallbackUta);
		}

		[UnmanagedFunctionPointer(CallingConvention.Cdecl)]
		public delegate void RunningBeginCallback(int result);
		/// <summary>
		/// RunningBegin uses its public delegate type for the native side too, since an int
		/// argument needs no conversion. Its wrapper field is nonetheless private.
		/// </summary>
		private static RunningBeginCallback UserRunningBeginCallback;
		private static RunningBeginCallback MyRunningBeginCallbackUta;
		[DllImport("pubapi.dll", ExactSpelling = true, CharSet = CharSet.Ansi, CallingConvention = CallingConvention.StdCall, EntryPoint = "_VRegisterRunningBegin@4")]
		private static extern int RegisterRunningBeginUta(RunningBeginCallback callback);
		public static int RegisterRunningBegin(RunningBeginCallback callback, out Delegate unmanagedCallback)
		{
			UserRunningBeginCallback = callback;
			Event.MyRunningBeginCallbackUta = new RunningBeginCallback(OnRunningBegin);
			unmanagedCallback = MyRunningBeginCallbackUta;
			return RegisterRunningBeginUta(MyRunningBeginCallbackUta);
		}
		private static void OnRunningBegin(int result)
		{
			// Direct pass-through of the int. No wrapping or checking happens here.
			UserRunningBeginCallback(result);
		}
		[DllImport("pubapi.dll", ExactSpelling = true, CharSet = CharSet.Ansi, CallingConvention = CallingConvention.StdCall, EntryPoint = "_VUnregisterRunningBegin@4")]
		private static extern int UnRegisterRunningBeginUta(RunningBeginCallback callback);
		public static int UnRegisterRunningBegin(RunningBeginCallback callback)
		{
			return UnRegisterRunningBeginUta(MyRunningBeginCallbackUta);
		}

		/// <summary>
		/// Public and native delegate are the same type, so the argument is marshalled straight
		/// into Sequence.ResultStatus and OnRunningEnd has no conversion step.
		/// </summary>
		[UnmanagedFunctionPointer(CallingConvention.Cdecl)]
		public delegate void RunningEndCallback(Sequence.ResultStatus result);
		private static RunningEndCallback UserRunningEndCallback;
		private static RunningEndCallback MyRunningEndCallbackUta;
		/// <summary>
		/// Unlike every other import here, this one is public. A caller can therefore hand any
		/// RunningEndCallback straight to native code, skipping OnRunningEnd and leaving both
		/// static fields untouched, and UnRegisterRunningEnd would not name that delegate.
		/// </summary>
		[DllImport("pubapi.dll", ExactSpelling = true, CharSet = CharSet.Ansi, CallingConvention = CallingConvention.StdCall, EntryPoint = "_VRegisterRunningEnd@4")]
		public static extern int RegisterRunningEndUta(RunningEndCallback callback);
		public static int RegisterRunningEnd(RunningEndCallback callback, out Delegate unmanagedCallback)
		{
			UserRunningEndCallback = callback;
			Event.MyRunningEndCallbackUta = new RunningEndCallback(OnRunningEnd);
			unmanagedCallback = MyRunningEndCallbackUta;
			return RegisterRunningEndUta(MyRunningEndCallbackUta);
		}
		private static void OnRunningEnd(Sequence.ResultStatus result)
		{
			UserRunningEndCallback(result);
		}
		[DllImport("pubapi.dll", ExactSpelling = true, CharSet = CharSet.Ansi, CallingConvention = CallingConvention.StdCall, EntryPoint = "_VUnregisterRunningEnd@4")]
		private static extern int UnRegisterRunningEndUta(RunningEndCallback callback);
		public static int UnRegisterRunningEnd(RunningEndCallback callback)
		{
			// Sends the wrapper built by RegisterRunningEnd, not a delegate registered directly
			// through RegisterRunningEndUta.
			return UnRegisterRunningEndUta(MyRunningEndCallbackUta);
		}

		/// <summary>
		/// Two raw pointers arrive from native code; each is wrapped in a new CyreLin object per
		/// event.
		/// </summary>
		[UnmanagedFunctionPointer(CallingConvention.Cdecl)]
		public delegate void TestBeginExCallback(CyreLinTest testHandle, CyreLinSequence sequenceHandle);
		/// <summary>
		/// Multicast field: RegisterTestBeginEx adds to it with += instead of replacing it, so
		/// several handlers share one native wrapper.
		/// </summary>
		private static TestBeginExCallback UserTestBeginExCallback;
		[UnmanagedFunctionPointer(CallingConvention.Cdecl)]
		private delegate void TestBeginExCallbackUta(IntPtr testHandle, IntPtr sequenceHandle);
		/// <summary>
		/// Created on the first registration and reused afterwards, so every native register and
		/// unregister call for this event names the same delegate.
		/// </summary>
		private static TestBeginExCallbackUta MyTestBeginExCallbackUta;
		[DllImport("pubapi.dll", ExactSpelling = true, CharSet = CharSet.Ansi, CallingConvention = CallingConvention.StdCall, EntryPoint = "_VRegisterTestBeginEx@4")]
		private static extern int RegisterTestBeginExUta(TestBeginExCallbackUta callback);
		/// <summary>
		/// For example, registering A and then B leaves UserTestBeginExCallback as A+B, builds the
		/// wrapper only on the first call, and calls the native register twice with that same
		/// wrapper. Registering A twice adds it twice, so A then runs twice per event.
		/// </summary>
		public static int RegisterTestBeginEx(TestBeginExCallback callback, out Delegate unmanagedCallback)
		{
			UserTestBeginExCallback += callback;
			if (MyTestBeginExCallbackUta == null)
			{
				Event.MyTestBeginExCallbackUta = new TestBeginExCallbackUta(OnTestBeginEx);
			}
			// Every call returns the same wrapper through the out parameter, so references kept by
			// different callers all point to one delegate.
			unmanagedCallback = MyTestBeginExCallbackUta;
			return RegisterTestBeginExUta(MyTestBeginExCallbackUta);
		}
		private static void OnTestBeginEx(IntPtr test, IntPtr sequence)
		{
			// The null check covers the state after every handler has been removed with -=, in
			// which case an event that still arrives is dropped. One invocation passes the same
			// two new objects to every handler in the list, in the order they were added.
			if (UserTestBeginExCallback != null)
				UserTestBeginExCallback(new CyreLinTest(test), new CyreLinSequence(sequence));
		}
		[DllImport("pubapi.dll", ExactSpelling = true, CharSet = CharSet.Ansi, CallingConvention = CallingConvention.StdCall, EntryPoint = "_VUnregisterTestBeginEx@4")]
		private static extern int UnRegisterTestBeginExUta(TestBeginExCallbackUta callback);
		/// <summary>
		/// Removes the given handler from the managed handler list, then removes the native
		/// registration of the shared wrapper.
		/// </summary>
		public static int UnRegisterTestBeginEx(TestBeginExCallback callback)
		{
			// Delegate removal takes out the last matching occurrence, and removing a handler that
			// was never added leaves the list unchanged. The native unregister call happens
			// whether or not handlers remain.
			UserTestBeginExCallback -= callback;
			return UnRegisterTestBeginExUta(MyTestBeginExCallbackUta);
		}

		[UnmanagedFunctionPointer(CallingConvention.Cdecl)]
		public delegate void TestEndExCallback(CyreLinTest testHandle, CyreLinSequence sequenceHandle);
		/// <summary>
		/// Single-handler again, unlike TestBeginEx: RegisterTestEndEx replaces the handler and
		/// builds a new wrapper on every call.
		/// </summary>
		private static TestEndExCallback UserTestEndExCallback;
		[UnmanagedFunctionPointer(CallingConvention.Cdecl)]
		private delegate void TestEndExCallbackUta(IntPtr testHandle, IntPtr sequenceHandle);
		private static TestEndExCallbackUta MyTestEndExCallbackUta;
		[DllImport("pubapi.dll", ExactSpelling = true, CharSet = CharSet.Ansi, CallingConvention = CallingConvention.StdCall, EntryPoint = "_VRegisterTestEndEx@4")]
		private static extern int RegisterTestEndExUta(TestEndExCallbackUta callback);
		public static int RegisterTestEndEx(TestEndExCallback callback, out Delegate unmanagedCallback)
		{
			UserTestEndExCallback = callback;
			Event.MyTestEndExCallbackUta = new TestEndExCallbackUta(OnTestEndEx);
			unmanagedCallback = MyTestEndExCallbackUta;
			// The native register receives the freshly built wrapper, so an earlier wrapper
			// registered for this event is no longer named by the static field.
			return RegisterTestEndExUta(MyTestEndExCallbackUta);
		}
		/// <summary>
		/// Builds new CyreLinTest and CyreLinSequence wrappers from the raw pointers on every call.
		/// </summary>
		private static void OnTestEndEx(IntPtr test, IntPtr sequence)
		{
			UserTestEndExCallback(new CyreLinTest(test), new CyreLinSequence(sequence));
		}
		[DllImport("pubapi.dll", ExactSpelling = true, CharSet = CharSet.Ansi, CallingConvention = CallingConvention.StdCall, EntryPoint = "_VUnregisterTestEndEx@4")]
		private static extern int UnRegisterTestEndExUta(TestEndExCallbackUta callback);
		public static int UnRegisterTestEndEx(TestEndExCallback callback)
		{
			// The argument is ignored; the stored wrapper identifies the registration natively.
			return UnRegisterTestEndExUta(MyTestEndExCallbackUta);
		}

		[UnmanagedFunctionPointer(CallingConvention.Cdecl)]
		public delegate void TestReportExCallback(CyreLinTest testHandle, CyreLinSequence sequenceHandle);
		/// <summary>
		/// Single handler, replaced on each RegisterTestReportEx call.
		/// </summary>
		private static TestReportExCallback UserTestReportExCallback;
		[UnmanagedFunctionPointer(CallingConvention.Cdecl)]
		private delegate void TestReportExCallbackUta(IntPtr testHandle, IntPtr sequenceHandle);
		private static TestReportExCallbackUta MyTestReportExCallbackUta;
		[DllImport("pubapi.dll", ExactSpelling = true, CharSet = CharSet.Ansi, CallingConvention = CallingConvention.StdCall, EntryPoint = "_VRegisterTestReportEx@4")]
		private static extern int RegisterTestReportExUta(TestReportExCallbackUta callback);
		public static int RegisterTestReportEx(TestReportExCallback callback, out Delegate unmanagedCallback)
		{
			UserTestReportExCallback = callback;
			Event.MyTestReportExCallbackUta = new TestReportExCallbackUta(OnTestReportEx);
			unmanagedCallback = MyTestReportExCallbackUta;
			return RegisterTestReportExUta(MyTestReportExCallbackUta);
		}
		private static void OnTestReportEx(IntPtr test, IntPtr sequence)
		{
			// Wraps both pointers in new objects on every event and calls the handler without a
			// null check.
			UserTestReportExCallback(new CyreLinTest(test), new CyreLinSequence(sequence));
		}
		[DllImport("pubapi.dll", ExactSpelling = true, CharSet = CharSet.Ansi, CallingConvention = CallingConvention.StdCall, EntryPoint = "_VUnregisterTestReportEx@4")]
		private static extern int UnRegisterTestReportExUta(TestReportExCallbackUta callback);
		public static int UnRegisterTestReportEx(TestReportExCallback callback)
		{
			// Uses the wrapper from the latest RegisterTestReportEx; before any registration this
			// passes null.
			return UnRegisterTestReportExUta(MyTestReportExCallbackUta);
		}

		[UnmanagedFunctionPointer(CallingConvention.Cdecl)]
		public delegate void SelectorChangeCallback(string message);
		private static SelectorChangeCallback UserSelectorChangeCallback;
		/// <summary>
		/// Private wrapper field of the public delegate type, as with RunningBegin, because a
		/// string argument needs no extra conversion step here.
		/// </summary>
		private static SelectorChangeCallback MySelectorChangeCallbackUta;
		[DllImport("pubapi.dll", ExactSpelling = true, CharSet = CharSet.Ansi, CallingConvention = CallingConvention.StdCall, EntryPoint = "_VRegisterSelectorChange@4")]
		private static extern int RegisterSelectorChangeUta(SelectorChangeCallback callback);
		public static int RegisterSelectorChange(SelectorChangeCallback callback, out Delegate unmanagedCallback)
		{
			UserSelectorChangeCallback = callback;
			Event.MySelectorChangeCallbackUta = new SelectorChangeCallback(OnSelectorChange);
			unmanagedCallback = MySelectorChangeCallbackUta;
			return RegisterSelectorChangeUta(MySelectorChangeCallbackUta);
		}
		private static void OnSelectorChange(string message)
		{
			// The message string is marshalled from native code before this runs and is forwarded
			// unchanged.
			UserSelectorChangeCallback(message);
		}
		[DllImport("pubapi.dll", ExactSpelling = true, CharSet = CharSet.Ansi, CallingConvention = CallingConvention.StdCall, EntryPoint = "_VUnregisterSelectorChange@4")]
		private static extern int UnRegisterSelectorChangeUta(SelectorChangeCallback callback);
		public static int UnRegisterSelectorChange(SelectorChangeCallback callback)
		{
			return UnRegisterSelectorChangeUta(MySelectorChangeCallbackUta);
		}

		/// <summary>
		/// Index and message reach the handler in the order native code supplies them, and no range
		/// check is applied to the index.
		/// </summary>
		[UnmanagedFunctionPointer(CallingConvention.Cdecl)]
		public delegate void UserDefinedMessageCallback(int index, string message);
		private static UserDefinedMessageCallback UserUserDefinedMessageCallback;
		private static UserDefinedMessageCallback MyUserDefinedMessageCallbackUta;
		[DllImport("pubapi.dll", ExactSpelling = true, CharSet = CharSet.Ansi, CallingConvention = CallingConvention.StdCall, EntryPoint = "_VRegisterUserDefinedMsg@4")]
		private static extern int RegisterUserDefinedMsgUta(UserDefinedMessageCallback callback);
		public static int RegisterUserDefinedMessage(UserDefinedMessageCallback callback, out Delegate unmanagedCallback)
		{
			UserUserDefinedMessageCallback = callback;
			Event.MyUserDefinedMessageCallbackUta = new UserDefinedMessageCallback(OnUserDefinedMessage);
			unmanagedCallback = MyUserDefinedMessageCallbackUta;
			return RegisterUserDefinedMsgUta(MyUserDefinedMessageCallbackUta);
		}
		private static void OnUserDefinedMessage(int index, string message)
		{
			// Both arguments are forwarded without checks, and a null handler throws.
			UserUserDefinedMessageCallback(index, message);
		}
		[DllImport("pubapi.dll", ExactSpelling = true, CharSet = CharSet.Ansi, CallingConvention = CallingConvention.StdCall, EntryPoint = "_VUnregisterUserDefinedMsg@4")]
		private static extern int UnRegisterUserDefinedMessageUta(UserDefinedMessageCallback callback);
		public static int UnRegisterUserDefinedMessage(UserDefinedMessageCallback callback)
		{
			return UnRegisterUserDefinedMessageUta(MyUserDefinedMessageCallbackUta);
		}

		[UnmanagedFunctionPointer(CallingConvention.Cdecl)]
		public delegate void ReportClearCallback();
		/// <summary>
		/// Same single-handler, no-argument pattern as TestsuiteUnLoaded.
		/// </summary>
		private static ReportClearCallback UserReportClearCallback;
		private static ReportClearCallback MyReportClearCallbackUta;
		[DllImport("pubapi.dll", ExactSpelling = true, CharSet = CharSet.Ansi, CallingConvention = CallingConvention.StdCall, EntryPoint = "_VRegisterReportClear@4")]
		private static extern int RegisterReportClearUta(ReportClearCallback callback);
		public static int RegisterReportClear(ReportClearCallback callback, out Delegate unmanagedCallback)
		{
			UserReportClearCallback = callback;
			Event.MyReportClearCallbackUta = new ReportClearCallback(OnReportClear);
			unmanagedCallback = MyReportClearCallbackUta;
			return RegisterReportClearUta(MyReportClearCallbackUta);
		}
		private static void OnReportClear()
		{
			// Relays the event to the stored handler and nothing else.
			UserReportClearCallback();
		}
		[DllImport("pubapi.dll", ExactSpelling = true, CharSet = CharSet.Ansi, CallingConvention = CallingConvention.StdCall, EntryPoint = "_VUnregisterReportClear@4")]
		private static extern int UnRegisterReportClearUta(ReportClearCallback callback);
		public static int UnRegisterReportClear(ReportClearCallback callback)
		{
			return UnRegisterReportClearUta(MyReportClearCallbackUta);
		}

		[UnmanagedFunctionPointer(CallingConvention.Cdecl)]
		public delegate void SendReportMsgCallback(string message);
		/// <summary>
		/// One string argument, forwarded as marshalled.
		/// </summary>
		private static SendReportMsgCallback UserSendReportMsgCallback;
		private static SendReportMsgCallback MySendReportMsgCallbackUta;
		[DllImport("pubapi.dll", ExactSpelling = true, CharSet = CharSet.Ansi, CallingConvention = CallingConvention.StdCall, EntryPoint = "_VRegisterSendReportMsg@4")]
		private static extern int RegisterSendReportMsgUta(SendReportMsgCallback callback);
		public static int RegisterSendReportMsg(SendReportMsgCallback callback, out Delegate unmanagedCallback)
		{
			UserSendReportMsgCallback = callback;
			Event.MySendReportMsgCallbackUta = new SendReportMsgCallback(OnSendReportMsg);
			unmanagedCallback = MySendReportMsgCallbackUta;
			return RegisterSendReportMsgUta(MySendReportMsgCallbackUta);
		}
		private static void OnSendReportMsg(string message)
		{
			// A null handler throws here, as in the other single-handler events.
			UserSendReportMsgCallback(message);
		}
		[DllImport("pubapi.dll", ExactSpelling = true, CharSet = CharSet.Ansi, CallingConvention = CallingConvention.StdCall, EntryPoint = "_VUnregisterSendReportMsg@4")]
		private static extern int UnRegisterSendReportMsgUta(SendReportMsgCallback callback);
		public static int UnRegisterSendReportMsg(SendReportMsgCallback callback)
		{
			return UnRegisterSendReportMsgUta(MySendReportMsgCallbackUta);
		}

		[UnmanagedFunctionPointer(CallingConvention.Cdecl)]
		public delegate void TraceClearCallback();
		/// <summary>
		/// Single handler with no arguments, replaced on each RegisterTraceClear call.
		/// </summary>
		private static TraceClearCallback UserTraceClearCallback;
		private static TraceClearCallback MyTraceClearCallbackUta;
		[DllImport("pubapi.dll", ExactSpelling = true, CharSet = CharSet.Ansi, CallingConvention = CallingConvention.StdCall, EntryPoint = "_VRegisterTraceClear@4")]
		private static extern int RegisterTraceClearUta(TraceClearCallback callback);
		public static int RegisterTraceClear(TraceClearCallback callback, out Delegate unmanagedCallback)
		{
			UserTraceClearCallback = callback;
			Event.MyTraceClearCallbackUta = new TraceClearCallback(OnTraceClear);
			unmanagedCallback = MyTraceClearCallbackUta;
			return RegisterTraceClearUta(MyTraceClearCallbackUta);
		}
		private static void OnTraceClear()
		{
			UserTraceClearCallback();
		}
		[DllImport("pubapi.dll", ExactSpelling = true, CharSet = CharSet.Ansi, CallingConvention = CallingConvention.StdCall, EntryPoint = "_VUnregisterTraceClear@4")]
		private static extern int UnRegisterTraceClearUta(TraceClearCallback callback);
		public static int UnRegisterTraceClear(TraceClearCallback callback)
		{
			return UnRegisterTraceClearUta(MyTraceClearCallbackUta);
		}

		[UnmanagedFunctionPointer(CallingConvention.Cdecl)]
		public delegate void SendTraceMsgCallback(string message);
		/// <summary>
		/// Single handler taking one string, replaced on each RegisterSendTraceMsg call.
		/// </summary>
		private static SendTraceMsgCallback UserSendTraceMsgCallback;
		private static SendTraceMsgCallback MySendTraceMsgCallbackUta;
		[DllImport("pubapi.dll", ExactSpelling = true, CharSet = CharSet.Ansi, CallingConvention = CallingConvention.StdCall, EntryPoint = "_VRegisterSendTraceMsg@4")]
		private static extern int RegisterSendTraceMsgUta(SendTraceMsgCallback callback);
		public static int RegisterSendTraceMsg(SendTraceMsgCallback callback, out Delegate unmanagedCallback)
		{
			UserSendTraceMsgCallback = callback;
			Event.MySendTraceMsgCallbackUta = new SendTraceMsgCallback(OnSendTraceMsg);
			unmanagedCallback = MySendTraceMsgCallbackUta;
			return RegisterSendTraceMsgUta(MySendTraceMsgCallbackUta);
		}
		private static void OnSendTraceMsg(string message)
		{
			// Forwards the marshalled string unchanged.
			UserSendTraceMsgCallback(message);
		}
		[DllImport("pubapi.dll", ExactSpelling = true, CharSet = CharSet.Ansi, CallingConvention = CallingConvention.StdCall, EntryPoint = "_VUnregisterSendTraceMsg@4")]
		private static extern int UnRegisterSendTraceMsgUta(SendTraceMsgCallback callback);
		public static int UnRegisterSendTraceMsg(SendTraceMsgCallback callback)
		{
			return UnRegisterSendTraceMsgUta(MySendTraceMsgCallbackUta);
		}

		/// <summary>
		/// The Ex1 variants add an int UutPosId after the original arguments. It is forwarded
		/// unchanged and never validated in this class.
		/// </summary>
		[UnmanagedFunctionPointer(CallingConvention.Cdecl)]
		public delegate void SendReportMsgEx1Callback(string message, int UutPosId);
		private static SendReportMsgEx1Callback UserSendReportMsgEx1Callback;
		private static SendReportMsgEx1Callback MySendReportMsgEx1CallbackUta;
		[DllImport("pubapi.dll", ExactSpelling = true, CharSet = CharSet.Ansi, CallingConvention = CallingConvention.StdCall, EntryPoint = "_VRegisterSendReportMsgEx1@4")]
		private static extern int RegisterSendReportMsgEx1Uta(SendReportMsgEx1Callback callback);
		public static int RegisterSendReportMsgEx1(SendReportMsgEx1Callback callback, out Delegate unmanagedCallback)
		{
			UserSendReportMsgEx1Callback = callback;
			Event.MySendReportMsgEx1CallbackUta = new SendReportMsgEx1Callback(OnSendReportMsgEx1);
			unmanagedCallback = MySendReportMsgEx1CallbackUta;
			return RegisterSendReportMsgEx1Uta(MySendReportMsgEx1CallbackUta);
		}
		private static void OnSendReportMsgEx1(string message, int UutPosId)
		{
			// Both values go to the handler in the order native code sent them.
			UserSendReportMsgEx1Callback(message, UutPosId);
		}
		[DllImport("pubapi.dll", ExactSpelling = true, CharSet = CharSet.Ansi, CallingConvention = CallingConvention.StdCall, EntryPoint = "_VUnregisterSendReportMsgEx1@4")]
		private static extern int UnRegisterSendReportMsgEx1Uta(SendReportMsgEx1Callback callback);
		public static int UnRegisterSendReportMsgEx1(SendReportMsgEx1Callback callback)
		{
			return UnRegisterSendReportMsgEx1Uta(MySendReportMsgEx1CallbackUta);
		}

		[UnmanagedFunctionPointer(CallingConvention.Cdecl)]
		public delegate void TestBeginEx1Callback(CyreLinTest testHandle, CyreLinSequence sequenceHandle, int UutPosId);
		/// <summary>
		/// Multicast like UserTestBeginExCallback: handlers accumulate with += and share one
		/// wrapper.
		/// </summary>
		private static TestBeginEx1Callback UserTestBeginEx1Callback;
		[UnmanagedFunctionPointer(CallingConvention.Cdecl)]
		private delegate void TestBeginEx1CallbackUta(IntPtr testHandle, IntPtr sequenceHandle, int UutPosId);
		private static TestBeginEx1CallbackUta MyTestBeginEx1CallbackUta;
		[DllImport("pubapi.dll", ExactSpelling = true, CharSet = CharSet.Ansi, CallingConvention = CallingConvention.StdCall, EntryPoint = "_VRegisterTestBeginEx1@4")]
		private static extern int RegisterTestBeginEx1Uta(TestBeginEx1CallbackUta callback);
		public static int RegisterTestBeginEx1(TestBeginEx1Callback callback, out Delegate unmanagedCallback)
		{
			UserTestBeginEx1Callback += callback;
			// The wrapper is built only while the field is null. Because UnRegisterTestBeginEx1
			// never clears the field, later registrations reuse the same delegate.
			if (MyTestBeginEx1CallbackUta == null)
			{
				Event.MyTestBeginEx1CallbackUta = new TestBeginEx1CallbackUta(OnTestBeginEx1);
			}
			unmanagedCallback = MyTestBeginEx1CallbackUta;
			// Native register runs on every call, even when the wrapper already existed, so native
			// code receives the same delegate once per call.
			return RegisterTestBeginEx1Uta(MyTestBeginEx1CallbackUta);
		}
		/// <summary>
		/// Invokes every accumulated handler with fresh CyreLin wrappers and the raw position id.
		/// </summary>
		private static void OnTestBeginEx1(IntPtr test, IntPtr sequence, int UutPosId)
		{
			if (UserTestBeginEx1Callback != null)
				UserTestBeginEx1Callback(new CyreLinTest(test), new CyreLinSequence(sequence), UutPosId);
		}
		[DllImport("pubapi.dll", ExactSpelling = true, CharSet = CharSet.Ansi, CallingConvention = CallingConvention.StdCall, EntryPoint = "_VUnregisterTestBeginEx1@4")]
		private static extern int UnRegisterTestBeginEx1Uta(TestBeginEx1CallbackUta callback);
		/// <summary>
		/// Removes the given handler from the managed handler list, then removes the native
		/// registration of the shared wrapper.
		/// </summary>
		public static int UnRegisterTestBeginEx1(TestBeginEx1Callback callback)
		{
			// Removes the last occurrence of the handler. If A was added twice, A stays in the
			// list once after one call.
			UserTestBeginEx1Callback -= callback;
			return UnRegisterTestBeginEx1Uta(MyTestBeginEx1CallbackUta);
		}

		[UnmanagedFunctionPointer(CallingConvention.Cdecl)]
		public delegate void TestEndEx1Callback(CyreLinTest testHandle, CyreLinSequence sequenceHandle, int UutPosId);
		/// <summary>
		/// Single handler again: RegisterTestEndEx1 overwrites it rather than adding to it.
		/// </summary>
		private static TestEndEx1Callback UserTestEndEx1Callback;
		[UnmanagedFunctionPointer(CallingConvention.Cdecl)]
		private delegate void TestEndEx1CallbackUta(IntPtr testHandle, IntPtr sequenceHandle, int UutPosId);
		private static TestEndEx1CallbackUta MyTestEndEx1CallbackUta;
		[DllImport("pubapi.dll", ExactSpelling = true, CharSet = CharSet.Ansi, CallingConvention = CallingConvention.StdCall, EntryPoint = "_VRegisterTestEndEx1@4")]
		private static extern int RegisterTestEndEx1Uta(TestEndEx1CallbackUta callback);
		public static int RegisterTestEndEx1(TestEndEx1Callback callback, out Delegate unmanagedCallback)
		{
			UserTestEndEx1Callback = callback;
			Event.MyTestEndEx1CallbackUta = new TestEndEx1CallbackUta(OnTestEndEx1);
			unmanagedCallback = MyTestEndEx1CallbackUta;
			return RegisterTestEndEx1Uta(MyTestEndEx1CallbackUta);
		}
		private static void OnTestEndEx1(IntPtr test, IntPtr sequence, int UutPosId)
		{
			// There is no null check here, unlike OnTestBeginEx1, so a null handler throws after
			// both wrappers are built.
			UserTestEndEx1Callback(new CyreLinTest(test), new CyreLinSequence(sequence), UutPosId);
		}
		[DllImport("pubapi.dll", ExactSpelling = true, CharSet = CharSet.Ansi, CallingConvention = CallingConvention.StdCall, EntryPoint = "_VUnregisterTestEndEx1@4")]
		private static extern int UnRegisterTestEndEx1Uta(TestEndEx1CallbackUta callback);
		public static int UnRegisterTestEndEx1(TestEndEx1Callback callback)
		{
			return UnRegisterTestEndEx1Uta(MyTestEndEx1CallbackUta);
		}

		[UnmanagedFunctionPointer(CallingConvention.Cdecl)]
		public delegate void TestReportEx1Callback(CyreLinTest testHandle, CyreLinSequence sequenceHandle, int UutPosId);
		/// <summary>
		/// Single handler, replaced on each RegisterTestReportEx1 call.
		/// </summary>
		private static TestReportEx1Callback UserTestReportEx1Callback;
		[UnmanagedFunctionPointer(CallingConvention.Cdecl)]
		private delegate void TestReportEx1CallbackUta(IntPtr testHandle, IntPtr sequenceHandle, int UutPosId);
		private static TestReportEx1CallbackUta MyTestReportEx1CallbackUta;
		[DllImport("pubapi.dll", ExactSpelling = true, CharSet = CharSet.Ansi, CallingConvention = CallingConvention.StdCall, EntryPoint = "_VRegisterTestReportEx1@4")]
		private static extern int RegisterTestReportEx1Uta(TestReportEx1CallbackUta callback);
		public static int RegisterTestReportEx1(TestReportEx1Callback callback, out Delegate unmanagedCallback)
		{
			UserTestReportEx1Callback = callback;
			Event.MyTestReportEx1CallbackUta = new TestReportEx1CallbackUta(OnTestReportEx1);
			unmanagedCallback = MyTestReportEx1CallbackUta;
			return RegisterTestReportEx1Uta(MyTestReportEx1CallbackUta);
		}
		private static void OnTestReportEx1(IntPtr test, IntPtr sequence, int UutPosId)
		{
			// Creates fresh CyreLinTest and CyreLinSequence wrappers for each event and passes
			// UutPosId through.
			UserTestReportEx1Callback(new CyreLinTest(test), new CyreLinSequence(sequence), UutPosId);
		}
		[DllImport("pubapi.dll", ExactSpelling = true, CharSet = CharSet.Ansi, CallingConvention = CallingConvention.StdCall, EntryPoint = "_VUnregisterTestReportEx1@4")]
		private static extern int UnRegisterTestReportEx1Uta(TestReportEx1CallbackUta callback);
		public static int UnRegisterTestReportEx1(TestReportEx1Callback callback)
		{
			return UnRegisterTestReportEx1Uta(MyTestReportEx1CallbackUta);
		}

		[UnmanagedFunctionPointer(CallingConvention.Cdecl)]
		public delegate void UserDefinedMessageEx1Callback(int index, string message, int UutPosId);
		/// <summary>
		/// Single handler of the same delegate type as its wrapper, since index, message and
		/// UutPosId need no conversion step.
		/// </summary>
		private static UserDefinedMessageEx1Callback UserUserDefinedMessageEx1Callback;
		private static UserDefinedMessageEx1Callback MyUserDefinedMessageEx1CallbackUta;
		[DllImport("pubapi.dll", ExactSpelling = true, CharSet = CharSet.Ansi, CallingConvention = CallingConvention.StdCall, EntryPoint = "_VRegisterUserDefinedMsgEx1@4")]
		private static extern int RegisterUserDefinedMsgEx1Uta(UserDefinedMessageEx1Callback callback);
		public static int RegisterUserDefinedMessageEx1(UserDefinedMessageEx1Callback callback, out Delegate unmanagedCallback)
		{
			UserUserDefinedMessageEx1Callback = callback;
			Event.MyUserDefinedMessageEx1CallbackUta = new UserDefinedMessageEx1Callback(OnUserDefinedMessageEx1);
			unmanagedCallback = MyUserDefinedMessageEx1CallbackUta;
			return RegisterUserDefinedMsgEx1Uta(MyUserDefinedMessageEx1CallbackUta);
		}
		private static void OnUserDefinedMessageEx1(int index, string message, int UutPosId)
		{
			// All three arguments are forwarded in native order, without checks.
			UserUserDefinedMessageEx1Callback(index, message, UutPosId);
		}
		[DllImport("pubapi.dll", ExactSpelling = true, CharSet = CharSet.Ansi, CallingConvention = CallingConvention.StdCall, EntryPoint = "_VUnregisterUserDefinedMsgEx1@4")]
		private static extern int UnRegisterUserDefinedMessageEx1Uta(UserDefinedMessageEx1Callback callback);
		/// <summary>
		/// The argument is ignored. The wrapper from the latest RegisterUserDefinedMessageEx1 is
		/// sent, or null if there has been none.
		/// </summary>
		public static int UnRegisterUserDefinedMessageEx1(UserDefinedMessageEx1Callback callback)
		{
			return UnRegisterUserDefinedMessageEx1Uta(MyUserDefinedMessageEx1CallbackUta);
		}
	}
}
