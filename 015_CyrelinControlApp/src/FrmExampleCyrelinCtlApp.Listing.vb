' Writes a plain-text listing of a loaded testplan to the file named on the form, so the listing
' can be compared across runs. CreateTestplanListing loads the plan and writes sections in a fixed
' order: preferences, multi-UUT positions, topology files, search paths, every symbol table, then
' each sequence with its statements, actions, limits and options. It passes every symbol
' collection to OutputSymbols, which formats one line per symbol. Both methods share the form's
' errorCount field, which decides whether the listing checkbox turns red or green at the end.
' Install-folder prefixes in paths and text values are replaced by "<InstallDir>\".
#Region "Imports"

Imports System
Imports System.IO
Imports System.Windows.Forms

Imports DorveTor
#End Region

Partial Public Class FrmExampleCyrelinCtlApp
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Create a Testplan Listing System
    ''' </summary>
    ''' <remarks>Demonstrates how to access most of the testplan properties</remarks>
    Public Sub CreateTestplanListing()

        ' Holds the install-folder prefix that is swapped for "<InstallDir>\" in every path
        ' written below; OutputSymbols works out the same prefix on its own.
        Dim strInstallDir As String

        'get the installation directory
        'The Directory that the testplan was installed is needed to get the correct path for the example testplan installation in the EXECUTE directory

        strInstallDir = System.Environment.CurrentDirectory
        ' The install folder is taken as the current directory minus its last 30 characters; for
        ' example, a 60-character directory keeps its first 30. Remove throws if the directory is
        ' shorter than 30 characters. Every path below replaces this prefix with "<InstallDir>\"
        ' so listings made from different folders compare equal.
        strInstallDir = strInstallDir.Remove(strInstallDir.Length - 30, 30)

        'init error count for the listing analysis
        errorCount = 0

        'verify Load Testplan was successful(if not then error)
        Dim bLoad As Boolean = cyrelin1.LoadTestplan(txtSaveTestplan.Text)
        ' A failed load stops here before any file is opened, so no listing file is created and
        ' the checkbox is marked red at once.
        If Not bLoad Then
            MsgBox("Error: Testplan " & txtSaveTestplan.Text & " could not be loaded.")
            errorCount = errorCount + 1 '+1 for error testing load
            Me.TestplanListingCheckbox.BackColor = Color.Red
            Exit Sub
        End If

        'Create StreamWriter
        Dim sw As StreamWriter

        ' The testplan is already loaded at this point, so the Catch unloads it before leaving;
        ' otherwise it would stay loaded after a failed file open.
        Try
            sw = New StreamWriter(Me.ListingFileName.Text)
        Catch
            MsgBox("Error while creating file " & Me.ListingFileName.Text & ".")
            cyrelin1.UnloadTestplan()
            errorCount = errorCount + 1 '+1 for error creating file
            Me.TestplanListingCheckbox.BackColor = Color.Red
            Exit Sub
        End Try

        'Find Testplan Name

        sw.WriteLine("Testplan Listing for " & txtSaveTestplan.Text.Replace(strInstallDir, "<InstallDir>\"))
        ' Each section is followed by blank lines so the sections can be told apart when two
        ' listings are compared line by line.
        sw.WriteLine()

        ' i indexes topology files and then sequences, j indexes statements within the selected
        ' sequence, and k indexes actions within a statement.
        Dim i, j, k, nCount As Integer

        ' Each preference is written as "Name = value" through ToString. Only DataLogDirectory is
        ' a path, so it is the only one masked with the install prefix.
        sw.WriteLine("Preferences: ")
        sw.WriteLine("DataLogCaptureReport = " & cyrelin1.Testplan.Preference.DataLogCaptureReport.ToString)
        sw.WriteLine("DataLogDirectory = " & cyrelin1.Testplan.Preference.DataLogDirectory.Replace(strInstallDir, "<InstallDir>\"))
        sw.WriteLine("DataLogEnabled = " & cyrelin1.Testplan.Preference.DataLogEnabled.ToString)
        sw.WriteLine("DataLogLevel = " & cyrelin1.Testplan.Preference.DataLogLevel.ToString)
        sw.WriteLine("DataLogSampleRate = " & cyrelin1.Testplan.Preference.DataLogSampleRate.ToString)
        sw.WriteLine("FailCountLimit = " & cyrelin1.Testplan.Preference.FailCountLimit.ToString)
        sw.WriteLine("HaltOnFailure = " & cyrelin1.Testplan.Preference.HaltOnFailure.ToString)
        sw.WriteLine("IgnoreFailures = " & cyrelin1.Testplan.Preference.IgnoreFailures.ToString)
        sw.WriteLine("LoopMode = " & cyrelin1.Testplan.Preference.LoopMode.ToString)
        sw.WriteLine("ReportExceptions = " & cyrelin1.Testplan.Preference.ReportExceptions.ToString)
        sw.WriteLine("ReportFail = " & cyrelin1.Testplan.Preference.ReportFail.ToString)
        sw.WriteLine("ReportPass = " & cyrelin1.Testplan.Preference.ReportPass.ToString)

        ' Threading preferences are written in the same "Name = value" form as the block above.
        sw.WriteLine("ThreadingTimeoutBehavior = " & cyrelin1.Testplan.Preference.ThreadingTimeoutBehavior.ToString)
        sw.WriteLine("ThreadingMarkNonThreadSafe = " & cyrelin1.Testplan.Preference.ThreadingMarkNonThreadSafe.ToString)
        sw.WriteLine("ThreadingForceSequentialMode = " & cyrelin1.Testplan.Preference.ThreadingForceSequentialMode.ToString)

        ' Positions are listed only when multi-UUT is enabled; otherwise no "Throughput
        ' Multiplier" section appears at all.
        If cyrelin1.Testplan.Preference.MultiUUTEnabled = True Then
            Dim objMultiUUTPaths As MultiUUTPaths
            Dim nPositions As Integer
            Dim iPosition As Integer
            sw.WriteLine() : sw.WriteLine()
            sw.WriteLine("Throughput Multiplier: ")
            'Number of Sites defined is :
            objMultiUUTPaths = cyrelin1.Testplan.Preference.MultiUUTPaths
            nPositions = cyrelin1.Testplan.Preference.MultiUUTNumPositions
            ' MultiUUTPaths is indexed from 1 up to MultiUUTNumPositions, giving a Name line and
            ' an XOut line for each position.
            For iPosition = 1 To cyrelin1.Testplan.Preference.MultiUUTNumPositions
                sw.WriteLine("UUTPosition Name = " & objMultiUUTPaths.Item(iPosition).Name)
                sw.WriteLine("UUTPosition XOut = " & objMultiUUTPaths.Item(iPosition).XOut.ToString)
            Next

        End If

        sw.WriteLine() : sw.WriteLine()
        sw.WriteLine("Topology Files: ")

        ' Topology files are indexed from 1, and each is written as "LayerName: path" with the
        ' install prefix masked.
        For i = 1 To cyrelin1.Testplan.Preference.TopologyFiles.Count
            Dim objTopologyFile As TopologyFile
            Dim strTopFileDetails As String

            objTopologyFile = cyrelin1.Testplan.Preference.TopologyFiles.Item(i)
            strTopFileDetails = objTopologyFile.LayerName & ": " & _
                                     objTopologyFile.FileName.Replace(strInstallDir, "<InstallDir>\")

            sw.WriteLine(strTopFileDetails)
        Next

        sw.WriteLine() : sw.WriteLine()

        ' Receives the same open writer, so its output lands between the topology files and the
        ' symbol tables.
        OutputSearchPaths(sw)


        'now dump the symbols
        Dim objST As SymbolTable

        sw.WriteLine("Symbol Tables:")
        sw.WriteLine()



        Dim nSymTables As Integer
        ' The table count is read once. isym is not declared in this method, so it relies on
        ' implicit declaration.
        nSymTables = cyrelin1.SymbolTables.Count

        Dim strSymTableName As String

        For isym = 1 To nSymTables

            ' Each table is written as a "Name:" heading followed by all of its symbols.
            ' OutputSymbols is called with its default, so descriptions are included.
            strSymTableName = cyrelin1.SymbolTables(isym).Name
            sw.WriteLine(strSymTableName & ":")


            objST = cyrelin1.SymbolTables.Item(isym)

            OutputSymbols(objST.Symbols, sw)

            sw.WriteLine()
        Next




        Dim nSequenceCount As Integer
        ' Sequences are visited by index starting at 1, and the SequenceParms and statement data
        ' are read separately for each one.
        nSequenceCount = cyrelin1.Testplan.SequenceCount    'need to get the outer sequence first(allow for sequences calling sequences)
        For i = 1 To nSequenceCount
            sw.WriteLine("------------------------------------------------")

            ' Selecting the sequence comes before the by-name table lookups and the statement
            ' count below, which are only read after this selection.
            cyrelin1.Testplan.SelectSequence(i)

            sw.WriteLine("Sequence Name: " & cyrelin1.Testplan.SelectedSequenceName.Replace(strInstallDir, "<InstallDir>\"))
            sw.WriteLine()
            sw.WriteLine("SequenceParms:")

            ' SequenceParms and InterfaceParms are fetched by name rather than by index, and each
            ' is written with descriptions under its own heading.
            objST = cyrelin1.SymbolTables.Item("SequenceParms")
            OutputSymbols(objST.Symbols, sw)

            sw.WriteLine()
            sw.WriteLine("InterfaceParms:")

            objST = cyrelin1.SymbolTables.Item("InterfaceParms")
            OutputSymbols(objST.Symbols, sw)

            sw.WriteLine()

            Dim nStatementCount As Integer
            'TS1 Iterate through the Statements in the Testplan

            nStatementCount = cyrelin1.Testplan.Statements.Count

            ' Statements are indexed from 1 within the currently selected sequence. Each one
            ' starts with a "***" separator and its name.
            For j = 1 To nStatementCount
                Dim objstatement As IStatement
                Dim bSkipped As Boolean
                Dim nUutPositionControl As Integer
                Dim nLimitCount As Integer
                Dim strLimitsName As String
                Dim strLimit, strHighLimit, strLowLimit As String
                Dim objLimits As Limits
                Dim objLimit As Limit


                'Get Next element
                objstatement = cyrelin1.Testplan.Statements.Item(j)

                sw.WriteLine("***")
                sw.WriteLine(objstatement.Name)

                ' Summary and Description are written only for tests, test groups and
                ' sequence-call statements.
                If objstatement.IsTestOrTestgroup Or objstatement.StmtType = StatementType.stSequence Then

                    ' In VB, comparing a String to Nothing with = is also true for an empty
                    ' string, so both empty and missing text are left out.
                    If Not objstatement.Summary = Nothing Then sw.WriteLine("Summary: " & objstatement.Summary)
                    If Not objstatement.Description = Nothing Then sw.WriteLine("Description: " & objstatement.Description)

                End If

                ' The statement is selected before the TestStepLocals and TestStepParms tables are
                ' looked up by name, so those lookups happen after the selection.
                objstatement.Select()       'Select the statement
                If objstatement.IsTestOrTestgroup Then

                    objST = cyrelin1.SymbolTables.Item("TestStepLocals")
                    ' These headings are written only when the table has symbols, so a step with
                    ' no locals or parameters produces no empty section.
                    If objST.Symbols.Count > 0 Then
                        sw.WriteLine("TestStepLocals: ")
                        OutputSymbols(objST.Symbols, sw)
                        sw.WriteLine()
                    End If

                    objST = cyrelin1.SymbolTables.Item("TestStepParms")
                    If objST.Symbols.Count > 0 Then
                        sw.WriteLine("TestStepParms: ")
                        OutputSymbols(objST.Symbols, sw)
                        sw.WriteLine()
                    End If

                    sw.WriteLine()
                    sw.WriteLine("Actions for " & objstatement.Name & ":")

                    Dim strTestName As String = objstatement.Name
                    Dim nCountActions As Integer
                    Dim objAction As DorveTor.Action
                    Dim strActionName As String

                    'go through the action for the step and get the result action table
                    sw.WriteLine()
                    nCountActions = objstatement.Actions.Count
                    ' Each action writes its name and its parameters with descriptions. Its limits
                    ' follow, written without descriptions.
                    For k = 1 To nCountActions
                        objAction = objstatement.Actions.Item(k)

                        strActionName = objAction.Name()
                        sw.WriteLine(objAction.Name())
                        sw.WriteLine("Action Parameters: ")
                        OutputSymbols(objAction.Symbols, sw)

                        objLimits = objAction.Limits
                        Dim nActionLimits As Long = objLimits.Count

                        If nActionLimits > 0 Then
                            Dim l As Long
                            For l = 1 To nActionLimits
                                objLimit = objLimits.Item(l)
                                sw.WriteLine("Limits exist for parameter :" & objLimit.OutputName)
                                ' Passing False suppresses the description text, so each limit
                                ' symbol is written as just "Name = value".
                                OutputSymbols(objLimit.Symbols, sw, False)
                            Next
                        End If
                        sw.WriteLine()

                    Next
                    sw.WriteLine("Limits for " & objstatement.Name & ":")
                    ' Setting SelectedLimits before reading LimitsName and LimitSymbols determines
                    ' which limit set those two properties are read after; the sets are numbered
                    ' from 1.
                    For m = 1 To objstatement.LimitsCount
                        objstatement.SelectedLimits = m
                        sw.WriteLine(objstatement.LimitsName)
                        OutputSymbols(objstatement.LimitSymbols, sw, False)
                        sw.WriteLine()

                        strLowLimit = objstatement.LowLimit.ToString
                        strHighLimit = objstatement.HighLimit.ToString
                    Next
                    sw.WriteLine()

                    sw.WriteLine("Options for " & objstatement.Name & ":")

                    ' Skip and a disabled Enabled flag are reported separately, and a statement
                    ' can show both lines.
                    If objstatement.Skip Then sw.WriteLine("Skipped")
                    If Not objstatement.Enabled Then sw.WriteLine("Ignored")

                    '22.3.1  GenerateUniqueDatalogName
                    '22.3.2  DataLogEnabled
                    '22.3.3  UseDatalogNameOverride
                    '22.3.4  DatalogTestNameOverride
                    '22.3.5  PassFail
                    '22.3.6  OnFailBranchTo
                    '22.3.7  Enabled
                    '22.3.8  ExecIndFail
                    '22.3.9  ExecIndXOut
                    '22.3.10  MultiUutControl
                    '22.3.11  UutPosId

                    If objstatement.GenerateUniqueDatalogName Then sw.WriteLine("Generate Unique Datalog Name when Looping")
                    If objstatement.PassFail Then sw.WriteLine("Pass/Fail only applies to OnFailBranchTo")

                    Dim strDataLogOverride As String = objstatement.DatalogTestNameOverride
                    ' A datalog name override is written only when it is non-empty.
                    If strDataLogOverride.Length > 0 Then sw.WriteLine("Datalog Name is: " & strDataLogOverride)
                    Dim strOnFailBranchTo As String = String.Empty
                    Dim nLen As Integer = strOnFailBranchTo.Length
                    strOnFailBranchTo = objstatement.OnFailBranchTo
                    nLen = strOnFailBranchTo.Length
                    ' The branch target is written in quotes, and only when one is set.
                    If strOnFailBranchTo.Length > 0 Then sw.WriteLine("On Fail Branch To '" & strOnFailBranchTo & "'")
                    If objstatement.ExecIndFail Then sw.WriteLine("Execute Independent of Fail Flags")
                    If objstatement.ExecIndXOut Then sw.WriteLine("Execute Independent of XOut")
                    ' The UUT control lines appear only for multi-UUT testplans. A MultiUutControl
                    ' value other than the three listed writes no line.
                    If cyrelin1.Testplan.Preference.MultiUUTEnabled = True Then
                        If objstatement.MultiUutControl = UutControl.muExecuteAllPositions Then sw.WriteLine("Execute for All UUT positions") 'muExecuteAllPositions = 1 'Try to execute for All UUT positions (not all tests support this option)
                        If objstatement.MultiUutControl = UutControl.muExecuteByPosition Then sw.WriteLine("Execute for position defined by UutPosId") ' = 2 'Execute for Tests support UUT Position only(use UutPosId to specify the position for which to execute
                        If objstatement.MultiUutControl = UutControl.muExecuteSlaved Then sw.WriteLine("Execute once independent of UUT positions") 'Default for statements in a multisite testplan
                    End If

                    sw.WriteLine()
                    sw.WriteLine("Threaded test for " & objstatement.Name & " :")
                    ' A "Threaded test" heading is always written for tests and groups, followed
                    ' by "Yes" or "No".
                    If objstatement.Threaded Then
                        sw.WriteLine("Yes")
                    Else
                        sw.WriteLine("No")
                    End If

                    sw.WriteLine()
                    sw.WriteLine("Locking Option for " & objstatement.Name & ":")

                    ' The locking modes are checked in turn, and any value not matched falls
                    ' through to "None".
                    If objstatement.ThreadLockingMode = LockingMode.lmAll Then 'Lock all test objects
                        sw.WriteLine("Lock All Test Objects")
                    ElseIf objstatement.ThreadLockingMode = LockingMode.lmAction Then 'Lock action access
                        sw.WriteLine("Lock Action Access")
                    ElseIf objstatement.ThreadLockingMode = LockingMode.lmHandlers Then 'Lock instrument handlers
                        sw.WriteLine("Lock Instrument Handlers")
                    ElseIf objstatement.ThreadLockingMode = LockingMode.lmReferenceParameter Then 'Lock reference parameter 
                        sw.WriteLine("Lock Reference Parameter")
                    ElseIf objstatement.ThreadLockingMode = LockingMode.lmSwitching Then 'lock switching paths
                        sw.WriteLine("Lock Switching Paths")
                    Else
                        sw.WriteLine("None") 'this is the default mode for no locking as specified in system_prefences.xml
                    End If

                ElseIf objstatement.Skip Then
                    ' This branch is reached only for statements that are neither tests nor test
                    ' groups; tests report skipping under their options instead.
                    bSkipped = True
                    sw.WriteLine()
                    sw.WriteLine("This Statement is skipped.")

                End If


                ' For sequence-call statements this writes the called sequence name, the testplan
                ' it comes from (install prefix masked), and any call parameters with
                ' descriptions.
                If objstatement.StmtType = StatementType.stSequence Then
                    sw.WriteLine("Sequence: " & objstatement.CallSequenceName)
                    sw.WriteLine("From Testplan: " & objstatement.CallTestplanName.Replace(strInstallDir, "<InstallDir>\"))

                    Dim objSymbols As Symbols = objstatement.CallParameters
                    If objSymbols.Count > 0 Then
                        sw.WriteLine("Call Parameters: ")
                        OutputSymbols(objSymbols, sw)
                        sw.WriteLine()
                    End If

                End If

                ' A blank line closes each statement's block, after the "***" header that opened
                ' it.
                sw.WriteLine()

            Next
        Next


        'Step 5. Unload the Testplan
        Dim bUnload As Boolean
        ' An unload failure is counted and reported in the status list rather than in a message
        ' box, and the listing file is still closed below.
        bUnload = cyrelin1.UnloadTestplan()
        If Not bUnload Then
            errorCount = errorCount + 1 '+1 for error unloading testplan during listing
            StatusListBox.Items.Add("Error: Testplan " & txtSaveTestplan.Text & " could not be unloaded.")
        Else
            StatusListBox.Items.Add("Listing Created Successfully.")
        End If

        'Step 6. Analyze the listing for statistics
        If errorCount > 0 Then
            ' errorCount also includes failures counted inside OutputSymbols, so one badly
            ' formatted symbol is enough to turn the checkbox red.
            Me.TestplanListingCheckbox.BackColor = Color.Red
        Else
            Me.TestplanListingCheckbox.BackColor = Color.Green
        End If

        ' The writer is closed only after the checkbox colour is set. Closing flushes the buffered
        ' lines to the listing file.
        sw.Close()

    End Sub


    ''' <summary>
    ''' Outputs the symbols to the listing file.  This allows a non subjective way to examine the values of variable nodes.
    ''' </summary>
    ''' <param name="objST">Symbol Table Object whose objects are to be output for examination.</param>
    ''' <param name="sw">A StreamWriter object used to write the output to a file listing.</param>
    ''' <remarks></remarks>
    Private Sub OutputSymbols(ByVal objST As Symbols, ByVal sw As StreamWriter, Optional ByVal outputDesc As Boolean = True)

        Dim var As Object
        Dim i, ii As Integer
        Dim objComplex As CyreLinComplex
        Dim Point As Integer
        Dim dblReal As Double
        Dim strReal As String
        Dim objPoint As CyreLinPoint
        Dim objPointArray As CyreLinPointArray
        Dim objRange As CyreLinRange
        Dim objRangeArray As CyreLinRangeArray

        ' The same last-30-characters trim as in CreateTestplanListing, so string values are
        ' masked with the same prefix that is used for paths.
        Dim strInstall As String

        strInstall = System.Environment.CurrentDirectory
        strInstall = strInstall.Remove(strInstall.Length - 30, 30)


        ' Symbols are indexed from 1 up to this count, which is read once before the loop.
        Dim nSymCount As Integer = objST.Count
        Dim strValueOut As String = ""

        For i = 1 To (nSymCount)


            ' Each symbol has its own Try, so an exception is logged and counted and the loop goes
            ' on to the next symbol instead of ending the listing.
            Try
                ' A missing symbol writes a warning line in its place. This case is not added to
                ' errorCount.
                If objST.Item(i) Is Nothing Then
                    sw.Write("Warning : OutputSymbols can not find referenced symbol.  Symbol table or action definition may be missing.")
                    sw.WriteLine()
                    Continue For
                End If


                ' A reference symbol is written as its target rather than its value; for example,
                ' table "T" and name "N" give "@T.N".
                If objST.Item(i).IsReference Then
                    strValueOut = "@" & objST.Item(i).ReferenceTable & "." & objST.Item(i).ReferenceName
                Else
                    Dim strName As String
                    strName = objST.Item(i).Name
                    ' Any type not matched below leaves strValueOut as the empty string it was
                    ' reset to, so the line reads "Name = ".
                    Select Case objST.Item(i).TypeEnum

                        Case SymbolDataType.sdtInteger
                            ' The value is assigned to an Integer variable, so it goes through
                            ' VB's implicit conversion. A conversion failure is caught by the Try.
                            Point = objST.Item(i).Value
                            strValueOut = Point.ToString()

                        ' A one-dimensional array is joined with ";" and a two-dimensional one
                        ' with "," between columns and ";" between rows. For example,
                        ' {{1,2},{3,4}} gives "Array : 1,2;3,4". A Nothing element leaves an empty
                        ' slot between separators.
                        Case SymbolDataType.sdtBoolBinary, SymbolDataType.sdtBase2, SymbolDataType.sdtBase10, SymbolDataType.sdtBase16
                            Dim avals As Array = objST.Item(i).Value
                            Dim objInd As Object
                            Dim ix As Integer
                            strValueOut = ""
                            strValueOut = strValueOut & "Array : "
                            ' Rank 1 is handled by the first branch; every other rank goes to the
                            ' two-index loop.
                            If avals.Rank = 1 Then
                                For ix = avals.GetLowerBound(0) To avals.GetUpperBound(0)
                                    objInd = avals.GetValue(ix)

                                    If Not objInd Is Nothing Then
                                        strValueOut = strValueOut & objInd.ToString
                                    End If
                                    If ix <> avals.GetUpperBound(0) Then
                                        strValueOut = strValueOut & ";"
                                    End If
                                Next
                            Else
                                For ix = avals.GetLowerBound(0) To avals.GetUpperBound(0)
                                    For ii = avals.GetLowerBound(1) To avals.GetUpperBound(1)
                                        objInd = avals(ix, ii)
                                        If Not objInd Is Nothing Then
                                            strValueOut = strValueOut & objInd.ToString
                                        End If
                                        If ii < avals.GetUpperBound(1) Then
                                            strValueOut = strValueOut & ","
                                        End If
                                    Next ii
                                    If ix <> avals.GetUpperBound(0) Then
                                        strValueOut = strValueOut & ";"
                                    End If
                                Next ix
                            End If

                        Case SymbolDataType.sdtReal
                            dblReal = objST.Item(i).Value
                            strValueOut = dblReal.ToString()

                        ' All text-like types are written with CStr, and any install prefix inside
                        ' the value is masked.
                        Case SymbolDataType.sdtAscii, SymbolDataType.sdtLimitType, SymbolDataType.sdtProgExpr, SymbolDataType.sdtSI, SymbolDataType.sdtString
                            strValueOut = CStr(objST.Item(i).Value)
                            strValueOut = strValueOut.Replace(strInstall, "<InstallDir>\")

                        ' Written as "Complex : real,imag;"; for example, 1.5 and -2 give "Complex
                        ' : 1.5,-2;".
                        Case SymbolDataType.sdtComplex
                            objComplex = objST.Item(i).Value
                            strValueOut = ""
                            strValueOut = strValueOut & "Complex : "
                            strValueOut = strValueOut & objComplex.RealVal.ToString & ","
                            strValueOut = strValueOut & objComplex.ImagVal.ToString & ";"

                        Case SymbolDataType.sdtPoint
                            objPoint = objST.Item(i).Value
                            strValueOut = ""
                            strValueOut = strValueOut & "Point : "
                            strValueOut = strValueOut & objPoint.X.ToString & ","
                            strValueOut = strValueOut & objPoint.Y.ToString & ";"

                        ' Written as "Range : start,stop,points;" with the three values taken in
                        ' that order.
                        Case SymbolDataType.sdtRange
                            objRange = objST.Item(i).Value
                            strValueOut = ""
                            strValueOut = strValueOut & "Range : "
                            strValueOut = strValueOut & objRange.Start.ToString & ","
                            strValueOut = strValueOut & objRange.Stop.ToString & ","
                            strValueOut = strValueOut & objRange.NumPoints.ToString & ";"

                        Case SymbolDataType.sdtPointArray
                            objPointArray = objST.Item(i).Value
                            strValueOut = ""
                            strValueOut = strValueOut & "PointArray : "
                            Dim count As Integer
                            ' Points are indexed from 0 up to Size-1, with the index narrowed to
                            ' Short for the Point property. A Size of 0 leaves only the
                            ' "PointArray : " prefix.
                            For count = 0 To objPointArray.Size - 1
                                strValueOut = strValueOut & objPointArray.Point(CType(count, Short)).X.ToString & ","
                                strValueOut = strValueOut & objPointArray.Point(CType(count, Short)).Y.ToString & ";"
                            Next

                        Case SymbolDataType.sdtRangeArray
                            objRangeArray = objST.Item(i).Value
                            strValueOut = ""
                            strValueOut = strValueOut & "RangeArray : "
                            Dim count As Integer
                            ' Each range contributes "start,stop,points;", so two ranges produce
                            ' two such groups one after the other.
                            For count = 0 To objRangeArray.Size - 1
                                strValueOut = strValueOut & objRangeArray.Range(CType(count, Short)).Start.ToString & ","
                                strValueOut = strValueOut & objRangeArray.Range(CType(count, Short)).Stop.ToString & ","
                                strValueOut = strValueOut & objRangeArray.Range(CType(count, Short)).NumPoints.ToString & ";"
                            Next

                        Case SymbolDataType.sdtUnknown
                            strValueOut = "Unknown Type"

                    End Select
                End If


                ' The name and value are written without a line end, so that a description can be
                ' appended on the same line.
                sw.Write(objST.Item(i).Name & " = " & strValueOut)

                ' As with Summary, an empty description also equals Nothing here. The line is
                ' ended in both branches, whether or not a description is printed.
                If objST.Item(i).Description.Text = Nothing Then
                    sw.WriteLine()
                Else
                    ' The description is appended as " 'Description :'text" only when outputDesc
                    ' is True, which is the default.
                    If outputDesc Then sw.Write(" 'Description :'" & objST.Item(i).Description.Text)
                    sw.WriteLine()
                End If

                ' Cleared so that the next symbol, if its type is unmatched, writes an empty value
                ' instead of this symbol's value.
                strValueOut = ""

            Catch ex As Exception
                ' errorCount is the form field shared with CreateTestplanListing, so a failure
                ' here turns the listing checkbox red when the listing ends.
                StatusListBox.Items.Add("An fatal error occurred in OutputSymbols. Message is :" & ex.Message)
                errorCount = errorCount + 1
            End Try
        Next

    End Sub


End Class
