Option Strict Off
Option Explicit On

''' <summary>
''' Reads testplan bar codes from a bar code reader on a serial port, once or continuously, and
''' hands each code to the main form.
''' </summary>
Friend Class frmSerialBarCode
    Inherits System.Windows.Forms.Form

    Public cboPort As New ComboBox With {.Dock = DockStyle.Top}
    Private WithEvents mPort As New IO.Ports.SerialPort With {.ReadTimeout = 5000}

    Public Sub New()
        Text = LangLookup(cyrelinLangIndex.gnBarCode)
        cboPort.Items.AddRange(IO.Ports.SerialPort.GetPortNames())
        If cboPort.Items.Count > 0 Then cboPort.SelectedIndex = 0
        Controls.Add(cboPort)
    End Sub

    Public Sub cmdScanOnce_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        On Error GoTo eTrap
        OpenPort()
        frmMain.HandleBarCode(mPort.ReadLine().Trim())
        mPort.Close()
        Exit Sub
eTrap:
        mPort.Close()
        frmErrorDialog.ErrorHandler(Err.Number, Err.Source & ":" & Name & ":cmdScanOnce_Click", Err.Description)
    End Sub

    Public Sub cmdStartScanContinuous_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        On Error GoTo eTrap
        OpenPort()
        Exit Sub
eTrap:
        frmErrorDialog.ErrorHandler(Err.Number, Err.Source & ":" & Name & ":cmdStartScanContinuous_Click", Err.Description)
    End Sub

    Public Sub cmdStopScanContinous_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        mPort.Close()
    End Sub

    Private Sub OpenPort()
        If Not mPort.IsOpen Then
            mPort.PortName = cboPort.Text
            mPort.Open()
        End If
    End Sub

    ''' <summary>While scanning continuously, each line the reader sends is a bar code.</summary>
    Private Sub mPort_DataReceived(ByVal sender As Object, ByVal e As IO.Ports.SerialDataReceivedEventArgs) Handles mPort.DataReceived
        Dim sCode As String = mPort.ReadLine().Trim()
        frmMain.Invoke(Sub() frmMain.HandleBarCode(sCode))
    End Sub

End Class
