Partial Class frmMain
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.rtbViewErrors = New System.Windows.Forms.RichTextBox
        Me.cmdSelectVariant = New System.Windows.Forms.Button
        Me.cmdLoadTestplan = New System.Windows.Forms.Button
        Me.cmdCyreLinExit = New System.Windows.Forms.Button
        Me.cmdLogin = New System.Windows.Forms.Button
        Me.cmdRun = New System.Windows.Forms.Button
        Me.cmdStop = New System.Windows.Forms.Button
        Me.cmdAbort = New System.Windows.Forms.Button
        Me.imglogo = New System.Windows.Forms.PictureBox
        Me.staStats = New System.Windows.Forms.StatusStrip
        Me._staStats_Panel1 = New System.Windows.Forms.ToolStripStatusLabel
        Me._staStats_Panel2 = New System.Windows.Forms.ToolStripStatusLabel
        Me._staStats_Panel3 = New System.Windows.Forms.ToolStripStatusLabel
        Me._staStats_Panel4 = New System.Windows.Forms.ToolStripStatusLabel
        Me._staStats_Panel5 = New System.Windows.Forms.ToolStripStatusLabel
        Me.staDescriptions = New System.Windows.Forms.StatusStrip
        Me._staDescriptions_Panel1 = New System.Windows.Forms.ToolStripStatusLabel
        Me._staDescriptions_Panel2 = New System.Windows.Forms.ToolStripStatusLabel
        Me._staDescriptions_Panel3 = New System.Windows.Forms.ToolStripStatusLabel
        Me._staDescriptions_Panel4 = New System.Windows.Forms.ToolStripStatusLabel
        Me._staDescriptions_Panel5 = New System.Windows.Forms.ToolStripStatusLabel
        Me.tmrOptReportBlink = New System.Windows.Forms.Timer(Me.components)
        Me.fraUUTIndicators = New System.Windows.Forms.GroupBox
        Me._fraUut_1 = New System.Windows.Forms.GroupBox
        Me._optReport_1 = New System.Windows.Forms.RadioButton
        Me._txtUutSn_1 = New System.Windows.Forms.TextBox
        Me._chkUutEnable_1 = New System.Windows.Forms.CheckBox
        Me._rtbUutStatus_1 = New System.Windows.Forms.RichTextBox
        Me.fraMultiUUTEdit = New System.Windows.Forms.GroupBox
        Me.cmdClearAllSerialNumbers = New System.Windows.Forms.Button
        Me.cmdDisableAll = New System.Windows.Forms.Button
        Me.cmdEnableAll = New System.Windows.Forms.Button
        Me.tmrFailure = New System.Windows.Forms.Timer(Me.components)
        Me.fraCyreLinConfiguration = New System.Windows.Forms.GroupBox
        Me.medBarCode = New AxMSMask.AxMaskEdBox
        Me.lblBarCode = New System.Windows.Forms.Label
        Me.fraReport = New System.Windows.Forms.GroupBox
        Me.rtbReport = New System.Windows.Forms.RichTextBox
        Me.fraExecution = New System.Windows.Forms.GroupBox
        Me.prbTestplan = New System.Windows.Forms.ProgressBar
        Me.txtExecutionMode = New System.Windows.Forms.Label
        Me.lblExecutionMode = New System.Windows.Forms.Label
        Me.fraSystemStatus = New System.Windows.Forms.GroupBox
        Me.rtbSystemStatus = New System.Windows.Forms.RichTextBox
        Me.TestExecSL1 = New AxHPTestExecSL.AxTestExecSL
        Me.lblTitle = New System.Windows.Forms.Label
        Me.chkUutEnable = New Microsoft.VisualBasic.Compatibility.VB6.CheckBoxArray(Me.components)
        Me.fraUut = New Microsoft.VisualBasic.Compatibility.VB6.GroupBoxArray(Me.components)
        Me.optReport = New Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray(Me.components)
        Me.rtbUutStatus = New Microsoft.VisualBasic.Compatibility.VB6.RichTextBoxArray(Me.components)
        Me.txtUutSn = New Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray(Me.components)
        CType(Me.imglogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.staStats.SuspendLayout()
        Me.staDescriptions.SuspendLayout()
        Me.fraUUTIndicators.SuspendLayout()
        Me._fraUut_1.SuspendLayout()
        Me.fraMultiUUTEdit.SuspendLayout()
        Me.fraCyreLinConfiguration.SuspendLayout()
        CType(Me.medBarCode, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fraReport.SuspendLayout()
        Me.fraExecution.SuspendLayout()
        Me.fraSystemStatus.SuspendLayout()
        CType(Me.TestExecSL1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkUutEnable, System.ComponentModel.ISupportInitialize).BeginInit()

        CType(Me.fraUut, System.ComponentModel.ISupportInitialize).BeginInit()

        CType(Me.optReport, System.ComponentModel.ISupportInitialize).BeginInit()

        CType(Me.rtbUutStatus, System.ComponentModel.ISupportInitialize).BeginInit()

        CType(Me.txtUutSn, System.ComponentModel.ISupportInitialize).BeginInit()

        Me.SuspendLayout()
        '
        'rtbViewErrors
        '
        Me.rtbViewErrors.BackColor = System.Drawing.Color.Red
        Me.rtbViewErrors.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rtbViewErrors.Location = New System.Drawing.Point(595, 24)
        Me.rtbViewErrors.Name = "rtbViewErrors"
        Me.rtbViewErrors.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.None
        Me.rtbViewErrors.Size = New System.Drawing.Size(169, 38)
        Me.rtbViewErrors.TabIndex = 26
        Me.rtbViewErrors.TabStop = False
        Me.rtbViewErrors.Text = ""
        Me.ToolTip1.SetToolTip(Me.rtbViewErrors, "Indicates that errors have occured.")
        Me.rtbViewErrors.Visible = False
        '
        'cmdSelectVariant
        '
        Me.cmdSelectVariant.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSelectVariant.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSelectVariant.Enabled = False
        Me.cmdSelectVariant.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cmdSelectVariant.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSelectVariant.Location = New System.Drawing.Point(189, 20)
        Me.cmdSelectVariant.Name = "cmdSelectVariant"
        Me.cmdSelectVariant.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSelectVariant.Size = New System.Drawing.Size(73, 34)
        Me.cmdSelectVariant.TabIndex = 3
        Me.cmdSelectVariant.Text = "Select &Variant..."
        Me.ToolTip1.SetToolTip(Me.cmdSelectVariant, "Selects a new testplan variant.")
        Me.cmdSelectVariant.UseVisualStyleBackColor = False
        '
        'cmdLoadTestplan
        '
        Me.cmdLoadTestplan.BackColor = System.Drawing.SystemColors.Control
        Me.cmdLoadTestplan.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdLoadTestplan.Enabled = False
        Me.cmdLoadTestplan.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cmdLoadTestplan.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdLoadTestplan.Location = New System.Drawing.Point(100, 20)
        Me.cmdLoadTestplan.Name = "cmdLoadTestplan"
        Me.cmdLoadTestplan.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdLoadTestplan.Size = New System.Drawing.Size(73, 34)
        Me.cmdLoadTestplan.TabIndex = 2
        Me.cmdLoadTestplan.Text = "&Load Testplan..."
        Me.ToolTip1.SetToolTip(Me.cmdLoadTestplan, "Loads a new testplan")
        Me.cmdLoadTestplan.UseVisualStyleBackColor = False
        '
        'cmdCyreLinExit
        '
        Me.cmdCyreLinExit.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCyreLinExit.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCyreLinExit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cmdCyreLinExit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCyreLinExit.Location = New System.Drawing.Point(278, 20)
        Me.cmdCyreLinExit.Name = "cmdCyreLinExit"
        Me.cmdCyreLinExit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCyreLinExit.Size = New System.Drawing.Size(73, 34)
        Me.cmdCyreLinExit.TabIndex = 4
        Me.cmdCyreLinExit.Text = "E&xit"
        Me.ToolTip1.SetToolTip(Me.cmdCyreLinExit, "Exits the application.")
        Me.cmdCyreLinExit.UseVisualStyleBackColor = False
        '
        'cmdLogin
        '
        Me.cmdLogin.BackColor = System.Drawing.SystemColors.Control
        Me.cmdLogin.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdLogin.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cmdLogin.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdLogin.Location = New System.Drawing.Point(9, 20)
        Me.cmdLogin.Name = "cmdLogin"
        Me.cmdLogin.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdLogin.Size = New System.Drawing.Size(73, 34)
        Me.cmdLogin.TabIndex = 1
        Me.cmdLogin.Text = "Lo&gin"
        Me.ToolTip1.SetToolTip(Me.cmdLogin, "Login a new operator")
        Me.cmdLogin.UseVisualStyleBackColor = False
        '
        'cmdRun
        '
        Me.cmdRun.BackColor = System.Drawing.SystemColors.Control
        Me.cmdRun.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdRun.Enabled = False
        Me.cmdRun.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdRun.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdRun.Location = New System.Drawing.Point(22, 36)
        Me.cmdRun.Name = "cmdRun"
        Me.cmdRun.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdRun.Size = New System.Drawing.Size(96, 28)
        Me.cmdRun.TabIndex = 6
        Me.cmdRun.Text = "&Run"
        Me.ToolTip1.SetToolTip(Me.cmdRun, "Runs or continues the testplan")
        Me.cmdRun.UseVisualStyleBackColor = False
        '
        'cmdStop
        '
        Me.cmdStop.BackColor = System.Drawing.SystemColors.Control
        Me.cmdStop.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdStop.Enabled = False
        Me.cmdStop.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdStop.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdStop.Location = New System.Drawing.Point(138, 36)
        Me.cmdStop.Name = "cmdStop"
        Me.cmdStop.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdStop.Size = New System.Drawing.Size(96, 28)
        Me.cmdStop.TabIndex = 7
        Me.cmdStop.Text = "&Stop"
        Me.ToolTip1.SetToolTip(Me.cmdStop, "Stops the testplan at the first opportunity, and executes clean up actions")
        Me.cmdStop.UseVisualStyleBackColor = False
        '
        'cmdAbort
        '
        Me.cmdAbort.BackColor = System.Drawing.SystemColors.Control
        Me.cmdAbort.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdAbort.Enabled = False
        Me.cmdAbort.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAbort.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdAbort.Location = New System.Drawing.Point(254, 36)
        Me.cmdAbort.Name = "cmdAbort"
        Me.cmdAbort.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdAbort.Size = New System.Drawing.Size(96, 28)
        Me.cmdAbort.TabIndex = 8
        Me.cmdAbort.Text = "&Abort"
        Me.ToolTip1.SetToolTip(Me.cmdAbort, "Aborts the tesplan immediately, and does NOT perform cleanup actions")
        Me.cmdAbort.UseVisualStyleBackColor = False
        '
        'imglogo
        '
        Me.imglogo.Cursor = System.Windows.Forms.Cursors.Default
        Me.imglogo.Image = CType(resources.GetObject("imglogo.Image"), System.Drawing.Image)
        Me.imglogo.Location = New System.Drawing.Point(32, 5)
        Me.imglogo.Name = "imglogo"
        Me.imglogo.Size = New System.Drawing.Size(32, 30)
        Me.imglogo.TabIndex = 31
        Me.imglogo.TabStop = False
        Me.ToolTip1.SetToolTip(Me.imglogo, "Replace this image with one of your chosing")
        '
        'staStats
        '
        Me.staStats.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.staStats.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me._staStats_Panel1, Me._staStats_Panel2, Me._staStats_Panel3, Me._staStats_Panel4, Me._staStats_Panel5})
        Me.staStats.Location = New System.Drawing.Point(0, 622)
        Me.staStats.Name = "staStats"
        Me.staStats.Size = New System.Drawing.Size(989, 22)
        Me.staStats.TabIndex = 30
        '
        '_staStats_Panel1
        '
        Me._staStats_Panel1.AutoSize = False
        Me._staStats_Panel1.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
                    Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
                    Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me._staStats_Panel1.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
        Me._staStats_Panel1.Margin = New System.Windows.Forms.Padding(0)
        Me._staStats_Panel1.Name = "_staStats_Panel1"
        Me._staStats_Panel1.Size = New System.Drawing.Size(101, 22)
        Me._staStats_Panel1.Text = "Passed:"
        Me._staStats_Panel1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me._staStats_Panel1.ToolTipText = "The number of Uuts that have passed"
        '
        '_staStats_Panel2
        '
        Me._staStats_Panel2.AutoSize = False
        Me._staStats_Panel2.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
                    Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
                    Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me._staStats_Panel2.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
        Me._staStats_Panel2.Margin = New System.Windows.Forms.Padding(0)
        Me._staStats_Panel2.Name = "_staStats_Panel2"
        Me._staStats_Panel2.Size = New System.Drawing.Size(101, 22)
        Me._staStats_Panel2.Text = "Failed:"
        Me._staStats_Panel2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me._staStats_Panel2.ToolTipText = "The number of Uuts that have failed."
        '
        '_staStats_Panel3
        '
        Me._staStats_Panel3.AutoSize = False
        Me._staStats_Panel3.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
                    Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
                    Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me._staStats_Panel3.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
        Me._staStats_Panel3.Margin = New System.Windows.Forms.Padding(0)
        Me._staStats_Panel3.Name = "_staStats_Panel3"
        Me._staStats_Panel3.Size = New System.Drawing.Size(101, 22)
        Me._staStats_Panel3.Text = "Total Tested:"
        Me._staStats_Panel3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me._staStats_Panel3.ToolTipText = "The total number of Uuts tests"
        '
        '_staStats_Panel4
        '
        Me._staStats_Panel4.AutoSize = False
        Me._staStats_Panel4.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
                    Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
                    Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me._staStats_Panel4.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
        Me._staStats_Panel4.Margin = New System.Windows.Forms.Padding(0)
        Me._staStats_Panel4.Name = "_staStats_Panel4"
        Me._staStats_Panel4.Size = New System.Drawing.Size(101, 22)
        Me._staStats_Panel4.Text = "Yield:"
        Me._staStats_Panel4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me._staStats_Panel4.ToolTipText = "The percent of Uuts tested that have passed"
        '
        '_staStats_Panel5
        '
        Me._staStats_Panel5.AutoSize = False
        Me._staStats_Panel5.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
                    Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
                    Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me._staStats_Panel5.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
        Me._staStats_Panel5.Margin = New System.Windows.Forms.Padding(0)
        Me._staStats_Panel5.Name = "_staStats_Panel5"
        Me._staStats_Panel5.Size = New System.Drawing.Size(963, 22)
        Me._staStats_Panel5.Spring = True
        Me._staStats_Panel5.Text = "Since:"
        Me._staStats_Panel5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me._staStats_Panel5.ToolTipText = "The date and time of the last reset of this data"
        '
        'staDescriptions
        '
        Me.staDescriptions.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.staDescriptions.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me._staDescriptions_Panel1, Me._staDescriptions_Panel2, Me._staDescriptions_Panel3, Me._staDescriptions_Panel4, Me._staDescriptions_Panel5})
        Me.staDescriptions.Location = New System.Drawing.Point(0, 644)
        Me.staDescriptions.Name = "staDescriptions"
        Me.staDescriptions.Size = New System.Drawing.Size(989, 25)
        Me.staDescriptions.TabIndex = 29
        '
        '_staDescriptions_Panel1
        '
        Me._staDescriptions_Panel1.AutoSize = False
        Me._staDescriptions_Panel1.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
                    Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
                    Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me._staDescriptions_Panel1.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
        Me._staDescriptions_Panel1.Margin = New System.Windows.Forms.Padding(0)
        Me._staDescriptions_Panel1.Name = "_staDescriptions_Panel1"
        Me._staDescriptions_Panel1.Size = New System.Drawing.Size(96, 25)
        Me._staDescriptions_Panel1.Text = "Uut"
        Me._staDescriptions_Panel1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me._staDescriptions_Panel1.ToolTipText = "The name of the Uut"
        '
        '_staDescriptions_Panel2
        '
        Me._staDescriptions_Panel2.AutoSize = False
        Me._staDescriptions_Panel2.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
                    Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
                    Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me._staDescriptions_Panel2.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
        Me._staDescriptions_Panel2.Margin = New System.Windows.Forms.Padding(0)
        Me._staDescriptions_Panel2.Name = "_staDescriptions_Panel2"
        Me._staDescriptions_Panel2.Size = New System.Drawing.Size(295, 25)
        Me._staDescriptions_Panel2.Text = "Testplan"
        Me._staDescriptions_Panel2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me._staDescriptions_Panel2.ToolTipText = "The name of the loaded testplan."
        '
        '_staDescriptions_Panel3
        '
        Me._staDescriptions_Panel3.AutoSize = False
        Me._staDescriptions_Panel3.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
                    Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
                    Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me._staDescriptions_Panel3.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
        Me._staDescriptions_Panel3.Margin = New System.Windows.Forms.Padding(0)
        Me._staDescriptions_Panel3.Name = "_staDescriptions_Panel3"
        Me._staDescriptions_Panel3.Size = New System.Drawing.Size(177, 25)
        Me._staDescriptions_Panel3.Text = "Variant"
        Me._staDescriptions_Panel3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me._staDescriptions_Panel3.ToolTipText = "Current Testplan Variant"
        '
        '_staDescriptions_Panel4
        '
        Me._staDescriptions_Panel4.AutoSize = False
        Me._staDescriptions_Panel4.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
                    Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
                    Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me._staDescriptions_Panel4.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
        Me._staDescriptions_Panel4.Margin = New System.Windows.Forms.Padding(0)
        Me._staDescriptions_Panel4.Name = "_staDescriptions_Panel4"
        Me._staDescriptions_Panel4.Size = New System.Drawing.Size(203, 25)
        Me._staDescriptions_Panel4.Text = "Test:"
        Me._staDescriptions_Panel4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me._staDescriptions_Panel4.ToolTipText = "Current Test Name"
        '
        '_staDescriptions_Panel5
        '
        Me._staDescriptions_Panel5.AutoSize = False
        Me._staDescriptions_Panel5.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
                    Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
                    Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me._staDescriptions_Panel5.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
        Me._staDescriptions_Panel5.Margin = New System.Windows.Forms.Padding(0)
        Me._staDescriptions_Panel5.Name = "_staDescriptions_Panel5"
        Me._staDescriptions_Panel5.Size = New System.Drawing.Size(203, 25)
        Me._staDescriptions_Panel5.Spring = True
        Me._staDescriptions_Panel5.Text = "Position:"
        Me._staDescriptions_Panel5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me._staDescriptions_Panel5.ToolTipText = "The position of the UUT being tested."
        '
        'tmrOptReportBlink
        '
        Me.tmrOptReportBlink.Enabled = True
        Me.tmrOptReportBlink.Interval = 500
        '
        'fraUUTIndicators
        '
        Me.fraUUTIndicators.BackColor = System.Drawing.SystemColors.Control
        Me.fraUUTIndicators.Controls.Add(Me._fraUut_1)
        Me.fraUUTIndicators.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.fraUUTIndicators.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraUUTIndicators.Location = New System.Drawing.Point(385, 135)
        Me.fraUUTIndicators.Name = "fraUUTIndicators"
        Me.fraUUTIndicators.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraUUTIndicators.Size = New System.Drawing.Size(601, 367)
        Me.fraUUTIndicators.TabIndex = 12
        Me.fraUUTIndicators.TabStop = False
        '
        '_fraUut_1
        '
        Me._fraUut_1.BackColor = System.Drawing.SystemColors.Control
        Me._fraUut_1.Controls.Add(Me._optReport_1)
        Me._fraUut_1.Controls.Add(Me._txtUutSn_1)
        Me._fraUut_1.Controls.Add(Me._chkUutEnable_1)
        Me._fraUut_1.Controls.Add(Me._rtbUutStatus_1)
        Me._fraUut_1.Enabled = False
        Me._fraUut_1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._fraUut_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraUut.SetIndex(Me._fraUut_1, CType(1, Short))
        Me._fraUut_1.Location = New System.Drawing.Point(7, 10)
        Me._fraUut_1.Name = "_fraUut_1"
        Me._fraUut_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fraUut_1.Size = New System.Drawing.Size(96, 98)
        Me._fraUut_1.TabIndex = 13
        Me._fraUut_1.TabStop = False
        Me._fraUut_1.Text = "UUT 1"
        '
        '_optReport_1
        '
        Me._optReport_1.BackColor = System.Drawing.SystemColors.Control
        Me._optReport_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._optReport_1.Enabled = False
        Me._optReport_1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me._optReport_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optReport.SetIndex(Me._optReport_1, CType(1, Short))
        Me._optReport_1.Location = New System.Drawing.Point(6, 27)
        Me._optReport_1.Name = "_optReport_1"
        Me._optReport_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optReport_1.Size = New System.Drawing.Size(88, 17)
        Me._optReport_1.TabIndex = 15
        Me._optReport_1.TabStop = True
        Me._optReport_1.Text = "Report"
        Me._optReport_1.UseVisualStyleBackColor = False
        '
        '_txtUutSn_1
        '
        Me._txtUutSn_1.AcceptsReturn = True
        Me._txtUutSn_1.BackColor = System.Drawing.SystemColors.Window
        Me._txtUutSn_1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtUutSn_1.Enabled = False
        Me._txtUutSn_1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me._txtUutSn_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtUutSn.SetIndex(Me._txtUutSn_1, CType(1, Short))
        Me._txtUutSn_1.Location = New System.Drawing.Point(4, 45)
        Me._txtUutSn_1.MaxLength = 0
        Me._txtUutSn_1.Name = "_txtUutSn_1"
        Me._txtUutSn_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtUutSn_1.Size = New System.Drawing.Size(88, 20)
        Me._txtUutSn_1.TabIndex = 16
        '
        '_chkUutEnable_1
        '
        Me._chkUutEnable_1.BackColor = System.Drawing.SystemColors.Control
        Me._chkUutEnable_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkUutEnable_1.Enabled = False
        Me._chkUutEnable_1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me._chkUutEnable_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkUutEnable.SetIndex(Me._chkUutEnable_1, CType(1, Short))
        Me._chkUutEnable_1.Location = New System.Drawing.Point(5, 12)
        Me._chkUutEnable_1.Name = "_chkUutEnable_1"
        Me._chkUutEnable_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkUutEnable_1.Size = New System.Drawing.Size(88, 16)
        Me._chkUutEnable_1.TabIndex = 14
        Me._chkUutEnable_1.Text = "Enable"
        Me._chkUutEnable_1.UseVisualStyleBackColor = False
        '
        '_rtbUutStatus_1
        '
        Me._rtbUutStatus_1.BackColor = System.Drawing.Color.White
        Me._rtbUutStatus_1.Cursor = System.Windows.Forms.Cursors.Arrow
        Me._rtbUutStatus_1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rtbUutStatus.SetIndex(Me._rtbUutStatus_1, CType(1, Short))
        Me._rtbUutStatus_1.Location = New System.Drawing.Point(4, 67)
        Me._rtbUutStatus_1.Name = "_rtbUutStatus_1"
        Me._rtbUutStatus_1.ReadOnly = True
        Me._rtbUutStatus_1.Size = New System.Drawing.Size(88, 25)
        Me._rtbUutStatus_1.TabIndex = 27
        Me._rtbUutStatus_1.TabStop = False
        Me._rtbUutStatus_1.Text = ""
        '
        'fraMultiUUTEdit
        '
        Me.fraMultiUUTEdit.BackColor = System.Drawing.SystemColors.Control
        Me.fraMultiUUTEdit.Controls.Add(Me.cmdClearAllSerialNumbers)
        Me.fraMultiUUTEdit.Controls.Add(Me.cmdDisableAll)
        Me.fraMultiUUTEdit.Controls.Add(Me.cmdEnableAll)
        Me.fraMultiUUTEdit.Enabled = False
        Me.fraMultiUUTEdit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.fraMultiUUTEdit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraMultiUUTEdit.Location = New System.Drawing.Point(385, 83)
        Me.fraMultiUUTEdit.Name = "fraMultiUUTEdit"
        Me.fraMultiUUTEdit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraMultiUUTEdit.Size = New System.Drawing.Size(601, 45)
        Me.fraMultiUUTEdit.TabIndex = 0
        Me.fraMultiUUTEdit.TabStop = False
        Me.fraMultiUUTEdit.Text = "Throughput Multiplier "
        '
        'cmdClearAllSerialNumbers
        '
        Me.cmdClearAllSerialNumbers.BackColor = System.Drawing.SystemColors.Control
        Me.cmdClearAllSerialNumbers.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdClearAllSerialNumbers.Enabled = False
        Me.cmdClearAllSerialNumbers.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cmdClearAllSerialNumbers.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdClearAllSerialNumbers.Location = New System.Drawing.Point(198, 14)
        Me.cmdClearAllSerialNumbers.Name = "cmdClearAllSerialNumbers"
        Me.cmdClearAllSerialNumbers.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdClearAllSerialNumbers.Size = New System.Drawing.Size(137, 23)
        Me.cmdClearAllSerialNumbers.TabIndex = 11
        Me.cmdClearAllSerialNumbers.Text = "&Clear All Serial Numbers"
        Me.cmdClearAllSerialNumbers.UseVisualStyleBackColor = False
        '
        'cmdDisableAll
        '
        Me.cmdDisableAll.BackColor = System.Drawing.SystemColors.Control
        Me.cmdDisableAll.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdDisableAll.Enabled = False
        Me.cmdDisableAll.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cmdDisableAll.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdDisableAll.Location = New System.Drawing.Point(106, 15)
        Me.cmdDisableAll.Name = "cmdDisableAll"
        Me.cmdDisableAll.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdDisableAll.Size = New System.Drawing.Size(77, 23)
        Me.cmdDisableAll.TabIndex = 10
        Me.cmdDisableAll.Text = "&Disable All"
        Me.cmdDisableAll.UseVisualStyleBackColor = False
        '
        'cmdEnableAll
        '
        Me.cmdEnableAll.BackColor = System.Drawing.SystemColors.Control
        Me.cmdEnableAll.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdEnableAll.Enabled = False
        Me.cmdEnableAll.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cmdEnableAll.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdEnableAll.Location = New System.Drawing.Point(14, 15)
        Me.cmdEnableAll.Name = "cmdEnableAll"
        Me.cmdEnableAll.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdEnableAll.Size = New System.Drawing.Size(77, 23)
        Me.cmdEnableAll.TabIndex = 9
        Me.cmdEnableAll.Text = "&Enable All"
        Me.cmdEnableAll.UseVisualStyleBackColor = False
        '
        'tmrFailure
        '
        Me.tmrFailure.Interval = 15000
        '
        'fraCyreLinConfiguration
        '
        Me.fraCyreLinConfiguration.BackColor = System.Drawing.SystemColors.Control
        Me.fraCyreLinConfiguration.Controls.Add(Me.medBarCode)
        Me.fraCyreLinConfiguration.Controls.Add(Me.cmdSelectVariant)
        Me.fraCyreLinConfiguration.Controls.Add(Me.cmdLoadTestplan)
        Me.fraCyreLinConfiguration.Controls.Add(Me.cmdCyreLinExit)
        Me.fraCyreLinConfiguration.Controls.Add(Me.cmdLogin)
        Me.fraCyreLinConfiguration.Controls.Add(Me.lblBarCode)
        Me.fraCyreLinConfiguration.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.fraCyreLinConfiguration.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraCyreLinConfiguration.Location = New System.Drawing.Point(13, 41)
        Me.fraCyreLinConfiguration.Name = "fraCyreLinConfiguration"
        Me.fraCyreLinConfiguration.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraCyreLinConfiguration.Size = New System.Drawing.Size(361, 90)
        Me.fraCyreLinConfiguration.TabIndex = 21
        Me.fraCyreLinConfiguration.TabStop = False
        Me.fraCyreLinConfiguration.Text = "CyreLin Configuration"
        '
        'medBarCode
        '
        Me.medBarCode.Location = New System.Drawing.Point(136, 64)
        Me.medBarCode.Name = "medBarCode"
        Me.medBarCode.OcxState = CType(resources.GetObject("medBarCode.OcxState"), System.Windows.Forms.AxHost.State)
        Me.medBarCode.Size = New System.Drawing.Size(181, 20)
        Me.medBarCode.TabIndex = 14
        Me.ToolTip1.SetToolTip(Me.medBarCode, "Allows entry of up to 64 characters of user defined barcode.")
        '
        'lblBarCode
        '
        Me.lblBarCode.BackColor = System.Drawing.SystemColors.Control
        Me.lblBarCode.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblBarCode.Enabled = False
        Me.lblBarCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblBarCode.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBarCode.Location = New System.Drawing.Point(12, 64)
        Me.lblBarCode.Name = "lblBarCode"
        Me.lblBarCode.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblBarCode.Size = New System.Drawing.Size(114, 18)
        Me.lblBarCode.TabIndex = 24
        Me.lblBarCode.Text = "Testplan Bar Code"
        Me.lblBarCode.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'fraReport
        '
        Me.fraReport.BackColor = System.Drawing.SystemColors.Control
        Me.fraReport.Controls.Add(Me.rtbReport)
        Me.fraReport.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fraReport.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraReport.Location = New System.Drawing.Point(13, 245)
        Me.fraReport.Name = "fraReport"
        Me.fraReport.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraReport.Size = New System.Drawing.Size(361, 371)
        Me.fraReport.TabIndex = 20
        Me.fraReport.TabStop = False
        Me.fraReport.Text = "Report"
        '
        'rtbReport
        '
        Me.rtbReport.BackColor = System.Drawing.SystemColors.Window
        Me.rtbReport.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.rtbReport.Location = New System.Drawing.Point(12, 16)
        Me.rtbReport.Name = "rtbReport"
        Me.rtbReport.ReadOnly = True
        Me.rtbReport.Size = New System.Drawing.Size(345, 350)
        Me.rtbReport.TabIndex = 22
        Me.rtbReport.TabStop = False
        Me.rtbReport.Text = ""
        '
        'fraExecution
        '
        Me.fraExecution.BackColor = System.Drawing.SystemColors.Control
        Me.fraExecution.Controls.Add(Me.prbTestplan)
        Me.fraExecution.Controls.Add(Me.cmdRun)
        Me.fraExecution.Controls.Add(Me.cmdStop)
        Me.fraExecution.Controls.Add(Me.cmdAbort)
        Me.fraExecution.Controls.Add(Me.txtExecutionMode)
        Me.fraExecution.Controls.Add(Me.lblExecutionMode)
        Me.fraExecution.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.fraExecution.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraExecution.Location = New System.Drawing.Point(13, 136)
        Me.fraExecution.Name = "fraExecution"
        Me.fraExecution.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraExecution.Size = New System.Drawing.Size(361, 101)
        Me.fraExecution.TabIndex = 18
        Me.fraExecution.TabStop = False
        Me.fraExecution.Text = "Testplan Execution"
        '
        'prbTestplan
        '
        Me.prbTestplan.Location = New System.Drawing.Point(22, 70)
        Me.prbTestplan.Name = "prbTestplan"
        Me.prbTestplan.Size = New System.Drawing.Size(328, 21)
        Me.prbTestplan.TabIndex = 28
        '
        'txtExecutionMode
        '
        Me.txtExecutionMode.BackColor = System.Drawing.SystemColors.Control
        Me.txtExecutionMode.Cursor = System.Windows.Forms.Cursors.Default
        Me.txtExecutionMode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtExecutionMode.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtExecutionMode.Location = New System.Drawing.Point(264, 15)
        Me.txtExecutionMode.Name = "txtExecutionMode"
        Me.txtExecutionMode.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtExecutionMode.Size = New System.Drawing.Size(89, 16)
        Me.txtExecutionMode.TabIndex = 32
        '
        'lblExecutionMode
        '
        Me.lblExecutionMode.BackColor = System.Drawing.SystemColors.Control
        Me.lblExecutionMode.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblExecutionMode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblExecutionMode.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblExecutionMode.Location = New System.Drawing.Point(176, 15)
        Me.lblExecutionMode.Name = "lblExecutionMode"
        Me.lblExecutionMode.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblExecutionMode.Size = New System.Drawing.Size(89, 16)
        Me.lblExecutionMode.TabIndex = 31
        Me.lblExecutionMode.Text = "Execution Mode:"
        '
        'fraSystemStatus
        '
        Me.fraSystemStatus.BackColor = System.Drawing.SystemColors.Control
        Me.fraSystemStatus.Controls.Add(Me.rtbSystemStatus)
        Me.fraSystemStatus.Enabled = False
        Me.fraSystemStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.fraSystemStatus.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraSystemStatus.Location = New System.Drawing.Point(384, 0)
        Me.fraSystemStatus.Name = "fraSystemStatus"
        Me.fraSystemStatus.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraSystemStatus.Size = New System.Drawing.Size(601, 83)
        Me.fraSystemStatus.TabIndex = 17
        Me.fraSystemStatus.TabStop = False
        Me.fraSystemStatus.Text = "System Status"
        '
        'rtbSystemStatus
        '
        Me.rtbSystemStatus.BackColor = System.Drawing.SystemColors.Window
        Me.rtbSystemStatus.Font = New System.Drawing.Font("Tahoma", 27.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rtbSystemStatus.Location = New System.Drawing.Point(8, 15)
        Me.rtbSystemStatus.Multiline = False
        Me.rtbSystemStatus.Name = "rtbSystemStatus"
        Me.rtbSystemStatus.ReadOnly = True
        Me.rtbSystemStatus.Size = New System.Drawing.Size(583, 62)
        Me.rtbSystemStatus.TabIndex = 25
        Me.rtbSystemStatus.TabStop = False
        Me.rtbSystemStatus.Text = ""
        '
        'TestExecSL1
        '
        Me.TestExecSL1.Enabled = True
        Me.TestExecSL1.Location = New System.Drawing.Point(0, 6)
        Me.TestExecSL1.Name = "TestExecSL1"
        Me.TestExecSL1.OcxState = CType(resources.GetObject("TestExecSL1.OcxState"), System.Windows.Forms.AxHost.State)
        Me.TestExecSL1.Size = New System.Drawing.Size(32, 32)
        Me.TestExecSL1.TabIndex = 23
        Me.TestExecSL1.Visible = False
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.SystemColors.Control
        Me.lblTitle.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTitle.Location = New System.Drawing.Point(70, 3)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTitle.Size = New System.Drawing.Size(307, 38)
        Me.lblTitle.TabIndex = 19
        Me.lblTitle.Text = "Agilent TestExec SL"
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(989, 669)
        Me.Controls.Add(Me.staStats)
        Me.Controls.Add(Me.staDescriptions)
        Me.Controls.Add(Me.fraUUTIndicators)
        Me.Controls.Add(Me.fraMultiUUTEdit)
        Me.Controls.Add(Me.rtbViewErrors)
        Me.Controls.Add(Me.fraCyreLinConfiguration)
        Me.Controls.Add(Me.fraReport)
        Me.Controls.Add(Me.fraExecution)
        Me.Controls.Add(Me.fraSystemStatus)
        Me.Controls.Add(Me.imglogo)
        Me.Controls.Add(Me.TestExecSL1)
        Me.Controls.Add(Me.lblTitle)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(18, 26)
        Me.Name = "frmMain"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Agilent TestExec SL Throughput Multiplier Operator Interface"
        CType(Me.imglogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.staStats.ResumeLayout(False)
        Me.staStats.PerformLayout()
        Me.staDescriptions.ResumeLayout(False)
        Me.staDescriptions.PerformLayout()
        Me.fraUUTIndicators.ResumeLayout(False)
        Me._fraUut_1.ResumeLayout(False)
        Me._fraUut_1.PerformLayout()
        Me.fraMultiUUTEdit.ResumeLayout(False)
        Me.fraCyreLinConfiguration.ResumeLayout(False)
        CType(Me.medBarCode, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fraReport.ResumeLayout(False)
        Me.fraExecution.ResumeLayout(False)
        Me.fraSystemStatus.ResumeLayout(False)
        CType(Me.TestExecSL1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkUutEnable, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fraUut, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.optReport, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.rtbUutStatus, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtUutSn, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region
End Class
