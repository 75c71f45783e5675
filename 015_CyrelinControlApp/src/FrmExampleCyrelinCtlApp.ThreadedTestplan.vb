Option Strict Off
Option Explicit On

Imports DorveTor

Partial Public Class FrmExampleCyrelinCtlApp
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds a threaded plan in stages: set preferences and paths, save, reload from the saved
    ''' file, add statements, validate and save again. Every failed check adds to errorCount, which
    ''' decides the colour of the check box.
    ''' </summary>
    Sub CreateThreadedTestplan()

        Dim savedOk As Boolean
        Dim temp_variant As VariantType
        Dim waitCount As Integer
        Dim index As Integer
        Dim waitTestName As String
        Dim statement As DorveTor.Statement
        Dim action As DorveTor.Action
        Dim testObj As DorveTor.Test
        Dim limit As DorveTor.Limit
        Dim statements As Statements
        Dim uutPath As MultiUUTPath
        Dim fixTopoFile As TopologyFile

        Try
            ' errorCount is reset first, so a repeated run does not carry counts from an earlier
            ' one.
            errorCount = 0

            ' Setup example which will load a default testplan
            ' into the txslctl object. Testplan now has interfece
            ' to allow user to create the testplan here.
            cyrelin1.TestEventsEnabled = False
            cyrelin1.LoadTestplan("")


            ' Fill in Testplan Revision Information
            cyrelin1.Testplan.Revision.Comment = "This testplan is designed to provide examples of how to programaticcally create a testplan with methods for thread handling."
            cyrelin1.Testplan.Revision.CurrentVersion = "1.0"

            ' Setup the Topology File
            cyrelin1.Testplan.Preference.TopologyFiles.Item("fixture").FileName = txtFixTopoFile.Text
            fixTopoFile = cyrelin1.Testplan.Preference.TopologyFiles.Item("fixture")

            ' Setup the PathCtl settings.
            cyrelin1.Testplan.Preference.DataLogCaptureReport = False
            cyrelin1.Testplan.Preference.DataLogDirectory = txtDataLogDir.Text
            cyrelin1.Testplan.Preference.DataLogEnabled = True
            cyrelin1.Testplan.Preference.DataLogLevel = DataLogLevel.dlDeviceAppend
            cyrelin1.Testplan.Preference.DataLogSampleRate = 0
            cyrelin1.Testplan.Preference.FailCountLimit = 1
            cyrelin1.Testplan.Preference.HaltOnFailure = True
            cyrelin1.Testplan.Preference.IgnoreFailures = True
            temp_variant = cyrelin1.Testplan.Preference.LoopMode
            cyrelin1.Testplan.Preference.LoopMode = 1 ' Forever Loop
            ' LoopMode is read back after the write and compared with 1, so a value the preference
            ' did not accept is reported.
            temp_variant = cyrelin1.Testplan.Preference.LoopMode
            If temp_variant <> 1 Then
                StatusListBox.Items.Add("LoopMode not correctly set :")
                errorCount = errorCount + 1
            End If


            ' error writing to report.
            cyrelin1.Testplan.Preference.ReportExceptions = True
            cyrelin1.Testplan.Preference.ReportFail = True
            cyrelin1.Testplan.Preference.ReportPass = True


            ' Setup up te multi uut information.
            cyrelin1.Testplan.Preference.ConfigureMultiUUTEx(5, 0, 0)
            ' Both checks read the values back after ConfigureMultiUUTEx. A rejected setting is
            ' then counted as an error rather than passing silently.
            If cyrelin1.Testplan.Preference.MultiUUTNumPositions <> 5 Then
                StatusListBox.Items.Add("MultiUUTNumPositions not correctly set :")
                errorCount = errorCount + 1
            End If
            If cyrelin1.Testplan.Preference.MultiUUTEnabled = False Then
                StatusListBox.Items.Add("Internal error.  Throughput multiplier should have been enabled by setting MultiUUTNumPositions")
                errorCount = errorCount + 1
            End If

            ' Setup the names of each of the UUTS and disable positions 4 and 5.
            ' Get the multiplier information from the preference object.
            Dim multiUUTPaths As MultiUUTPaths
            Dim requestedNumUUTS As Integer
            multiUUTPaths = cyrelin1.Testplan.Preference.MultiUUTPaths
            requestedNumUUTS = cyrelin1.Testplan.Preference.MultiUUTNumPositions

            ' Loop over the requested uut settings.
            For i As Integer = 1 To requestedNumUUTS
                ' The positions are indexed from 1 up to the count read back from the preference,
                ' not from the literal 5.
                uutPath = multiUUTPaths.Item(i)
                uutPath.Name = "UnitUnderTest" + CStr(i)
            Next i


            ' Items 4 and 5 exist only if at least five positions were configured. Otherwise this
            ' throws and control goes to the Catch.
            multiUUTPaths.Item(4).XOut = True
            multiUUTPaths.Item(5).XOut = True


            ' Setup Path category for test actions load test plan path.
            cyrelin1.Testplan.PathCategories.Item(PathCategory.tpTestActions).Add(dotNetActions + "Actions")
            cyrelin1.Testplan.PathCategories.Item(PathCategory.tpLibrary).Add(dotNetActions + "bin")
            cyrelin1.Testplan.PathCategories.Item(PathCategory.tpLocalFiles).Add(localPath)

            ' Save testplan means go and create a testplan file and then
            ' save it.
            savedOk = cyrelin1.Testplan.Save(txtSaveTestplan.Text)
            ' A failed save is counted but the steps still go on. The reload from the same path
            ' that follows would then throw into the Catch.
            If savedOk = False Then
                StatusListBox.Items.Add("An error occurred and the testplan was not saved.")
                errorCount = errorCount + 1
            End If


            ' Load the testplan using the test plan path.
            cyrelin1.LoadTestplan(txtSaveTestplan.Text)

            ' Setup the Testplan to Global section.

            statements = cyrelin1.Testplan.Statements

            ' Initially there are no statemnts in the testplan. However the following
            ' statement was the original statement in the example vb template. This add insures
            ' that this functionality is added on to the begining of the global section of
            ' the testplan

            statement = statements.Add(cyrelin1.Testplan.Statements.Count() + 1, "! This testplan is designed", "")
            ' Count() + 1 is read again on every call, so each statement goes at the end. The
            ' order of these calls is the order of lines in the plan.
            cyrelin1.Testplan.Statements.Add(cyrelin1.Testplan.Statements.Count() + 1, "! to provide examples of how", "")
            cyrelin1.Testplan.Statements.Add(cyrelin1.Testplan.Statements.Count() + 1, "! to programatically create a testplan", "")
            cyrelin1.Testplan.Statements.Add(cyrelin1.Testplan.Statements.Count() + 1, "! with methods for thread handling.", "")
            cyrelin1.Testplan.Statements.Add(cyrelin1.Testplan.Statements.Count() + 1, "!", "")


            ' Setup the main section of the testplan.  This is the loop section of the testplan.

            ' Setup the preference object for threading and multiUUT information.
            cyrelin1.Testplan.Preference.ThreadingMarkNonThreadSafe = True
            ' The threading preferences are set before any threaded statement is added.
            cyrelin1.Testplan.Preference.ThreadingForceSequentialMode = False
            cyrelin1.Testplan.Preference.ThreadingTimeoutBehavior = DorveTor.TimeoutMode.AbortAllThreadsAndRaiseException
            cyrelin1.Testplan.Statements.Add(cyrelin1.Testplan.Statements.Count + 1, "! Threading + Throughput Multiplier examples.", "")
            statement = cyrelin1.Testplan.Statements.Add(cyrelin1.Testplan.Statements.Count + 1, "test Execute All Positions", "")
            statement.Threaded = True
            statement.ThreadLockingMode = DorveTor.LockingMode.tlmAutoLockAllExceptAlreadyCalledByTestOrUutPositionThread
            statement.MultiUutControl = DorveTor.UutControl.ucExecuteAllPositions

            action = statement.Actions.Add(1, "EchoInt32")

            ' Setup a default limit

            action.Limits.Add("Result", DorveTor.LimitType.tpLimitTypeEquivalence)


            ' The test between this for line and the next line uses ucExecuteUutPosId, so each
            ' pass runs the position held in UutPosId.
            cyrelin1.Testplan.Statements.Add(cyrelin1.Testplan.Statements.Count + 1, "for SequenceLocals.UutPosId = SequenceLocals.UutMinPosId to SequenceLocals.UutMaxPosId step 1", "")
            statement = cyrelin1.Testplan.Statements.Add(cyrelin1.Testplan.Statements.Count + 1, "test Execute UUT Position", "")
            statement.Threaded = True

            action = statement.Actions.Add(1, "EchoInt32")
            ' Setup a default limit
            action.Limits.Add("Result", DorveTor.LimitType.tpLimitTypeEquivalence)

            ' The multiplier control only goes into the test statement.
            statement.MultiUutControl = DorveTor.UutControl.ucExecuteUutPosId

            ' This next closes the loop. It must be added after the test it encloses.
            cyrelin1.Testplan.Statements.Add(cyrelin1.Testplan.Statements.Count + 1, "next", "")

            statement = cyrelin1.Testplan.Statements.Add(cyrelin1.Testplan.Statements.Count + 1, "test Execute Once", "")

            statement.Threaded = True

            action = statement.Actions.Add(1, "EchoInt32")

            ' Setup a default limit
            action.Symbols.Item("Input").Value = 3
            ' Input 3 lies inside the Minimum 2 to Maximum 4 range set below.
            action.Limits.Add("Result", DorveTor.LimitType.tpLimitTypeMinMax)

            'Now tell the statement object that it does not imply which
            ' uut position this statement is at.  
            statement.MultiUutControl = DorveTor.UutControl.ucDontCareWhichPositionRunningOn

            action.Limits.Item("Result").Symbols.Item("Minimum").Value = 2

            action.Limits.Item("Result").Symbols.Item("Maximum").Value = 4

            'Now lets add some multithreading code that waits for the two
            ' threads to complete.

            statement = cyrelin1.Testplan.Statements.Add(cyrelin1.Testplan.Statements.Count + 1, "waitthread New wait thread", "")

            statement.WaitThreadMaxWaitTime = 200
            ' Each wait string is the exact statement text passed to Statements.Add. If a
            ' statement's text is renamed, its wait entry must be renamed to match.
            statement.WaitThreadAddWait("test Execute All Positions")
            statement.WaitThreadAddWait("test Execute Once")
            waitCount = statement.WaitThreadGetWaitCount()

            waitTestName = ""
            ' WaitThreadGetWaitAt is given waitCount - 1, so indexes run from zero. With two
            ' waits added the count is 2, index 1 is the last entry, and after the removal the
            ' count is 1.
            statement.WaitThreadGetWaitAt(waitCount - 1, waitTestName)
            index = statement.WaitThreadGetWaitIndex(waitTestName)
            statement.WaitThreadRemoveWait(waitTestName)
            waitCount = statement.WaitThreadGetWaitCount()

            ' At this point the testplan should be correct.  
            ' Need to save the test and re-read it in again.

            cyrelin1.Testplan.Preference.ConfigureTestplanForMultiUUTSameParametersAndLimits()
            cyrelin1.Testplan.Statements.Add(cyrelin1.Testplan.Statements.Count + 1, "! Thread handling with Statement Object.", "")
            statement = cyrelin1.Testplan.Statements.Add(cyrelin1.Testplan.Statements.Count + 1, "test StatementObj Same Parameters", "")

            statement.Threaded = True
            statement.MultiUutControl = DorveTor.UutControl.ucExecuteAllPositions

            action = statement.Actions.Add(1, "EchoInt32")
            action.Symbols.Item("Input").Value = 5
            ' CurrentUUTView picks the position whose limit the following lines add and set. Views
            ' 1 and 2 get an equivalence value of 5. View 3 only gets the limit added.
            statement.CurrentUUTView = 1
            action.Limits.Add("Result", DorveTor.LimitType.tpLimitTypeEquivalence)
            action.Limits.Item("Result").Symbols.Item("Equivalence").Value = 5
            statement.CurrentUUTView = 2
            action.Limits.Add("Result", DorveTor.LimitType.tpLimitTypeEquivalence)
            action.Limits.Item("Result").Symbols.Item("Equivalence").Value = 5
            statement.CurrentUUTView = 3
            action.Limits.Add("Result", DorveTor.LimitType.tpLimitTypeEquivalence)
            ' This is called after the per-view limit edits, so those edits already exist when the
            ' statement is switched to this mode.
            statement.ConfigureMultiUUTSameParameters()
            statement = cyrelin1.Testplan.Statements.Add(cyrelin1.Testplan.Statements.Count + 1, "test StatementObj Same Limits", "")

            statement.Threaded = True
            statement.MultiUutControl = DorveTor.UutControl.ucExecuteAllPositions

            action = statement.Actions.Add(1, "EchoInt32")

            limit = action.Limits.Add("Result", DorveTor.LimitType.tpLimitTypeNominalTolerance)
            ' Nominal 7 with tolerance 2 gives a range of 5 to 9. Views 1 and 3 use Input 6, which
            ' is inside that range.
            action.Limits.Item("Result").Symbols.Item("Nominal").Value = 7

            action.Limits.Item("Result").Symbols.Item("+/- Tolerance").Value = 2
            statement.CurrentUUTView = 1
            ' The action is fetched again after each view change, so the Input edit goes through
            ' the object returned for the selected view.
            action = statement.Actions.Item(1)
            action.Symbols.Item("Input").Value = 6
            statement.CurrentUUTView = 3
            action = statement.Actions.Item(1)
            action.Symbols.Item("Input").Value = 6

            statement.ConfigureMultiUUTSameLimits()
            statement = cyrelin1.Testplan.Statements.Add(cyrelin1.Testplan.Statements.Count + 1, "test StatementObj Same Parameters And Limits", "")
            statement.Threaded = True
            statement.MultiUutControl = DorveTor.UutControl.ucExecuteAllPositions
            action = statement.Actions.Add(1, "EchoInt32")
            action.Symbols.Item("Input").Value = 7

            action.Limits.Add("Result", DorveTor.LimitType.tpLimitTypeMinMax)

            ' Input 7 lies inside the 6 to 8 range.
            action.Limits.Item("Result").Symbols.Item("Minimum").Value = 6

            action.Limits.Item("Result").Symbols.Item("Maximum").Value = 8

            statement.ConfigureMultiUUTSameParametersAndLimits()
            statement = cyrelin1.Testplan.Statements.Add(cyrelin1.Testplan.Statements.Count + 1, "waitthread StatementObj", "")
            statement.WaitThreadAddWait("test StatementObj Same Parameters")
            statement.WaitThreadAddWait("test StatementObj Same Limits")
            statement.WaitThreadAddWait("test StatementObj Same Parameters And Limits")
            waitCount = statement.WaitThreadGetWaitCount()
            ' Now remove the following test from the wait list and then veriy that
            ' teh wait list has been changed accordingly.
            waitTestName = ""
            ' Index 0 is the first entry in the wait list. The count drops from 3 to 2, so the max
            ' wait time set below is 2 * 150 = 300.
            statement.WaitThreadGetWaitAt(0, waitTestName)
            index = statement.WaitThreadGetWaitIndex(waitTestName)
            statement.WaitThreadRemoveWait(waitTestName)
            waitCount = statement.WaitThreadGetWaitCount()
            ' The timeout is scaled by the number of waits left after the removal.
            statement.WaitThreadMaxWaitTime = waitCount * 150
            ' Now lets add threading on a Test Object
            ' At this point the testplan should be correct.  
            ' Need to save the test and re-read it in again.

            cyrelin1.Testplan.Statements.Add(cyrelin1.Testplan.Statements.Count + 1, "! Thread handling with Test Object.", "")

            statement = cyrelin1.Testplan.Statements.Add(cyrelin1.Testplan.Statements.Count + 1, "test TestObj Same Parameters", "")
            statement.MultiUutControl = DorveTor.UutControl.ucExecuteAllPositions
            action = statement.Actions.Add(1, "EchoInt32")
            action.Symbols.Item("Input").Value = 1

            statement.CurrentUUTView = 1

            action.Limits.Add("Result", DorveTor.LimitType.tpLimitTypeEquivalence)

            action.Limits.Item("Result").Symbols.Item("Equivalence").Value = 1

            statement.CurrentUUTView = 2

            action.Limits.Add("Result", DorveTor.LimitType.tpLimitTypeEquivalence)

            action.Limits.Item("Result").Symbols.Item("Equivalence").Value = 1

            statement.CurrentUUTView = 3

            action.Limits.Add("Result", DorveTor.LimitType.tpLimitTypeEquivalence)

            ' The test is looked up by the statement text without the leading "test ". This lookup
            ' must stay after the statement is added and must use the same name.
            testObj = cyrelin1.Testplan.Tests.Item("TestObj Same Parameters")

            testObj.ConfigureMultiUUTSameParameters()

            ' In this section threading and locking are set on the Test object, not on the
            ' statement.
            testObj.Threaded = True
            ' Setup the Locking mode so that the int32 action limit
            ' events will not lock when it needs to access the limit object.
            ' from a different thread.
            testObj.ThreadLockingMode = LockingMode.tlmAutoLockAllExceptAlreadyCalledByTestOrUutPositionThread
            statement = cyrelin1.Testplan.Statements.Add(cyrelin1.Testplan.Statements.Count + 1, "test TestObj Same Limits", "")
            statement.MultiUutControl = DorveTor.UutControl.ucExecuteAllPositions
            action = statement.Actions.Add(1, "EchoInt32")
            limit = action.Limits.Add("Result", DorveTor.LimitType.tpLimitTypeNominalTolerance)
            ' Nominal 3 with tolerance 2 gives a range of 1 to 5. Views 1 and 3 use Input 2, which
            ' is inside that range.
            action.Limits.Item("Result").Symbols.Item("Nominal").Value = 3
            action.Limits.Item("Result").Symbols.Item("+/- Tolerance").Value = 2
            statement.CurrentUUTView = 1
            action = statement.Actions.Item(1)
            action.Symbols.Item("Input").Value = 2
            statement.CurrentUUTView = 3
            action = statement.Actions.Item(1)
            action.Symbols.Item("Input").Value = 2
            testObj = cyrelin1.Testplan.Tests.Item("TestObj Same Limits")
            testObj.ConfigureMultiUUTSameLimits()
            testObj.Threaded = True
            ' Each of the three Test objects gets a different locking mode.
            testObj.ThreadLockingMode = LockingMode.tlmLockCallingTestIfItIsNotCurrentTestOrEitherObject

            statement = cyrelin1.Testplan.Statements.Add(cyrelin1.Testplan.Statements.Count + 1, "test TestObj Same Parameters And Limits", "")
            statement.MultiUutControl = DorveTor.UutControl.ucExecuteAllPositions
            action = statement.Actions.Add(1, "EchoInt32")
            action.Symbols.Item("Input").Value = 3
            action.Limits.Add("Result", DorveTor.LimitType.tpLimitTypeMinMax)
            ' Input 3 lies inside the 2 to 4 range.
            action.Limits.Item("Result").Symbols.Item("Minimum").Value = 2
            action.Limits.Item("Result").Symbols.Item("Maximum").Value = 4
            testObj = cyrelin1.Testplan.Tests.Item("TestObj Same Parameters And Limits")
            testObj.ConfigureMultiUUTSameParametersAndLimits()
            testObj.Threaded = True
            testObj.ThreadLockingMode = LockingMode.tlmNoAutoLocking

            statement = cyrelin1.Testplan.Statements.Add(cyrelin1.Testplan.Statements.Count + 1, "waitthread TestObj", "")
            statement.WaitThreadAddWait("test TestObj Same Parameters")
            statement.WaitThreadAddWait("test TestObj Same Limits")
            statement.WaitThreadAddWait("test TestObj Same Parameters And Limits")
            waitCount = statement.WaitThreadGetWaitCount()
            ' Now remove the TestObjects same parameters and limits from the wait list and then veriy that
            ' teh wait list has been changed accordingly.
            waitTestName = ""
            ' Index 1 is the middle one of the three entries. After the removal the count is 2, so
            ' the max wait time is 2 * 200 = 400.
            statement.WaitThreadGetWaitAt(1, waitTestName)
            index = statement.WaitThreadGetWaitIndex(waitTestName)
            statement.WaitThreadRemoveWait(waitTestName)
            waitCount = statement.WaitThreadGetWaitCount()
            statement.WaitThreadMaxWaitTime = waitCount * 200

            ' Validation runs before the final save.
            ValidateThreadedTestplan()

            ' At this point the testplan should be correct.  
            ' Need to save the test and re-read it in again.


            savedOk = cyrelin1.Testplan.Save(txtSaveTestplan.Text)
            If savedOk = True Then
                StatusListBox.Items.Add("Testplan created and saved as : " + txtSaveTestplan.Text)

            Else
                StatusListBox.Items.Add("An error occurred and the testplan was not saved.")
                errorCount = errorCount + 1
            End If

            ' The plan is only unloaded when no exception occurs. The Catch path leaves it loaded.
            cyrelin1.UnloadTestplan()

        Catch ex As Exception
            ' Any exception skips the rest of the build, adds one error and still reaches the
            ' pass/fail update below.
            StatusListBox.Items.Add("An fatal error occurred. Message is :" + ex.Message)
            errorCount = errorCount + 1
        End Try

        ' Update the pass fail check box
        If errorCount = 0 Then
            ' Green is shown only when no step added to errorCount.
            StatusListBox.Items.Add("Success. Testplan created correctly.")
            CreateThreadedTestplanCheckBox.BackColor = System.Drawing.Color.Green
        Else
            StatusListBox.Items.Add("Failed.  Testplan was not created correctly. Number of errors : " & errorCount)
            CreateThreadedTestplanCheckBox.BackColor = System.Drawing.Color.Red
        End If

    End Sub

End Class
