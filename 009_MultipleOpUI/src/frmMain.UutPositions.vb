' Keeps the per-UUT display in step with the TestExecSL "SequenceLocals" symbol arrays: serial
' numbers, testing states, position names and X-out flags. Each array is copied element by
' element, and every index is shifted by mnSymbolArrayLowerBound. Display positions are one-based
' control-array indices, while position IDs are zero-based, so every crossing between them goes
' through UutPosId or UutDisplayPosId. The single-position setters read the whole array, change
' one element and write the whole array back. Serial-number edits are flagged on TextChanged and
' applied on Leave, and CreateUutDisplayControlArray must build the controls before any indexed
' access beyond position 1.
Option Strict Off
Option Explicit On

Imports HPTestExecSL.TestplanState
Imports DorveTor.TextTerminatorCodes
Imports Microsoft.VisualBasic.Compatibility.VB6.Support

Partial Friend Class frmMain
    Inherits System.Windows.Forms.Form

#Region "TestExecSL enums"
	Private Enum CyreLinSimpleState
		NoTestplan = 100
		NotRun = 101
		running = 102
		paused = 103
		Stopped = 104
	End Enum
	''' <summary>
	''' Test (0) keeps a position in the run and NoTest (1) excludes it; these integers are what
	''' SetUutXoutFlags writes into the symbol.
	''' </summary>
	Private Enum UutXoutFlagEnum
		Test = 0
		NoTest = 1
	End Enum
#End Region
#Region "Form Variables"

