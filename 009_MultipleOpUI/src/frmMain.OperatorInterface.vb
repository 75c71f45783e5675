Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic.Compatibility
Partial Friend Class frmMain
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Refreshes the per-unit and system status after the testplan pauses. Synch also calls this
    ''' with reason tpSynching and test name "Unknown".
    ''' </summary>
    Private Sub TestExecSL1_AfterTestplanPause(ByVal eventSender As System.Object, ByVal eventArgs As AxHPTestExecSL.DTestExecSLEvents_AfterTestplanPauseEvent) Handles TestExecSL1.AfterTestplanPause
        ' **************************************************************
        ' Description:
        ' Arguments  :
        ' Returns    : Nothing
        '
        ' History    : Date      Reason
        '              07-07-05  Copied from WT6xxEX Development
        '              12-01-05  In order to reduce dependency and improve performance on property procedures
        '                        by eliminating cross thread marshaling,  the frmTestStatus form has been eliminat
        '                        and prbTestplan has been moved into the mail Execution frame.  New label were add
        '                        to the execution frame to identify the Testplan progress bar, Testplan execution
        '                        elapsed time, the tx200 interface name, and the tx200 interface id.
        '                        Within the frmTestStatus form, ITestplanControl was redefined to be ITestplan.  T
        '                        is no longer valid due to the removal of the frmTestStatus form.  Instead,
        '                        ITestplanControl objects declared within this form will be directly declared as
        '                        ITestplan.
        '              03-16-06  Removed tx200 component internal event argument when passing the reason
        '                        for the pause, which is now a testplan state
        '              08-09-06  Txx00 component interfaces
        '              02-24-09  Enhanced to support independent reporting
        '              03-14-09   Fixed focus bug in multi-uut testplans by changing the reporting and blinking
        '                         control from the textbox to the option button
        '              03-29-09  Compacted unused local variables
        '              04-21-09  fixed bug in process state, deleted revisions prior to 2000
        ' **************************************************************


        ' Errors from here on are passed to frmErrorDialog and end the handler.
        On Error GoTo ErrorHandler

        Dim nUutPosition As Short
        Dim tpsUutStates() As TestplanState

        If gbCyreLinDebugEvents Then
        End If

        ' For sequence debugging
        LocalSource = ":" & Me.Name & ":TestExecSL1_AfterTestplanPause"

        ' BeforeTestplanBegin reads this state: while it is paused, a resume does not re-save the
        ' mouse pointer.
        muCyreLinSimpleState = CyreLinSimpleState.paused

        ' assign correct messages to the status bar
        staDescriptions.Items(iCurrentTestName).Text = cyrelinFormatString1(LangLookup(cyrelinLangIndex.gnTest1Param), eventArgs.testName) 'The last test to Pass Pass was '

        If mbMultiUutTestplan Then

            ' The array is allocated before the call so that GetUutTestingStates receives an
            ' existing array rather than Nothing.
            ReDim tpsUutStates(1)

            ' get the array of uut t testing states
            GetUutTestingStates(tpsUutStates)

            ' updates the pass/fail gui objects for the units under test
            For nUutPosition = mnUutDisplayMinPosId To mnUutDisplayMaxPosId

                ' The states array is indexed by the mapped testplan position
                ' UutPosId(nUutPosition), while the controls are indexed by display position.
                Select Case tpsUutStates(UutPosId(nUutPosition))

                    Case TestplanState.tpComplete
                        rtbUutStatus(nUutPosition).SelectionColor = Color.Blue
                        rtbUutStatus(nUutPosition).Text = LangLookup(cyrelinLangIndex.gnPaused) 'The testplan was Successfully Completed. 
                    Case TestplanState.tpAborting
                        rtbUutStatus(nUutPosition).SelectionColor = Color.Blue
                        rtbUutStatus(nUutPosition).Text = LangLookup(cyrelinLangIndex.gnBreakpoint) 'The testplan is currently Aborting. Please Wait... 
                    Case TestplanState.tpException
                        rtbUutStatus(nUutPosition).SelectionColor = Color.Blue
                        rtbUutStatus(nUutPosition).Text = LangLookup(cyrelinLangIndex.gnStepPause) 'The testplan encounterd an unhandled exception in a test
                    Case TestplanState.tpMeasurementFailed
                        ' A measurement failure on a unit whose enable box is cleared is reported
                        ' as Disabled rather than as a failed unit.
                        If chkUutEnable(nUutPosition).CheckState = CheckState.Checked Then
                            rtbUutStatus(nUutPosition).SelectionColor = Color.Red
                            rtbUutStatus(nUutPosition).Text = LangLookup(cyrelinLangIndex.gnStopped)    '"Unit Failed"
                        Else
                            rtbUutStatus(nUutPosition).SelectionColor = Color.Red
                            rtbUutStatus(nUutPosition).Text = LangLookup(cyrelinLangIndex.gnNotRun)    '"Disabled"
                        End If
                    Case TestplanState.tpSynching
                        rtbUutStatus(nUutPosition).SelectionColor = Color.Red
                        rtbUutStatus(nUutPosition).Text = "Synch Up"
                    Case Else
                        rtbUutStatus(nUutPosition).SelectionColor = Color.Red
                        rtbUutStatus(nUutPosition).Text = LangLookup(cyrelinLangIndex.gnPauseError) 'UNKNOWN UUT STATUS
                        ' This dialog is modal and sits inside the loop, so one dialog appears for
                        ' each unit in an unrecognised state.
                        MsgBox(LangLookup(cyrelinLangIndex.gnPauseErrorOpMsg)) 'default case should never occur
                End Select

            Next nUutPosition

            ' updates the pass/fail reporting text box to the current uut test position
            If UutDisplayPosIdAppliesToAll(UutDisplayPosId(GetUutPosId())) Then

                ' The system-wide message is chosen from the event's reason, not from the per-unit
                ' states shown above.
                Select Case eventArgs.reason

                    Case TestplanState.tpComplete
                        rtbSystemStatus.SelectionColor = Color.Blue
                        rtbSystemStatus.Text = LangLookup(cyrelinLangIndex.gnPausedAtAllPositions) 'The testplan was Successfully Completed.  
                    Case TestplanState.tpAborting
                        rtbSystemStatus.SelectionColor = Color.Blue
                        rtbSystemStatus.Text = LangLookup(cyrelinLangIndex.gnBreakpointAtAllPositions) 'The testplan is currently Aborting. Please Wait...    
                    Case TestplanState.tpException
                        rtbSystemStatus.SelectionColor = Color.Blue
                        rtbSystemStatus.Text = LangLookup(cyrelinLangIndex.gnStepAtAllPositions) 'The testplan encounterd an unhandled exception in a test  
                    Case TestplanState.tpSynching
                        rtbSystemStatus.SelectionColor = Color.Red
                        rtbSystemStatus.Text = "Synch Up"
                    Case Else
                        rtbSystemStatus.SelectionColor = Color.Red
                        rtbSystemStatus.Text = LangLookup(cyrelinLangIndex.gnPauseError) 'UNKNOWN UUT STATUS
                        MsgBox(LangLookup(cyrelinLangIndex.gnPauseErrorOpMsg)) 'default case should never occur
                End Select

                ' The report index is read only after this call, so the text shown follows
                ' whatever report position the call leaves selected.
                Call SetReportOptionToFirstEnabled()
                ' msReportStrings is zero-based while report positions start at 1. For example,
                ' position 1 reads element 0.
                rtbReport.Text = msReportStrings(mnUutDisplayReportPos - 1)
                ' RichTextBox clamps SelectionStart to the text length, so the caret lands at the
                ' end and ScrollToCaret shows the last lines of the report. Text longer than
                ' 1,000,000 characters would stop short of the end.
                rtbReport.SelectionStart = 1000000
                rtbReport.ScrollToCaret()

            Else

                'controls are disabled individually
                Select Case eventArgs.reason

                    Case TestplanState.tpComplete
                        rtbSystemStatus.SelectionColor = Color.Blue
                        rtbSystemStatus.Text = cyrelinFormatString1(LangLookup(cyrelinLangIndex.gnPausedAtPosition1Param), CStr(UutDisplayPosId(GetUutPosId)))
                    Case TestplanState.tpAborting
                        rtbSystemStatus.SelectionColor = Color.Blue
                        rtbSystemStatus.Text = cyrelinFormatString1(LangLookup(cyrelinLangIndex.gnBreakpointAtPosition1Param), CStr(UutDisplayPosId(GetUutPosId)))
                    Case TestplanState.tpException
                        rtbSystemStatus.SelectionColor = Color.Blue
                        rtbSystemStatus.Text = cyrelinFormatString1(LangLookup(cyrelinLangIndex.gnStepAtPosition1Param), CStr(UutDisplayPosId(GetUutPosId)))
                    Case TestplanState.tpSynching
                        rtbSystemStatus.SelectionColor = Color.Red
                        rtbSystemStatus.Text = "Synch Up"
                    Case Else
                        rtbSystemStatus.SelectionColor = Color.Red
                        rtbSystemStatus.Text = LangLookup(cyrelinLangIndex.gnPauseError) 'UNKNOWN UUT STATUS
                        MsgBox(LangLookup(cyrelinLangIndex.gnPauseErrorOpMsg)) 'default case should never occur
                End Select

                'bug fix: 03/03/06
                'If auto progess is on, the focus was usually placed on the summary report, which, in a multiple unit
                'testplan, usually had the wrong information
                optReport(UutDisplayPosId(GetUutPosId)).Checked = True
                ' The report index is read after the option button is checked, so the report
                ' matches the unit just reported on.
                rtbReport.Text = msReportStrings(mnUutDisplayReportPos - 1)
                rtbReport.SelectionStart = 1000000
                rtbReport.ScrollToCaret()

            End If

        Else

            ' A single-unit plan always shows element 0 of msReportStrings.
            rtbReport.Text = msReportStrings(0)
            rtbReport.SelectionStart = 1000000
            rtbReport.ScrollToCaret()

            'updates the testplan message
            Select Case eventArgs.reason

                Case TestplanState.tpComplete
                    rtbSystemStatus.SelectionColor = Color.Blue
                    rtbSystemStatus.Text = LangLookup(cyrelinLangIndex.gnPaused) 'The testplan was Successfully Completed. 
                    ' The report background is reset in every branch except tpSynching, so a
                    ' resynchronisation leaves the background unchanged.
                    rtbReport.BackColor = SystemColors.Window
                Case TestplanState.tpAborting
                    rtbSystemStatus.SelectionColor = Color.Blue
                    rtbSystemStatus.Text = LangLookup(cyrelinLangIndex.gnBreakpoint) 'The testplan is currently Aborting. Please Wait...   
                    rtbReport.BackColor = SystemColors.Window
                Case TestplanState.tpException
                    rtbSystemStatus.SelectionColor = Color.Blue
                    rtbSystemStatus.Text = LangLookup(cyrelinLangIndex.gnStepPause) 'The testplan encounterd an unhandled exception in a test
                    rtbReport.BackColor = SystemColors.Window
                Case TestplanState.tpSynching
                    rtbSystemStatus.SelectionColor = Color.Red
                    rtbSystemStatus.Text = "Synch Up"
                Case Else
                    rtbSystemStatus.SelectionColor = Color.Red
                    rtbSystemStatus.Text = LangLookup(cyrelinLangIndex.gnPauseError) 'UNKNOWN UUT STATUS
                    rtbReport.BackColor = SystemColors.Window
                    MsgBox(LangLookup(cyrelinLangIndex.gnPauseErrorOpMsg)) 'default case should never occur
            End Select

        End If

        ' After a pause, Run, Stop and Abort are all enabled and the Run caption changes, so the
        ' operator can resume or end the run.
        prbTestplan.Enabled = False
        cmdRun.Text = LangLookup(cyrelinLangIndex.gnContinue1)
        cmdRun.Enabled = True
        cmdStop.Enabled = True
        cmdAbort.Enabled = True
        cmdRun.Focus()
        ' This restores the pointer saved in BeforeTestplanBegin before the first run started, not
        ' the wait cursor.
        Me.Cursor = mnOldMousePointer

        Exit Sub

