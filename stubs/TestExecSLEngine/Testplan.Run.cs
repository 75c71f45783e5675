// Part of the engine stand-in (stubs/TestExecSLEngine): the testplan's run. The run goes through the
// statements in order on the caller's thread and raises the control's events as it goes: each test
// statement (not skipped) is a test, with its test events when the control enables them. Pause stops
// the run after the current test, Continue and Step take it on, Stop and Abort end it. The other
// statements (loops, conditions, calls) are passed over: the stand-in evaluates no expressions.
using System.Linq;
using DorveTor;

namespace TestExecSLEngine.Objects
{
	public partial class Testplan
	{
		private int next;
		private bool failed;
		private bool stopRequested;
		private TestplanState stopReason;

		public int CurrentTestCount { get; private set; }
		public string CurrentTestExecuting { get; private set; } = "";

		/// <summary>The tests still to run (all of them before a run).</summary>
		public int ExecutableTestCount
		{
			get { return Statements.All.Skip(next).Count(IsExecutable); }
		}

		private static bool IsExecutable(Statement s)
		{
			return s.StmtType == StatementType.TestStmt && s.Enabled && !s.Skip;
		}

		private int Positions
		{
			get { return Preference.MultiUUTEnabled ? Preference.MultiUUTNumPositions : 1; }
		}

		private bool IsPaused
		{
			get { return State == TestplanState.TestplanPaused || State == TestplanState.TestplanStepPause; }
		}

		public void Run()
		{
			next = 0;
			failed = false;
			stopRequested = false;
			CurrentTestCount = 0;
			State = TestplanState.TestplanRunning;
			engine.Raise(s => s.BeforeTestplanBegin(Positions));
			Advance();
		}

		/// <summary>Runs statements until the end, a stop or a pause.</summary>
		private void Advance()
		{
			while (next < Statements.Count && !stopRequested)
			{
				if (State == TestplanState.TestplanPaused)
					return;
				Statement statement = Statements.All.ElementAt(next++);
				if (!IsExecutable(statement))
					continue;
				RunStatement(statement, ref failed);
				if (State == TestplanState.TestplanStepPause)
				{
					State = TestplanState.TestplanPaused;
					engine.Raise(s => s.AfterTestplanPause(HPTestExecSL.TestplanState.TestplanStepPause, statement.Name));
					return;
				}
			}
			Finish();
		}

		private void Finish()
		{
			State = stopRequested ? stopReason : failed ? TestplanState.TestplanFailed : TestplanState.TestplanPassed;
			if (State == TestplanState.TestplanPassed)
				History.PassedUUTCount += Positions;
			else if (State == TestplanState.TestplanFailed)
				History.FailedUUTCount += Positions;
			HPTestExecSL.TestplanState reason = (HPTestExecSL.TestplanState)State;
			engine.Raise(s => s.AfterTestplanStop(reason));
		}

		/// <summary>One test: its begin events, its actions, its done events.</summary>
		internal void RunStatement(Statement statement, ref bool failed)
		{
			string name = statement.Name;
			string seq = SelectedSequenceName;
			string file = statement.FileName;
			CurrentTestExecuting = name;
			if (engine.TestEventsEnabled)
			{
				engine.Raise(s => s.BeforeTestBegin(name));
				engine.Raise(s => s.BeforeTestBeginEx(name, seq, file));
				if (Preference.MultiUUTEnabled)
					for (int position = 0; position < Positions; position++)
						engine.Raise(s => s.BeforeTestBeginEx1(name, seq, file, position));
			}
			ExecuteActions(statement, ref failed);
			CurrentTestCount++;
			if (engine.TestEventsEnabled)
			{
				engine.Raise(s => s.AfterTestDone(name));
				engine.Raise(s => s.AfterTestDoneEx(name, seq, file));
				if (Preference.MultiUUTEnabled)
					for (int position = 0; position < Positions; position++)
						engine.Raise(s => s.AfterTestDoneEx1(name, seq, file, position));
			}
		}

		/// <summary>Runs the statement's actions and checks their limits; sets failed when one fails.</summary>
		partial void ExecuteActions(Statement statement, ref bool failed);

		public void Pause()
		{
			if (State != TestplanState.TestplanRunning)
				return;
			State = TestplanState.TestplanPaused;
			engine.Raise(s => s.AfterTestplanPause(HPTestExecSL.TestplanState.TestplanPaused, CurrentTestExecuting));
		}

		public void Continue()
		{
			if (!IsPaused)
				return;
			State = TestplanState.TestplanRunning;
			Advance();
		}

		public void Step()
		{
			if (!IsPaused)
				return;
			State = TestplanState.TestplanStepPause;
			Advance();
		}

		public void Stop()
		{
			RequestStop(TestplanState.TestplanStopped);
		}

		public void Abort()
		{
			RequestStop(TestplanState.TestplanAbort);
		}

		private void RequestStop(TestplanState reason)
		{
			bool paused = IsPaused;
			if (State != TestplanState.TestplanRunning && !paused)
				return;
			stopRequested = true;
			stopReason = reason;
			if (paused)
				Finish();
		}
	}
}
