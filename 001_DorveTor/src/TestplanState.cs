/*
 * Lists the states a testplan can report, from NoTestplan at 0 to TestplanUnhandledException at
 * 12, with aliases that share values. For example, tsWaiting equals TestplanBreakpoint, 4, and
 * tsAborting equals TestplanAbort, 7.
 */
namespace DorveTor
{
    public enum TestplanState
    {
        NoTestplan,
        TestplanNotRun,
        TestplanRunning,
        TestplanPaused,
        TestplanBreakpoint,
        TestplanStepPause,
        TestplanError,
        TestplanAbort,
        TestplanStopped,
        TestplanPassed,
        TestplanFailed,
        TestplanException,
        TestplanUnhandledException,
        // The names the programs use for these members.
        Running = TestplanRunning, tsRunning = TestplanRunning, tsPaused = TestplanPaused, tsWaiting = TestplanBreakpoint, tsAborting = TestplanAbort,
    }
}
