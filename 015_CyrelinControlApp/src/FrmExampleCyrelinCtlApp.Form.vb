' Builds a form that collects a fixture topology file, a datalog folder, a testplan path and a
' listing filename, then runs the ticked options through the hidden test-executive control. On
' load, the defaults are built from the current working directory, so the form expects to start in
' the example's bin folder. The Execute button greys the checkboxes, disables the controls and
' clears the status list. It then runs each checked option in a fixed order, starting a one-second
' timer for the stress test. Closing the form unloads the control's testplan.
Imports System.Security.AccessControl
Imports System.Collections.Generic
Imports System.Threading
Imports System.Windows.Forms
Imports AxHPTestExecSL

Partial Public Class FrmExampleCyrelinCtlApp
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmExampleCyrelinCtlApp))
        Me.btnCreate = New System.Windows.Forms.Button
        Me.txtFixTopoFile = New System.Windows.Forms.TextBox
        Me.lblFixTopoFile = New System.Windows.Forms.Label
        Me.btnFixTopoFile = New System.Windows.Forms.Button
        Me.dlgFixTopoOpen = New System.Windows.Forms.OpenFileDialog
        Me.btnDataLogDir = New System.Windows.Forms.Button
        Me.lblDataLogDir = New System.Windows.Forms.Label
        Me.txtDataLogDir = New System.Windows.Forms.TextBox
        Me.dlgDataLogDir = New System.Windows.Forms.FolderBrowserDialog
        Me.btnSaveTestplan = New System.Windows.Forms.Button
        Me.lblSaveTestplan = New System.Windows.Forms.Label
        Me.txtSaveTestplan = New System.Windows.Forms.TextBox
        Me.dlgSaveTestplan = New System.Windows.Forms.OpenFileDialog
        Me.CreateTestplanCheckBox = New System.Windows.Forms.CheckBox
        Me.TestplanListingCheckbox = New System.Windows.Forms.CheckBox
        Me.ExecuteCheckBox = New System.Windows.Forms.CheckBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.CreateThreadedTestplanCheckBox = New System.Windows.Forms.CheckBox
        Me.CreateSimpleTestplanCheckBox = New System.Windows.Forms.CheckBox
        Me.StressTestCheckBox = New System.Windows.Forms.CheckBox
        Me.ExcelCheckBox = New System.Windows.Forms.CheckBox
        Me.ValidateListingCheckBox = New System.Windows.Forms.CheckBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.ListingFileName = New System.Windows.Forms.TextBox
        Me.StatusListBox = New System.Windows.Forms.ListBox
        Me.dlgSaveListing = New System.Windows.Forms.SaveFileDialog
        Me.btnSaveListing = New System.Windows.Forms.Button
        Me.Label2 = New System.Windows.Forms.Label
        Me.cyrelin1 = New AxHPTestExecSL.AxTestExecSL
        Me.GroupBox1.SuspendLayout()
        CType(Me.cyrelin1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnCreate
        '
        Me.btnCreate.Location = New System.Drawing.Point(449, 16)
        Me.btnCreate.Name = "btnCreate"
        Me.btnCreate.Size = New System.Drawing.Size(79, 56)
        Me.btnCreate.TabIndex = 1
        Me.btnCreate.Text = "Execute Selected Options"
        '
        'txtFixTopoFile
        '
        Me.txtFixTopoFile.Location = New System.Drawing.Point(32, 80)
        Me.txtFixTopoFile.Name = "txtFixTopoFile"
        Me.txtFixTopoFile.Size = New System.Drawing.Size(460, 20)
        Me.txtFixTopoFile.TabIndex = 2
        '
        'lblFixTopoFile
        '
        Me.lblFixTopoFile.Location = New System.Drawing.Point(24, 56)
        Me.lblFixTopoFile.Name = "lblFixTopoFile"
        Me.lblFixTopoFile.Size = New System.Drawing.Size(153, 20)
        Me.lblFixTopoFile.TabIndex = 3
        Me.lblFixTopoFile.Text = "Fixture Topology File"
        '
        'btnFixTopoFile
        '
        Me.btnFixTopoFile.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.btnFixTopoFile.Location = New System.Drawing.Point(496, 80)
        Me.btnFixTopoFile.Name = "btnFixTopoFile"
        Me.btnFixTopoFile.Size = New System.Drawing.Size(63, 20)
        Me.btnFixTopoFile.TabIndex = 4
        Me.btnFixTopoFile.Text = "Browse..."
        '
        'btnDataLogDir
        '
        Me.btnDataLogDir.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.btnDataLogDir.Location = New System.Drawing.Point(496, 136)
        Me.btnDataLogDir.Name = "btnDataLogDir"
        Me.btnDataLogDir.Size = New System.Drawing.Size(63, 20)
        Me.btnDataLogDir.TabIndex = 7
        Me.btnDataLogDir.Text = "Browse..."
        '
        'lblDataLogDir
        '
        Me.lblDataLogDir.Location = New System.Drawing.Point(24, 112)
        Me.lblDataLogDir.Name = "lblDataLogDir"
        Me.lblDataLogDir.Size = New System.Drawing.Size(153, 20)
        Me.lblDataLogDir.TabIndex = 6
        Me.lblDataLogDir.Text = "Datalog Directory"
        '
        'txtDataLogDir
        '
        Me.txtDataLogDir.Location = New System.Drawing.Point(32, 136)
        Me.txtDataLogDir.Name = "txtDataLogDir"
        Me.txtDataLogDir.Size = New System.Drawing.Size(460, 20)
        Me.txtDataLogDir.TabIndex = 5
        '
        'btnSaveTestplan
        '
        Me.btnSaveTestplan.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.btnSaveTestplan.Location = New System.Drawing.Point(496, 192)
        Me.btnSaveTestplan.Name = "btnSaveTestplan"
        Me.btnSaveTestplan.Size = New System.Drawing.Size(63, 20)
        Me.btnSaveTestplan.TabIndex = 10
        Me.btnSaveTestplan.Text = "Browse..."
        '
        'lblSaveTestplan
        '
        Me.lblSaveTestplan.Location = New System.Drawing.Point(24, 168)
        Me.lblSaveTestplan.Name = "lblSaveTestplan"
        Me.lblSaveTestplan.Size = New System.Drawing.Size(293, 20)
        Me.lblSaveTestplan.TabIndex = 9
        Me.lblSaveTestplan.Text = "Save (Create) or Open (Listing & Execution) Testplan"
        '
        'txtSaveTestplan
        '
        Me.txtSaveTestplan.Location = New System.Drawing.Point(32, 192)
        Me.txtSaveTestplan.Name = "txtSaveTestplan"
        Me.txtSaveTestplan.Size = New System.Drawing.Size(460, 20)
        Me.txtSaveTestplan.TabIndex = 8
        '
        'CreateTestplanCheckBox
        '
        Me.CreateTestplanCheckBox.AutoSize = True
        Me.CreateTestplanCheckBox.Location = New System.Drawing.Point(16, 16)
        Me.CreateTestplanCheckBox.Name = "CreateTestplanCheckBox"
        Me.CreateTestplanCheckBox.Size = New System.Drawing.Size(101, 17)
        Me.CreateTestplanCheckBox.TabIndex = 12
        Me.CreateTestplanCheckBox.Text = "Create Testplan"
        '
        'TestplanListingCheckbox
        '
        Me.TestplanListingCheckbox.AutoSize = True
        Me.TestplanListingCheckbox.Location = New System.Drawing.Point(16, 48)
        Me.TestplanListingCheckbox.Name = "TestplanListingCheckbox"
        Me.TestplanListingCheckbox.Size = New System.Drawing.Size(100, 17)
        Me.TestplanListingCheckbox.TabIndex = 13
        Me.TestplanListingCheckbox.Text = "Testplan Listing"
        '
        'ExecuteCheckBox
        '
        Me.ExecuteCheckBox.AutoSize = True
        Me.ExecuteCheckBox.Location = New System.Drawing.Point(126, 48)
        Me.ExecuteCheckBox.Name = "ExecuteCheckBox"
        Me.ExecuteCheckBox.Size = New System.Drawing.Size(109, 17)
        Me.ExecuteCheckBox.TabIndex = 14
        Me.ExecuteCheckBox.Text = "Execute Testplan"
        '
        'GroupBox1
        '
        Me.GroupBox1.AutoSize = True
        Me.GroupBox1.Controls.Add(Me.CreateThreadedTestplanCheckBox)
        Me.GroupBox1.Controls.Add(Me.CreateSimpleTestplanCheckBox)
        Me.GroupBox1.Controls.Add(Me.StressTestCheckBox)
        Me.GroupBox1.Controls.Add(Me.ExcelCheckBox)
        Me.GroupBox1.Controls.Add(Me.ValidateListingCheckBox)
        Me.GroupBox1.Controls.Add(Me.ExecuteCheckBox)
        Me.GroupBox1.Controls.Add(Me.CreateTestplanCheckBox)
        Me.GroupBox1.Controls.Add(Me.TestplanListingCheckbox)
        Me.GroupBox1.Controls.Add(Me.btnCreate)
        Me.GroupBox1.Location = New System.Drawing.Point(31, 289)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(534, 116)
        Me.GroupBox1.TabIndex = 15
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Options"
        '
        'CreateThreadedTestplanCheckBox
        '
        Me.CreateThreadedTestplanCheckBox.AutoSize = True
        Me.CreateThreadedTestplanCheckBox.Location = New System.Drawing.Point(277, 16)
        Me.CreateThreadedTestplanCheckBox.Name = "CreateThreadedTestplanCheckBox"
        Me.CreateThreadedTestplanCheckBox.Size = New System.Drawing.Size(150, 17)
        Me.CreateThreadedTestplanCheckBox.TabIndex = 18
        Me.CreateThreadedTestplanCheckBox.Text = "Create Threaded Testplan"
        Me.CreateThreadedTestplanCheckBox.UseVisualStyleBackColor = True
        '
        'CreateSimpleTestplanCheckBox
        '
        Me.CreateSimpleTestplanCheckBox.AutoSize = True
        Me.CreateSimpleTestplanCheckBox.Location = New System.Drawing.Point(126, 16)
        Me.CreateSimpleTestplanCheckBox.Name = "CreateSimpleTestplanCheckBox"
        Me.CreateSimpleTestplanCheckBox.Size = New System.Drawing.Size(135, 17)
        Me.CreateSimpleTestplanCheckBox.TabIndex = 17
        Me.CreateSimpleTestplanCheckBox.Text = "Create Simple Testplan"
        Me.CreateSimpleTestplanCheckBox.UseVisualStyleBackColor = True
        '
        'StressTestCheckBox
        '
        Me.StressTestCheckBox.AutoSize = True
        Me.StressTestCheckBox.Location = New System.Drawing.Point(126, 80)
        Me.StressTestCheckBox.Name = "StressTestCheckBox"
        Me.StressTestCheckBox.Size = New System.Drawing.Size(76, 17)
        Me.StressTestCheckBox.TabIndex = 16
        Me.StressTestCheckBox.Text = "StressTest"
        Me.StressTestCheckBox.UseVisualStyleBackColor = True
        '
        'ExcelCheckBox
        '
        Me.ExcelCheckBox.AutoSize = True
        Me.ExcelCheckBox.Location = New System.Drawing.Point(277, 48)
        Me.ExcelCheckBox.Name = "ExcelCheckBox"
        Me.ExcelCheckBox.Size = New System.Drawing.Size(52, 17)
        Me.ExcelCheckBox.TabIndex = 15
        Me.ExcelCheckBox.Text = "Excel"
        Me.ExcelCheckBox.UseVisualStyleBackColor = True
        '
        'ValidateListingCheckBox
        '
        Me.ValidateListingCheckBox.AutoSize = True
        Me.ValidateListingCheckBox.BackColor = System.Drawing.SystemColors.Control
        Me.ValidateListingCheckBox.Location = New System.Drawing.Point(16, 80)
        Me.ValidateListingCheckBox.Name = "ValidateListingCheckBox"
        Me.ValidateListingCheckBox.Size = New System.Drawing.Size(97, 17)
        Me.ValidateListingCheckBox.TabIndex = 0
        Me.ValidateListingCheckBox.Text = "Validate Listing"
        Me.ValidateListingCheckBox.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(24, 232)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(408, 20)
        Me.Label1.TabIndex = 17
        Me.Label1.Text = "Testplan Listing Filename (Only needed if testplan listing is selected)"
        '
        'ListingFileName
        '
        Me.ListingFileName.Location = New System.Drawing.Point(32, 256)
        Me.ListingFileName.Name = "ListingFileName"
        Me.ListingFileName.Size = New System.Drawing.Size(460, 20)
        Me.ListingFileName.TabIndex = 16
        '
        'StatusListBox
        '
        Me.StatusListBox.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.StatusListBox.HorizontalScrollbar = True
        Me.StatusListBox.Location = New System.Drawing.Point(32, 411)
        Me.StatusListBox.Name = "StatusListBox"
        Me.StatusListBox.Size = New System.Drawing.Size(536, 212)
        Me.StatusListBox.TabIndex = 19
        '
        'btnSaveListing
        '
        Me.btnSaveListing.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.btnSaveListing.Location = New System.Drawing.Point(496, 256)
        Me.btnSaveListing.Name = "btnSaveListing"
        Me.btnSaveListing.Size = New System.Drawing.Size(63, 20)
        Me.btnSaveListing.TabIndex = 20
        Me.btnSaveListing.Text = "Browse..."
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(32, 8)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(464, 40)
        Me.Label2.TabIndex = 21
        Me.Label2.Text = "This application requires that you modify the Preferences.upf file so that the system.ust file is set to :  <InstallDir>\Examples\CyrelinControlApp\bin\SupportFiles\systemdemo.ust, where <InstallDir> = "
        '
        'cyrelin1
        '
        Me.cyrelin1.Enabled = True
        Me.cyrelin1.Location = New System.Drawing.Point(567, -1)
        Me.cyrelin1.Name = "cyrelin1"
        Me.cyrelin1.OcxState = CType(resources.GetObject("cyrelin1.OcxState"), System.Windows.Forms.AxHost.State)
        Me.cyrelin1.Size = New System.Drawing.Size(40, 40)
        Me.cyrelin1.TabIndex = 11
        Me.cyrelin1.Visible = False
        '
        'FrmExampleCyrelinCtlApp
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(618, 646)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.btnSaveListing)
        Me.Controls.Add(Me.StatusListBox)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.ListingFileName)
        Me.Controls.Add(Me.txtSaveTestplan)
        Me.Controls.Add(Me.txtDataLogDir)
        Me.Controls.Add(Me.txtFixTopoFile)
        Me.Controls.Add(Me.cyrelin1)
        Me.Controls.Add(Me.btnSaveTestplan)
        Me.Controls.Add(Me.lblSaveTestplan)
        Me.Controls.Add(Me.btnDataLogDir)
        Me.Controls.Add(Me.lblDataLogDir)
        Me.Controls.Add(Me.btnFixTopoFile)
        Me.Controls.Add(Me.lblFixTopoFile)
        Me.Controls.Add(Me.GroupBox1)
        Me.Name = "FrmExampleCyrelinCtlApp"
        Me.Text = "Example CyreLin Control App"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.cyrelin1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

