/*
 * Declares internal callback signatures for report messages, sequence begin and end, test reports
 * and test-plan loading.
 */
using System;
namespace Agilent.TestExecSL
{
	internal delegate void SendReportMsgCallback(string message);
	internal delegate void SequenceBeginCallback();
	internal delegate void SequenceEndCallback(long result);
	internal delegate void TestReportCallback(IntPtr test);
	internal delegate void TestsuiteLoadedCallback(string testplan);
}