#End Region

    ''' <summary>
    ''' ReDim discards whatever the caller passed and resizes it to 0..mnUutMaxPosID; position N
    ''' reads symbol element N + mnSymbolArrayLowerBound, so with a lower bound of 1, position 0
    ''' reads element 1.
    ''' </summary>
    Private Sub GetUutSerialNumbers(ByRef UutSerialNumbers() As String)
        Dim nUutPosId As Short
        ReDim UutSerialNumbers(mnUutMaxPosID)
        For nUutPosId = 0 To mnUutMaxPosID
            UutSerialNumbers(nUutPosId) = TestExecSL1.SymbolTables("SequenceLocals").Symbols("UutSerialNumbers").value(nUutPosId + mnSymbolArrayLowerBound)
        Next
    End Sub

    ''' <summary>
    ''' The caller's array must hold at least mnUutMaxPosID + 1 elements, or the loop raises an
    ''' index error partway through the write.
    ''' </summary>
    Private Sub SetUutSerialNumbers(ByRef UutSerialNumbers() As String)
        Dim nUutPosId As Short
        For nUutPosId = 0 To mnUutMaxPosID
            TestExecSL1.SymbolTables("SequenceLocals").Symbols("UutSerialNumbers").value(nUutPosId + mnSymbolArrayLowerBound) = UutSerialNumbers(nUutPosId)
        Next
    End Sub

    ''' <summary>
    ''' Read-modify-write, so the other positions keep their current symbol values; display position
    ''' 3 updates zero-based element 2. The one-element Dim is only a placeholder that
    ''' GetUutSerialNumbers resizes.
    ''' </summary>
    Private Sub SetUutSerialNumber(ByRef UutDisplayPosition As Short, ByRef NewSerialNumber As String)
        Dim CurrentUutSerialNumbers(0) As String
        GetUutSerialNumbers(CurrentUutSerialNumbers)
        CurrentUutSerialNumbers(UutPosId(UutDisplayPosition)) = NewSerialNumber
        SetUutSerialNumbers(CurrentUutSerialNumbers)
    End Sub

    ''' <summary>
    ''' Same index mapping as GetUutSerialNumbers, with each value taken as a TestplanState.
    ''' </summary>
    Private Sub GetUutTestingStates(ByRef UutTestingStates() As HPTestExecSL.TestplanState)
        Dim nUutPosId As Short
        ReDim UutTestingStates(mnUutMaxPosID)
        For nUutPosId = 0 To mnUutMaxPosID
            UutTestingStates(nUutPosId) = TestExecSL1.SymbolTables("SequenceLocals").Symbols("UutTestingStates").value(nUutPosId + mnSymbolArrayLowerBound)
        Next
    End Sub

    Private Sub GetUutPosNames(ByRef UutPosNames() As String)
        Dim nUutPosId As Short
        ReDim UutPosNames(mnUutMaxPosID)
        For nUutPosId = 0 To mnUutMaxPosID
            UutPosNames(nUutPosId) = TestExecSL1.SymbolTables("SequenceLocals").Symbols("UutPosNames").value(nUutPosId + mnSymbolArrayLowerBound)
        Next
    End Sub

    Private Sub GetUutXoutFlags(ByRef UutXoutFlags() As UutXoutFlagEnum)
        Dim nUutPosId As Short
        ReDim UutXoutFlags(mnUutMaxPosID)
        For nUutPosId = 0 To mnUutMaxPosID
            UutXoutFlags(nUutPosId) = TestExecSL1.SymbolTables("SequenceLocals").Symbols("UutXoutFlags").value(nUutPosId + mnSymbolArrayLowerBound)
        Next
    End Sub

    ''' <summary>
    ''' Builds a fresh Integer array whose lower bound is mnSymbolArrayLowerBound and assigns it to
    ''' the symbol in one step, instead of per element. Array.CreateInstance is used because a VB
    ''' array cannot be declared with a non-zero lower bound.
    ''' </summary>
    Private Sub SetUutXoutFlags(ByRef UutXoutFlags() As UutXoutFlagEnum)
        Dim nUutPosId As Integer
        Dim VariantArray As Array

        VariantArray = Array.CreateInstance(GetType(Integer), New Integer() {UutXoutFlags.Length}, New Integer() {mnSymbolArrayLowerBound})
        For nUutPosId = 0 To mnUutMaxPosID
            VariantArray.SetValue(CInt(UutXoutFlags(nUutPosId)), nUutPosId + mnSymbolArrayLowerBound)
        Next
        TestExecSL1.SymbolTables("SequenceLocals").Symbols("UutXoutFlags").value = VariantArray
    End Sub
   
    ''' <summary>
    ''' Same read-modify-write pattern as SetUutSerialNumber, here for one X-out flag.
    ''' </summary>
    Private Sub SetUutXoutFlag(ByRef UutDisplayPosition As Short, ByRef UutXoutFlag As UutXoutFlagEnum)
        Dim CurrentUutXoutFlags(0) As UutXoutFlagEnum
        GetUutXoutFlags(CurrentUutXoutFlags)
        CurrentUutXoutFlags(UutPosId(UutDisplayPosition)) = UutXoutFlag
        SetUutXoutFlags(CurrentUutXoutFlags)
    End Sub

    ''' <summary>
    ''' Display positions start at 1 and position IDs start at 0, so display 1 maps to ID 0.
    ''' </summary>
    Private Function UutPosId(ByRef DisplayPosId As Short) As Short
        UutPosId = DisplayPosId - 1
    End Function

    Private Function UutDisplayPosId(ByRef UutPosId As Short) As Short
        UutDisplayPosId = UutPosId + 1
    End Function

    ''' <summary>
    ''' True only when the ID lies strictly between min and max; with a range of 0..7, ID 3 gives
    ''' True, while 0 and 7 give False.
    ''' </summary>
    Private Function UutPosIdAppliesToAll(ByRef UutPosId As Short) As Boolean
        If mnUutMinPosID < UutPosId And mnUutMaxPosID > UutPosId Then UutPosIdAppliesToAll = True

    End Function

    ''' <summary>
    ''' True when the display ID falls outside the display range; with a range of 1..8, 0 or 9 gives
    ''' True and any of 1..8 gives False. SmartPositionName shows "All" in that case.
    ''' </summary>
    Private Function UutDisplayPosIdAppliesToAll(ByRef UutDisplayPosId As Short) As Boolean
        If mnUutDisplayMinPosID > UutDisplayPosId Or mnUutDisplayMaxPosID < UutDisplayPosId Then UutDisplayPosIdAppliesToAll = True
    End Function

    ''' <summary>
    ''' Scans positions in display order and stops at the first checked enable box, which becomes
    ''' the report position. Each unchecked position before it enables and selects the minimum
    ''' position, so if nothing is enabled the report falls back to the minimum display position.
    ''' </summary>
    Private Sub SetReportOptionToFirstEnabled()

        Dim Displaypos As Short

        For Displaypos = mnUutDisplayMinPosID To mnUutDisplayMaxPosID
            If (chkUutEnable(Displaypos).CheckState = CheckState.Checked) Then
                Me.optReport(Displaypos).Checked = True
                mnUutDisplayReportPos = Displaypos
                Exit For
            Else
                Me.optReport(mnUutDisplayMinPosID).Enabled = True
                Me.optReport(mnUutDisplayMinPosID).Checked = True
                mnUutDisplayReportPos = mnUutDisplayMinPosID
            End If
        Next Displaypos
        
    End Sub

    ''' <summary>
    ''' Single-UUT testplans get an empty name, and out-of-range display IDs get the localized
    ''' "All". Any other ID indexes msUutPosNames at its zero-based ID.
    ''' </summary>
    Private Function SmartPositionName(ByRef DisplayPosId As Short) As String

        If Not mbMultiUutTestplan Then
            SmartPositionName = ""

        ElseIf UutDisplayPosIdAppliesToAll(DisplayPosId) Then
            SmartPositionName = LangLookup(cyrelinLangIndex.gnAll)                 'All or L8 "All"
        Else
            SmartPositionName = msUutPosNames(UutPosId(DisplayPosId))
        End If

    End Function


    ''' <summary>
    ''' The caller's array is not resized; its own bounds drive the loop, and element i reads
    ''' checkbox i + 1.
    ''' </summary>
    Private Sub ReadUutXoutFlagsFromFixture(ByRef NewUutXoutFlags() As UutXoutFlagEnum)

        Dim nUutPosId As Short

        For nUutPosId = LBound(NewUutXoutFlags) To UBound(NewUutXoutFlags)
            If chkUutEnable(UutDisplayPosId(nUutPosId)).CheckState = CheckState.Checked Then
                NewUutXoutFlags(nUutPosId) = UutXoutFlagEnum.Test
            Else
                NewUutXoutFlags(nUutPosId) = UutXoutFlagEnum.NoTest
            End If
        Next

    End Sub
    
		''' <summary>
		''' Only raises the flag; validation and symbol writes wait for Leave, so each keystroke
		''' does not touch the symbol table.
		''' </summary>
		Private Sub txtUutSn_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtUutSn.TextChanged
			Dim Index As Short = txtUutSn.GetIndex(eventSender)
			mbUutSerialNumberChange = True
			
		End Sub
		
    ''' <summary>
    ''' Runs when focus leaves a serial box; Index is the display position of the box that raised
    ''' the event.
    ''' </summary>
    Private Sub txtUutSn_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtUutSn.Leave
        Dim Index As Short = txtUutSn.GetIndex(eventSender)

        LocalSource = ":" & Me.Name & ":" & "txtUutSn_LostFocus"
        On Error GoTo ErrorHandler
        
        ' Without a pending edit, moving focus does nothing. The flag is cleared only on the
        ' normal exit, so after a reported error it stays set and the next Leave checks the text
        ' again.
        If mbUutSerialNumberChange Then
			' "Empty" in any letter case marks the slot as vacant: the position is disabled and
			' its serial number cleared.
			If EmptyPositionBarCode(txtUutSn(Index).Text) Then
                chkUutEnable(Index).CheckState = CheckState.Unchecked
                If mbMultiUutTestplan Then
                    ' The parentheses pass a copy of Index to the ByRef parameter, and
                    ' SetUutSerialNumber converts the display position to a zero-based ID.
                    SetUutSerialNumber((Index), "")
                Else
                    ' A single-UUT testplan keeps one serial number in the System symbol table
                    ' rather than an array.
                    TestExecSL1.SymbolTables("System").Symbols("SerialNumber").value() = ""
                End If



            ElseIf ValidUutBarCode(txtUutSn(Index).Text) Then
                chkUutEnable(Index).CheckState = CheckState.Checked

                If mbMultiUutTestplan Then
                    SetUutSerialNumber((Index), txtUutSn(Index).Text)
                Else
                    TestExecSL1.SymbolTables("System").Symbols("SerialNumber").value() = txtUutSn(Index).Text
                End If

            Else
                chkUutEnable(Index).CheckState = CheckState.Unchecked
                ' Error 45104 is reported with LocalSource alone, while any other error has
                ' Err.Source prefixed in the handler below.
                Err.Raise(45104, Source:=LocalSource, Description:=("The Uut bar code of " & txtUutSn(Index).Text & " is not valid."))
            End If
            
        End If

        mbUutSerialNumberChange = False
        Exit Sub

ErrorHandler:
        Select Case Err.Number

            Case 45104
                frmErrorDialog.ErrorHandler(Err.Number, LocalSource, Err.Description)
            Case Else
                frmErrorDialog.ErrorHandler(Err.Number, Err.Source & LocalSource, Err.Description)
        End Select
    End Sub


    Private Function EmptyPositionBarCode(ByRef BarCode As String) As Boolean


        ' Both sides are uppercased, so "empty", "Empty" and "EMPTY" all match.
        If UCase(BarCode) = UCase("Empty") Then
            EmptyPositionBarCode = True
        Else
            EmptyPositionBarCode = False
        End If

    End Function

    Private Function ValidUutBarCode(ByRef BarCode As String) As Boolean
        'This function does not actually validate anything on the bar code.
        'Most products will want to count characters and the format of characters to insure the bar code is correct.

        If UCase(BarCode) = UCase("InvalidUut") Then
            ValidUutBarCode = False
        Else
            ValidUutBarCode = True
        End If

    End Function

    ''' <summary>
    ''' Creates the controls for display positions 2..up_UUTCOUNTMAX from the design-time position
    ''' 1, sets their tab order, then fits the form and the container.
    ''' </summary>
    Public Sub CreateUutDisplayControlArray()

        Dim i As Short
        Dim UutNumber As Short
        Dim RowCounter As Short
        Dim OptIndex As Short
        Dim UutRowCounter As Short

        Me.mnNumberofDisplayUuts = up_UUTCOUNTMAX
        ' Starts as the column count per row and is reused below to hold tab indexes.
        UutRowCounter = TARGETNUMBEROFCOLUMNS

        ' Each row top is fraUut(1).Top + (row - 1) * frame height, stored in Me.Top as scratch;
        ' this moves the form itself until Location is reset at the end.
        For RowCounter = 1 To TARGETNUMBEROFROWS
            'Height offset is the difference in the top of the fraUut1 and fraUut8

            Me.Top = TwipsToPixelsY(PixelsToTwipsY(fraUut(1).Top) + (PixelsToTwipsY((fraUut(1).Height)) + 0) * (RowCounter - 1))
            For i = 1 To UutRowCounter

                ' Turns row and column into a display position; with 4 columns, row 2 and column 3
                ' give 3 + 1 * 4 = 7.
                OptIndex = i + (RowCounter - 1) * UutRowCounter
                ' Position 1 already exists on the form, so it only gets localized captions;
                ' loading it again is avoided.
                If OptIndex = 1 Then
                    fraUut(1).Text = LangLookup(cyrelinLangIndex.gnUUT) & " " & 1
                    chkUutEnable(1).Text = LangLookup(cyrelinLangIndex.gnEnable) 'Enabled
                    optReport(1).Text = LangLookup(cyrelinLangIndex.gnReport) '"Select Uut as Driver"
                Else
                    ' Me.Left serves as scratch for the column x, which is fraUut(1).Left plus (i
                    ' - 1) frame widths.
                    Me.Left = TwipsToPixelsX(PixelsToTwipsX(fraUut(1).Left) + (i - 1) * PixelsToTwipsX(fraUut(1).Width))

                    fraUut.Load(OptIndex)
                    fraUut(OptIndex).Left = TwipsToPixelsX(PixelsToTwipsX(Me.Left))
                    fraUut(OptIndex).Top = TwipsToPixelsY(PixelsToTwipsY(Me.Top))
                    fraUut(OptIndex).Text = LangLookup(cyrelinLangIndex.gnUUT) & " " & OptIndex
                    fraUut(OptIndex).Visible = True

                    chkUutEnable.Load(OptIndex)
                    ' Reparenting places each new control inside its own frame rather than inside
                    ' frame 1.
                    chkUutEnable(OptIndex).Parent = fraUut(OptIndex)
                    chkUutEnable(OptIndex).Visible = True

                    txtUutSn.Load(OptIndex)
                    txtUutSn(OptIndex).Parent = fraUut(OptIndex)
                    txtUutSn(OptIndex).Visible = True

                    rtbUutStatus.Load(OptIndex)
                    rtbUutStatus(OptIndex).Parent = fraUut(OptIndex)
                    rtbUutStatus(OptIndex).Visible = True

                    optReport.Load(OptIndex)
                    optReport(OptIndex).Parent = fraUut(OptIndex)
                    optReport(OptIndex).Visible = True

                End If

            Next
        Next

        Dim TabStart As Short
        TabStart = Me.fraUUTIndicators.TabIndex
        ' Three bands of tab stops: enables, then report options, then status boxes. With 8 UUTs
        ' and TabStart 10, these get 11-18, 19-26 and 27-34.
        For RowCounter = 1 To 3
            For UutNumber = 1 To mnNumberofDisplayUuts
                Select Case RowCounter
                    Case 1  'Tab number for the enabled check boxes
                        UutRowCounter = TabStart + UutNumber
                        Me.chkUutEnable(UutNumber).TabIndex = UutRowCounter
                    Case 2  'Tab number for the Report Checkboxes
                        UutRowCounter = TabStart + UutNumber + (RowCounter - 1) * mnNumberofDisplayUuts
                        Me.optReport(UutNumber).TabIndex = UutRowCounter
                    Case 3  'Tab number for the Result indicators
                        UutRowCounter = TabStart + UutNumber + (RowCounter - 1) * mnNumberofDisplayUuts
                        Me.rtbUutStatus(UutNumber).TabIndex = UutRowCounter
                    Case Else
                        MsgBox("Index out of range")
                End Select
            Next
        Next

        ' Undoes the scratch use of Top and Left and fills the screen working area.
        Me.Location = New Point(0, 0)
        Me.Size = System.Windows.Forms.Screen.GetWorkingArea(Me.Location).Size

        ' Fits the container to the last frame's right and bottom edges plus 5, which assumes that
        ' frame is the bottom-right one.
        Me.fraUUTIndicators.Width = fraUut(mnNumberofDisplayUuts).Left + fraUut(mnNumberofDisplayUuts).Width + 5 'This just sets the container to the width
        Me.fraUUTIndicators.Height = fraUut(mnNumberofDisplayUuts).Top + fraUut(mnNumberofDisplayUuts).Height + 5 'of the controls

    End Sub

    Private Sub rtbUutStatus_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rtbUutStatus.TextChanged
        ' Recentres after every change; sender is bound late because Option Strict is off.
        sender.SelectionAlignment = System.Windows.Forms.HorizontalAlignment.Center
    End Sub

    Private Sub TestExecSL1_BeforeSubSequenceBegin(ByVal sender As System.Object, ByVal e As AxHPTestExecSL.DTestExecSLEvents_BeforeSubSequenceBeginEvent) Handles TestExecSL1.BeforeSubSequenceBegin

        If (gbCyreLinDebugEvents = True) Then
        End If

    End Sub

    Private Sub TestExecSL1_AfterSubSequenceEnd(ByVal sender As System.Object, ByVal e As AxHPTestExecSL.DTestExecSLEvents_AfterSubSequenceEndEvent) Handles TestExecSL1.AfterSubSequenceEnd

        If (gbCyreLinDebugEvents = True) Then
        End If

    End Sub

    Private Sub TestExecSL1_BeforeTestBeginEx(ByVal sender As System.Object, ByVal e As AxHPTestExecSL.DTestExecSLEvents_BeforeTestBeginExEvent) Handles TestExecSL1.BeforeTestBeginEx

        If (gbCyreLinDebugEvents = True) Then
        End If

    End Sub

    Private Sub TestExecSL1_BeforeTestBeginEx1(ByVal sender As System.Object, ByVal e As AxHPTestExecSL.DTestExecSLEvents_BeforeTestBeginEx1Event) Handles TestExecSL1.BeforeTestBeginEx1

        If (gbCyreLinDebugEvents = True) Then
        End If
    End Sub


    Private Sub TestExecSL1_AfterTestDoneEx(ByVal sender As System.Object, ByVal e As AxHPTestExecSL.DTestExecSLEvents_AfterTestDoneExEvent) Handles TestExecSL1.AfterTestDoneEx

        If (gbCyreLinDebugEvents = True) Then
        End If

    End Sub

    Private Sub TestExecSL1_AfterTestDoneEx1(ByVal sender As System.Object, ByVal e As AxHPTestExecSL.DTestExecSLEvents_AfterTestDoneEx1Event) Handles TestExecSL1.AfterTestDoneEx1

        If (gbCyreLinDebugEvents = True) Then
        End If
    End Sub

    Private Sub TestExecSL1_UserDefinedMessageEx1(ByVal sender As System.Object, ByVal e As AxHPTestExecSL.DTestExecSLEvents_UserDefinedMessageEx1Event) Handles TestExecSL1.UserDefinedMessageEx1

        If (gbCyreLinDebugEvents = True) Then
        End If
        Dim UutPosId As Integer
        ' Converts the event's symbol-array index to a zero-based position ID.
        UutPosId = e.uutPosId - mnSymbolArrayLowerBound

        Select Case (e.id)
            ' Message 50101 refreshes one position's serial box from the symbol array in a
            ' multi-UUT testplan. Setting the text fires TextChanged, which sets
            ' mbUutSerialNumberChange.
            Case 50101
                If mbMultiUutTestplan Then
                    ' The size is only a placeholder, because GetUutSerialNumbers resizes the
                    ' array.
                    Dim UutSerialNumbers(1) As String
                    Dim txtBoxIndex As Short
                    GetUutSerialNumbers(UutSerialNumbers)

                    txtBoxIndex = UutDisplayPosId(UutPosId)
                    txtUutSn(txtBoxIndex).Text = UutSerialNumbers(UutPosId)
                End If


        End Select

    End Sub
End Class
