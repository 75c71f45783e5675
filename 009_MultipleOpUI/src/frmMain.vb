' Partial form class for a test-execution window, holding the controls and per-window state that
' the rest of the class uses. The constructor runs the base Form constructor and then
' InitializeComponent, which fills the WithEvents control fields declared here. Dispose releases
' the components container and then the base form. The remaining private fields keep test-plan
' state, bounds for UUT positions and their display, report text blocks, and counts taken at
' test-plan start.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmMain
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
        ' The base Form must be constructed before InitializeComponent adds child controls to it.
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub
    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        Try
            ' Disposing is True only on an explicit Dispose call, so the components container is
            ' released only then and not on a finalizer pass.
            If Disposing Then
                If Not components Is Nothing Then
                    components.Dispose()
                End If
            End If
            ' The base Dispose runs whether Disposing is True or False, so the form's own
            ' resources are freed in both cases.
            MyBase.Dispose(Disposing)
        Catch ex As Exception
        End Try
    End Sub
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents _staStats_Panel1 As System.Windows.Forms.ToolStripStatusLabel
    Public WithEvents _staStats_Panel2 As System.Windows.Forms.ToolStripStatusLabel
    Public WithEvents _staStats_Panel3 As System.Windows.Forms.ToolStripStatusLabel
    Public WithEvents _staStats_Panel4 As System.Windows.Forms.ToolStripStatusLabel
    Public WithEvents _staStats_Panel5 As System.Windows.Forms.ToolStripStatusLabel
    Public WithEvents staStats As System.Windows.Forms.StatusStrip
    Public WithEvents _staDescriptions_Panel1 As System.Windows.Forms.ToolStripStatusLabel
    Public WithEvents _staDescriptions_Panel2 As System.Windows.Forms.ToolStripStatusLabel
    Public WithEvents _staDescriptions_Panel3 As System.Windows.Forms.ToolStripStatusLabel
    Public WithEvents _staDescriptions_Panel4 As System.Windows.Forms.ToolStripStatusLabel
    Public WithEvents _staDescriptions_Panel5 As System.Windows.Forms.ToolStripStatusLabel
    Public WithEvents staDescriptions As System.Windows.Forms.StatusStrip
    Public WithEvents tmrOptReportBlink As System.Windows.Forms.Timer
    ''' <summary>
    ''' Fields with a leading underscore and a numeric suffix follow a per-position naming pattern,
    ''' and position 1 is the only one declared here.
    ''' </summary>
    Public WithEvents _optReport_1 As System.Windows.Forms.RadioButton
    Public WithEvents _txtUutSn_1 As System.Windows.Forms.TextBox
    Public WithEvents _chkUutEnable_1 As System.Windows.Forms.CheckBox
    Public WithEvents _rtbUutStatus_1 As System.Windows.Forms.RichTextBox
    Public WithEvents _fraUut_1 As System.Windows.Forms.GroupBox
    Public WithEvents fraUUTIndicators As System.Windows.Forms.GroupBox
    Public WithEvents cmdClearAllSerialNumbers As System.Windows.Forms.Button
    Public WithEvents cmdDisableAll As System.Windows.Forms.Button
    Public WithEvents cmdEnableAll As System.Windows.Forms.Button
    Public WithEvents fraMultiUUTEdit As System.Windows.Forms.GroupBox
    Public WithEvents tmrFailure As System.Windows.Forms.Timer
    Public WithEvents rtbViewErrors As System.Windows.Forms.RichTextBox
    Public WithEvents cmdSelectVariant As System.Windows.Forms.Button
    Public WithEvents cmdLoadTestplan As System.Windows.Forms.Button
    Public WithEvents cmdCyreLinExit As System.Windows.Forms.Button
    Public WithEvents cmdLogin As System.Windows.Forms.Button
    Public WithEvents lblBarCode As System.Windows.Forms.Label
    Public WithEvents fraCyreLinConfiguration As System.Windows.Forms.GroupBox
    Public WithEvents rtbReport As System.Windows.Forms.RichTextBox
    Public WithEvents fraReport As System.Windows.Forms.GroupBox
    Public WithEvents prbTestplan As System.Windows.Forms.ProgressBar
    Public WithEvents cmdRun As System.Windows.Forms.Button
    Public WithEvents cmdStop As System.Windows.Forms.Button
    Public WithEvents cmdAbort As System.Windows.Forms.Button
    Public WithEvents txtExecutionMode As System.Windows.Forms.Label
    Public WithEvents lblExecutionMode As System.Windows.Forms.Label
    Public WithEvents fraExecution As System.Windows.Forms.GroupBox
    Public WithEvents rtbSystemStatus As System.Windows.Forms.RichTextBox
    Public WithEvents fraSystemStatus As System.Windows.Forms.GroupBox
    Public WithEvents imglogo As PictureBox
#End Region

    Private LocalSource As String
    ''' <summary>
    ''' Flags whose names mark a change to the bar code or a UUT serial number; both start as False.
    ''' </summary>
    Private mbBarCodeChange As Boolean
    Private mbUutSerialNumberChange As Boolean

    Public CyreLinState As HPTestExecSL.TestplanState
    Private muCyreLinSimpleState As CyreLinSimpleState

    Public gbAfterTPLoadChecksOkay As Boolean
    Private msCommandAttempt As String
    'The UUT Symbol index
    Private mnSymbolArrayLowerBound As Short, mnSymbolArrayUpperBound As Short, mnUutMinPosID As Short, mnUutMaxPosID As Short
    Private mnUutDisplayMinPosID As Short
    Private mnUutDisplayMaxPosID As Short
    ''' <summary>
    ''' A constant of -9999 fits within the Short range of the position fields it sits beside.
    ''' </summary>
    Private Const NOPOSITION As Short = -9999

    Private mnUutDisplayReportPos As Short
    ''' <summary>
    ''' A target layout of 5 rows by 6 columns gives room for 5 * 6 = 30 displayed UUTs when every
    ''' cell is used.
    ''' </summary>
    Private Const TARGETNUMBEROFROWS As Short = 5
    Private Const TARGETNUMBEROFCOLUMNS As Short = 6
    Private mnNumberofDisplayUuts As Short
    ''' <summary>
    ''' These dynamic String arrays are Nothing until they are sized, so any code that reads them
    ''' must size or assign them first.
    ''' </summary>
    Private msReportStrings() As String
    Private msReportBlock1() As String
    Private msReportBlock2() As String
    Private msReportBlock3() As String
    Private msReportBlock4() As String
    Private mbMultiUutTestplan As Boolean

    Private msUutPosNames() As String
    ''' <summary>
    ''' Integer counts of passing and failing UUTs, captured when a test plan begins.
    ''' </summary>
    Private mnNumberPassingAtTpBegin As Integer
    Private mnNumberFailingAtTpBegin As Integer
    ''' <summary>
    ''' Holds a Cursor so the previous mouse pointer can be put back later.
    ''' </summary>
    Private mnOldMousePointer As System.Windows.Forms.Cursor

End Class
