/*
 * Turns calls on the DTestCoreRuntimeAutoEvents interface into calls on ordinary delegates. The
 * class keeps one public delegate field for each interface method. Each method checks its own
 * field. When a handler is set, it invokes it with the arguments exactly as received; when the
 * field is null, it returns without doing anything. Outside code assigns or combines handlers into
 * these fields, so a handler sees only events raised after it has been stored. The constructor
 * starts every delegate field at null and the integer cookie at zero.
 */
namespace DorveTor
{
    /// <summary>
    /// ClassInterfaceType.None stops the runtime from generating a class interface for COM clients,
    /// so callers reach the type only through the interfaces it implements. FHidden marks it as
    /// hidden in a type library.
    /// </summary>
    [System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None)]
    [System.Runtime.InteropServices.TypeLibType(System.Runtime.InteropServices.TypeLibTypeFlags.FHidden)]
    public sealed class DTestCoreRuntimeAutoEvents_SinkHelper : 
        DTestCoreRuntimeAutoEvents
    {
        /// <summary>
        /// Each of these twenty fields backs exactly one interface method with the same base name,
        /// and a null field means that event is dropped. Because the fields are public delegates,
        /// several handlers can be combined into one field; they then run in the order they were
        /// added.
        /// </summary>
        public DTestCoreRuntimeAutoEvents_BeforeTestplanLoadEventHandler m_BeforeTestplanLoadDelegate;

        public DTestCoreRuntimeAutoEvents_AfterTestplanLoadEventHandler m_AfterTestplanLoadDelegate;

        public DTestCoreRuntimeAutoEvents_AfterTestplanUnloadEventHandler m_AfterTestplanUnloadDelegate;

        public DTestCoreRuntimeAutoEvents_AdviseClearReportEventHandler m_AdviseClearReportDelegate;

        public DTestCoreRuntimeAutoEvents_ReportMessageEventHandler m_ReportMessageDelegate;

        public DTestCoreRuntimeAutoEvents_BeforeTestplanBeginEventHandler m_BeforeTestplanBeginDelegate;

        public DTestCoreRuntimeAutoEvents_AfterTestplanPauseEventHandler m_AfterTestplanPauseDelegate;

        public DTestCoreRuntimeAutoEvents_AfterTestplanStopEventHandler m_AfterTestplanStopDelegate;

        public DTestCoreRuntimeAutoEvents_BeforeTestBeginEventHandler m_BeforeTestBeginDelegate;

        public DTestCoreRuntimeAutoEvents_AfterTestDoneEventHandler m_AfterTestDoneDelegate;

        public DTestCoreRuntimeAutoEvents_UserDefinedMessageEventHandler m_UserDefinedMessageDelegate;

        public DTestCoreRuntimeAutoEvents_AdviseUpdateEventHandler m_AdviseUpdateDelegate;

        public DTestCoreRuntimeAutoEvents_BeforeSubSequenceBeginEventHandler m_BeforeSubSequenceBeginDelegate;

        public DTestCoreRuntimeAutoEvents_AfterSubSequenceEndEventHandler m_AfterSubSequenceEndDelegate;

        public DTestCoreRuntimeAutoEvents_BeforeTestBeginExEventHandler m_BeforeTestBeginExDelegate;

        public DTestCoreRuntimeAutoEvents_AfterTestDoneExEventHandler m_AfterTestDoneExDelegate;

        public DTestCoreRuntimeAutoEvents_ReportMessageEx1EventHandler m_ReportMessageEx1Delegate;

        public DTestCoreRuntimeAutoEvents_UserDefinedMessageEx1EventHandler m_UserDefinedMessageEx1Delegate;

        public DTestCoreRuntimeAutoEvents_BeforeTestBeginEx1EventHandler m_BeforeTestBeginEx1Delegate;

        public DTestCoreRuntimeAutoEvents_AfterTestDoneEx1EventHandler m_AfterTestDoneEx1Delegate;

        /// <summary>
        /// The constructor sets this to zero, and nothing in this class reads or changes it
        /// afterwards, so any later value comes from outside code.
        /// </summary>
        public int m_dwCookie;

        /// <summary>
        /// Every event method below has this same shape: one null test, one call and no return
        /// value. The caller therefore learns nothing about whether a handler ran.
        /// </summary>
        public void BeforeTestplanLoad(string testplan)
        {
            if (m_BeforeTestplanLoadDelegate != null)
            {
                // An exception thrown by the handler is not caught here and goes back to whoever
                // raised the event. With a combined delegate, it also stops the handlers after the
                // one that threw.
                m_BeforeTestplanLoadDelegate(testplan);
                return;
            }
        }

        public void AfterTestplanLoad(string testplan)
        {
            if (m_AfterTestplanLoadDelegate != null)
            {
                m_AfterTestplanLoadDelegate(testplan);
                return;
            }
        }

        /// <summary>
        /// Events without arguments, such as this one, AdviseClearReport and AdviseUpdate, carry no
        /// data, so the handler learns only that the event happened.
        /// </summary>
        public void AfterTestplanUnload()
        {
            if (m_AfterTestplanUnloadDelegate != null)
            {
                m_AfterTestplanUnloadDelegate();
                return;
            }
        }

        public void AdviseClearReport()
        {
            if (m_AdviseClearReportDelegate != null)
            {
                m_AdviseClearReportDelegate();
                return;
            }
        }

        public void ReportMessage(string message)
        {
            if (m_ReportMessageDelegate != null)
            {
                m_ReportMessageDelegate(message);
                return;
            }
        }

        /// <summary>
        /// The int is handed on untouched, and this class gives it no meaning of its own.
        /// </summary>
        public void BeforeTestplanBegin(int value)
        {
            if (m_BeforeTestplanBeginDelegate != null)
            {
                m_BeforeTestplanBeginDelegate(value);
                return;
            }
        }

        /// <summary>
        /// The reason and test name reach the handler exactly as the engine passed them.
        /// </summary>
        public void AfterTestplanPause(TestplanState reason, string testName)
        {
            if (m_AfterTestplanPauseDelegate != null)
            {
                m_AfterTestplanPauseDelegate(reason, testName);
                return;
            }
        }

        /// <summary>
        /// The reason is forwarded as received; unlike AfterTestplanPause, no test name comes with
        /// it.
        /// </summary>
        public void AfterTestplanStop(TestplanState reason)
        {
            if (m_AfterTestplanStopDelegate != null)
            {
                m_AfterTestplanStopDelegate(reason);
                return;
            }
        }

        public void BeforeTestBegin(string testName)
        {
            if (m_BeforeTestBeginDelegate != null)
            {
                m_BeforeTestBeginDelegate(testName);
                return;
            }
        }

        public void AfterTestDone(string testName)
        {
            if (m_AfterTestDoneDelegate != null)
            {
                m_AfterTestDoneDelegate(testName);
                return;
            }
        }

        /// <summary>
        /// messageId is not checked or mapped, so handlers see the raw number; for example, an id
        /// of 5 arrives as 5 together with its message.
        /// </summary>
        public void UserDefinedMessage(int messageId, string message)
        {
            if (m_UserDefinedMessageDelegate != null)
            {
                m_UserDefinedMessageDelegate(messageId, message);
                return;
            }
        }

        public void AdviseUpdate()
        {
            if (m_AdviseUpdateDelegate != null)
            {
                m_AdviseUpdateDelegate();
                return;
            }
        }

        /// <summary>
        /// The sequence name and file name are passed in the same order they arrive.
        /// Swapping them here would mislabel every sub-sequence for the handler.
        /// </summary>
        public void BeforeSubSequenceBegin(string sequenceName, string fileName)
        {
            if (m_BeforeSubSequenceBeginDelegate != null)
            {
                m_BeforeSubSequenceBeginDelegate(sequenceName, fileName);
                return;
            }
        }

        /// <summary>
        /// Uses the same argument order as BeforeSubSequenceBegin, so a handler can pair begin and
        /// end calls by matching sequenceName and fileName.
        /// </summary>
        public void AfterSubSequenceEnd(string sequenceName, string fileName)
        {
            if (m_AfterSubSequenceEndDelegate != null)
            {
                m_AfterSubSequenceEndDelegate(sequenceName, fileName);
                return;
            }
        }

        /// <summary>
        /// The Ex variants add sequence and file names to the plain test name. BeforeTestBegin and
        /// BeforeTestBeginEx use separate fields, so a handler set on one does not receive calls
        /// made through the other.
        /// </summary>
        public void BeforeTestBeginEx(string testName, string sequenceName, string fileName)
        {
            if (m_BeforeTestBeginExDelegate != null)
            {
                m_BeforeTestBeginExDelegate(testName, sequenceName, fileName);
                return;
            }
        }

        public void AfterTestDoneEx(string testName, string sequenceName, string fileName)
        {
            if (m_AfterTestDoneExDelegate != null)
            {
                m_AfterTestDoneExDelegate(testName, sequenceName, fileName);
                return;
            }
        }

        /// <summary>
        /// The uutPosId is passed through unchecked, so the handler must accept any int.
        /// </summary>
        public void ReportMessageEx1(string message, int uutPosId)
        {
            if (m_ReportMessageEx1Delegate != null)
            {
                m_ReportMessageEx1Delegate(message, uutPosId);
                return;
            }
        }

        /// <summary>
        /// The messageId and uutPosId are forwarded without any interpretation here.
        /// </summary>
        public void UserDefinedMessageEx1(int messageId, string message, int uutPosId)
        {
            if (m_UserDefinedMessageEx1Delegate != null)
            {
                m_UserDefinedMessageEx1Delegate(messageId, message, uutPosId);
                return;
            }
        }

        /// <summary>
        /// The Ex1 variants extend the Ex argument list with a trailing int, and all four values
        /// reach the handler in the same positions they arrived in.
        /// </summary>
        public void BeforeTestBeginEx1(string testName, string sequenceName, string fileName, int uutPosId)
        {
            if (m_BeforeTestBeginEx1Delegate != null)
            {
                m_BeforeTestBeginEx1Delegate(testName, sequenceName, fileName, uutPosId);
                return;
            }
        }

        /// <summary>
        /// This is the last forwarding method, and its field is also the last one the constructor
        /// clears, so any new event needs a field, a method and a line in the constructor.
        /// </summary>
        public void AfterTestDoneEx1(string testName, string sequenceName, string fileName, int uutPosId)
        {
            if (m_AfterTestDoneEx1Delegate != null)
            {
                m_AfterTestDoneEx1Delegate(testName, sequenceName, fileName, uutPosId);
                return;
            }
        }

        /// <summary>
        /// The constructor is internal, so only code in the same assembly can create a sink, though
        /// outside code can still set the public fields of an instance it is given.
        /// </summary>
        internal DTestCoreRuntimeAutoEvents_SinkHelper()
        {
            // Class fields already default to null and zero, so these assignments produce the
            // state the runtime would give anyway. They spell out the starting point: no handlers
            // and a zero cookie.
            m_dwCookie = 0;
            m_BeforeTestplanLoadDelegate = null;
            m_AfterTestplanLoadDelegate = null;
            m_AfterTestplanUnloadDelegate = null;
            m_AdviseClearReportDelegate = null;
            m_ReportMessageDelegate = null;
            m_BeforeTestplanBeginDelegate = null;
            m_AfterTestplanPauseDelegate = null;
            m_AfterTestplanStopDelegate = null;
            m_BeforeTestBeginDelegate = null;
            m_AfterTestDoneDelegate = null;
            m_UserDefinedMessageDelegate = null;
            m_AdviseUpdateDelegate = null;
            m_BeforeSubSequenceBeginDelegate = null;
            m_AfterSubSequenceEndDelegate = null;
            m_BeforeTestBeginExDelegate = null;
            m_AfterTestDoneExDelegate = null;
            m_ReportMessageEx1Delegate = null;
            m_UserDefinedMessageEx1Delegate = null;
            m_BeforeTestBeginEx1Delegate = null;
            m_AfterTestDoneEx1Delegate = null;
        }
    }
}
