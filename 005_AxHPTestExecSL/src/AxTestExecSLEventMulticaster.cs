/*
 * Turns each callback of the DTestExecSLEvents type into a .NET event on an AxTestExecSL control.
 * For each callback that carries data there is a small argument class with public fields and a
 * matching handler delegate. AxTestExecSLEventMulticaster receives the callbacks. Each of its
 * methods packs the callback's parameters into a new argument object, or a plain EventArgs when
 * there are none, and passes it to the matching RaiseOn method of the parent control, with the
 * parent as sender. The only state is that parent reference, which is set once when the object is
 * built.
 */
using System;
using HPTestExecSL;

namespace AxHPTestExecSL
{
	// BeforeTestplanLoad event
	/// <summary>
	/// DTestExecSLEvents_BeforeTestplanLoadEvent class.
	/// </summary>
	public class DTestExecSLEvents_BeforeTestplanLoadEvent
	{
		/// <summary>
		/// Holds the path exactly as BeforeTestplanLoad received it; nothing checks for null or
		/// empty, so handlers must cope with either.
		/// </summary>
		public string path;
		public DTestExecSLEvents_BeforeTestplanLoadEvent(string path)
		{
			this.path = path;
		}
	}
	/// <summary>
	/// The sender handlers get is the AxTestExecSL parent, not the multicaster, because every
	/// forwarding method passes parent twice.
	/// </summary>
	public delegate void DTestExecSLEvents_BeforeTestplanLoadEventHandler(Object sender, DTestExecSLEvents_BeforeTestplanLoadEvent e);

	// AfterTestplanLoad event
	/// <summary>
	/// DTestExecSLEvents_AfterTestplanLoadEvent class.
	/// </summary>
	public class DTestExecSLEvents_AfterTestplanLoadEvent
	{
		/// <summary>
		/// Same shape as the before-load class but a separate type, so the before-load and
		/// after-load handlers cannot be swapped by accident.
		/// </summary>
		public string path;
		public DTestExecSLEvents_AfterTestplanLoadEvent(string path)
		{
			this.path = path;
		}
	}
	public delegate void DTestExecSLEvents_AfterTestplanLoadEventHandler(Object sender, DTestExecSLEvents_AfterTestplanLoadEvent e);

	// ReportMessage event
	/// <summary>
	/// DTestExecSLEvents_ReportMessageEvent class.
	/// </summary>
	public class DTestExecSLEvents_ReportMessageEvent
	{
		/// <summary>
		/// Message text is passed on unchanged; the ReportMessageEx1 class adds the uutPosId field
		/// to this same payload.
		/// </summary>
		public string message;
		public DTestExecSLEvents_ReportMessageEvent(string message)
		{
			this.message = message;
		}
	}
	public delegate void DTestExecSLEvents_ReportMessageEventHandler(Object sender, DTestExecSLEvents_ReportMessageEvent e);

	// BeforeTestplanBegin event
	/// <summary>
	/// DTestExecSLEvents_BeforeTestplanBeginEvent class.
	/// </summary>
	public class DTestExecSLEvents_BeforeTestplanBeginEvent
	{
		/// <summary>
		/// The int given to BeforeTestplanBegin, copied as is; nothing checks its range, so zero or
		/// negative values reach handlers unchanged.
		/// </summary>
		public int count;
		public DTestExecSLEvents_BeforeTestplanBeginEvent(int count)
		{
			this.count = count;
		}
	}
	public delegate void DTestExecSLEvents_BeforeTestplanBeginEventHandler(Object sender, DTestExecSLEvents_BeforeTestplanBeginEvent e);

	// AfterTestplanPause event
	/// <summary>
	/// DTestExecSLEvents_AfterTestplanPauseEvent class.
	/// </summary>
	public class DTestExecSLEvents_AfterTestplanPauseEvent
	{
		/// <summary>
		/// The TestplanState comes from the HPTestExecSL namespace; unlike the stop event, a pause
		/// also reports the name of a test.
		/// </summary>
		public TestplanState reason;
		public string testName;
		public DTestExecSLEvents_AfterTestplanPauseEvent(TestplanState reason, string testName)
		{
			this.reason = reason;
			this.testName = testName;
		}
	}
	public delegate void DTestExecSLEvents_AfterTestplanPauseEventHandler(Object sender, DTestExecSLEvents_AfterTestplanPauseEvent e);

