' Windows Forms front end that hosts the AxTestExecSL ActiveX control as cyrelin1, next to
' checkboxes, path text boxes and file dialogs that are declared here as WithEvents fields so that
' event handlers can bind to them. Main starts the application on the form's default instance, and
' its constructor builds the controls through InitializeComponent. Dispose releases the hosted
' control and the designer component container before the base form releases its own resources.
Imports System.Threading
Imports System.Runtime.InteropServices
Imports System.Runtime.InteropServices.Marshal
Imports System.Text.StringBuilder
Imports AxHPTestExecSL


Partial Public Class FrmExampleCyrelinCtlApp
    Inherits System.Windows.Forms.Form


    Private eventStatus As New CEventStatus()

    Private localPath As String

    Private dotNetActions As String

    Friend WithEvents ExcelCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents StressTestCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents CreateSimpleTestplanCheckBox As System.Windows.Forms.CheckBox


    Private errorCount As Long
    Private myTimer As New System.Windows.Forms.Timer

    Private TestplanRunFinished As Boolean = False
    Private numberOfRuns As Long = 5
    Private runCount As Long = 0
    Friend WithEvents CreateThreadedTestplanCheckBox As System.Windows.Forms.CheckBox

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents btnCreate As System.Windows.Forms.Button
    Friend WithEvents txtFixTopoFile As System.Windows.Forms.TextBox
    Friend WithEvents lblFixTopoFile As System.Windows.Forms.Label
    Friend WithEvents btnFixTopoFile As System.Windows.Forms.Button
    Friend WithEvents dlgFixTopoOpen As System.Windows.Forms.OpenFileDialog
    Friend WithEvents btnDataLogDir As System.Windows.Forms.Button
    Friend WithEvents lblDataLogDir As System.Windows.Forms.Label
    Friend WithEvents txtDataLogDir As System.Windows.Forms.TextBox
    Friend WithEvents dlgDataLogDir As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents btnSaveTestplan As System.Windows.Forms.Button
    Friend WithEvents lblSaveTestplan As System.Windows.Forms.Label
    Friend WithEvents txtSaveTestplan As System.Windows.Forms.TextBox
    Friend WithEvents dlgSaveTestplan As System.Windows.Forms.OpenFileDialog
    Friend WithEvents cyrelin1 As AxHPTestExecSL.AxTestExecSL
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents CreateTestplanCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents TestplanListingCheckbox As System.Windows.Forms.CheckBox
    Friend WithEvents ExecuteCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ListingFileName As System.Windows.Forms.TextBox
    Friend WithEvents StatusListBox As System.Windows.Forms.ListBox
    Friend WithEvents btnSaveListing As System.Windows.Forms.Button
    Friend WithEvents dlgSaveListing As System.Windows.Forms.SaveFileDialog
    Friend WithEvents ValidateListingCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents Label2 As System.Windows.Forms.Label


    ''' <summary>
    ''' Windows Forms and hosted ActiveX controls need a single-threaded COM apartment, so the entry
    ''' thread is marked STA.
    ''' </summary>
    <STAThread()> _
    Public Shared Sub Main()
        ' My.Forms creates the default instance on first access, which runs New and so
        ' InitializeComponent, and Run blocks until that form closes.
        System.Windows.Forms.Application.Run(My.Forms.FrmExampleCyrelinCtlApp)
    End Sub

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Skips the release work when disposal is already under way, so a re-entrant call does not
        ' dispose the control and the container twice.
        If Not Me.Disposing Then
            If disposing Then
                ' The ActiveX wrapper is disposed explicitly so its COM object is released when
                ' the form is disposed from code.
                If cyrelin1 IsNot Nothing Then
                    cyrelin1.Dispose()
                End If
                If (components IsNot Nothing) Then
                    components.Dispose()
                End If
            End If
        End If
        ' The base form is always disposed, even on the finalizer path where disposing is False.
        MyBase.Dispose(disposing)
    End Sub

End Class
