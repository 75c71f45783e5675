Imports CyrelinControlApp

''' <summary>
''' Each job of "Execute Selected Options", run as a user runs it: check the options, click the
''' button, wait for the option's colour, read the status list.
''' </summary>
Public Class FormJobsTests
    Implements IDisposable

    ''' <summary>
    ''' Captured when the instance is created, before the constructor moves the working directory,
    ''' so that Dispose can put it back for the next test.
    ''' </summary>
    Private ReadOnly startDir As String = Environment.CurrentDirectory
    Private ReadOnly form As FrmExampleCyrelinCtlApp

    ''' <summary>
    ''' The working directory is changed before the form is built and shown, and the later tests
    ''' build paths such as SupportFiles\missing.tpa from Environment.CurrentDirectory, so they
    ''' resolve under the bin folder.
    ''' </summary>
    Public Sub New()
        ' The program runs from its install folder, <InstallDir>\Examples\CyrelinControlApp\bin.
        Environment.CurrentDirectory = Path.Combine(Path.GetDirectoryName(Me.GetType().Assembly.Location), "Examples", "CyrelinControlApp", "bin")
        form = New FrmExampleCyrelinCtlApp()
        form.Show()
    End Sub

    ''' <summary>
    ''' xUnit makes a new instance for each test and calls Dispose after it, so each test gets a
    ''' fresh form; the directory is restored only after the form is gone.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        form.Close()
        form.Dispose()
        Environment.CurrentDirectory = startDir
    End Sub

    ''' <summary>
    ''' Controls.Find with True also searches nested containers. Index (0) throws if no control has
    ''' the name, and CType throws if the control is of another type.
    ''' </summary>
    Private Function Ctl(Of T As Control)(name As String) As T
        Return CType(form.Controls.Find(name, True)(0), T)
    End Function

    ''' <summary>Checks the options, clicks the button and waits until the last option is coloured; returns the status lines.</summary>
    Private Function Run(ParamArray options() As String) As String
        ' Boxes are only ever set to checked here, so a box checked by an earlier Run stays
        ' checked unless the test clears it, as AListingThatCanNotBeWrittenUnloadsThePlan does.
        For Each o In options
            Ctl(Of CheckBox)(o).Checked = True
        Next
        Ctl(Of Button)("btnCreate").PerformClick()
        ' Only the last option is polled, so the wait ends as soon as that box leaves Gray. An
        ' empty options array makes the index -1 and throws.
        Dim last = Ctl(Of CheckBox)(options(options.Length - 1))
        Dim deadline = DateTime.Now.AddSeconds(60)
        ' DoEvents pumps this thread's messages so the form's handlers and timers can run while
        ' the test waits. After 60 seconds the loop gives up, and the caller's colour assertion
        ' then fails with the status text.
        While last.BackColor = Color.Gray AndAlso DateTime.Now < deadline
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        End While
        ' Joining with LF lets the callers search the whole list with Contains, EndsWith and
        ' IndexOf.
        Return String.Join(vbLf, Ctl(Of ListBox)("StatusListBox").Items.Cast(Of Object)())
    End Function

    Private Sub AssertGreen(box As String, status As String)
        Assert.True(Ctl(Of CheckBox)(box).BackColor = Color.Green, box & " is not green:" & vbLf & status)
    End Sub

    <Fact>
    Public Sub CreateTestplanBuildsSavesAndValidatesTheFullExample()
        Dim status = Run("CreateTestplanCheckBox")
        AssertGreen("CreateTestplanCheckBox", status)
        Assert.True(File.Exists(Ctl(Of TextBox)("txtSaveTestplan").Text))
    End Sub

    <Fact>
    Public Sub CreateSimpleTestplanSavesAThousandStatements()
        Dim status = Run("CreateSimpleTestplanCheckBox")
        AssertGreen("CreateSimpleTestplanCheckBox", status)
        ' Split gives one more piece than there are occurrences of "<Statement ": 1000 statements
        ' give 1001 pieces, hence the - 1.
        Assert.Equal(1000, File.ReadAllText(Ctl(Of TextBox)("txtSaveTestplan").Text).Split({"<Statement "}, StringSplitOptions.None).Length - 1)
    End Sub

    <Fact>
    Public Sub CreateThreadedTestplanValidatesItsStatementsAndTests()
        Dim status = Run("CreateThreadedTestplanCheckBox")
        AssertGreen("CreateThreadedTestplanCheckBox", status)
    End Sub

    <Fact>
    Public Sub ListingWritesTheLoadedPlan()
        Dim status = Run("CreateTestplanCheckBox", "TestplanListingCheckbox")
        AssertGreen("TestplanListingCheckbox", status)
        Dim listing = File.ReadAllText(Ctl(Of TextBox)("ListingFileName").Text)
        Assert.Contains("Sequence Name: Seq1", listing)
        Assert.Contains("Limits exist for parameter :Return Value", listing)
    End Sub

    <Fact>
    Public Sub AListingThatCanNotBeWrittenUnloadsThePlan()
        Run("CreateTestplanCheckBox")
        ' Clearing the box keeps the next Run from creating the plan again, so only the listing
        ' job runs on the plan that is already loaded.
        Ctl(Of CheckBox)("CreateTestplanCheckBox").Checked = False
        Ctl(Of TextBox)("ListingFileName").Text = Path.Combine(Environment.CurrentDirectory, "missing", "listing.txt")
        ' The error box runs modally and is closed once it shows.
        WhenADialogOpens(Sub(box) box.Close())
        ' The dialog handler is set before Run because Run blocks in its DoEvents loop, and the
        ' timer has to tick inside that loop to close the modal box.
        Dim status = Run("TestplanListingCheckbox")
        Assert.True(Ctl(Of CheckBox)("TestplanListingCheckbox").BackColor = Color.Red, status)
        ' EndsWith checks the final status line, which the job writes last.
        Assert.EndsWith("AfterTestplanUnload.", status)
    End Sub

    <Fact>
    Public Sub ValidateListingComparesWithTheGoldListing()
        Dim status = Run("CreateThreadedTestplanCheckBox", "TestplanListingCheckbox", "ValidateListingCheckBox")
        AssertGreen("ValidateListingCheckBox", status)
    End Sub

    <Fact>
    Public Sub ExecuteRunsThePlanAndReportsTheEventsInOrder()
        Dim status = Run("CreateTestplanCheckBox", "ExecuteCheckBox")
        AssertGreen("ExecuteCheckBox", status)
        Dim order = {"AdviseClearReport called.", "BeforeTestplanBegin", "UserDefinedMessage. Id : 10000 Message : Hello",
                     "BeforeSubSequenceBegin for sequence : Seq1", "AfterSubSequenceEnd : Seq1", "All Events executed properly."}
        ' Each search starts where the previous line was found, so a line that appears only before
        ' its predecessor returns -1 and fails the order check.
        Dim at = 0
        For Each line In order
            at = status.IndexOf(line, at)
            Assert.True(at >= 0, line & " missing or out of order:" & vbLf & status)
        Next
    End Sub

    <Fact>
    Public Sub ExecuteRefusesATestplanThatCanNotBeLoaded()
        ' With no create option checked, Execute has to load the plan from this path.
        Ctl(Of TextBox)("txtSaveTestplan").Text = Path.Combine(Environment.CurrentDirectory, "SupportFiles", "missing.tpa")
        Dim status = Run("ExecuteCheckBox")
        Assert.True(Ctl(Of CheckBox)("ExecuteCheckBox").BackColor = Color.Red, status)
        Assert.Contains("missing.tpa could not be loaded.", status)
    End Sub

    <Fact>
    Public Sub StressTestRunsFiveTimesOnTheTimer()
        ' A click before, without the stress test, must not make each tick run the loop twice.
        Run("CreateTestplanCheckBox")
        Dim status = Run("StressTestCheckBox")
        AssertGreen("StressTestCheckBox", status)
        ' As with the statement count, 5 passes split the text into 6 pieces.
        Assert.Equal(5, status.Split({"Testplan passed!"}, StringSplitOptions.None).Length - 1)
        Assert.Equal(1, status.Split({"ExecuteStressTest executed properly."}, StringSplitOptions.None).Length - 1)
    End Sub

    <Fact>
    Public Sub BrowseFillsTheTextBoxWithTheFileChosen()
        ' The file dialog runs modally; once it shows, a name is typed into it and its Open button pressed.
        WhenADialogOpens(
            Sub(dialog)
                ' The GetType Is test excludes subclasses of ComboBox, so only a plain ComboBox
                ' with empty text is chosen; First throws if there is none.
                Descendants(dialog).OfType(Of ComboBox)().First(Function(c) c.GetType() Is GetType(ComboBox) AndAlso c.Text = "").Text = "systemdemo.ust"
                CType(dialog.AcceptButton, Button).PerformClick()
            End Sub)
        ' The click does not return while the modal dialog is open, which is why the handler is
        ' registered first.
        Ctl(Of Button)("btnFixTopoFile").PerformClick()
        Assert.EndsWith("SupportFiles\systemdemo.ust", Ctl(Of TextBox)("txtFixTopoFile").Text)
    End Sub

    ''' <summary>Runs act, on a timer, on the first form besides the program's own that opens: a modal dialog.</summary>
    Private Sub WhenADialogOpens(act As Action(Of Form))
        ' A Windows Forms timer ticks on the UI thread through the message loop, so it fires
        ' inside a modal dialog's loop or inside Run's DoEvents loop. It stops before calling act,
        ' so act runs once.
        Dim wait As New Timer With {.Interval = 200}
        AddHandler wait.Tick,
            Sub()
                ' OpenForms also holds the program's own form, so the first other form counts as
                ' the dialog; until one appears the tick just returns.
                Dim dialog = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f IsNot form)
                If dialog Is Nothing Then Return
                wait.Stop()
                act(dialog)
            End Sub
        wait.Start()
    End Sub

    ''' <summary>
    ''' Depth-first and pre-order: each control is yielded before its children, one recursive
    ''' iterator per level.
    ''' </summary>
    Private Shared Iterator Function Descendants(parent As Control) As IEnumerable(Of Control)
        For Each c As Control In parent.Controls
            Yield c
            For Each d In Descendants(c)
                Yield d
            Next
        Next
    End Function

End Class
