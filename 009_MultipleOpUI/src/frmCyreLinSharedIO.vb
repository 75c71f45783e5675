Option Strict Off
Option Explicit On

''' <summary>
''' The station's view of the I/O it shares with other stations: it records when this station
''' logs in, stops a testplan and unloads it, so the other stations can see the I/O is free.
''' </summary>
Friend Class frmCyreLinSharedIO
    Inherits System.Windows.Forms.Form

    Public lstEvents As New ListBox With {.Dock = DockStyle.Fill}

    Public Sub New()
        Controls.Add(lstEvents)
    End Sub

    Public Sub AfterLogin()
        lstEvents.Items.Add(Now & " " & LangLookup(cyrelinLangIndex.gnLogIn))
        Show()
    End Sub

    Public Sub AfterTestplanStop(ByVal Reason As Object)
        lstEvents.Items.Add(Now & " " & LangLookup(cyrelinLangIndex.gnStopped) & " " & Reason.ToString())
    End Sub

    Public Sub AfterTestplanUnload()
        lstEvents.Items.Add(Now & " " & LangLookup(cyrelinLangIndex.gnAfterTestplanUnload))
    End Sub

End Class
