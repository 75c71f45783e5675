// Part of the engine stand-in (stubs/TestExecSLEngine): the testplan's run control. Each call moves
// the run state and raises the control's events as the engine does; Run goes through the testplan's
// steps (RunSteps, added with the testplan's statements) and ends with AfterTestplanStop.
using HPTestExecSL;

namespace TestExecSLEngine
{
	public partial class Testplan
	{
		private bool stopRequested;
		private DorveTor.TestplanState stopReason;

		public void Run()
		{
			State = DorveTor.TestplanState.TestplanRunning;
			stopRequested = false;
			engine.Raise(s => s.BeforeTestplanBegin(1));
			bool failed = false;
			RunSteps(ref failed);
			State = stopRequested ? stopReason : failed ? DorveTor.TestplanState.TestplanFailed : DorveTor.TestplanState.TestplanPassed;
			HPTestExecSL.TestplanState reason = (HPTestExecSL.TestplanState)State;
			engine.Raise(s => s.AfterTestplanStop(reason));
		}

		/// <summary>Runs the testplan's steps; sets failed when one fails. Added with the statements.</summary>
		partial void RunSteps(ref bool failed);

		/// <summary>True once Stop or Abort asked the running testplan to end.</summary>
		internal bool StopRequested { get { return stopRequested; } }

		public void Stop()
		{
			RequestStop(DorveTor.TestplanState.TestplanStopped);
		}

		public void Abort()
		{
			RequestStop(DorveTor.TestplanState.TestplanAbort);
		}

		private void RequestStop(DorveTor.TestplanState reason)
		{
			if (State == DorveTor.TestplanState.TestplanRunning || IsPaused)
			{
				stopRequested = true;
				stopReason = reason;
			}
		}

		private bool IsPaused
		{
			get { return State == DorveTor.TestplanState.TestplanPaused || State == DorveTor.TestplanState.TestplanStepPause; }
		}

		public void Pause()
		{
			if (State != DorveTor.TestplanState.TestplanRunning)
				return;
			State = DorveTor.TestplanState.TestplanPaused;
			engine.Raise(s => s.AfterTestplanPause(HPTestExecSL.TestplanState.TestplanPaused, ""));
		}

		public void Step()
		{
			if (IsPaused)
				State = DorveTor.TestplanState.TestplanStepPause;
		}

		public void Continue()
		{
			if (IsPaused)
				State = DorveTor.TestplanState.TestplanRunning;
		}
	}
}
