' Handles the main operator form's button, keyboard, bar-code and test-executive events, and turns
' them into calls on TestExecSL1.Testplan after checking its current state. Command handlers read
' the testplan state into CyreLinState and beep when the command does not fit that state.
' Otherwise they write a status message, turn on tmrFailure with msCommandAttempt naming the
' command, and issue the call. Text typed or scanned into medBarCode passes through the Change,
' KeyPress and Leave handlers into HandleBarCode, which splits the code, looks up the registered
' UUT and loads its testplan. The exit button and a failed form load both shut down through
' frmMain_FormClosed.
Option Strict Off
Option Explicit On

Partial Friend Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' WithEvents is what lets the Handles clauses below bind the Change, Leave, KeyPress and
    ''' ValidationError handlers of this masked edit box.
    ''' </summary>
    Public WithEvents medBarCode As AxMSMask.AxMaskEdBox

    ' Constants used for action bar captions
    Public Shared ReadOnly iPASSED As Short = 0
    Public Shared ReadOnly iFAILED As Short = 1
    Public Shared ReadOnly iTOTALTESTED As Short = 2
    Public Shared ReadOnly iYIELD As Short = 3
    Public Shared ReadOnly iSINCE As Short = 4

    ''' <summary>
    ''' This second group indexes staDescriptions.Items, as iUUTNAME does in HandleBarCode. Its
    ''' values overlap the first group (iYIELD and iCURRENTTESTNAME are both 3), so each group
    ''' belongs to a different collection.
    ''' </summary>
    Public Shared ReadOnly iCURRENTTESTNAME As Short = 3
    Public Shared ReadOnly iTESTPLANNAME As Short = 1
    Public Shared ReadOnly iCURRENTVARIANTNAME As Short = 2
    Public Shared ReadOnly iUUTNAME As Short = 0
    Public Shared ReadOnly iCURRENTUUTPOSITION As Short = 4

    Private Sub chkUutEnable_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkUutEnable.Click
        ' chkUutEnable is a control array, so the sender is mapped back to its position index,
        ' which then addresses the matching optReport, txtUutSn and rtbUutStatus entries.
        Dim Index As Short = chkUutEnable.GetIndex(CType(sender, CheckBox))

        If mbMultiUutTestplan Then

            If chkUutEnable(Index).CheckState = System.Windows.Forms.CheckState.Checked Then
                SetUutXoutFlag(Index, UutXoutFlagEnum.Test)
                optReport(Index).Enabled = True
                txtUutSn(Index).Enabled = True
                rtbUutStatus(Index).Text = LangLookup(cyrelinLangIndex.gnEnabled)
            Else
                SetUutXoutFlag(Index, UutXoutFlagEnum.NoTest)
                rtbUutStatus(Index).Text = LangLookup(cyrelinLangIndex.gnDisabled)
                ' While a run is in progress, a position that is unchecked has its checkbox
                ' disabled, so it cannot be re-enabled until the run ends. Unchecking does not
                ' disable optReport or txtUutSn for that position.
                If TestExecSL1.Testplan.State = DorveTor.TestplanState.Running Then
                    chkUutEnable(Index).Enabled = False
                End If
            End If

            ' Runs in both branches, so the selected report moves to an enabled position after any
            ' enable change.
            SetReportOptionToFirstEnabled()

        End If
    End Sub

    Private Sub cmdClearAllSerialNumbers_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClearAllSerialNumbers.Click
        Dim iModPosId As Short
        ' Only positions inside the displayed range are cleared. Each empty text is also passed to
        ' SetUutSerialNumber, so the stored serial number is cleared as well as the box.
        For iModPosId = mnUutDisplayMinPosID To mnUutDisplayMaxPosID
            txtUutSn(iModPosId).Text = ""
            SetUutSerialNumber(iModPosId, txtUutSn(iModPosId).Text)
        Next
    End Sub

    Private Sub cmdDisableAll_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDisableAll.Click
        Dim iModPosId As Short
        For iModPosId = mnUutDisplayMinPosID To mnUutDisplayMaxPosID
            chkUutEnable(iModPosId).CheckState = System.Windows.Forms.CheckState.Unchecked
        Next iModPosid
    End Sub

    Private Sub cmdEnableAll_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdEnableAll.Click
        Dim iModPosId As Short
        For iModPosId = mnUutDisplayMinPosID To mnUutDisplayMaxPosID
            chkUutEnable(iModPosId).CheckState = System.Windows.Forms.CheckState.Checked
        Next iModPosId
    End Sub

    Private Sub cmdLoadTestplan_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdLoadTestplan.Click

        ' An already visible selection form is hidden first, and StartSelection then begins a new
        ' selection.
        If frmLoadTestplan.Visible Then
            frmLoadTestplan.Hide()
        End If

        frmLoadTestplan.StartSelection()

    End Sub

    Public Sub cmdAbort_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAbort.Click
        On Error GoTo eTrap

        LocalSource = ":" & Me.Name & ":cmdAbort_Click"

        CyreLinState = TestExecSL1.Testplan.State

        Select Case CyreLinState

            ' Abort is refused with a beep when the testplan is already aborting, aborted or not
            ' loaded. Every other state, including Paused and Stopped, sends an abort request.
            Case HPTestExecSL.TestplanState.Aborted, HPTestExecSL.TestplanState.Aborting, HPTestExecSL.TestplanState.NotLoaded

                Beep()

            Case Else

                ' tmrFailure is turned on with msCommandAttempt set to "Abort", so the handler
                ' that consumes them knows which command is pending.
                tmrFailure.Enabled = True
                msCommandAttempt = "Abort"

                rtbSystemStatus.SelectionColor = System.Drawing.Color.Black
                rtbSystemStatus.Text = LangLookup(cyrelinLangIndex.gnAttemptingAbort)

                ' Both Abort and Stop are disabled so the operator cannot issue another end
                ' request while this one is in progress.
                cmdAbort.Enabled = False
                cmdStop.Enabled = False

                TestExecSL1.Testplan.Abort()

        End Select

        Exit Sub

eTrap:
        frmErrorDialog.ErrorHandler(Err.Number, Err.Source & LocalSource, Err.Description)

    End Sub

    Private Sub cmdContinue_Click()
        On Error GoTo eTrap

        LocalSource = ":" & Me.Name & ":cmdContinue_Click"

        CyreLinState = TestExecSL1.Testplan.State
        Select Case CyreLinState

            ' Continue is refused while the testplan is running, failing or aborted.
            ' ConfigButtonsAfterRun runs before the call so the buttons already show the running
            ' layout.
            Case HPTestExecSL.TestplanState.Aborted, HPTestExecSL.TestplanState.Failing, HPTestExecSL.TestplanState.Running

                Beep()

            Case Else

                ConfigButtonsAfterRun()
                TestExecSL1.Testplan.Continue()

        End Select

        Exit Sub

eTrap:
        frmErrorDialog.ErrorHandler(Err.Number, Err.Source & LocalSource, Err.Description)

    End Sub

    Private Sub cmdPause_Click()
        On Error GoTo eTrap

        LocalSource = ":" & Me.Name & ":cmdPause_Click"

        CyreLinState = TestExecSL1.Testplan.State
        Select Case CyreLinState
            Case HPTestExecSL.TestplanState.Aborted, HPTestExecSL.TestplanState.Aborting, HPTestExecSL.TestplanState.Failing, HPTestExecSL.TestplanState.NotRun, HPTestExecSL.TestplanState.NotLoaded, HPTestExecSL.TestplanState.Pausing

                Beep()

            ' Paused is matched separately so a second pause request is ignored silently instead
            ' of beeping.
            Case HPTestExecSL.TestplanState.Paused

                'do nothing, already in state

            Case Else

                TestExecSL1.Testplan.Pause()

        End Select

        Exit Sub

eTrap:
        frmErrorDialog.ErrorHandler(Err.Number, Err.Source & LocalSource, Err.Description)
    End Sub

    Private Sub cmdLogin_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdLogin.Click

        If frmLogin.Visible Then
            frmLogin.Hide()
        End If

        frmLogin.Show()

    End Sub

    Public Sub cmdRun_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdRun.Click
        'General purpose method to begin test

        On Error GoTo eTrap

        LocalSource = ":" & Me.Name & ":cmdRun_Click"

        Dim iPosId As Short
        Dim oUutXoutFlags() As UutXoutFlagEnum

        'Only check and act on the UUTXOUT flags if this is a multiple UUT Testplan
        If mbMultiUutTestplan Then

            ' The flag array is sized to the upper bound of msUutPosNames, giving one slot per UUT
            ' position. The slots are filled from the fixture and applied before the run starts.
            ReDim oUutXoutFlags(UBound(msUutPosNames))
            ReadUutXoutFlagsFromFixture(oUutXoutFlags)
            SetUutXoutFlags(oUutXoutFlags)

        End If

        'verify at least 1 statement exists in testplan
        If TestExecSL1.Testplan.Statements.Count <> 0 Then

            ' This uses the simplified state muCyreLinSimpleState instead of
            ' TestExecSL1.Testplan.State, which the other command handlers read.
            Select Case muCyreLinSimpleState

                ' NotRun and Stopped start a fresh run, and paused resumes. With zero testplan
                ' statements no branch is reached, so the click does nothing and gives no beep.
                Case CyreLinSimpleState.NotRun, CyreLinSimpleState.Stopped

                    ConfigButtonsAfterRun()

                    tmrFailure.Enabled = True
                    msCommandAttempt = "Run"

                    rtbSystemStatus.SelectionColor = System.Drawing.Color.Black
                    rtbSystemStatus.Text = LangLookup(cyrelinLangIndex.gnAttemptingRun)

                    TestExecSL1.Testplan.Run()

                Case CyreLinSimpleState.paused

                    ConfigButtonsAfterRun()

                    tmrFailure.Enabled = True
                    msCommandAttempt = "Continue"

                    rtbSystemStatus.SelectionColor = System.Drawing.Color.Black
                    rtbSystemStatus.Text = LangLookup(cyrelinLangIndex.gnAttemptingContinue)

                    TestExecSL1.Testplan.Continue()

                Case Else

                    Beep()

                    'do nothing, cmdRun is not used for functions other than "Run" and "Continue"
            End Select

        End If

        Exit Sub

eTrap:
        frmErrorDialog.ErrorHandler(Err.Number, Err.Source & LocalSource, Err.Description)

    End Sub

    Private Sub cmdSelectVariant_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSelectVariant.Click

        If frmSelectVariant.Visible Then
            frmSelectVariant.Hide()
        End If

        frmSelectVariant.Show()

    End Sub

    Private Sub cmdStep_Click()
        On Error GoTo eTrap

        LocalSource = ":" & Me.Name & ":cmdStep_Click"

        CyreLinState = TestExecSL1.Testplan.State

        Select Case CyreLinState
            ' Single-stepping is refused in the aborted, aborting, failing, not-run and not-loaded
            ' states; any other state steps one statement.
            Case HPTestExecSL.TestplanState.Aborted, HPTestExecSL.TestplanState.Aborting, HPTestExecSL.TestplanState.Failing, HPTestExecSL.TestplanState.NotRun, HPTestExecSL.TestplanState.NotLoaded

                Beep()

            Case Else

                ConfigButtonsAfterRun()

                TestExecSL1.Testplan.Step()

        End Select

        Exit Sub

eTrap:
        frmErrorDialog.ErrorHandler(Err.Number, Err.Source & LocalSource, Err.Description)

    End Sub

    Public Sub cmdStop_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdStop.Click
        On Error GoTo eTrap

        LocalSource = ":" & Me.Name & ":cmdStop_Click"

        CyreLinState = TestExecSL1.Testplan.State

        Select Case CyreLinState
            ' Stop is refused when the testplan is aborting, aborted, stopping or not loaded.
            ' Unlike Abort, only cmdStop is disabled, so an abort can still follow a stop.
            Case HPTestExecSL.TestplanState.Aborted, HPTestExecSL.TestplanState.Aborting, HPTestExecSL.TestplanState.NotLoaded, HPTestExecSL.TestplanState.Stopping

                Beep()

            Case Else

                tmrFailure.Enabled = True
                msCommandAttempt = "Stop"

                rtbSystemStatus.SelectionColor = System.Drawing.Color.Black
                rtbSystemStatus.Text = LangLookup(cyrelinLangIndex.gnAttemptingStop)

                cmdStop.Enabled = False

                TestExecSL1.Testplan.Stop()

        End Select

        Exit Sub

eTrap:
        frmErrorDialog.ErrorHandler(Err.Number, Err.Source & LocalSource, Err.Description)

    End Sub

    Private Sub cmdCyreLinExit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCyreLinExit.Click
        On Error GoTo eTrap

        LocalSource = ":" & Me.Name & ":cmdCyreLinExit_Click"

        ' The exit button calls the FormClosed handler directly with UserClosing, so the
        ' running-state prompt and the closing of all forms also apply to an exit from this
        ' button.
        frmMain_FormClosed(Me, New System.Windows.Forms.FormClosedEventArgs(System.Windows.Forms.CloseReason.UserClosing))

        Exit Sub

eTrap:
        frmErrorDialog.ErrorHandler(Err.Number, Err.Source & LocalSource, Err.Description)

    End Sub

    Private Sub frmMain_Disposed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Disposed

    End Sub

    Private Sub frmMain_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Dim KeyCode As Short = eventArgs.KeyCode
        ' The modifier keys sit above bit 16 of KeyData, so dividing by &H10000 gives Shift=1,
        ' Ctrl=2 and Alt=4. For example, Ctrl+Alt+Shift+A is &H70041, which gives 7.
        Dim Shift As Short = eventArgs.KeyData \ &H10000

        Select Case KeyCode

            Case System.Windows.Forms.Keys.F5

                cmdRun_Click(cmdRun, New System.EventArgs())

            Case System.Windows.Forms.Keys.F7

                ' Any F7 combination that includes Shift aborts, plain F7 stops, and Ctrl or Alt
                ' without Shift only beeps.
                If Shift And 1 Then
                    cmdAbort_Click(cmdAbort, New System.EventArgs())
                ElseIf Shift = 0 Then
                    cmdStop_Click(cmdStop, New System.EventArgs())
                Else
                    Beep()
                End If

            Case Asc("A"c)

                If Shift = 7 Then 'ctrl-alt-shift
                    cmdRun_Click(cmdRun, New System.EventArgs())
                End If

            Case Asc("S"c)

                If Shift = 7 Then 'ctrl-alt-shift

                    cmdStop_Click(cmdStop, New System.EventArgs())
                End If

            Case Asc("D"c) 'don't do anything with D

            Case Asc("F"c)

                If Shift = 7 Then 'ctrl-alt-shift
                    cmdAbort_Click(cmdAbort, New System.EventArgs())
                End If

            Case Asc("Q"c)

                If Shift = 7 Then 'ctrl-alt-shift
                    ' The scan handlers are called on frmSerialBarCode directly, with Nothing as
                    ' the sender.
                    frmSerialBarCode.cmdScanOnce_Click(Nothing, New System.EventArgs())
                End If

            Case Asc("W"c)

                If Shift = 7 Then 'ctrl-alt-shift
                    frmSerialBarCode.cmdStartScanContinuous_Click(Nothing, New System.EventArgs())
                End If

            Case Asc("E"c)

                If Shift = 7 Then 'ctrl-alt-shift
                    frmSerialBarCode.cmdStopScanContinous_Click(Nothing, New System.EventArgs())
                End If

        End Select

    End Sub

    Private Sub frmMain_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        On Error GoTo LoadErrorTrap

        LocalSource = ":" & Me.Name & ":Form_Load"

        ' Show splash screen
        frmSplash.Show()
        frmSplash.Refresh()

        ' With no testplan registered at index 1, error 45109 jumps to LoadErrorTrap, which shows
        ' the message and runs the shutdown path.
        If TestExecSL1.RegisteredTestplans.Item(1) Is Nothing Then

            Err.Raise(45109, LocalSource, "There are no testplans registered to run in the Preferences.upf file.  The operator interface will exit.")

        End If

        ' This procedure configures many common global options, as specified in modConfiguration
        Configure()

        ' InitializeLangArray initializes the language specific string array, and uses modConfiguration check for the language code
        InitializeLangArray() 'This sub must follow Configure in this procedure

        ' UpdateControlCaptions
        UpdateControlCaptions()

        Dim bUserLoggedIn As Boolean
        bUserLoggedIn = TestExecSL1.Security.IsAUserLoggedIn()

        ' various options may be enabled based on configuration parameters.
        ' Here we create objects for these options as appropriate
        If gbCyreLinSharedIO Then gfrmCyreLinSharedIO = New frmCyreLinSharedIO
        ' Each optional form is created only when its configuration flag is set, so the flags must
        ' already be loaded by Configure above.
        If gbSerialBoxBarCode Then gfrmSerialBoxBarCode = New frmSerialBarCode
        If gbStripPrinterAvailable Then gfrmStripPrinter = New frmStripPrinter

        ' The simplified state starts at NoTestplan. cmdRun_Click matches none of its cases in
        ' this state, so it only beeps until a testplan is loaded.
        muCyreLinSimpleState = CyreLinSimpleState.NoTestplan

        ' Align text in status boxes to the center
        rtbSystemStatus.SelectionAlignment = HorizontalAlignment.Center
        rtbViewErrors.SelectionAlignment = HorizontalAlignment.Center
        ' Only position 1 of rtbUutStatus is aligned here, because it is set up before
        ' CreateUutDisplayControlArray runs.
        rtbUutStatus(1).SelectionAlignment = HorizontalAlignment.Center

        ' All the Single UUT / Multiple UUT stuff.  Called here, after 'configure' so that we know whether we should set up
        ' a single input or multiple inputs
        CreateUutDisplayControlArray()

        ' Close the splash screen
        frmSplash.Close()

        ' Show this form
        Me.Show()

        ' Show the login form
        frmLogin.Show()

        Exit Sub

LoadErrorTrap:
        MsgBox(Err.Description)
        ' FormOwnerClosing marks this as a shutdown forced by a load failure and not by the
        ' operator.
        frmMain_FormClosed(Me, New System.Windows.Forms.FormClosedEventArgs(System.Windows.Forms.CloseReason.FormOwnerClosing))

    End Sub

    Private Sub frmMain_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        On Error GoTo eTrap

        LocalSource = ":" & Me.Name & ":Form_Unload"

        Dim iFormIndex As Short
        Dim iUserResponse As Short
        Dim bCloseForms As Boolean
        Dim sUserPrompt As String

        CyreLinState = TestExecSL1.Testplan.State

        'Prevents user from closing Operator Interface when test system is powered up but testplan not running.
        Select Case CyreLinState

            ' The operator is warned only in the aborting, running, paused and pausing states.
            ' Other states go straight to closing the open forms.
            Case HPTestExecSL.TestplanState.Aborting, HPTestExecSL.TestplanState.Running, HPTestExecSL.TestplanState.Paused, HPTestExecSL.TestplanState.Pausing

                sUserPrompt = "The test system is either Running, Paused, waiting at a breakpoint or waiting for a step.  " & vbCrLf & vbCrLf & "Pressing OK will result in the operator interface stopping, but the test system may continue to run, or it may halt with power still applied.  Either condition may be hazardous.  " & vbCrLf & "Press OK if this behavior is acceptable.  " & _
                                vbCrLf & vbCrLf & "Pressing Cancel will result in control returning to the operator interface, where you can attempt a safe shutdown.  However, it is likely that some data has been lost.  CyreLin will attempt to synchronize the state of testplan execution and the state of the operator interface.  " & vbCrLf & vbCrLf & "Press Cancel if this behavior is acceptable"

                iUserResponse = MsgBox(sUserPrompt, MsgBoxStyle.OkCancel Or MsgBoxStyle.Critical, My.Application.Info.Title)

                ' Cancel turns off the failure timer and calls Synch, then exits before any form
                ' is closed. OK requests an abort and continues with the shutdown.
                If iUserResponse = vbCancel Then
                    tmrFailure.Enabled = False
                    Synch()
                    Exit Sub
                Else
                    TestExecSL1.Testplan.Abort()
                End If

            Case Else

        End Select

        rtbSystemStatus.SelectionColor = System.Drawing.Color.Black
        rtbSystemStatus.Text = LangLookup(cyrelinLangIndex.gnAttemptingExit)

        'Allows for clean shutdown of all open forms
        For iFormIndex = My.Application.OpenForms.Count - 1 To 0 Step -1
            My.Application.OpenForms.Item(iFormIndex).Close()
        Next

        Exit Sub

eTrap:
        frmErrorDialog.ErrorHandler(Err.Number, Err.Source & LocalSource, Err.Description)

    End Sub

    Private Sub medBarCode_Change(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles medBarCode.Change
        ' Marks that the text was edited, so the Leave handler processes a bar code only when the
        ' text has actually changed.
        mbBarCodeChange = True
    End Sub

    Private Sub medBarCode_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles medBarCode.Leave
        If mbBarCodeChange Then

            If medBarCode.CtlText <> "" Then

                ' The extra parentheses pass a copy of CtlText, so the ByRef parameter of
                ' HandleBarCode cannot write back into the control property.
                HandleBarCode((medBarCode.CtlText))

            End If

            ' Cleared even when the text is empty, so a later Leave without a new edit does
            ' nothing.
            mbBarCodeChange = False

        End If

    End Sub

    Public Sub medBarCode_KeyPressEvent(ByVal eventSender As System.Object, ByVal eventArgs As AxMSMask.MaskEdBoxEvents_KeyPressEvent) Handles medBarCode.KeyPressEvent

        If eventArgs.keyAscii = 13 Then
            'If enter pressed, set focus to next control, lose the beep
            System.Windows.Forms.SendKeys.Send("{tab}")
            eventArgs.keyAscii = 0
        End If

    End Sub

    Private Sub medBarCode_ValidationError(ByVal eventSender As System.Object, ByVal eventArgs As AxMSMask.MaskEdBoxEvents_ValidationErrorEvent) Handles medBarCode.ValidationError

        ' Raised by the masked edit control when the input does not fit its mask.
        MsgBox(LangLookup(cyrelinLangIndex.gnUnMatchedBarCode))

    End Sub

    Public Sub HandleBarCode(ByRef BarCode As String)

        LocalSource = ":" & Me.Name & ":HandleBarCode"
        On Error GoTo eTrap

        Dim iNumBarChar As Short

        Dim sUutRevision As String
        Dim sSerialNumber As String
        Dim sTestplanPath As String
        Dim sVariantName As String
        Dim iTestplanIndex As Short

        iNumBarChar = 16

        ' The 64-character limit is checked before the control is disabled, so a code that is too
        ' long leaves medBarCode enabled. The error goes to the Case Else branch of the handler.
        If Len(BarCode) > 64 Then Err.Raise(45110, LocalSource, "The maximum length of a bar code is 64 characters.  The bar code you entered had " & CStr(Len(BarCode)) & " characters.")

        medBarCode.CtlText = BarCode
        ' Assigning CtlText on the line above raises Change again, so the flag is reset here to
        ' keep the next Leave from processing the same code twice.
        mbBarCodeChange = False
        medBarCode.Enabled = False

        CyreLinState = TestExecSL1.Testplan.State
        Select Case CyreLinState
            ' In any active or transitional state, error 45106 is raised. Its handler only
            ' re-enables the box and beeps, so a scan during a run is ignored.
            Case HPTestExecSL.TestplanState.Aborting, HPTestExecSL.TestplanState.Paused, HPTestExecSL.TestplanState.Pausing, HPTestExecSL.TestplanState.Running, HPTestExecSL.TestplanState.Stopping

                Err.Raise(45106, LocalSource, cyrelinFormatString1(LangLookup(cyrelinLangIndex.gnImproperState), CStr(CyreLinState)))

        End Select

        If Len(BarCode) <> iNumBarChar Then Err.Raise(45105, LocalSource, cyrelinFormatString2(LangLookup(cyrelinLangIndex.gnImproperBarCodeLength), BarCode, CStr(iNumBarChar)))

        ' A valid code is exactly 16 characters. Characters 1 to 7 are the UUT revision used as
        ' the registry key, and characters 8 to 16 are the 9-character serial number.
        sUutRevision = Mid(BarCode, 1, 7)
        sSerialNumber = Mid(BarCode, 8, 9)
        iTestplanIndex = TestExecSL1.RegisteredUUTs.Item(sUutRevision).TestplanIndex
        sTestplanPath = TestExecSL1.RegisteredTestplans.Item(iTestplanIndex).Path
        sVariantName = TestExecSL1.RegisteredTestplans.Item(iTestplanIndex).DefaultVariant

        ' medBarCode is re-enabled and cleared only after a successful load. If LoadTestplan
        ' returns False, the box stays disabled and keeps the code.
        If frmLoadTestplan.LoadTestplan(sTestplanPath, sVariantName) Then
            medBarCode.Enabled = True
            medBarCode.CtlText = ""
            staDescriptions.Items.Item(iUUTNAME).Text = cyrelinFormatString1(LangLookup(cyrelinLangIndex.gnUUT1Param), TestExecSL1.RegisteredUUTs.Item(sUutRevision).Description)

            If Not mbMultiUutTestplan Then

                ' The serial number fills position 1 only for a single-UUT testplan. Multi-UUT
                ' serial numbers are not set from this bar code.
                txtUutSn(1).Text = sSerialNumber

            End If
        End If

        Exit Sub

eTrap:

        Select Case Err.Number

            ' Error 91, an object variable not set, is reported as a registry error that names the
            ' revision. This is the case where the revision lookup gives no object.
            ' ConfigControlsAfterLoadFailed then resets the controls.
            Case 91
                frmErrorDialog.ErrorHandler(45104, Err.Source & LocalSource, cyrelinFormatString1(LangLookup(cyrelinLangIndex.gnUUTRegistryError), sUutRevision))
                ConfigControlsAfterLoadFailed()
            Case 45105
                frmErrorDialog.ErrorHandler(Err.Number, Err.Source, Err.Description)
                ConfigControlsAfterLoadFailed()
            Case 45106
                medBarCode.Enabled = True
                Beep()
            ' Errors handled here, such as the 64-character limit, do not re-enable medBarCode or
            ' call ConfigControlsAfterLoadFailed.
            Case Else
                frmErrorDialog.ErrorHandler(Err.Number, Err.Source & LocalSource, Err.Description)

        End Select

    End Sub

    Private Sub optReport_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optReport.CheckedChanged

        ' Unchecking raises this event too, and those calls return at once. Only the button that
        ' becomes checked is acted on.
        If eventSender.Checked Then

            Dim Index As Short = optReport.GetIndex(eventSender)

            Dim iModPosID As Short

            If mbMultiUutTestplan Then

                ' Setting Checked to True below raises this event again with the same index.
                ' mnUutDisplayReportPos is already updated by then, so the second call exits here
                ' instead of looping.
                If mnUutDisplayReportPos = Index Then
                    Exit Sub
                End If

                'Uncheck all ReportOptions
                For iModPosID = mnUutDisplayMinPosID To mnUutDisplayMaxPosID
                    optReport(iModPosID).Checked = False
                Next iModPosID

                ' The option index is mapped through UutPosId to a position id, which selects both
                ' the position name and its stored report text.
                fraReport.Text = "Report for " & msUutPosNames(UutPosId(Index))
                rtbReport.Text = msReportStrings(UutPosId(Index))
                mnUutDisplayReportPos = Index
                optReport(Index).Checked = True
            End If
        End If

    End Sub

    Private Sub TestExecSL1_AdviseUpdate(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TestExecSL1.AdviseUpdate

        If gbCyreLinDebugEvents Then
        End If

        ' Each advisory update from the test executive refreshes the operator display.
        ' AfterTestDone does the same after every test.
        UpdateOperatorInterface()

    End Sub

    Private Sub TestExecSL1_AfterTestDone(ByVal eventSender As System.Object, ByVal eventArgs As AxHPTestExecSL.DTestExecSLEvents_AfterTestDoneEvent) Handles TestExecSL1.AfterTestDone

        If gbCyreLinDebugEvents Then
        End If

        UpdateOperatorInterface()

    End Sub

    Private Sub TestExecSL1_BeforeTestBegin(ByVal eventSender As System.Object, ByVal eventArgs As AxHPTestExecSL.DTestExecSLEvents_BeforeTestBeginEvent) Handles TestExecSL1.BeforeTestBegin

        If gbCyreLinDebugEvents Then
        End If

    End Sub

End Class