ErrorHandler:

        ' Any error above jumps here and skips the button, focus and cursor updates that follow.
        frmErrorDialog.ErrorHandler(Err.Number, Err.Source & LocalSource, Err.Description)

    End Sub

    ''' <summary>
    ''' Prepares the form for execution: it sets the busy cursor, unlocks bar-code entry, primes the
    ''' progress bar and locks per-unit editing. It also runs when a paused plan resumes.
    ''' </summary>
    Private Sub TestExecSL1_BeforeTestplanBegin(ByVal eventSender As System.Object, ByVal eventArgs As AxHPTestExecSL.DTestExecSLEvents_BeforeTestplanBeginEvent) Handles TestExecSL1.BeforeTestplanBegin
        ' **************************************************************
        ' Description : This picks up the before teststep event from tx200 and passes to it the user interface.
        '
        ' Parameters  :
        '               eventSender - the form itself
        '               eventArgs   - includes the information contained in the tx200 event
        '
        ' Returns     : Nothing.
        '
        ' History     : Date      Reason
        '               07-07-05  Copied from WT6xxEX Development
        '               12-01-05  In order to reduce dependency and improve performance on property procedures
        '                         by eliminating cross thread marshaling,  the frmTestStatus form has been eliminat
        '                         and prbTestplan has been moved into the mail Execution frame.  New label were add
        '                         to the execution frame to identify the Testplan progress bar, Testplan execution
        '                         elapsed time, the tx200 interface name, and the tx200 interface id.
        '                         Within the frmTestStatus form, ITestplanControl was redefined to be ITestplan.  T
        '                         is no longer valid due to the removal of the frmTestStatus form.  Instead,
        '                         ITestplanControl objects declared within this form will be directly declared as
        '                         ITestplan.
        '               08-09-06   Txx00 component interfaces
        '               01-09-09  Modified in support of multi-uut panels
        '               02-06-09  Modified in support of multi-uut panels
        '               02-06-09  Removed unnecessary frmMain.Synch() causing a conflict with transition to
        '                         processing states
        ' **************************************************************


        ' Errors from here on are passed to frmErrorDialog and end the handler, which also skips
        ' the focus and unit-display updates.
        On Error GoTo ErrorHandler

        Dim nUutPosition As Integer
        Dim nMaximum As Long

        ' For sequence debugging
        LocalSource = ":" & Me.Name & ":TestExecSL1_BeforeTestplanBegin"

        ' The mouse pointer is saved only when no run is in progress. A resume after a pause
        ' raises this event again, and saving then would overwrite the original pointer with the
        ' wait cursor, which AfterTestplanPause would later restore.
        Select Case muCyreLinSimpleState

            Case CyreLinSimpleState.running, CyreLinSimpleState.paused

            Case Else
                mnOldMousePointer = Me.Cursor

        End Select

        Me.Cursor = Cursors.WaitCursor

        muCyreLinSimpleState = CyreLinSimpleState.running

        If gbCyreLinDebugEvents Then
        End If

        If gbCyreLinTestplanTimeEnabled Then
            ' Only the time of day is stored, with no date part.
            gdtTestplanStartTime = TimeOfDay()
        End If

        ' The failure timer is stopped so that its tick cannot reconfigure the Run and load
        ' buttons while the plan is executing.
        tmrFailure.Enabled = False

        'make the barcodes active
        lblBarCode.Enabled = True
        medBarCode.Enabled = True

        medBarCode.BackColor = SystemColors.InactiveBorder

        rtbSystemStatus.SelectionColor = Color.Cyan
        rtbSystemStatus.Text = LangLookup(cyrelinLangIndex.gnTesting) 'Executing Testplan.  Please wait...
        rtbReport.BackColor = SystemColors.Window

        With prbTestplan

            nMaximum = TestExecSL1.Testplan.ExecutableTestCount

            ' A zero-test plan would leave the bar with a maximum of zero, so 1 is used instead
            ' and the bar stays valid.
            If nMaximum = 0 Then

                .Maximum = 1

            Else

                .Maximum = nMaximum

            End If

            ' ProgressBar throws ArgumentOutOfRangeException when Value exceeds Maximum, so the
            ' current count is clamped. For example, a current count of 12 against a maximum of 10
            ' shows 10.
            If TestExecSL1.Testplan.CurrentTestCount <= .Maximum Then

                .Value = TestExecSL1.Testplan.CurrentTestCount

            Else

                .Value = .Maximum

            End If

            .Enabled = True

        End With

        staDescriptions.Items(iCurrentTestName).Enabled = True

        ' Set the focus to the appropriate control, if we are in wedge keyboard mode.

        Call ConfigButtonsToStop()

        ' In wedge-keyboard mode, the scanner types into the bar-code box, so it needs the focus
        ' while the plan runs.
        If gbWedgeKeyboardBarCode Then
            medBarCode.Focus()
        Else
            cmdStop.Focus()
        End If

        If mbMultiUutTestplan Then

            ' Passing and failing unit counts are captured at the start of this run from the
            ' cumulative history.
            mnNumberPassingAtTpBegin = TestExecSL1.Testplan.History.PassedUUTCount
            mnNumberFailingAtTpBegin = TestExecSL1.Testplan.History.FailedUUTCount

            fraMultiUUTEdit.Enabled = True

            cmdEnableAll.Enabled = False
            cmdDisableAll.Enabled = False
            cmdClearAllSerialNumbers.Enabled = False

            ' Update the user interface displays.
            For nUutPosition = mnUutDisplayMinPosId To mnUutDisplayMaxPosId

                ' Per-unit enable boxes and serial numbers are locked while the plan runs. The
                ' Integer loop variable is narrowed to Short because the control arrays use Short
                ' indices.
                chkUutEnable(CShort(nUutPosition)).Enabled = False
                txtUutSn(CShort(nUutPosition)).Enabled = False
                rtbUutStatus(CShort(nUutPosition)).SelectionColor = Color.Cyan

                ' Units left unchecked are shown as skipped for this run.
                If chkUutEnable(CShort(nUutPosition)).CheckState = CheckState.Checked Then
                    rtbUutStatus(CShort(nUutPosition)).Text = LangLookup(cyrelinLangIndex.gnTesting) 'executing testplan
                Else
                    rtbUutStatus(CShort(nUutPosition)).Text = LangLookup(cyrelinLangIndex.gnDisabled) 'skipped
                End If

                ' Report blinking is stopped before the run. Setting this in every pass of the
                ' loop has the same effect as setting it once.
                tmrOptReportBlink.Enabled = False

            Next nUutPosition

        Else

            ' updates uut status and displays
            txtUutSn(1).Enabled = False
            rtbUutStatus(1).BackColor = SystemColors.Window
            rtbUutStatus(1).SelectionColor = Color.Cyan
            rtbUutStatus(1).Text = LangLookup(cyrelinLangIndex.gnTesting) 'Executing Testplan.  Please wait...

        End If

        Exit Sub