	// AfterTestplanStop event
	/// <summary>
	/// DTestExecSLEvents_AfterTestplanStopEvent class.
	/// </summary>
	public class DTestExecSLEvents_AfterTestplanStopEvent
	{
		/// <summary>
		/// Carries only the state value; the stop callback supplies no test name.
		/// </summary>
		public TestplanState reason;
		public DTestExecSLEvents_AfterTestplanStopEvent(TestplanState reason)
		{
			this.reason = reason;
		}
	}
	public delegate void DTestExecSLEvents_AfterTestplanStopEventHandler(Object sender, DTestExecSLEvents_AfterTestplanStopEvent e);

	// BeforeTestBegin event
	/// <summary>
	/// DTestExecSLEvents_BeforeTestBeginEvent class.
	/// </summary>
	public class DTestExecSLEvents_BeforeTestBeginEvent
	{
		/// <summary>
		/// The plain begin and done events carry only the test name; the Ex variants add sequence
		/// and file, and the Ex1 variants also add uutPosId.
		/// </summary>
		public string testName;
		public DTestExecSLEvents_BeforeTestBeginEvent(string testName)
		{
			this.testName = testName;
		}
	}
	public delegate void DTestExecSLEvents_BeforeTestBeginEventHandler(Object sender, DTestExecSLEvents_BeforeTestBeginEvent e);

	// AfterTestDone event
	/// <summary>
	/// DTestExecSLEvents_AfterTestDoneEvent class.
	/// </summary>
	public class DTestExecSLEvents_AfterTestDoneEvent
	{
		public string testName;
		public DTestExecSLEvents_AfterTestDoneEvent(string testName)
		{
			this.testName = testName;
		}
	}
	public delegate void DTestExecSLEvents_AfterTestDoneEventHandler(Object sender, DTestExecSLEvents_AfterTestDoneEvent e);

	// UserDefinedMessage event
	/// <summary>
	/// DTestExecSLEvents_UserDefinedMessageEvent class.
	/// </summary>
	public class DTestExecSLEvents_UserDefinedMessageEvent
	{
		/// <summary>
		/// id and message are stored as given, with no lookup or check, so duplicate or unknown ids
		/// pass straight through to handlers.
		/// </summary>
		public int	    id;
		public string message;
		public DTestExecSLEvents_UserDefinedMessageEvent(int id, string message)
		{
			this.id = id;
			this.message = message;
		}
	}
	public delegate void DTestExecSLEvents_UserDefinedMessageEventHandler(Object sender, DTestExecSLEvents_UserDefinedMessageEvent e);

	// Trace event
	/// <summary>
	/// DTestExecSLEvents_TraceEvent class.
	/// </summary>
	public class DTestExecSLEvents_TraceEvent
	{
		/// <summary>
		/// The trace text is kept whole; it is not split, trimmed or filtered.
		/// </summary>
		public string traceString;
		public DTestExecSLEvents_TraceEvent(string traceString)
		{
			this.traceString = traceString;
		}
	}
	public delegate void DTestExecSLEvents_TraceEventHandler(Object sender, DTestExecSLEvents_TraceEvent e);

	// BeforeSubSequenceBegin event
	/// <summary>
	/// DTestExecSLEvents_BeforeSubSequenceBeginEvent class.
	/// </summary>
	public class DTestExecSLEvents_BeforeSubSequenceBeginEvent
	{
		/// <summary>
		/// The sub-sequence begin and end events carry the same pair of fields, so handlers can
		/// match an end to its begin by seqName and fileName.
		/// </summary>
		public string seqName;
		public string fileName;
		public DTestExecSLEvents_BeforeSubSequenceBeginEvent(string seqName, string fileName)
		{
			this.seqName = seqName;
			this.fileName = fileName;
		}
	}
	public delegate void DTestExecSLEvents_BeforeSubSequenceBeginEventHandler(Object sender, DTestExecSLEvents_BeforeSubSequenceBeginEvent e);

	// AfterSubSequenceEnd event
	/// <summary>
	/// DTestExecSLEvents_AfterSubSequenceEndEvent class.
	/// </summary>
	public class DTestExecSLEvents_AfterSubSequenceEndEvent
	{
		public string seqName;
		public string fileName;
		public DTestExecSLEvents_AfterSubSequenceEndEvent(string seqName, string fileName)
		{
			this.seqName = seqName;
			this.fileName = fileName;
		}
	}
	public delegate void DTestExecSLEvents_AfterSubSequenceEndEventHandler(Object sender, DTestExecSLEvents_AfterSubSequenceEndEvent e);