#Region "Private Variables"

    ' location of examples for dot NET

#End Region ' Private Variables

#Region "Global Variables"

#End Region ' Global Variables

#Region "Form Event Processing"

    ''' <summary>
    ''' Clean up on form closing
    ''' </summary>
    Private Sub FrmExampleCyrelinCtlApp_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' This runs on every close, including when no option was ever run.
        cyrelin1.UnloadTestplan()
    End Sub

    ''' <summary>
    ''' Setup initial defaults for the form.
    ''' </summary>
    Private Sub FrmExampleCyrelinCtlApp_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' setup the defaults for the Fixture File Topology File
        localPath = System.Environment.CurrentDirectory
        ' The trailing backslash lets the defaults below be built by plain concatenation, e.g.
        ' "<InstallDir>\Examples\CyrelinControlApp\bin" becomes "...\bin\SupportFiles\" and then
        ' "...\bin\SupportFiles\fixturedemo.ust".
        localPath += "\SupportFiles\"
        dlgFixTopoOpen.InitialDirectory = localPath
        dlgFixTopoOpen.Filter = "Topology Files(*.ust)|*.ust|All files (*.*)|*.*"
        txtFixTopoFile.Text = dlgFixTopoOpen.InitialDirectory + "fixturedemo.ust"

        ' setup default for Datalog Directory
        dlgDataLogDir.RootFolder = System.Environment.SpecialFolder.MyComputer
        ' SelectedPath keeps localPath's trailing backslash, so the text box gets
        ' "...\SupportFiles\LogFiles" with no trailing separator.
        dlgDataLogDir.SelectedPath = localPath
        txtDataLogDir.Text = dlgDataLogDir.SelectedPath + "LogFiles"

        ' setup default for the SaveTestplan location
        dlgSaveTestplan.InitialDirectory = localPath
        ' Filter strings are description|pattern pairs, and the first pair is the one shown when
        ' the dialog opens.
        dlgSaveTestplan.Filter = "Testplan Files(*.tpa)|*.tpa|All files (*.*)|*.*"
        txtSaveTestplan.Text = dlgSaveTestplan.InitialDirectory + "exampleTestplan.tpa"

        ' setup default testplan listing filename
        dlgSaveListing.InitialDirectory = localPath
        dlgSaveListing.Filter = "All files (*.*)|*.*"
        ListingFileName.Text = dlgSaveListing.InitialDirectory + "testplanListing.txt"

        ' Create a relative path to where the examples are located
        dotNetActions = System.Environment.CurrentDirectory
        ' Assumes the working directory is <InstallDir>\Examples\CyrelinControlApp\bin; cutting the
        ' 22 characters "\CyrelinControlApp\bin" leaves <InstallDir>\Examples. A shorter path makes
        ' Remove throw and Load fails.
        dotNetActions = dotNetActions.Remove(dotNetActions.Length - 22, 22) + "\ActionProjects\DotNet\"

        ' Create a message for the notification label showing the install directory
        Dim installDir As String = System.Environment.CurrentDirectory
        ' The 30 characters cut are "Examples\CyrelinControlApp\bin", so the shown install directory
        ' keeps its trailing backslash. This works only when run from that bin folder.
        installDir = installDir.Remove(installDir.Length - 30, 30)
        ' The designer text ends at "<InstallDir> =", so the install directory is appended here at
        ' run time.
        Label2.Text = "This application requires that you modify the Preferences.upf file " +
                      "so that the system.ust file is set to :  <InstallDir>\Examples\CyrelinControlApp\bin" +
                      "\SupportFiles\systemdemo.ust, where <InstallDir> = " + installDir


        ' Set the background colors the CheckBoxes to gray
        ExecuteCheckBox.BackColor = System.Drawing.Color.Gray
        ' The same gray list is reapplied at the start of btnCreate_Click, so a new checkbox must
        ' be added in both places.
        CreateTestplanCheckBox.BackColor = System.Drawing.Color.Gray
        TestplanListingCheckbox.BackColor = System.Drawing.Color.Gray
        ValidateListingCheckBox.BackColor = System.Drawing.Color.Gray
        ExcelCheckBox.BackColor = System.Drawing.Color.Gray
        StressTestCheckBox.BackColor = System.Drawing.Color.Gray
        CreateSimpleTestplanCheckBox.BackColor = System.Drawing.Color.Gray
        CreateThreadedTestplanCheckBox.BackColor = System.Drawing.Color.Gray

        ' Set form location to center screen
        CenterToScreen()

    End Sub

