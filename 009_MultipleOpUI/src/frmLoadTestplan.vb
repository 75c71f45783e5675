Option Strict Off
Option Explicit On

''' <summary>
''' Lets the operator pick one of the testplans registered with the test executive and loads it.
''' </summary>
Friend Class frmLoadTestplan
    Inherits System.Windows.Forms.Form

    Public lstTestplans As New ListBox With {.Dock = DockStyle.Fill}
    Public txtCurrentTestplanName As New TextBox With {.Dock = DockStyle.Top, .ReadOnly = True}
    Public WithEvents cmdOK As New Button With {.Dock = DockStyle.Bottom}

    Public Sub New()
        Text = LangLookup(cyrelinLangIndex.gnLoadTestplan)
        StartPosition = FormStartPosition.CenterScreen
        cmdOK.Text = LangLookup(cyrelinLangIndex.gnOK)
        Controls.Add(lstTestplans)
        Controls.Add(txtCurrentTestplanName)
        Controls.Add(cmdOK)
        AcceptButton = cmdOK
    End Sub

    ''' <summary>Lists the registered testplans, by path.</summary>
    Public Sub PopulateLoadTestplanControl()
        Dim i As Short
        lstTestplans.Items.Clear()
        ' The registered collection is indexed from 1 here, so list row 0 holds Item(1) and the
        ' last row holds Item(Count).
        For i = 1 To frmMain.TestExecSL1.RegisteredTestplans.Count
            lstTestplans.Items.Add(frmMain.TestExecSL1.RegisteredTestplans.Item(i).Path)
        Next
    End Sub

    Public Sub StartSelection()
        ' The list is rebuilt on every opening, so it always matches the current registered set
        ' and never keeps stale rows.
        PopulateLoadTestplanControl()
        Show()
    End Sub

    Private Sub cmdOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdOK.Click
        ' SelectedIndex is -1 when nothing is selected, so OK then does nothing and the form stays
        ' open.
        If lstTestplans.SelectedIndex >= 0 Then
            ' lstTestplans.Text is the selected path, and the same path is used to look up that
            ' plan's default variant.
            LoadTestplan(lstTestplans.Text, RetrieveDefaultVariant(lstTestplans.Text))
        End If
    End Sub

    ''' <summary>Loads the testplan with the variant given; True when it loaded and passed the load checks.</summary>
    Public Function LoadTestplan(ByVal sPath As String, ByVal sVariant As String) As Boolean
        ' The form is hidden before loading, so it is closed whether the load succeeds or fails.
        Hide()
        ' This is cleared first so a True left from an earlier load cannot pass this one. It must
        ' be set again while TestExecSL1.LoadTestplan runs for this function to return True.
        frmMain.gbAfterTPLoadChecksOkay = False
        If frmMain.TestExecSL1.LoadTestplan(sPath) AndAlso frmMain.gbAfterTPLoadChecksOkay Then
            ' The variant is only reselected when it differs from the one frmSelectVariant shows.
            ' For example, with default "A" already current, this returns True without calling
            ' SelectVariant. Otherwise the result is SelectVariant's.
            If sVariant <> frmSelectVariant.rtbCurrentVariant.Text Then Return frmSelectVariant.SelectVariant(sVariant)
            Return True
        End If
        Return False
    End Function

    Public Sub BeforeTestplanLoad()
        txtCurrentTestplanName.Text = ""
        Hide()
    End Sub

    ''' <summary>Only registered testplans are run from this operator interface.</summary>
    Public Function PathIsValid(ByVal sPath As String) As Boolean
        Return RegisteredTestplan(sPath) IsNot Nothing
    End Function

    Public Function RetrieveDefaultVariant(ByVal sPath As String) As String
        If RegisteredTestplan(sPath) Is Nothing Then Return ""
        ' The registered list is searched a second time here. The check above guarantees the
        ' second search finds the plan.
        Return RegisteredTestplan(sPath).DefaultVariant
    End Function

    Public Sub UpdateCaptions(ByVal sPath As String)
        ' Only the bare file name is shown. For example, "plans\Board.tpa" gives "Board".
        txtCurrentTestplanName.Text = IO.Path.GetFileNameWithoutExtension(sPath)
    End Sub

    Private Function RegisteredTestplan(ByVal sPath As String) As Object
        Dim i As Short
        For i = 1 To frmMain.TestExecSL1.RegisteredTestplans.Count
            ' Paths match ordinally, ignoring case. The first match wins, so a later duplicate
            ' path is never returned.
            If String.Equals(frmMain.TestExecSL1.RegisteredTestplans.Item(i).Path, sPath, StringComparison.OrdinalIgnoreCase) Then Return frmMain.TestExecSL1.RegisteredTestplans.Item(i)
        Next
        ' Nothing means no registered plan has this path, including when none are registered.
        Return Nothing
    End Function

End Class
