Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports DorveTor
Imports Microsoft.VisualBasic.Compatibility

Partial Friend Class frmMain
    Inherits System.Windows.Forms.Form

#Region "frmMain event sinks"


	Private Sub TestExecSL1_UserDefinedMessage(ByVal eventSender As System.Object, ByVal eventArgs As AxHPTestExecSL.DTestExecSLEvents_UserDefinedMessageEvent) Handles TestExecSL1.UserDefinedMessage
		If gbCyreLinDebugEvents Then
		End If

		' Messages handled by the predefined-message form stop here and never reach the cases
		' below.
		If frmPreDefinedCyreLinUserMessages.UserDefinedMessage(eventArgs.id, eventArgs.message) Then
			Exit Sub
		End If

		Select Case eventArgs.id


		'Testplan Load Started executes before the CyreLin1.BeforeTestplanLoad.
			Case enumCyreLinUserMessageType.ID_USERDEFINED_TPLOADSTARTED

			Case enumCyreLinUserMessageType.ID_USERDEFINED_TPLOADSUCCEEDED

			Case enumCyreLinUserMessageType.ID_USERDEFINED_TPLOADFAILED

		'Testplan Unload Started executes before the CyreLin1.BeforeTestplanUnload
			Case enumCyreLinUserMessageType.ID_USERDEFINED_TPUNLOADSTARTED


			'Testplan Unload Successful executes after the CyreLin1.AfterTestplanUnload
			Case enumCyreLinUserMessageType.ID_USERDEFINED_TPUNLOADSUCCEEDED

			Case enumCyreLinUserMessageType.ID_USERDEFINED_UUTSTARTED

			Case enumCyreLinUserMessageType.ID_USERDEFINED_UUTSUCCEEDED

			Case enumCyreLinUserMessageType.ID_USERDEFINED_UUTFAILED

			Case enumCyreLinUserMessageType.ID_USERDEFINED_TPABORTDONEOK

			Case enumCyreLinUserMessageType.ID_USERDEFINED_TPSTOPDONEOK

			Case enumCyreLinUserMessageType.ID_USERDEFINED_TPABORTFAILED

			Case enumCyreLinUserMessageType.ID_USERDEFINED_BARCODESUCCESS

			Case enumCyreLinUserMessageType.ID_USERDEFINED_BARCODEFAILURE

			Case enumCyreLinUserMessageType.ID_USERDEFINED_UUTSERIALNUMBERS
				'Symbols Update message should always precede this message.
				'This displays the sn's in the operator UI sn display.
				'Access the serial numbers once and store in an array so that excessive property access overhead is avoided
				'This was used instead of cyrelinGetUutSerialNumber(ByVal nPos As Integer) to minimize the risk of array index mismatch bugs

				Dim nUutIndex As Short

				If mbMultiUutTestplan Then
					Dim sLocalUutSn(1) As String
					GetUutSerialNumbers(sLocalUutSn)
					For nUutIndex = mnUutDisplayMinPosID To mnUutDisplayMaxPosID
						' Text boxes are addressed by display slot, and the serial-number array by
						' the position that UutPosId maps that slot to.
						txtUutSn(nUutIndex).Text = sLocalUutSn(UutPosId(nUutIndex))
					Next 
				Else
					' Single-UUT plans read the serial number straight from the System symbol
					' table and always show it in slot 1.
					txtUutSn(1).Text = TestExecSL1.SymbolTables.Item("System").Symbols.Item("SerialNumber").Value
				End If

			Case enumCyreLinUserMessageType.ID_USERDEFINED_UUTXOUTFLAGS
				Dim nUutIndex As Short

				'Symbols update should always precede this message
				If mbMultiUutTestplan Then
					Dim aUutXoutFlag(0) As UutXoutFlagEnum
					GetUutXoutFlags(aUutXoutFlag)
					For nUutIndex = mnUutDisplayMinPosID To mnUutDisplayMaxPosID
						' Only the Test flag checks the box; every other flag value unchecks it.
						If aUutXoutFlag(UutPosId(nUutIndex)) = UutXoutFlagEnum.Test Then
							chkUutEnable(nUutIndex).CheckState = System.Windows.Forms.CheckState.Checked
						Else
							chkUutEnable(nUutIndex).CheckState = System.Windows.Forms.CheckState.Unchecked
						End If
					Next
				End If

		End Select


    End Sub

	Private Sub TestExecSL1_AfterTestplanLoad(ByVal eventSender As System.Object, ByVal eventArgs As AxHPTestExecSL.DTestExecSLEvents_AfterTestplanLoadEvent) Handles TestExecSL1.AfterTestplanLoad
		If gbCyreLinDebugEvents Then
		End If

