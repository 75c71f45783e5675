Option Strict Off
Option Explicit On

''' <summary>Lets the operator select one of the loaded testplan's variants.</summary>
Friend Class frmSelectVariant
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shows the variant last selected successfully. PopulateVariantsBox clears it and
    ''' SelectVariant sets it, so it can differ from the highlighted list item while the operator is
    ''' still choosing.
    ''' </summary>
    Public rtbCurrentVariant As New RichTextBox With {.Dock = DockStyle.Top, .Height = 24, .ReadOnly = True}
    ''' <summary>
    ''' With DropDownList style the text can only be one of the listed items, so cmdOK_Click always
    ''' passes a name that PopulateVariantsBox added.
    ''' </summary>
    Public lstVariant As New ComboBox With {.Dock = DockStyle.Top, .DropDownStyle = ComboBoxStyle.DropDownList}
    Public WithEvents cmdOK As New Button With {.Dock = DockStyle.Bottom}

    Public Sub New()
        Text = LangLookup(cyrelinLangIndex.gnSelectVariant)
        StartPosition = FormStartPosition.CenterScreen
        ClientSize = New Size(260, 90)
        cmdOK.Text = LangLookup(cyrelinLangIndex.gnOK)
        Controls.Add(lstVariant)
        Controls.Add(rtbCurrentVariant)
        Controls.Add(cmdOK)
        ' Pressing Enter clicks cmdOK, so Enter takes the same path as clicking cmdOK.
        AcceptButton = cmdOK
    End Sub

    ''' <summary>Fills the list with the variants of the loaded testplan.</summary>
    Public Sub PopulateVariantsBox()
        Dim i As Integer
        lstVariant.Items.Clear()
        rtbCurrentVariant.Text = ""
        ' The engine's Variants collection is read from index 1 to Count, and the items are added
        ' in that order.
        For i = 1 To frmMain.TestExecSL1.Testplan.Variants.Count
            lstVariant.Items.Add(frmMain.TestExecSL1.Testplan.Variants.Item(i))
        Next
    End Sub

    Public Function VariantIsValid(ByVal sVariant As String) As Boolean
        ' The check runs against the list that PopulateVariantsBox filled. If that has not run,
        ' the list is empty and every name fails with error 45111.
        If lstVariant.Items.Contains(sVariant) Then Return True
        frmErrorDialog.ErrorHandler(45111, ":" & Name & ":VariantIsValid", cyrelinFormatString1(LangLookup(cyrelinLangIndex.gnVariant1Param), sVariant))
        Return False
    End Function

    ''' <summary>Makes the variant the testplan's current one.</summary>
    Public Function SelectVariant(ByVal sVariant As String) As Boolean
        ' The engine is asked first. The list, text box and status bar change only when it reports
        ' success, so a failed selection leaves the shown current variant as it was.
        If Not frmMain.TestExecSL1.Testplan.SelectVariant(sVariant) Then
            frmErrorDialog.ErrorHandler(45112, ":" & Name & ":SelectVariant", LangLookup(cyrelinLangIndex.gnSelectVariantFailed))
            Return False
        End If
        lstVariant.SelectedItem = sVariant
        rtbCurrentVariant.Text = sVariant
        frmMain.staDescriptions.Items(frmMain.iCURRENTVARIANTNAME).Text = cyrelinFormatString1(LangLookup(cyrelinLangIndex.gnVariant1Param), sVariant)
        Return True
    End Function

    Private Sub cmdOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdOK.Click
        ' AndAlso means SelectVariant runs only when an item is selected. The form stays open when
        ' nothing is chosen or selection fails, so the operator can pick again after the error
        ' dialog.
        If lstVariant.SelectedIndex >= 0 AndAlso SelectVariant(lstVariant.Text) Then Hide()
    End Sub

End Class
