' Checks keystrokes typed into the speech text box of the periodontal chart and turns the accepted
' ones into registered values. txtSpeech_KeyDown packs each key and its modifier bits into KeyCode
' and Shift. When txtSpeechKeyDown returns False in bar chart view, it passes the key on to
' UserInputData. ValidateSpeech sorts a key into navigation (the cursor on ParodGraph1 and the
' scroll bar), a value allowed for the current examine type (stored with SetTemporaryToothData and
' drawn) or a rejected key (a beep). The form fields registrates, varKeyCode1 and strToothName
' carry state between these calls.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports OPUS.Main

Partial Friend Class frmPeriodontal
    Inherits System.Windows.Forms.Form




    ''' <summary>
    ''' Returns True only when the key was accepted and stored; navigation keys, rejected keys and a
    ''' locked registration leave it False. intRow is ByRef, so arrow keys hand the row returned by
    ''' MoveTo back to the caller. Shift uses the bits from txtSpeech_KeyDown, where 1 is Shift and
    ''' 2 is Ctrl; the default -1 matches neither, so Tab then moves forward.
    ''' </summary>
    Private Function ValidateSpeech(ByRef intRow As Short, ByRef intTooth As Short, ByRef intCell As Short, ByRef intExamineType As EnumExamine, ByRef KeyCode As Object, Optional ByVal Shift As Short = -1) As Boolean
        ' Any runtime error jumps to err_, which reports it; the function then returns whatever
        ' value had been set before the failure.
        On Error GoTo err_
        ' While registration is locked nothing is moved, stored or highlighted, and the result
        ' stays False.
        If IsRegistrationLocked() Then
            Exit Function
        End If
        Dim varValue As Object
        Dim intSurface As Short
        Dim strMovement As String
        Dim bleNoRegMove As Boolean
        Dim blnRead As Boolean
        Dim blnValidChar As Boolean
        Dim enuMove As ParodGraph.EnumMove

        ' blnRead is a local that starts False, so the key is classified on every call.
        If Not blnRead Then

            Select Case KeyCode
                ' These keys only set bleNoRegMove, which later suppresses the beep an unaccepted
                ' key would give.
                Case System.Windows.Forms.Keys.ControlKey, System.Windows.Forms.Keys.ShiftKey, System.Windows.Forms.Keys.Menu, System.Windows.Forms.Keys.Return, System.Windows.Forms.Keys.F8, System.Windows.Forms.Keys.CapsLock
                    bleNoRegMove = True 'Move thru menu
                Case System.Windows.Forms.Keys.Left
                    strMovement = "-"
                    ' MoveTo takes a direction symbol ("-" left, "+" right, "v" down, "^" up) with
                    ' the current tooth name and returns the row now selected.
                    intRow = ParodGraph1.MoveTo(strMovement, strToothName)
                    ' In half size, rows 1 and 2 put the scroll bar at 0 and any other row at 1;
                    ' moving down from row 2 to row 3 switches it to 1.
                    If ParodGraph1.HalfSize Then
                        If intRow = 1 Or intRow = 2 Then
                            VScroll1.Value = 0
                        Else
                            VScroll1.Value = 1
                        End If
                    End If
                    bleNoRegMove = True
                Case System.Windows.Forms.Keys.Right
                    strMovement = "+"
                    intRow = ParodGraph1.MoveTo(strMovement, strToothName)
                    If ParodGraph1.HalfSize Then
                        If intRow = 1 Or intRow = 2 Then
                            VScroll1.Value = 0
                        Else
                            VScroll1.Value = 1
                        End If
                    End If
                    bleNoRegMove = True
                Case System.Windows.Forms.Keys.Down
                    strMovement = "v"
                    intRow = ParodGraph1.MoveTo(strMovement, strToothName)
                    If ParodGraph1.HalfSize Then
                        If intRow = 1 Or intRow = 2 Then
                            VScroll1.Value = 0
                        Else
                            VScroll1.Value = 1
                        End If
                    End If
                    bleNoRegMove = True
                Case System.Windows.Forms.Keys.Up
                    strMovement = "^"
                    intRow = ParodGraph1.MoveTo(strMovement, strToothName)
                    If ParodGraph1.HalfSize Then
                        If intRow = 1 Or intRow = 2 Then
                            VScroll1.Value = 0
                        Else
                            VScroll1.Value = 1
                        End If
                    End If
                    bleNoRegMove = True
                    'Changes for half size
                Case System.Windows.Forms.Keys.PageUp
                    ' Page keys set the two half-size scroll positions directly, but only in bar
                    ' chart view.
                    If objUOPeriodontal.ParodView = clsUOPeriodontal.EnumView.opBarChart And ParodGraph1.HalfSize Then
                        VScroll1.Value = 0
                    End If
                    bleNoRegMove = True
                Case System.Windows.Forms.Keys.PageDown
                    If objUOPeriodontal.ParodView = clsUOPeriodontal.EnumView.opBarChart And ParodGraph1.HalfSize Then
                        VScroll1.Value = 1
                    End If
                    bleNoRegMove = True
                Case System.Windows.Forms.Keys.Tab
                    ' Shift = 2 is Ctrl, so Ctrl+Tab steps to the previous position and Tab or
                    ' Shift+Tab to the next.
                    If Shift = 2 Then
                        enuMove = ParodGraph.EnumMove.opPrev
                        MovePosition(enuMove, strToothName)
                    Else
                        enuMove = ParodGraph.EnumMove.opNext
                        MovePosition(enuMove, strToothName)
                    End If
                    bleNoRegMove = True
                Case System.Windows.Forms.Keys.Delete
                    ' Delete is accepted for every examine type and goes to
                    ' GetOutPutValueFromInput like a value key.
                    blnValidChar = True
                Case Else
                    Select Case intExamineType
                        Case EnumExamine.opExBleeding
                            Select Case KeyCode
                                Case System.Windows.Forms.Keys.Space
                                    blnValidChar = True
                                Case System.Windows.Forms.Keys.D0 To System.Windows.Forms.Keys.D3
                                    blnValidChar = True
                                Case System.Windows.Forms.Keys.NumPad0 To System.Windows.Forms.Keys.NumPad3
                                    blnValidChar = True
                                Case System.Windows.Forms.Keys.B
                                    ' B counts only with Shift alone and only when the
                                    ' bleeding-letter setting is on; Ctrl+Shift+B gives Shift = 3
                                    ' and is rejected.
                                    If Shift = 1 Then                                       'SHIFT
                                        If PerioCol.MyParodSettings.Item(ParodSettings.opBleedingLetter).Value Then
                                            blnValidChar = True
                                        End If
                                    End If
                            End Select
                        Case EnumExamine.opExPocket
                            Select Case KeyCode
                                Case System.Windows.Forms.Keys.D0 To System.Windows.Forms.Keys.D9
                                    blnValidChar = True
                                Case System.Windows.Forms.Keys.NumPad0 To System.Windows.Forms.Keys.NumPad9
                                    blnValidChar = True
                                Case System.Windows.Forms.Keys.A, System.Windows.Forms.Keys.B, System.Windows.Forms.Keys.C
                                    ' A, B and C are refused only with Shift alone; Ctrl+A gives
                                    ' Shift = 2 and is still accepted.
                                    If Shift <> 1 Then
                                        blnValidChar = True
                                    End If
                            End Select
                        Case EnumExamine.opExRet
                            Select Case KeyCode
                                Case System.Windows.Forms.Keys.D0 To System.Windows.Forms.Keys.D9
                                    blnValidChar = True
                                Case System.Windows.Forms.Keys.NumPad0 To System.Windows.Forms.Keys.NumPad9
                                    blnValidChar = True
                                Case System.Windows.Forms.Keys.A, System.Windows.Forms.Keys.B, System.Windows.Forms.Keys.C
                                    If Shift <> 1 Then
                                        blnValidChar = True
                                    End If
                            End Select
                        Case EnumExamine.opExSuppuration, EnumExamine.opExCalculus, EnumExamine.opExFistula
                            Select Case KeyCode
                                Case System.Windows.Forms.Keys.Space
                                    blnValidChar = True
                                ' Suppuration, calculus and fistula accept only Space, 0 or 1.
                                Case System.Windows.Forms.Keys.D0 To System.Windows.Forms.Keys.D1
                                    blnValidChar = True
                                Case System.Windows.Forms.Keys.NumPad0 To System.Windows.Forms.Keys.NumPad1
                                    blnValidChar = True
                            End Select
                        Case Else
                            Select Case KeyCode
                                Case System.Windows.Forms.Keys.D0 To System.Windows.Forms.Keys.D3
                                    blnValidChar = True
                                Case System.Windows.Forms.Keys.NumPad0 To System.Windows.Forms.Keys.NumPad3             'Added D3 here also and numpad3 instead of 2.
                                    blnValidChar = True
                            End Select
                    End Select
            End Select

        End If

        If blnValidChar Then
            blnRead = False
            ValidateSpeech = True
            ' The position passed in becomes the graph's current position before the tooth name is
            ' looked up again, so ShowSelectedTooth below highlights the tooth just registered.
            With ParodGraph1
                .intCurrentToothRow = intRow
                .intCurrentToothNumber = intTooth
                .intCurrentToothCell = intCell
                .intExamineType = (intExamineType)
                strToothName = .LocateTooth2(intRow, intTooth)

                ' When the form field varKeyCode1 holds B or P, the value goes to bleeding or
                ' plaque instead of intExamineType. It is reset to 0 below, so the redirect lasts
                ' for one accepted key.
                Select Case varKeyCode1
                    Case System.Windows.Forms.Keys.B
                        ' The new value is derived from the key, the value now stored for this
                        ' cell and the modifiers.
                        varValue = modBarChart.GetOutPutValueFromInput(KeyCode, GetCurrentValue(1, clsGraphicTeeth.EnumExamineType.opExBleeding, intCell), Shift)

                        intSurface = GetSurface(EnumExamine.opExBleeding, intCell, intRow, intTooth, .TypeOfRegistration)
                        SetTemporaryToothData(1, intTooth, intSurface, CStr(3), varValue, .intCurrentPLIGIPos)
                        .DisplayValue(varValue, clsGraphicTeeth.EnumExamineType.opExBleeding, intCell)

                    Case System.Windows.Forms.Keys.P
                        Dim intAdjCell As Short
                        intAdjCell = intCell
                        ' Plaque uses cell 2 where the key arrived for cell 3; the lookup, the
                        ' surface and the display all use the adjusted cell.
                        If intAdjCell = 3 Then intAdjCell = 2
                        varValue = modBarChart.GetOutPutValueFromInput(KeyCode, GetCurrentValue(1, clsGraphicTeeth.EnumExamineType.opExPlaque, intAdjCell), Shift)
                        intSurface = GetSurface(EnumExamine.opExPlaque, intAdjCell, intRow, intTooth, .TypeOfRegistration)
                        SetTemporaryToothData(1, intTooth, intSurface, CStr(2), varValue, .intCurrentPLIGIPos)
                        .DisplayValue(varValue, clsGraphicTeeth.EnumExamineType.opExPlaque, intAdjCell)

                    Case Else
                        varValue = modBarChart.GetOutPutValueFromInput(KeyCode, GetCurrentValue(1, intExamineType, intCell), Shift)

                        intSurface = GetSurface(intExamineType, intCell, intRow, intTooth, .TypeOfRegistration)
                        ' Pocket values are stored with -1 in place of the PLI/GI position and
                        ' drawn as a pile instead of with DisplayValue.
                        If intExamineType = EnumExamine.opExPocket Then
                            SetTemporaryToothData(1, intTooth, intSurface, CStr(intExamineType), varValue, -1)
                            'RESET PILE
                            If PerioCol.Count > 1 Then
                                .PaintPile2(varValue, PerioCol.ConvValFromDB(PerioCol.Item(2).Item(CStr(intTooth)).Item(CType(Val(CStr(intSurface)), BTooth.EnumSurface))), ShowDiff())
                            Else
                                .PaintPile2(varValue, "0", False)
                            End If
                        Else
                            SetTemporaryToothData(1, intTooth, intSurface, CStr(intExamineType), varValue, .intCurrentPLIGIPos)
                            .DisplayValue(varValue, intExamineType, intCell)
                        End If
                End Select
                varKeyCode1 = 0
                ' Tells txtSpeech_KeyDown that this key has already been stored, so it is not also
                ' passed to UserInputData.
                registrates = True
            End With
            ValidateSpeech = True
        ElseIf Not bleNoRegMove Then
            ' Keys that are neither accepted nor navigation only beep.
            Beep()
        End If
        ' Runs after navigation as well as after storing, so the highlighted tooth follows the
        ' cursor.
        ShowSelectedTooth(strToothName)
        Exit Function
err_:
        ShowMessage(Err, "ValidateSpeech")
    End Function

    Private Sub txtSpeech_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtSpeech.KeyDown
        ' Shift holds the modifier bits of KeyData shifted down by 16: Shift+A is &H10041, giving
        ' 1; Ctrl gives 2, Alt 4 and Ctrl+Shift 3.
        Dim KeyCode As Short = eventArgs.KeyCode
        Dim Shift As Short = eventArgs.KeyData \ &H10000
        ' The key reaches UserInputData with row -1 only in bar chart view, only if it is not
        ' Enter or F8, and only if it has not already been stored.
        If Not txtSpeechKeyDown(KeyCode, Shift) Then
            If objUOPeriodontal.ParodView = clsUOPeriodontal.EnumView.opBarChart Then
                If KeyCode <> System.Windows.Forms.Keys.Enter And KeyCode <> System.Windows.Forms.Keys.F8 And Not registrates Then
                    UserInputData(-1, KeyCode, Shift)
                    ShowSelectedTooth(strToothName)
                End If
            End If
        End If
        ' Cleared after every key, so the flag from one keystroke cannot block the next.
        registrates = False
    End Sub
End Class