On Error GoTo Err_Handler
		Dim nIndex As Short

		Dim sVariant As String

        LocalSource = ":" + Me.Name + ":TestExecSL1_AfterTestplanLoad"

        ' Set before any early exit, so every later handler branches on the plan that was just
        ' loaded, even when the load checks fail.
        mbMultiUutTestplan = TestExecSL1.Testplan.MultiUutTestplan

        muCyreLinSimpleState = CyreLinSimpleState.NotRun

        'Get the variants

        'This statement fully populates frmSelectVariant.lstVariant combobox.
        'This combobox in frmSelectVariant is referred to by several later statements.
        'The user can select the variant later if desired.

		frmSelectVariant.PopulateVariantsBox()


		If Not frmLoadTestplan.PathIsValid(eventArgs.path) Then
			ConfigControlsAfterLoadFailed()
			gbAfterTPLoadChecksOkay = False
			Exit Sub
		End If

		'Get the default variant from the testplan file.
		'Another option would be to interact with the operator and ask him/her to select the variant.
		'Yet another way to do this to present variant selection in the Testplan Load GUI.
		'In this version this UI will look for a variant in the testplan file and if so it will use that one for the default Variant
		'if you want to provide selection of the variant by the operator (or still support the selection of the variant in another way)
		'just pass an empty string to frmSelectVariant.isValidVariant below; this will trigger the Error Handler code in frmSelectVariant.vb

		sVariant = frmLoadTestplan.RetrieveDefaultVariant(eventArgs.path)

		'Check if the Variant is valid

		'This version no longer supports "No Variant"
        If Not (frmSelectVariant.VariantIsValid(sVariant)) Then
            'Variant is not valid
            ConfigControlsAfterLoadFailed()
            gbAfterTPLoadChecksOkay = False
            Exit Sub
        End If

        'Place the correct variant in the combobox in frmSelectVariant

        If (Not frmSelectVariant.SelectVariant(sVariant)) Then
            ConfigControlsAfterLoadFailed()
            gbAfterTPLoadChecksOkay = False
            Exit Sub
        End If

        ' Reached only after the path, the default variant and its selection have all passed. Each
        ' failure above leaves the flag False and the controls reset for another load.
        gbAfterTPLoadChecksOkay = True

        'Get Testplan Name.
		'This was previously done in the afterTestplanLoad event but is no longer preferred since
		' localization is implemented.
        'The LoadTestplan form only present the localized version of the testplan name and it can be a little bit longer call 
        '    TestExecSL1.Testplan.Name inside the LoadTestplan form.

        frmLoadTestplan.UpdateCaptions(eventArgs.path)

        'Note that the counts of passed, failed, and total tested UUTs will be retreived from the testplan file just loaded
        '    So if you unload the testplan and re-load then the values will be different potentially.
        '    This is applicable for the Update History After Post Down option, Update History After E-mail option, or if you decide to
        '    set these properties in the OnBeforeTestplanLoad event.
        '	 In this application we set the Update History options to False in the OnBeforeTestplanLoad event, and
        '    we NEVER save the History to the testplan file (we use SaveTestplan instead) so the history details are NOT lost during a testplan reload

        With staStats

            'Passed
            .Items(iPASSED).Text = cyrelinFormatString1(LangLookup(cyrelinLangIndex.gnPassed1Param), CStr(TestExecSL1.Testplan.History.PassedUUTCount))
            .Items(iPASSED).Enabled = True

            'Failed
            .Items(iFAILED).Text = cyrelinFormatString1(LangLookup(cyrelinLangIndex.gnFailed1Param), CStr(TestExecSL1.Testplan.History.FailedUUTCount))
            .Items(iFAILED).Enabled = True

            'Tested
            .Items(iTOTALTESTED).Text = cyrelinFormatString1(LangLookup(cyrelinLangIndex.gnTested1param), CStr(TestExecSL1.Testplan.History.TestedUUTCount))
            .Items(iTOTALTESTED).Enabled = True

            'Yield
            .Items(iYIELD).Text = cyrelinFormatString1(LangLookup(cyrelinLangIndex.gnYield1param), VB6.Format(YieldCalculation(), "Percent"))
            ' The Percent format used above multiplies by 100 and adds a percent sign, so a yield
            ' of 0.9 shows as 90.00%.
            .Items(iYIELD).Enabled = True

            'Since

            .Items(iSINCE).Text = cyrelinFormatString1(LangLookup(cyrelinLangIndex.gnSince1param), VB6.Format(Now, "General Date"))
            ' The Since time set above is the moment of this load, not the start of the stored
            ' history counts.
            .Items(iSINCE).Enabled = True

        End With

        With staDescriptions
            .Items(iCURRENTTESTNAME).Text = cyrelinFormatString1(LangLookup(cyrelinLangIndex.gnTest1Param), "")
            .Items(iTESTPLANNAME).Enabled = True
            .Items(iTESTPLANNAME).Text = cyrelinFormatString1(LangLookup(cyrelinLangIndex.gnTestplan1Param), frmLoadTestplan.txtCurrentTestplanName.Text)
            .Items(iCURRENTVARIANTNAME).Enabled = True
            .Items(iCURRENTVARIANTNAME).Text = cyrelinFormatString1(LangLookup(cyrelinLangIndex.gnVariant1Param), frmSelectVariant.rtbCurrentVariant.Text)
            .Items(iUUTNAME).Enabled = True
            .Items(iUUTNAME).Text = cyrelinFormatString1(LangLookup(cyrelinLangIndex.gnUUT1Param), TestExecSL1.SymbolTables.Item("System").Symbols.Item("ModuleType").Value)
            With .Items(iCURRENTUUTPOSITION)
                .Text = cyrelinFormatString1(LangLookup(cyrelinLangIndex.gnPosition), SmartPositionName(NOPOSITION))
                If mbMultiUutTestplan Then
                    .Enabled = True
                Else
                    .Enabled = False
                End If
            End With

        End With


		rtbReport.Text = ""
		rtbReport.BackColor = System.Drawing.SystemColors.Window
		If TestExecSL1.Testplan.Threading Then
			txtExecutionMode.Text = "Threading"
		Else
			txtExecutionMode.Text = "Sequential"
		End If

		ConfigButtonsBeforeRun()

		If mbMultiUutTestplan Then
			fraMultiUUTEdit.Enabled = True
			cmdEnableAll.Enabled = True
			cmdDisableAll.Enabled = True
			cmdClearAllSerialNumbers.Enabled = True

			' The engine's symbol arrays may start at any index. Positions here are normalised to
			' start at 0, so bounds 1 to 4 give mnUutMinPosID 0 and mnUutMaxPosID 3; the display
			' IDs are derived from these.
			mnSymbolArrayLowerBound = GetUutMinPosId
			mnSymbolArrayUpperBound = GetUutMaxPosId
			mnUutMinPosID = 0
			mnUutMaxPosID = mnSymbolArrayUpperBound - mnSymbolArrayLowerBound
			mnUutDisplayMinPosID = UutDisplayPosId(mnUutMinPosID)
			mnUutDisplayMaxPosID = UutDisplayPosId(mnUutMaxPosID)

			'Create a variable for UutPosId and set it equal to the return value of mRTCoreRun.UutXoutFlags

			Dim abUutXoutFlag(0) As UutXoutFlagEnum
			GetUutXoutFlags(abUutXoutFlag)

			'Create a variable to store the UutSerialNumber array in
			Dim asUutSerialNumbers(0) As String

			'Copy the Uut UutSerialNumber array to the variable
			GetUutSerialNumbers(asUutSerialNumbers)

			' This guard must stay ahead of the ReDim calls below, which size the arrays from
			' mnUutMaxPosID; with the bounds reversed that value is negative. Raised errors are
			' caught by Err_Handler, which lets the operator pick another testplan.
			If mnSymbolArrayLowerBound > mnSymbolArrayUpperBound Then
				Err.Raise(45107, LocalSource, "The testplan has a minimum value greater than maximum for the position ids.  The testplan should be unloaded and repaired")
			End If


			' Every report buffer is indexed by the zero-based position, 0 to mnUutMaxPosID.
			ReDim msReportStrings(mnUutMaxPosID)
			ReDim msReportBlock1(mnUutMaxPosID)
			ReDim msReportBlock2(mnUutMaxPosID)
			ReDim msReportBlock3(mnUutMaxPosID)
			ReDim msReportBlock4(mnUutMaxPosID)

			GetUutPosNames(msUutPosNames)

			'Raise an error if the the testplan has more Uuts than the operator interface can handle
			If (UBound(msUutPosNames) - LBound(msUutPosNames)) + 1 > mnNumberofDisplayUuts Then

				' Each position name needs its own display slot, so a plan with five positions on
				' a form with four slots ends up here.
				Err.Raise(45108, LocalSource, "The testplan has more Uuts than this operator interface can handle.  The testplan or the operator interface should be modified.")

			End If

			'Load the saved information into the array items
			For nIndex = 1 To mnNumberofDisplayUuts
				' All slots are reset first so that controls left over from a previous plan with
				' more positions stay hidden; only the plan's own range is shown again below.
				fraUut(nIndex).Enabled = False
				fraUut(nIndex).Text = ""
				fraUut(nIndex).Visible = False
				chkUutEnable(nIndex).Enabled = False
				chkUutEnable(nIndex).Visible = False
				optReport(nIndex).Enabled = False
				optReport(nIndex).Checked = False
				optReport(nIndex).Visible = False
				txtUutSn(nIndex).Enabled = False
				txtUutSn(nIndex).Text = ""
				txtUutSn(nIndex).Visible = False
				rtbUutStatus(nIndex).Text = ""
				rtbUutStatus(nIndex).Visible = False
				rtbUutStatus(nIndex).SelectionColor = System.Drawing.Color.Black
			Next 

			For nIndex = mnUutDisplayMinPosID To mnUutDisplayMaxPosID
                ' Only the Test flag counts as enabled; any other flag value leaves the position
                ' unchecked with the other status text.
                If abUutXoutFlag(UutPosId(nIndex)) = UutXoutFlagEnum.Test Then
                    chkUutEnable(nIndex).CheckState = System.Windows.Forms.CheckState.Checked
                    rtbUutStatus(nIndex).Text = LangLookup(cyrelinLangIndex.gnEnabled)
                Else
                    chkUutEnable(nIndex).CheckState = System.Windows.Forms.CheckState.Unchecked
                    rtbUutStatus(nIndex).Text = LangLookup(cyrelinLangIndex.gnDisabled)
                End If
                fraUut(nIndex).Enabled = True
                fraUut(nIndex).Visible = True
                fraUut(nIndex).Text = msUutPosNames(UutPosId(nIndex))
                chkUutEnable(nIndex).Visible = True
                chkUutEnable(nIndex).Enabled = True
                optReport(nIndex).Visible = True
                optReport(nIndex).Enabled = True
                txtUutSn(nIndex).Visible = True
                txtUutSn(nIndex).Enabled = True
                txtUutSn(nIndex).Text = asUutSerialNumbers(UutPosId(nIndex))
                rtbUutStatus(nIndex).Visible = True
            Next 

			'Reset the option buttons after load
			SetReportOptionToFirstEnabled()

		Else
			'Resize the arrays
			ReDim msReportStrings(0)
			ReDim msReportBlock1(0)
			ReDim msReportBlock2(0)
			ReDim msReportBlock3(0)
			ReDim msReportBlock4(0)

			'Hide the extra frames, buttons and status boxes for the non-existant Uuts
			System.Diagnostics.Debug.Assert(mnNumberofDisplayUuts = up_UUTCOUNTMAX, "Programming error: the number of Uuts is hardcoded to up_UUTCOUNTMAX.")

            ' Slot 1 is the only one a single-UUT plan uses; the rest are hidden.
            For nIndex = 2 To mnNumberofDisplayUuts
                fraUut(nIndex).Visible = False
            Next 

			'Make just the first position visible
			fraUut(1).Visible = True


			'In this version all of the checkboxes for enabling are disabled and the ReportOptions are disabled
			'This version only works with single UUT testplans with liston for key events (thus the single UUT should be manually enabled)

			'Disable the multiUutEdit frame
			fraMultiUUTEdit.Enabled = False

            'Enable and select Uut1 Frame
            fraUut(1).Enabled = True
            fraUut(1).Visible = True
            fraUut(1).Text = "" 'Don't display the uut name for the single uut testplan because it isn't necessarily descriptive of the same physical entity from version to version of the testplan. e.g. Board1 Version 1 to Board 1 Version 2

			'Disable and select Uut1 Enable CheckBox
			chkUutEnable(1).Enabled = False
			' The single position is always tested, so its box is checked but locked.
			chkUutEnable(1).CheckState = System.Windows.Forms.CheckState.Checked
			chkUutEnable(1).Visible = True

            'Disable and select Uut1 Report Option
            optReport(1).Enabled = False
            optReport(1).Checked = True
            optReport(1).Visible = True

			'Enable and blank Uut1 Serial Number
			txtUutSn(1).Text = ""
			txtUutSn(1).BackColor = System.Drawing.SystemColors.Window
			txtUutSn(1).Enabled = True
            txtUutSn(1).Visible = True

            'Uut1 Status Textbox
            rtbUutStatus(1).Text = LangLookup(cyrelinLangIndex.gnReady)
            rtbUutStatus(1).BackColor = System.Drawing.SystemColors.Window
            rtbUutStatus(1).Visible = True
            rtbUutStatus(1).SelectionColor = System.Drawing.Color.Black
            fraReport.Text = ""
        End If

		Exit Sub

