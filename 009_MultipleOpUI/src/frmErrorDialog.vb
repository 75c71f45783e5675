Option Strict Off
Option Explicit On

''' <summary>
''' Shows the operator the errors that the forms report; they add up until the operator
''' acknowledges them with OK.
''' </summary>
Friend Class frmErrorDialog
    Inherits System.Windows.Forms.Form

    Public rtbErrors As New RichTextBox With {.Dock = DockStyle.Fill, .ReadOnly = True}
    Public WithEvents cmdOK As New Button With {.Dock = DockStyle.Bottom, .Text = "OK"}
    Private mnErrorCount As Short

    Public Sub New()
        Text = LangLookup(cyrelinLangIndex.gnError)
        Controls.Add(rtbErrors)
        Controls.Add(cmdOK)
        AcceptButton = cmdOK
    End Sub

    ''' <summary>The number of errors shown and not yet acknowledged.</summary>
    Public ReadOnly Property ErrorCount() As Short
        Get
            Return mnErrorCount
        End Get
    End Property

    Public Sub ErrorHandler(ByVal ErrorNumber As Integer, ByVal Source As String, ByVal Description As String)
        mnErrorCount += 1
        rtbErrors.AppendText(ErrorNumber & " " & Source & vbCrLf & Description & vbCrLf)
        Show()
    End Sub

    Private Sub cmdOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdOK.Click
        mnErrorCount = 0
        rtbErrors.Clear()
        Hide()
    End Sub

End Class