ErrorHandler:

        frmErrorDialog.ErrorHandler(Err.Number, Err.Source & LocalSource, Err.Description)

    End Sub

    ''' <summary>
    ''' Puts the form into its post-login state with no plan running. Synch also calls this when no
    ''' testplan is loaded.
    ''' </summary>
    Public Sub AfterSuccessfulLogin()
        ' **************************************************************
        ' Description: This sub will be executed after successful login.
        '
        ' Parameters : Nothing
        '
        ' Returns    : Nothing
        '
        ' History    : 07-07-05  Copied from WT6xxEX Development
        '              12-01-05  In order to reduce dependency and improve performance on property procedures
        '                        by eliminating cross thread marshaling,  the frmTestStatus form has been eliminat
        '                        and prbTestplan has been moved into the mail Execution frame.  New label were add
        '                        to the execution frame to identify the Testplan progress bar, Testplan execution
        '                        elapsed time, the tx200 interface name, and the tx200 interface id.
        '                        Within the frmTestStatus form, ITestplanControl was redefined to be ITestplan.  T
        '                        is no longer valid due to the removal of the frmTestStatus form.  Instead,
        '                        ITestplanControl objects declared within this form will be directly declared as
        '                        ITestplan.
        '              08-09-06   Txx00 component interfaces
        ' **************************************************************

        ' We will not have a passing or failing count until at least
        ' one station starts a Testplan run.

        frmLoadTestplan.PopulateLoadTestplanControl()

        ' There is nothing to run, stop or abort until a plan is loaded.
        cmdRun.Enabled = False
        cmdStop.Enabled = False
        cmdAbort.Enabled = False

        'access to the form is expedited by the bar code
        'the bar code is enabled, even if gbWedgeKeyboard = False, so that the resulting click
        'handlers cause everything to work
        lblBarCode.Enabled = True
        medBarCode.Enabled = True
        medBarCode.BackColor = SystemColors.Window

        cmdLoadTestplan.Enabled = True
        cmdLogin.Enabled = True

        'access to the form is expedited by the bar code
        cmdLoadTestplan.Enabled = True
        lblBarCode.Enabled = True

        ' If this is a shared I/O machine, then log in the shared interface
        ' form.
        If gbCyreLinSharedIO = True Then
            ' Only shared-I/O stations log in the shared interface form.
            frmCyreLinSharedIO.AfterLogin()
        End If

        ' enable the system status frame
        fraSystemStatus.Enabled = True
        With rtbSystemStatus
            .SelectionColor = Color.Black
            .Text = LangLookup(cyrelinLangIndex.gnEmpty) ' Waiting for an Action
        End With

        ' The focus goes to wherever the operator's next input comes from: the scanner box in
        ' wedge mode, or the load button otherwise.
        If gbWedgeKeyboardBarCode Then
            medBarCode.Enabled = True
            medBarCode.Focus()
        Else
            cmdLoadTestplan.Enabled = True
            cmdLoadTestplan.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Returns yield as a fraction from 0 to 1, not a percentage. For example, 45 passed out of 50
    ''' tested gives 0.9.
    ''' </summary>
    Private Function YieldCalculation() As Single
        ' **************************************************************
        ' Description: Returns the testplan yield
        '
        ' Parameters : Nothing
        '
        ' Returns    : The yield as a single
        '
        ' Note       : If no DUTs have been tested, this function returns zero.
        '
        ' History    : Date      Reason
        '              07-07-05  Copied from WT6xxEX Development
        '              12-01-05  In order to reduce dependency and improve performance on property procedures
        '                        by eliminating cross thread marshaling,  the frmTestStatus form has been eliminat
        '                        and prbTestplan has been moved into the mail Execution frame.  New label were add
        '                        to the execution frame to identify the Testplan progress bar, Testplan execution
        '                        elapsed time, the tx200 interface name, and the tx200 interface id.
        '                        Within the frmTestStatus form, ITestplanControl was redefined to be ITestplan.  T
        '                        is no longer valid due to the removal of the frmTestStatus form.  Instead,
        '                        ITestplanControl objects declared within this form will be directly declared as
        '                        ITestplan.
        '              08-09-06   Txx00 component interfaces
        '              04-03-22   Removed use of global variable in placed of direct history result retrieval
        '              01-29-09   Removed global variable in support of multi-uut panels
        '              06-03-09   changed uuts tested to active uuts tested
        ' **************************************************************


        Dim theHistory As TestplanHistory

        'If no boards have been tested, we will simply give a value of zero.
        theHistory = TestExecSL1.Testplan.History

        With theHistory

            ' Dividing Singles 0 by 0 gives NaN rather than an error, so a history with no tested
            ' units returns 0 explicitly.
            If .TestedUUTCount = 0 Then

                YieldCalculation = 0

            Else

                YieldCalculation = (CSng(.PassedUUTCount) / CSng(.TestedUUTCount))

            End If

        End With

    End Function

    ''' <summary>
    ''' The action depends on msCommandAttempt, which is set before the timer is armed. An
    ''' unrecognised value shows a dialog and still stops the timer.
    ''' </summary>
    Private Sub tmrFailure_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles tmrFailure.Tick
        ' **************************************************************
        ' Description: Handles the tmrFailure timer event by re-enabling
        '              the run button.
        '
        ' Parameters :
        '              eventSender - the form itself
        '              eventArgs  -   Required by .NET
        '
        ' Returns    : Nothing.
        '
        ' History    : Date      Reason
        '              07-07-05  Copied from WT6xxEX Development
        '              12-01-05  In order to reduce dependency and improve performance on property procedures
        '                        by eliminating cross thread marshaling,  the frmTestStatus form has been eliminat
        '                        and prbTestplan has been moved into the mail Execution frame.  New label were add
        '                        to the execution frame to identify the Testplan progress bar, Testplan execution
        '                        elapsed time, the tx200 interface name, and the tx200 interface id.
        '                        Within the frmTestStatus form, ITestplanControl was redefined to be ITestplan.  T
        '                        is no longer valid due to the removal of the frmTestStatus form.  Instead,
        '                        ITestplanControl objects declared within this form will be directly declared as
        '                        ITestplan.
        '              08-09-06  Txx00 component interfaces
        ' **************************************************************


        If gbCyreLinDebugEvents Then
        End If

        ' This method uses state variable to determine the action taken by
        ' this subroutine. Unfortunately, these state variables are set by
        ' access routines.

        Select Case msCommandAttempt

            Case "Run"

                rtbSystemStatus.SelectionColor = Color.Black
                rtbSystemStatus.Text = LangLookup(cyrelinLangIndex.gnRunFailed) 'Disk (flash) access is complete. Run is now enabled.
                ' For a pending Run, both the before-run and after-stop button sets are applied,
                ' in that order.
                Call ConfigButtonsBeforeRun()
                Call ConfigButtonsAfterStop()

            Case "Stop"

                rtbSystemStatus.SelectionColor = Color.Black
                rtbSystemStatus.Text = LangLookup(cyrelinLangIndex.gnStopFailed) 'Disk access is complete. Stop is now enabled. This will be your last chance to exit gracefully
                Call ConfigButtonsToStop()

            Case "Abort"

                rtbSystemStatus.SelectionColor = Color.Black
                rtbSystemStatus.Text = LangLookup(cyrelinLangIndex.gnAbortFailed) 'Disk access is complete. Abort is now enabled.
                Call ConfigButtonsToStop()

            Case "Exit"

                rtbSystemStatus.SelectionColor = Color.Black
                rtbSystemStatus.Text = LangLookup(cyrelinLangIndex.gnExitFailed) 'Disk access is complete. Exit is now enabled.
                cmdCyreLinExit.Enabled = False

            Case "Continue"

                rtbSystemStatus.SelectionColor = Color.Black
                rtbSystemStatus.Text = LangLookup(cyrelinLangIndex.gnContinueFailed) 'Disk access is complete. Run is now enabled
                Call ConfigButtonsBeforeRun()
                cmdRun.Text = LangLookup(cyrelinLangIndex.gnContinue)

            Case Else

                MsgBox("Unknown exit flag for tmrFailure event handler") 'default

        End Select

        ' The timer disables itself after one tick, so each arming produces exactly one button
        ' update for the pending msCommandAttempt.
        tmrFailure.Enabled = False

    End Sub

    ''' <summary>
    ''' Refreshes the progress bar and test-name displays. It does nothing unless the simplified
    ''' state is running.
    ''' </summary>
    Public Sub UpdateOperatorInterface()
        ' **************************************************************
        ' Description: Keeps several statistics updated on the DMM
        '
        ' Parameters : Nothing
        '
        ' Returns    : Nothing
        '
        ' History    : Date      Reason. (Most recent first.)
        '              07-07-05  Copied from WT6xxEX Development
        '              12-01-05  In order to reduce dependency and improve performance on property procedures
        '                        by eliminating cross thread marshaling,  the frmTestStatus form has been eliminat
        '                        and prbTestplan has been moved into the mail Execution frame.  New label were add
        '                        to the execution frame to identify the Testplan progress bar, Testplan execution
        '                        elapsed time, the tx200 interface name, and the tx200 interface id.
        '                        Within the frmTestStatus form, ITestplanControl was redefined to be ITestplan.  T
        '                        is no longer valid due to the removal of the frmTestStatus form.  Instead,
        '                        ITestplanControl objects declared within this form will be directly declared as
        '                        ITestplan.
        '              04-03-08  Removed DMM from form.
        '              01-29-06  Temporarily disabled the update of the input and output lines
        ' **************************************************************


        ' Errors from here on are passed to frmErrorDialog and end this refresh.
        On Error GoTo ErrorHandler

        Dim lCurrentTestCount As Long
        Dim lTotalTestCount As Long

        ' For sequence debugging
        LocalSource = ":" & Me.Name & ":UpdateOperatorInterface"

        ' Update only if test program is running.
        If muCyreLinSimpleState = CyreLinSimpleState.running Then

            ' If the current count has outgrown the bar, the maximum is raised before Value is
            ' assigned so the assignment cannot throw. For example, a maximum of 10, a current
            ' count of 11 and 10 executable tests give a new maximum of 21.
            If (TestExecSL1.Testplan.CurrentTestCount > prbTestplan.Maximum) Then
                prbTestplan.Maximum = TestExecSL1.Testplan.CurrentTestCount + TestExecSL1.Testplan.ExecutableTestCount
            End If

            prbTestplan.Value = TestExecSL1.Testplan.CurrentTestCount

            ' Added debug also
            If (gbCyreLinDebugEvents = True) Then

                ' The names are swapped relative to their contents: lCurrentTestCount holds the
                ' bar maximum and lTotalTestCount holds the current value. The caption therefore
                ' reads value/maximum, for example "(7/21)".
                lCurrentTestCount = prbTestplan.Maximum
                lTotalTestCount = prbTestplan.Value

                fraExecution.Text = "Testplan Execution  (" & lTotalTestCount & "/" & lCurrentTestCount & ")"

            End If

            sCurrentTestExecuting = TestExecSL1.Testplan.CurrentTestExecuting

            ' An empty current-test name means execution is between tests, so the unit position is
            ' shown as Unknown.
            If sCurrentTestExecuting = "" Then

                rtbSystemStatus.Text = "Between tests"
                staDescriptions.Items(iCurrentTestName).Text = "Between tests"

                If mbMultiUutTestplan Then
                    staDescriptions.Items(iCurrentUUTPosition).Text = "Unknown"
                End If
            Else

                staDescriptions.Items(iCurrentTestName).Text = cyrelinFormatString1(LangLookup(cyrelinLangIndex.gnTest1Param), sCurrentTestExecuting)

                If mbMultiUutTestplan Then

                    ' The position name comes from the display position mapped from the testplan's
                    ' current unit.
                    sCurrentUUTPosition = SmartPositionName(UutDisplayPosId(GetUutPosId))
                    staDescriptions.Items(iCurrentUUTPosition).Text = sCurrentUUTPosition

                    rtbSystemStatus.Text = cyrelinFormatString2(LangLookup(cyrelinLangIndex.gnTestTOnPositionP), sCurrentTestExecuting, sCurrentUUTPosition)

                Else
                    'single Uut interface
                    rtbSystemStatus.Text = cyrelinFormatString1(LangLookup(cyrelinLangIndex.gnTest1Param), sCurrentTestExecuting)

                End If

            End If

        End If

        Exit Sub

