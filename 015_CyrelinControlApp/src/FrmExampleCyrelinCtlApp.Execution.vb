' Validates, runs and repeatedly reruns a threaded testplan held by cyrelin1. Every problem is
' reported as a line in StatusListBox and counted in errorCount. ValidateThreadedTestplan compares
' the loaded plan's Tests and Statements against fixed counts, names, limits and threading
' settings. ExecuteTestplan and ExecuteStressTest share one sequence: reset errorCount, refuse if
' the plan is busy, enable events, reload the plan from the path in txtSaveTestplan, then call
' Run; they differ only in which checkbox turns red. TimerEventProcessor chains stress runs using
' the TestplanRunFinished flag and compares runCount with numberOfRuns, and EnableControls
' restores the form once the last run is done.
Imports DorveTor
Partial Public Class FrmExampleCyrelinCtlApp
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each failed expectation adds one status line and increments errorCount; nothing throws or
    ''' returns early, so one call reports every mismatch at once. Item is used both with an index
    ''' (walked from 1 to Count) and with a string key.
    ''' </summary>
    Sub ValidateThreadedTestplan()
        Dim tmpTest As Test
        Dim tmpStatement As Statement
        Dim DisplayText As String
        Dim TestCount As Long
        Dim StatementCount As Long
        Dim i As Long
        ' A count other than 9 is reported but is not fatal; the loop below still walks the actual
        ' count, so with 0 tests it does nothing.
        TestCount = cyrelin1.Testplan.Tests.Count
        If (TestCount <> 9) Then
            DisplayText = String.Format("Error. This example expected to find exactly 9 Tests, but found {0:D} Tests.", TestCount)
            StatusListBox.Items.Add(DisplayText)
            errorCount = errorCount + 1
        End If
        ' Every index from 1 to the count must yield an object; a Nothing here means the
        ' collection's count and its contents disagree.
        For i = 1 To TestCount
            tmpTest = cyrelin1.Testplan.Tests.Item(i)
            If tmpTest Is Nothing Then
                StatusListBox.Items.Add("Error. Internal error with the Tests collection.")
                errorCount = errorCount + 1
            End If
        Next i
        ' The lookup is checked once for Nothing, and the AndAlso guards then skip the remaining
        ' checks, so a missing test costs exactly one error rather than four.
        tmpTest = cyrelin1.Testplan.Tests.Item("StatementObj Same Parameters")
        If tmpTest Is Nothing Then
            StatusListBox.Items.Add("Error. This example expected to find a test named 'StatementObj Same Parameters'")
            errorCount = errorCount + 1
        End If
        If tmpTest IsNot Nothing AndAlso (tmpTest.Name <> "StatementObj Same Parameters") Then
            StatusListBox.Items.Add("Error. This example expected to find a test named 'StatementObj Same Parameters'")
            errorCount = errorCount + 1
        End If
        If tmpTest IsNot Nothing AndAlso Not (tmpTest.Threaded) Then
            StatusListBox.Items.Add("Error. This example expected to find a threaded test 'StatementObj Same Parameters'")
            errorCount = errorCount + 1
        End If
        ' The test must be threaded yet use ltmNone, so it locks no resource; the statement
        ' checked further down must instead lock all resources.
        If tmpTest IsNot Nothing AndAlso tmpTest.ThreadLockingMode <> LockingMode.ltmNone Then
            StatusListBox.Items.Add("Error. This example expected to find no resource locked.")
            errorCount = errorCount + 1
        End If
        tmpTest = cyrelin1.Testplan.Tests.Item("Execute Once")
        If tmpTest Is Nothing Then
            StatusListBox.Items.Add("Error. This example expected to find a test named 'Execute Once'")
            errorCount = errorCount + 1
        End If
        If tmpTest IsNot Nothing AndAlso (tmpTest.Name <> "Execute Once") Then
            StatusListBox.Items.Add("Error. This example expected to find a test named 'Execute Once'")
            errorCount = errorCount + 1
        End If
        ' The limits are compared with =, so for Execute Once only a low limit of exactly 2 and a
        ' high limit of exactly 4 pass.
        If tmpTest IsNot Nothing AndAlso Not (tmpTest.LowLimit = 2) Then
            StatusListBox.Items.Add("Error. This example expected to find a low limit of 2.")
            errorCount = errorCount + 1
        End If
        If tmpTest IsNot Nothing AndAlso Not (tmpTest.HighLimit = 4) Then
            StatusListBox.Items.Add("Error. This example expected to find a high limit of 4.")
            errorCount = errorCount + 1
        End If
        ' Execute Once is looked up again so its LimitsName can be checked. The Test must have an
        ' empty LimitsName, while the Statement of the same name, checked below, must carry
        ' 'EchoInt32 Result'.
        tmpTest = cyrelin1.Testplan.Tests.Item("Execute Once")
        If tmpTest Is Nothing Then
            StatusListBox.Items.Add("Error. This example expected to find a test named 'Execute Once'")
            errorCount = errorCount + 1
        Else
            DisplayText = tmpTest.LimitsName
            If (DisplayText <> "") Then
                StatusListBox.Items.Add("Error. Expected to find a null string for the LimitName.")
                errorCount = errorCount + 1
            End If
        End If
        tmpStatement = cyrelin1.Testplan.Statements.Item("Execute Once")
        If tmpStatement Is Nothing Then
            StatusListBox.Items.Add("Error. This example expected to find a statement named 'Execute Once'")
            errorCount = errorCount + 1
        Else
            DisplayText = tmpStatement.LimitsName
            If (DisplayText <> "EchoInt32 Result") Then
                StatusListBox.Items.Add("Error. Expected to find 'EchoInt32 Result' for the LimitName.")
                errorCount = errorCount + 1
            End If
        End If
        StatementCount = cyrelin1.Testplan.Statements.Count
        ' As with tests, a wrong count is reported, but the index walk below still uses the real
        ' count.
        If (StatementCount <> 22) Then
            DisplayText = String.Format("Error. This example expected to find exactly 22 Statements, but found {0:D} Statements.", StatementCount)
            StatusListBox.Items.Add(DisplayText)
            errorCount = errorCount + 1
        End If
        For i = 1 To StatementCount
            tmpStatement = cyrelin1.Testplan.Statements.Item(i)
            If tmpStatement Is Nothing Then
                StatusListBox.Items.Add("Error. Internal error with the statements collection.")
                errorCount = errorCount + 1
            End If
        Next i
        tmpStatement = cyrelin1.Testplan.Statements.Item("TestObj Same Parameters")
        If tmpStatement Is Nothing Then
            StatusListBox.Items.Add("Error. This example expected to find a statement named 'TestObj Same Parameters'")
            errorCount = errorCount + 1
        End If
        If tmpStatement IsNot Nothing AndAlso (tmpStatement.Name <> "TestObj Same Parameters") Then
            StatusListBox.Items.Add("Error. This example expected to find a statement named 'TestObj Same Parameters'")
            errorCount = errorCount + 1
        End If
        ' Here the key and the expected Name differ: looking up 'test TestObj Same Parameters'
        ' must return the statement whose Name is 'TestObj Same Parameters'. OrElse folds the
        ' not-found case and the wrong-name case into a single error.
        tmpStatement = cyrelin1.Testplan.Statements.Item("test TestObj Same Parameters")
        If tmpStatement Is Nothing OrElse (tmpStatement.Name <> "TestObj Same Parameters") Then
            StatusListBox.Items.Add("Error. This example expected to find a statement named 'test TestObj Same Parameters'")
            errorCount = errorCount + 1
        End If
        If tmpStatement IsNot Nothing AndAlso Not (tmpStatement.Threaded) Then
            StatusListBox.Items.Add("Error. This example expected to find a threaded statement 'test TestObj Same Parameters'")
            errorCount = errorCount + 1
        End If
        ' This statement must be both threaded and set to ltmAllResources.
        If tmpStatement IsNot Nothing AndAlso Not (tmpStatement.ThreadLockingMode = LockingMode.ltmAllResources) Then
            StatusListBox.Items.Add("Error. This example expected to find a statement with all resources locked.")
            errorCount = errorCount + 1
        End If
        ' This follows the same pattern: the key 'waitthread TestObj' must resolve to a statement
        ' whose Name is just 'TestObj'.
        tmpStatement = cyrelin1.Testplan.Statements.Item("waitthread TestObj")
        If tmpStatement Is Nothing Then
            StatusListBox.Items.Add("Error. This example expected to find a statement named 'waitthread TestObj'")
            errorCount = errorCount + 1
        End If
        If tmpStatement IsNot Nothing AndAlso (tmpStatement.Name <> "TestObj") Then
            StatusListBox.Items.Add("Error. This example expected to find a statement named 'waitthread TestObj'")
            errorCount = errorCount + 1
        End If
        ' The key is built by concatenation: 'to' & ' SequenceLocals...' gives the same
        ' single-spaced text as the literal compared on the next line. The for-loop statement's
        ' full text is therefore both its lookup key and its Name.
        tmpStatement = cyrelin1.Testplan.Statements.Item("for SequenceLocals.UutPosId = SequenceLocals.UutMinPosId to" & " SequenceLocals.UutMaxPosId step 1")
        If tmpStatement Is Nothing OrElse (tmpStatement.Name <> "for SequenceLocals.UutPosId = SequenceLocals.UutMinPosId to SequenceLocals.UutMaxPosId step 1") Then
            StatusListBox.Items.Add("Error. This example expected to find the statement text for a 'for loop'")
            errorCount = errorCount + 1
        End If
        tmpStatement = cyrelin1.Testplan.Statements.Item("Execute Once")
        If tmpStatement Is Nothing Then
            StatusListBox.Items.Add("Error. This example expected to find a statement named 'Execute Once'")
            errorCount = errorCount + 1
        End If
        If tmpStatement IsNot Nothing AndAlso (tmpStatement.Name <> "Execute Once") Then
            StatusListBox.Items.Add("Error. This example expected to find a statement named 'Execute Once'")
            errorCount = errorCount + 1
        End If
        ' The Statement named Execute Once must carry the same limits of 2 and 4 as the Test of
        ' that name.
        If tmpStatement IsNot Nothing AndAlso Not (tmpStatement.LowLimit = 2) Then
            StatusListBox.Items.Add("Error. This example expected to find a low limit of 2.")
            errorCount = errorCount + 1
        End If
        If tmpStatement IsNot Nothing AndAlso Not (tmpStatement.HighLimit = 4) Then
            StatusListBox.Items.Add("Error. This example expected to find a high limit of 4.")
            errorCount = errorCount + 1
        End If

    End Sub

    ''' <summary>
    ''' Every checkbox is first set to bEnable, and the rules that follow only ever set Enabled to
    ''' False, so their order does not matter and any checked option wins. A checked option leaves
    ''' itself enabled, so the user can uncheck it. With bEnable False, every control listed here
    ''' ends up disabled.
    ''' </summary>
    Public Sub EnableControls(ByVal bEnable As Boolean)
        TestplanListingCheckbox.Enabled = bEnable
        ValidateListingCheckBox.Enabled = bEnable
        CreateTestplanCheckBox.Enabled = bEnable
        CreateSimpleTestplanCheckBox.Enabled = bEnable
        CreateThreadedTestplanCheckBox.Enabled = bEnable
        ExcelCheckBox.Enabled = bEnable
        If CreateSimpleTestplanCheckBox.Checked = True Then
            CreateTestplanCheckBox.Enabled = False
            ExcelCheckBox.Enabled = False
            CreateThreadedTestplanCheckBox.Enabled = False
        End If
        If CreateTestplanCheckBox.Checked = True Then
            CreateSimpleTestplanCheckBox.Enabled = False
            ExcelCheckBox.Enabled = False
            CreateThreadedTestplanCheckBox.Enabled = False
        End If
        ' Excel is the most exclusive option: besides the other create options, it also disables
        ' the listing and validate checkboxes.
        If ExcelCheckBox.Checked = True Then
            TestplanListingCheckbox.Enabled = False
            CreateTestplanCheckBox.Enabled = False
            CreateSimpleTestplanCheckBox.Enabled = False
            ValidateListingCheckBox.Enabled = False
            CreateThreadedTestplanCheckBox.Enabled = False
        End If
        If CreateThreadedTestplanCheckBox.Checked = True Then
            CreateTestplanCheckBox.Enabled = False
            CreateSimpleTestplanCheckBox.Enabled = False
            ExcelCheckBox.Enabled = False
        End If
        ' Execute and StressTest exclude each other, since a checked one disables the other.
        ' ExecuteCheckBox's own Enabled state is set only in the second block.
        If ExecuteCheckBox.Checked = True Then
            StressTestCheckBox.Enabled = False
        Else
            StressTestCheckBox.Enabled = bEnable
        End If

        If StressTestCheckBox.Checked = True Then
            ExecuteCheckBox.Enabled = False
        Else
            ExecuteCheckBox.Enabled = bEnable
        End If

        ' The buttons and path fields follow bEnable directly, regardless of any checkbox.
        btnCreate.Enabled = bEnable
        ListingFileName.Enabled = bEnable
        txtSaveTestplan.Enabled = bEnable
        txtDataLogDir.Enabled = bEnable
        txtFixTopoFile.Enabled = bEnable
        btnFixTopoFile.Enabled = bEnable
        btnDataLogDir.Enabled = bEnable
        btnSaveTestplan.Enabled = bEnable
        btnSaveListing.Enabled = bEnable

    End Sub


    ''' <summary>
    ''' Starts one run of the plan saved at txtSaveTestplan.Text; the plan is always reloaded from
    ''' that file instead of reusing the one in memory.
    ''' </summary>
    Public Sub ExecuteTestplan()

        Try
            errorCount = 0
            ' Aborting, paused, running and waiting all count as busy; a reload in any of these
            ' states is refused and the checkbox is marked red.
            If (cyrelin1.Testplan.State = TestplanState.tsAborting _
                Or cyrelin1.Testplan.State = TestplanState.tsPaused _
                Or cyrelin1.Testplan.State = TestplanState.tsRunning _
                Or cyrelin1.Testplan.State = TestplanState.tsWaiting) Then
                StatusListBox.Items.Add("Can not execute a testplan while it is running")
                errorCount = errorCount + 1
                ExecuteCheckBox.BackColor = System.Drawing.Color.Red
                Exit Sub
            End If
            ' Events are switched on before the plan is loaded and run.
            cyrelin1.TestEventsEnabled = True
            cyrelin1.AdviseUpdateEventEnabled = True
            cyrelin1.AdviseUpdateInterval = 110
            ' The current plan is unloaded first, so LoadTestplan does not stack on an existing
            ' plan; a False return stops before Run is reached.
            cyrelin1.UnloadTestplan()
            Dim Ret As Boolean
            Ret = cyrelin1.LoadTestplan(txtSaveTestplan.Text)
            If Ret = False Then
                StatusListBox.Items.Add("Error: Testplan " & txtSaveTestplan.Text & " could not be loaded.")
                errorCount = errorCount + 1
                ExecuteCheckBox.BackColor = System.Drawing.Color.Red
                Exit Sub
            End If

            cyrelin1.Testplan.Run()
        Catch
            StatusListBox.Items.Add("Fatal error during execution.")
            errorCount = errorCount + 1
            ExecuteCheckBox.BackColor = System.Drawing.Color.Red
        End Try

    End Sub

    ''' <summary>
    ''' Polls the TestplanRunFinished flag on each timer tick. While runCount is below numberOfRuns,
    ''' the flag is cleared before the next run starts, so later ticks wait until it is set true
    ''' again. For example, with numberOfRuns 5, ticks that see runCount 0 to 4 start runs, and a
    ''' tick that sees 5 ends the test. That final branch stops the timer and calls
    ''' EnableControls(True), which also re-enables btnCreate.
    ''' </summary>
    Private Sub TimerEventProcessor(ByVal myObject As Object, ByVal myEventArgs As EventArgs)
        If (TestplanRunFinished = True) Then
            If runCount < numberOfRuns Then
                TestplanRunFinished = False
                ExecuteStressTest()
                myTimer.Enabled = True
            Else
                StatusListBox.Items.Add("ExecuteStressTest executed properly.  Check memory usage.")
                StressTestCheckBox.BackColor = System.Drawing.Color.Green
                myTimer.Enabled = False
                EnableControls(True)
            End If
        End If
    End Sub


    ''' <summary>
    ''' Uses the same load-and-run sequence as ExecuteTestplan, but failures color
    ''' StressTestCheckBox. btnCreate is disabled before the Try, so it stays disabled even after an
    ''' early exit and is turned back on only through EnableControls.
    ''' </summary>
    Public Sub ExecuteStressTest()
        btnCreate.Enabled = False
        Try
            errorCount = 0
            If (cyrelin1.Testplan.State = TestplanState.tsAborting _
                Or cyrelin1.Testplan.State = TestplanState.tsPaused _
                Or cyrelin1.Testplan.State = TestplanState.tsRunning _
                Or cyrelin1.Testplan.State = TestplanState.tsWaiting) Then
                StatusListBox.Items.Add("Can not execute a testplan while it is running")
                errorCount = errorCount + 1
                StressTestCheckBox.BackColor = System.Drawing.Color.Red
                Exit Sub
            End If
            cyrelin1.TestEventsEnabled = True
            cyrelin1.AdviseUpdateEventEnabled = True
            cyrelin1.AdviseUpdateInterval = 110
            cyrelin1.UnloadTestplan()
            Dim Ret As Boolean
            Ret = cyrelin1.LoadTestplan(txtSaveTestplan.Text)
            If Ret = False Then
                StatusListBox.Items.Add("Error: Testplan " & txtSaveTestplan.Text & " could not be loaded.")
                errorCount = errorCount + 1
                StressTestCheckBox.BackColor = System.Drawing.Color.Red
                Exit Sub
            End If

            ' Success sets no color here; green is set only by TimerEventProcessor after the last
            ' run.
            cyrelin1.Testplan.Run()
        Catch
            StatusListBox.Items.Add("Fatal error during execution.")
            errorCount = errorCount + 1
            StressTestCheckBox.BackColor = System.Drawing.Color.Red
        End Try

    End Sub

End Class