	// BeforeTestBeginEx event
	/// <summary>
	/// DTestExecSLEvents_BeforeTestBeginExEvent class.
	/// </summary>
	public class DTestExecSLEvents_BeforeTestBeginExEvent
	{
		/// <summary>
		/// Field order follows the constructor's parameter order: test name, sequence name, then
		/// file name.
		/// </summary>
		public string testName;
		public string seqName;
		public string fileName;
		public DTestExecSLEvents_BeforeTestBeginExEvent(string testName, string seqName, string fileName)
		{
			this.testName = testName;
			this.seqName = seqName;
			this.fileName = fileName;
		}
	}
	public delegate void DTestExecSLEvents_BeforeTestBeginExEventHandler(Object sender, DTestExecSLEvents_BeforeTestBeginExEvent e);

	// AfterTestDoneEx event
	/// <summary>
	/// DTestExecSLEvents_AfterTestDoneExEvent class.
	/// </summary>
	public class DTestExecSLEvents_AfterTestDoneExEvent
	{
		public string testName;
		public string seqName;
		public string fileName;
		public DTestExecSLEvents_AfterTestDoneExEvent(string testName, string seqName, string fileName)
		{
			this.testName = testName;
			this.seqName = seqName;
			this.fileName = fileName;
		}
	}
	public delegate void DTestExecSLEvents_AfterTestDoneExEventHandler(Object sender, DTestExecSLEvents_AfterTestDoneExEvent e);

	// ReportMessageEx1 event
	/// <summary>
	/// DTestExecSLEvents_ReportMessageEx1Event class.
	/// </summary>
	public class DTestExecSLEvents_ReportMessageEx1Event
	{
		public string message;
		/// <summary>
		/// An int given to ReportMessageEx1 and copied unchanged; nothing checks its range.
		/// </summary>
		public int    uutPosId;
		public DTestExecSLEvents_ReportMessageEx1Event(string message, int uutPosId)
		{
			this.message = message;
			this.uutPosId = uutPosId;
		}
	}
	public delegate void DTestExecSLEvents_ReportMessageEx1EventHandler(Object sender, DTestExecSLEvents_ReportMessageEx1Event e);

	// UserDefinedMessageEx1 event
	/// <summary>
	/// DTestExecSLEvents_UserDefinedMessageEx1Event class.
	/// </summary>
	public class DTestExecSLEvents_UserDefinedMessageEx1Event
	{
		/// <summary>
		/// Same id and message as UserDefinedMessageEvent, plus the uutPosId int passed to
		/// UserDefinedMessageEx1.
		/// </summary>
		public int	    id;
		public string message;
		public int    uutPosId;
		public DTestExecSLEvents_UserDefinedMessageEx1Event(int id, string message, int uutPosId)
		{
			this.id = id;
			this.message = message;
			this.uutPosId = uutPosId;
		}
	}
	public delegate void DTestExecSLEvents_UserDefinedMessageEx1EventHandler(Object sender, DTestExecSLEvents_UserDefinedMessageEx1Event e);

	// BeforeTestBeginEx1 event
	/// <summary>
	/// DTestExecSLEvents_BeforeTestBeginEx1Event class.
	/// </summary>
	public class DTestExecSLEvents_BeforeTestBeginEx1Event
	{
		public string testName;
		public string seqName;
		public string fileName;
		/// <summary>
		/// Holds all four values that BeforeTestBeginEx1 receives, in the order of its parameters.
		/// </summary>
		public int    uutPosId;
		public DTestExecSLEvents_BeforeTestBeginEx1Event(string testName, string seqName, string fileName, int uutPosId)
		{
			this.testName = testName;
			this.seqName = seqName;
			this.fileName = fileName;
			this.uutPosId = uutPosId;
		}
	}
	public delegate void DTestExecSLEvents_BeforeTestBeginEx1EventHandler(Object sender, DTestExecSLEvents_BeforeTestBeginEx1Event e);

	// AfterTestDoneEx1 event
	/// <summary>
	/// DTestExecSLEvents_AfterTestDoneEx1Event class.
	/// </summary>
	public class DTestExecSLEvents_AfterTestDoneEx1Event
	{
		public string testName;
		public string seqName;
		public string fileName;
		/// <summary>
		/// Mirrors the BeforeTestBeginEx1 fields, so begin and done handlers for Ex1 can pair up
		/// the same test by these four values.
		/// </summary>
		public int    uutPosId;
		public DTestExecSLEvents_AfterTestDoneEx1Event(string testName, string seqName, string fileName, int uutPosId)
		{
			this.testName = testName;
			this.seqName = seqName;
			this.fileName = fileName;
			this.uutPosId = uutPosId;
		}
	}
	public delegate void DTestExecSLEvents_AfterTestDoneEx1EventHandler(Object sender, DTestExecSLEvents_AfterTestDoneEx1Event e);

