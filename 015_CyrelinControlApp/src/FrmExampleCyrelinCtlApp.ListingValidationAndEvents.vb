' Writes the loaded testplan's search paths to a report, checks a saved listing against its _GOLD
' reference file, and handles the events raised by the test executive control cyrelin1.
' OutputSearchPaths and ValidateListing read state that the browse buttons and option check boxes
' set: txtSaveTestplan, ListingFileName and the dialogs' InitialDirectory. Each control event adds
' a line to StatusListBox and sets a matching flag in eventStatus. When the testplan stops, those
' flags are evaluated against the set chosen by the testplan's file name and then cleared for the
' next run. The check-box handlers keep the create, Excel, execute and stress options mutually
' exclusive, and they grey out any earlier pass or fail colour whenever an option changes.
Imports DorveTor
Imports HPTestExecSL
Imports System.IO

Partial Public Class FrmExampleCyrelinCtlApp
    Inherits System.Windows.Forms.Form

    'sample code to get ActionLibrary, DLL, LabViewLibrary, SymbolTable, TestDef and TopologyFile paths
    Public Sub OutputSearchPaths(ByVal sw As StreamWriter)
        ' Writes a heading line, then nine category blocks in a fixed order: ActionDef, DLL,
        ' LabView library, symbol table, TestDef, topology file, VBA, VEE library and sequence
        ' library. Each block has the category name, one line per path and a blank line, and a
        ' category whose Count is 0 writes nothing at all.
        sw.WriteLine("Search Paths:")
        Dim index As Integer
        Dim installDir As String
        ' Environment.CurrentDirectory is the process working directory, which need not be the
        ' executable's folder, so the root derived below depends on where the program was started
        ' from.
        installDir = Environment.CurrentDirectory
        ' Drops the last 30 characters of the working directory to get the install root, so the
        ' working directory must lie exactly that many characters below it. A working directory
        ' shorter than 30 characters makes Remove throw ArgumentOutOfRangeException.
        installDir = installDir.Remove(installDir.Length - 30, 30)

        'ActionDef
        If ((cyrelin1.Testplan.PathCategories.Item(PathCategory.ActionDefCat)).Count > 0) Then
            sw.WriteLine("ActionDefCat:")
            ' Paths are read by index from 1 through Count, so the category collection is treated
            ' as 1-based. For example, a category with two entries reads Item(1) and Item(2).
            For index = 1 To (cyrelin1.Testplan.PathCategories.Item(PathCategory.ActionDefCat)).Count
                ' String.Replace is ordinal and case-sensitive, and it replaces every occurrence,
                ' not only a leading one. A path whose root differs from installDir only in letter
                ' case is therefore written unchanged.
                sw.WriteLine(((cyrelin1.Testplan.PathCategories.Item(PathCategory.ActionDefCat)).Item(index)).Replace(installDir, "<InstallDir>\"))
            Next
            sw.WriteLine()
        End If

        'DLL
        If ((cyrelin1.Testplan.PathCategories.Item(PathCategory.DLLCat)).Count > 0) Then
            sw.WriteLine("DLLCat:")
            For index = 1 To (cyrelin1.Testplan.PathCategories.Item(PathCategory.DLLCat)).Count
                ' The DLL block follows the same pattern as ActionDef: the block is skipped when
                ' the category is empty, and installDir is replaced with the placeholder in each
                ' path.
                sw.WriteLine(((cyrelin1.Testplan.PathCategories.Item(PathCategory.DLLCat)).Item(index)).Replace(installDir, "<InstallDir>\"))
            Next
            sw.WriteLine()
        End If

        'LabView Library
        If ((cyrelin1.Testplan.PathCategories.Item(PathCategory.LabViewLibCat)).Count > 0) Then
            sw.WriteLine("LabViewLibCat:")
            For index = 1 To (cyrelin1.Testplan.PathCategories.Item(PathCategory.LabViewLibCat)).Count
                sw.WriteLine(((cyrelin1.Testplan.PathCategories.Item(PathCategory.LabViewLibCat)).Item(index)).Replace(installDir, "<InstallDir>\"))
            Next
            sw.WriteLine()
        End If

        'Symbol Table
        If ((cyrelin1.Testplan.PathCategories.Item(PathCategory.SymTableCat)).Count > 0) Then
            sw.WriteLine("SymTableCat:")
            For index = 1 To (cyrelin1.Testplan.PathCategories.Item(PathCategory.SymTableCat)).Count
                sw.WriteLine(((cyrelin1.Testplan.PathCategories.Item(PathCategory.SymTableCat)).Item(index)).Replace(installDir, "<InstallDir>\"))
            Next
            sw.WriteLine()
        End If

        'TestDef 
        If ((cyrelin1.Testplan.PathCategories.Item(PathCategory.TestDefCat)).Count > 0) Then
            sw.WriteLine("TestDefCat:")
            For index = 1 To (cyrelin1.Testplan.PathCategories.Item(PathCategory.TestDefCat)).Count
                sw.WriteLine(((cyrelin1.Testplan.PathCategories.Item(PathCategory.TestDefCat)).Item(index)).Replace(installDir, "<InstallDir>\"))
            Next
            sw.WriteLine()
        End If

        'Topology File
        If ((cyrelin1.Testplan.PathCategories.Item(PathCategory.TopologyFileCat)).Count > 0) Then
            sw.WriteLine("TopologyFileCat:")
            For index = 1 To (cyrelin1.Testplan.PathCategories.Item(PathCategory.TopologyFileCat)).Count
                sw.WriteLine(((cyrelin1.Testplan.PathCategories.Item(PathCategory.TopologyFileCat)).Item(index)).Replace(installDir, "<InstallDir>\"))
            Next
            sw.WriteLine()
        End If

        'VBATools
        If ((cyrelin1.Testplan.PathCategories.Item(PathCategory.VBACat)).Count > 0) Then
            sw.WriteLine("VBACat:")
            For index = 1 To (cyrelin1.Testplan.PathCategories.Item(PathCategory.VBACat)).Count
                sw.WriteLine(((cyrelin1.Testplan.PathCategories.Item(PathCategory.VBACat)).Item(index)).Replace(installDir, "<InstallDir>\"))
            Next
            sw.WriteLine()
        End If

        'VEE Library
        If ((cyrelin1.Testplan.PathCategories.Item(PathCategory.VEELibCat)).Count > 0) Then
            ' This heading and the SequenceLibCat heading keep a trailing space after the colon,
            ' unlike the other headings, so anything that reads these lines must allow for it.
            sw.WriteLine("VEELibCat: ")
            For index = 1 To (cyrelin1.Testplan.PathCategories.Item(PathCategory.VEELibCat)).Count
                sw.WriteLine(((cyrelin1.Testplan.PathCategories.Item(PathCategory.VEELibCat)).Item(index)).Replace(installDir, "<InstallDir>\"))
            Next
            sw.WriteLine()
        End If

        'Sequence Library Path 
        If ((cyrelin1.Testplan.PathCategories.Item(PathCategory.SequenceLibCat)).Count > 0) Then
            sw.WriteLine("SequenceLibCat: ")
            For index = 1 To (cyrelin1.Testplan.PathCategories.Item(PathCategory.SequenceLibCat)).Count
                sw.WriteLine(((cyrelin1.Testplan.PathCategories.Item(PathCategory.SequenceLibCat)).Item(index)).Replace(installDir, "<InstallDir>\"))
            Next
            sw.WriteLine()
        End If

        ' The final WriteLine always runs, so when the sequence library block is written the
        ' report ends with two blank lines. When every category is empty, only the heading and
        ' this blank line appear.
        sw.WriteLine()
    End Sub

    ''' <summary>
    ''' Finds a reference file beside the listing named in ListingFileName and compares the two by
    ''' byte length only. The outcome goes to StatusListBox and turns ValidateListingCheckBox green
    ''' or red.
    ''' </summary>
    Public Sub ValidateListing()
        Dim fInfoGold As FileInfo
        Dim fInfoSaved As FileInfo

        Dim validFile As String
        validFile = Me.ListingFileName.Text
        ' For example, C:\plans\testplanListing.txt pairs with C:\plans\testplanListing_GOLD.txt.
        ' The reference always takes the .txt extension, so report.lst would pair with
        ' report_GOLD.txt.
        validFile = Path.GetDirectoryName(Me.ListingFileName.Text) + "\" + Path.GetFileNameWithoutExtension(Me.ListingFileName.Text) + "_GOLD.txt"
        Try
            fInfoSaved = New FileInfo(Me.ListingFileName.Text)
            ' A missing saved listing shows a message box and returns before any status line or
            ' colour is set, so the check box keeps whatever colour it had, usually grey after an
            ' option change.
            If fInfoSaved.Exists = False Then
                MsgBox("Can not locate file : " + Me.ListingFileName.Text)
                Exit Sub
            End If
            fInfoGold = New FileInfo(validFile)
            ' A missing reference file behaves the same way as a missing listing: a message box,
            ' then a return with no status line and no colour change.
            If fInfoGold.Exists = False Then
                MsgBox("Can not locate file : " + validFile)
                Exit Sub
            End If
            Dim fslength As Int64
            ' FileInfo.Length is the size in bytes, so files of 2048 and 2048 bytes pass even if
            ' their contents differ, while 2048 and 2050 fail.
            fslength = fInfoSaved.Length
            Dim fglength As Int64
            fglength = fInfoGold.Length
            ' Did not do a perfect comparision.
            ' Note - Before running a testplan, ValidateListing only validates print from steup section since testplan hasn't ran yet.
            If fslength = fglength Then
                StatusListBox.Items.Add("Listing Validated Successful. Files have the same size.")
                ValidateListingCheckBox.BackColor = Color.Green
            Else
                StatusListBox.Items.Add("Listing Validated Failed. Files have different sizes.")
                StatusListBox.Items.Add("Note: Validate Listing only validates testplan listing before testplan executes.")
                ValidateListingCheckBox.BackColor = Color.Red
            End If
        Catch
            ' Any exception raised inside the Try ends here, leaving StatusListBox and every
            ' check-box colour as they were.
            MsgBox("Exception encountered. Probably a file not found error.")
            Return
        End Try
    End Sub

    Private Sub btnFixTopoFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFixTopoFile.Click
        Dim resu As DialogResult

        resu = dlgFixTopoOpen.ShowDialog()
        ' OK or Yes accepts the choice, and any other result such as Cancel leaves txtFixTopoFile
        ' holding its previous path.
        If ((resu = Windows.Forms.DialogResult.OK) Or (resu = Windows.Forms.DialogResult.Yes)) Then
            txtFixTopoFile.Text = dlgFixTopoOpen.FileName
        End If
    End Sub


    Private Sub btnDataLogDir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDataLogDir.Click
        Dim resu As DialogResult

        resu = dlgDataLogDir.ShowDialog()
        If ((resu = Windows.Forms.DialogResult.OK) Or (resu = Windows.Forms.DialogResult.Yes)) Then
            ' SelectedPath is the folder chosen in the browse dialog. A cancelled dialog leaves
            ' txtDataLogDir unchanged.
            txtDataLogDir.Text = dlgDataLogDir.SelectedPath
        End If
    End Sub

    Private Sub btnSaveTestplan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveTestplan.Click
        Dim resu As DialogResult

        resu = dlgSaveTestplan.ShowDialog()
        ' Only the file name part of this path is used later: cyrelin1_AfterTestplanStop picks its
        ' event check by matching it against exampleSimpleTestplan.tpa,
        ' exampleThreadedTestplan.tpa or exampleTestplan.tpa. Any other name gets the default
        ' check.
        If ((resu = Windows.Forms.DialogResult.OK) Or (resu = Windows.Forms.DialogResult.Yes)) Then
            txtSaveTestplan.Text = dlgSaveTestplan.FileName
        End If
    End Sub

    Private Sub btnSaveListing_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveListing.Click
        Dim resu As DialogResult

        resu = dlgSaveListing.ShowDialog()
        If ((resu = Windows.Forms.DialogResult.OK) Or (resu = Windows.Forms.DialogResult.Yes)) Then
            ' ValidateListing reads this path and looks for the matching _GOLD file in the same
            ' folder, so the folder chosen here must also hold the reference file.
            ListingFileName.Text = dlgSaveListing.FileName
        End If
    End Sub

    Private Sub cyrelin1_AfterTestplanStop(ByVal sender As System.Object, ByVal e As AxHPTestExecSL.DTestExecSLEvents_AfterTestplanStopEvent) Handles cyrelin1.AfterTestplanStop
        StatusListBox.Items.Add("Testplan Executed with a return state of : " + e.reason.ToString)
        ' The flag is set before evaluation so that the stop event itself counts toward the result
        ' of this run.
        eventStatus.AfterTestplanStop = True
        Dim eventResult As Boolean
        ' For example, a txtSaveTestplan of C:\plans\exampleThreadedTestplan.tpa gives the file
        ' name exampleThreadedTestplan.tpa, which selects EvaluateThreadedEventStatus. The folder
        ' plays no part in the choice.
        If Path.GetFileName(txtSaveTestplan.Text) = "exampleSimpleTestplan.tpa" Then
            eventResult = eventStatus.EvaluateSimpleEventStatus()
        ElseIf Path.GetFileName(txtSaveTestplan.Text) = "exampleThreadedTestplan.tpa" Then
            eventResult = eventStatus.EvaluateThreadedEventStatus()
        ElseIf Path.GetFileName(txtSaveTestplan.Text) = "exampleTestplan.tpa" Then
            eventResult = eventStatus.EvaluateEventStatus()
        Else
            eventResult = eventStatus.EvaluateDefaultEventStatus()
        End If
        ' Clearing the flags after evaluation keeps events from this run out of the next run's
        ' check, which matters during repeated stress runs.
        eventStatus.ResetStatus()
        If eventResult = True Then
            StatusListBox.Items.Add("All Events executed properly.")
        Else
            StatusListBox.Items.Add("Some Events did not execute propperly.")
        End If
        ' Only TestplanState_PASSED counts as a pass. Every other stop reason is reported as
        ' failed and colours ExecuteCheckBox red.
        If (e.reason = HPTestExecSL.TestplanState.TestplanState_PASSED) Then
            StatusListBox.Items.Add("Testplan passed!")
            ExecuteCheckBox.BackColor = System.Drawing.Color.Green
        Else
            StatusListBox.Items.Add("Testplan failed!")
            ExecuteCheckBox.BackColor = System.Drawing.Color.Red
        End If
        ' While StressTestCheckBox is checked, this handler does not re-enable the controls
        ' between runs.
        If StressTestCheckBox.Checked = False Then
            EnableControls(True)
        End If

        ' runCount and TestplanRunFinished change only after all status lines and colours for this
        ' run have been set.
        runCount = runCount + 1
        TestplanRunFinished = True
    End Sub

    Private Sub cyrelin1_AdviseClearReport(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cyrelin1.AdviseClearReport
        StatusListBox.Items.Add("AdviseClearReport called.")
        ' The flag records that the control asked for the report to be cleared at least once since
        ' the last reset.
        eventStatus.AdviseClearReport = True
    End Sub

    Private Sub cyrelin1_AdviseUpdate(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cyrelin1.AdviseUpdate
        ' Unlike the other handlers, this one adds no status line and only records the flag.
        eventStatus.AdviseUpdate = True
    End Sub

    Private Sub cyrelin1_AfterSubSequenceEnd(ByVal sender As System.Object, ByVal e As AxHPTestExecSL.DTestExecSLEvents_AfterSubSequenceEndEvent) Handles cyrelin1.AfterSubSequenceEnd
        StatusListBox.Items.Add("AfterSubSequenceEnd" + " : " + e.seqName)
        ' e.seqName identifies the subsequence that just ended. Setting the flag again within a
        ' run has no further effect.
        eventStatus.AfterSubSequenceEnd = True
    End Sub

    Private Sub cyrelin1_AfterTestDone(ByVal sender As System.Object, ByVal e As AxHPTestExecSL.DTestExecSLEvents_AfterTestDoneEvent) Handles cyrelin1.AfterTestDone
        StatusListBox.Items.Add("AfterTestDone" + " for sequence : " + e.testName)
        ' Only the test name from the event is logged, and the same flag is set for every
        ' completed test.
        eventStatus.AfterTestDone = True
    End Sub

    Private Sub cyrelin1_AfterTestDoneEx(ByVal sender As System.Object, ByVal e As AxHPTestExecSL.DTestExecSLEvents_AfterTestDoneExEvent) Handles cyrelin1.AfterTestDoneEx
        Dim rtntstxName, rtnsFullSeqName, rtnScopeName As String
        Dim rtnstxNm As Int64
        rtntstxName = ""
        rtnsFullSeqName = ""
        rtnScopeName = ""
        ' The finished test's statement is looked up by e.testName in Testplan.Statements, and its
        ' context is requested. The three strings are set to empty before the call.
        rtnstxNm = cyrelin1.Testplan.Statements.Item(e.testName).GetStmtContext(rtntstxName, rtnsFullSeqName, rtnScopeName)
        StatusListBox.Items.Add("AfterTestDoneEx" + " for test : " + e.testName + " in sequence : " + e.seqName)
        eventStatus.AfterTestDoneEx = True
    End Sub

    Private Sub cyrelin1_AfterTestplanLoad(ByVal sender As System.Object, ByVal e As AxHPTestExecSL.DTestExecSLEvents_AfterTestplanLoadEvent) Handles cyrelin1.AfterTestplanLoad
        StatusListBox.Items.Add("AfterTestplanLoad" + " for testplan : " + e.path)
        ' e.path is the testplan path reported by the control after loading.
        eventStatus.AfterTestplanLoad = True
    End Sub

    Private Sub cyrelin1_AfterTestplanPause(ByVal sender As System.Object, ByVal e As AxHPTestExecSL.DTestExecSLEvents_AfterTestplanPauseEvent) Handles cyrelin1.AfterTestplanPause
        StatusListBox.Items.Add("AfterTestplanPause" + ". TestName : " + e.testName + " Reason : " + CStr(e.reason))
        ' The pause reason is converted with CStr for the log line, alongside the name of the test
        ' at which execution paused.
        eventStatus.AfterTestplanPause = True
    End Sub

    Private Sub cyrelin1_AfterTestplanUnload(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cyrelin1.AfterTestplanUnload
        StatusListBox.Items.Add("AfterTestplanUnload.")
        eventStatus.AfterTestplanUnload = True
    End Sub

    Private Sub cyrelin1_BeforeSubSequenceBegin(ByVal sender As System.Object, ByVal e As AxHPTestExecSL.DTestExecSLEvents_BeforeSubSequenceBeginEvent) Handles cyrelin1.BeforeSubSequenceBegin
        StatusListBox.Items.Add("BeforeSubSequenceBegin" + " for sequence : " + e.seqName)
        ' BeforeSubSequenceBegin and AfterSubSequenceEnd set separate flags, so an evaluation can
        ' require either one or both.
        eventStatus.BeforeSubSequenceBegin = True
    End Sub

    Private Sub cyrelin1_BeforeTestBegin(ByVal sender As System.Object, ByVal e As AxHPTestExecSL.DTestExecSLEvents_BeforeTestBeginEvent) Handles cyrelin1.BeforeTestBegin
        StatusListBox.Items.Add("BeforeTestBegin" + " for test : " + e.testName)
        eventStatus.BeforeTestBegin = True
    End Sub

    Private Sub cyrelin1_BeforeTestBeginEx(ByVal sender As System.Object, ByVal e As AxHPTestExecSL.DTestExecSLEvents_BeforeTestBeginExEvent) Handles cyrelin1.BeforeTestBeginEx
        StatusListBox.Items.Add("BeforeTestBeginEx" + " for test : " + e.testName + " in sequence : " + e.seqName)
        ' The Ex variant also carries the sequence name and sets its own flag, apart from
        ' BeforeTestBegin.
        eventStatus.BeforeTestBeginEx = True
    End Sub

    Private Sub cyrelin1_BeforeTestplanBegin(ByVal sender As System.Object, ByVal e As AxHPTestExecSL.DTestExecSLEvents_BeforeTestplanBeginEvent) Handles cyrelin1.BeforeTestplanBegin
        StatusListBox.Items.Add("BeforeTestplanBegin" + ". Count : " + CStr(e.count))
        ' e.count is logged as the control supplies it. Only the flag feeds the event evaluation.
        eventStatus.BeforeTestplanBegin = True
    End Sub

    Private Sub cyrelin1_BeforeTestplanLoad(ByVal sender As System.Object, ByVal e As AxHPTestExecSL.DTestExecSLEvents_BeforeTestplanLoadEvent) Handles cyrelin1.BeforeTestplanLoad
        StatusListBox.Items.Add("BeforeTestplanLoad" + " for testplan : " + e.path)
        eventStatus.BeforeTestplanLoad = True
    End Sub

    Private Sub cyrelin1_UserDefinedMessage(ByVal sender As System.Object, ByVal e As AxHPTestExecSL.DTestExecSLEvents_UserDefinedMessageEvent) Handles cyrelin1.UserDefinedMessage
        StatusListBox.Items.Add("UserDefinedMessage. Id : " + CStr(e.id) + " Message : " + e.message)
        ' Only a message with id 10000 and text exactly "Hello" sets the flag. Any other user
        ' message is logged but leaves UserDefinedMessage unset.
        If (e.id = 10000) And (e.message = "Hello") Then
            eventStatus.UserDefinedMessage = True
        End If
    End Sub

    Private Sub CreateTestplanCheckBox_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CreateTestplanCheckBox.CheckedChanged
        ' Every option handler in this class greys the same eight boxes, which removes the green
        ' or red left by ValidateListing or cyrelin1_AfterTestplanStop once the selection changes.
        ExecuteCheckBox.BackColor = Color.Gray
        CreateTestplanCheckBox.BackColor = Color.Gray
        TestplanListingCheckbox.BackColor = Color.Gray
        ValidateListingCheckBox.BackColor = Color.Gray
        ExcelCheckBox.BackColor = Color.Gray
        StressTestCheckBox.BackColor = Color.Gray
        CreateSimpleTestplanCheckBox.BackColor = Color.Gray
        CreateThreadedTestplanCheckBox.BackColor = Color.Gray
        If CreateTestplanCheckBox.Checked = True Then
            ' The file name is joined straight onto InitialDirectory with no separator added, so
            ' InitialDirectory must end in a backslash. The name must match the one tested in
            ' cyrelin1_AfterTestplanStop, or the run is judged against the default event set.
            txtSaveTestplan.Text = dlgSaveTestplan.InitialDirectory + "exampleTestplan.tpa"
            ' The listing name is paired with the plan, so ValidateListing will later look for
            ' testplanListing_GOLD.txt in the listing dialog's InitialDirectory.
            ListingFileName.Text = dlgSaveListing.InitialDirectory + "testplanListing.txt"
            ' Clearing the other create boxes and Excel raises their CheckedChanged handlers, and
            ' their Else branches re-enable this box's siblings. The Enabled = False lines below
            ' must stay after these assignments, or the nested handlers would undo them.
            CreateSimpleTestplanCheckBox.Checked = False
            CreateThreadedTestplanCheckBox.Checked = False
            ExcelCheckBox.Checked = False
            CreateSimpleTestplanCheckBox.Enabled = False
            CreateThreadedTestplanCheckBox.Enabled = False
            ExcelCheckBox.Enabled = False
        Else
            ' Unchecking only re-enables the other options; they stay unchecked, and the two path
            ' text boxes keep the names set earlier.
            CreateSimpleTestplanCheckBox.Enabled = True
            CreateThreadedTestplanCheckBox.Enabled = True
            ExcelCheckBox.Enabled = True
        End If
    End Sub

    Private Sub ExecuteCheckBox_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExecuteCheckBox.CheckedChanged
        ExecuteCheckBox.BackColor = Color.Gray
        CreateTestplanCheckBox.BackColor = Color.Gray
        TestplanListingCheckbox.BackColor = Color.Gray
        ValidateListingCheckBox.BackColor = Color.Gray
        ExcelCheckBox.BackColor = Color.Gray
        StressTestCheckBox.BackColor = Color.Gray
        CreateSimpleTestplanCheckBox.BackColor = Color.Gray
        CreateThreadedTestplanCheckBox.BackColor = Color.Gray
        ' Execute and stress test exclude each other. When Execute is checked, clearing the stress
        ' box runs that box's Else branch, which merely re-enables ExecuteCheckBox.
        If ExecuteCheckBox.Checked = True Then
            StressTestCheckBox.Checked = False
            StressTestCheckBox.Enabled = False
        Else
            StressTestCheckBox.Enabled = True
        End If
    End Sub

    Private Sub TestplanListingCheckbox_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TestplanListingCheckbox.CheckedChanged
        ExecuteCheckBox.BackColor = Color.Gray
        CreateTestplanCheckBox.BackColor = Color.Gray
        ' Changing the listing option only clears the result colours and sets no other option.
        TestplanListingCheckbox.BackColor = Color.Gray
        ValidateListingCheckBox.BackColor = Color.Gray
        ExcelCheckBox.BackColor = Color.Gray
        StressTestCheckBox.BackColor = Color.Gray
        CreateSimpleTestplanCheckBox.BackColor = Color.Gray
        CreateThreadedTestplanCheckBox.BackColor = Color.Gray
    End Sub

    Private Sub ValidateListingCheckBox_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ValidateListingCheckBox.CheckedChanged
        ExecuteCheckBox.BackColor = Color.Gray
        CreateTestplanCheckBox.BackColor = Color.Gray
        TestplanListingCheckbox.BackColor = Color.Gray
        ValidateListingCheckBox.BackColor = Color.Gray
        ExcelCheckBox.BackColor = Color.Gray
        StressTestCheckBox.BackColor = Color.Gray
        CreateSimpleTestplanCheckBox.BackColor = Color.Gray
        CreateThreadedTestplanCheckBox.BackColor = Color.Gray
    End Sub

    Private Sub Excel_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExcelCheckBox.CheckedChanged
        ExecuteCheckBox.BackColor = Color.Gray
        CreateTestplanCheckBox.BackColor = Color.Gray
        TestplanListingCheckbox.BackColor = Color.Gray
        ValidateListingCheckBox.BackColor = Color.Gray
        ExcelCheckBox.BackColor = Color.Gray
        StressTestCheckBox.BackColor = Color.Gray
        CreateSimpleTestplanCheckBox.BackColor = Color.Gray
        CreateThreadedTestplanCheckBox.BackColor = Color.Gray
        ' Excel excludes every create and listing option. Clearing the create boxes fires their
        ' Else branches, which re-enable ExcelCheckBox and the other create boxes, so the Enabled
        ' = False block must come after the Checked = False block.
        If ExcelCheckBox.Checked = True Then
            CreateTestplanCheckBox.Checked = False
            CreateSimpleTestplanCheckBox.Checked = False
            CreateThreadedTestplanCheckBox.Checked = False
            TestplanListingCheckbox.Checked = False
            ValidateListingCheckBox.Checked = False
            CreateTestplanCheckBox.Enabled = False
            CreateSimpleTestplanCheckBox.Enabled = False
            CreateThreadedTestplanCheckBox.Enabled = False
            TestplanListingCheckbox.Enabled = False
            ValidateListingCheckBox.Enabled = False
        Else
            ' Unchecking Excel makes all five options available again but does not re-check any of
            ' them.
            CreateTestplanCheckBox.Enabled = True
            CreateSimpleTestplanCheckBox.Enabled = True
            CreateThreadedTestplanCheckBox.Enabled = True
            TestplanListingCheckbox.Enabled = True
            ValidateListingCheckBox.Enabled = True
        End If
    End Sub

    Private Sub FrmExampleCyrelinCtlApp_LocationChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Me.LocationChanged
    End Sub

    Private Sub StressTestCheckBox_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StressTestCheckBox.CheckedChanged
        ExecuteCheckBox.BackColor = Color.Gray
        CreateTestplanCheckBox.BackColor = Color.Gray
        TestplanListingCheckbox.BackColor = Color.Gray
        ValidateListingCheckBox.BackColor = Color.Gray
        ExcelCheckBox.BackColor = Color.Gray
        StressTestCheckBox.BackColor = Color.Gray
        CreateSimpleTestplanCheckBox.BackColor = Color.Gray
        CreateThreadedTestplanCheckBox.BackColor = Color.Gray
        ' This mirrors ExecuteCheckBox: checking stress test clears and disables Execute, and
        ' clearing it lets Execute be chosen again.
        If StressTestCheckBox.Checked = True Then
            ExecuteCheckBox.Checked = False
            ExecuteCheckBox.Enabled = False
        Else
            ExecuteCheckBox.Enabled = True
        End If
    End Sub

    Private Sub CreateSimpleTestplanCheckBox_CheckedChanged_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CreateSimpleTestplanCheckBox.CheckedChanged
        ExecuteCheckBox.BackColor = Color.Gray
        CreateTestplanCheckBox.BackColor = Color.Gray
        TestplanListingCheckbox.BackColor = Color.Gray
        ValidateListingCheckBox.BackColor = Color.Gray
        ExcelCheckBox.BackColor = Color.Gray
        StressTestCheckBox.BackColor = Color.Gray
        CreateSimpleTestplanCheckBox.BackColor = Color.Gray
        CreateThreadedTestplanCheckBox.BackColor = Color.Gray
        ' This follows the same rule as CreateTestplanCheckBox: the three create options and Excel
        ' exclude each other. The file name must match the one tested in cyrelin1_AfterTestplanStop.
        If CreateSimpleTestplanCheckBox.Checked = True Then
            ' For example, with InitialDirectory C:\plans\ the plan path becomes
            ' C:\plans\exampleSimpleTestplan.tpa, and ValidateListing later looks for
            ' C:\plans\testplanListingSimple_GOLD.txt.
            txtSaveTestplan.Text = dlgSaveTestplan.InitialDirectory + "exampleSimpleTestplan.tpa"
            ListingFileName.Text = dlgSaveListing.InitialDirectory + "testplanListingSimple.txt"
            ' As in the other create handlers, the Checked = False assignments fire nested
            ' handlers that re-enable the siblings, so the Enabled = False lines must follow them.
            CreateTestplanCheckBox.Checked = False
            CreateThreadedTestplanCheckBox.Checked = False
            ExcelCheckBox.Checked = False
            CreateTestplanCheckBox.Enabled = False
            CreateThreadedTestplanCheckBox.Enabled = False
            ExcelCheckBox.Enabled = False
        Else
            CreateTestplanCheckBox.Enabled = True
            CreateThreadedTestplanCheckBox.Enabled = True
            ExcelCheckBox.Enabled = True
        End If
    End Sub

    Private Sub CreateThreadedTestplanCheckBox_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CreateThreadedTestplanCheckBox.CheckedChanged
        ExecuteCheckBox.BackColor = Color.Gray
        CreateTestplanCheckBox.BackColor = Color.Gray
        TestplanListingCheckbox.BackColor = Color.Gray
        ValidateListingCheckBox.BackColor = Color.Gray
        ExcelCheckBox.BackColor = Color.Gray
        StressTestCheckBox.BackColor = Color.Gray
        CreateSimpleTestplanCheckBox.BackColor = Color.Gray
        CreateThreadedTestplanCheckBox.BackColor = Color.Gray
        ' This follows the same rule as CreateTestplanCheckBox: the three create options and Excel
        ' exclude each other. The file name must match the one tested in cyrelin1_AfterTestplanStop.
        If CreateThreadedTestplanCheckBox.Checked = True Then
            txtSaveTestplan.Text = dlgSaveTestplan.InitialDirectory + "exampleThreadedTestplan.tpa"
            ' The threaded listing pairs with testplanListingThreaded_GOLD.txt in the listing
            ' dialog's InitialDirectory.
            ListingFileName.Text = dlgSaveListing.InitialDirectory + "testplanListingThreaded.txt"
            ' The order here matches the other create handlers: clearing the sibling boxes comes
            ' before disabling them, so that the nested handlers cannot re-enable the siblings
            ' afterwards.
            CreateTestplanCheckBox.Checked = False
            CreateSimpleTestplanCheckBox.Checked = False
            ExcelCheckBox.Checked = False
            CreateTestplanCheckBox.Enabled = False
            CreateSimpleTestplanCheckBox.Enabled = False
            ExcelCheckBox.Enabled = False
        Else
            CreateTestplanCheckBox.Enabled = True
            CreateSimpleTestplanCheckBox.Enabled = True
            ExcelCheckBox.Enabled = True
        End If
    End Sub

End Class