#End Region ' Form Event Processing

#Region "Button Click Processing"

    ''' <summary>
    ''' Checked options run one after another in the fixed order below, not in the order they were
    ''' ticked. The controls stay disabled until the end of this handler.
    ''' </summary>
    Private Sub btnCreate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCreate.Click
        ' Use sand clock cursor
        Cursor.Current = Cursors.WaitCursor

        ' Add tick event handler, once: an earlier click's handler is removed first
        RemoveHandler myTimer.Tick, New EventHandler(AddressOf TimerEventProcessor)
        ' Removing with a fresh delegate works because delegates to the same method on the same
        ' instance compare equal. On the first click there is nothing to remove, and the call does
        ' nothing.
        AddHandler myTimer.Tick, New EventHandler(AddressOf TimerEventProcessor)

        ' need to set the color back to gray in case the user
        ' checked and unchecked multiple checkboxes
        ExecuteCheckBox.BackColor = System.Drawing.Color.Gray
        CreateTestplanCheckBox.BackColor = System.Drawing.Color.Gray
        TestplanListingCheckbox.BackColor = System.Drawing.Color.Gray
        ValidateListingCheckBox.BackColor = System.Drawing.Color.Gray
        ExcelCheckBox.BackColor = System.Drawing.Color.Gray
        StressTestCheckBox.BackColor = System.Drawing.Color.Gray
        CreateSimpleTestplanCheckBox.BackColor = System.Drawing.Color.Gray
        CreateThreadedTestplanCheckBox.BackColor = System.Drawing.Color.Gray

        ' disable all controls while we are executing the tests
        EnableControls(False)

        ' clear the listbox
        StatusListBox.Items.Clear()

        ' refresh the screen
        Refresh()
        If CreateTestplanCheckBox.Checked Then
            CreateTestplan()
        End If

        If CreateSimpleTestplanCheckBox.Checked Then
            CreateSimpleTestplan()
        End If

        If CreateThreadedTestplanCheckBox.Checked Then
            CreateThreadedTestplan()
        End If

        If ExcelCheckBox.Checked Then
            ReadExcel()
        End If

        If TestplanListingCheckbox.Checked Then
            CreateTestplanListing()
        End If

        If ValidateListingCheckBox.Checked Then
            ValidateListing()
        End If

        If ExecuteCheckBox.Checked Then
            ExecuteTestplan()
        End If

        ' The timer is started before ExecuteStressTest is called, and Interval is in
        ' milliseconds, so 1000 gives one tick per second.
        If StressTestCheckBox.Checked Then
            ' Initialize the timer
            myTimer.Interval = 1000
            ' Start the timer
            myTimer.Start()

            ' run the stress Test
            ExecuteStressTest()

        End If
        ' when Stress Test or Execute is used then never
        ' reenable the controls
        If Not (StressTestCheckBox.Checked Or ExecuteCheckBox.Checked) Then
            ' For example, Create plus Listing re-enables the form, while Create plus Execute
            ' leaves every control disabled after this click.
            EnableControls(True)
        End If

        ' Restore the default cursor. 
        Cursor.Current = Cursors.Default
    End Sub
#End Region ' Button Click Processing

    ' No Excel-specific code is needed in this example
    Public Sub ReadExcel()

    End Sub

End Class
