' Builds and checks testplans through the cyrelin1 control from the form. CreateSimpleTestplan
' loads a plan, appends 1000 statements, saves the plan to the path in txtSaveTestplan and unloads
' it. ValidateTestplan instead works on whatever plan is already loaded: it adds and removes
' statements, then checks counts, names and limits of the Tests and Statements collections. Both
' methods share the form-level errorCount and report to StatusListBox. CreateSimpleTestplan zeroes
' errorCount first, while ValidateTestplan only adds to it, so its failures pile onto any earlier
' count.
Imports System.Runtime.InteropServices
Imports DorveTor

Partial Public Class FrmExampleCyrelinCtlApp
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The final verdict and the checkbox colour both come only from errorCount, which is reset at
    ''' the start. Any exception counts as a single error, however many steps it skips.
    ''' </summary>
    Sub CreateSimpleTestplan()
        Try

            errorCount = 0
            ' Test events are switched off before the plan is rebuilt, and nothing in this method
            ' switches them back on.
            cyrelin1.TestEventsEnabled = False
            cyrelin1.LoadTestplan("")

            ' Create a testplan 
            Dim lng As Int64
            Dim m_tstStatement As Statement
            Dim m_tstAction As DorveTor.Action
            Dim strStatEcho As String

            ' Each pass builds a distinct statement text, "test foo1" through "test foo1000", so
            ' every name-based lookup stays unambiguous.
            For lng = 1 To 1000
                strStatEcho = "test foo" & CStr(lng)

                ' Passing Count + 1 as the position appends at the end. For example, with 5
                ' statements present, the new one goes to position 6, and Count becomes 6 for the
                ' next pass.
                m_tstStatement = cyrelin1.Testplan.Statements.Add(cyrelin1.Testplan.Statements.Count + 1, strStatEcho, "")
                ' Every statement gets exactly one action, at position 1, named "EchoInt32".
                m_tstAction = m_tstStatement.Actions.Add(1, "EchoInt32")
                m_tstAction.Limits.Add("Result", DorveTor.LimitType.DataType_Int32)
                ' The limit is fetched back with the same "Result" key given to Add. A mismatched
                ' key would break this chained access, and the exception would land in the Catch.
                m_tstAction.Limits.Item("Result").Symbols.Item("Equivalence").Value = 0
            Next lng

            Dim blnSave As Boolean
            ' Save reports failure through its Boolean result rather than by throwing, so a false
            ' result is counted here as one error.
            blnSave = cyrelin1.Testplan.Save(txtSaveTestplan.Text)
            If blnSave Then
                StatusListBox.Items.Add("Testplan created and saved as : " & txtSaveTestplan.Text)
            Else
                StatusListBox.Items.Add("An error occurred and the testplan was not saved.")
                errorCount = errorCount + 1
            End If

            ' If an exception is thrown earlier, control jumps to the Catch, and this unload never
            ' runs.
            cyrelin1.UnloadTestplan() 'Must call this before allow change events to occur.

        Catch ex As Exception
            ' Possibility of fatalerror from test file processing (non-recoverable)
            StatusListBox.Items.Add("An fatal error occurred. Message is :" & ex.Message)
            ' The message list gets only ex.Message. Whatever statements were added before the
            ' failure stay in the plan.
            errorCount = errorCount + 1
        End Try

        ' One save failure or one exception is enough to turn the checkbox red.
        If (errorCount = 0) Then
            StatusListBox.Items.Add("Success. Testplan created correctly.")
            CreateSimpleTestplanCheckBox.BackColor = Color.Green
        Else
            StatusListBox.Items.Add("Failed.  Testplan was not created correctly. Number of errors : " & errorCount)
            CreateSimpleTestplanCheckBox.BackColor = Color.Red
        End If

    End Sub

    ''' <summary>
    ''' Runs against the already loaded plan and does not reset errorCount. The fixed expectations
    ''' below (19 tests, 35 statements, the names "one", "Execute Once" and "echo Counter") only
    ''' hold for the plan this example expects to be loaded.
    ''' </summary>
    Sub ValidateTestplan()

        Dim strName As String
        Dim tstStatement As DorveTor.Statement
        Dim tstTest As DorveTor.Test
        Dim statLength1 As Int64
        Dim statLength2 As Int64

        'Test for various collections and classes
        'The point of this example is show how to code against these objects not
        'to test the software. Test Execution Script Language (CYRELIN) is a sophisticated
        'test executive environment and could also be used to test this collection of assemblies.

        'Test Statement collection
        'Test Add and Remove
        Dim tstStatement1 As Statement
        Dim tstAction As DorveTor.Action
        ' The statement gets an action before it is removed, so Remove is tested on a populated
        ' statement, not an empty one.
        tstStatement1 = cyrelin1.Testplan.Statements.Add(cyrelin1.Testplan.Statements.Count + 1, "test delete", "")
        tstAction = tstStatement1.Actions.Add(1, "AbortTestplan")
        statLength1 = cyrelin1.Testplan.Statements.Count
        cyrelin1.Testplan.Statements.Remove("test delete")
        tstStatement1 = cyrelin1.Testplan.Statements.Item("test delete")
        ' Both conditions must hold: the lookup by name now returns Nothing, and Count is one less
        ' than right after the add. And evaluates both sides, and each side is a plain Boolean.
        If Not ((tstStatement1 Is Nothing) And ((statLength1 - 1) = cyrelin1.Testplan.Statements.Count)) Then
            StatusListBox.Items.Add("Error. Statement failed to be deleted.")
            errorCount = errorCount + 1
        End If
        tstStatement1 = cyrelin1.Testplan.Statements.Add(cyrelin1.Testplan.Statements.Count + 1, "test delete", "")
        tstAction = tstStatement1.Actions.Add(1, "AbortTestplan")
        statLength1 = cyrelin1.Testplan.Statements.Count
        ' This second round removes by index instead of by name. Count is the position the
        ' statement was just appended at. For example, with 35 statements, it is added at 36 and
        ' then Remove(36) is called.
        cyrelin1.Testplan.Statements.Remove(cyrelin1.Testplan.Statements.Count)
        tstStatement1 = cyrelin1.Testplan.Statements.Item("test delete")
        If Not ((tstStatement1 Is Nothing) And ((statLength1 - 1) = cyrelin1.Testplan.Statements.Count)) Then
            StatusListBox.Items.Add("Error. Statement failed to be deleted.")
            errorCount = errorCount + 1
        End If

        'Test Tests collection
        statLength1 = cyrelin1.Testplan.Tests.Count
        ' Because both add/remove rounds should leave the plan as it was, the count check here is
        ' not shifted by them.
        If statLength1 <> 19 Then
            Dim txtErr As String = String.Format("Error. This example expected to find exactly 19 Tests, but found {0:D} Tests.", statLength1)
            StatusListBox.Items.Add(txtErr)
            errorCount = errorCount + 1
        End If
        ' Access all the available tests from the collection by index values
        For statLength2 = 1 To statLength1
            tstTest = cyrelin1.Testplan.Tests.Item(statLength2)
            If tstTest Is Nothing Then
                StatusListBox.Items.Add("Error. Internal error with the Tests collection.")
                errorCount = errorCount + 1
            End If
        Next statLength2

        ' Access tests by name
        tstTest = cyrelin1.Testplan.Tests.Item("one")
        If (tstTest Is Nothing) Then
            StatusListBox.Items.Add("Error. This example expected to find a test named 'one'")
            errorCount = errorCount + 1
        End If
        ' AndAlso keeps Name from being read when the lookup returned Nothing. That case was
        ' already counted by the check before it.
        If tstTest IsNot Nothing AndAlso tstTest.Name <> "one" Then
            StatusListBox.Items.Add("Error. This example expected to find a test named 'one'")
            errorCount = errorCount + 1
        End If
        tstTest = cyrelin1.Testplan.Tests.Item("Execute Once")
        If (tstTest Is Nothing) Then
            StatusListBox.Items.Add("Error. This example expected to find a test named 'Execute Once'")
            errorCount = errorCount + 1
        End If
        If tstTest IsNot Nothing AndAlso tstTest.Name <> "Execute Once" Then
            StatusListBox.Items.Add("Error. This example expected to find a test named 'Execute Once'")
            errorCount = errorCount + 1
        End If
        ' The test named "Execute Once" must carry low limit 2 and high limit 4. The same values
        ' are checked again later on the statement of the same name.
        If tstTest IsNot Nothing AndAlso Not tstTest.LowLimit = 2 Then
            StatusListBox.Items.Add("Error. This example expected to find a low limit of 2.")
            errorCount = errorCount + 1
        End If
        If tstTest IsNot Nothing AndAlso Not tstTest.HighLimit = 4 Then
            StatusListBox.Items.Add("Error. This example expected to find a high limit of 4.")
            errorCount = errorCount + 1
        End If

        'Access a limits name
        tstTest = cyrelin1.Testplan.Tests.Item("echo Counter")
        If tstTest Is Nothing Then
            StatusListBox.Items.Add("Error. This example expected to find a test named 'echo Counter'")
            errorCount = errorCount + 1
        Else
            ' The test and the statement both named "echo Counter" are expected to differ. The
            ' test's LimitsName must be empty, while the statement's must be "EchoReal64 Result".
            strName = tstTest.LimitsName
            If Not strName = "" Then
                StatusListBox.Items.Add("Error. Expected to find a null string for the LimitName.")
                errorCount = errorCount + 1
            End If

        End If
        tstStatement = cyrelin1.Testplan.Statements.Item("echo Counter")
        If tstStatement Is Nothing Then
            StatusListBox.Items.Add("Error. This example expected to find a statement named 'echo Counter'")
            errorCount = errorCount + 1
        Else
            strName = tstStatement.LimitsName
            If Not strName = "EchoReal64 Result" Then
                StatusListBox.Items.Add("Error. Expected to find 'EchoReal64 Result' for the LimitName.")
                errorCount = errorCount + 1
            End If
        End If
        ' Test Statement collection
        statLength1 = cyrelin1.Testplan.Statements.Count
        ' This statement count is taken after the add/remove rounds, so any failed removal would
        ' also show up here as 36 or more.
        If statLength1 <> 35 Then
            Dim txtErr As String = String.Format("Error. This example expected to find exactly 35 Statements, but found {0:D} Statements.", statLength1)
            StatusListBox.Items.Add(txtErr)
            errorCount = errorCount + 1
        End If
        ' Access all the available statements from the collection by index values
        For statLength2 = 1 To statLength1
            ' A Nothing at any index counts as one error per missing slot, so several gaps can
            ' raise errorCount by several.
            tstStatement = cyrelin1.Testplan.Statements.Item(statLength2)
            If tstStatement Is Nothing Then
                StatusListBox.Items.Add("Error. Internal error with the statements collection.")
                errorCount = errorCount + 1
            End If
        Next statLength2

        ' Access statement by name
        tstStatement = cyrelin1.Testplan.Statements.Item("one")
        If (tstStatement Is Nothing) Then
            StatusListBox.Items.Add("Error. This example expected to find a statement named 'one'")
            errorCount = errorCount + 1
        End If
        If tstStatement IsNot Nothing AndAlso tstStatement.Name <> "one" Then
            StatusListBox.Items.Add("Error. This example expected to find a statement named 'one'")
            errorCount = errorCount + 1
        End If
        'Test that trailing comment was removed.
        tstStatement = cyrelin1.Testplan.Statements.Item("test one")
        ' Looking up the text "test one" must return the statement whose Name is just "one".
        ' OrElse stops Name from being read on Nothing, and either failure counts as one error.
        If tstStatement Is Nothing OrElse tstStatement.Name <> "one" Then
            StatusListBox.Items.Add("Error. This example expected to find a statement named 'test one'")
            errorCount = errorCount + 1
        End If

        tstStatement = cyrelin1.Testplan.Statements.Item("for RealCounter in 1.22, 3.44, 5.66")
        ' The full for-loop text, commas and decimal values included, must survive as the
        ' statement's Name. Nothing may be cut off at a comma.
        If tstStatement Is Nothing OrElse tstStatement.Name <> "for RealCounter in 1.22, 3.44, 5.66" Then
            StatusListBox.Items.Add("Error. This example expected to find the statement text for a 'for loop'")
            errorCount = errorCount + 1
        End If
        tstStatement = cyrelin1.Testplan.Statements.Item("Execute Once")
        If (tstStatement Is Nothing) Then
            StatusListBox.Items.Add("Error. This example expected to find a statement named 'Execute Once'")
            errorCount = errorCount + 1
        End If
        If tstStatement IsNot Nothing AndAlso tstStatement.Name <> "Execute Once" Then
            StatusListBox.Items.Add("Error. This example expected to find a statement named 'Execute Once'")
            errorCount = errorCount + 1
        End If
        ' Same 2 and 4 limits as the test check above, now read from the Statement object.
        If tstStatement IsNot Nothing AndAlso Not tstStatement.LowLimit = 2 Then
            StatusListBox.Items.Add("Error. This example expected to find a low limit of 2.")
            errorCount = errorCount + 1
        End If
        If tstStatement IsNot Nothing AndAlso Not tstStatement.HighLimit = 4 Then
            StatusListBox.Items.Add("Error. This example expected to find a high limit of 4.")
            errorCount = errorCount + 1
        End If

    End Sub
End Class