' 45107 and 45108 come from the plan checks above; besides showing the error they clear
' gbAfterTPLoadChecksOkay and reset the controls. Any other error is only reported, with this
' handler's source appended.
Err_Handler: 
		Select Case Err.Number
			Case 45107
				frmErrorDialog.ErrorHandler(Err.Number, Err.Source, Err.Description)
				'Make it possible for the operator to select another testplan and proceed
				ConfigControlsAfterLoadChecksFailed()
				gbAfterTPLoadChecksOkay = False
				Exit Sub
			Case 45108
				frmErrorDialog.ErrorHandler(Err.Number, Err.Source, Err.Description)
				'Make it possible for the operator to select another testplan and proceed
				ConfigControlsAfterLoadChecksFailed()
				gbAfterTPLoadChecksOkay = False
				Exit Sub
			Case Else
				frmErrorDialog.ErrorHandler(Err.Number, Err.Source & LocalSource, Err.Description)
				Exit Sub
		End Select

	End Sub

	''' <summary>
	''' Locks out loading, variant selection, login and barcode entry while a testplan runs.
	''' </summary>
	Private Sub ConfigButtonsAfterRun()

		'Disable everything which should not be available while a testplan is running
		'This is the menu system except for Close, Window, and Help
		'The top level of the Control system

		'State Transition = BeforeRun (cmdRun.Visible =true and cmdStop.Visible = False) to afterRun
		cmdRun.Enabled = False
		cmdLogin.Enabled = False
		cmdLoadTestplan.Enabled = False
		cmdSelectVariant.Enabled = False
		medBarCode.Enabled = False

	End Sub
	''' <summary>
	''' Restores the idle state between runs: Stop and Abort off, Run on with its caption reset,
	''' current test name blank and progress at zero.
	''' </summary>
	Public Sub ConfigButtonsBeforeRun()

		'Only aspects of the application (other than the GUI controls unique to before a run) which are not available
		'only during a run need to be specified.  This is not the case in ConfigControlsBefore run, where the controls
		'to make unavailable during a run need to be explicitly disabled.

		'State Transition = AfterRun  to BeforeRun

		fraExecution.Enabled = True

		cmdStop.Enabled = False
		cmdAbort.Enabled = False

		cmdRun.Text = LangLookup(cyrelinLangIndex.gnRun1)
		cmdRun.Enabled = True
		cmdRun.Visible = True
		' With a keyboard-wedge scanner, focus goes to the barcode box so scanned keystrokes land
		' there; otherwise Run takes focus.
		If gbWedgeKeyboardBarCode Then
			medBarCode.Enabled = True
			medBarCode.Focus()
			medBarCode.Text = ""
		Else
			cmdRun.Focus()
		End If

		staDescriptions.Items(iCURRENTTESTNAME).Text = cyrelinFormatString1(LangLookup(cyrelinLangIndex.gnTest1Param), "")

		prbTestplan.Value = 0

	End Sub
	Private Sub TestExecSL1_AdviseClearReport(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TestExecSL1.AdviseClearReport
		If gbCyreLinDebugEvents Then
		End If

        rtbReport.Text = ""
        rtbReport.BackColor = System.Drawing.SystemColors.Window
        Dim nPos As Short

        If mbMultiUutTestplan Then
            ' This range matches the ReDim in TestExecSL1_AfterTestplanLoad and relies on the
            ' arrays having been sized there.
            For nPos = mnUutMinPosID To mnUutMaxPosID
                msReportStrings(nPos) = ""
                msReportBlock1(nPos) = ""
                msReportBlock2(nPos) = ""
                msReportBlock3(nPos) = ""
                msReportBlock4(nPos) = ""
            Next
        Else
            msReportStrings(0) = ""
            msReportBlock1(0) = ""
            msReportBlock2(0) = ""
            msReportBlock3(0) = ""
            msReportBlock4(0) = ""
        End If

    End Sub

	Private Sub TestExecSL1_AfterTestplanUnload(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TestExecSL1.AfterTestplanUnload
		If gbCyreLinDebugEvents Then
		End If

On Error GoTo Err_Handler
		'Misc.

		Dim nIndex As Short

        LocalSource = ":" + Me.Name + ":TestExecSL1_AfterTestplanUnload"

        If gbCyreLinSharedIO Then
            frmCyreLinSharedIO.AfterTestplanUnload()
        End If

        'Reset the status textbox


        rtbSystemStatus.SelectionColor = System.Drawing.Color.Black
        rtbSystemStatus.Text = LangLookup(cyrelinLangIndex.gnEmpty)




        prbTestplan.Value = 0

		cmdStop.Enabled = False
		cmdRun.Enabled = False
		cmdAbort.Enabled = False
		cmdLoadTestplan.Enabled = True
		cmdSelectVariant.Enabled = False


        With staStats

            'Passed
            .Items(iPASSED).Text = cyrelinFormatString1(LangLookup(cyrelinLangIndex.gnPassed1Param), "")
            .Items(iPASSED).Enabled = False

            'Failed
            .Items(iFAILED).Text = cyrelinFormatString1(LangLookup(cyrelinLangIndex.gnFailed1Param), "")
            .Items(iFAILED).Enabled = False

            'Tested
            .Items(iTOTALTESTED).Text = cyrelinFormatString1(LangLookup(cyrelinLangIndex.gnTested1param), "")
            .Items(iTOTALTESTED).Enabled = False

            'Yield
            .Items(iYIELD).Text = cyrelinFormatString1(LangLookup(cyrelinLangIndex.gnYield1param), "")
            .Items(iYIELD).Enabled = False

            'Since        
            .Items(iSINCE).Text = cyrelinFormatString1(LangLookup(cyrelinLangIndex.gnSince1param), "")
            .Items(iSINCE).Enabled = False

        End With

        With staDescriptions
            .Items(iCURRENTTESTNAME).Text = cyrelinFormatString1(LangLookup(cyrelinLangIndex.gnTest1Param), "")
            .Items(iTESTPLANNAME).Enabled = False
            .Items(iTESTPLANNAME).Text = cyrelinFormatString1(LangLookup(cyrelinLangIndex.gnTestplan1Param), "")
            .Items(iCURRENTVARIANTNAME).Enabled = False
            .Items(iCURRENTVARIANTNAME).Text = cyrelinFormatString1(LangLookup(cyrelinLangIndex.gnVariant1Param), "")
            .Items(iUUTNAME).Enabled = False
            .Items(iUUTNAME).Text = cyrelinFormatString1(LangLookup(cyrelinLangIndex.gnUUT1Param), TestExecSL1.SymbolTables.Item("System").Symbols.Item("ModuleType").Value)
            With .Items(iCURRENTUUTPOSITION)
                .Text = ""
                .Enabled = False
            End With
        End With

        rtbReport.Text = ""
        rtbReport.BackColor = System.Drawing.SystemColors.Window

        txtExecutionMode.Text = ""

		If mbMultiUutTestplan Then
            'Hide all UUT frames, CheckBoxes, OptionButtons,
            '   TextBoxes, and status boxes

            For nIndex = 1 To mnNumberofDisplayUuts
                fraUut(nIndex).Visible = False
                chkUutEnable(nIndex).Visible = False
                optReport(nIndex).Visible = False
                txtUutSn(nIndex).Visible = False
                rtbUutStatus(nIndex).Visible = False
            Next 
			fraMultiUUTEdit.Enabled = False
			cmdEnableAll.Enabled = False
			cmdDisableAll.Enabled = False
			cmdClearAllSerialNumbers.Enabled = False
		End If

		' Barcode entry is re-enabled after every unload, whatever the scanner setting.
		medBarCode.Enabled = True
		If gbWedgeKeyboardBarCode Then
			medBarCode.Focus()
		Else
			cmdLoadTestplan.Focus()
		End If

		' Cleared last because the branch above still needs the value for the plan just unloaded
		' to decide whether the multi-UUT controls must be hidden.
		mbMultiUutTestplan = False

		Exit Sub

Err_Handler: 
		frmErrorDialog.ErrorHandler(Err.Number, Err.Source & LocalSource, Err.Description)

	End Sub

	Private Sub TestExecSL1_BeforeTestplanLoad(ByVal eventSender As System.Object, ByVal eventArgs As AxHPTestExecSL.DTestExecSLEvents_BeforeTestplanLoadEvent) Handles TestExecSL1.BeforeTestplanLoad
		If gbCyreLinDebugEvents Then
		End If

        rtbSystemStatus.SelectionColor = System.Drawing.Color.Black
        rtbSystemStatus.Text = LangLookup(cyrelinLangIndex.gnLoadingTestplan)


        'In this OI variant file load dialog is disabled Modal.
		'The file load dialog is done here and the return code is stored in the gbBeforeTPLoadChecksOkay flag

		frmLoadTestplan.BeforeTestplanLoad()

	End Sub
	Private Sub TestExecSL1_ReportMessage(ByVal eventSender As System.Object, ByVal eventArgs As AxHPTestExecSL.DTestExecSLEvents_ReportMessageEvent) Handles TestExecSL1.ReportMessage
		If gbCyreLinDebugEvents Then
		End If

	End Sub

	Private Sub TestExecSL1_ReportMessageEx1(ByVal sender As System.Object, ByVal eventArgs As AxHPTestExecSL.DTestExecSLEvents_ReportMessageEx1Event) Handles TestExecSL1.ReportMessageEx1
		If gbCyreLinDebugEvents Then
		End If

		If mbMultiUutTestplan Then
			'Convert from Symbol Array index to start at 0

			Dim nUutSymbolArrayIndex As Short
            Dim nUutDisplayPosId As Short
            ' The engine reports the symbol-array position, which may start at any lower bound.
            ' Subtracting that bound below gives the zero-based index used by the report arrays:
            ' with bounds 1 to 4, uutPosId 3 becomes index 2.
            Dim nDisplayIndex As Short

			'Set up a position id that starts from zero for this testplan
			nUutSymbolArrayIndex = eventArgs.uutPosId - mnSymbolArrayLowerBound

			'Convert the nUutSymbolArrayIndex to the equivalent UutDisplayPos range

			nUutDisplayPosId = UutDisplayPosId(nUutSymbolArrayIndex)

			'add lines to the report array if the check box for the change UUT is checked
			'This can be refined to select on the second parameter (formatted timestamps - unformatted timestamps -errors, warnings, alarms = user messages).  We will see if this is needed.

            If UutDisplayPosIdAppliesToAll(nUutDisplayPosId) Then

                For nDisplayIndex = mnUutMinPosID To mnUutMaxPosID

                    ' Check boxes are numbered from 1 while this loop runs over zero-based
                    ' positions, hence the plus one. Empty messages are dropped here but not in
                    ' the single-UUT branch.
                    If chkUutEnable(nDisplayIndex + 1).CheckState = System.Windows.Forms.CheckState.Checked And Not VB.Len(eventArgs.message) = 0 Then
                        ' The four blocks form a sliding window of the last four messages, oldest
                        ' in block 1. After messages A to E the blocks hold B, C, D and E, while
                        ' msReportStrings keeps the full text.
                        msReportBlock1(nDisplayIndex) = msReportBlock2(nDisplayIndex)
                        msReportBlock2(nDisplayIndex) = msReportBlock3(nDisplayIndex)
                        msReportBlock3(nDisplayIndex) = msReportBlock4(nDisplayIndex)
                        msReportBlock4(nDisplayIndex) = eventArgs.message

                        msReportStrings(nDisplayIndex) = msReportStrings(nDisplayIndex) & eventArgs.message

                    End If


                Next 

            Else
                ' The check box is addressed by display position, while the report arrays use the
                ' zero-based symbol index; the two numberings must not be mixed.
                If chkUutEnable(nUutDisplayPosId).CheckState = System.Windows.Forms.CheckState.Checked And Not VB.Len(eventArgs.message) = 0 Then

                    msReportBlock1(nUutSymbolArrayIndex) = msReportBlock2(nUutSymbolArrayIndex)
                    msReportBlock2(nUutSymbolArrayIndex) = msReportBlock3(nUutSymbolArrayIndex)
                    msReportBlock3(nUutSymbolArrayIndex) = msReportBlock4(nUutSymbolArrayIndex)
                    msReportBlock4(nUutSymbolArrayIndex) = eventArgs.message

                    msReportStrings(nUutSymbolArrayIndex) = msReportStrings(nUutSymbolArrayIndex) & eventArgs.message
                End If
            End If

            'Change the report to the one you want displayed
            '6998 No reports are displayed during a run in the multi-uut testplans except for mnUutDisplayReportPos.
            'The rtbUutReport RichTextBoxes are not connected to the OptionButtons yet because in this testplan
            '   the OptionButtonArray is a group of OptionButton control not actually bound together as an array
            '   (option buttons are normally bound as an array but that causes addressing problems in singleUut)
            '   instead each OptionButton is bound individually to a RichtextBox.
            '   The problem was that the HTML report generator couldn't handle all the assignments being made
            '   for each message shoved message into into the rtbUutReport RichTextBoxes but if the checkBox
            '   for that position is not checked then our insert of each line into the rich text box is hidden.
            '   The HTML just killed the browser.
            '   The Disable Auto Visible property of the rtfUutReport RichTextBox should be implemented or this
            '   requirement must to be removed to avoid severe performance issues/crashes
            If nUutDisplayPosId = mnUutDisplayReportPos Then
                ' Only the position chosen for display refreshes rtbReport, and only while it is
                ' enabled, so messages for other positions are stored without redrawing the box.
                If chkUutEnable(nUutDisplayPosId).CheckState = System.Windows.Forms.CheckState.Checked Then
                    rtbReport.Text = msReportBlock1(nUutSymbolArrayIndex) & msReportBlock2(nUutSymbolArrayIndex) & msReportBlock3(nUutSymbolArrayIndex) & msReportBlock4(nUutSymbolArrayIndex)
                End If
            End If

            ' mnUutDisplayReportPos is a display slot; the minus one turns it into the zero-based
            ' array index, the same shift as the check-box loop above.
            If UutDisplayPosIdAppliesToAll(nUutDisplayPosId) Then
                'The string lengths may slow down the process
                rtbReport.Text = msReportBlock1(mnUutDisplayReportPos - 1) & msReportBlock2(mnUutDisplayReportPos - 1) & msReportBlock3(mnUutDisplayReportPos - 1) & msReportBlock4(mnUutDisplayReportPos - 1)
            End If

        Else
            ' Single-UUT plans use only index 0 and record every message, including empty ones,
            ' with no enable check.
            msReportBlock1(0) = msReportBlock2(0)
            msReportBlock2(0) = msReportBlock3(0)
            msReportBlock3(0) = msReportBlock4(0)
            msReportBlock4(0) = eventArgs.message
            rtbReport.Text = msReportBlock1(0) & msReportBlock2(0) & msReportBlock3(0) & msReportBlock4(0)

            'Change the report to the one you want displayed
            'Single UUT porgrams should only display the one report even without the change report box

            'Add the message to the report that is stored for singleUUT testplans
            msReportStrings(0) = msReportStrings(0) & eventArgs.message
        End If

    End Sub

#End Region

End Class
