// Stand-in for the test executive engine's run events: what a testplan's run tells
// (IRunEvents) goes to every sink connected to the control's DTestExecSLEvents (002), plain and Ex
// forms in the engine's order.
using System;
using System.Collections.Generic;
using System.Linq;
using HPTestExecSL;

namespace TestExecSLEngine
{
	public class RunEventSinks : IRunEvents
	{
		readonly Action<Action<DTestExecSLEvents>> raise;
		public RunEventSinks(Action<Action<DTestExecSLEvents>> raise) { this.raise = raise; }

		void Each(Action<DTestExecSLEvents> fire) => raise(fire);

		public void AdviseClearReport() => Each(s => s.AdviseClearReport());
		public void BeforeTestplanBegin(int count) => Each(s => s.BeforeTestplanBegin(count));
		public void BeforeTestBegin(string testName, string seqName, string fileName) => Each(s => { s.BeforeTestBegin(testName); s.BeforeTestBeginEx(testName, seqName, fileName); });
		public void AfterTestDone(string testName, string seqName, string fileName) => Each(s => { s.AfterTestDone(testName); s.AfterTestDoneEx(testName, seqName, fileName); });
		public void BeforeSubSequenceBegin(string seqName, string fileName) => Each(s => s.BeforeSubSequenceBegin(seqName, fileName));
		public void AfterSubSequenceEnd(string seqName, string fileName) => Each(s => s.AfterSubSequenceEnd(seqName, fileName));
		public void UserDefinedMessage(int id, string message) => Each(s => s.UserDefinedMessage(id, message));
		public void ReportMessage(string message) => Each(s => s.ReportMessage(message));
		public void ReportMessageEx1(string message, int position) => Each(s => s.ReportMessageEx1(message, position));
		public void AfterTestplanPause(int state, string testName) => Each(s => s.AfterTestplanPause((TestplanState)state, testName));
		public void AdviseUpdate() => Each(s => s.AdviseUpdate());
		public void AfterTestplanStop(int state) => Each(s => s.AfterTestplanStop((TestplanState)state));
	}
}
