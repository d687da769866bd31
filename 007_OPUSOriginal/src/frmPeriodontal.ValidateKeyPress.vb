Imports Opus
Imports OPUS.Main
Imports VB = Microsoft.VisualBasic
Partial Friend Class frmPeriodontal
	Inherits System.Windows.Forms.Form
	
    'bKeepDeactivated gives Focus to The Main Window when user goes from frmTeeth to other windows
	
	

	
	''' <summary>
	''' The speech box gets focus before the graph whenever it is visible.
	''' </summary>
	Private Sub ParodSetFocus()
		
		If txtSpeech.Visible Then
			txtSpeech.Focus()
		Else
			If ParodGraph1.Visible Then
				ParodGraph1.Focus()
			End If
		End If
		
	End Sub
	
	''' <summary>
	''' Only acts while frmTeeth is shown and bKeepDeactivated is False.
	''' </summary>
	Private Sub SetFormOnTopStatus(ByRef bActivate As Boolean)
		
		If bFrmTeeth = True And bKeepDeactivated = False Then
			If bActivate = True Then
				FormOnTop((frmTeeth.Handle.ToInt32), True)
			Else
				FormOnTop((frmTeeth.Handle.ToInt32), False)
			End If
		End If
		
	End Sub
	
	Private Sub ShowMessage(ByRef oErr As ErrObject, ByRef strMsg As String)
		' Takes frmTeeth off top for the time the message box is open, then puts it back on top.
		SetFormOnTopStatus(False)
        MsgBox(Err.Number & " " & Err.Description & " frmPeriodontal: " & strMsg)
		SetFormOnTopStatus(True)
	End Sub
	


	''' <summary>
	''' Checks one key against the current examination type and, if it is allowed, stores the value
	''' for the selected tooth cell and draws it. Returns True only when the key was accepted;
	''' navigation keys return False but make no beep.
	''' </summary>
	Private Function ValidateKeyPress(ByRef KeyCode As Object, Optional ByVal Shift As Short = -1) As Boolean
		
		'May look like a strange function but STT-244
		'We accepted that correct characters were accepted even though we were running other functions in a graph
		'i.e. we could press F2 or F6 and still get B, Spacebar etc on the mouth
		'Now screened out to force user to press the correct charbrecter to open correct window
		
		On Error GoTo ValidateKeyPress_Error
        ' Returns False with nothing stored or redrawn while registration is locked.
        If IsRegistrationLocked() Then Exit Function
		
		Dim iExamineType As ParodGraph.EnumExamine
		Dim iSurface As Short
		
		Dim strPosition As String ' "^","v","-","+"
		Dim varOutputValue As Object
		
		Dim AcceptKeyPress As Boolean 'Boolean 'this one has keyCorrect argument ex. Character SpaceBar or number if relevant
		Dim KeyAction As Boolean 'this one has keyAction argument
		Dim bReturnValue As Short ' from MoveTo
		
		Dim nCurrentCellGraph As Short 'Cell number in ParodGraph1
		
		
		' In this mode Ctrl+B and Ctrl+P pick bleeding or plaque for the value that is stored,
		' whatever the current examination type is.
		If bPeriProbe Then
			'Only the value 0, 1, 2 and 3 can be entered from the keyboard.
			
			If varKeyCode1 = 0 Then 'First Keystroke

                Select Case KeyCode
                    Case System.Windows.Forms.Keys.B
                        ' Shift = 2 is the Ctrl mask. A plain B is not taken here and falls
                        ' through to the examination-type checks below.
                        If Shift <> 2 Then
                        Else
                            varKeyCode1 = KeyCode
                            KeyAction = True
                            AcceptKeyPress = True
                        End If

                    Case System.Windows.Forms.Keys.P
                        ' P is refused only in 6-point registration at the centre cell. It beeps
                        ' and exits without redrawing the chart.
                        If (ParodGraph1.TypeOfRegistration <> ParodGraph.EnumTypeOfPerioRegistration.op6Point) Or ((ParodGraph1.TypeOfRegistration = ParodGraph.EnumTypeOfPerioRegistration.op6Point) And (ParodGraph1.intCurrentToothCell <> ParodGraph.EnumExamineCell.opCenter)) Then
                            If Shift <> 2 Then
                            Else
                                varKeyCode1 = KeyCode
                                KeyAction = True
                                AcceptKeyPress = True
                            End If
                        Else
                            Beep()
                            Exit Function
                        End If
                End Select

			Else
				
                Select Case varKeyCode1
                    Case System.Windows.Forms.Keys.B
                        Select Case KeyCode
                            Case Keys.Space
                                AcceptKeyPress = True
                            Case Keys.D0 To Keys.D3
                                AcceptKeyPress = True
                            Case Keys.NumPad0 To Keys.NumPad3
                                AcceptKeyPress = True
                            Case Keys.B
                                'If KeyCode is B and Shift is shift pressed, accept short value :B;
                                If Shift = 1 Then
                                    ' Shift+B is a valid bleeding value only when the
                                    ' fourth-action bleeding setting is switched on.
                                    If PerioCol.MyParodSettings(ParodSettings.opAcceptBleedingOnFourthAction).Value Then
                                        AcceptKeyPress = True
                                    End If
                                End If
                        End Select
                    Case System.Windows.Forms.Keys.P
                        Select Case KeyCode
                            Case Keys.D0 To Keys.D3
                                AcceptKeyPress = True
                            Case Keys.NumPad0 To Keys.NumPad3
                                AcceptKeyPress = True
                        End Select

                End Select
				
				' A rejected key also clears the stored prefix, so the next key starts a new
				' sequence.
				If Not AcceptKeyPress Then
					Beep()
					KeyAction = False
					varKeyCode1 = 0
					Exit Function
				End If
				
			End If
			
		End If
		
		'UPGRADE_WARNING: Couldn't resolve default property of object KeyCode. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		If Not KeyAction Then
			Select Case KeyCode
				
				' Modifier keys, Return, F8 and CapsLock count as handled. This only stops the
				' beep further down; nothing is stored.
				Case Keys.ControlKey, Keys.ShiftKey, Keys.Menu, Keys.Return, Keys.F8, Keys.CapsLock
					KeyAction = True
				Case Keys.Left
					strPosition = "-"
					'UPGRADE_WARNING: Couldn't resolve default property of object KeyCode. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
					bReturnValue = ParodGraph1.MoveTo(strPosition, strToothName, False, 0)
					' In the half-size view, a MoveTo result of 1 or 2 scrolls to the first half
					' (Value 0). Any other result scrolls to the second half (Value 1).
					If ParodGraph1.HalfSize Then
						If bReturnValue = 1 Or bReturnValue = 2 Then
							VScroll1.Value = 0
						Else
							VScroll1.Value = 1
						End If
					End If
					KeyAction = True

				Case Keys.Right
					strPosition = "+"
					'UPGRADE_WARNING: Couldn't resolve default property of object KeyCode. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
					bReturnValue = ParodGraph1.MoveTo(strPosition, strToothName, False, 0)
					If ParodGraph1.HalfSize Then
						If bReturnValue = 1 Or bReturnValue = 2 Then
							VScroll1.Value = 0
						Else
							VScroll1.Value = 1
						End If
					End If
					KeyAction = True
				Case Keys.Down
					strPosition = "v"
					'UPGRADE_WARNING: Couldn't resolve default property of object KeyCode. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
					bReturnValue = ParodGraph1.MoveTo(strPosition, strToothName, False, 0)
					If ParodGraph1.HalfSize Then
						If bReturnValue = 1 Or bReturnValue = 2 Then
							VScroll1.Value = 0
						Else
							VScroll1.Value = 1
						End If
					End If
					KeyAction = True
				Case Keys.Up
					strPosition = "^"
					'UPGRADE_WARNING: Couldn't resolve default property of object KeyCode. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
					bReturnValue = ParodGraph1.MoveTo(strPosition, strToothName, False, 0)
					If ParodGraph1.HalfSize Then
						If bReturnValue = 1 Or bReturnValue = 2 Then
							VScroll1.Value = 0
						Else
							VScroll1.Value = 1
						End If
					End If
					KeyAction = True
				Case Keys.PageUp
					' PageUp and PageDown scroll only in the bar chart half-size view. In every
					' other view they are swallowed without a beep.
					If objUOPeriodontal.ParodView = clsUOPeriodontal.EnumView.opBarChart And ParodGraph1.HalfSize Then
						VScroll1.Value = 0
					End If
					KeyAction = True
				Case Keys.PageDown
					If objUOPeriodontal.ParodView = clsUOPeriodontal.EnumView.opBarChart And ParodGraph1.HalfSize Then
						VScroll1.Value = 1
					End If
					KeyAction = True

				Case Keys.Tab
					' Ctrl+Tab moves to the previous cell. Tab alone, or Shift+Tab, moves to the
					' next one.
					If Shift = 2 Then
						MovePosition(ParodGraph.EnumMove.opPrev, strToothName)
					Else
						MovePosition(ParodGraph.EnumMove.opNext, strToothName)
					End If
					KeyAction = True
				' Delete is accepted for every examination type. It goes through the same store
				' path as a value key.
				Case Keys.Delete ' remove contents of cell
					AcceptKeyPress = True
				Case Else
					' Value keys are only checked while the graph has focus. Otherwise the key is
					' rejected and beeps.
					If ParodGraph1.Focused Then
						iExamineType = ParodGraph1.intExamineType
						Select Case iExamineType
							Case ParodGraph.EnumExamine.opExPocket
								'UPGRADE_WARNING: Couldn't resolve default property of object KeyCode. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
								Select Case KeyCode
									Case Keys.D0 To Keys.D9
										AcceptKeyPress = True
									Case Keys.NumPad0 To Keys.NumPad9
										AcceptKeyPress = True
									' Shift <> 1 lets A, B and C through when no modifier is
									' pressed, and also with Ctrl or the default Shift of -1, but
									' not with Shift alone.
									Case Keys.A, Keys.B, Keys.C
										If Shift <> 1 Then
											AcceptKeyPress = True
										End If
								End Select
								
							Case ParodGraph.EnumExamine.opExBleeding
								
								'UPGRADE_WARNING: Couldn't resolve default property of object KeyCode. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
								Select Case KeyCode
									Case Keys.Space
										AcceptKeyPress = True
									Case Keys.D0 To Keys.D3
										AcceptKeyPress = True
									Case Keys.NumPad0 To Keys.NumPad3
										AcceptKeyPress = True
									Case Keys.B
										If Shift = 1 Then
											If PerioCol.MyParodSettings(ParodSettings.opAcceptBleedingOnFourthAction).Value Then
												AcceptKeyPress = True
											End If
										End If
								End Select
								
							' These examination types only take Space, 0 and 1.
							Case ParodGraph.EnumExamine.opExMobility, ParodGraph.EnumExamine.opExFurcation, ParodGraph.EnumExamine.opExGingMargin
								'UPGRADE_WARNING: Couldn't resolve default property of object KeyCode. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
								Select Case KeyCode
									Case Keys.Space
										AcceptKeyPress = True
									Case Keys.D0 To Keys.D1
										AcceptKeyPress = True
									Case Keys.NumPad0 To Keys.NumPad1
										AcceptKeyPress = True
								End Select
								
							Case ParodGraph.EnumExamine.opExMobility2
								
								'UPGRADE_WARNING: Couldn't resolve default property of object KeyCode. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
								Select Case KeyCode
									Case Keys.D0 To Keys.D9
										AcceptKeyPress = True
									Case Keys.NumPad0 To Keys.NumPad9
										AcceptKeyPress = True
									Case Keys.A, Keys.B, Keys.C
										If Shift <> 1 Then
											AcceptKeyPress = True
										End If
								End Select
								
							' Any other examination type takes only 0 to 3.
							Case Else
								Select Case KeyCode
									Case Keys.D0 To Keys.D3
										AcceptKeyPress = True
									Case Keys.NumPad0 To Keys.NumPad3
										AcceptKeyPress = True
								End Select
								
						End Select 'iExamineType
					End If
			End Select 'KeyCode
		End If 'KeyAction
		
		If AcceptKeyPress Then
			KeyAction = False
			ValidateKeyPress = True
			
			With ParodGraph1
				' A tooth number of 0 means no tooth is selected. The key still returns True, but
				' nothing is stored.
				If .intCurrentToothNumber Then
                    Select Case varKeyCode1
                        Case System.Windows.Forms.Keys.B
                            'UPGRADE_WARNING: Couldn't resolve default property of object varOutputValue. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                            varOutputValue = GetOutPutValueFromInput(KeyCode, GetCurrentValue(1, EnumExamine.opExBleeding, .intCurrentToothCell), Shift)
                            '(iCurrentCellGraph,.intCurrentToothNumber, iExamineType,Surface,PositionToClear,PPD/Bleeding/Plaque)
                            iSurface = GetSurface(frmPeriodontal.EnumExamine.opExBleeding, .intCurrentToothCell, .intCurrentToothRow, .intCurrentToothNumber, .TypeOfRegistration)
                            SetTemporaryToothData(1, .intCurrentToothNumber, iSurface, CStr(EnumExamine.opExBleeding), varOutputValue, .intCurrentPLIGIPos)
                            'EXCEPTION IN VALUE DISPLAY
                            .DisplayValue(varOutputValue, EnumExamine.opExBleeding, .intCurrentToothCell)

                        Case System.Windows.Forms.Keys.P
                            nCurrentCellGraph = .intCurrentToothCell
                            ' A plaque value entered on the central cell is stored and drawn on
                            ' the mesial cell.
                            If nCurrentCellGraph = ParodGraph.EnumExamineCell.opCentral Then
                                nCurrentCellGraph = ParodGraph.EnumExamineCell.opMesial
                            End If
                            'UPGRADE_WARNING: Couldn't resolve default property of object varOutputValue. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                            varOutputValue = GetOutPutValueFromInput(KeyCode, GetCurrentValue(1, EnumExamine.opExPlaque, nCurrentCellGraph), Shift)
                            '(iCurrentCellGraph,.intCurrentToothNumber, iExamineType,Surface,PositionToClear,PPD/Bleeding/Plaque)
                            iSurface = GetSurface(frmPeriodontal.EnumExamine.opExPlaque, nCurrentCellGraph, .intCurrentToothRow, .intCurrentToothNumber, .TypeOfRegistration)
                            SetTemporaryToothData(1, .intCurrentToothNumber, iSurface, CStr(EnumExamine.opExPlaque), varOutputValue, .intCurrentPLIGIPos)
                            'EXCEPTION IN VALUE DISPLAY
                            .DisplayValue(varOutputValue, EnumExamine.opExPlaque, nCurrentCellGraph)

                        Case Else
                            'UPGRADE_WARNING: Couldn't resolve default property of object varOutputValue. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                            varOutputValue = GetOutPutValueFromInput(KeyCode, GetCurrentValue(1, .intExamineType, .intCurrentToothCell), Shift)
                            '(iCurrentCellGraph,.intCurrentToothNumber, iExamineType,Surface,PositionToClear,PPD/Bleeding/Plaque)
                            iSurface = GetSurface(.intExamineType, .intCurrentToothCell, .intCurrentToothRow, .intCurrentToothNumber, .TypeOfRegistration)
                            'POCKET IN CRESTAL
                            If .intExamineType = ParodGraph.EnumExamine.opExPocket Then
                                ' Pocket values are stored with -1 as the PLIGI position instead
                                ' of the current one.
                                SetTemporaryToothData(1, .intCurrentToothNumber, iSurface, CStr(.intExamineType), varOutputValue, -1)
                                ' With more than one examination loaded, the new pocket value is
                                ' drawn against the same surface in item 2, unless that tooth is
                                ' an extraction there. Otherwise it is drawn against "0" with no
                                ' difference shown.
                                If PerioCol.Count > 1 Then
                                    If PerioCol.Item(2)(CStr(.intCurrentToothNumber)).Status <> BTooth.EnumToothStatus.opExtraction Then
                                        .PaintPile2(varOutputValue, PerioCol.ConvValFromDB(PerioCol.Item(2)(CStr(.intCurrentToothNumber)).Item(Val(CStr(iSurface)))), ShowDiff)
                                    Else
                                        .PaintPile2(varOutputValue, "0", False)
                                    End If
                                Else
                                    .PaintPile2(varOutputValue, "0", False)
                                End If
                            Else
                                SetTemporaryToothData(1, .intCurrentToothNumber, iSurface, CStr(.intExamineType), varOutputValue, .intCurrentPLIGIPos)
                                'EXCEPTION IN VALUE DISPLAY
                                .DisplayValue(varOutputValue, .intExamineType, .intCurrentToothCell)
                            End If

                            ' Only values stored through the examination type move on to the next
                            ' cell by themselves. Bleeding and plaque entered with Ctrl stay on
                            ' the current cell.
                            MovePosition(ParodGraph.EnumMove.opNext, strToothName)
                    End Select
				End If
				' Cleared after every accepted key, even when no tooth was selected.
				varKeyCode1 = 0
			End With
		Else
			
			If Not KeyAction Then
				Beep()
			End If
		End If
		
		' Runs for accepted and rejected keys alike, but not on the early Exit Function paths
		' above.
		ShowSelectedTooth((strToothName))
		
		ParodGraph1.Refresh()
		
		Exit Function
ValidateKeyPress_Error: 
		
		ShowMessage(Err, "ValidateKeyPress")
		
	End Function

	Private Sub MovePosition(ByRef m As ParodGraph.EnumMove, ByRef strToothName As String)
		'UPGRADE_WARNING: Dim has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="9B7D5ADD-D8FE-4819-A36C-6DEDAF088CC7"'
		Dim nCell As Short

		' If registering PPD tooth by tooth we have to be at Cell 1 before move next or previous
		' Otherwise we skip cells
		If Not (bPeriProbe And m <> 0 And ParodGraph1.intCurrentToothNumber = 0) Then
			Select Case m
				
				' Previous and Next only move for these register methods or during the pocket
				' examination. Otherwise nCell stays 0.
				Case ParodGraph.EnumMove.opPrev, ParodGraph.EnumMove.opNext
					Select Case ParodGraph1.RegisterMethod
					Case ParodGraph.EnumRegisterMethod.opPerioTotal, ParodGraph.EnumRegisterMethod.opPerioSide, ParodGraph.EnumRegisterMethod.opFurcMobPocketToothByTooth
							nCell = ParodGraph1.MovePosition(strToothName, m)
					Case Else
						If ParodGraph1.intExamineType = ParodGraph.EnumExamine.opExPocket Then
								nCell = ParodGraph1.MovePosition(strToothName, m)
						End If
					End Select
				Case Else
					nCell = ParodGraph1.MovePosition(strToothName, m)
			End Select
			If ParodGraph1.HalfSize Then
				' When no move took place (nCell = 0), the current row decides which half to show.
				' Rows 1 and 2 are the first half.
				If nCell = 0 Then
					nCell = ParodGraph1.intCurrentToothRow
				End If
				If nCell = 1 Or nCell = 2 Then
					VScroll1.Value = 0
				Else
					VScroll1.Value = 1
				End If
				' Called directly because, in Windows Forms, assigning Value its current value
				' raises no ValueChanged event.
				VScroll1_Change(VScroll1.Value)
			End If
			ShowSelectedTooth((strToothName))
		End If

	End Sub
End Class
