Option Strict Off
Option Explicit On

''' <summary>
''' Shows the operator the user defined messages that the testplan sends and that the main form
''' does not handle itself (those of enumCyreLinUserMessageType).
''' </summary>
Friend Class frmPreDefinedCyreLinUserMessages
    Inherits System.Windows.Forms.Form

    Public rtbMessages As New RichTextBox With {.Dock = DockStyle.Fill, .ReadOnly = True}

    Public Sub New()
        Text = LangLookup(cyrelinLangIndex.gnUserMessages)
        Controls.Add(rtbMessages)
    End Sub

    ''' <summary>True when the message was shown here.</summary>
    Public Function UserDefinedMessage(ByVal Id As Integer, ByVal Message As String) As Boolean
        If [Enum].IsDefined(GetType(enumCyreLinUserMessageType), Id) Then Return False
        rtbMessages.AppendText(Message & vbCrLf)
        Show()
        Return True
    End Function

End Class
