Imports System.IO
Imports System.Reflection
Imports MultipleOpUI
Imports MultipleOpUI.My.MyProject

''' <summary>
''' The operator's jobs through frmMain's own code, on the engine stand-in of a station whose
''' preferences register a four-position testplan (Board.tpl) and a single-UUT one (Single.tpl).
''' </summary>
Public Class OperatorJobTests
    Implements IDisposable

    Private ReadOnly msSavedDirectory As String = Environment.CurrentDirectory
    ''' <summary>
    ''' The GUID in "N" form gives each test instance its own station folder, which Dispose deletes.
    ''' </summary>
    Private ReadOnly msStation As String = Path.Combine(Path.GetTempPath(), "MultipleOpUI" & Guid.NewGuid().ToString("N"))
    ''' <summary>
    ''' Captions of the message boxes answered by the timer, checked by
    ''' ExitWarnsWhileRunningAndCancelKeepsTheProgram.
    ''' </summary>
    Private ReadOnly mMessages As New List(Of String)
    ''' <summary>
    ''' WithEvents lets the Handles clause on mMessageBoxes_Tick wire the Tick event.
    ''' </summary>
    Private WithEvents mMessageBoxes As New Timer With {.Interval = 50}
    ''' <summary>
    ''' The result given to every message box; a test changes it before the job that shows the box.
    ''' </summary>
    Private mAnswer As DialogResult = DialogResult.OK

    Public Sub New()
        Directory.CreateDirectory(msStation)
        ' The plans and preferences are written with relative names, so the folder must be current
        ' first and the program reads them from it.
        Environment.CurrentDirectory = msStation
        WriteTestplan("Board.tpl", 4, "5.0,5.1,7.2,4.9")
        WriteTestplan("Single.tpl", 1, "5.0")
        File.WriteAllText("Preferences.upf", "<Preferences><User Name='op' Password='pw'/>" &
            "<RegisteredTestplan Path='Board.tpl' DefaultVariant='Normal'/><RegisteredTestplan Path='Single.tpl' DefaultVariant='Normal'/>" &
            "<RegisteredUUT Name='BRD0001' Description='Board' Testplan='1'/><RegisteredUUT Name='SGL0001' Description='Single' Testplan='2'/></Preferences>")
        ' The timer starts before frmMain is shown and the login runs, so any message box these
        ' steps raise is answered instead of blocking the constructor.
        mMessageBoxes.Start()
        Forms.frmMain.Show()
        Forms.frmLogin.txtUserName.Text = "op"
        Forms.frmLogin.txtPassword.Text = "pw"
        Forms.frmLogin.cmdOK.PerformClick()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' ToList copies the collection, which shrinks as forms close; Reverse closes forms that
        ' opened later, such as dialogs, before the forms under them.
        For Each f As Form In Application.OpenForms.Cast(Of Form)().Reverse().ToList()
            f.Close()
        Next
        mMessageBoxes.Dispose()
        Environment.CurrentDirectory = msSavedDirectory
        ' The working directory is restored first, because Windows does not delete a directory
        ' that is a process's current directory.
        Directory.Delete(msStation, True)
    End Sub

    ''' <summary>A testplan with two tests measuring a voltage (one value per position) against 4.5 to 5.5.</summary>
    Private Shared Sub WriteTestplan(ByVal sPath As String, ByVal nPositions As Integer, ByVal sVolts As String)
        Dim engine As New TestExecSLEngine.TestExecSL()
        engine.LoadTestplan("")
        Dim plan As TestExecSLEngine.EngPlan = engine.Testplan
        ' Adds the Extended variant chosen by SelectsAVariant.
        plan.AddVariant("Extended", "Normal")
        plan.Preference.ReportPass = True
        plan.Preference.ReportFail = True
        ' The naming loop runs over MultiUUTPaths.Count: for Board it names Slot1 to Slot4, and
        ' LoadsARegisteredTestplanFromTheListWithItsDefaultVariant expects "Slot3" on the third
        ' frame.
        If nPositions > 1 Then plan.Preference.ConfigureMultiUUT(nPositions)
        For nPosition As Integer = 1 To plan.Preference.MultiUUTPaths.Count
            plan.Preference.MultiUUTPaths.Item(nPosition).Name = "Slot" & nPosition
        Next
        ' Each test echoes the comma list, one value per position, and checks Result against 4.5
        ' to 5.5. For Board, 5.0, 5.1 and 4.9 are in range and position 3's 7.2 is not, so
        ' position 3 fails.
        For Each sTest As String In {"Supply", "Output"}
            Dim test = plan.Statements.Add(0, "test " & sTest)
            test.MultiUutControl = DorveTor.UutControl.UutControlAll
            Dim action = test.Actions.Add(0, "EchoString")
            action.Symbols.Item("Input").Value = sVolts
            Dim limit = action.Limits.Add("Result", DorveTor.LimitType.LimitMinMax)
            limit.Symbols.Item("Minimum").Value = 4.5
            limit.Symbols.Item("Maximum").Value = 5.5
        Next
        plan.Save(sPath)
    End Sub

    ''' <summary>Answers each message box that a job shows, keeping its text.</summary>
    Private Sub mMessageBoxes_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles mMessageBoxes.Tick
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
            ' Forms are matched by type name. Setting DialogResult on a modally shown form closes
            ' it with that result, after its caption has been recorded.
            If f.GetType().Name = "MessageBoxForm" Then
                mMessages.Add(f.Text)
                f.DialogResult = mAnswer
            End If
        Next
    End Sub

    Private Shared ReadOnly Property Main() As frmMain
        Get
            Return Forms.frmMain
        End Get
    End Property

    Private Shared ReadOnly Property Plan() As TestExecSLEngine.EngPlan
        Get
            Return Main.TestExecSL1.Testplan
        End Get
    End Property

    Private Shared Function Locals(ByVal sName As String, ByVal nPosition As Integer) As Object
        ' The symbol's value is an array indexed by position, so GetValue(2) reads position 2's
        ' entry.
        Return Main.TestExecSL1.SymbolTables("SequenceLocals").Symbols(sName).Value.GetValue(nPosition)
    End Function

    Private Shared Sub Raise(ByVal target As Object, ByVal sMethod As String, ByVal args As EventArgs)
        ' Calls a non-public instance method such as OnKeyDown, OnClick or OnLeave by name, as if
        ' the control had raised the event. A misspelt name leaves GetMethod returning Nothing,
        ' and the Invoke call then throws.
        target.GetType().GetMethod(sMethod, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(target, {args})
    End Sub

    ''' <summary>Presses the key; a run it starts goes on from the message loop, as the engine's run does.</summary>
    Private Shared Sub Press(ByVal key As Keys)
        Raise(Main, "OnKeyDown", New KeyEventArgs(key))
        ' Gives the key's queued work one pass of the message loop before the test reads the form.
        Application.DoEvents()
    End Sub

    Private Shared Sub LoadBoard()
        Forms.frmLoadTestplan.StartSelection()
        ' Index 0 is the first registered plan, and the tests that call this expect Board.
        Forms.frmLoadTestplan.lstTestplans.SelectedIndex = 0
        Forms.frmLoadTestplan.cmdOK.PerformClick()
    End Sub

    <Fact>
    Public Sub LoginEnablesLoadingAndAWrongPasswordIsRefused()
        Assert.True(Main.cmdLoadTestplan.Enabled)
        Assert.True(Main.TestExecSL1.Security.IsAUserLoggedIn())
        ' Logging in again with a wrong password leaves no user logged in and records exactly one
        ' error.
        Main.cmdLogin.PerformClick()
        Forms.frmLogin.txtPassword.Text = "wrong"
        Forms.frmLogin.cmdOK.PerformClick()
        Assert.False(Main.TestExecSL1.Security.IsAUserLoggedIn())
        Assert.Equal(1, Forms.frmErrorDialog.ErrorCount)
    End Sub

    <Fact>
    Public Sub LoadsARegisteredTestplanFromTheListWithItsDefaultVariant()
        LoadBoard()
        Assert.Equal("Board", Forms.frmLoadTestplan.txtCurrentTestplanName.Text)
        Assert.Equal("Normal", Plan.SelectedVariant)
        Assert.True(Main.fraUut(4).Visible)
        Assert.False(Main.fraUut(5).Visible)
        Assert.Equal("Slot3", Main.fraUut(3).Text)
        Assert.True(Main.cmdRun.Enabled)
    End Sub

    <Fact>
    Public Sub ABarCodeLoadsTheTestplanOfItsUutAndAWrongLengthOrUnknownRevisionIsRefused()
        ' A bare seven-character name is refused and no plan is loaded. In a full code, the first
        ' seven characters pick the UUT and the rest become position 1's serial number, e.g.
        ' "SGL0001" plus "123456789" loads Single.tpl.
        Main.HandleBarCode("SGL0001")
        Assert.Equal(1, Forms.frmErrorDialog.ErrorCount)
        Assert.Equal(DorveTor.TestplanState.NoTestplan, CType(Plan.State, DorveTor.TestplanState))
        Main.HandleBarCode("BRD9999123456789")
        Assert.StartsWith("45104", Forms.frmErrorDialog.rtbErrors.Lines(2))
        Assert.Contains("BRD9999", Forms.frmErrorDialog.rtbErrors.Text)
        Assert.True(Main.medBarCode.Enabled)
        Assert.Equal("", Main.medBarCode.CtlText)
        Main.HandleBarCode("SGL0001123456789")
        Assert.EndsWith("Single.tpl", Plan.Path)
        Assert.Equal("123456789", Main.txtUutSn(1).Text)
    End Sub

    <Fact>
    Public Sub SelectsAVariant()
        LoadBoard()
        Forms.frmSelectVariant.Show()
        Forms.frmSelectVariant.lstVariant.SelectedItem = "Extended"
        Forms.frmSelectVariant.cmdOK.PerformClick()
        Assert.Equal("Extended", Plan.SelectedVariant)
        Assert.Contains("Extended", Main.staDescriptions.Items(2).Text)
    End Sub

    <Fact>
    Public Sub PositionsAreEnabledAndSerialNumbersWrittenToTheEngine()
        LoadBoard()
        ' Each click toggles position 2's flag in the engine: 0 to 1, then back to 0.
        Raise(Main.chkUutEnable(2), "OnClick", EventArgs.Empty)
        Assert.Equal(1, Locals("UutXoutFlags", 2))
        Raise(Main.chkUutEnable(2), "OnClick", EventArgs.Empty)
        Assert.Equal(0, Locals("UutXoutFlags", 2))
        Main.txtUutSn(3).Text = "SN3"
        ' Leaving the box is what writes its text into the engine's serial-number array.
        Raise(Main.txtUutSn(3), "OnLeave", EventArgs.Empty)
        Assert.Equal("SN3", Locals("UutSerialNumbers", 3))
        Main.cmdClearAllSerialNumbers.PerformClick()
        Assert.Equal("", Locals("UutSerialNumbers", 3))
    End Sub

    <Fact>
    Public Sub AnEmptySerialNumberLeavesThePositionOutAndAnInvalidOneIsRefused()
        LoadBoard()
        Main.txtUutSn(2).Text = "empty"
        Raise(Main.txtUutSn(2), "OnLeave", EventArgs.Empty)
        Assert.Equal(CheckState.Unchecked, Main.chkUutEnable(2).CheckState)
        Main.txtUutSn(3).Text = "InvalidUut"
        Raise(Main.txtUutSn(3), "OnLeave", EventArgs.Empty)
        Assert.Equal(1, Forms.frmErrorDialog.ErrorCount)
        Assert.Equal("", Locals("UutSerialNumbers", 3))
    End Sub

    <Fact>
    Public Sub RunShowsTheResultOfEachPositionAndOfTheRun()
        LoadBoard()
        ' This click takes position 4 out, so it shows "Not run". Positions 1 and 2 pass and
        ' position 3 fails on 7.2, which gives "2 Passed, 1 Failed".
        Raise(Main.chkUutEnable(4), "OnClick", EventArgs.Empty)
        Press(Keys.F5)
        Assert.Equal("Passed", Main.rtbUutStatus(1).Text)
        Assert.Equal("Failed", Main.rtbUutStatus(3).Text)
        Assert.Equal("Not run", Main.rtbUutStatus(4).Text)
        Assert.Equal("2 Passed, 1 Failed", Main.rtbSystemStatus.Text)
        ' The "0:00:0" prefix holds only for a run shorter than ten seconds.
        Assert.Contains("Total test time: 0:00:0", Main.rtbReport.Text)
        Assert.Contains(CStr(Plan.History.TestedUUTCount), Main.staStats.Items(2).Text)
    End Sub

    <Fact>
    Public Sub TheReportOfTheChosenPositionIsShown()
        LoadBoard()
        Press(Keys.F5)
        ' Choosing position 3 shows only its report: its failing 7.2 is present and position 2's
        ' 5.1 is not.
        Main.optReport(3).Checked = True
        Assert.Contains("Result = 7.2 failed", Main.rtbReport.Text)
        Assert.DoesNotContain("5.1", Main.rtbReport.Text)
    End Sub

    <Fact>
    Public Sub StopAndAbortEndTheRunAfterTheCurrentTest()
        LoadBoard()
        ' F7 is pressed from AfterTestDone, so the stop lands after the first test and
        ' CurrentTestCount is 1. The handler is removed so that only Shift+F7 acts in the second
        ' run.
        Dim stopAfterTest As AxHPTestExecSL.DTestExecSLEvents_AfterTestDoneEventHandler = Sub() Press(Keys.F7)
        AddHandler Main.TestExecSL1.AfterTestDone, stopAfterTest
        Press(Keys.F5)
        RemoveHandler Main.TestExecSL1.AfterTestDone, stopAfterTest
        Assert.Equal(DorveTor.TestplanState.TestplanStopped, CType(Plan.State, DorveTor.TestplanState))
        Assert.Equal(1, Plan.CurrentTestCount)
        ' The run and each position it cut short are incomplete; a failed position stays failed.
        Assert.Equal("Aborted", Main.rtbSystemStatus.Text)
        Assert.Equal("Aborted", Main.rtbUutStatus(1).Text)
        Assert.Equal("Failed", Main.rtbUutStatus(3).Text)
        ' Shift+F7 ends the run in TestplanAbort rather than TestplanStopped, and the Run button
        ' is enabled again afterwards.
        AddHandler Main.TestExecSL1.AfterTestDone, Sub() Press(Keys.F7 Or Keys.Shift)
        Press(Keys.F5)
        Assert.Equal(DorveTor.TestplanState.TestplanAbort, CType(Plan.State, DorveTor.TestplanState))
        Assert.Equal("Aborted", Main.rtbSystemStatus.Text)
        Assert.True(Main.cmdRun.Enabled)
    End Sub

    <Fact>
    Public Sub ARunPausedOnASingleUutContinues()
        Main.HandleBarCode("SGL0001123456789")
        ' Pausing after the first test leaves Supply in the report and turns the Run button into
        ' Continue. The second F5 then finishes the run as passed, with no errors.
        Dim pause As AxHPTestExecSL.DTestExecSLEvents_AfterTestDoneEventHandler = Sub() Plan.Pause()
        AddHandler Main.TestExecSL1.AfterTestDone, pause
        Press(Keys.F5)
        RemoveHandler Main.TestExecSL1.AfterTestDone, pause
        Assert.Equal(DorveTor.TestplanState.TestplanPaused, CType(Plan.State, DorveTor.TestplanState))
        Assert.Equal("&Continue", Main.cmdRun.Text)
        Assert.Contains("Supply", Main.rtbReport.Text)
        Press(Keys.F5)
        Assert.Equal(DorveTor.TestplanState.TestplanPassed, CType(Plan.State, DorveTor.TestplanState))
        Assert.Equal("Passed", Main.rtbUutStatus(1).Text)
        Assert.Equal(0, Forms.frmErrorDialog.ErrorCount)
    End Sub

    <Fact>
    Public Sub ExitWarnsWhileRunningAndCancelKeepsTheProgram()
        LoadBoard()
        ' With Cancel as the answer, the exit clicked during the run shows two message boxes and
        ' the program stays open. With OK, the same click closes every form.
        mAnswer = DialogResult.Cancel
        Dim tryExit As AxHPTestExecSL.DTestExecSLEvents_AfterTestDoneEventHandler = Sub() Main.cmdCyreLinExit.PerformClick()
        AddHandler Main.TestExecSL1.AfterTestDone, tryExit
        Press(Keys.F5)
        RemoveHandler Main.TestExecSL1.AfterTestDone, tryExit
        Assert.Equal(2, mMessages.Count)
        Assert.True(Main.Visible)
        mAnswer = DialogResult.OK
        Main.cmdCyreLinExit.PerformClick()
        Assert.Empty(Application.OpenForms)
    End Sub

End Class
