/*
 * Numbers the kinds of statement a testplan holds, with gaps between groups. Values 9 to 11, 13 to
 * 20 and 24 to 26 have no name.
 */
namespace DorveTor
{
    public enum StatementType
    {
        UnknownStmt,
        CommentStmt,
        IfthenStmt,
        ElseStmt,
        EndifStmt,
        ForToStmt,
        ForInStmt,
        NextStmt,
        AssignStmt,
        CallStmt = 12,
        LoopStmt = 21,
        ExitifStmt,
        EndloopStmt,
        TestStmt = 27,
        TestGrp,
        EndTestGrp,
        WaitThreadStmt,
        // The names the programs use for these members.
        stSequence = CallStmt,
    }
}
