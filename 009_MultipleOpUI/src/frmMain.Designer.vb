Partial Class frmMain
    Inherits System.Windows.Forms.Form

	Public WithEvents TestExecSL1 As AxHPTestExecSL.AxTestExecSL
	Public WithEvents lblTitle As System.Windows.Forms.Label
	Public WithEvents chkUutEnable As Microsoft.VisualBasic.Compatibility.VB6.CheckBoxArray
	Public WithEvents fraUut As Microsoft.VisualBasic.Compatibility.VB6.GroupBoxArray
	Public WithEvents optReport As Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray
	Public WithEvents rtbUutStatus As Microsoft.VisualBasic.Compatibility.VB6.RichTextBoxArray
	Public WithEvents txtUutSn As Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray
End Class
