''' <summary>
''' Records which test-plan events have been seen, as sixteen public Boolean flags that outside code
''' sets directly, and reports whether a required set of them has all occurred. The constructor
''' calls ResetStatus, so every flag starts False, and ResetStatus can be called again to clear them
''' before another run. EvaluateEventStatus requires thirteen flags. The other three Evaluate
''' functions require the same ten, leaving out UserDefinedMessage and both subsequence flags.
''' AfterTestplanUnload, ReportMessage and AfterTestplanPause are cleared by ResetStatus but read by
''' no Evaluate function.
''' </summary>
Public Class CEventStatus
    ''' <summary>
    ''' Nothing in this class sets a flag to True; each one is written only by code that holds an
    ''' instance.
    ''' </summary>
    Public BeforeTestplanLoad As Boolean
    Public AfterTestplanLoad As Boolean
    Public AfterTestplanUnload As Boolean
    Public AdviseClearReport As Boolean
    Public ReportMessage As Boolean
    Public BeforeTestplanBegin As Boolean
    Public AfterTestplanPause As Boolean
    Public AfterTestplanStop As Boolean
    Public BeforeTestBegin As Boolean
    Public AfterTestDone As Boolean
    Public UserDefinedMessage As Boolean
    Public AdviseUpdate As Boolean
    Public BeforeSubSequenceBegin As Boolean
    Public AfterSubSequenceEnd As Boolean
    Public BeforeTestBeginEx As Boolean
    Public AfterTestDoneEx As Boolean

    Public Sub New()
        ResetStatus()
    End Sub

    ''' <summary>
    ''' True only when all thirteen listed flags are True; if the ten common flags are set but
    ''' BeforeSubSequenceBegin is still False, this returns False while EvaluateSimpleEventStatus
    ''' returns True.
    ''' </summary>
    Public Function EvaluateEventStatus() As Boolean
        Dim bTestEvents As Boolean = BeforeTestplanLoad And
                                     AfterTestplanLoad And
                                     AdviseClearReport And
                                     BeforeTestplanBegin And
                                     AfterTestplanStop And
                                     BeforeTestBegin And
                                     AfterTestDone And
                                     UserDefinedMessage And
                                     AdviseUpdate And
                                     BeforeSubSequenceBegin And
                                     AfterSubSequenceEnd And
                                     BeforeTestBeginEx And
                                     AfterTestDoneEx
        Return bTestEvents
    End Function

    ''' <summary>
    ''' Checks ten flags, skipping UserDefinedMessage, BeforeSubSequenceBegin and
    ''' AfterSubSequenceEnd, so it can pass before any user message or subsequence event has
    ''' arrived.
    ''' </summary>
    Public Function EvaluateSimpleEventStatus() As Boolean
        Dim bTestEvents As Boolean = BeforeTestplanLoad And _
                                     AfterTestplanLoad And _
                                     AdviseClearReport And _
                                     BeforeTestplanBegin And _
                                     AfterTestplanStop And _
                                     BeforeTestBegin And _
                                     AfterTestDone And _
                                     AdviseUpdate And _
                                     BeforeTestBeginEx And _
                                     AfterTestDoneEx
        Return bTestEvents
    End Function

    ''' <summary>
    ''' Reads exactly the same ten flags as EvaluateSimpleEventStatus, so both give the same result
    ''' for any state.
    ''' </summary>
    Public Function EvaluateThreadedEventStatus() As Boolean
        Dim bTestEvents As Boolean = BeforeTestplanLoad And
                                     AfterTestplanLoad And
                                     AdviseClearReport And
                                     BeforeTestplanBegin And
                                     AfterTestplanStop And
                                     BeforeTestBegin And
                                     AfterTestDone And
                                     AdviseUpdate And
                                     BeforeTestBeginEx And
                                     AfterTestDoneEx
        Return bTestEvents
    End Function

    ''' <summary>
    ''' Also matches EvaluateSimpleEventStatus flag for flag.
    ''' </summary>
    Public Function EvaluateDefaultEventStatus() As Boolean
        Dim bTestEvents As Boolean = BeforeTestplanLoad And _
                                     AfterTestplanLoad And _
                                     AdviseClearReport And _
                                     BeforeTestplanBegin And _
                                     AfterTestplanStop And _
                                     BeforeTestBegin And _
                                     AfterTestDone And _
                                     AdviseUpdate And _
                                     BeforeTestBeginEx And _
                                     AfterTestDoneEx
        Return bTestEvents
    End Function

    ''' <summary>
    ''' Clears all sixteen flags; without this call between runs, flags left True from an earlier
    ''' run would let an Evaluate function return True before the new events arrive.
    ''' </summary>
    Public Sub ResetStatus()
        BeforeTestplanLoad = False
        AfterTestplanLoad = False
        AfterTestplanUnload = False
        AdviseClearReport = False
        ReportMessage = False
        BeforeTestplanBegin = False
        AfterTestplanPause = False
        AfterTestplanStop = False
        BeforeTestBegin = False
        AfterTestDone = False
        UserDefinedMessage = False
        AdviseUpdate = False
        BeforeSubSequenceBegin = False
        AfterSubSequenceEnd = False
        BeforeTestBeginEx = False
        AfterTestDoneEx = False
    End Sub
End Class