ErrorHandler:

        frmErrorDialog.ErrorHandler(Err.Number, Err.Source & LocalSource, Err.Description)

    End Sub

    ''' <summary>
    ''' Leaves the form ready to clear and reload after load checks fail. Run and variant selection
    ''' stay disabled, while bar-code entry and Load stay enabled.
    ''' </summary>
    Public Sub ConfigControlsAfterLoadChecksFailed()
        ' **************************************************************
        ' Description: This subroutine occurs after LoadTestplan is run, a legitimate
        '              DUT barcode is scanned, but afterwards the load checks have failed.
        '
        ' Parameters : Nothing
        '
        ' Returns    : Nothing
        '
        ' History    : Date      Reason. (Most recent first.)
        '              07-07-05  Copied from WT6xxEX Development
        '              12-01-05  In order to reduce dependency and improve performance on property procedures
        '                        by eliminating cross thread marshaling,  the frmTestStatus form has been eliminat
        '                        and prbTestplan has been moved into the mail Execution frame.  New label were add
        '                        to the execution frame to identify the Testplan progress bar, Testplan execution
        '                        elapsed time, the tx200 interface name, and the tx200 interface id.
        '                        Within the frmTestStatus form, ITestplanControl was redefined to be ITestplan.  T
        '                        is no longer valid due to the removal of the frmTestStatus form.  Instead,
        '                        ITestplanControl objects declared within this form will be directly declared as
        '                        ITestplan.
        '              08-09-06  Txx00 objects for toolbar updates
        ' **************************************************************

        ' In this case, we want the ability to clear out the Load Testplan form
        ' (even though it is currently closed), to push the load button, to
        ' cancel, and put it back up. We need the menus above to be active,
        ' and we need the combination of barcode, testplan, load, and verify
        ' to be enabled.

        cmdRun.Enabled = False
        cmdSelectVariant.Enabled = False

        'the bar code is enabled, even if gbWedgeKeyboard = False, so that the resulting click
        'handlers cause everything to work
        medBarCode.Enabled = True

        ' Load stays enabled so the operator can click load and cancel repeatedly.
        cmdLoadTestplan.Enabled = True
        'bug fix: 04/08/2008 -- allow repeated clicking the load/cancel button
        'otherwise, it causes an invalid state tansition when the click handlers are triggered

        rtbSystemStatus.SelectionColor = Color.Red
        rtbSystemStatus.Text = LangLookup(cyrelinLangIndex.gnLoadFailed) 'Load Testplan Failed...
    End Sub

    ''' <summary>
    ''' Resets bar-code entry after a failed load. Run and variant selection are enabled unless the
    ''' plan is in a runtime-error state.
    ''' </summary>
    Public Sub ConfigControlsAfterLoadFailed()
        ' **************************************************************
        ' Description: If the bar code is scanned and Load Testplan is pressed, then
        '              obviously the DUT must not have passed the load checks
        '              or, as we first implement NI-TestRunner, perhaps the DUT
        '              is of an incorrect type.
        '
        ' Parameters :
        '              Nothing
        '
        ' Returns    : Nothing.
        '
        ' History    : Date      Reason. (Most recent first.)
        '              07-07-05  Copied from WT6xxEX Development
        '              12-01-05  In order to reduce dependency and improve performance on property procedures
        '                        by eliminating cross thread marshaling,  the frmTestStatus form has been eliminat
        '                        and prbTestplan has been moved into the mail Execution frame.  New label were add
        '                        to the execution frame to identify the Testplan progress bar, Testplan execution
        '                        elapsed time, the tx200 interface name, and the tx200 interface id.
        '                        Within the frmTestStatus form, ITestplanControl was redefined to be ITestplan.  T
        '                        is no longer valid due to the removal of the frmTestStatus form.  Instead,
        '                        ITestplanControl objects declared within this form will be directly declared as
        '                        ITestplan.
        '              08-09-06  Txx00 component interfaces and toolbar updates
        ' **************************************************************

        'scrap the barcode
        medBarCode.CtlText = ""

        'The following case code converts the Testplan state to
        'control enable statuses. The state gets set on the Testplan.
        'The control enable status gets set in Sub ToggleControls.

        If TestExecSL1.Testplan.State = TestplanState.tpRuntimeError Then
            cmdRun.Enabled = False
            cmdSelectVariant.Enabled = False
        Else
            cmdRun.Enabled = True
            cmdSelectVariant.Enabled = True
        End If

        'the bar code is enabled, even if gbWedgeKeyboard = False, so that the resulting click
        'handlers cause everything to work
        medBarCode.Enabled = True
        cmdLoadTestplan.Enabled = True

        'only set the focus if there were no errors. otherwise, let the focus be set by
        'the form closing
        If frmErrorDialog.ErrorCount = 0 Then
            If gbWedgeKeyboardBarCode Then
                medBarCode.Focus()
            Else
                'this code assumes that the cmdLoadTestplan button is enabled
                cmdLoadTestplan.Focus()
            End If
        End If

        rtbSystemStatus.SelectionColor = Color.Red

        rtbSystemStatus.Text = LangLookup(cyrelinLangIndex.gnLoadFailed) 'Load Testplan Failed...

    End Sub

    ''' <summary>
    ''' Enables Stop and Abort only. Any other buttons keep their current state.
    ''' </summary>
    Public Sub ConfigButtonsToStop()
        ' **************************************************************
        ' Description: Enables the stop and abort buttons
        '
        ' Parameters :
        '
        ' Returns    : Nothing
        '
        ' History    : Date      Reason. (Most recent first.)
        '              05-05-09  Copied from WT6xxEx Development
        ' **************************************************************

        cmdStop.Enabled = True
        cmdAbort.Enabled = True

    End Sub

    ''' <summary>
    ''' Re-enables login, loading and variant selection. The Run, Stop and Abort buttons are left as
    ''' they are.
    ''' </summary>
    Public Sub ConfigButtonsAfterStop()
        ' **************************************************************
        ' Description: Pushing stop or abort readies the testplan to be loaded again
        '
        ' Parameters :
        '
        ' Returns    : Nothing.
        '
        ' History    : Date      Reason. (Most recent first.)
        '              05-05-09  Copied from WT6xxEX Development
        ' **************************************************************

        cmdLogin.Enabled = True

        cmdLoadTestplan.Enabled = True

        cmdSelectVariant.Enabled = True

    End Sub

    Public Sub Synch()
        ' **************************************************************
        ' Description : Synchronizes various flags and statuses after
        '               a dialog returns successfully.
        '
        ' Parameters : Nothing
        '
        ' Returns    : Nothing.
        '
        ' History    : Date      Reason
        '              09-05-01  Copied from WT6xxEX Development
        ' **************************************************************


        ' The buttons and status are rebuilt from the testplan's current state, because event
        ' handlers may have been missed while a dialog was open.
        Select Case TestExecSL1.Testplan.State

            Case TestplanState.tpNotLoaded

                ' With no plan loaded, the form returns to the post-login layout with Run, Stop
                ' and Abort disabled.
                Call AfterSuccessfulLogin()

            Case TestplanState.tpIdle

                Call ConfigButtonsBeforeRun()

            Case TestplanState.tpRunning

                ' When running, the process state is synched to the current test time change state
                Call ConfigButtonsToStop()

            Case TestplanState.tpPassed, TestplanState.tpFailed, TestplanState.tpException

                ' A synthetic pause event is replayed with reason tpSynching and test name
                ' "Unknown". As a result, the status bar shows "Unknown" as the last test, and the
                ' per-unit and system boxes show "Synch Up".
                Call TestExecSL1_AfterTestplanPause(TestExecSL1, New AxHPTestExecSL.DTestExecSLEvents_AfterTestplanPauseEvent(TestplanState.tpSynching, "Unknown"))

                Call TestExecSL1.Testplan.SendReportMessage("Synching up after dialog--possible loss of data in VB reports")

            Case TestplanState.tpComplete, TestplanState.tpMeasurementFailed, TestplanState.tpLoadFailed, TestplanState.tpSuspended, TestplanState.tpRuntimeError, TestplanState.tpFaultTolerantComplete, TestplanState.tpAborting

                ' Terminal and aborting states are replayed through the stop handler with reason
                ' tpSynching rather than through the pause handler.
                TestExecSL1_AfterTestplanStop(TestExecSL1, New AxHPTestExecSL.DTestExecSLEvents_AfterTestplanStopEvent(TestplanState.tpSynching))

                Call TestExecSL1.Testplan.SendReportMessage("Synching up after dialog--possible loss of data in VB reports")

            Case Else

                MsgBox("Unknown state in sub frmmain.synch") 'Should never occur, this check is for debugging

        End Select

    End Sub

    Private Function GetUutPosId() As Short
        ' The testplan symbol is offset by mnSymbolArrayLowerBound to give this form's position
        ' index. For example, a lower bound of 1 and a UutPosId symbol of 3 return 2. The value is
        ' narrowed to Short implicitly under Option Strict Off, so a value outside the Short range
        ' raises an overflow error in the caller.
        Return (TestExecSL1.SymbolTables("SequenceLocals").Symbols("UutPosId").Value - mnSymbolArrayLowerBound)
    End Function

    Private Function GetUutMinPosId() As Short
        ' Unlike GetUutPosId, no lower-bound offset is subtracted here, so the result is the raw
        ' symbol value.
        Return (TestExecSL1.SymbolTables("SequenceLocals").Symbols("UutMinPosId").Value)
    End Function

    Private Function GetUutMaxPosId() As Short
        ' Like GetUutMinPosId, this returns the raw symbol value with no lower-bound offset.
        Return (TestExecSL1.SymbolTables("SequenceLocals").Symbols("UutMaxPosId").Value)
    End Function

End Class
