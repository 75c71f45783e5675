Imports DorveTor

Partial Public Class FrmExampleCyrelinCtlApp
    Inherits Form

    ''' <summary>
    ''' Builds a full example testplan with test events off, saves and reloads it, then adds
    ''' symbols, statements, sequences, threading settings and variants, validates it and saves
    ''' again. Every failed check adds one to errorCount, which sets the final status message and
    ''' checkbox colour.
    ''' </summary>
    Public Sub CreateTestplan()
        Try
            Dim test As Test
            Dim statements As Statements
            Dim st As Statement
            Dim action As DorveTor.Action
            Dim limit As Limit
            Dim symbol As Symbol
            Dim testSymbol As Symbol

            ' Reset so every run starts from zero. Each failed check below adds one, and the total
            ' decides the final message and colour.
            errorCount = 0
            ' disable the events - we have disabled the events of the 
            ' ExampletCyrelinCtlApp - so that it can load without problems
            ' but if there are any runtime events then CreatTestplan will
            ' generate numerous errors once the Testplan loads - no DUT is 
            ' specified etc
            cyrelin1.TestEventsEnabled = False
            'Create a new (empty) testplan so we can add stuff to it
            cyrelin1.LoadTestplan("")
            cyrelin1.Testplan.Revision.Comment = "This testplan is designed to provide examples of how to programaticcally create a testplan."
            cyrelin1.Testplan.Revision.CurrentVersion = "1.0"
            cyrelin1.Testplan.Preference.TopologyFiles.Item("fixture").FileName = txtFixTopoFile.Text
            Dim fixtopofile As TopologyFile = cyrelin1.Testplan.Preference.TopologyFiles.Item("fixture")
            cyrelin1.Testplan.Preference.DataLogCaptureReport = False
            cyrelin1.Testplan.Preference.DataLogDirectory = txtDataLogDir.Text
            cyrelin1.Testplan.Preference.DataLogEnabled = True
            cyrelin1.Testplan.Preference.DataLogLevel = DataLogLevel.Header_Plus_Test 'test only default header information is logged.
            cyrelin1.Testplan.Preference.DataLogSampleRate = 0
            cyrelin1.Testplan.Preference.FailCountLimit = 1
            cyrelin1.Testplan.Preference.HaltOnFailure = True ' test to check clear fail - should result in failure SHOULD PASS
            cyrelin1.Testplan.Preference.IgnoreFailures = True ' 'Clear fail
            Dim tp As Microsoft.VisualBasic.VariantType = CType(cyrelin1.Testplan.Preference.LoopMode, Microsoft.VisualBasic.VariantType)  ' 'Get the current Loop mode - default is 2
            cyrelin1.Testplan.Preference.LoopMode = 1
            tp = CType(cyrelin1.Testplan.Preference.LoopMode, Microsoft.VisualBasic.VariantType)
            ' LoopMode was just set to 1, and VariantType.Null also has the value 1, so this check
            ' passes only when the preference reads back as 1. Any other value is counted as an
            ' error.
            If tp <> VariantType.Null Then
                StatusListBox.Items.Add("LoopMode not correctly set :")
                errorCount = errorCount + 1
            End If
            cyrelin1.Testplan.Preference.ReportExceptions = True
            cyrelin1.Testplan.Preference.ReportFail = True
            cyrelin1.Testplan.Preference.ReportPass = True

            cyrelin1.Testplan.PathCategories.Item(PathCategory.Instrument).Add(localPath)
            cyrelin1.Testplan.AddExternalSymbolTable("ExtSymTable")
            cyrelin1.Testplan.AddExternalSymbolTable("ExtSymTable2")
            cyrelin1.Testplan.AddExternalSymbolTable("ExtSymTable3")
            ' Adding and then removing ExtSymTable3 leaves only ExtSymTable and ExtSymTable2
            ' attached.
            cyrelin1.Testplan.RemoveExternalSymbolTable("ExtSymTable3")
            Dim externalSymbol As Symbol = cyrelin1.SymbolTables.Item("ExtSymTable").Symbols.Item("IntegerOne")   'External symbol table declared in demoinit.tss
            Dim testVal As Long = externalSymbol.Value
            If testVal <> 123 Then
                StatusListBox.Items.Add("External symbol table not loaded.")
                errorCount = errorCount + 1
            End If


            ' The 2 is the position count checked below. Setting it is expected to enable
            ' multi-UUT as well.
            cyrelin1.Testplan.Preference.ConfigureMultiUUTEx(2, 1, 1)
            If cyrelin1.Testplan.Preference.MultiUUTNumPositions <> 2 Then
                StatusListBox.Items.Add("MultiUUTNumPositions not correctly set :")
                errorCount = errorCount + 1
            End If
            If cyrelin1.Testplan.Preference.MultiUUTEnabled = False Then
                StatusListBox.Items.Add("Internal error.  Throughput multiplier should have been enabled by setting MultiUUTNumPositions")
                errorCount = errorCount + 1
            End If
            Dim multiPaths As MultiUUTPaths
            Dim multiPath As MultiUUTPath
            multiPaths = cyrelin1.Testplan.Preference.MultiUUTPaths
            Dim i As Integer
            Dim intPositions As Integer = cyrelin1.Testplan.Preference.MultiUUTNumPositions
            ' Positions are indexed from 1, giving DUT1 and DUT2 for two positions. Marking
            ' position 2 as x-out below needs at least two positions.
            For i = 1 To intPositions
                multiPath = multiPaths.Item(i)
                multiPath.Name = "DUT" & CStr(i)
            Next
            'Set x-out on position 2
            multiPaths.Item(2).XOut = True
            ' dotNetActions is joined to "Actions" and "bin" with no separator, so it must end in
            ' a path separator. For example, "C:\Demo" would give "C:\DemoActions".
            cyrelin1.Testplan.PathCategories.Item(PathCategory.DotNetActions).Add(dotNetActions & "Actions")
            cyrelin1.Testplan.PathCategories.Item(PathCategory.DotNetReferences).Add(dotNetActions & "bin")
            cyrelin1.Testplan.PathCategories.Item(PathCategory.Source).Add(localPath)

            'Save testplan
            Dim saveOK As Boolean
            ' A failed save is counted but does not stop the run. The load that follows reads the
            ' same path, and everything added below goes into the reloaded plan.
            saveOK = cyrelin1.Testplan.Save(txtSaveTestplan.Text)
            If saveOK = False Then
                StatusListBox.Items.Add("An error occurred and the testplan was not saved.")
                errorCount = errorCount + 1
            End If
            'Load testplan
            cyrelin1.LoadTestplan(txtSaveTestplan.Text)

            'Add a one-dimensional array to the testplan Globals
            Dim myIntArray(4) As Integer
            Dim ii As Integer
            ' myIntArray(4) has five elements, 0 to 4, so the values are 10, 20, 30, 40 and 50.
            For ii = 0 To 4
                myIntArray(ii) = (ii + 1) * 10
            Next
            ' Count + 1 places the new symbol after the existing ones. The same pattern is used
            ' for every symbol and statement below.
            testSymbol = cyrelin1.SymbolTables.Item("TestPlanGlobals").Symbols.Add("myIntegerArray", SymbolDataType.SymbolDataInt32, cyrelin1.SymbolTables.Item("TestPlanGlobals").Symbols.Count + 1)
            testSymbol.Value = myIntArray

            ' my2DInt(4, 1) is 5 by 2, and each cell holds ii + jj, so row 0 holds 0 and 1 and row
            ' 4 holds 4 and 5.
            Dim my2DInt(4, 1) As Integer
            Dim jj As Integer
            For ii = 0 To 4
                For jj = 0 To 1
                    my2DInt(ii, jj) = (ii + jj)
                Next
            Next
            testSymbol = cyrelin1.SymbolTables.Item("TestPlanGlobals").Symbols.Add("TwoDimIntArray", SymbolDataType.SymbolDataInt32, cyrelin1.SymbolTables.Item("TestPlanGlobals").Symbols.Count + 1)
            testSymbol.Value = my2DInt

            ' AssignedValue starts at 0 and "test validate skipped assignment" expects 0, so both
            ' values must change together.
            testSymbol = cyrelin1.SymbolTables.Item("SequenceLocals").Symbols.Add("AssignedValue", SymbolDataType.SymbolDataReal64, cyrelin1.SymbolTables.Item("SequenceLocals").Symbols.Count + 1)
            testSymbol.Value = 0
            testSymbol = cyrelin1.SymbolTables.Item("SequenceLocals").Symbols.Add("myStringValue", SymbolDataType.SymbolDataString, cyrelin1.SymbolTables.Item("SequenceLocals").Symbols.Count + 1)
            testSymbol.Value = "Hello World"
            'Test symbol description
            Dim myDescription As String = "Some example description information"
            ' testSymbol now refers to myStringValue, so the description is attached to that
            ' symbol.
            testSymbol.Description.Text = myDescription
            If testSymbol.Description.Text <> myDescription Then
                StatusListBox.Items.Add("Internal error with the Symbol Description object")
                errorCount = errorCount + 1
            End If
            testSymbol = cyrelin1.SymbolTables.Item("TestPlanGlobals").Symbols.Add("myScopeInst", SymbolDataType.SymbolDataScope, cyrelin1.SymbolTables.Item("TestPlanGlobals").Symbols.Count + 1)
            testSymbol.Value = "DemoScope"

            'Add a symbol of type "complex"
            testSymbol = cyrelin1.SymbolTables.Item("TestPlanGlobals").Symbols.Add("complex", SymbolDataType.SymbolDataComplex, cyrelin1.SymbolTables.Item("TestPlanGlobals").Symbols.Count + 1)
            Dim complexValue As CyreLinComplex = testSymbol.Value
            complexValue.RealVal = 20
            complexValue.ImagVal = 3
            testSymbol.Value = complexValue '  Note have to "put back" the variable that we get from the "Get method"

            'Add a symbol of type "point"
            testSymbol = cyrelin1.SymbolTables.Item("TestPlanGlobals").Symbols.Add("point", SymbolDataType.SymbolDataCyreLinPoint, cyrelin1.SymbolTables.Item("TestPlanGlobals").Symbols.Count + 1)
            Dim pointValue As CyreLinPoint = testSymbol.Value
            pointValue.X = 10
            pointValue.Y = 20
            testSymbol.Value = pointValue '  Note have to "put back" the variable that we get from the "Get method"

            'Add a symbol of type "range"
            testSymbol = cyrelin1.SymbolTables.Item("TestPlanGlobals").Symbols.Add("range", SymbolDataType.SymbolDataCyreLinRange, cyrelin1.SymbolTables.Item("TestPlanGlobals").Symbols.Count + 1)
            Dim rangeValue As CyreLinRange = testSymbol.Value
            rangeValue.Start = 1
            rangeValue.Stop = 10
            rangeValue.NumPoints = 5
            testSymbol.Value = rangeValue '  Note have to "put back" the variable that we get from the "Get method"
            rangeValue = Nothing

            'Add a symbol of type "rangeArray"
            testSymbol = cyrelin1.SymbolTables.Item("TestPlanGlobals").Symbols.Add("rangeArray", SymbolDataType.SymbolDataCyreLinRangeArray, cyrelin1.SymbolTables.Item("TestPlanGlobals").Symbols.Count + 1)
            Dim ra As CyreLinRangeArray = testSymbol.Value
            ra.Size = 20
            Dim arrSize As Short = 0
            arrSize = ra.Size
            ' arrSize is read back from Size rather than assumed to be 20, so the loop covers what
            ' the array reports. Ranges run from Start 1 / Stop 10 at index 0 to Start 20 / Stop
            ' 29 at index 19.
            For i = 0 To arrSize - 1
                ra.Range(i).Start = 1 + i
                ra.Range(i).Stop = 10 + i
                ra.Range(i).NumPoints = 5
            Next
            testSymbol.Value = ra '  Note have to "put back" the variable that we get from the "Get method"

            'Add a symbol of type "pointArray"
            testSymbol = cyrelin1.SymbolTables.Item("TestPlanGlobals").Symbols.Add("pointArray", SymbolDataType.SymbolDataCyreLinPointArray, cyrelin1.SymbolTables.Item("TestPlanGlobals").Symbols.Count + 1)
            Dim pa As CyreLinPointArray = testSymbol.Value
            pa.Size = 20
            arrSize = pa.Size
            ' Points run from (0, 0) to (19, 190).
            For i = 0 To arrSize - 1
                pa.Point(i).X = i
                pa.Point(i).Y = i * 10
            Next
            testSymbol.Value = pa '  Note have to "put back" the variable that we get from the "Get method"

            'Add some comments into the program
            statements = cyrelin1.Testplan.Statements
            ' Statements starting with "!" are plan comments. Each one is appended with Count + 1.
            st = statements.Add(cyrelin1.Testplan.Statements.Count + 1, "! This testplan is designed")
            cyrelin1.Testplan.Statements.Add(cyrelin1.Testplan.Statements.Count + 1, "! to provide examples of how")
            cyrelin1.Testplan.Statements.Add(cyrelin1.Testplan.Statements.Count + 1, "! to programatically create a testplan.")
            cyrelin1.Testplan.Statements.Add(cyrelin1.Testplan.Statements.Count + 1, "!")

            'Add a send user defined message
            st = cyrelin1.Testplan.Statements.Add(cyrelin1.Testplan.Statements.Count + 1, "test UserDefinedMessage")
            action = st.Actions.Add(1, "SendUserDefinedMessage")
            action.Symbols.Item("messageid").Value = 10000
            action.Symbols.Item("message").Value = "Hello"

            'Add some actions to this test
            st = cyrelin1.Testplan.Statements.Add(cyrelin1.Testplan.Statements.Count + 1, "test one") 'Adding a description
            Dim description As String = "Example of Test Description"
            st.Description = description
            If st.Description <> description Then
                StatusListBox.Items.Add("Internal error with the Test Description")
                errorCount = errorCount + 1
            End If
            Dim summary As String = "Test Summary information"
            st.Summary = summary
            If st.Summary <> summary Then
                StatusListBox.Items.Add("Internal error with the Test Summary")
                errorCount = errorCount + 1
            End If
            'Add a new action to this test
            action = st.Actions.Add(1, "EchoInt32")
            'Get the first symbol for this action
            With action.Symbols.Item("Input")
                ' Input is a reference to IntegerOne in ExtSymTable, which was checked above to
                ' hold 123, so this action depends on ExtSymTable staying attached.
                .SetReference("IntegerOne", "ExtSymTable")
                'OK, so we have an action - now lets add a limit
                limit = action.Limits.Add("Result", LimitType.Numeric)     'This will result is numeric limit with convert disabled
                With limit
                    ' Read as plus or minus, Nominal 123 with tolerance 2 accepts 121 to 125,
                    ' which includes the 123 stored in IntegerOne.
                    .Symbols.Item("Nominal").Value = 123
                    .Symbols.Item("+/- Tolerance").Value = 2
                End With
                'Test to get a symbol ( tolerance ) of a 
                'pass/fail numeric test without pass fail giving an error 
                'should fail
                symbol = action.Limits.Item("Result").Symbols.Item("Tolerance")
                ' The lookup asks for "Tolerance", but the numeric limit's symbol is named "+/-
                ' Tolerance", so Nothing is the expected result. Any object returned is counted as
                ' an error.
                If Not symbol Is Nothing Then
                    StatusListBox.Items.Add("Expected to get a null object.")
                    errorCount = errorCount + 1
                End If
            End With

            'Add some more actions to this test - string
            action = st.Actions.Add(2, "EchoString")
            'Get the first symbol for this action
            With action.Symbols.Item("Input")
                ' Input and the Equivalence limit below both reference myStringValue ("Hello
                ' World"), so both sides read the same symbol.
                .SetReference("myStringValue", "SequenceLocals")
                'OK, so we have an action - now lets add a limit
                limit = action.Limits.Add("Result", LimitType.StringEqual)
                'In this instance the symbol name is "equivalence"
                limit.Symbols.Item("Equivalence").SetReference("myStringValue", "SequenceLocals")
            End With
            'Add a test that calls a saved microsoft test
            st = cyrelin1.Testplan.Statements.Add(cyrelin1.Testplan.Statements.Count + 1, "test SavedTest", localPath & "\samplesavedtest.utd")
            'The utd file in this example only makes use of types in the testplan globals, or as local Parameter symbols 
            action = st.Actions.Item(1)
            Dim actionName As String = action.Name
            ' The first action comes from samplesavedtest.utd. Its parameters are written only
            ' when it is EchoReal64; otherwise an error is counted.
            If actionName = "EchoReal64" Then
                action.Symbols.Item("Input").Value = 4.3
                'Test tolerance should produce a warning and not change parameters 
                'this should pass - limit test values now read only                                                     
                action.Limits.Item("Result").Symbols.Item("Minimum").Value = 3.999
                action.Limits.Item("Result").Symbols.Item("Maximum").SetReference("myReal64Limit", "TestStepParms")
            Else
                StatusListBox.Items.Add("The first action in this test is NOT 'EchoReal64'")
                errorCount = errorCount + 1
            End If
            'Test to see if sequences varaible are kept separate
            cyrelin1.Testplan.CreateSequence("Seq1")

            'Select this sequence
            cyrelin1.Testplan.SelectSequence("Seq1")
            ' Add a variable to the parameters table
            cyrelin1.SymbolTables.Item("InterfaceParms").Symbols.Add("RunThisTest", SymbolDataType.SymbolDataBoolean) 'Stick this in the local sequence parameter table
            'If the RunThisTest paramter is true then run this sequence
            cyrelin1.Testplan.Statements.Add(cyrelin1.Testplan.Statements.Count + 1, "if InterfaceParms.RunThisTest == 1 then")
            st = cyrelin1.Testplan.Statements.Add(cyrelin1.Testplan.Statements.Count + 1, "test Okay Mesasge")
            action = st.Actions.Add(1, "SendReportMsg")
            action.Symbols.Item("Message").Value = "The test ran!"
            cyrelin1.Testplan.Statements.Add(cyrelin1.Testplan.Statements.Count + 1, "end if")

            'Select main sequence
            cyrelin1.Testplan.SelectSequence("Main")
            'Now call this new sequence with the variable set to run
            st = cyrelin1.Testplan.Statements.Add(cyrelin1.Testplan.Statements.Count + 1, "call mynewcall Seq1")
            st.Description = "Call Seq1 to do something."
            st.Summary = "Call Seq1 with 'RunThisTest' set to 1"
            Dim oParameters As Symbols
            oParameters = st.CallParameters
            Dim oSymbol As Symbol
            ' This name must match the symbol added to InterfaceParms while Seq1 was selected. The
            ' value 1 satisfies Seq1's "if" condition.
            oSymbol = oParameters.Item("RunThisTest")
            oSymbol.Value = 1

            'Add a call to an external sequence
            st = cyrelin1.Testplan.Statements.Add(cyrelin1.Testplan.Statements.Count + 1, "call external Main SequenceLibrary.seqlib")

            If st Is Nothing Then
                StatusListBox.Items.Add("Failed to add sequence library.")
                errorCount = errorCount + 1
            Else
                st.CallParameters.Item("EchoValue").Value = "10"
            End If

            ' Example of a error from a failed statement.
            st = cyrelin1.Testplan.Statements.Add(cyrelin1.Testplan.Statements.Count + 1, "test Built-in Switches")
            ' Each Path entry lists nodes separated by " | ". They are connected at setup and
            ' disconnected at cleanup.
            action = st.Actions.AddSwitching(1)
            action.Symbols.Item("Path (1)").Value = "ConvInpHi | DUT_OUT"
            action.Symbols.Item("Path (2)").Value = "ConvOutpHi | DUT_IN"
            action.Symbols.Item("Path (3)").Value = "ConvInpHi | ConvOutpHi | DemoMux:C0-HL | DemoMux:R1-HL"
            action.Symbols.Item("At Setup").Value = Switching.Connect
            action.Symbols.Item("At Cleanup").Value = Switching.Disconnect

            'Add a r-for loop
            cyrelin1.Testplan.Statements.Add(cyrelin1.Testplan.Statements.Count + 1, "for RealCounter in 1.22, 3.44, 5.66")
            st = cyrelin1.Testplan.Statements.Add(cyrelin1.Testplan.Statements.Count + 1, "test echo Counter")
            cyrelin1.Testplan.Statements.Add(cyrelin1.Testplan.Statements.Count + 1, "next")
            ' This action is added after the "next" statement, but st still holds "test echo
            ' Counter", so the action goes on the test inside the loop.
            action = st.Actions.Add(1, "EchoReal64")
            'Get the first symbol for this action
            With action.Symbols.Item("Input")
                ' Input and the limit's Nominal both reference RealCounter, so on each pass (1.22,
                ' 3.44, 5.66) the nominal follows the counter.
                .SetReference("RealCounter", "SequenceLocals")
                'OK, so we have an action - now lets add a limit
                limit = action.Limits.Add("Result", LimitType.Numeric)
                With limit
                    .Symbols.Item("Nominal").SetReference("RealCounter", "SequenceLocals")
                    .Symbols.Item("+/- Tolerance").Value = 1
                End With
            End With
            'Override default naming scheme
            st.GenerateUniqueDatalogName = True
            ' With GenerateUniqueDatalogName set, this name is used in place of the default test
            ' name for logging.
            st.DatalogTestNameOverride = "RealCounterTestOverride"

            'Example of calling .NET
            st = cyrelin1.Testplan.Statements.Add(cyrelin1.Testplan.Statements.Count + 1, "test Dot Net")
            action = st.Actions.Add(1, "Dot Net Add")
            action.Symbols.Item("x").Value = 5
            action.Symbols.Item("y").Value = 6
            action.Symbols.Item("Instance Lifetime").Value = "CATP; RTP; N"
            limit = action.Limits.Add("Return Value", LimitType.StringEqual)
            ' Equivalence 11 equals x + y (5 + 6). Changing either input means changing this value
            ' too.
            limit.Symbols.Item("Equivalence").Value = 11

            action = st.Actions.Add(1, "Dot Net Some Types")
            action.Symbols.Item("Instance Lifetime").Value = "CATP; RTP; N"  'Logic instname; DUT instname; use index - instance shared between action
            action.Symbols.Item("x").Value = 7
            action.Symbols.Item("y").Value = 8
            action.Symbols.Item("msg").Value = "Msg In"
            limit = action.Limits.Add("xOut", LimitType.StringEqual)
            limit.Symbols.Item("Equivalence").Value = 8
            limit = action.Limits.Add("yOut", LimitType.Numeric)
            limit.Symbols.Item("Nominal").Value = 10
            limit.Symbols.Item("+/- Tolerance").Value = 0

            limit = action.Limits.Add("msgOut", LimitType.StringEqual)
            limit.Symbols.Item("Equivalence").Value = "Msg In : Hello From C#"

            'Remove the previous limit and add another numeric limit
            action.Limits.Remove("yOut")
            limit = action.Limits.Add("yOut", LimitType.Numeric)
            limit.Symbols.Item("Nominal").Value = 11
            limit.Symbols.Item("+/- Tolerance").Value = 0

            'Remove the previous limit and add another numeric limit
            action.Limits.Remove(3)
            ' Remove(3) above goes by index, not by name. After the earlier removal and re-add,
            ' the order is xOut, msgOut, yOut, so if Add appends, index 3 is the yOut with Nominal
            ' 11 and only this yOut with Nominal 9 remains.
            limit = action.Limits.Add("yOut", LimitType.Numeric)
            limit.Symbols.Item("Nominal").Value = 9
            limit.Symbols.Item("+/- Tolerance").Value = 0

            'Configure Testplan for Multi-UUT using all the defaults, running tests adjacent ( on the UI ) for each
            'position.
            cyrelin1.Testplan.Preference.ConfigureTestplanForMultiUUTDefaults()


            'Add a comment
            cyrelin1.Testplan.Statements.Add(cyrelin1.Testplan.Statements.Count + 1, "! OnFailBranchTo Example.")
            Dim intCounterNum As Long
            ' The position is kept so that OnFailBranchTo can be set on this statement by index
            ' once its branch target exists.
            intCounterNum = cyrelin1.Testplan.Statements.Count + 1
            st = cyrelin1.Testplan.Statements.Add(intCounterNum, "test This Test Fails")
            st.PassFail = True
            If (st.PassFail <> True) Then
                StatusListBox.Items.Add("Failed to set PassFail property.")
                errorCount = errorCount + 1
            End If
            cyrelin1.Testplan.Tests.Item("This Test Fails").Name = "ThisTestFails"
            test = cyrelin1.Testplan.Tests.Item("ThisTestFails")
            If test Is Nothing Then
                StatusListBox.Items.Add("Failed to set Test name property.")
                errorCount = errorCount + 1
            End If

            'Set the first statement - "On Fail go to the next sequential test"
            'First test must fail so an action with a none passing limit is required
            action = st.Actions.Add(1, "EchoString")
            With action
                'Enter some data
                .Symbols.Item("Input").Value = "This Test Fails"

                'Add a string test - to fail
                .Limits.Add("Result", LimitType.StringEqual)
                ' Input and Equivalence differ, so this limit fails and the statement's
                ' OnFailBranchTo is taken.
                .Limits.Item("Result").Symbols.Item("Equivalence").Value = "This Test Passes"
            End With

            'Add a statement that should be skipped due to the abort
            st = cyrelin1.Testplan.Statements.Add(cyrelin1.Testplan.Statements.Count + 1, "test TestThatWillBeSkipped")
            ' This abort sits between the failing test and its branch target. Reaching it means
            ' the branch was not taken.
            action = st.Actions.Add(1, "AbortTestplan")

            'Add another test - This test will run 
            st = cyrelin1.Testplan.Statements.Add(cyrelin1.Testplan.Statements.Count + 1, "test TestThatWillRun")
            st.PassFail = True
            action = st.Actions.Add(1, "EchoInt32")
            'Add a test to pass
            action.Limits.Add("Result", LimitType.StringEqual)
            action.Limits.Item("Result").Symbols.Item("Equivalence").Value = 1
            'Set the first statements action to run the next sequentail test
            cyrelin1.Testplan.Statements.Item(intCounterNum).OnFailBranchTo = "TestThatWillRun"

            'Now a test to provide coverage for the "missing bit of code"    
            st = cyrelin1.Testplan.Statements.Add(cyrelin1.Testplan.Statements.Count + 1, "test Skipped2")
            action = st.Actions.Add(1, "AbortTestplan")
            'Add another test - this will also fail - but no limit is set to pass 
            ' OnFailBranch should "default" to the next sequential test

            'Test to check testgroup coverage
            st = cyrelin1.Testplan.Statements.Add(cyrelin1.Testplan.Statements.Count + 1, "testgroup Group")
            'Add another test - this will fail
            st = cyrelin1.Testplan.Statements.Add(cyrelin1.Testplan.Statements.Count + 1, "test Simple")
            ' "<Continue>" is a special branch target, like "<Stop Testplan>" used later.
            st.OnFailBranchTo = "<Continue>" ' For test coverage
            action = st.Actions.Add(1, "EchoInt32")
            'This limit test will fail 
            action.Limits.Add("Result", LimitType.StringEqual)
            action.Limits.Item("Result").Symbols.Item("Equivalence").Value = 0 '  1 for pass, 0 for fail
            'End the test group
            st = cyrelin1.Testplan.Statements.Add(cyrelin1.Testplan.Statements.Count + 1, "end testgroup")

            'Set the first test - on fail of the first test - to branch to the correct test
            st = cyrelin1.Testplan.Statements.Item("TestThatWillRun")
            'Test to check if handle is vaild
            If IsNothing(st) Then
                StatusListBox.Items.Add("Failed to find test")
                errorCount = errorCount + 1
            Else
                ' Branching to "Group" on failure jumps over "test Skipped2", whose only action
                ' aborts the testplan.
                st.OnFailBranchTo = "Group"
            End If

            st = cyrelin1.Testplan.Statements.Add(cyrelin1.Testplan.Statements.Count + 1, "! Validate debug flags")
            st = cyrelin1.Testplan.Statements.Add(cyrelin1.Testplan.Statements.Count + 1, "SequenceLocals.AssignedValue = 7.77") ' make sure assignments are not executed if marked as skip
            st.Skip = True
            st = cyrelin1.Testplan.Statements.Add(cyrelin1.Testplan.Statements.Count + 1, "test validate skipped assignment")
            action = st.Actions.Add(1, "EchoReal64")
            action.Symbols.Item("Input").SetReference("AssignedValue", "SequenceLocals")
            action.Limits.Add("Result", LimitType.StringEqual)
            ' Equivalence 0 matches the initial value of AssignedValue, so this limit only holds
            ' while the 7.77 assignment above stays skipped.
            action.Limits.Item("Result").Symbols.Item("Equivalence").Value = 0
            'Add a skipped test.
            st = cyrelin1.Testplan.Statements.Add(cyrelin1.Testplan.Statements.Count + 1, "test skipped")
            action = st.Actions.Add(1, "EchoInt32")
            action.Limits.Add("Result", LimitType.StringEqual)
            action.Limits.Item("Result").Symbols.Item("Equivalence").Value = 1
            st.Skip = True
            'End of example one

            ' Example of threading preference / statement properties and other preferences
            'Example of Multi-UUt configuration  and go / no go tests 
            cyrelin1.Testplan.Preference.ConfigureTestplanForMultiUUTSameParametersAndLimits()
            cyrelin1.Testplan.Preference.ThreadingMarkNonThreadSafe = False
            cyrelin1.Testplan.Preference.ThreadingForceSequentialMode = True
            cyrelin1.Testplan.Preference.ThreadingTimeoutBehavior = TimeoutMode.TimeoutPromptDialog

            ' Add a comment
            cyrelin1.Testplan.Statements.Add(cyrelin1.Testplan.Statements.Count + 1, "! Threading + Throughput Multiplier examples.")

            ' Add two numerical tests which is used later as a go / no go test - and may be executed concurrently 

            ' first test is to execute on all UUT positions
            st = cyrelin1.Testplan.Statements.Add(cyrelin1.Testplan.Statements.Count + 1, "test Execute All Positions")
            st.Threaded = True
            st.ThreadLockingMode = LockingMode.ltmAllResources ' Of all available resources 
            st.MultiUutControl = UutControl.AdjacentPositions
            action = st.Actions.Add(1, "EchoInt32")
            'Create a string test 
            action.Limits.Add("Result", LimitType.StringEqual)

            st.CurrentUUTView = 2 '  Execute individual statement for every position under test

            action = st.Actions.Item(1)
            cyrelin1.Testplan.Statements.Add(cyrelin1.Testplan.Statements.Count + 1, "for SequenceLocals.UutPosId = SequenceLocals.UutMinPosId to SequenceLocals.UutMaxPosId step 1")
            st = cyrelin1.Testplan.Statements.Add(cyrelin1.Testplan.Statements.Count + 1, "test Execute UUT Position")
            st.Threaded = True
            action = st.Actions.Add(1, "EchoInt32")
            action.Limits.Add("Result", LimitType.StringEqual)
            st.MultiUutControl = UutControl.MultiUUTPositionPerStatement
            st.CurrentUUTView = 2 '  Execute individual statement for every position under test
            action = st.Actions.Item(1)
            cyrelin1.Testplan.Statements.Add(cyrelin1.Testplan.Statements.Count + 1, "next")

            'Add a go / no go test - shall run in a new thread only once - regardless of UUT setting 
            st = cyrelin1.Testplan.Statements.Add(cyrelin1.Testplan.Statements.Count + 1, "test Execute Once")
            st.Threaded = True
            action = st.Actions.Add(1, "EchoInt32")
            action.Symbols.Item("Input").Value = 3
            action.Limits.Add("Result", DorveTor.LimitType.tpLimitTypeMinMax)
            st.MultiUutControl = UutControl.Virtual
            action.Limits.Item("Result").Symbols.Item("Minimum").Value = 2
            ' With Input 3, a Minimum of 2 and a Maximum of 4 bracket the input value.
            action.Limits.Item("Result").Symbols.Item("Maximum").Value = 4

            'Create new wait thread with all the above test 
            st = cyrelin1.Testplan.Statements.Add(cyrelin1.Testplan.Statements.Count + 1, "waitthread New wait thread")
            st.WaitThreadMaxWaitTime = 200
            ' Waits are named with the "test " prefix, exactly as those statements were added.
            st.WaitThreadAddWait("test Execute All Positions")
            st.WaitThreadAddWait("test Execute Once")
            ' Test to retrieve the wait thread count
            Dim waitCount As Integer
            waitCount = st.WaitThreadGetWaitCount

            ' Test to retrieve the test name at a particular wait index
            Dim testname1 As String
            testname1 = ""
            ' Wait indexes are treated here as zero-based. With both waits added the count is 2,
            ' and index 1 gives the name that is removed next, leaving a count of 1.
            st.WaitThreadGetWaitAt(waitCount - 1, testname1)

            Dim testwaitIndex As Integer
            testwaitIndex = st.WaitThreadGetWaitIndex(testname1)

            'Test to remove a test name from the wait thread test group
            st.WaitThreadRemoveWait(testname1)

            waitCount = st.WaitThreadGetWaitCount

            ' Test for a new test name
            st = cyrelin1.Testplan.Statements.Add(cyrelin1.Testplan.Statements.Count + 1, "test Simple2")
            st.PassFail = True
            action = st.Actions.Add(1, "EchoInt32")
            action.Limits.Add("Result", LimitType.StringEqual)
            action.Limits.Item("Result").Symbols.Item("Equivalence").Value = 1 '  1 for pass, 0 for fail

            ' On failure the plan stops before "test Skipped3". On a pass, that test's abort ends
            ' the run.
            st.OnFailBranchTo = "<Stop Testplan>" ' force the Testplan to stop if the test fails
            st = cyrelin1.Testplan.Statements.Add(cyrelin1.Testplan.Statements.Count + 1, "test Skipped3")
            action = st.Actions.Add(1, "AbortTestplan")

            'Test variants.  Note this wont run from the GUI properly since it has no levels.
            Dim variantOK As Boolean
            variantOK = cyrelin1.Testplan.AddVariant("Production", "Normal")
            If Not variantOK Then
                StatusListBox.Items.Add("Failed to add new variant.")
                errorCount = errorCount + 1
            End If
            ' QA is based on Production, so Production must exist first. QA is removed right
            ' after.
            variantOK = cyrelin1.Testplan.AddVariant("QA", "Production")
            If Not variantOK Then
                errorCount = errorCount + 1
            End If
            variantOK = cyrelin1.Testplan.RemoveVariant("QA")
            If Not variantOK Then
                StatusListBox.Items.Add("Failed to remove variant.")
                errorCount = errorCount + 1
            End If
            ' The limit below is added while Production is selected. Normal is selected again
            ' before validation and saving.
            variantOK = cyrelin1.Testplan.SelectVariant("Production")
            If Not variantOK Then
                StatusListBox.Items.Add("Failed to select variant.")
                errorCount = errorCount + 1
            End If
            'Add a limit to test step
            st = cyrelin1.Testplan.Statements.Item("test one")
            action = st.Actions.Item(1)
            limit = action.Limits.Add("Result", LimitType.StringEqual)
            limit.Symbols.Item("Equivalence").Value = 123
            'Now restore the default variant
            variantOK = cyrelin1.Testplan.SelectVariant("Normal")
            If Not variantOK Then
                StatusListBox.Items.Add("Failed to select variant.")
                errorCount = errorCount + 1
            End If
            'Now validate the Testplan
            ValidateTestplan()
            'Save the testplan
            saveOK = cyrelin1.Testplan.Save(txtSaveTestplan.Text)
            If saveOK = True Then
                StatusListBox.Items.Add("Testplan created and saved as : " & txtSaveTestplan.Text)
            Else
                StatusListBox.Items.Add("An error occurred and the testplan was not saved.")
                errorCount = errorCount + 1
            End If
            ' Unload runs after the final save whether or not the save succeeded. An exception
            ' above skips it.
            cyrelin1.UnloadTestplan()
        Catch ex As Exception
            ' Any exception ends the build early, skips the remaining steps and counts as one
            ' error. The summary below still runs.
            StatusListBox.Items.Add("An fatal error occurred. Message is :" & ex.Message)
            errorCount = errorCount + 1
        End Try

        'Test finished - did an error occur ?
        If errorCount = 0 Then
            StatusListBox.Items.Add("Success. Testplan created correctly.")
            CreateTestplanCheckBox.BackColor = System.Drawing.Color.Green
        Else
            StatusListBox.Items.Add("Failed.  Testplan was not created correctly. Number of errors : " & CStr(errorCount))
            CreateTestplanCheckBox.BackColor = System.Drawing.Color.Red
        End If

    End Sub
End Class
