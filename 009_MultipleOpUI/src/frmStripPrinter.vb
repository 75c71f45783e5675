Option Strict Off
Option Explicit On

''' <summary>Prints the report of a finished run on the station's strip printer.</summary>
Friend Class frmStripPrinter
    Inherits System.Windows.Forms.Form

    Private WithEvents mDocument As New Drawing.Printing.PrintDocument
    ''' <summary>
    ''' Holds the report split at CR LF. AfterTestplanStop fills it before calling Print, and the
    ''' PrintPage handler reads it.
    ''' </summary>
    Private msLines() As String

    Public Sub AfterTestplanStop(ByVal sReport As String)
        On Error GoTo eTrap
        msLines = Split(sReport, vbCrLf)
        mDocument.Print()
        Exit Sub
eTrap:
        frmErrorDialog.ErrorHandler(Err.Number, Err.Source & ":" & Name & ":AfterTestplanStop", Err.Description)
    End Sub

    Private Sub mDocument_PrintPage(ByVal sender As Object, ByVal e As Drawing.Printing.PrintPageEventArgs) Handles mDocument.PrintPage
        Dim nLine As Integer
        For nLine = 0 To UBound(msLines)
            e.Graphics.DrawString(msLines(nLine), Font, Brushes.Black, e.MarginBounds.Left, e.MarginBounds.Top + nLine * Font.Height)
        Next
    End Sub

End Class
