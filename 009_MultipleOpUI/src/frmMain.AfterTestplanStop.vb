' Handles the test executive's testplan-stop event and turns its outcome into the operator's view.
' It records the stopped state and restores editing controls. For a multi-UUT testplan it paints
' every displayed position from the per-position testing states; for a single UUT it paints both
' boxes from the event's reason. It then adds elapsed time, refreshes the status-bar counters,
' auto-prints reports to the strip printer, and readies the form for the next run. Any runtime
' error jumps to one handler that reports it through frmErrorDialog.
Imports Microsoft.VisualBasic.Compatibility
Imports HPTestExecSL
Imports DorveTor
Imports TestplanState = HPTestExecSL.TestplanState

Partial Friend Class frmMain
    Inherits System.Windows.Forms.Form

    Private Sub TestExecSL1_AfterTestplanStop(ByVal eventSender As System.Object, ByVal eventArgs As AxHPTestExecSL.DTestExecSLEvents_AfterTestplanStopEvent) Handles TestExecSL1.AfterTestplanStop

        ' Call on any event..
        If gbCyreLinDebugEvents Then
        End If
        ' From here on, any runtime error jumps to badexit, which skips the remaining steps. Those
        ' steps include re-enabling the bar code field and restoring the cursor.
        On Error GoTo badexit
        ' Set before any other work so that an error raised below is reported with this handler's
        ' name appended to its source.
        LocalSource = ":" & Me.Name & ":TestExecSL1_AfterTestplanStop"

        ' Recorded first, before any UI work, so the stopped state is set even if a later step
        ' raises an error.
        muCyreLinSimpleState = CyreLinSimpleState.Stopped

        'Notify shared I/O form that the testplan stopped
        If gbCyreLinSharedIO Then frmCyreLinSharedIO.AfterTestplanStop(eventArgs.reason)

        ' Stops the failure timer so it cannot fire while the form shows the finished results.
        tmrFailure.Enabled = False

        Dim ctr As Short
        Dim nNumberPassing As Integer
        Dim nNumberFailing As Integer
        Dim tpsUutStates() As TestplanState
        Dim eUutXoutFlags() As UutXoutFlagEnum

        ' Multi-UUT path: re-opens position editing and the bulk enable, disable and clear
        ' buttons, which stay unavailable while a run is active.
        If mbMultiUutTestplan = True Then
            fraMultiUUTEdit.Enabled = True
            cmdEnableAll.Enabled = True
            cmdDisableAll.Enabled = True
            cmdClearAllSerialNumbers.Enabled = True

            'Enable UUT positions where they have not been enabled/disabled by the test code
            ' so that results can be seen for non-UUT check failure or TEST pin start failure
            ReDim eUutXoutFlags(0)
            ' The array is given one element first so a real array is passed in. The loop below
            ' indexes it by UutPosId, so this call must size it to cover every position ID in the
            ' display range.
            GetUutXoutFlags(eUutXoutFlags)
            ' Display IDs run from mnUutDisplayMinPosID to mnUutDisplayMaxPosID, and UutPosId maps
            ' each one to the position ID used to index the flag and state arrays.
            For ctr = mnUutDisplayMinPosID To mnUutDisplayMaxPosID
                ' Positions flagged Test are re-checked, and other positions keep their current
                ' check state. Whichever branch runs, the frame, checkbox and serial box below end
                ' up enabled.
                If eUutXoutFlags(UutPosId(ctr)) = UutXoutFlagEnum.Test Then
                    chkUutEnable(ctr).CheckState = CheckState.Checked
                Else
                    chkUutEnable(ctr).Enabled = False
                End If
                fraUut(ctr).Enabled = True
                chkUutEnable(ctr).Enabled = True
                txtUutSn(ctr).Enabled = True
            Next ctr

            ReDim tpsUutStates(0)
            ' Per-position results are fetched the same way as the flags, and the loop below reads
            ' them through the same UutPosId mapping.
            GetUutTestingStates(tpsUutStates)
            'For each UUT position
            For ctr = mnUutDisplayMinPosID To mnUutDisplayMaxPosID

                'Initialize background color
                rtbUutStatus(ctr).BackColor = System.Drawing.SystemColors.Window
                'Set test status message and color
                Select Case tpsUutStates(UutPosId(ctr))
                    Case TestplanState.Passed
                        rtbUutStatus(ctr).SelectionColor = System.Drawing.Color.Lime
                        rtbUutStatus(ctr).Text = LangLookup(cyrelinLangIndex.gnPassed) 'PASSED
                    Case TestplanState.Failed
                        rtbUutStatus(ctr).SelectionColor = System.Drawing.Color.Red
                        rtbUutStatus(ctr).Text = LangLookup(cyrelinLangIndex.gnFailed) 'FAIL
                    Case TestplanState.TerminatedFailure
                        ' For a terminated run, the text depends on whether the position was
                        ' checked. Checked positions show stopped or aborted, and unchecked ones
                        ' show not run, since they were never tested.
                        If chkUutEnable(ctr).CheckState = CheckState.Checked Then
                            rtbUutStatus(ctr).SelectionColor = System.Drawing.Color.Red
                            rtbUutStatus(ctr).Text = LangLookup(cyrelinLangIndex.gnStopped) 'Login failed
                        Else
                            rtbUutStatus(ctr).SelectionColor = System.Drawing.Color.Red
                            rtbUutStatus(ctr).Text = LangLookup(cyrelinLangIndex.gnNotRun) 'disabled TBD
                        End If
                    Case TestplanState.TerminatedOperator
                        If chkUutEnable(ctr).CheckState = CheckState.Checked Then
                            rtbUutStatus(ctr).SelectionColor = System.Drawing.Color.Red
                            rtbUutStatus(ctr).Text = LangLookup(cyrelinLangIndex.gnAborted) 'Incomplete
                        Else
                            rtbUutStatus(ctr).SelectionColor = System.Drawing.Color.Red
                            rtbUutStatus(ctr).Text = LangLookup(cyrelinLangIndex.gnNotRun) 'disabled TBD
                        End If
                    Case TestplanState.Failed_BIN
                        rtbUutStatus(ctr).SelectionColor = System.Drawing.Color.Red
                        rtbUutStatus(ctr).Text = LangLookup(cyrelinLangIndex.gnException) 'BIN
                    Case TestplanState.Failed_BIN_NPA
                        rtbUutStatus(ctr).SelectionColor = System.Drawing.Color.Red
                        rtbUutStatus(ctr).Text = LangLookup(cyrelinLangIndex.gnUnRecoverableException) 'Failed DB
                    Case TestplanState.Ready 'Not used??
                        rtbUutStatus(ctr).SelectionColor = System.Drawing.Color.Red
                        rtbUutStatus(ctr).Text = LangLookup(cyrelinLangIndex.gnNotRun) 'disabled TBD
                    Case TestplanState.SyncInconsistent 'Not used??
                        rtbUutStatus(ctr).SelectionColor = Color.Red
                        rtbUutStatus(ctr).Text = "Synch Up"
                    ' An unrecognised state shows the error text and opens a modal message box for
                    ' each such position. This holds up the rest of the handler until the operator
                    ' clicks OK.
                    Case Else
                        rtbUutStatus(ctr).SelectionColor = System.Drawing.Color.Red
                        rtbUutStatus(ctr).Text = LangLookup(cyrelinLangIndex.gnError) 'INTERNAL ERROR: Unknown UUT Status
                        MsgBox(LangLookup(cyrelinLangIndex.gnErrorExitOpMsg), MsgBoxStyle.OkOnly, My.Application.Info.Title) 'Call for help
                End Select

            Next ctr

            ' Shows the report of the position selected for viewing. msReportStrings is zero-based
            ' and display IDs are one higher, so display position 1 reads element 0.
            rtbReport.Text = msReportStrings(mnUutDisplayReportPos - 1) ' viewpoint
            'Count Failures - calculate ONLY for tested UUT's
            nNumberPassing = TestExecSL1.Testplan.History.PassedUUTCount - mnNumberPassingAtTpBegin
            ' History counts are cumulative, so the snapshots taken at testplan begin are
            ' subtracted to count only this run. For example, 40 passed before the run and 44 now
            ' gives "4 Passed".
            nNumberFailing = TestExecSL1.Testplan.History.FailedUUTCount - mnNumberFailingAtTpBegin

            ' Overall status comes from the event's reason, not from the per-position states.
            ' Passed shows only this run's pass count, while Failed shows both counts.
            Select Case eventArgs.reason
                Case TestplanState.Passed
                    rtbSystemStatus.SelectionColor = System.Drawing.Color.Lime
                    rtbSystemStatus.Text = nNumberPassing & " Passed"
                    'Notify shared I/O form that the testplan stopped
                    If gbCyreLinSharedIO Then frmCyreLinSharedIO.AfterTestplanStop(eventArgs.reason)
                Case TestplanState.Failed
                    rtbSystemStatus.SelectionColor = System.Drawing.Color.Red
                    rtbSystemStatus.Text = nNumberPassing & " Passed, " & nNumberFailing & " Failed"
                Case TestplanState.TerminatedFailure
                    rtbSystemStatus.SelectionColor = System.Drawing.Color.Red
                    rtbSystemStatus.Text = LangLookup(cyrelinLangIndex.gnStopped) 'Login Failed
                Case TestplanState.TerminatedOperator
                    rtbSystemStatus.SelectionColor = System.Drawing.Color.Red
                    rtbSystemStatus.Text = LangLookup(cyrelinLangIndex.gnAborted) 'Incomplete
                Case TestplanState.Failed_BIN
                    rtbSystemStatus.SelectionColor = System.Drawing.Color.Red
                    rtbSystemStatus.Text = LangLookup(cyrelinLangIndex.gnException) 'BIN
                Case TestplanState.Failed_BIN_NPA
                    rtbSystemStatus.SelectionColor = System.Drawing.Color.Red
                    rtbSystemStatus.Text = LangLookup(cyrelinLangIndex.gnUnRecoverableException) 'Failed DB
                Case TestplanState.Ready
                    rtbSystemStatus.SelectionColor = System.Drawing.Color.Red
                    rtbSystemStatus.Text = LangLookup(cyrelinLangIndex.gnNotRun) 'disabled TBD
                Case TestplanState.SyncInconsistent
                    rtbSystemStatus.SelectionColor = Color.Red
                    rtbSystemStatus.Text = "Synch Up"
                Case Else
                    rtbSystemStatus.SelectionColor = System.Drawing.Color.Red
                    rtbSystemStatus.Text = LangLookup(cyrelinLangIndex.gnError) 'INTERNAL ERROR: Unknown UUT Status
            End Select

        Else             ' Single UUT TP  --------------------------

            'Initialize report box
            rtbReport.BackColor = System.Drawing.SystemColors.Window
            ' A single-UUT testplan keeps its report in element 0.
            rtbReport.Text = msReportStrings(0)

            'Need to re-enable in case of UUT check failure
            txtUutSn(1).Enabled = True

            ' Both the system status and UUT 1's box are set from the event's reason. Ready has no
            ' case here, so it falls to Case Else and raises the message box.
            Select Case eventArgs.reason
                Case TestplanState.Passed
                    rtbSystemStatus.SelectionColor = System.Drawing.Color.Lime
                    rtbSystemStatus.Text = LangLookup(cyrelinLangIndex.gnPassed) 'Passed
                    rtbUutStatus(1).BackColor = System.Drawing.Color.Lime
                    rtbUutStatus(1).SelectionColor = System.Drawing.Color.Lime
                    rtbUutStatus(1).Text = LangLookup(cyrelinLangIndex.gnPassed) 'Passed
                    rtbUutStatus(1).BackColor = System.Drawing.SystemColors.Window

                    'Notify shared I/O form that the testplan stopped
                    If gbCyreLinSharedIO Then frmCyreLinSharedIO.AfterTestplanStop(eventArgs.reason)
                Case TestplanState.Failed
                    rtbSystemStatus.SelectionColor = System.Drawing.Color.Red
                    rtbSystemStatus.Text = LangLookup(cyrelinLangIndex.gnFailed) 'FAIL
                    rtbUutStatus(1).BackColor = System.Drawing.SystemColors.Window
                    rtbUutStatus(1).SelectionColor = System.Drawing.Color.Red
                    rtbUutStatus(1).Text = LangLookup(cyrelinLangIndex.gnFailed) 'FAIL
                Case TestplanState.TerminatedFailure
                    rtbSystemStatus.SelectionColor = System.Drawing.Color.Red
                    rtbSystemStatus.Text = LangLookup(cyrelinLangIndex.gnStopped) 'Login Failed
                    rtbUutStatus(1).SelectionColor = System.Drawing.Color.Red
                    rtbUutStatus(1).Text = LangLookup(cyrelinLangIndex.gnStopped) 'Login Failed
                    rtbUutStatus(1).BackColor = System.Drawing.SystemColors.Window
                Case TestplanState.TerminatedOperator
                    rtbSystemStatus.SelectionColor = System.Drawing.Color.Red
                    rtbSystemStatus.Text = LangLookup(cyrelinLangIndex.gnAborted) 'Incomplete
                    rtbUutStatus(1).SelectionColor = System.Drawing.Color.Red
                    rtbUutStatus(1).Text = LangLookup(cyrelinLangIndex.gnAborted) 'Incomplete
                    rtbUutStatus(1).BackColor = System.Drawing.SystemColors.Window
                Case TestplanState.Failed_BIN
                    rtbSystemStatus.SelectionColor = System.Drawing.Color.Red
                    rtbSystemStatus.Text = LangLookup(cyrelinLangIndex.gnException) 'FAIL BIN
                    rtbUutStatus(1).SelectionColor = System.Drawing.Color.Red
                    rtbUutStatus(1).Text = LangLookup(cyrelinLangIndex.gnException) 'FAIL BIN
                    rtbUutStatus(1).BackColor = System.Drawing.SystemColors.Window
                Case TestplanState.Failed_BIN_NPA
                    rtbSystemStatus.SelectionColor = System.Drawing.Color.Red
                    rtbSystemStatus.Text = LangLookup(cyrelinLangIndex.gnUnRecoverableException) 'FAIL BIN NPA
                    rtbUutStatus(1).SelectionColor = System.Drawing.Color.Red
                    rtbUutStatus(1).Text = LangLookup(cyrelinLangIndex.gnUnRecoverableException) 'FAIL BIN NPA
                    rtbUutStatus(1).BackColor = System.Drawing.SystemColors.Window
                Case TestplanState.SyncInconsistent 'Not used??
                    rtbSystemStatus.SelectionColor = Color.Red
                    rtbSystemStatus.Text = "Synch Up"
                    rtbUutStatus(1).SelectionColor = Color.Red
                    rtbUutStatus(1).Text = "Synch Up"
                    rtbUutStatus(1).BackColor = System.Drawing.SystemColors.Window
                Case Else
                    rtbSystemStatus.SelectionColor = System.Drawing.Color.Red
                    rtbSystemStatus.Text = LangLookup(cyrelinLangIndex.gnError) 'INTERNAL ERROR: Unknown UUT Status 
                    rtbUutStatus(1).SelectionColor = System.Drawing.Color.Red
                    rtbUutStatus(1).Text = LangLookup(cyrelinLangIndex.gnError) 'INTERNAL ERROR: Unknown UUT Status
                    rtbUutStatus(1).BackColor = System.Drawing.SystemColors.Window
                    MsgBox(LangLookup(cyrelinLangIndex.gnErrorExitOpMsg), MsgBoxStyle.OkOnly, My.Application.Info.Title) 'Call for help
            End Select

        End If

        'Post elapsed test time for the TP
        If gbCyreLinTestplanTimeEnabled Then
            gdtTestplanStopTime = TimeOfDay
            ' Time-of-day values are subtracted as OLE Automation dates, which are fractions of a
            ' day, and the difference is formatted as h:mm:ss. For example, a start of 10:00:00
            ' and a stop of 10:05:30 differ by about 0.0038194 days, shown as "0:05:30".
            rtbReport.Text = rtbReport.Text & "Total test time: " & VB6.Format(Date.FromOADate(gdtTestplanStopTime.ToOADate - gdtTestplanStartTime.ToOADate), "h:mm:ss")
        End If

        'put cursor into last position of the rtb
        rtbReport.SelectionStart = 1000000
        ' SelectionStart is set far past any realistic text length and is clamped to the end of
        ' the text, so ScrollToCaret brings the last line, including the test time, into view.
        rtbReport.ScrollToCaret()

        staStats.Items(iPASSED).Text = cyrelinFormatString1(LangLookup(cyrelinLangIndex.gnPassed), TestExecSL1.Testplan.History.PassedUUTCount) 'Passed
        ' The status bar uses the cumulative History counts, unlike the per-run differences shown
        ' in the system status box above.
        staStats.Items(iPASSED).Text = cyrelinFormatString1(LangLookup(cyrelinLangIndex.gnPassed1Param), TestExecSL1.Testplan.History.PassedUUTCount) 'LangLookup(cyrelinLangIndex.gnPassed1Param) = Passed: 12
        staStats.Items(iFAILED).Text = cyrelinFormatString1(LangLookup(cyrelinLangIndex.gnFailed1Param), TestExecSL1.Testplan.History.FailedUUTCount) 'LangLookup(cyrelinLangIndex.gnFailed1Param) = FAIL
        staStats.Items(iTOTALTESTED).Text = cyrelinFormatString1(LangLookup(cyrelinLangIndex.gnTested1param), TestExecSL1.Testplan.History.TestedUUTCount) 'LangLookup(cyrelinLangIndex.gnTested1param) = Tested
        ' The VB6 "Percent" format multiplies by 100 and adds a percent sign with two decimals. A
        ' YieldCalculation result of 0.9 would therefore read "90.00%".
        staStats.Items(iYIELD).Text = cyrelinFormatString1(LangLookup(cyrelinLangIndex.gnYield1param), VB6.Format(YieldCalculation(), "Percent")) 'LangLookup(cyrelinLangIndex.gnYield1param) = Yield
        staDescriptions.Items(iCURRENTTESTNAME).Text = cyrelinFormatString1(LangLookup(cyrelinLangIndex.gnTest1Param), TestExecSL1.Testplan.CurrentTestExecuting)
        With staDescriptions.Items(iCURRENTUUTPOSITION)
            ' The current position ID is converted to its display ID, and then to the
            ' operator-facing name via SmartPositionName.
            .Text = SmartPositionName(UutDisplayPosId(GetUutPosId)) 'rename with operator position names
            'Enable the current UUT field if multipos operations
            If mbMultiUutTestplan = True Then
                .Enabled = True
            Else
                .Enabled = False
            End If
        End With


        ' The after-stop button setup runs here, and ConfigButtonsBeforeRun runs near the end.
        ' Where the two set the same buttons, the before-run settings apply last and win.
        ConfigButtonsAfterStop()
        prbTestplan.Value = prbTestplan.Maximum
        'reset the testplan status to zero in case of stop failure or stop operator
        prbTestplan.Value = 0
        prbTestplan.Enabled = False
        Dim tpsUutResults() As TestplanState
        Dim nUutPosCtr As Short
        If mbMultiUutTestplan = True Then
            ' States are fetched again into a fresh array for the auto-print pass, and are indexed
            ' by UutPosId like the loop above.
            ReDim tpsUutResults(1)
            GetUutTestingStates(tpsUutResults)
            For nUutPosCtr = mnUutDisplayMinPosID To mnUutDisplayMaxPosID  'Multi UUT positions
                ' The pass and non-pass auto-print flags are checked independently, so each
                ' position prints at most once. A Passed position prints only when the pass flag
                ' is set, and any other state prints only when the non-pass flag is set.
                If gbStripPrinterAvailable Then
                    'AutoPrint PASS
                    If gbAutoPrintPass And tpsUutResults(UutPosId(nUutPosCtr)) = TestplanState.Passed Then
                        ' The report is picked by display ID minus one, matching the zero-based
                        ' layout of msReportStrings used for the report box.
                        frmStripPrinter.AfterTestplanStop(msReportStrings(nUutPosCtr - 1))
                    End If
                    'AutoPrint NONPASS
                    If gbAutoPrintNonPass And Not tpsUutResults(UutPosId(nUutPosCtr)) = TestplanState.Passed Then
                        frmStripPrinter.AfterTestplanStop(msReportStrings(nUutPosCtr - 1))
                    End If
                End If
            Next nUutPosCtr
        Else 'Single UUT
            ' A single UUT decides printing from the event's reason and always prints report
            ' element 0.
            If gbStripPrinterAvailable Then
                'AutoPrint PASS
                If gbAutoPrintPass And eventArgs.reason = TestplanState.Passed Then
                    frmStripPrinter.AfterTestplanStop(msReportStrings(0))
                End If
                'AutoPrint NONPASS
                If gbAutoPrintNonPass And Not eventArgs.reason = TestplanState.Passed Then
                    frmStripPrinter.AfterTestplanStop(msReportStrings(0))
                End If
            End If
        End If
        ' Prepares the buttons for the next run, after the after-stop setup and after printing has
        ' been handed off.
        ConfigButtonsBeforeRun()
        ' Re-enables bar code entry and restores its normal background so the operator can scan
        ' the next serial number.
        medBarCode.Enabled = True
        lblBarCode.Enabled = True
        medBarCode.BackColor = SystemColors.Window
        ' Restores the cursor saved in mnOldMousePointer.
        Me.Cursor = mnOldMousePointer
        ' Leaves before the label so that a successful pass never reaches the error handler.
        Exit Sub

badexit:
        ' Reports the error number and description, with this handler's name appended to the
        ' source. The remaining restore steps are not run after an error.
        frmErrorDialog.ErrorHandler(Err.Number, Err.Source & LocalSource, Err.Description)
    End Sub
End Class