	/// <summary>
	/// ClassInterfaceType.None means .NET generates no class interface for COM, so COM callers
	/// reach these methods only through the DTestExecSLEvents type the class implements.
	/// </summary>
	[System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None)]
	public class AxTestExecSLEventMulticaster : DTestExecSLEvents
	{
		/// <summary>
		/// Set only in the constructor and read by every callback; a null parent is not rejected
		/// here but throws NullReferenceException at the first callback.
		/// </summary>
		AxTestExecSL	parent;

		/// <summary>
		/// Binds one multicaster to one control; each callback goes to this parent alone.
		/// </summary>
		public AxTestExecSLEventMulticaster(AxTestExecSL parent)
		{
			this.parent = parent;
		}


		// BeforeTestplanLoad event
		public virtual void BeforeTestplanLoad(String path)
		{
			// A new argument object is built on every call, so a handler that keeps it does not
			// see it change on later loads.
			DTestExecSLEvents_BeforeTestplanLoadEvent e = new DTestExecSLEvents_BeforeTestplanLoadEvent(path);
			// Every method is virtual, so a subclass can override one to catch a callback; an
			// override that skips the base call also skips this RaiseOn call. An exception thrown
			// from the raise leaves this method and goes to whoever made the callback.
			parent.RaiseOnBeforeTestplanLoad(parent, e);
		}

		// AfterTestplanLoad event
		public virtual void AfterTestplanLoad(String path)
		{
			DTestExecSLEvents_AfterTestplanLoadEvent e = new DTestExecSLEvents_AfterTestplanLoadEvent(path);
			parent.RaiseOnAfterTestplanLoad(parent, e);
		}

		// AfterTestplanUnload event
		public virtual void AfterTestplanUnload()
		{
			// Unload has no data to carry, so a plain EventArgs is passed rather than a custom
			// argument class.
			EventArgs e = new EventArgs();
			parent.RaiseOnAfterTestplanUnload(parent, e);
		}

		// AdviseClearReport event
		public virtual void AdviseClearReport()
		{
			EventArgs e = new EventArgs();
			// Another callback with no data; like AfterTestplanUnload and AdviseUpdate, it sends a
			// fresh EventArgs.
			parent.RaiseOnAdviseClearReport(parent, e);
		}

		// ReportMessage event
		public virtual void ReportMessage(String message)
		{
			DTestExecSLEvents_ReportMessageEvent e = new DTestExecSLEvents_ReportMessageEvent(message);
			parent.RaiseOnReportMessage(parent, e);
		}

		// BeforeTestplanBegin event
		public virtual void BeforeTestplanBegin(int count)
		{
			// count goes through unchanged, for example a value of 0 reaches handlers as 0.
			DTestExecSLEvents_BeforeTestplanBeginEvent e = new DTestExecSLEvents_BeforeTestplanBeginEvent(count);
			parent.RaiseOnBeforeTestplanBegin(parent, e);
		}

		// AfterTestplanPause event
		public virtual void AfterTestplanPause(TestplanState reason, String testName)
		{
			// Both values go into one object, so a pause handler gets the state and the test name
			// together.
			DTestExecSLEvents_AfterTestplanPauseEvent e = new DTestExecSLEvents_AfterTestplanPauseEvent(reason, testName);
			parent.RaiseOnAfterTestplanPause(parent, e);
		}

		// AfterTestplanStop event
		public virtual void AfterTestplanStop(TestplanState reason)
		{
			DTestExecSLEvents_AfterTestplanStopEvent e = new DTestExecSLEvents_AfterTestplanStopEvent(reason);
			// Only the reason is forwarded, because the stop callback has nothing else.
			parent.RaiseOnAfterTestplanStop(parent, e);
		}

		// BeforeTestBegin event
		public virtual void BeforeTestBegin(String testName)
		{
			DTestExecSLEvents_BeforeTestBeginEvent e = new DTestExecSLEvents_BeforeTestBeginEvent(testName);
			parent.RaiseOnBeforeTestBegin(parent, e);
		}

		// AfterTestDone event
		public virtual void AfterTestDone(String testName)
		{
			DTestExecSLEvents_AfterTestDoneEvent e = new DTestExecSLEvents_AfterTestDoneEvent(testName);
			parent.RaiseOnAfterTestDone(parent, e);
		}

		// UserDefinedMessage event
		public virtual void UserDefinedMessage(int id, String message)
		{
			// The id and message stay paired in one object so handlers cannot get one without the
			// other.
			DTestExecSLEvents_UserDefinedMessageEvent e = new DTestExecSLEvents_UserDefinedMessageEvent(id, message);
			parent.RaiseOnUserDefinedMessage(parent, e);
		}

		// AdviseUpdate event
		public virtual void AdviseUpdate()
		{
			EventArgs e = new EventArgs();
			// The third callback with no data; it follows the same EventArgs pattern.
			parent.RaiseOnAdviseUpdate(parent, e);
		}

		// Trace event
		public virtual void Trace(String traceString)
		{
			DTestExecSLEvents_TraceEvent e = new DTestExecSLEvents_TraceEvent(traceString);
			// Trace text goes on as received, with no level or filter applied here.
			parent.RaiseOnTrace(parent, e);
		}

		// BeforeSubSequenceBegin event
		public virtual void BeforeSubSequenceBegin(String seqName, String fileName)
		{
			DTestExecSLEvents_BeforeSubSequenceBeginEvent e = new DTestExecSLEvents_BeforeSubSequenceBeginEvent(seqName, fileName);
			// The begin and end callbacks use separate argument types even though their fields are
			// the same.
			parent.RaiseOnBeforeSubSequenceBegin(parent, e);
		}

		// AfterSubSequenceEnd event
		public virtual void AfterSubSequenceEnd(String seqName, String fileName)
		{
			DTestExecSLEvents_AfterSubSequenceEndEvent e = new DTestExecSLEvents_AfterSubSequenceEndEvent(seqName, fileName);
			parent.RaiseOnAfterSubSequenceEnd(parent, e);
		}

		// BeforeTestBeginEx event
		public virtual void BeforeTestBeginEx(String testName, String seqName, String fileName)
		{
			DTestExecSLEvents_BeforeTestBeginExEvent e = new DTestExecSLEvents_BeforeTestBeginExEvent(testName, seqName, fileName);
			// The three names are passed in the same order as the parameters, matching the
			// argument class's constructor.
			parent.RaiseOnBeforeTestBeginEx(parent, e);
		}

		// AfterTestDoneEx event
		public virtual void AfterTestDoneEx(String testName, String seqName, String fileName)
		{
			DTestExecSLEvents_AfterTestDoneExEvent e = new DTestExecSLEvents_AfterTestDoneExEvent(testName, seqName, fileName);
			parent.RaiseOnAfterTestDoneEx(parent, e);
		}

		// ReportMessageEx1 event
		public virtual void ReportMessageEx1(String message, int uutPosId)
		{
			DTestExecSLEvents_ReportMessageEx1Event e = new DTestExecSLEvents_ReportMessageEx1Event(message, uutPosId);
			// Same message flow as ReportMessage, with uutPosId carried next to the text.
			parent.RaiseOnReportMessageEx1(parent, e);
		}

		// UserDefinedMessageEx1 event
		public virtual void UserDefinedMessageEx1(int id, String message, int uutPosId)
		{
			DTestExecSLEvents_UserDefinedMessageEx1Event e = new DTestExecSLEvents_UserDefinedMessageEx1Event(id, message, uutPosId);
			// Three values are packed in parameter order: id, message, uutPosId.
			parent.RaiseOnUserDefinedMessageEx1(parent, e);
		}

		// BeforeTestBeginEx1 event
		public virtual void BeforeTestBeginEx1(String testName, String seqName, String fileName, int uutPosId)
		{
			DTestExecSLEvents_BeforeTestBeginEx1Event e = new DTestExecSLEvents_BeforeTestBeginEx1Event(testName, seqName, fileName, uutPosId);
			// Forwards all four parameters; it does not also raise the plain or Ex begin events.
			parent.RaiseOnBeforeTestBeginEx1(parent, e);
		}

		// AfterTestDoneEx1 event
		public virtual void AfterTestDoneEx1(String testName, String seqName, String fileName, int uutPosId)
		{
			DTestExecSLEvents_AfterTestDoneEx1Event e = new DTestExecSLEvents_AfterTestDoneEx1Event(testName, seqName, fileName, uutPosId);
			// This last forwarder works the same way: one new object per call, passed to the
			// parent's matching RaiseOn method with the parent as sender.
			parent.RaiseOnAfterTestDoneEx1(parent, e);
		}

}
}
