' Left out: members of frmPeriodontal moved unchanged out of its pieces (the file each names); each waits for the first error named above it.
' Re-checked s7-T (with today's forms in): 80 wait, none compiles yet; first errors: ts0_Click, ts4_Click ...: BC30456 'EnumStatus' is not a member of 'ParodGraph'; tsBlood_Click, ts11_Click ...: BC30456 'EnumGraphStatus' is not a member of 'ParodGraph'; tsVisualteeth_Click, tsBarchart_Click ...: BC30451 'ChangeView' is not declared; ShowSelectedTooth, ShowNumbersChart ...: BC30456 'Pocket' is not a member of 'BTooth'; 57 more with other first errors.
' Re-checked s8-clinical (with 022's ParodSettings names of these versions, BTooth.Pocket/Depth and clsUOPeriodontal.EXAM_* in): 69 wait; the roots, each shared by several: ParodGraph.EnumStatus/EnumGraphStatus (keypad buttons; intCurrentStatus holds ParodGraph.ToothStatus, whose members differ), ParodGraph.LocateTooth/MovePosition (waiting in ParodGraph.Waiting.vb for that version's enum members), EnumExamineCell, EnumRegisterMethod.opPerioTotal/opPerioSide, the EnumExamine members opExExtraction/opExCalculus/opExTooth/opExSupraCalculus2..., modPeriodontal.enumPrepareTabs, DSControlFiller.GetEmployeeNoByEmployeeLicenseID, clsUOPreDefText.Display3, frmTest, BPerios.SaveData2 (SnomedCTStat); the others (ShowData, SaveData, ChangeView, Save ...) wait on these.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility

Partial Friend Class frmPeriodontal
    ' From RALLAVIK/Original/frmPeriodontal.vb; waits for: BC30456: 'EnumGraphStatus' is not a member of 'ParodGraph'.
	Private Sub ts7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ts7.Click
		' And binds tighter than Or, so this passes for an open, missing or bridge tooth other
		' than 0, or for tooth 18 while PLI or GI is examined. The same test guards every toolbar
		' entry button.
		If (ParodGraph1.intCurrentStatus = ParodGraph.EnumGraphStatus.eGraphUnprotected Or ParodGraph1.intCurrentStatus = ParodGraph.EnumGraphStatus.EGraphMissing Or ParodGraph1.intCurrentStatus = ParodGraph.EnumGraphStatus.EGraphBridge) And ParodGraph1.intCurrentToothNumber <> 0 Or (ParodGraph1.intExamineType = ParodGraph.EnumExamine.opExPLI Or ParodGraph1.intExamineType = ParodGraph.EnumExamine.opExGI) And ParodGraph1.intCurrentToothNumber = 18 Then
			ts7.Checked = True
			Dim dTimer As Object
			' VB.Timer counts seconds, so the button stays checked for half a second. The UI
			' thread is busy for that time.
			dTimer = VB.Timer
			Do While VB.Timer <= dTimer + 0.5
			Loop 
			ts7.Checked = False
			' 103 is Keys.NumPad7, so this button enters the same key as numeric keypad 7.
			ValidateKeyPress(103, -1)
		End If
	End Sub
End Class

Partial Friend Class frmPeriodontal
    ' From RALLAVIK/Original/frmPeriodontal.vb; waits for: BC30456: 'EnumGraphStatus' is not a member of 'ParodGraph'.
	Private Sub ts8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ts8.Click
		If (ParodGraph1.intCurrentStatus = ParodGraph.EnumGraphStatus.eGraphUnprotected Or ParodGraph1.intCurrentStatus = ParodGraph.EnumGraphStatus.EGraphMissing Or ParodGraph1.intCurrentStatus = ParodGraph.EnumGraphStatus.EGraphBridge) And ParodGraph1.intCurrentToothNumber <> 0 Or (ParodGraph1.intExamineType = ParodGraph.EnumExamine.opExPLI Or ParodGraph1.intExamineType = ParodGraph.EnumExamine.opExGI) And ParodGraph1.intCurrentToothNumber = 18 Then
			ts8.Checked = True
			Dim dTimer As Object
			dTimer = VB.Timer
			Do While VB.Timer <= dTimer + 0.5
			Loop 
			ts8.Checked = False
			' 104 is Keys.NumPad8.
			ValidateKeyPress(104, -1)
		End If
	End Sub
End Class

Partial Friend Class frmPeriodontal
    ' From RALLAVIK/Original/frmPeriodontal.vb; waits for: BC30456: 'EnumGraphStatus' is not a member of 'ParodGraph'.
	Private Sub ts9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ts9.Click
		If (ParodGraph1.intCurrentStatus = ParodGraph.EnumGraphStatus.eGraphUnprotected Or ParodGraph1.intCurrentStatus = ParodGraph.EnumGraphStatus.EGraphMissing Or ParodGraph1.intCurrentStatus = ParodGraph.EnumGraphStatus.EGraphBridge) And ParodGraph1.intCurrentToothNumber <> 0 Or (ParodGraph1.intExamineType = ParodGraph.EnumExamine.opExPLI Or ParodGraph1.intExamineType = ParodGraph.EnumExamine.opExGI) And ParodGraph1.intCurrentToothNumber = 18 Then
			ts9.Checked = True
			Dim dTimer As Object
			dTimer = VB.Timer
			Do While VB.Timer <= dTimer + 0.5
			Loop 
			ts9.Checked = False
			' 105 is Keys.NumPad9.
			ValidateKeyPress(105, -1)
		End If
	End Sub
End Class

Partial Friend Class frmPeriodontal
    ' From RALLAVIK/Original/frmPeriodontal.vb; waits for: BC30456: 'EnumGraphStatus' is not a member of 'ParodGraph'.
	Private Sub ts10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ts10.Click
		If (ParodGraph1.intCurrentStatus = ParodGraph.EnumGraphStatus.eGraphUnprotected Or ParodGraph1.intCurrentStatus = ParodGraph.EnumGraphStatus.EGraphMissing Or ParodGraph1.intCurrentStatus = ParodGraph.EnumGraphStatus.EGraphBridge) And ParodGraph1.intCurrentToothNumber <> 0 Or (ParodGraph1.intExamineType = ParodGraph.EnumExamine.opExPLI Or ParodGraph1.intExamineType = ParodGraph.EnumExamine.opExGI) And ParodGraph1.intCurrentToothNumber = 18 Then
			ts10.Checked = True
			Dim dTimer As Object
			dTimer = VB.Timer
			Do While VB.Timer <= dTimer + 0.5
			Loop 
			ts10.Checked = False
			ValidateKeyPress(Keys.A, -1)
		End If
	End Sub
End Class

Partial Friend Class frmPeriodontal
    ' From RALLAVIK/Original/frmPeriodontal.vb; waits for: BC30456: 'EnumGraphStatus' is not a member of 'ParodGraph'.
	Private Sub ts11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ts11.Click
		If (ParodGraph1.intCurrentStatus = ParodGraph.EnumGraphStatus.eGraphUnprotected Or ParodGraph1.intCurrentStatus = ParodGraph.EnumGraphStatus.EGraphMissing Or ParodGraph1.intCurrentStatus = ParodGraph.EnumGraphStatus.EGraphBridge) And ParodGraph1.intCurrentToothNumber <> 0 Or (ParodGraph1.intExamineType = ParodGraph.EnumExamine.opExPLI Or ParodGraph1.intExamineType = ParodGraph.EnumExamine.opExGI) And ParodGraph1.intCurrentToothNumber = 18 Then
			ts11.Checked = True
			Dim dTimer As Object
			dTimer = VB.Timer
			Do While VB.Timer <= dTimer + 0.5
			Loop 
			ts11.Checked = False
			ValidateKeyPress(Keys.B, -1)
		End If
	End Sub
End Class

Partial Friend Class frmPeriodontal
    ' From RALLAVIK/Original/frmPeriodontal.vb; waits for: BC30456: 'EnumGraphStatus' is not a member of 'ParodGraph'.
	Private Sub ts12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ts12.Click
		If (ParodGraph1.intCurrentStatus = ParodGraph.EnumGraphStatus.eGraphUnprotected Or ParodGraph1.intCurrentStatus = ParodGraph.EnumGraphStatus.EGraphMissing Or ParodGraph1.intCurrentStatus = ParodGraph.EnumGraphStatus.EGraphBridge) And ParodGraph1.intCurrentToothNumber <> 0 Or (ParodGraph1.intExamineType = ParodGraph.EnumExamine.opExPLI Or ParodGraph1.intExamineType = ParodGraph.EnumExamine.opExGI) And ParodGraph1.intCurrentToothNumber = 18 Then
			ts12.Checked = True
			Dim dTimer As Object
			dTimer = VB.Timer
			Do While VB.Timer <= dTimer + 0.5
			Loop 
			ts12.Checked = False
			ValidateKeyPress(Keys.C, -1)
		End If
	End Sub
End Class

Partial Friend Class frmPeriodontal
    ' From RALLAVIK/Original/frmPeriodontal.vb; waits for: BC30456: 'EnumGraphStatus' is not a member of 'ParodGraph'.
	Private Sub tsBlood_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsBlood.Click
		If (ParodGraph1.intCurrentStatus = ParodGraph.EnumGraphStatus.eGraphUnprotected Or ParodGraph1.intCurrentStatus = ParodGraph.EnumGraphStatus.EGraphMissing Or ParodGraph1.intCurrentStatus = ParodGraph.EnumGraphStatus.EGraphBridge) And ParodGraph1.intCurrentToothNumber <> 0 Or (ParodGraph1.intExamineType = ParodGraph.EnumExamine.opExPLI Or ParodGraph1.intExamineType = ParodGraph.EnumExamine.opExGI) And ParodGraph1.intCurrentToothNumber = 18 Then
			tsBlood.Checked = True
			Dim dTimer As Object
			dTimer = VB.Timer
			Do While VB.Timer <= dTimer + 0.5
			Loop 
			tsBlood.Checked = False
			' This sends the same key code as ts11; only the second argument differs, 1 instead of
			' -1.
			ValidateKeyPress(Keys.B, 1)
		End If
	End Sub
End Class

Partial Friend Class frmPeriodontal
    ' From RALLAVIK/Original/frmPeriodontal.vb; waits for: BC30456: 'Main' is not a member of 'Rallavik'.
	Private Sub tsScaleStart_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsScaleStart.SelectedIndexChanged
		On Error Resume Next

		'Saving selected value in settings
		'---------------------------------
		If bIsFinishLoading Then
			' The setting stores the combo index, not its text.
			Me.PerioCol.MyParodSettings.Item(ParodSettings.pocketMeasurmentSystem).Value = Me.tsScaleStart.SelectedIndex

			' The graph scale is set before the redraw, so the redraw uses the new scale.
			ParodGraph1.ScaleStart = CShort(Me.tsScaleStart.SelectedIndex)
			ShowData(False, False, True, False)


			PerioCol.Setting.SaveSettingGroup(PerioCol.MyParodSettings)

			ParodSetFocus()
		End If

	End Sub
End Class

Partial Friend Class frmPeriodontal
    ' From frmPeriodontal.10.vb; waits for: BC30456: 'opParodLikePlot' is not a member of 'ParodSettings'.
	''' <summary>
	''' Handles Return or F8 in the command box. Returns True only when ValidateSpeech accepts the
	''' parsed command, and then the box is cleared.
	''' </summary>
	Private Function txtSpeechKeyDown(ByRef KeyCode As Object, ByRef Shift As Object) As Boolean
		Dim iCount As Short
		Dim Tooth As Short
		Dim ToothSide As Object
		Dim Sub1 As Short
		Dim Char2 As Short
		Dim K As Boolean
		Dim Secon As Boolean
		Dim Posit As Boolean
		Dim strExam As String
		Dim strSide As String
		
		Dim enumExam As EnumExamine
		
		' Conversion errors, such as a non-numeric tooth in CShort, also beep and reselect through
		' Showit.
		On Error GoTo Showit
		
		
		If PerioCol.MyParodSettings(OPUS.Main.ParodSettings.opParodLikePlot).Value And (KeyCode = System.Windows.Forms.Keys.Return Or KeyCode = System.Windows.Forms.Keys.F8) Then
			' F8 empties the box before parsing, so the parse finds no examination and always ends
			' at Showit.
			If KeyCode = System.Windows.Forms.Keys.F8 Then
				txtSpeech.Text = ""
				ParodSetFocus()
			End If
			
			'DETERRMINE HOW MANY SUBSTRINGS IN THE LINE SEPERATED BY SPACES
			Dim strText As String
			strText = txtSpeech.Text
			Dim intPosFrom As Short
			intPosFrom = -1
			' The count is spaces plus one: "16 d i 3" gives 4 and "16 m 2" gives 3. Repeated
			' spaces count as extra pieces, and empty text gives 1.
			Do Until intPosFrom = 0
				intPosFrom = InStr(strText, " ")
				strText = Mid(strText, intPosFrom + 1, Len(strText) - intPosFrom)
				iCount = iCount + 1
			Loop 
			
			strText = txtSpeech.Text
			intPosFrom = InStr(strText, " ")
			If intPosFrom <> 0 Then
				Tooth = CShort(Microsoft.VisualBasic.Left(strText, intPosFrom - 1))
				strText = Mid(strText, intPosFrom + 1, Len(strText) - intPosFrom)
			End If
			
			' The surface is read only from four-piece commands. With three pieces it stays empty,
			' which only the m, s and u examinations accept.
			If iCount = 4 Then
				intPosFrom = InStr(strText, " ")
				If intPosFrom <> 0 Then
					strSide = Microsoft.VisualBasic.Left(strText, intPosFrom - 1)
					strText = Mid(strText, intPosFrom + 1, Len(strText) - intPosFrom)
				End If
			End If
			
			intPosFrom = InStr(strText, " ")
			
			If intPosFrom <> 0 Then
				strExam = Microsoft.VisualBasic.Left(strText, intPosFrom - 1)
				strText = Mid(strText, intPosFrom + 1, Len(strText) - intPosFrom)
			End If
			
			
			Select Case strText
				Case "a", "10", "A"
					ToothSide = System.Windows.Forms.Keys.A
				Case "b", "11", "B"
					ToothSide = System.Windows.Forms.Keys.B
				Case "c", "12", "C"
					ToothSide = System.Windows.Forms.Keys.C
				Case Else
					If IsNumeric(strText) Then
						ToothSide = strText
						' ToothSide is an Object, so the numeric string is converted and 48 added,
						' giving the character code of a typed digit: "3" becomes 51. "10" to "12"
						' never get here; they map to the letter keys above.
						ToothSide = ToothSide + 48
					End If
			End Select
			
			' Throughout, Char2 1 or 2 is given only to teeth 11-28 and 3 or 4 only to 31-48. Any
			' other tooth number leaves K False.
			With ParodGraph1
				Select Case LCase(strExam)
					Case "f"
						
						' A disabled row skips all mapping and leaves K False, so it still ends in
						' the beep.
						If Not .RowInv Then GoTo ExitFromSub
						
						' Side "b" gives opExInv without the advanced setting. Other sides need
						' InvolmAdvanced, or K stays False.
						If LCase(strSide) = "b" Then
							enumExam = EnumExamine.opExInv
							Select Case Tooth
								Case 11 To 18, 21 To 28
									Sub1 = 2
									Char2 = 1
									K = True
								Case 31 To 38, 41 To 48
									Sub1 = 2
									Char2 = 4
									K = True
							End Select
						ElseIf .InvolmAdvanced Then 
							enumExam = EnumExamine.opExAdvInv
							
							If LCase(strSide) = "d" Then
								Select Case Tooth
									Case 11 To 18
										Sub1 = 1
										Char2 = 1
										K = True
									Case 21 To 28
										Sub1 = 3
										Char2 = 1
										K = True
								End Select
								
							ElseIf LCase(strSide) = "m" Then 
								Select Case Tooth
									Case 11 To 18
										Sub1 = 3
										Char2 = 1
										K = True
									Case 21 To 28
										Sub1 = 1
										Char2 = 1
										K = True
								End Select
								
							ElseIf LCase(strSide) = "p" Then 
								Sub1 = 2
								Select Case Tooth
									Case 11 To 18, 21 To 28
										Char2 = 1
										K = True
								End Select
								
							ElseIf LCase(strSide) = "l" Then 
								Sub1 = 1
								Select Case Tooth
									Case 31 To 38, 41 To 48
										Char2 = 4
										K = True
								End Select
							End If
						End If
						
					Case "m", "s", "u"
						If LCase(strExam) = "s" And .RowSubCalculus Then
							enumExam = EnumExamine.opExSubCalculus
						ElseIf LCase(strExam) = "u" And .RowSupraCalculus Then 
							enumExam = EnumExamine.opExSupraCalculus
						ElseIf LCase(strExam) = "m" And .RowMob Then 
							enumExam = EnumExamine.opExMob
						Else
							GoTo Showit
						End If
						
						' The side is ignored here, and the site is always Sub1 2.
						Select Case Tooth
							Case 11 To 18, 21 To 28
								Char2 = 1
								Sub1 = 2
								K = True
							Case 31 To 38, 41 To 48
								Char2 = 4
								Sub1 = 2
								K = True
						End Select
						
					Case Else
						' The registration type picks the branch. 2-point allows c, b, i, r, v on
						' sides d and m only. "c" otherwise always uses the second branch, and b,
						' i, r, v use it only for 4-point. Everything else uses the last branch,
						' which has no plaque entry.
						If ParodGraph1.TypeOfRegistration = ParodGraph.EnumTypeOfPerioRegistration.op2Point Then
							If LCase(strExam) = "c" Or LCase(strExam) = "b" Or LCase(strExam) = "i" Or LCase(strExam) = "r" Or LCase(strExam) = "v" Then
								Posit = True
							End If
						Else
							If LCase(strExam) = "c" Then
								Secon = True
							Else
								If ParodGraph1.TypeOfRegistration = ParodGraph.EnumTypeOfPerioRegistration.op4Point Then
									If LCase(strExam) = "b" Or LCase(strExam) = "i" Or LCase(strExam) = "r" Or LCase(strExam) = "v" Then
										Secon = True
									End If
								End If
							End If
						End If
						
						If Posit Then
							If LCase(strExam) = "c" And .RowPlaque Then
								enumExam = EnumExamine.opExPlaque
							ElseIf LCase(strExam) = "b" And .RowBleeding Then 
								enumExam = EnumExamine.opExBleeding
							ElseIf LCase(strExam) = "i" Then 
								enumExam = EnumExamine.opExPocket
							ElseIf LCase(strExam) = "r" And .RowRet Then 
								enumExam = EnumExamine.opExRet
							ElseIf LCase(strExam) = "v" And .RowSuppuration Then 
								enumExam = EnumExamine.opExSuppuration
							Else
								GoTo Showit
							End If
							
							If LCase(strSide) = "d" Then
								Sub1 = 1
								Select Case Tooth
									Case 11 To 18, 21 To 28
										Char2 = 1
										K = True
									Case 31 To 38, 41 To 48
										Char2 = 4
										K = True
								End Select
							ElseIf LCase(strSide) = "m" Then 
								Sub1 = 1
								Select Case Tooth
									Case 11 To 18, 21 To 28
										Char2 = 2
										K = True
									Case 31 To 38, 41 To 48
										Char2 = 3
										K = True
								End Select
							End If
						ElseIf Secon Then 
							If LCase(strExam) = "c" And .RowPlaque Then
								enumExam = EnumExamine.opExPlaque
							ElseIf LCase(strExam) = "b" And .RowBleeding Then 
								enumExam = EnumExamine.opExBleeding
							ElseIf LCase(strExam) = "i" Then 
								enumExam = EnumExamine.opExPocket
							ElseIf LCase(strExam) = "r" And .RowRet Then 
								enumExam = EnumExamine.opExRet
							ElseIf LCase(strExam) = "v" And .RowSuppuration Then 
								enumExam = EnumExamine.opExSuppuration
							Else
								GoTo Showit
							End If
							
							' Teeth 11-18 and 41-48 use one site order, and 21-28 and 31-38 the
							' mirrored one, so the same surface gets a different Sub1.
							If LCase(strSide) = "d" Then
								Select Case Tooth
									Case 11 To 18, 41 To 48
										Sub1 = 1
									Case 21 To 28, 31 To 38
										Sub1 = 2
								End Select
								Select Case Tooth
									Case 11 To 18
										Char2 = 1
										K = True
									Case 21 To 28
										Char2 = 2
										K = True
									Case 31 To 38
										Char2 = 4
										K = True
									Case 41 To 48
										Char2 = 3
										K = True
								End Select
							ElseIf LCase(strSide) = "m" Then 
								Select Case Tooth
									Case 21 To 28, 31 To 38
										Sub1 = 1
									Case 11 To 18, 41 To 48
										Sub1 = 2
								End Select
								Select Case Tooth
									Case 11 To 18
										Char2 = 2
										K = True
									Case 21 To 28
										Char2 = 1
										K = True
									Case 31 To 38
										Char2 = 3
										K = True
									Case 41 To 48
										Char2 = 4
										K = True
								End Select
							ElseIf LCase(strSide) = "b" Then 
								' Sub1 is reassigned inside each case. The 2 here only remains for
								' teeth outside the ranges, where K is False.
								Sub1 = 2
								Select Case Tooth
									Case 11 To 18, 21 To 28
										Sub1 = 2
										Char2 = 1
										K = True
									Case 31 To 38, 41 To 48
										Sub1 = 1
										Char2 = 4
										K = True
								End Select
							ElseIf LCase(strSide) = "l" Then 
								Sub1 = 2
								Select Case Tooth
									Case 31 To 38, 41 To 48
										Char2 = 3
										K = True
								End Select
							ElseIf LCase(strSide) = "p" Then 
								Sub1 = 1
								Select Case Tooth
									Case 11 To 18, 21 To 28
										Char2 = 2
										K = True
								End Select
							End If
						Else
							If LCase(strExam) = "b" And .RowBleeding Then
								enumExam = EnumExamine.opExBleeding
							ElseIf LCase(strExam) = "i" Then 
								enumExam = EnumExamine.opExPocket
							ElseIf LCase(strExam) = "r" And .RowRet Then 
								enumExam = EnumExamine.opExRet
							ElseIf LCase(strExam) = "v" And .RowSuppuration Then 
								enumExam = EnumExamine.opExSuppuration
							Else
								GoTo Showit
							End If
							
							If LCase(strSide) = "b" Then
								Sub1 = 2
								Select Case Tooth
									Case 11 To 18, 21 To 28
										Char2 = 1
										K = True
									Case 31 To 38, 41 To 48
										Char2 = 4
										K = True
								End Select
							ElseIf LCase(strSide) = "db" Then 
								Select Case Tooth
									Case 11 To 18, 41 To 48
										Sub1 = 1
									Case 21 To 28, 31 To 38
										Sub1 = 3
								End Select
								Select Case Tooth
									Case 11 To 18, 21 To 28
										Char2 = 1
										K = True
									Case 31 To 38, 41 To 48
										Char2 = 4
										K = True
								End Select
							ElseIf LCase(strSide) = "mb" Then 
								' For "26 mb i 4" this gives Sub1 1 and Char2 1, so ValidateSpeech
								' receives (1, 26, 1, opExPocket, 52, -1).
								Select Case Tooth
									Case 11 To 18, 41 To 48
										Sub1 = 3
									Case 21 To 28, 31 To 38
										Sub1 = 1
								End Select
								Select Case Tooth
									Case 11 To 18, 21 To 28
										Char2 = 1
										K = True
									Case 31 To 38, 41 To 48
										Char2 = 4
										K = True
								End Select
							ElseIf LCase(strSide) = "dp" Then 
								Select Case Tooth
									Case 11 To 18
										Sub1 = 1
										Char2 = 2
										K = True
									Case 21 To 28
										Sub1 = 3
										Char2 = 2
										K = True
								End Select
							ElseIf LCase(strSide) = "p" Then 
								Sub1 = 2
								Select Case Tooth
									Case 11 To 18, 21 To 28
										Char2 = 2
										K = True
								End Select
							ElseIf LCase(strSide) = "mp" Then 
								Select Case Tooth
									Case 11 To 18
										Sub1 = 3
										Char2 = 2
										K = True
									Case 21 To 28
										Sub1 = 1
										Char2 = 2
										K = True
								End Select
							ElseIf LCase(strSide) = "dl" Then 
								Select Case Tooth
									Case 41 To 48
										Sub1 = 1
										Char2 = 3
										K = True
									Case 31 To 38
										Sub1 = 3
										Char2 = 3
										K = True
								End Select
							ElseIf LCase(strSide) = "l" Then 
								Sub1 = 2
								Select Case Tooth
									Case 31 To 38, 41 To 48
										Char2 = 3
										K = True
								End Select
							ElseIf LCase(strSide) = "ml" Then 
								Select Case Tooth
									Case 41 To 48
										Sub1 = 3
										Char2 = 3
										K = True
									Case 31 To 38
										Sub1 = 1
										Char2 = 3
										K = True
								End Select
							End If
						End If
				End Select
ExitFromSub: 
			End With
			
			'READIT
			If K Then
				If ValidateSpeech(Char2, Tooth, Sub1, enumExam, ToothSide, -1) Then
					txtSpeechKeyDown = True
					txtSpeech.Text = ""
					Exit Function
				Else
					txtSpeechKeyDown = False
				End If
			Else
				txtSpeechKeyDown = False
			End If
		Else
			' Other keys, or the setting switched off, return False without beeping.
			txtSpeechKeyDown = False
			Exit Function
		End If
		
Showit: 
		Beep()
		' Selecting the whole text lets the next entry overwrite the rejected command.
		txtSpeech.SelectionStart = 0
		txtSpeech.SelectionLength = Len(txtSpeech.Text)
		strToothName = ParodGraph1.LocateTooth2(0, 0)
		ShowSelectedTooth(strToothName)
	End Function
End Class

Partial Friend Class frmPeriodontal
    ' From frmPeriodontal.11.vb; waits for: BC30456: 'eBarChartBackColour' is not a member of 'ParodSettings'.
    Public Sub PrintPerio()
        Dim strPreDate() As String
        Dim strEpicrisType() As String
        Dim strPerioDataStruct() As String
        Dim eRegistration As modPeriodontal.EnumSurfaceMeasurement
        Dim sName, sProvider, CompanyInfo1, CompanyInfo2, CompanyInfo3, sPhone, sFax, CompanyAdr1, CompanyAdr2, CompText1, CompText2 As String
        Dim x As Short
        Dim intFirst, intLast, intIndex As Short
        Dim GraphPicWidth, GraphPicHeight, GraphPicWidth2 As Single
        Dim bHalfsize As Boolean
        Dim strLogoFilePath As String
        Dim strDateFormat As String
        Dim intTabindex As Integer
        Dim LinechartData() As String
        Dim LinechartData2() As String
        Dim LinechartLabels1() As String
        Dim LinechartLabels2() As String
        Dim dPbirth As Date, iFirmaNr As Integer
        Dim sName1 As String
        Dim sAdr2 As String
        Dim sAdr1 As String
        Dim sTlf_ As String
        Dim sTlf_2 As String
        Dim sPostadr As String
        Dim sPoststed As String
        Dim sCustomerSignature As String
        Try

            ' strPreDate holds six slots, 0 to 5, matching strPDate1 to strPDate6. strEpicrisType
            ' has nine slots, of which indices 2 to 5 form the recipient block.
            ReDim strPreDate(5)
            ReDim strEpicrisType(8)
            ReDim strPerioDataStruct(8)
            strDateFormat = modPeriodontal.objUOPeriodontal.GLBDateFormat
            ' Stays -1 for line chart and tooth history. It is passed to ActionHandle after
            ' printing.
            intTabindex = -1
            ' Paired with SetFormOnTopStatus(True) after the report is printed.
            SetFormOnTopStatus(False)

            ' PerioCol is otherwise set only by the Load handler. When it is still Nothing, it is
            ' created here and the same three toggle settings are applied.
            If PerioCol Is Nothing Then
                PerioCol = New BPerios
                PerioCol.IniConnection2(modPeriodontal.objUOPeriodontal.Con)

                With PerioCol
                    If CBool(.MyParodSettings(ParodSettings.eShowDifference).Value) = True Then
                        tsShowDifference.Checked = True
                    End If
                    If CBool(.MyParodSettings(ParodSettings.eShowRed).Value) = True Then
                        tsShowRed.Checked = True
                    End If
                    If CBool(.MyParodSettings(ParodSettings.eViewShowOneJaw).Value) = True Then
                        mnuViewShowOneJaw.Checked = True
                    End If
                End With
            End If

            Dim strNumberingSystem As String = CStr(PerioCol.MyParodSettings(ParodSettings.eToothNumberingSystem).Value)
            ' Computed for every view but used only by the tooth history report.
            Dim strToothPrDE As String = PerioCol.GetToothName(intMarkTooth, CType(modPeriodontal.objUOPeriodontal.ToothSystem, BPerios.EnumToothSystem))

            '--- TabStrip1.Tag refers to PerioID ---
            If Not TabStrip1.SelectedTab.Tag Is Nothing Then
                ' eRegistration is used only by the number chart report.
                eRegistration = CType(PerioCol(CStr(TabStrip1.SelectedTab.Tag)).PType, modPeriodontal.EnumSurfaceMeasurement)
                '--- sender inn ansattID for å hente riktig firmainfo til print av epikrise--
                PerioCol.GetCompanyInfo(PerioCol(CStr(TabStrip1.SelectedTab.Tag)).Employee_ID, CompanyInfo1, CompanyInfo2, CompanyInfo3, CompanyAdr1, CompanyAdr2, sPhone, sFax, CompText1, CompText2, sProvider)
            End If

            '--- hente tilvisende kundeinfo--
            If modPeriodontal.objUOPeriodontal.EpikrisPerioSpecialist > 0 Then
                System.Array.Clear(strEpicrisType, 0, strEpicrisType.Length)
                PerioCol.GetCustomerInfo(modPeriodontal.objUOPeriodontal.EpikrisPerioSpecialist, strEpicrisType)
            End If

            System.Array.Clear(strPerioDataStruct, 0, strPerioDataStruct.Length)
            If Not TabStrip1.SelectedTab.Tag Is Nothing Then
                PerioCol.GetCustomerInfo2(PerioCol(CStr(TabStrip1.SelectedTab.Tag)).Customer_ID, dPbirth, iFirmaNr, sName1, sName, sAdr1, sAdr2, sPostadr, sPoststed, sTlf_, sTlf_2, sCustomerSignature)
                '--- find scan of signature for provider ---
                strLogoFilePath = PerioCol.GetPicFromBase(PerioCol(CStr(TabStrip1.SelectedTab.Tag)).Employee_ID)
            End If

            Select Case OPUS.Original.modPeriodontal.objUOPeriodontal.ParodView
                Case clsUOPeriodontal.EnumView.opBarChart, clsUOPeriodontal.EnumView.opNrChart, clsUOPeriodontal.EnumView.opVisualTeeth
                    ' CInt requires the tab Tag to be numeric; for these views the Tag is the
                    ' PerioID.
                    intTabindex = CInt(TabStrip1.SelectedTab.Tag)
            End Select
            If modPeriodontal.objUOPeriodontal.ParodView = clsUOPeriodontal.EnumView.opBarChart Or modPeriodontal.objUOPeriodontal.ParodView = clsUOPeriodontal.EnumView.opToothHistory Then

                Dim Values(256) As Short

                'Remember complete width and height of graph pic
                GraphPicWidth = CSng(VB6.PixelsToTwipsX(ParodGraph1.Width))
                ' The on-screen size is kept in twips so the same size can be restored after the
                ' report is printed.
                GraphPicHeight = CSng(VB6.PixelsToTwipsY(ParodGraph1.Height))

                'Save current Graph pic container
                If modPeriodontal.objUOPeriodontal.ParodView = clsUOPeriodontal.EnumView.opBarChart Then
                    ' HalfSize is saved and turned off so the printed bar chart uses the full
                    ' area. The saved value is put back after printing.
                    bHalfsize = ParodGraph1.HalfSize
                    ParodGraph1.HalfSize = False
                    ' These are print sizes in twips: 13125 x 14850 is about 9.1 x 10.3 inches for
                    ' the bar chart. The 6250 x 9900 used for tooth history is about 4.3 x 6.9
                    ' inches.
                    ParodGraph1.Height = CInt(VB6.TwipsToPixelsY(13125))
                    ParodGraph1.Width = CInt(VB6.TwipsToPixelsX(14850))
                Else
                    ParodGraph1.Height = CInt(VB6.TwipsToPixelsY(6250))
                    ParodGraph1.Width = CInt(VB6.TwipsToPixelsX(9900))
                End If

                ' Back colours are switched for printing. Afterwards they are reloaded from the
                ' stored settings, not from the values in use before printing.
                ParodGraph1.BarChartBackColour = constStrCellBackColour
                ParodGraph1.ToothHistoryBackColour = constStrCellBackColour
            ElseIf modPeriodontal.objUOPeriodontal.ParodView = clsUOPeriodontal.EnumView.opNrChart Then
                'Remember complete width and height of graph pic
                GraphPicWidth = CSng(VB6.PixelsToTwipsX(TDBNumbersChart.Width))
                ' Grid widths are saved here and set back after printing.
                GraphPicWidth2 = CSng(VB6.PixelsToTwipsX(TDBNumbersChart2.Width))
            End If

            ' Runs for every view except visual teeth, after the resizing above and before the
            ' graph picture is read into the report. Visual teeth paints its own picture further
            ' down.
            If modPeriodontal.objUOPeriodontal.ParodView <> clsUOPeriodontal.EnumView.opVisualTeeth Then ShowData(False, False, False, False)

            Select Case modPeriodontal.objUOPeriodontal.ParodView
                Case clsUOPeriodontal.EnumView.opLineChart
                    '--- initialiserer LinechartData ---
                    Dim LineValues(16) As Short
                    ' Sixteen labels per jaw give the x-axis order: upper jaw 18 to 11, then 21 to
                    ' 28. The lower jaw follows the same pattern.
                    SetChartLabels(LinechartLabels1, 18, 17, 16, 15, 14, 13, 12, 11, 21, 22, 23, 24, 25, 26, 27, 28)
                    SetChartLabels(LinechartLabels2, 48, 47, 46, 45, 44, 43, 42, 41, 31, 32, 33, 34, 35, 36, 37, 38)

                    x = CShort(PerioCol.Count)
                    ' At most 30 examinations are drawn, one series per chart each. LinechartData
                    ' gets x + 1 slots because items are read from index 1 and slot 0 is not
                    ' filled.
                    If x > 30 Then x = 30

                    ReDim LinechartData(x)

                Case clsUOPeriodontal.EnumView.opToothHistory
                    With PerioCol
                        Dim z1 As Short = 0
                        If PerioCol.Count < 6 Then
                            intLast = CShort(PerioCol.Count)
                        Else
                            intLast = 6
                        End If
                        ' When IsPerioNew is True, the first item is skipped and the window moves
                        ' up by one. With 8 examinations, items 2 to 7 fill the six date slots;
                        ' without it, items 1 to 6 do.
                        If IsPerioNew() = True Then
                            intFirst = 2
                            If PerioCol.Count > intLast Then intLast = intLast + 1S
                        Else
                            intFirst = 1
                        End If

                        For intIndex = intFirst To intFirst + 5S
                            ' The loop always runs six times, so z1 goes 0 to 5 and stays inside
                            ' strPreDate's six slots. intIndex <= intLast stops reads past the
                            ' last examination, and unfilled slots keep their value from the
                            ' ReDim.
                            If intIndex <= intLast AndAlso z1 < 6 Then
                                strPreDate(z1) = VB6.Format(.Item(intIndex).PDate, strDateFormat)
                            End If
                            z1 = z1 + 1S
                        Next intIndex
                        If intLast < 6 Then
                            For intIndex = intLast + 1S To 5S
                                strPreDate(intIndex) = ""
                            Next intIndex
                        End If
                    End With
            End Select

            Dim rpt As rptPeriodontal
            rpt = New rptPeriodontal
            With rpt
                .strRptType = modPeriodontal.objUOPeriodontal.RptType
                .lblPrintDate.Text = UpgradeSupport.LoadResString("parod_232") & ":"
                .lblPrintDateData.Text = VB6.Format(Today, strDateFormat)
                .lblCompanyInfo1.Text = CompanyInfo1
                .lblCompanyInfo2.Text = CompanyInfo2
                .lblCompanyInfo3.Text = CompanyInfo3
                .lblCompanyInfo4.Text = CompanyAdr1 & " " & CompanyAdr2
                ' Phone and fax give "phone, fax". Only one of them gives that one alone. Neither
                ' leaves the label unchanged.
                If Trim(sPhone) <> "" Then
                    .lblCompanyInfo5.Text = UpgradeSupport.LoadResString("parod_247") & ": " & sPhone
                    If Trim(sFax) <> "" Then
                        .lblCompanyInfo5.Text = .lblCompanyInfo5.Text & ", " & UpgradeSupport.LoadResString("parod_248") & ": " & sFax
                    End If
                Else
                    If Trim(sFax) <> "" Then

                        .lblCompanyInfo5.Text = UpgradeSupport.LoadResString("parod_248") & ": " & sFax
                    End If
                End If
                .lblCompanyInfo6.Text = CompText1
                .lblCompanyInfo7.Text = CompText2
                .lblCompanyInfo8.Text = sProvider

                ' A specialist set means a referral letter: header, message, signature line and
                ' provider, with the recipient taken from strEpicrisType 2 to 5.
                If modPeriodontal.objUOPeriodontal.EpikrisPerioSpecialist > 0 Then
                    .lblHeader.Text = UpgradeSupport.LoadResString("parod_245")
                    .lblMessage.Visible = True
                    .lblMessage.Text = UpgradeSupport.LoadResString("parod_352")
                    .LineSign.Visible = True
                    .lblProvider.Visible = True
                    .lblProvider.Text = sProvider
                    ' ActiveReports section heights are in inches.
                    .GroupFooter1.Height = 0.76F
                    Dim CustomerStr As New List(Of String)
                    CustomerStr.Add(UpgradeSupport.LoadResString("parod_476") & ":")
                    CustomerStr.Add(strEpicrisType(2))
                    CustomerStr.Add(strEpicrisType(3))
                    CustomerStr.Add(strEpicrisType(4))
                    CustomerStr.Add(strEpicrisType(5))
                    .lblCustomer.Text = String.Join(vbCrLf, CustomerStr)
                    .PNavn.Text = Trim(sName1 & " " & sName)
                    .PAdr1.Text = sAdr1
                    If Len(sAdr2) > 0 Then .PAdr2.Text = sAdr2
                    .PPost.Text = sPostadr
                    .PSted.Text = sPoststed
                    .lblBirthDate.Text = UpgradeSupport.LoadResString("parod_233") & ": " & VB6.Format(dPbirth, strDateFormat)
                    .lblPINr.Text = UpgradeSupport.LoadResString("parod_234") & ": " & iFirmaNr
                Else
                    .Document.Name = UpgradeSupport.LoadResString("parod_201")
                    .lblHeader.Text = UpgradeSupport.LoadResString("parod_201")
                    .lblBirthDate.Text = UpgradeSupport.LoadResString("parod_233") & ": " & VB6.Format(dPbirth, strDateFormat)
                    .lblPINr.Text = UpgradeSupport.LoadResString("parod_234") & ": " & iFirmaNr
                    ' The patient block always has four lines: name, address, then either second
                    ' address and postal line, or postal line and phone.
                    Dim CustomerStr As New List(Of String)
                    CustomerStr.Add(Trim(sName1 & " " & sName))
                    CustomerStr.Add(sAdr1)
                    If Len(sAdr2) > 0 Then
                        CustomerStr.Add(sAdr2)
                        CustomerStr.Add(Trim(sPostadr & " " & sPoststed))
                    Else
                        CustomerStr.Add(Trim(sPostadr & " " & sPoststed))
                        CustomerStr.Add(sTlf_)
                    End If
                    .lblCustomer.Text = String.Join(vbCrLf, CustomerStr)
                End If
                If strLogoFilePath <> "" Then
                    ' Image.FromFile keeps the file open for as long as the image exists.
                    .imgLogo.Image = System.Drawing.Image.FromFile(strLogoFilePath)
                End If
            End With

            Select Case modPeriodontal.objUOPeriodontal.ParodView
                Case clsUOPeriodontal.EnumView.opToothHistory
                    rpt.strToothNr = strToothPrDE
                    rpt.strPDate1 = strPreDate(0)
                    rpt.strPDate2 = strPreDate(1)
                    rpt.strPDate3 = strPreDate(2)
                    rpt.strPDate4 = strPreDate(3)
                    rpt.strPDate5 = strPreDate(4)
                    rpt.strPDate6 = strPreDate(5)
                    rpt.bNotes = False
                    rpt.bDates = True
                    rpt.imgData.Height = CSng(VB6.TwipsToPixelsX(6250))
                    rpt.imgData.Image = ParodGraph1.Picture
                Case clsUOPeriodontal.EnumView.opBarChart, clsUOPeriodontal.EnumView.opNrChart, clsUOPeriodontal.EnumView.opVisualTeeth
                    With rpt
                        .bNotes = True
                        .bDates = False
                        .lblDate.Text = UpgradeSupport.LoadResString("parod_235") & ":"
                        .lblDateData.Text = VB6.Format(TabStrip1.SelectedTab.Text, strDateFormat)
                        If modPeriodontal.objUOPeriodontal.ParodView = clsUOPeriodontal.EnumView.opBarChart Then .UseSmallerLeftMargin = True
                        Select Case modPeriodontal.objUOPeriodontal.ParodView
                            Case clsUOPeriodontal.EnumView.opNrChart
                                .bAlignCenter = True
                                ' Margins are in inches. The group header and footer are set to
                                ' zero so the two grids get the page space.
                                .PageSettings.Margins.Top = 1
                                .PageSettings.Margins.Bottom = 0.7F
                                .opEnumTypeOfRegistration = CType(eRegistration, rptPeriodontal.EnumSurfaceMeasurement)
                                .imgData.Visible = False
                                .GroupHeader1.Height = 0
                                .GroupFooter1.Height = 0
                                .SetGrids(TDBNumbersChart, TDBNumbersChart2)

                            Case clsUOPeriodontal.EnumView.opVisualTeeth
                                Dim BPerio1 As BPerio
                                BPerio1 = PerioCol.Item(CStr(TabStrip1.SelectedTab.Tag))

                                rpt.strXRay = BPerio1.Xray
                                rpt.strDiagnose = BPerio1.Diagnose
                                rpt.strComments = BPerio1.Comments
                                rpt.strMedTreat = BPerio1.MedTreat
                                rpt.strPrognose = BPerio1.Prognose
                                rpt.strSurgery = BPerio1.Surgery
                                rpt.strTreatPlan = BPerio1.TreatPlan
                                rpt.strExtOral = BPerio1.ExtOral
                                rpt.strIntOral = BPerio1.IntOral

                                BPerio1 = Nothing

                                BringToFront()
                                Activate()
                                Dim bmpVTImage As New System.Drawing.Bitmap(VisualTeeth1.Width, VisualTeeth1.Height)
                                VisualTeeth1.PaintPicture()
                                ' The report gets a clone because VisualTeeth1.ClearPicture runs
                                ' after printing and the report must keep its own image.
                                rpt.imgData.Image = CType(VisualTeeth1.Picture.Clone, System.Drawing.Image)

                                Dim g As Graphics = Graphics.FromImage(VisualTeeth1.Picture)

                                ' Size in inches is pixels divided by DPI. For example, 960 pixels
                                ' at 96 DPI gives 10 inches.
                                rpt.imgData.Width = CSng(VisualTeeth1.Width / g.DpiX)
                                rpt.imgData.Height = CSng(VisualTeeth1.Height / g.DpiX)

                                g.Dispose()

                            Case Else

                                Dim BPerio1 As BPerio
                                BPerio1 = PerioCol.Item(CStr(TabStrip1.SelectedTab.Tag))

                                rpt.strXRay = BPerio1.Xray
                                rpt.strDiagnose = BPerio1.Diagnose
                                rpt.strComments = BPerio1.Comments
                                rpt.strMedTreat = BPerio1.MedTreat
                                rpt.strPrognose = BPerio1.Prognose
                                rpt.strSurgery = BPerio1.Surgery
                                rpt.strTreatPlan = BPerio1.TreatPlan
                                rpt.strExtOral = BPerio1.ExtOral
                                rpt.strIntOral = BPerio1.IntOral

                                BPerio1 = Nothing

                                .imgData.Image = ParodGraph1.Picture

                        End Select
                    End With
                Case clsUOPeriodontal.EnumView.opLineChart
                    Dim legend As New DataDynamics.ActiveReports.Chart.Legend
                    legend.Alignment = CType(5, DataDynamics.ActiveReports.Chart.Alignment)
                    rpt.Chart1.Legends.Add(legend)

                    Dim legend2 As New DataDynamics.ActiveReports.Chart.Legend
                    legend2.Alignment = CType(5, DataDynamics.ActiveReports.Chart.Alignment)
                    rpt.Chart2.Legends.Add(legend2)

                    With PerioCol
                        Dim GraphPicIndex As Short
                        ' PerioCol items are read from index 1 up to x, oldest or newest as the
                        ' collection orders them.
                        For GraphPicIndex = 1 To x
                            ReDim LinechartData2(16)
                            Dim str As String = CStr(.Item(GraphPicIndex).PeriodontalExID)
                            '--- finn dypeste verdi til tann og sette inn i LinechartData2 ---
                            .PickOutDeepestValue2(str, LinechartData2, 18, 17, 16, 15, 14, 13, 12, 11, 21, 22, 23, 24, 25, 26, 27, 28)

                            '--- initialize datapointer ---'
                            SetupChartInRpt(rpt.Chart1, .Item(GraphPicIndex).PDate, legend, LinechartLabels1, LinechartData2)

                            ' The same array is reused for the lower jaw. This is fine because
                            ' SetupChartInRpt has already copied the upper-jaw values into data
                            ' points.
                            .PickOutDeepestValue2(str, LinechartData2, 48, 47, 46, 45, 44, 43, 42, 41, 31, 32, 33, 34, 35, 36, 37, 38)

                            SetupChartInRpt(rpt.Chart2, .Item(GraphPicIndex).PDate, legend2, LinechartLabels2, LinechartData2)

                            LinechartData(GraphPicIndex) = VB6.Format(.Item(GraphPicIndex).PDate, strDateFormat)
                            LinechartData2 = Nothing
                        Next
                    End With

                    ' The y axis is fixed at 0 to 12 with a step of 2, giving seven labels, 0, 2 …
                    ' 12, on both charts.
                    rpt.Chart1.ChartAreas(0).Axes("AxisY").SmartLabels = False
                    rpt.Chart1.ChartAreas(0).Axes("AxisY").Min = 0.0#
                    rpt.Chart1.ChartAreas(0).Axes("AxisY").Max = 12
                    rpt.Chart1.ChartAreas(0).Axes("AxisY").MajorTick.Step = 2
                    rpt.Chart1.ChartAreas(0).Axes("AxisY").LabelsVisible = True
                    rpt.Chart1.ChartAreas(0).Axes("AxisY").Line = New DataDynamics.ActiveReports.Chart.Graphics.Line(System.Drawing.Color.Black)
                    rpt.Chart1.ChartAreas(0).Axes("AxisY").Title = ""
                    rpt.Chart1.ChartAreas(0).Axes("AxisX").Title = ""

                    rpt.Chart2.ChartAreas(0).Axes("AxisY").SmartLabels = False
                    rpt.Chart2.ChartAreas(0).Axes("AxisY").Min = 0.0#
                    rpt.Chart2.ChartAreas(0).Axes("AxisY").Max = 12
                    rpt.Chart2.ChartAreas(0).Axes("AxisY").MajorTick.Step = 2
                    rpt.Chart2.ChartAreas(0).Axes("AxisY").LabelsVisible = True
                    rpt.Chart2.ChartAreas(0).Axes("AxisY").Line = New DataDynamics.ActiveReports.Chart.Graphics.Line(System.Drawing.Color.Black)
                    rpt.Chart2.ChartAreas(0).Axes("AxisY").Title = ""
                    rpt.Chart2.ChartAreas(0).Axes("AxisX").Title = ""

                    With rpt
                        .Chart1.Visible = True
                        .Chart2.Visible = True
                        .bNotes = False
                        .bDates = False
                    End With
            End Select

            Me.Cursor = System.Windows.Forms.Cursors.Default
            OPUS.UI.General.PrintUI.PrintReport(rpt, CType(7000, OPUS.UI.General.PrintType))

            'Clear VT picture
            If modPeriodontal.objUOPeriodontal.ParodView = clsUOPeriodontal.EnumView.opVisualTeeth Then
                ' The report already holds its own clone, so the on-screen picture can be cleared.
                VisualTeeth1.ClearPicture()
            End If

            'workaround, updates the count in the menu
            modPeriodontal.objUOPeriodontal.ActionHandle(2, intTabindex)
            If modPeriodontal.objUOPeriodontal.ParodView = clsUOPeriodontal.EnumView.opNrChart Then
                ' Converts the saved twips back to pixels.
                TDBNumbersChart.Width = CInt(VB6.TwipsToPixelsX(GraphPicWidth))
                TDBNumbersChart2.Width = CInt(VB6.TwipsToPixelsX(GraphPicWidth2))
            End If
            SetFormOnTopStatus(True)
            rpt = Nothing
            If modPeriodontal.objUOPeriodontal.ParodView = clsUOPeriodontal.EnumView.opBarChart Or modPeriodontal.objUOPeriodontal.ParodView = clsUOPeriodontal.EnumView.opToothHistory Then
                With ParodGraph1
                    'Reset graph width/height/halfsize
                    If modPeriodontal.objUOPeriodontal.ParodView = clsUOPeriodontal.EnumView.opBarChart Then .HalfSize = bHalfsize
                    .Width = CInt(VB6.TwipsToPixelsX(GraphPicWidth))
                    .Height = CInt(VB6.TwipsToPixelsY(GraphPicHeight))
                    ' The colours come from the settings, so any colour set on screen before
                    ' printing is replaced by the stored one.
                    .BarChartBackColour = CStr(PerioCol.MyParodSettings(ParodSettings.eBarChartBackColour).Value)
                    .ToothHistoryBackColour = CStr(PerioCol.MyParodSettings(ParodSettings.eToothHistoryBackColour).Value)

                End With

                'Recreate graph
                ShowData(False, True, True, False)
            ElseIf modPeriodontal.objUOPeriodontal.ParodView = clsUOPeriodontal.EnumView.opVisualTeeth Then
                'Recreate graph
                ShowData(False, True, True, False)
            End If

        Catch ex As Exception
            ' Errors are not shown to the user; only the message goes to the console.
            Console.WriteLine(ex.Message)
        End Try

    End Sub
End Class

Partial Friend Class frmPeriodontal
    ' From frmPeriodontal.11.vb; waits for: BC30456: 'eShowDifference' is not a member of 'ParodSettings'.
    ''' <summary>
    ''' Loads the chart settings and picks the starting view from ParodPrintType. It then builds the
    ''' tabs and closes the form when there is nothing to show.
    ''' </summary>
    Private Sub frmPeriodontal_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        ' Any error jumps to ShowMessage, and the rest of Load does not run.
        On Error GoTo ErrorHandler

        bLoaded = True

        objPreDef = New clsUOPreDefText()
        PerioCol = New BPerios()

        With PerioCol
            .IniConnection2(OPUS.Original.modPeriodontal.objUOPeriodontal.Con)
            If CBool(.MyParodSettings(ParodSettings.eShowDifference).Value) = True Then
                tsShowDifference.Checked = True
            End If
            If CBool(.MyParodSettings(ParodSettings.eShowRed).Value) = True Then
                tsShowRed.Checked = True
            End If
            If CBool(.MyParodSettings(ParodSettings.eViewShowOneJaw).Value) = True Then
                mnuViewShowOneJaw.Checked = True
            End If
        End With

        mnuToolsAutomaticHalf.Checked = CBool(PerioCol.MyParodSettings(ParodSettings.eAutomaticHalf).Value)
        mnuToolsShowButtonPress.Checked = CBool(PerioCol.MyParodSettings(ParodSettings.eShowButtonPress).Value)

        ' The stored setting must be a valid index into tsScaleStart's items. Otherwise setting
        ' SelectedIndex throws and the error handler runs.
        tsScaleStart.SelectedIndex = CInt(PerioCol.MyParodSettings(ParodSettings.eAlwaysStartScalingAt).Value)

        Select Case modPeriodontal.objUOPeriodontal.ParodPrintType
            Case clsUOPeriodontal.EnumParodPrintType.opEpicriseVisualTeeth
                modPeriodontal.objUOPeriodontal.ParodView = clsUOPeriodontal.EnumView.opVisualTeeth
                tsVisualteeth.Checked = True

            Case Else
                modPeriodontal.objUOPeriodontal.ParodView = clsUOPeriodontal.EnumView.opBarChart
                tsBarchart.Checked = True

        End Select
        If modPeriodontal.objUOPeriodontal.ShowDeleted = True Then
            tsDeleted.Checked = True
        End If
        Translate() 'On Load

        ' ReDim (256) gives 257 slots, 0 to 256.
        ReDim strCompareData(256)
        ReDim strData(256)

        Select Case PrepareTabs()
            Case 2 'No perio exists yet
                ' This is set before Close so it is already in effect while the form closes.
                modPeriodontal.objUOPeriodontal.DontShowUnloadMessage = True
                MsgBox(UpgradeSupport.LoadResString("parod_252"), MsgBoxStyle.OkOnly)
                Me.Close()
                ' Exit Sub right after Close keeps the remaining load steps from running on a
                ' closing form.
                Exit Sub
            Case 0 'User cancel
                modPeriodontal.objUOPeriodontal.DontShowUnloadMessage = True
                MsgBox(UpgradeSupport.LoadResString("parod_253"), MsgBoxStyle.OkOnly)
                Me.Close()
                Exit Sub
        End Select

        If modPeriodontal.objUOPeriodontal.EpikrisPerioSpecialist > 0 Then
            ' For a referral letter the data is shown at once. Other cases rely on FormActivate.
            ShowData(True, True, True, True)
        End If
        FormActivate()
        Exit Sub

ErrorHandler:
        ShowMessage(Err, "Form_Load")
    End Sub
End Class

Partial Friend Class frmPeriodontal
    ' From frmPeriodontal.12.vb; waits for: BC30456: 'opShowTextOptions' is not a member of 'ParodSettings'.
    Public Sub FormActivate()
        Dim intSheetName As String
        On Error GoTo errHandler
        ' Only the first activation selects a tab and positions the cursor. Later activations
        ' reload only when the options were changed.
        If Not bIsFinishLoading Then
            If intSelectedIndex <> 0 Then
                intTabIndex = intSelectedIndex
                TabStrip1_ClickEvent(TabStrip1.TabPages.Item(intSelectedIndex), New EventArgs)
            Else
                intTabIndex = CShort(Me.TabStrip1.SelectedIndex)
                ShowData(True, True, True, True)
            End If
            If Me.ParodGraph1.Visible Then
                Select Case ParodGraph1.RegisterMethod
                    ' Tooth-by-tooth pocket entry and the perio probe start at the first position.
                    ' Every other method moves to the next one.
                    Case ParodGraph.EnumRegisterMethod.opPocketToothByTooth, ParodGraph.EnumRegisterMethod.opPerioProbe
                        MovePosition(ParodGraph.EnumMove.opFirst, intSheetName)
                    Case Else
                        MovePosition(ParodGraph.EnumMove.opNext, intSheetName)
                End Select
                ParodGraph1.BringToFront()
            End If
        ElseIf bOptions Then            'Database has been changed
            bOptions = False
            ' Let "not" show then data is incorrect

            If PerioCol.Count < 1 Then
                ' With no examinations, NewPerioID is reset to 0 and the view is redrawn without
                ' resizing.
                objUOPeriodontal.NewPerioID = 0
                ShowData(True, False, True, True)
            Else
                ShowData()
            End If

        End If

        If Not PerioCol Is Nothing Then
            If CBool(PerioCol.MyParodSettings(OPUS.Main.ParodSettings.opShowTextOptions).Value) Then
                Me.txtSpeech.Visible = True
                Me.txtSpeech.Text = ""
            End If
        End If

        bIsFinishLoading = True
        PerformanceLogger.Instance.LogPerformance("Display results", "End", "FormActivate")
        Exit Sub
errHandler:
        ShowMessage(Err, "FormActivate")
    End Sub
End Class

Partial Friend Class frmPeriodontal
    ' From frmPeriodontal.12.vb; waits for: BC30002: Type 'frmTest' is not defined.
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim frmT As New frmTest
        frmT.ShowDialog()
    End Sub
End Class

Partial Friend Class frmPeriodontal
    ' From frmPeriodontal.12.vb; waits for: BC30456: 'GetEmployeeNoByEmployeeLicenseID' is not a member of 'DSControlFiller'.
    Private Function GetEmployeeNo(ByVal lngEmployeeID As Integer) As String
        Return OpusGlobal.Instance().DSControlFiller.GetEmployeeNoByEmployeeLicenseID(lngEmployeeID)
    End Function
End Class

Partial Friend Class frmPeriodontal
    ' From frmPeriodontal.14.vb; waits for: BC30456: 'opExPontic' is not a member of 'frmPeriodontal.EnumExamine'.
	''' <summary>
	''' Maps a chart position (cell within the tooth, row 1 to 4, tooth number) to the surface
	''' number the measurement is stored under. Any combination without a matching case returns 0.
	''' An error also returns 0, after its message.
	''' </summary>
	Private Function GetSurface(ByVal opEnumExamine As EnumExamine, ByVal intCell As Short, ByVal intRow As Short, ByVal intToothNo As Short, ByVal opEnumTypeOfRegistration As ParodGraph.EnumTypeOfPerioRegistration) As Short
        On Error GoTo PROC_ERR

        Select Case opEnumExamine
            Case EnumExamine.opExPlaque
                Select Case opEnumTypeOfRegistration
                    Case ParodGraph.EnumTypeOfPerioRegistration.op2Point
                        Select Case intRow
                            ' In 2-point registration only the row matters: rows 1 and 4 give 7,
                            ' rows 2 and 3 give 8.
                            Case 1, 4
                                GetSurface = 7
                            Case Else
                                GetSurface = 8
                        End Select
                    Case ParodGraph.EnumTypeOfPerioRegistration.op6Point
                        Select Case intCell
                            Case 1
                                Select Case intToothNo
                                    ' 11 to 18 and 41 to 48 are the patient's right-hand quadrants
                                    ' in FDI numbering. Cells 1 and 3 swap surfaces between these
                                    ' and the other quadrants, so the outer cells mirror across
                                    ' the midline. For example, row 1 cell 1 gives 1 on tooth 16
                                    ' but 3 on tooth 26.
                                    Case 11 To 18, 41 To 48
                                        'FirstPos
                                        Select Case intRow
                                            Case 1, 4
                                                GetSurface = 1
                                            Case Else
                                                GetSurface = 4
                                        End Select
                                    Case Else
                                        'IF Teeth
                                        Select Case intRow
                                            Case 1, 4
                                                GetSurface = 3
                                            Case Else
                                                GetSurface = 6
                                        End Select
                                End Select
                            Case 2
                                ' The middle cell maps the same way in every quadrant.
                                Select Case intRow
                                    Case 1, 4
                                        GetSurface = 2
                                    Case Else
                                        GetSurface = 5
                                End Select
                            Case 3
                                Select Case intToothNo
                                    Case 11 To 18, 41 To 48
                                        'FirstPos
                                        Select Case intRow
                                            Case 1, 4
                                                GetSurface = 3
                                            Case Else
                                                GetSurface = 6
                                        End Select
                                    Case Else
                                        'IF Teeth
                                        Select Case intRow
                                            Case 1, 4
                                                GetSurface = 1
                                            Case Else
                                                GetSurface = 4
                                        End Select
                                End Select
                        End Select
                    ' Any plaque registration other than 2-point and 6-point takes the 4-point
                    ' layout here. In the general branch below, an unlisted registration type
                    ' returns 0.
                    Case Else
                        Select Case intCell
                            Case 1
                                Select Case intToothNo
                                    Case 11 To 18, 41 To 48
                                        'FirstPos
                                        Select Case intRow
                                            ' In the 4-point layout each row maps separately, not
                                            ' in the row pairs used by 2-point and 6-point.
                                            Case 1, 3
                                                GetSurface = 7
                                            Case 2
                                                GetSurface = 5
                                            Case 4
                                                GetSurface = 2
                                        End Select
                                    Case Else
                                        'If Teeth
                                        Select Case intRow
                                            Case 4
                                                GetSurface = 2
                                            Case 1, 3
                                                GetSurface = 8
                                            Case 2
                                                GetSurface = 5
                                        End Select
                                End Select
                            Case 2
                                Select Case intToothNo
                                    Case 11 To 18, 41 To 48
                                        'FirstPos
                                        Select Case intRow
                                            Case 1
                                                GetSurface = 2
                                            Case 2, 4
                                                GetSurface = 8
                                            Case 3
                                                GetSurface = 5
                                        End Select
                                    Case Else
                                        'If Teeth
                                        Select Case intRow
                                            Case 2, 4
                                                GetSurface = 7
                                            Case 3
                                                GetSurface = 5
                                            Case 1
                                                GetSurface = 2
                                        End Select
                                End Select
                        End Select
                End Select

			Case EnumExamine.opExExtraction, EnumExamine.opExCariesDentine, EnumExamine.opExRoot, EnumExamine.opExPin, EnumExamine.opExPontic
                ' For these examinations the cell number is used as the surface unchanged.
                GetSurface = intCell

            Case Else
                Select Case opEnumTypeOfRegistration
                    Case ParodGraph.EnumTypeOfPerioRegistration.op2Point
                        Select Case intRow
                            Case 1, 4
                                GetSurface = 7
                            Case Else
                                GetSurface = 8
                        End Select
                    Case ParodGraph.EnumTypeOfPerioRegistration.op4Point
                        Select Case intCell
                            Case 1
                                Select Case intToothNo
                                    Case 11 To 18, 41 To 48
                                        'firstpos
                                        Select Case intRow
                                            Case 1, 3
                                                GetSurface = 7
                                            Case 2
                                                GetSurface = 5
                                            Case 4
                                                GetSurface = 2
                                        End Select
                                    Case Else
                                        'If Teeth
                                        Select Case intRow
                                            Case 4
                                                GetSurface = 2
                                            Case 1, 3
                                                GetSurface = 8
                                            Case 2
                                                GetSurface = 5
                                        End Select
                                End Select
                            Case 2
                                Select Case intToothNo
                                    Case 11 To 18, 41 To 48
                                        'firstpos
                                        Select Case intRow
                                            Case 1
                                                GetSurface = 2
                                            Case 2, 4
                                                GetSurface = 8
                                            Case 3
                                                GetSurface = 5
                                        End Select
                                    Case Else
                                        'If Teeth
                                        Select Case intRow
                                            Case 2, 4
                                                GetSurface = 7
                                            Case 3
                                                GetSurface = 5
                                            Case 1
                                                GetSurface = 2
                                        End Select
                                End Select
                        End Select
                    Case ParodGraph.EnumTypeOfPerioRegistration.op6Point
                        Select Case intCell
                            Case 1
                                Select Case intToothNo
                                    Case 11 To 18, 41 To 48
                                        'FirstPos
                                        Select Case intRow
                                            Case 1, 4
                                                GetSurface = 1
                                            Case Else
                                                GetSurface = 4
                                        End Select
                                    Case Else
                                        'IF Teeth
                                        Select Case intRow
                                            Case 1, 4
                                                GetSurface = 3
                                            Case Else
                                                GetSurface = 6
                                        End Select
                                End Select
                            Case 2
                                Select Case intRow
                                    Case 1, 4
                                        GetSurface = 2
                                    Case Else
                                        GetSurface = 5
                                End Select
                            Case 3
                                Select Case intToothNo
                                    Case 11 To 18, 41 To 48
                                        'FirstPos
                                        Select Case intRow
                                            Case 1, 4
                                                GetSurface = 3
                                            Case Else
                                                GetSurface = 6
                                        End Select
                                    Case Else
                                        'IF Teeth
                                        Select Case intRow
                                            Case 1, 4
                                                GetSurface = 1
                                            Case Else
                                                GetSurface = 4
                                        End Select
                                End Select
                        End Select
                End Select
        End Select
        Exit Function

PROC_ERR:
        ShowMessage(Err, "GetSurface")
	End Function
End Class

Partial Friend Class frmPeriodontal
    ' From frmPeriodontal.14.vb; waits for: BC30451: 'TPoint' is not declared. It may be inaccessible due to its protection level.
	Private Sub GetBarChartData(ByRef strData() As String, ByVal opEnumExamine As EnumExamine)
        On Error GoTo PROC_ERR

		Dim i, j As Integer
		Dim k, m As Short
		Dim n, o As Short
		Dim intSurface As Short
		Dim V() As Object
		
		' The selected tab's Tag holds the examination key. A Tag that is not numeric raises an
		' error that is handled below, and strData is left unfilled.
		i = CInt(CStr(TabStrip1.SelectedTab.Tag))
		
		Select Case opEnumExamine
            Case EnumExamine.opExPLI
                With PerioCol.Item(CStr(i))
                    ' PLI and GI fill strData(1) to strData(8), and index 0 is left untouched.
                    j = 1
                    Do Until j > 8
                        strData(j) = PerioCol.ConvValFromDB(.PLI(CShort(j)))
                        j = j + 1
                    Loop
                End With
            Case EnumExamine.opExGI
                With PerioCol.Item(CStr(i))
                    j = 1
                    Do Until j > 8
                        strData(j) = PerioCol.ConvValFromDB(.GI(CShort(j)))
                        j = j + 1
                    Loop
                End With

            Case EnumExamine.opExPocket, EnumExamine.opExPlaque, EnumExamine.opExBleeding, EnumExamine.opExRet, EnumExamine.opExSuppuration
                With PerioCol.Item(CStr(i))
                    ' strData is filled from index 0 in row, tooth, cell order. Each row holds 16
                    ' teeth with 1, 2 or 3 cells each, so a 6-point examination fills 4 x 16 x 3 =
                    ' 192 entries (0 to 191) and a 2-point one fills 64. The caller's strData and
                    ' strCompareData must be at least that large.
                    j = 0
                    ' Rows 1 and 2 read the upper teeth and rows 3 and 4 the lower teeth. The
                    ' tooth list is set only on rows 1 and 3, so rows 2 and 4 reuse the list left
                    ' by the row before. Row 1 must come first or V is still empty.
                    For k = 1 To 4
                        Select Case k
                            Case 1
                                V = New Object() {18, 17, 16, 15, 14, 13, 12, 11, 21, 22, 23, 24, 25, 26, 27, 28}
                            Case 3
                                V = New Object() {48, 47, 46, 45, 44, 43, 42, 41, 31, 32, 33, 34, 35, 36, 37, 38}
                        End Select

                        ' The number of cells per tooth comes from the examination's PType
                        ' (2-point gives 1, 4-point gives 2, otherwise 3). GetSurface maps each
                        ' cell using the graph's TypeOfRegistration instead.
                        Select Case .PType
                            Case TPoint.op2P
                                m = 0
                            Case TPoint.op4P
                                m = 1
                            Case Else
                                m = 2
                        End Select

                        For n = 0 To CShort(UBound(V))
                            With .Item(V(n))
                                For o = 0 To m
                                    ' o + 1 is the cell number, 1 to 3, and k is passed as the
                                    ' row, 1 to 4.
                                    intSurface = GetSurface(opEnumExamine, CShort(o + 1), k, CShort(V(n)), ParodGraph1.TypeOfRegistration)
                                    Select Case opEnumExamine
                                        Case EnumExamine.opExPocket
                                            strData(j) = PerioCol.ConvValFromDB(.Pocket(Val(CStr(intSurface))))

                                            ' The tab after the selected one holds the examination
                                            ' compared against. With only one examination, or with
                                            ' the last tab selected, the compare value equals the
                                            ' current one, so no change shows.
                                            If PerioCol.Count > 1 And (TabStrip1.SelectedIndex + 1) < TabStrip1.TabPages.Count Then
                                                ' A tooth extracted in the compared examination gets
                                                ' an empty compare value rather than its stored
                                                ' pocket.
                                                If PerioCol.Item(CStr(TabStrip1.TabPages(TabStrip1.SelectedIndex + 1).Tag))(CStr(V(n))).Status <> BTooth.EnumToothStatus.opExtraction Then
                                                    strCompareData(j) = PerioCol.ConvValFromDB(PerioCol.Item(CStr(TabStrip1.TabPages(TabStrip1.SelectedIndex + 1).Tag))(CStr(V(n))).Pocket(Val(CStr(intSurface))))
                                                Else
                                                    strCompareData(j) = ""
                                                End If
                                            Else
                                                strCompareData(j) = strData(j)
                                            End If

                                        Case EnumExamine.opExPlaque
                                            strData(j) = PerioCol.ConvValFromDB(.Plaque(Val(CStr(intSurface))))
                                        Case EnumExamine.opExRet
                                            strData(j) = PerioCol.ConvValFromDB(.Ret(Val(CStr(intSurface))))
                                        Case EnumExamine.opExBleeding
                                            strData(j) = PerioCol.ConvValFromDB(.Bleeding(Val(CStr(intSurface))))
                                        Case EnumExamine.opExSuppuration
                                            ' Suppuration is written as "1" or "0" directly, not
                                            ' through ConvValFromDB.
                                            If .Suppuration(Val(CStr(intSurface))) = True Then
                                                strData(j) = "1"
                                            Else
                                                strData(j) = "0"
                                            End If
                                    End Select
                                    j = j + 1
                                Next o
                            End With
                        Next n
                    Next k
                End With
            Case Else
                Select Case opEnumExamine
                    Case EnumExamine.opExInv
                        j = 0
                        V = New Object() {18, 17, 16, 26, 27, 28, 48, 47, 46, 36, 37, 38}
                    Case EnumExamine.opExAdvInv
                        j = 0
                        V = New Object() {18, 17, 16, 15, 14, 24, 25, 26, 27, 28, 48, 47, 46, 36, 37, 38}
                    Case EnumExamine.opExStatus
                        ' Status is the only per-tooth list written from index 1, giving
                        ' strData(1) to strData(32). Mob and the calculus lists use 0 to 31, and
                        ' Inv uses 0 to 11.
                        j = 1
                        V = New Object() {18, 17, 16, 15, 14, 13, 12, 11, 21, 22, 23, 24, 25, 26, 27, 28, 48, 47, 46, 45, 44, 43, 42, 41, 31, 32, 33, 34, 35, 36, 37, 38}
                    Case EnumExamine.opExMob, EnumExamine.opExSubCalculus, EnumExamine.opExSupraCalculus
                        j = 0
                        V = New Object() {18, 17, 16, 15, 14, 13, 12, 11, 21, 22, 23, 24, 25, 26, 27, 28, 48, 47, 46, 45, 44, 43, 42, 41, 31, 32, 33, 34, 35, 36, 37, 38}
                End Select
                With PerioCol.Item(CStr(i))
                    For k = 0 To CShort(UBound(V))
                        Select Case opEnumExamine
                            Case EnumExamine.opExStatus
                                ' The status is stored as the integer value of the enum.
                                strData(j) = CStr(CInt(.Item(CStr(V(k))).Status))
                            Case EnumExamine.opExMob
                                strData(j) = PerioCol.ConvValFromDB(.Item(CStr(V(k))).Mob)
                            Case EnumExamine.opExSubCalculus
                                ' Calculus flags are written as "1" or "0", like suppuration.
                                If .Item(CStr(V(k))).SubCalculus = True Then
                                    strData(j) = "1"
                                Else
                                    strData(j) = "0"
                                End If
                            Case EnumExamine.opExSupraCalculus
                                If .Item(CStr(V(k))).SupraCalculus = True Then
                                    strData(j) = "1"
                                Else
                                    strData(j) = "0"
                                End If
                            Case EnumExamine.opExInv
                                strData(j) = PerioCol.ConvValFromDB(.Inv(CShort(V(k))))
                            Case EnumExamine.opExAdvInv
                                ' Lower molars 36 to 38 and 46 to 48 take one advanced involvement
                                ' value, and the other teeth take two (AdvInv1, then AdvInv2).
                                ' With 6 single and 10 double teeth the list fills strData(0) to
                                ' strData(25).
                                Select Case V(k)
                                    Case 36 To 38, 46 To 48
                                        m = 1
                                    Case Else
                                        m = 2
                                End Select
                                o = 1
                                For n = 1 To m
                                    If o = 1 Then
                                        strData(j) = PerioCol.ConvValFromDB(.AdvInv1(CShort(V(k))))
                                    Else
                                        strData(j) = PerioCol.ConvValFromDB(.AdvInv2(CShort(V(k))))
                                    End If
                                    o = 2
                                    j = j + 1
                                Next n
                                ' The inner loop has already moved j past each value, so this
                                ' steps back one to stop the shared j = j + 1 below from skipping
                                ' a slot.
                                j = j - 1
                        End Select
                        j = j + 1
                    Next k
                End With
        End Select
        Exit Sub

PROC_ERR:
        ShowMessage(Err, "GetBarChartData")

	End Sub
End Class

Partial Friend Class frmPeriodontal
    ' From frmPeriodontal.3.vb; waits for: BC30456: 'Display3' is not a member of 'clsUOPreDefText'.
    Private Sub cmdGetText_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdGetText.Click
        Dim opCategory As clsUOPreDefText.EnumPreDefCategory
        On Error GoTo ErrorHandler
        With objPreDef
            ' Only tabs 2 to 8 map to a category. Any other tab passes opCategory at its default
            ' value.
            Select Case TabStrip2.SelectedIndex
                Case 2
                    opCategory = clsUOPreDefText.EnumPreDefCategory.opParodXray
                Case 3
                    opCategory = clsUOPreDefText.EnumPreDefCategory.opParodDiagnose
                Case 4
                    opCategory = clsUOPreDefText.EnumPreDefCategory.opParodTreatPlan
                Case 5
                    opCategory = clsUOPreDefText.EnumPreDefCategory.opParodSurgery
                Case 6
                    opCategory = clsUOPreDefText.EnumPreDefCategory.opParodMedTreat
                Case 7
                    opCategory = clsUOPreDefText.EnumPreDefCategory.opParodPrognose
                Case 8
                    opCategory = clsUOPreDefText.EnumPreDefCategory.opParodComments
            End Select
            ' On-top status is turned off while the text picker is open and turned back on once
            ' Display3 returns.
            SetFormOnTopStatus(False)
            .IniConnection2(objUOPeriodontal.Con)
            .Display3(clsUOPreDefText.EnumParentArea.opParod, opCategory, objUOPeriodontal.EmployeeID)
            SetFormOnTopStatus(True)
        End With
        Exit Sub
ErrorHandler:
        ShowMessage(Err, "cmdGetText_Click")
    End Sub
End Class

Partial Friend Class frmPeriodontal
    ' From frmPeriodontal.5.vb; waits for: BC30456: 'Pocket' is not a member of 'BTooth'.
	''' <summary>
	''' Fills strData for one kind of measurement of the exam on the selected TabStrip1 tab. Each
	''' kind has its own index layout: PLI and GI use 1 to 8, status uses 1 to 32, mobility uses 0
	''' to 31, investment uses 0 to 11, advanced investment uses 0 to 25, and pocket, plaque,
	''' retraction and bleeding use 0 to 127. Callers must size the array for the kind they ask for.
	''' </summary>
	Private Sub GetVisualTeethData(ByRef strData() As String, ByVal opEnumExamine As EnumExamine)
		
		On Error GoTo ErrorGetVisualTeethData
		
		Dim tPerioTab As BPerio
		Dim TabIndex As Long
		Dim lngCnt As Long
		Dim i, j, k, l As Long
		Dim lngUbound As Long
		Dim vTempIndex As Long
		Dim vToothArr() As Object
		Dim obTooth As BTooth
		
        ' The tab's Tag holds the exam key into PerioCol. If no tab is selected or the Tag is not
        ' numeric, this throws and the error handler shows a message.
        TabIndex = CLng(CStr(TabStrip1.SelectedTab.Tag))

        Select Case opEnumExamine
            Case EnumExamine.opExPLI
                tPerioTab = PerioCol(TabIndex)
                For lngCnt = 1 To 8
                    strData(lngCnt) = PerioCol.ConvValFromDB(tPerioTab.PLI(lngCnt))
                Next
                tPerioTab = Nothing
                Exit Sub
            Case EnumExamine.opExGI
                tPerioTab = PerioCol(TabIndex)
                For lngCnt = 1 To 8
                    strData(lngCnt) = PerioCol.ConvValFromDB(tPerioTab.GI(lngCnt))
                Next
                tPerioTab = Nothing
                Exit Sub
            Case EnumExamine.opExBleeding, EnumExamine.opExPocket, EnumExamine.opExPlaque, EnumExamine.opExRet
                tPerioTab = PerioCol(TabIndex)
                lngCnt = 0

                ' There are four chart rows and each row covers all 16 teeth of one jaw. Rows 1
                ' and 2 are the upper jaw and rows 3 and 4 the lower jaw.
                For I = 1 To 4
                    If I = 1 Then
                        vToothArr = New Object() {18, 17, 16, 15, 14, 13, 12, 11, 21, 22, 23, 24, 25, 26, 27, 28}
                    ElseIf I = 3 Then
                        vToothArr = New Object() {48, 47, 46, 45, 44, 43, 42, 41, 31, 32, 33, 34, 35, 36, 37, 38}
                    End If
                    ' Setting J to 1 makes the inner loop run for L = 0 and 1, which gives two
                    ' surfaces per tooth per row. That makes 4 rows x 16 teeth x 2 = 128 entries,
                    ' at indexes 0 to 127.
                    J = 1
                    lngUbound = VB.UBound(vToothArr)
                    For K = 0 To lngUbound
                        obTooth = tPerioTab.Item(vToothArr(K))
                        For L = 0 To j
                            ' GetSurface receives a 1-based surface number, the row and the tooth,
                            ' and always uses 4-point registration here. The index it returns
                            ' selects which stored value of the tooth is read.
                            vTempIndex = GetSurface(opEnumExamine, (L + 1), i, vToothArr(k), ParodGraph.EnumTypeOfPerioRegistration.op4Point)
                            Select Case opEnumExamine
                                Case EnumExamine.opExPocket
                                    strData(lngCnt) = PerioCol.ConvValFromDB(obTooth.Pocket(CInt(Val(CStr(vTempIndex)))))

                                    'Check if to compare and get from Original DB.
                                    If PerioCol.Count > 1 And TabStrip1.SelectedIndex < TabStrip1.TabPages.Count Then
                                        ' This compares with the exam on the next tab.
                                        ' strCompareData gets the same index for the same tooth
                                        ' surface as strData.
                                        strCompareData(lngCnt) = PerioCol.ConvValFromDB(PerioCol.Item(TabStrip1.TabPages.Item(TabStrip1.SelectedIndex + 1).Tag).Item(vToothArr(k)).Pocket(CInt(Val(CStr(vTempIndex)))))
                                    Else
                                        ' When there is only one exam, the compare data equals the
                                        ' exam's own data, so no pocket differs.
                                        strCompareData(lngCnt) = strData(lngCnt)
                                    End If
                                Case EnumExamine.opExPlaque
                                    strData(lngCnt) = PerioCol.ConvValFromDB(obTooth.Plaque(CInt(Val(CStr(vTempIndex)))))
                                Case EnumExamine.opExRet
                                    strData(lngCnt) = PerioCol.ConvValFromDB(obTooth.Ret(CInt(Val(CStr(vTempIndex)))))
                                Case EnumExamine.opExBleeding
                                    strData(lngCnt) = PerioCol.ConvValFromDB(obTooth.Bleeding(CInt(Val(CStr(vTempIndex)))))
                            End Select

                            ' The counter runs on across teeth and rows, so an entry's position
                            ' depends on the row, tooth and surface order above.
                            lngCnt = lngCnt + 1
                        Next l
                        obTooth = Nothing
                    Next k

                Next i
                tPerioTab = Nothing
                Exit Sub
            Case Else
                Select Case opEnumExamine
                    Case EnumExamine.opExInv
                        lngCnt = 0
                        ' Investment is read only for these 12 molars, stored at indexes 0 to 11.
                        vToothArr = New Object() {18, 17, 16, 26, 27, 28, 48, 47, 46, 36, 37, 38}
                    Case EnumExamine.opExAdvInv
                        lngCnt = 0
                        ' For advanced investment, the 10 upper teeth get two values each and the
                        ' 6 lower teeth get one each. That gives 20 + 6 = 26 entries, at indexes 0
                        ' to 25.
                        vToothArr = New Object() {18, 17, 16, 15, 14, 24, 25, 26, 27, 28, 48, 47, 46, 36, 37, 38}
                    Case EnumExamine.opExStatus
                        ' Status starts at index 1, so the 32 teeth fill indexes 1 to 32, which
                        ' matches the 1 to 32 loop in ShowVisualTeeth.
                        lngCnt = 1
                        vToothArr = New Object() {18, 17, 16, 15, 14, 13, 12, 11, 21, 22, 23, 24, 25, 26, 27, 28, 48, 47, 46, 45, 44, 43, 42, 41, 31, 32, 33, 34, 35, 36, 37, 38}
                    Case EnumExamine.opExMob
                        lngCnt = 0
                        vToothArr = New Object() {18, 17, 16, 15, 14, 13, 12, 11, 21, 22, 23, 24, 25, 26, 27, 28, 48, 47, 46, 45, 44, 43, 42, 41, 31, 32, 33, 34, 35, 36, 37, 38}
                End Select

                tPerioTab = PerioCol(TabIndex)
                lngUbound = VB.UBound(vToothArr)
                For I = 0 To lngUbound

                    Select Case opEnumExamine
                        Case EnumExamine.opExStatus
                            strData(lngCnt) = CStr(tPerioTab(vToothArr(i)).Status)

                        Case EnumExamine.opExMob
                            strData(lngCnt) = PerioCol.ConvValFromDB(tPerioTab(vToothArr(i)).Mob)

                        Case EnumExamine.opExInv
                            strData(lngCnt) = PerioCol.ConvValFromDB(tPerioTab.Inv(vToothArr(i)))

                        Case EnumExamine.opExAdvInv
                            ' Tooth numbers above 28 are lower-jaw teeth, and they get only the
                            ' first advanced investment value.
                            If vToothArr(i) > 28 Then
                                ' Reassigning lngUbound here does not change the outer loop,
                                ' because a VB For loop evaluates its upper bound once, at the
                                ' start.
                                lngUbound = 1
                            Else
                                lngUbound = 2
                            End If
                            J = 1
                            For K = 1 To lngUbound
                                'Temporary fix for the new strategy to use EnumTyperOfRegistration.op4Point
                                If J = 1 Then
                                    strData(lngCnt) = PerioCol.ConvValFromDB(tPerioTab.AdvInv1(vToothArr(i)))
                                Else
                                    strData(lngCnt) = PerioCol.ConvValFromDB(tPerioTab.AdvInv2(vToothArr(i)))
                                End If
                                J = 2
                                lngCnt = lngCnt + 1
                            Next
                            ' This undoes the extra increment at the end of the outer loop. As a
                            ' result each tooth advances the counter by exactly the number of
                            ' values it wrote.
                            lngCnt = lngCnt - 1
                    End Select

                    lngCnt = lngCnt + 1
                Next
                tPerioTab = Nothing
                Exit Sub
        End Select
		
ErrorGetVisualTeethData: 
		ShowMessage(Err, "GetVisualTeethData")
	End Sub
End Class

Partial Friend Class frmPeriodontal
    ' From frmPeriodontal.6.vb; waits for: BC30456: 'Pocket' is not a member of 'BTooth'.
    ''' <summary>
    ''' Puts the selected tooth's name and its value for the current examination type in the toolbar
    ''' label. An empty name shows strNoToothChoosen instead.
    ''' </summary>
    Private Sub ShowSelectedTooth(ByVal strToothName As String)

        On Error GoTo pErr

        Dim Surface As Short
        Dim strValue As String
        Dim strAIV1 As String
        Dim strAIV2 As String
        Dim UDChart As String
        Dim objPerio As BPerio


        If Len(strToothName) > 0 Then
            ' With tooth number 0, strValue is never set and the label shows the name followed by
            ' "[]".
            If ParodGraph1.intCurrentToothNumber <> 0 Then
                UDChart = CStr(Me.TabStrip1.SelectedTab.Tag) 'Gets current ParodId

                objPerio = PerioCol.Item(UDChart)

                Select Case ParodGraph1.intExamineType

                    Case ParodGraph.EnumExamine.opExPLI
                        strValue = objPerio.PLI(ParodGraph1.intCurrentPLIGIPos)
                    Case ParodGraph.EnumExamine.opExGI
                        strValue = objPerio.GI(ParodGraph1.intCurrentPLIGIPos)
                    Case ParodGraph.EnumExamine.opExInv
                        Select Case objPerio.Inv(ParodGraph1.intCurrentToothNumber)
                            Case "3"
                                strValue = "III"
                            Case "2"
                                strValue = "II"
                            Case "1"
                                strValue = "I"
                            Case Else
                                strValue = ""
                        End Select
                    Case ParodGraph.EnumExamine.opExAdvInv
                        ' And binds tighter than Or. AdvInv1 is read for cell 1 on any row, and
                        ' for cell 2 only on row 4. Every other position reads AdvInv2.
                        If ParodGraph1.intCurrentToothCell = 1 Or ParodGraph1.intCurrentToothCell = 2 And ParodGraph1.intCurrentToothRow = 4 Then
                            strAIV1 = objPerio.AdvInv1(ParodGraph1.intCurrentToothNumber)
                            Select Case strAIV1
                                Case "3"
                                    strValue = "III"
                                Case "2"
                                    strValue = "II"
                                Case "1"
                                    strValue = "I"
                                Case Else
                                    strValue = ""
                            End Select
                        Else
                            strAIV2 = objPerio.AdvInv2(ParodGraph1.intCurrentToothNumber)
                            Select Case strAIV2
                                Case "3"
                                    strValue = "III"
                                Case "2"
                                    strValue = "II"
                                Case "1"
                                    strValue = "I"
                                Case Else
                                    strValue = ""
                            End Select
                        End If
                    Case ParodGraph.EnumExamine.opExMob
                        strValue = objPerio.Item(CStr(ParodGraph1.intCurrentToothNumber)).Mob
                    Case ParodGraph.EnumExamine.opExSubCalculus
                        If objPerio.Item(CStr(ParodGraph1.intCurrentToothNumber)).SubCalculus Then
                            strValue = UpgradeSupport.LoadResString("parod_265") '"Ja"
                        Else
                            strValue = UpgradeSupport.LoadResString("parod_266") '"Nej"
                        End If
                    Case ParodGraph.EnumExamine.opExSupraCalculus
                        If objPerio.Item(CStr(ParodGraph1.intCurrentToothNumber)).SupraCalculus Then
                            strValue = UpgradeSupport.LoadResString("parod_265") '"Ja"
                        Else
                            strValue = UpgradeSupport.LoadResString("parod_266") '"Nej"
                        End If
                    Case Else
                        Surface = GetSurface(CType(ParodGraph1.intExamineType, frmPeriodontal.EnumExamine), ParodGraph1.intCurrentToothCell, ParodGraph1.intCurrentToothRow, ParodGraph1.intCurrentToothNumber, ParodGraph1.TypeOfRegistration)

                        With objPerio.Item(CStr(ParodGraph1.intCurrentToothNumber))
                            Select Case ParodGraph1.intExamineType
                                Case ParodGraph.EnumExamine.opExPocket
                                    strValue = .Pocket(VB.Val(CStr(Surface)))
                                Case ParodGraph.EnumExamine.opExPlaque
                                    strValue = .Plaque(VB.Val(CStr(Surface)))
                                Case ParodGraph.EnumExamine.opExRet
                                    strValue = .Ret(VB.Val(CStr(Surface)))
                                Case ParodGraph.EnumExamine.opExSuppuration
                                    If .Suppuration(VB.Val(CStr(Surface))) = "1" Then
                                        strValue = UpgradeSupport.LoadResString("parod_265") '"Ja"
                                    Else
                                        strValue = UpgradeSupport.LoadResString("parod_266") '"Nej"
                                    End If
                                Case ParodGraph.EnumExamine.opExBleeding
                                    strValue = .Bleeding(VB.Val(CStr(Surface)))
                            End Select
                        End With
                End Select
                objPerio = Nothing

                ' These types are shown as read. All other types, including suppuration, pass
                ' through ConvValFromDB.
                Select Case ParodGraph1.intExamineType
                    Case ParodGraph.EnumExamine.opExTooth, ParodGraph.EnumExamine.opExInv, ParodGraph.EnumExamine.opExAdvInv, ParodGraph.EnumExamine.opExMob, ParodGraph.EnumExamine.opExSubCalculus, ParodGraph.EnumExamine.opExSupraCalculus, ParodGraph.EnumExamine.opExPLI, ParodGraph.EnumExamine.opExGI
                    Case Else
                        strValue = PerioCol.ConvValFromDB(strValue)
                End Select
            End If
            tsToothName.Text = strToothName & " [" & strValue & "]"
        Else
            tsToothName.Text = strNoToothChoosen
        End If

        Exit Sub

pErr:
        Dim s As String = "ShowSelectedTooth"
        ShowMessage(Err, s)
    End Sub
End Class

Partial Friend Class frmPeriodontal
    ' From frmPeriodontal.7.vb; waits for: BC30456: 'KeyboardFilter' is not a member of 'ParodSettings'.
    Private Sub UserInputData(Optional ByVal KeyAscii As Short = -1, Optional ByVal KeyCode As Short = -1, Optional ByVal Shift As Short = -1)
        On Error GoTo ErrHandler
        ' Status 6 leaves at once, before the wait cursor is set, so no key does anything in that
        ' state.
        If ParodGraph1.intCurrentStatus = 6 Then Exit Sub
        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

        ' Found status = Register status
        If ((ParodGraph1.intCurrentStatus = 0 Or ParodGraph1.intCurrentStatus = 4 Or ParodGraph1.intCurrentStatus = 5) And ParodGraph1.intCurrentToothNumber <> 0) Or _
            ((ParodGraph1.intExamineType = ParodGraph1.EnumExamine.opExPLI) Or (ParodGraph1.intExamineType = ParodGraph1.EnumExamine.opExGI)) And (ParodGraph1.intCurrentToothNumber = 18) Then
            ' With the keyboard filter off, every key goes to ValidateKeyPress, including digits
            ' and letters.
            If PerioCol.MyParodSettings(OPUS.Main.ParodSettings.KeyboardFilter).Value Then
                Select Case KeyCode
                    Case System.Windows.Forms.Keys.A ' Suppuration
                        Call ts10_Click(Me, New System.EventArgs())
                    Case System.Windows.Forms.Keys.B
                        ' Shift+B does nothing when the Blood setting is off. It does not fall
                        ' back to the plain B action.
                        If Shift = 1 Then
                            If PerioCol.MyParodSettings(OPUS.Main.ParodSettings.Blood).Value Then
                                Call tsBlood_Click(Me, New System.EventArgs())
                            End If
                        Else
                            Call ts11_Click(Me, New System.EventArgs())
                        End If
                    Case System.Windows.Forms.Keys.C
                        Call ts12_Click(Me, New System.EventArgs())
                    ' The top-row digit and the numpad digit of the same value always reach the
                    ' same handler.
                    Case System.Windows.Forms.Keys.D0, System.Windows.Forms.Keys.NumPad0
                        Call ts0_Click(Me, New System.EventArgs())
                    Case System.Windows.Forms.Keys.D1, System.Windows.Forms.Keys.NumPad1
                        Call ts1_Click(Me, New System.EventArgs())
                    Case System.Windows.Forms.Keys.D2, System.Windows.Forms.Keys.NumPad2
                        Call ts2_Click(Me, New System.EventArgs())
                    Case System.Windows.Forms.Keys.D3, System.Windows.Forms.Keys.NumPad3
                        Call ts3_Click(Me, New System.EventArgs())
                    Case System.Windows.Forms.Keys.D4, System.Windows.Forms.Keys.NumPad4
                        Call ts4_Click(Me, New System.EventArgs())
                    Case System.Windows.Forms.Keys.D5, System.Windows.Forms.Keys.NumPad5
                        Call ts5_Click(Me, New System.EventArgs())
                    Case System.Windows.Forms.Keys.D6, System.Windows.Forms.Keys.NumPad6
                        Call ts6_Click(Me, New System.EventArgs())
                    Case System.Windows.Forms.Keys.D7, System.Windows.Forms.Keys.NumPad7
                        Call ts7_Click(Me, New System.EventArgs())
                    Case System.Windows.Forms.Keys.D8, System.Windows.Forms.Keys.NumPad8
                        Call ts8_Click(Me, New System.EventArgs())
                    Case System.Windows.Forms.Keys.D9, System.Windows.Forms.Keys.NumPad9
                        Call ts9_Click(Me, New System.EventArgs())
                    Case Else
                        Call ValidateKeyPress(KeyCode, Shift)
                End Select
            Else
                Call ValidateKeyPress(KeyCode, Shift)
            End If
        Else
            Call ValidateKeyPress(KeyCode, Shift)
        End If

        Me.Cursor = System.Windows.Forms.Cursors.Default
        ParodGraph1.Refresh()
        Exit Sub
ErrHandler:
        Call ShowMessage(Err, "UserInputData")
        Exit Sub
    End Sub
End Class

Partial Friend Class frmPeriodontal
    ' From frmPeriodontal.7.vb; waits for: BC30456: 'Pocket' is not a member of 'BTooth'.
    ''' <summary>
    ''' Returns an empty result when no tooth is selected. Flag examinations come back as "1" or
    ''' "0", and the rest come back as the stored value.
    ''' </summary>
    Private Function GetCurrentValue(ByVal intPerioIndex As Short, ByRef intExamineType As clsGraphicTeeth.EnumExamineType, ByRef intCurrentCell As Short) As String
        On Error GoTo ErrHandler
        Dim intTempSurface As Short
        If ParodGraph1.intCurrentToothNumber = 0 Then
            Exit Function
        End If
        Dim intCurrentToothNumber As Short
        intCurrentToothNumber = ParodGraph1.intCurrentToothNumber
        ' Plaque surfaces are resolved with 6-point or 4-point layout. Any other registration type
        ' falls back to 2-point.
        If intExamineType = clsGraphicTeeth.EnumExamineType.opExPlaque Then
            If ParodGraph1.TypeOfRegistration = ParodGraph1.EnumTypeOfPerioRegistration.op6Point Then
                intTempSurface = GetSurface(intExamineType, intCurrentCell, ParodGraph1.intCurrentToothRow, intCurrentToothNumber, ParodGraph1.EnumTypeOfPerioRegistration.op6Point)
            ElseIf ParodGraph1.TypeOfRegistration = ParodGraph1.EnumTypeOfPerioRegistration.op4Point Then
                intTempSurface = GetSurface(intExamineType, intCurrentCell, ParodGraph1.intCurrentToothRow, intCurrentToothNumber, ParodGraph1.EnumTypeOfPerioRegistration.op4Point)
            Else
                intTempSurface = GetSurface(intExamineType, intCurrentCell, ParodGraph1.intCurrentToothRow, intCurrentToothNumber, ParodGraph1.EnumTypeOfPerioRegistration.op2Point)
            End If
        Else
            intTempSurface = GetSurface(intExamineType, intCurrentCell, ParodGraph1.intCurrentToothRow, intCurrentToothNumber, ParodGraph1.TypeOfRegistration)
        End If
        With PerioCol
            With .Item(intPerioIndex).Item(CStr(intCurrentToothNumber))
                Select Case intExamineType
                    Case clsGraphicTeeth.EnumExamineType.opExPocket
                        GetCurrentValue = .Pocket(Val(CStr(intTempSurface)))
                    Case clsGraphicTeeth.EnumExamineType.opExPlaque
                        GetCurrentValue = .Plaque(Val(CStr(intTempSurface)))
                    Case clsGraphicTeeth.EnumExamineType.opExRet
                        GetCurrentValue = .Ret(Val(CStr(intTempSurface)))
                    Case clsGraphicTeeth.EnumExamineType.opExBleeding
                        GetCurrentValue = .Bleeding(Val(CStr(intTempSurface)))
                    Case clsGraphicTeeth.EnumExamineType.opExSubCalculus
                        If .Suppuration(Val(CStr(intTempSurface))) Then
                            GetCurrentValue = "1"
                        Else
                            GetCurrentValue = "0"
                        End If
                    Case clsGraphicTeeth.EnumExamineType.opExSupraCalculus
                        If .SubCalculus Then
                            GetCurrentValue = "1"
                        Else
                            GetCurrentValue = "0"
                        End If
                    Case clsGraphicTeeth.EnumExamineType.opExSupraCalculus2
                        If .SupraCalculus Then
                            GetCurrentValue = "1"
                        Else
                            GetCurrentValue = "0"
                        End If
                    Case clsGraphicTeeth.EnumExamineType.opExMob
                        GetCurrentValue = .Mob
                End Select
            End With
            ' These values sit on the examination itself, keyed by tooth number or PLI/GI
            ' position, not on the tooth object.
            With PerioCol.Item(intPerioIndex)
                Select Case intExamineType
                    Case clsGraphicTeeth.EnumExamineType.opExInv
                        GetCurrentValue = .Inv(intCurrentToothNumber)
                    Case clsGraphicTeeth.EnumExamineType.opExAdvInv
                        ' Surfaces 1 and 2 read AdvInv1. Every other surface reads AdvInv2.
                        If intTempSurface = 1 Or intTempSurface = 2 Then
                            GetCurrentValue = .AdvInv1(intCurrentToothNumber)
                        Else
                            GetCurrentValue = .AdvInv2(intCurrentToothNumber)
                        End If
                    Case clsGraphicTeeth.EnumExamineType.opExPLI
                        ' PLI and GI are indexed by the current PLI/GI position, not by tooth
                        ' number.
                        GetCurrentValue = .PLI(ParodGraph1.intCurrentPLIGIPos)
                    Case clsGraphicTeeth.EnumExamineType.opExGI
                        GetCurrentValue = .GI(ParodGraph1.intCurrentPLIGIPos)
                End Select
            End With
        End With
        Exit Function
ErrHandler:
        Call ShowMessage(Err, "GetCurrentValue")
        Exit Function
    End Function
End Class

Partial Friend Class frmPeriodontal
    ' From frmPeriodontal.8.vb; waits for: BC30456: 'MoveTo' is not a member of 'ParodGraph'.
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
                            If nCurrentCellGraph = EnumExamineCell.opCentral Then
                                nCurrentCellGraph = EnumExamineCell.opMesial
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
End Class

Partial Friend Class frmPeriodontal
    ' From frmPeriodontal.8.vb; waits for: BC30456: 'opPerioTotal' is not a member of 'ParodGraph.EnumRegisterMethod'.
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

Partial Friend Class frmPeriodontal
    ' From frmPeriodontal.9.vb; waits for: BC30456: 'opBleedingLetter' is not a member of 'ParodSettings'.
    ''' <summary>
    ''' Returns True only when a key was accepted as a value and stored. Arrow keys write the new
    ''' row back through intRow. Keys that are neither navigation nor valid for intExamineType beep
    ''' and return False.
    ''' </summary>
    Private Function ValidateSpeech(ByRef intRow As Short, ByRef intTooth As Short, ByRef intCell As Short, ByRef intExamineType As EnumExamine, ByRef KeyCode As Object, Optional ByVal Shift As Short = -1) As Boolean
        On Error GoTo err_
        ' While registration is locked, no key is handled, not even navigation, and the selected
        ' tooth is not refreshed.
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

        If Not blnRead Then

            Select Case KeyCode
                Case System.Windows.Forms.Keys.ControlKey, System.Windows.Forms.Keys.ShiftKey, System.Windows.Forms.Keys.Menu, System.Windows.Forms.Keys.Return, System.Windows.Forms.Keys.F8, System.Windows.Forms.Keys.CapsLock
                    ' Modifier keys, Return, F8 and CapsLock store nothing and do not beep.
                    bleNoRegMove = True 'Move thru menu
                Case System.Windows.Forms.Keys.Left
                    strMovement = "-"
                    intRow = ParodGraph1.MoveTo(strMovement, strToothName)
                    ' In half size the chart shows two rows at a time: rows 1 and 2 on scroll
                    ' position 0, the others on position 1.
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
                    ' Page keys only scroll in the bar chart in half size. In other views they do
                    ' nothing, but still do not beep.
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
                    ' Shift value 2 is Control held alone, so only Control+Tab moves back.
                    If Shift = 2 Then
                        enuMove = ParodGraph.EnumMove.opPrev
                        MovePosition(enuMove, strToothName)
                    Else
                        enuMove = ParodGraph.EnumMove.opNext
                        MovePosition(enuMove, strToothName)
                    End If
                    bleNoRegMove = True
                Case System.Windows.Forms.Keys.Delete
                    ' Delete is accepted for every examination type.
                    blnValidChar = True
                Case Else
                    Select Case intExamineType
                        Case EnumExamine.opExBleeding
                            Select Case KeyCode
                                Case System.Windows.Forms.Keys.Space
                                    blnValidChar = True
                                ' Bleeding accepts 0 to 3 and Space. Shift+B is accepted only when
                                ' the bleeding-letter setting is on.
                                Case System.Windows.Forms.Keys.D0 To System.Windows.Forms.Keys.D3
                                    blnValidChar = True
                                Case System.Windows.Forms.Keys.NumPad0 To System.Windows.Forms.Keys.NumPad3
                                    blnValidChar = True
                                Case System.Windows.Forms.Keys.B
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
                                    ' A, B and C are accepted unless Shift is held alone.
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
                        ' These findings accept only 0, 1 and Space.
                        Case EnumExamine.opExSuppuration, EnumExamine.opExCalculus, EnumExamine.opExFistula
                            Select Case KeyCode
                                Case System.Windows.Forms.Keys.Space
                                    blnValidChar = True
                                Case System.Windows.Forms.Keys.D0 To System.Windows.Forms.Keys.D1
                                    blnValidChar = True
                                Case System.Windows.Forms.Keys.NumPad0 To System.Windows.Forms.Keys.NumPad1
                                    blnValidChar = True
                            End Select
                        ' All other types accept 0 to 3.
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
            ' The result is set before storing, so an error raised while storing still returns
            ' True.
            ValidateSpeech = True
            With ParodGraph1
                .intCurrentToothRow = intRow
                .intCurrentToothNumber = intTooth
                .intCurrentToothCell = intCell
                .intExamineType = (intExamineType)
                strToothName = .LocateTooth2(intRow, intTooth)

                ' varKeyCode1 overrides the examination type for one value, storing bleeding or
                ' plaque whatever the current type is. It is reset to 0 after storing, so the next
                ' key uses the current type again.
                Select Case varKeyCode1
                    Case System.Windows.Forms.Keys.B
                        varValue = modBarChart.GetOutPutValueFromInput(KeyCode, GetCurrentValue(1, clsGraphicTeeth.EnumExamineType.opExBleeding, intCell), Shift)

                        intSurface = GetSurface(EnumExamine.opExBleeding, intCell, intRow, intTooth, .TypeOfRegistration)
                        SetTemporaryToothData(1, intTooth, intSurface, CStr(3), varValue, .intCurrentPLIGIPos)
                        .DisplayValue(varValue, clsGraphicTeeth.EnumExamineType.opExBleeding, intCell)

                    Case System.Windows.Forms.Keys.P
                        Dim intAdjCell As Short
                        intAdjCell = intCell
                        ' For plaque, cell 3 is read, stored and displayed as cell 2.
                        If intAdjCell = 3 Then intAdjCell = 2
                        varValue = modBarChart.GetOutPutValueFromInput(KeyCode, GetCurrentValue(1, clsGraphicTeeth.EnumExamineType.opExPlaque, intAdjCell), Shift)
                        intSurface = GetSurface(EnumExamine.opExPlaque, intAdjCell, intRow, intTooth, .TypeOfRegistration)
                        SetTemporaryToothData(1, intTooth, intSurface, CStr(2), varValue, .intCurrentPLIGIPos)
                        .DisplayValue(varValue, clsGraphicTeeth.EnumExamineType.opExPlaque, intAdjCell)

                    Case Else
                        varValue = modBarChart.GetOutPutValueFromInput(KeyCode, GetCurrentValue(1, intExamineType, intCell), Shift)

                        intSurface = GetSurface(intExamineType, intCell, intRow, intTooth, .TypeOfRegistration)
                        If intExamineType = EnumExamine.opExPocket Then
                            ' Pocket values are stored without a PLI/GI position (-1) and are
                            ' shown by repainting the pile rather than by DisplayValue.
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
                registrates = True
            End With
            ValidateSpeech = True
        ElseIf Not bleNoRegMove Then
            Beep()
        End If
        ' Runs after navigation and rejected keys as well, so the shown tooth always follows
        ' strToothName.
        ShowSelectedTooth(strToothName)
        Exit Function
err_:
        ShowMessage(Err, "ValidateSpeech")
    End Function
End Class

Partial Friend Class frmPeriodontal
    ' From frmPeriodontal.frm.vb; waits for: BC30456: 'SaveData2' is not a member of 'BPerios'.
    ''' <summary>
    ''' Writes the current examination through PerioCol, creating it when the first tab still holds
    ''' "-1".
    ''' </summary>
    Private Sub SaveData()
        On Error GoTo ErrSaveData
        With objUOPeriodontal
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
            If IsPerioNew() = True Then
                ' Create a new Examination '
                .NewPerioID = PerioCol.SaveData2(IsPerioNew(), lngCurrentPerioIndex)
                ' The returned ID replaces the tab's "-1" Tag and becomes the current index, so
                ' the next save updates instead of inserting again.
                TabStrip1.TabPages.Item(intTabIndex).Tag = CStr(.NewPerioID)
                lngCurrentPerioIndex = .NewPerioID
            Else
                ' Update the current Examination '
                PerioCol.SaveData2(IsPerioNew(), lngCurrentPerioIndex)
            End If

            'Reset Dirty to false for all items of all instances of BPerio.
            For Each ob As BPerio In PerioCol
                ' Flags are cleared only after SaveData2 returns. If it raises, the handler runs
                ' and every item keeps its dirty flag.
                ob.IsDirty = False
                For Each o As BTooth In ob
                    o.IsDirty = False
                Next o
            Next ob
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        End With
        Exit Sub
ErrSaveData:
        ShowMessage(Err, "SaveData")
    End Sub
End Class

Partial Friend Class frmPeriodontal
    ' From frmPeriodontal.frm.vb; waits for: BC30456: 'EnumRegistrationType' is not a member of 'BPerios'.
    Private Sub mnuToolsOptions_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuToolsOptions.Click
        Dim oFrm As frmPeriodontalOptions
        Dim strPerioID As String
        Dim bIsDirty As Boolean

        bOptions = True
        SetFormOnTopStatus(False)
        oFrm = New frmPeriodontalOptions
        oFrm.bOptions = bOptions
        oFrm.PerioCol = PerioCol
        ' The bar, numbers and visual-teeth views use the selected tab's registration type. Other
        ' views use the first item in PerioCol.
        If objUOPeriodontal.ParodView = clsUOPeriodontal.EnumView.opBarChart Or objUOPeriodontal.ParodView = clsUOPeriodontal.EnumView.opNrChart Or objUOPeriodontal.ParodView = clsUOPeriodontal.EnumView.opVisualTeeth Then
            strPerioID = TabStrip1.TabPages.Item(TabStrip1.SelectedIndex).Tag
        Else
            strPerioID = PerioCol.Item(1).PeriodontalExID
        End If
        If PerioCol.Item(strPerioID).PType = PerioCol.EnumRegistrationType.Text Then
            oFrm.optSurface(0).Checked = True
        ElseIf PerioCol.Item(strPerioID).PType = PerioCol.EnumRegistrationType.Teeth Then
            oFrm.optSurface(1).Checked = True
        Else 'Holdall.EnumRegistrationType.Surface
            oFrm.optSurface(2).Checked = True
        End If
        ' Pending changes are handled first, and the result decides whether the type options stay
        ' editable.
        bIsDirty = HandleDirtyData()
        If objUOPeriodontal.ParodView = clsUOPeriodontal.EnumView.opBarChart Then
            ' Registration type and examination depth can be changed only in the bar chart, on an
            ' unsaved ("-1") registration with no pending changes. Every other view locks them.
            If bIsDirty = True Or TabStrip1.TabPages.Item(TabStrip1.SelectedIndex).Tag.ToString <> "-1" Then
                oFrm.fraExamineDeep.Enabled = False
                oFrm.optSurface(0).Enabled = False
                oFrm.optSurface(1).Enabled = False
                oFrm.optSurface(2).Enabled = False
            End If
        Else
            oFrm.fraExamineDeep.Enabled = False
            oFrm.optSurface(0).Enabled = False
            oFrm.optSurface(1).Enabled = False
            oFrm.optSurface(2).Enabled = False
        End If

        ShowData(True, True, True, True)
        ' The view is redrawn again only when the dialog ends with OK.
        If oFrm.ShowDialog = System.Windows.Forms.DialogResult.OK Then
            ShowData(True, True, True, True)
        End If
        bOptions = oFrm.bOptions
        ' Drops the dialog's reference to the shared collection once the dialog is done with it.
        oFrm.PerioCol = Nothing
        oFrm = Nothing
        SetFormOnTopStatus(True)
    End Sub
End Class

Partial Friend Class frmPeriodontal
    ' From frmPeriodontal.frm.vb; waits for: BC30456: 'opParodBarChartShowOneJaw' is not a member of 'ParodSettings'.
    Private Sub mnuViewParodNotes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuViewParodNotes.Click, tsNotes.Click
        ' Showing notes keeps the user's one-jaw choice.
        If mnuViewParodNotes.Checked = False Then
            bParodNotes = True
            mnuViewParodNotes.Checked = True
            tsNotes.Checked = True
            PerioCol.MyParodSettings.Item(ParodSettings.opParodBarChartShowOneJaw).Value = mnuViewShowOneJaw.Checked
            ParodGraph1.HalfSize = mnuViewShowOneJaw.Checked
            ShowData(False, True, True, False)
        Else
            bParodNotes = False
            mnuViewParodNotes.Checked = False
            tsNotes.Checked = False
            ' Hiding notes with AutomaticHalf on forces one-jaw (half size) even when the one-jaw
            ' menu is unchecked. The menu check is left as it is.
            If PerioCol.MyParodSettings.Item(ParodSettings.opParodBarChartAutomaticHalf).Value Then
                PerioCol.MyParodSettings.Item(ParodSettings.opParodBarChartShowOneJaw).Value = True
                ParodGraph1.HalfSize = True
            Else
                PerioCol.MyParodSettings.Item(ParodSettings.opParodBarChartShowOneJaw).Value = False
                ParodGraph1.HalfSize = False
            End If
            ShowData(False, True, True, False)
        End If
        PerioCol.Setting.SaveSettingGroup(PerioCol.MyParodSettings)
    End Sub
End Class

Partial Friend Class frmPeriodontal
    ' From frmPeriodontal.frm.vb; waits for: BC30456: 'opParodBarChartShowOneJaw' is not a member of 'ParodSettings'.
    Private Sub tsExtIntoral_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsExtIntoral.Click
        ' This shares bParodNotes with the notes menu, but each keeps its own check state. Turning
        ' either one off clears bParodNotes.
        If tsExtIntoral.Checked = False Then
            bParodNotes = True
            tsExtIntoral.Checked = True
            PerioCol.MyParodSettings.Item(ParodSettings.opParodBarChartShowOneJaw).Value = mnuViewShowOneJaw.Checked
            ParodGraph1.HalfSize = mnuViewShowOneJaw.Checked
            ShowData(False, True, True, False)
            ' Opens the ExtOral tab when it has text, otherwise the IntOral tab when that has
            ' text, otherwise leaves the current notes tab.
            If PerioCol.Item(CStr(TabStrip1.SelectedTab.Tag)).ExtOral <> "" Then
                TabStrip2.SelectTab(0)
            ElseIf PerioCol.Item(CStr(TabStrip1.SelectedTab.Tag)).IntOral <> "" Then
                TabStrip2.SelectTab(1)
            End If
        Else
            bParodNotes = False
            tsExtIntoral.Checked = False
            If PerioCol.MyParodSettings.Item(ParodSettings.opParodBarChartAutomaticHalf).Value Then
                PerioCol.MyParodSettings.Item(ParodSettings.opParodBarChartShowOneJaw).Value = True
                ParodGraph1.HalfSize = True
            Else
                PerioCol.MyParodSettings.Item(ParodSettings.opParodBarChartShowOneJaw).Value = False
                ParodGraph1.HalfSize = False
            End If
            ShowData(False, True, True, False)
        End If
        PerioCol.Setting.SaveSettingGroup(PerioCol.MyParodSettings)
    End Sub
End Class

Partial Friend Class frmPeriodontal
    ' From frmPeriodontal.frm.vb; waits for: BC30456: 'opParodBarChartShowOneJaw' is not a member of 'ParodSettings'.
    Private Sub mnuViewShowOneJaw_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuViewShowOneJaw.Click, tsShowonejaw.Click
        If mnuViewShowOneJaw.Checked = False Then
            mnuViewShowOneJaw.Checked = True
            tsShowonejaw.Checked = True
        Else
            mnuViewShowOneJaw.Checked = False
            tsShowonejaw.Checked = False
        End If

        ' The menu check is the source for both the stored setting and the graph's half size.
        PerioCol.MyParodSettings.Item(ParodSettings.opParodBarChartShowOneJaw).Value = mnuViewShowOneJaw.Checked
        ParodGraph1.HalfSize = mnuViewShowOneJaw.Checked

        ShowData(False, True, True, False)

        PerioCol.Setting.SaveSettingGroup(PerioCol.MyParodSettings)
    End Sub
End Class

Partial Friend Class frmPeriodontal
    ' From frmPeriodontal.frm.vb; waits for: BC30456: 'enumPrepareTabs' is not a member of 'modPeriodontal'.
    Private Sub tsDeleted_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsDeleted.Click
        If tsDeleted.Checked = False Then
            tsDeleted.Checked = True
            objUOPeriodontal.ShowDeleted = True
        Else
            tsDeleted.Checked = False
            objUOPeriodontal.ShowDeleted = False
        End If
        ' Pending changes are dealt with before the tabs are rebuilt under the new filter.
        HandleDirtyData()
        Select Case PrepareTabs()
            Case modPeriodontal.enumPrepareTabs.NR_NO_PERIODONTITIS
                ShowData(True, False, False, True)
            ' If the new filter leaves only deleted registrations, the user is told and
            ' ShowDeleted and the button flip back. The tabs are not prepared again.
            Case modPeriodontal.enumPrepareTabs.NR_ALL_DELETED
                MsgBox(UpgradeSupport.LoadResString("parod_252"))
                If tsDeleted.Checked = False Then
                    tsDeleted.Checked = True
                    objUOPeriodontal.ShowDeleted = True
                Else
                    tsDeleted.Checked = False
                    objUOPeriodontal.ShowDeleted = False
                End If
        End Select
    End Sub
End Class

Partial Friend Class frmPeriodontal
    ' From frmPeriodontal.frm.vb; waits for: BC30456: 'opParodBarChartShowRed' is not a member of 'ParodSettings'.
    Private Sub tsShowDifference_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsShowDifference.Click
        If tsShowDifference.Checked = False Then
            tsShowDifference.Checked = True
        Else
            tsShowDifference.Checked = False
        End If
        ' ShowDifference and ShowRed exclude each other in the settings: setting one clears the
        ' other. The other toolbar button's check is not changed.
        PerioCol.MyParodSettings.Item(ParodSettings.opParodBarChartShowRed).Value = False
        PerioCol.MyParodSettings.Item(ParodSettings.opParodBarChartShowDiffence).Value = tsShowDifference.Checked
        ShowData(True, True, True, False)

        PerioCol.Setting.SaveSettingGroup(PerioCol.MyParodSettings)
    End Sub
End Class

Partial Friend Class frmPeriodontal
    ' From frmPeriodontal.frm.vb; waits for: BC30456: 'opParodBarChartShowDiffence' is not a member of 'ParodSettings'.
    Private Sub tsShowRed_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsShowRed.Click
        If tsShowRed.Checked = False Then
            tsShowRed.Checked = True
        Else
            tsShowRed.Checked = False
        End If
        PerioCol.MyParodSettings.Item(ParodSettings.opParodBarChartShowDiffence).Value = False
        PerioCol.MyParodSettings.Item(ParodSettings.opParodBarChartShowRed).Value = tsShowRed.Checked
        ShowData(True, True, True, False)

        PerioCol.Setting.SaveSettingGroup(PerioCol.MyParodSettings)
    End Sub
End Class

Partial Friend Class frmPeriodontal
    ' From frmPeriodontal.frm.vb; waits for: BC30456: 'EnumStatus' is not a member of 'ParodGraph'.
    Private Sub ts0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ts0.Click
        ' And binds tighter than Or. Input is accepted when the graph is marking status, depth or
        ' bleeding on a selected tooth (number not 0), or when a PLI or GI examination is on tooth
        ' number 18.
        If (ParodGraph1.intCurrentStatus = ParodGraph.EnumStatus.opMarkDentalStatus Or ParodGraph1.intCurrentStatus = ParodGraph.EnumStatus.opToothDeep Or ParodGraph1.intCurrentStatus = ParodGraph.EnumStatus.opBleeding) And ParodGraph1.intCurrentToothNumber <> 0 Or ((ParodGraph1.intExamineType = ParodGraph.EnumExamine.opExPLI Or ParodGraph1.intExamineType = ParodGraph.EnumExamine.opExGI) And ParodGraph1.intCurrentToothNumber = 18) Then
            ts0.Checked = True
            Dim sStart As Object
            ' Busy-waits half a second on the UI thread so the button is seen pressed before the
            ' value is entered. The form does not respond during the wait.
            sStart = Microsoft.VisualBasic.DateAndTime.Timer
            Do While Microsoft.VisualBasic.DateAndTime.Timer <= sStart + 0.5
            Loop
            ts0.Checked = False
            ' 96 is the Windows virtual-key code for numeric keypad 0. The buttons for 1 to 6 send
            ' 97 to 102, the same as the keypad.
            ValidateKeyPress(96, -1)
        End If
    End Sub
End Class

Partial Friend Class frmPeriodontal
    ' From frmPeriodontal.frm.vb; waits for: BC30456: 'EnumStatus' is not a member of 'ParodGraph'.
    ''' <summary>
    ''' Same as ts0 with key code 97 (keypad 1). Keep the entry condition the same in all seven
    ''' buttons.
    ''' </summary>
    Private Sub ts1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ts1.Click
        If (ParodGraph1.intCurrentStatus = ParodGraph.EnumStatus.opMarkDentalStatus Or ParodGraph1.intCurrentStatus = ParodGraph.EnumStatus.opToothDeep Or ParodGraph1.intCurrentStatus = ParodGraph.EnumStatus.opBleeding) And ParodGraph1.intCurrentToothNumber <> 0 Or ((ParodGraph1.intExamineType = ParodGraph.EnumExamine.opExPLI Or ParodGraph1.intExamineType = ParodGraph.EnumExamine.opExGI) And ParodGraph1.intCurrentToothNumber = 18) Then
            ts1.Checked = True
            Dim sStart As Object
            sStart = Microsoft.VisualBasic.DateAndTime.Timer
            Do While Microsoft.VisualBasic.DateAndTime.Timer <= sStart + 0.5
            Loop
            ts1.Checked = False
            ValidateKeyPress(97, -1)
        End If
    End Sub
End Class

Partial Friend Class frmPeriodontal
    ' From frmPeriodontal.frm.vb; waits for: BC30456: 'EnumStatus' is not a member of 'ParodGraph'.
    Private Sub ts2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ts2.Click
        If (ParodGraph1.intCurrentStatus = ParodGraph.EnumStatus.opMarkDentalStatus Or ParodGraph1.intCurrentStatus = ParodGraph.EnumStatus.opToothDeep Or ParodGraph1.intCurrentStatus = ParodGraph.EnumStatus.opBleeding) And ParodGraph1.intCurrentToothNumber <> 0 Or ((ParodGraph1.intExamineType = ParodGraph.EnumExamine.opExPLI Or ParodGraph1.intExamineType = ParodGraph.EnumExamine.opExGI) And ParodGraph1.intCurrentToothNumber = 18) Then
            ts2.Checked = True
            Dim sStart As Object
            sStart = Microsoft.VisualBasic.DateAndTime.Timer
            Do While Microsoft.VisualBasic.DateAndTime.Timer <= sStart + 0.5
            Loop
            ts2.Checked = False
            ValidateKeyPress(98, -1)
        End If
    End Sub
End Class

Partial Friend Class frmPeriodontal
    ' From frmPeriodontal.frm.vb; waits for: BC30456: 'EnumStatus' is not a member of 'ParodGraph'.
    Private Sub ts3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ts3.Click
        If (ParodGraph1.intCurrentStatus = ParodGraph.EnumStatus.opMarkDentalStatus Or ParodGraph1.intCurrentStatus = ParodGraph.EnumStatus.opToothDeep Or ParodGraph1.intCurrentStatus = ParodGraph.EnumStatus.opBleeding) And ParodGraph1.intCurrentToothNumber <> 0 Or ((ParodGraph1.intExamineType = ParodGraph.EnumExamine.opExPLI Or ParodGraph1.intExamineType = ParodGraph.EnumExamine.opExGI) And ParodGraph1.intCurrentToothNumber = 18) Then
            ts3.Checked = True
            Dim sStart As Object
            sStart = Microsoft.VisualBasic.DateAndTime.Timer
            Do While Microsoft.VisualBasic.DateAndTime.Timer <= sStart + 0.5
            Loop
            ts3.Checked = False
            ValidateKeyPress(99, -1)
        End If
    End Sub
End Class

Partial Friend Class frmPeriodontal
    ' From frmPeriodontal.frm.vb; waits for: BC30456: 'EnumStatus' is not a member of 'ParodGraph'.
    Private Sub ts4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ts4.Click
        If (ParodGraph1.intCurrentStatus = ParodGraph.EnumStatus.opMarkDentalStatus Or ParodGraph1.intCurrentStatus = ParodGraph.EnumStatus.opToothDeep Or ParodGraph1.intCurrentStatus = ParodGraph.EnumStatus.opBleeding) And ParodGraph1.intCurrentToothNumber <> 0 Or ((ParodGraph1.intExamineType = ParodGraph.EnumExamine.opExPLI Or ParodGraph1.intExamineType = ParodGraph.EnumExamine.opExGI) And ParodGraph1.intCurrentToothNumber = 18) Then
            ts4.Checked = True
            Dim sStart As Object
            sStart = Microsoft.VisualBasic.DateAndTime.Timer
            Do While Microsoft.VisualBasic.DateAndTime.Timer <= sStart + 0.5
            Loop
            ts4.Checked = False
            ValidateKeyPress(100, -1)
        End If
    End Sub
End Class

Partial Friend Class frmPeriodontal
    ' From frmPeriodontal.frm.vb; waits for: BC30456: 'EnumStatus' is not a member of 'ParodGraph'.
    Private Sub ts5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ts5.Click
        If (ParodGraph1.intCurrentStatus = ParodGraph.EnumStatus.opMarkDentalStatus Or ParodGraph1.intCurrentStatus = ParodGraph.EnumStatus.opToothDeep Or ParodGraph1.intCurrentStatus = ParodGraph.EnumStatus.opBleeding) And ParodGraph1.intCurrentToothNumber <> 0 Or ((ParodGraph1.intExamineType = ParodGraph.EnumExamine.opExPLI Or ParodGraph1.intExamineType = ParodGraph.EnumExamine.opExGI) And ParodGraph1.intCurrentToothNumber = 18) Then
            ts5.Checked = True
            Dim sStart As Object
            sStart = Microsoft.VisualBasic.DateAndTime.Timer
            Do While Microsoft.VisualBasic.DateAndTime.Timer <= sStart + 0.5
            Loop
            ts5.Checked = False
            ValidateKeyPress(101, -1)
        End If
    End Sub
End Class

Partial Friend Class frmPeriodontal
    ' From frmPeriodontal.frm.vb; waits for: BC30456: 'EnumStatus' is not a member of 'ParodGraph'.
    Private Sub ts6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ts6.Click
        If (ParodGraph1.intCurrentStatus = ParodGraph.EnumStatus.opMarkDentalStatus Or ParodGraph1.intCurrentStatus = ParodGraph.EnumStatus.opToothDeep Or ParodGraph1.intCurrentStatus = ParodGraph.EnumStatus.opBleeding) And ParodGraph1.intCurrentToothNumber <> 0 Or ((ParodGraph1.intExamineType = ParodGraph.EnumExamine.opExPLI Or ParodGraph1.intExamineType = ParodGraph.EnumExamine.opExGI) And ParodGraph1.intCurrentToothNumber = 18) Then
            ts6.Checked = True
            Dim sStart As Object
            sStart = Microsoft.VisualBasic.DateAndTime.Timer
            Do While Microsoft.VisualBasic.DateAndTime.Timer <= sStart + 0.5
            Loop
            ts6.Checked = False
            ValidateKeyPress(102, -1)
        End If
    End Sub
End Class

Partial Friend Class frmPeriodontal
    ' From RALLAVIK/Original/frmPeriodontal.vb; waits for: BC30451: 'SaveData' is not declared. It may be inaccessible due to its protection level.
	''' <summary>
	''' Returns True only when changes were found and the user chose to save. It returns False when
	''' nothing is dirty, when changes are discarded, or on an error.
	''' </summary>
	Private Function HandleDirtyData() As Boolean
		'Purpose : Check if there is any unsaved data
		'         and ask if we want to discard before reading in new data
		On Error GoTo Err_Renamed
		Dim i As Short
		Dim obj As BPerio
		Dim m As BPerios
    Dim iperio As Integer
    Dim bIsDirty As Boolean
    m = PerioCol
    For iperio = 1 To m.Count
      obj = m.Item(iperio)
      If obj.IsDirty Then
        bIsDirty = True
      Else
        i = 1
        ' The tooth items 1 to 32 are checked, and the loop stops at the first dirty one.
        Do While i <= 32 And bIsDirty = False
          If obj.Item(i).IsDirty Then
            bIsDirty = True
          End If
          i = i + 1
        Loop
      End If
      obj = Nothing
      ' One dirty record is enough to ask, so the rest are not scanned.
      If bIsDirty = True Then Exit For
    Next iperio
    m = Nothing

    If bIsDirty = False Then Exit Function

    'Unsaved data
    SetFormOnTopStatus(False)
    ' CStr of the result gives its number, so Val compares it with Yes.
    If Val(CStr(VB.MsgBox(UpgradeSupport.LoadResString("parod_237"), CType(VB.MsgBoxStyle.YesNo + VB.MsgBoxStyle.Question, VB.MsgBoxStyle), Nothing))) = MsgBoxResult.Yes Then
      SaveData()
      HandleDirtyData = True
    Else
      ' Answering No clears every dirty flag, so the same changes are not asked about again.
      For Each obj In PerioCol
        obj.IsDirty = False
        Dim objTooth As BTooth
        For Each objTooth In obj
          objTooth.IsDirty = False
        Next objTooth
      Next obj
    End If
    SetFormOnTopStatus(True)
		Exit Function
Err_Renamed: 
		ShowMessage(Err, "HandleDirtyData")

	End Function
End Class

Partial Friend Class frmPeriodontal
    ' From RALLAVIK/Original/frmPeriodontal.vb; waits for: BC30451: 'GetEmployeeNo' is not declared. It may be inaccessible due to its protection level.
	Private Sub ChangeView(ByVal bButtonChecked As Boolean, ByVal opEnumView As clsUOPeriodontal.EnumView)
		On Error GoTo Err_Renamed

		'Purpose : Change to selected view
		'Input   : bButtonChecked
		'          or opEnumView
		'
		HandleDirtyData()

		objUOPeriodontal.ParodView = opEnumView
    If bButtonChecked = True Then
      Select Case opEnumView
        Case clsUOPeriodontal.EnumView.opLineChart, clsUOPeriodontal.EnumView.opVisualTeeth

          ' Line chart, visual teeth and tooth history show no provider and disable the label.
          tsProvider.Text = UpgradeSupport.LoadResString("parod_244") & ": []"
          tsProvider.Enabled = False

        Case clsUOPeriodontal.EnumView.opNrChart

          tsProvider.Enabled = True
          ' The row is the selected perio tab and column 2 is passed to GetEmployeeNo. With no tab
          ' selected or a missing row, the error goes to ShowMessage.
          tsProvider.Text = UpgradeSupport.LoadResString("parod_244") & ": [" & GetEmployeeNo(CInt(varPerioIDDateArray(CStr(TabStrip1.SelectedIndex), 2))) & "]"
        Case clsUOPeriodontal.EnumView.opToothHistory


          tsProvider.Text = UpgradeSupport.LoadResString("parod_244") & ": []"
          tsProvider.Enabled = False

        Case Else

          tsProvider.Enabled = True
          tsProvider.Text = UpgradeSupport.LoadResString("parod_244") & ": [" & GetEmployeeNo(CInt(varPerioIDDateArray(CStr(TabStrip1.SelectedIndex), 2))) & "]"
      End Select

      EnableControls(bButtonChecked, objUOPeriodontal.ParodView)
      ShowControls(objUOPeriodontal.ParodView, True)
      ShowData(True, True, True, True)
    Else
      ' When unchecking, only the controls are updated; the data is not redrawn.
      EnableControls(bButtonChecked, objUOPeriodontal.ParodView)
      ShowControls(objUOPeriodontal.ParodView, False)
    End If
    Exit Sub

Err_Renamed:
    ShowMessage(Err, "ChangeView")

  End Sub
End Class

Partial Friend Class frmPeriodontal
    ' From frmPeriodontal.10.vb; waits for: BC30451: 'PrintPerio' is not declared. It may be inaccessible due to its protection level.
	Sub PrintView()
		Select Case objUOPeriodontal.ParodView
			Case clsUOPeriodontal.EnumView.opLineChart 
				PrintPerio()
			Case Else
				PrintPerio()
		End Select
		
		
	End Sub
End Class

Partial Friend Class frmPeriodontal
    ' From frmPeriodontal.12.vb; waits for: BC30451: 'Settings' is not declared. It may be inaccessible due to its protection level.
    Private Sub ShowData(Optional ByVal bSettings As Boolean = True, Optional ByVal bResize As Boolean = True, Optional ByVal bHideShowControls As Boolean = True, Optional ByVal bGetData As Boolean = False)
        Dim lngWeeksFrom As Integer
        Dim lngCurrentIndex As Integer

        On Error GoTo errHandler
        ' bLoaded stays False until loading has set up the form, so early Resize or Activate calls
        ' draw nothing.
        If Not bLoaded Then
            Exit Sub
        End If

        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

        If bHideShowControls Then
            ShowControls(objUOPeriodontal.ParodView, False)
        End If

        If bSettings Then
            Settings((objUOPeriodontal.ParodView))
        End If

        If bResize Then
            ResizeControls(objUOPeriodontal.ParodView)
        End If

        If bGetData Then

            With Me.TabStrip1
                If .TabCount > 0 Then
                    If Not IsNothing(.SelectedTab.Tag) Then
                        ' The selected tab's Tag is the perio ID to load. It stays 0 when the Tag
                        ' is Nothing.
                        lngCurrentIndex = CInt(.SelectedTab.Tag)
                    End If
                    ' The next tab's perio ID bounds the range to load. It is -1 when the last tab
                    ' is selected or that Tag is Nothing.
                    If .SelectedIndex < .TabPages.Count - 1 Then
                        If Not IsNothing(.TabPages(.SelectedIndex + 1).Tag) Then
                            lngWeeksFrom = CInt(.TabPages(.SelectedIndex + 1).Tag)
                        Else
                            lngWeeksFrom = -1
                        End If
                    Else
                        lngWeeksFrom = -1
                    End If
                End If
            End With

            If objUOPeriodontal.ShowDeleted Then
                With objUOPeriodontal
                    Select Case objUOPeriodontal.ParodView

                        Case clsUOPeriodontal.EnumView.opBarChart, clsUOPeriodontal.EnumView.opNrChart, clsUOPeriodontal.EnumView.opVisualTeeth
                            PerioCol.GetDataCanceled(.CustomerID, .EmployeeID, True, lngCurrentIndex, lngWeeksFrom, -1, _
                                                CType(.ToothSystem, BPerios.EnumToothSystem))
                        Case clsUOPeriodontal.EnumView.opLineChart, clsUOPeriodontal.EnumView.opToothHistory
                            Dim lngWeekDiff As Integer
                            If objUOPeriodontal.ParodView = clsUOPeriodontal.EnumView.opLineChart Then
                                ' The line chart loads a span of 30 and tooth history a span of 6,
                                ' in the units GetDataCanceled takes. If that returns nothing, a
                                ' single-examination load with -1 follows.
                                lngWeekDiff = 30
                            Else
                                lngWeekDiff = 6
                            End If
                            PerioCol.GetDataCanceled(.CustomerID, .EmployeeID, False, lngCurrentIndex, lngWeeksFrom, lngWeekDiff, _
                                CType(.ToothSystem, BPerios.EnumToothSystem))

                            If PerioCol.Count = 0 Then
                                PerioCol.GetDataCanceled(.CustomerID, .EmployeeID, True, lngCurrentIndex, _
                                    lngWeeksFrom, -1, CType(.ToothSystem, BPerios.EnumToothSystem))
                            End If
                    End Select
                End With
            Else
                PerformanceLogger.Instance.LogPerformance("DB select", "Start", "ShowData")
                With objUOPeriodontal
                    Select Case objUOPeriodontal.ParodView

                        Case clsUOPeriodontal.EnumView.opBarChart, clsUOPeriodontal.EnumView.opNrChart, clsUOPeriodontal.EnumView.opVisualTeeth
                            PerioCol.GetData(.CustomerID, .EmployeeID, True, lngCurrentIndex, _
                                            lngWeeksFrom, -1, CType(.ToothSystem, BPerios.EnumToothSystem))
                        Case clsUOPeriodontal.EnumView.opLineChart, clsUOPeriodontal.EnumView.opToothHistory
                            Dim lngWeekDiff As Integer
                            If objUOPeriodontal.ParodView = clsUOPeriodontal.EnumView.opLineChart Then
                                lngWeekDiff = 30
                            Else
                                lngWeekDiff = 6
                            End If
                            PerioCol.GetData(.CustomerID, .EmployeeID, False, lngCurrentIndex, lngWeeksFrom, _
                                lngWeekDiff, CType(.ToothSystem, BPerios.EnumToothSystem))

                            If PerioCol.Count = 0 Then
                                PerioCol.GetData(.CustomerID, .EmployeeID, True, lngCurrentIndex, _
                                                lngWeeksFrom, -1, CType(.ToothSystem, BPerios.EnumToothSystem))
                            End If
                    End Select
                End With
            End If

            PerformanceLogger.Instance.LogPerformance("Display results", "Start", "ShowData")

            Select Case objUOPeriodontal.ParodView
                Case clsUOPeriodontal.EnumView.opBarChart
                    Settings(clsUOPeriodontal.EnumView.opBarChart)
                    ParodGraph1.TypeOfRegistration = PerioCol(CStr(lngCurrentIndex)).PType
                    With PerioCol(CStr(lngCurrentIndex))
                        ' These flags are only ever set to True here. A row switched on by an
                        ' earlier examination is not switched off by this code.
                        If .PLIString.Trim <> "" Or .GIString.Trim <> "" Then
                            ParodGraph1.BPLIGI = True
                            ParodGraph1.RowBleeding = True
                        End If
                        For Each objTooth As BTooth In .Tooths

                            If objTooth.BleedingString.Trim <> "" Then ParodGraph1.RowBleeding = True
                            If objTooth.PlaqueString.Trim <> "" Then ParodGraph1.RowPlaque = True
                            If objTooth.RetString.Trim <> "" Then ParodGraph1.RowRet = True

                            ' Zeros are trimmed, so a suppuration string made only of "0" counts
                            ' as empty and does not switch the row on.
                            If objTooth.SuppurationString.Trim("0"c) <> "" Then ParodGraph1.RowSuppuration = True
                            If objTooth.Mob.Trim <> "" Then ParodGraph1.RowMob = True

                            If objTooth.SubCalculus Then ParodGraph1.RowSubCalculus = True
                            If objTooth.SupraCalculus Then ParodGraph1.RowSupraCalculus = True
                        Next objTooth
                    End With
                Case clsUOPeriodontal.EnumView.opNrChart
                    ParodGraph1.TypeOfRegistration = PerioCol(CStr(lngCurrentIndex)).PType
                Case clsUOPeriodontal.EnumView.opToothHistory
                    ' Tooth history takes its registration type from the first item in the
                    ' collection, not from the selected tab.
                    ParodGraph1.TypeOfRegistration = PerioCol(1).PType
            End Select
        End If

        OverRideToothStatus()

        ParodGraph1.Label1.Visible = False 'OPUS 1348

        Select Case objUOPeriodontal.ParodView
            Case clsUOPeriodontal.EnumView.opVisualTeeth
                ShowVisualTeeth()
            Case clsUOPeriodontal.EnumView.opBarChart
                ShowBarChart()
            Case clsUOPeriodontal.EnumView.opLineChart
                ShowLineChart()
            Case clsUOPeriodontal.EnumView.opNrChart
                ShowNumbersChart()
            Case clsUOPeriodontal.EnumView.opToothHistory
                If bSettings Then
                    ShowToothHistory(True)
                Else
                    ShowToothHistory(False)
                End If
        End Select

        If bHideShowControls Then
            ShowControls(objUOPeriodontal.ParodView, True)
        End If

        If TabStrip1.TabCount > 0 Then
            ' Records which perio ID is now on screen. A tab with no Tag makes CInt fail and jumps
            ' to errHandler.
            lngCurrentPerioIndex = CInt(TabStrip1.SelectedTab.Tag)
        End If

        Me.Cursor = System.Windows.Forms.Cursors.Default

        Exit Sub
errHandler:
        ShowMessage(Err, "ShowData")
    End Sub
End Class

Partial Friend Class frmPeriodontal
    ' From frmPeriodontal.12.vb; waits for: BC30451: 'GetBarChartData' is not declared. It may be inaccessible due to its protection level.
    Private Sub ShowBarChart()
        Dim intToothName(32) As Short
        Dim i As Short
        Dim strToothNames() As String
        Dim strTooths() As String
        Dim strTmp() As String

        On Error GoTo errHandler

        Dim intTooth(256) As Short

        tsToothName.Text = strNoToothChoosen

        With ParodGraph1
            ReDim strTooths(32)
            ReDim strTmp(256)
            ' Status goes first, then pocket depths compared with strCompareData, then the tooth
            ' labels, so the later layers are drawn over the earlier ones.
            GetBarChartData(strTooths, frmPeriodontal.EnumExamine.opExStatus)
            MakeToothNameArray(strToothNames)
            .PaintGraphic2(strToothNames, strToothName, strTooths)
            GetBarChartData(strData, frmPeriodontal.EnumExamine.opExPocket)
            .PaintAllDeeps2(ShowDiff, strData, strCompareData)
            .PrintToothText(strToothNames)
            For i = 1 To 11
                ' Choose maps i = 1..11 to the examination kinds. Both calls must list them in the
                ' same order, or data is drawn in the wrong row.
                GetBarChartData(strTmp, CType(Choose(i, frmPeriodontal.EnumExamine.opExPlaque, frmPeriodontal.EnumExamine.opExBleeding, frmPeriodontal.EnumExamine.opExSuppuration, frmPeriodontal.EnumExamine.opExRet, frmPeriodontal.EnumExamine.opExSupraCalculus, frmPeriodontal.EnumExamine.opExSubCalculus, frmPeriodontal.EnumExamine.opExMob, frmPeriodontal.EnumExamine.opExAdvInv, frmPeriodontal.EnumExamine.opExInv, frmPeriodontal.EnumExamine.opExPLI, frmPeriodontal.EnumExamine.opExGI), frmPeriodontal.EnumExamine))
                .PrintAllExamines2(strTmp, CType(Choose(i, frmPeriodontal.EnumExamine.opExPlaque, frmPeriodontal.EnumExamine.opExBleeding, frmPeriodontal.EnumExamine.opExSuppuration, frmPeriodontal.EnumExamine.opExRet, frmPeriodontal.EnumExamine.opExSupraCalculus, frmPeriodontal.EnumExamine.opExSubCalculus, frmPeriodontal.EnumExamine.opExMob, frmPeriodontal.EnumExamine.opExAdvInv, frmPeriodontal.EnumExamine.opExInv, frmPeriodontal.EnumExamine.opExPLI, frmPeriodontal.EnumExamine.opExGI), ParodGraph.EnumExamine), strToothName)

            Next i
            Erase strTooths, strTmp
            ' bGettingData is True only while SetText runs.
            bGettingData = True

            SetText()
            bGettingData = False
        End With

        '' should we show tooth history for tooth clicked?
        ShowSelectedTooth(strToothName)

        Exit Sub
        
errHandler:
        Erase strTooths, strTmp
        ShowMessage(Err, "ShowBarChart")
    End Sub
End Class

Partial Friend Class frmPeriodontal
    ' From frmPeriodontal.12.vb; waits for: BC30451: 'txtSpeechKeyDown' is not declared. It may be inaccessible due to its protection level.
    ''' <summary>
    ''' Hook the hotkeys in the ProcessCmdKey method of this window
    ''' Otherwise they get lost if a component has the focus (e.g. buttons)
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean

        Dim bResult As Boolean
        Dim bHandled As Boolean

        bHandled = False

        ' Arrow keys are caught here because focused child controls such as buttons would
        ' otherwise use them to move focus, and the chart would never see them.
        If keyData = Keys.Right Then
            bHandled = True
        ElseIf keyData = Keys.Down Then
            bHandled = True
        ElseIf keyData = Keys.Left Then
            bHandled = True
        ElseIf keyData = Keys.Up Then
            bHandled = True
        End If

        ' When the rich text box has focus, arrows go to the base handler so the caret still
        ' moves. The key is swallowed (True) even when the view is 0 and nothing is done with it.
        If bHandled And Not Me.rtb.Focused Then

            If objUOPeriodontal.ParodView <> 0 Then
                If Not txtSpeechKeyDown(keyData, 0) Then
                    UserInputData(-1, CShort(keyData), CShort(0))
                    ShowSelectedTooth(strToothName)
                    Me.ParodSetFocus()
                End If
            End If

            bResult = True
        Else
            bResult = MyBase.ProcessCmdKey(msg, keyData)
        End If

        Return bResult
    End Function
End Class

Partial Friend Class frmPeriodontal
    ' From frmPeriodontal.12.vb; waits for: BC30451: 'UserInputData' is not declared. It may be inaccessible due to its protection level.
    Private Sub frmPeriodontal_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F1 Then
            ' Opens help topic "129" and skips all other key handling.
            OPUS.BusinessLogic.Controllers.HelpActivator.ShowHelp(Me, "129")
            Exit Sub
        End If
        If (e.KeyCode = System.Windows.Forms.Keys.Tab) Then
            ' Tab always reaches the input handler, even when the view is 0. CShort(e.Shift) is -1
            ' when Shift is held and 0 otherwise.
            UserInputData(-1, CShort(e.KeyCode), CShort(e.Shift))
        ElseIf objUOPeriodontal.ParodView And ts0.Enabled And Not e.Control Then
            ' Pressing Shift alone does nothing, so it does not count as an entry.
            If e.KeyCode = System.Windows.Forms.Keys.ShiftKey Then
            ElseIf Not txtSpeechKeyDown(e.KeyCode, e.Shift) And Not Me.rtb.Focused Then
                UserInputData(-1, CShort(e.KeyCode), CShort(e.Shift))
                ShowSelectedTooth(strToothName)
                Me.ParodSetFocus()

            End If
        ElseIf e.Control And (e.KeyCode = System.Windows.Forms.Keys.S Or e.KeyCode = System.Windows.Forms.Keys.U) Then
            'Save, Print
            ControlKeyDown(e.KeyCode, CType(e.Control, System.Windows.Forms.Keys))
        End If
        
    End Sub
End Class

Partial Friend Class frmPeriodontal
    ' From frmPeriodontal.12.vb; waits for: BC30456: 'GetEmployeeNo' is not a member of 'frmPeriodontal'.
    Private Function PrepareTabs() As Integer

        On Error Resume Next
        Dim i As Short
        Dim j As Short
        Dim intMaxIndex As Short
        Dim strDateFormat As String
        Dim lngPerioID As Integer
        Dim intNoOfPerios As Integer
        Dim strProvider As String
        Dim bEnable As Boolean

        With objUOPeriodontal
            strDateFormat = .GLBDateFormat
            lngPerioID = .PerioID

            If objUOPeriodontal.ShowDeleted Then
                intNoOfPerios = PerioCol.GetIDDateEmployeeIDCanceled3(varPerioIDDateArray, .CustomerID, .EmployeeID, True, lngPerioID)
            Else
                intNoOfPerios = PerioCol.GetIDDateEmployeeID3(varPerioIDDateArray, .CustomerID, .EmployeeID, .OnlyShow, lngPerioID)
            End If

        End With

        ' Tabs are rebuilt only when the count call returns exactly 1 and the form is not closing.
        ' Any other count leaves the existing tabs as they are.
        If intNoOfPerios <> 1 Then
        ElseIf Not bUnloadMe Then

            With TabStrip1.TabPages
                i = CShort(.Count)
                ' Every tab except the first is removed. The first page is reused for row 0, so
                ' the loop below adds pages only from i = 1.
                Do While i > 1
                    .RemoveAt((i - 1))
                    i = CShort(.Count)
                Loop

                j = 0
                intMaxIndex = CShort(UBound(varPerioIDDateArray, 1))
                ' Caps the tabs at rows 0 to 200, which is 201 tabs at most. Rows beyond that are
                ' never shown.
                If intMaxIndex > 200 Then
                    intMaxIndex = 200
                End If
                For i = 0 To intMaxIndex
                    If i <> 0 Then
                        .Add(CStr(i))
                    End If
                    ' With lngPerioID = -1, every pass overwrites the selection, so the last tab
                    ' ends up selected. Otherwise the tab whose Tag matches the ID is selected.
                    If lngPerioID = -1 Then
                        intSelectedIndex = j
                    ElseIf lngPerioID = CDbl(varPerioIDDateArray(i, 0)) Then
                        intSelectedIndex = j
                    End If
                    ' Column 0 is the perio ID, kept in the Tag and read back by ShowData. Column
                    ' 1 is the date shown as the caption. Column 2 is the employee ID.
                    .Item(CInt(j)).Tag = varPerioIDDateArray(i, 0)
                    .Item(CInt(j)).Text = VB6.Format(varPerioIDDateArray(i, 1), strDateFormat)

                    j = j + 1
                Next i
            End With

            intTabIndex = intSelectedIndex


            Select Case objUOPeriodontal.ParodView
                Case clsUOPeriodontal.EnumView.opBarChart

                    ' Only the bar and number charts show one examination, so only they name a
                    ' provider, taken from the selected tab's row. The other views show empty
                    ' brackets and a disabled label.
                    strProvider = UpgradeSupport.LoadResString("parod_244") & ": [" & Me.GetEmployeeNo(varPerioIDDateArray(CInt(TabStrip1.SelectedIndex), 2)) & "]"
                    bEnable = True
                    EnableControls(True, clsUOPeriodontal.EnumView.opBarChart)
                Case clsUOPeriodontal.EnumView.opNrChart

                    strProvider = UpgradeSupport.LoadResString("parod_244") & ": [" & Me.GetEmployeeNo(varPerioIDDateArray(CInt(TabStrip1.SelectedIndex), 2)) & "]"
                    bEnable = True
                    EnableControls(True, clsUOPeriodontal.EnumView.opNrChart)
                Case clsUOPeriodontal.EnumView.opLineChart

                    strProvider = UpgradeSupport.LoadResString("parod_244") & ": []"
                    bEnable = False
                    EnableControls(True, clsUOPeriodontal.EnumView.opLineChart)
                Case clsUOPeriodontal.EnumView.opToothHistory

                    strProvider = UpgradeSupport.LoadResString("parod_244") & ": []"
                    bEnable = False
                    EnableControls(True, clsUOPeriodontal.EnumView.opToothHistory)
                Case clsUOPeriodontal.EnumView.opVisualTeeth

                    strProvider = UpgradeSupport.LoadResString("parod_244") & ": []"
                    bEnable = False
                    EnableControls(True, clsUOPeriodontal.EnumView.opVisualTeeth)
            End Select

            Me.tsProvider.Text = strProvider
            Me.tsProvider.Enabled = bEnable
        End If
        PrepareTabs = intNoOfPerios
    End Function
End Class

Partial Friend Class frmPeriodontal
    ' From frmPeriodontal.12.vb; waits for: BC30451: 'UserInputData' is not declared. It may be inaccessible due to its protection level.
    Private Sub ParodGraph1_DblClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ParodGraph1.DblClick
        If IsRegistrationLocked() Then
        Else
            ' Double-click sends key code 32 (Space) with the shift flag -1, unless registration
            ' is locked.
            UserInputData(-1, 32, -1)
        End If
    End Sub
End Class

Partial Friend Class frmPeriodontal
    ' From frmPeriodontal.5.vb; waits for: BC30451: 'GetVisualTeethData' is not declared. It may be inaccessible due to its protection level.
    Private Function ShowVisualTeeth() As Boolean

        ' Show datasets in teeth

        On Error GoTo err_ShowVisualTeeth
        Dim vTypeOrderDescends As Boolean
        Dim vColNo As Short
        Dim s() As String
        ' The status arrays have 33 slots, of which index 0 is unused, because status is stored at
        ' indexes 1 to 32.
        Dim vIntegerStatusArr(32) As Short
        Dim vIntegerDataArr(256) As Short
        Dim vToothnameArr() As String
        Dim vStringDataArr(256) As String
        Dim vStringStatusArr(32) As String

        tsToothName.Text = strNoToothChoosen

        ' Clean Teeth
        With VisualTeeth1

            .ClearPicture()

            ' Get Status
            GetVisualTeethData(vStringStatusArr, EnumExamine.opExStatus)

            ' Make array of Integers
            For vColNo = 1 To 32
                ' A status value that is not numeric makes CShort throw, which jumps to the error
                ' handler.
                vIntegerStatusArr(vColNo) = CShort(vStringStatusArr(vColNo))
            Next

            ' Make toothnames array
            MakeToothNameArray(vToothnameArr)

            ' Fill string array with Values for print
            .FillWithValues(vIntegerStatusArr, vToothnameArr)

            ' Make toothnames and status
            .PaintTeeth2(vStringDataArr, EnumExamine.opExStatus)
            ' At this point vStringDataArr has not been filled. Status and tooth names were passed
            ' in through FillWithValues.
            .PaintTeeth2(vStringDataArr, EnumExamine.opExToothName) ' Land Tandnummer skrives her

            ' Fill DataArr (Pocket)
            GetVisualTeethData(strData, EnumExamine.opExPocket)
            ' GetVisualTeethData also fills strCompareData when it reads pocket depths. It must
            ' run before any comparison of pocket depths.
            .PaintTeeth2(strData, EnumExamine.opExPocket) ' Lomme tegnes her

            ' Choose is 1-based, and it returns an Object, so the result is cast back to
            ' EnumExamine. The same array is reused for every kind without clearing it, so entries
            ' beyond what a kind writes keep the previous kind's values.
            For vColNo = 1 To 7
                GetVisualTeethData(vStringDataArr, CType(Choose(vColNo, EnumExamine.opExPocket, EnumExamine.opExPlaque, EnumExamine.opExBleeding, EnumExamine.opExMob, EnumExamine.opExInv, EnumExamine.opExPLI, EnumExamine.opExGI), EnumExamine))
                .PaintTeeth2(vStringDataArr, CType(Choose(vColNo, EnumExamine.opExPocket, EnumExamine.opExPlaque, EnumExamine.opExBleeding, EnumExamine.opExMob, EnumExamine.opExInv, EnumExamine.opExPLI, EnumExamine.opExGI), EnumExamine))
            Next
            vStringDataArr = Nothing
            vStringStatusArr = Nothing

            ' SetText resets this flag to False itself, so the assignment after the call only
            ' repeats that.
            bGettingData = True
            SetText()
            bGettingData = False
        End With
        Exit Function

err_ShowVisualTeeth:

        vStringDataArr = Nothing
        vStringStatusArr = Nothing
        ShowMessage(Err, "ShowVisualTeeth")

    End Function
End Class

Partial Friend Class frmPeriodontal
    ' From frmPeriodontal.6.vb; waits for: BC30451: 'GetEmployeeNo' is not declared. It may be inaccessible due to its protection level.
    ''' <summary>
    ''' Handles the tab being left where allowed, loads the new examination in the current view, and
    ''' sets the provider label. The notes are editable only when the examination's notes are not
    ''' locked.
    ''' </summary>
    Private Sub TabStrip1_ClickEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TabStrip1.Click

        PerformanceLogger.Instance.FeatureStarted("Periodontic chart - tab", "TabStrip1_ClickEvent")

        On Error GoTo pErr

        Me.Cursor = Cursors.WaitCursor

        ' Until it is reset below, intTabIndex refers to the tab being left, so its unsaved data
        ' is handled before the new tab is loaded.
        If Not PreviousTab Is Nothing Then intTabIndex = CShort(PreviousTab.TabIndex)

        If objUOPeriodontal.ParodView = clsUOPeriodontal.EnumView.opBarChart Then

            ' Unsaved changes are handled only when that examination's notes are not locked. The
            ' tab text must parse as a date, or CDate raises and the handler jumps to pErr.
            If Not IsNotesLocked2(CDate(TabStrip1.TabPages(intTabIndex).Text)) Then
                PerformanceLogger.Instance.LogPerformance("DB select", "Start", "TabStrip1_ClickEvent")
                HandleDirtyData()
            End If

            PerformanceLogger.Instance.LogPerformance("Display results", "Start", "TabStrip1_ClickEvent")
            intTabIndex = CShort(Me.TabStrip1.SelectedIndex)
            lngCurrentPerioIndex = CInt(TabStrip1.TabPages(intTabIndex).Tag)
            EnableControls((True), clsUOPeriodontal.EnumView.opBarChart)
            'Use showdata(true,true,true,true) when page is first loaded so that frmteeth doesn't re-calls this sub
            If bIsFinishLoading = False Then
                ShowData(True, True, True, True)
            Else
                ShowData(False, False, False, True)
            End If

            ' Row i of varPerioIDDateArray must belong to tab i. Column 2 holds the value passed
            ' to GetEmployeeNo.
            tsProvider.Text = UpgradeSupport.LoadResString("parod_244") & ": [" & GetEmployeeNo(CInt(varPerioIDDateArray(CInt(Me.TabStrip1.SelectedIndex), 2))) & "]"

        ElseIf objUOPeriodontal.ParodView = clsUOPeriodontal.EnumView.opVisualTeeth Then
            intTabIndex = CShort(Me.TabStrip1.SelectedIndex)
            ShowData(True, True, True, True)
            tsProvider.Text = UpgradeSupport.LoadResString("parod_244") & ": [" & GetEmployeeNo(CInt(varPerioIDDateArray(CInt(Me.TabStrip1.SelectedIndex), 2))) & "]"
        ElseIf objUOPeriodontal.ParodView = clsUOPeriodontal.EnumView.opNrChart Then
            intTabIndex = CShort(Me.TabStrip1.SelectedIndex)
            ShowData(True, True, True, True)
            tsProvider.Text = UpgradeSupport.LoadResString("parod_244") & ": [" & GetEmployeeNo(CInt(varPerioIDDateArray(CInt(Me.TabStrip1.SelectedIndex), 2))) & "]"
        End If

        intTabIndex = CShort(Me.TabStrip1.SelectedIndex)

        If bParodNotes = True Then

            If IsNotesLocked2(CDate(TabStrip1.SelectedTab.Text)) = False Then
                rtb.ReadOnly = False
                rtb.BackColor = System.Drawing.Color.White
                cmdGetText.Enabled = True
            Else
                rtb.ReadOnly = True
                ' &H8000000F is the system button-face colour, shown while the notes are
                ' read-only.
                rtb.BackColor = ColorTranslator.FromOle(&H8000000F)
                cmdGetText.Enabled = False
            End If
            SetText()
        End If

        '
        ' NOW CREATE TOOTH DEEP IF CHECKED
        '
        'This is done here because the radio butons for deep tooth is not default!
        If tsToothDeep.Checked Then
            ' While the teeth window is minimized, only its caption is updated with the
            ' examination date.
            If Me.frmTeeth.WindowState <> FormWindowState.Minimized Then
                CreateToothDeep()
            Else
                Me.frmTeeth.Text = VB6.Format(TabStrip1.TabPages(TabStrip1.SelectedIndex).Text, objUOPeriodontal.GLBDateFormat)
            End If
        End If

        'Too avoid flickering indata GUI
        intTabIndex = CShort(Me.TabStrip1.SelectedIndex)

        Me.Cursor = System.Windows.Forms.Cursors.Default

        ParodSetFocus()

        PerformanceLogger.Instance.FeatureEnded("TabStrip1_ClickEvent")

        Exit Sub

pErr:
        ' Keeps intTabIndex on the current selection even after a failure.
        intTabIndex = CShort(Me.TabStrip1.SelectedIndex)
        Dim s As String = "TabStrip1_Click"
        ShowMessage(Err, s)
    End Sub
End Class

Partial Friend Class frmPeriodontal
    ' From frmPeriodontal.9.vb; waits for: BC30451: 'txtSpeechKeyDown' is not declared. It may be inaccessible due to its protection level.
    Private Sub txtSpeech_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtSpeech.KeyDown
        Dim KeyCode As Short = eventArgs.KeyCode
        ' Keys modifier bits start at &H10000, so this gives 1 for Shift, 2 for Control, 4 for
        ' Alt, and sums for combinations (Shift+Control = 3).
        Dim Shift As Short = eventArgs.KeyData \ &H10000
        If Not txtSpeechKeyDown(KeyCode, Shift) Then
            If objUOPeriodontal.ParodView = clsUOPeriodontal.EnumView.opBarChart Then
                ' Enter and F8 never reach UserInputData, nor does a key whose value was already
                ' stored during this key press.
                If KeyCode <> System.Windows.Forms.Keys.Enter And KeyCode <> System.Windows.Forms.Keys.F8 And Not registrates Then
                    UserInputData(-1, KeyCode, CShort(Shift))
                    ShowSelectedTooth(strToothName)
                End If
            End If
        End If
        ' registrates is set only when a value is stored, so clearing it here limits its effect to
        ' the current key press.
        registrates = False
    End Sub
End Class

Partial Friend Class frmPeriodontal
    ' From frmPeriodontal.frm.vb; waits for: BC30456: 'LocateTooth' is not a member of 'ParodGraph'.
    Private Sub ParodGraph1_MouseDownEvent(ByVal eventSender As System.Object, ByVal eventArgs As ParodGraph.MouseDownEventArgs) Handles ParodGraph1.MouseDown
        On Error GoTo ErrParodGraph1_MouseDown
        ' Clicking to select a tooth works only in the bar chart and only while the registration
        ' is not locked.
        If IsRegistrationLocked() = True Or objUOPeriodontal.ParodView <> clsUOPeriodontal.EnumView.opBarChart Then Exit Sub
        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor


        ' The current tooth name is passed in, and the located tooth replaces it.
        strToothName = ParodGraph1.LocateTooth(eventArgs.x, eventArgs.y, strToothName)

        ShowSelectedTooth(strToothName)
        ParodGraph1.Focus()
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Exit Sub
ErrParodGraph1_MouseDown:
        ShowMessage(Err, "ParodGraph1_MouseDown")
    End Sub
End Class

Partial Friend Class frmPeriodontal
    ' From frmPeriodontal.frm.vb; waits for: BC30451: 'SaveData' is not declared. It may be inaccessible due to its protection level.
    Private Sub tsSaveClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsSaveClose.Click
        ' Only SaveData runs here, with no reload, because the form closes straight after.
        SaveData()
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        ' Every close path sets okToClose before calling Close.
        okToClose = True
        Close()
    End Sub
End Class

Partial Friend Class frmPeriodontal
    ' From frmPeriodontal.frm.vb; waits for: BC30451: 'SaveData' is not declared. It may be inaccessible due to its protection level.
    ''' <summary>
    ''' Saves, then reloads the registration list so tab Tags and PerioCol match the stored data.
    ''' </summary>
    Private Sub Save()

        SaveData()
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        Dim lngToActivate As Integer
        With objUOPeriodontal
            PerioCol.GetIDDateEmployeeID3(varPerioIDDateArray, objUOPeriodontal.CustomerID, objUOPeriodontal.EmployeeID, objUOPeriodontal.OnlyShow, 0)
            ' Once a new examination is stored, the first tab gets its real ID instead of "-1", so
            ' IsPerioNew turns False.
            TabStrip1.TabPages(0).Tag = CStr(varPerioIDDateArray(0, 0))
            ' The tab to the right of the selected one is loaded alongside it. With a single
            ' registration, or the last tab selected, -1 is passed so nothing extra is loaded.
            If PerioCol.Count > 1 And TabStrip1.SelectedIndex + 1 < TabStrip1.TabPages.Count Then
                lngToActivate = TabStrip1.TabPages(TabStrip1.SelectedIndex + 1).Tag
            Else
                lngToActivate = "-1"
            End If
            PerioCol.GetData(.CustomerID, .EmployeeID, True, CStr(TabStrip1.SelectedTab.Tag), lngToActivate, -1, objUOPeriodontal.ToothSystem)

            'Reset some variables later used
            OverRideToothStatus()

            SetText()
        End With
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub
End Class

Partial Friend Class frmPeriodontal
    ' From frmPeriodontal.12.vb; waits for: BC30451: 'Save' is not declared. It may be inaccessible due to its protection level.
    Private Sub ControlKeyDown(ByVal KeyCode As System.Windows.Forms.Keys, ByVal Shift As System.Windows.Forms.Keys)
        Select Case KeyCode
            Case System.Windows.Forms.Keys.S 'save
                Save()
            Case System.Windows.Forms.Keys.U 'print
                PrintView()
        End Select
    End Sub
End Class

Partial Friend Class frmPeriodontal
    ' From frmPeriodontal.12.vb; waits for: BC30451: 'HandleDirtyData' is not declared. It may be inaccessible due to its protection level.
    Private Sub frmPeriodontal_FormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim Cancel As Boolean = eventArgs.Cancel

        On Error GoTo errHandler

        ' Lets pending window messages finish before state is torn down.
        System.Windows.Forms.Application.DoEvents()

        ' Must be set before HandleDirtyData, so that PrepareTabs will not rebuild the tabs while
        ' the form is closing.
        bUnloadMe = True

        HandleDirtyData()

        'Unload frmTeeth
        If tsToothDeep.Checked Then
            Me.frmTeeth.Close()
        End If

        Me.tsToothName.Text = Me.strNoToothChoosen

        'Erases the database connection
        PerioCol.EraseConnection()

        varKeyCode1 = 0
        strNoToothChoosen = ""
        strPileGettingWorseColour = ""
        strImproveColour = ""
        strToothName = ""
        strNrChartBackColour = ""
        strNrChartBackColourCells = ""
        strNrChartTextColour = ""
        ' Array.Clear zeroes the elements but keeps the arrays allocated. The string arrays are
        ' released instead.
        System.Array.Clear(intCompareData, 0, intCompareData.Length)
        strCompareData = Nothing
        varPerioIDDateArray = Nothing
        System.Array.Clear(intData, 0, intData.Length)
        strData = Nothing

        Call TabStrip1.TabPages.Clear()

        objPreDef = Nothing
        PerioCol = Nothing

        Exit Sub
errHandler:
        MsgBox(Err.Description & " frmPeriodontal: Form_QueryUnload")
        Err.Clear()
        ' Cancel holds the value the event arrived with, so an error during cleanup does not stop
        ' the form from closing.
        eventArgs.Cancel = Cancel
    End Sub
End Class

Partial Friend Class frmPeriodontal
    ' From frmPeriodontal.12.vb; waits for: BC30451: 'ShowData' is not declared. It may be inaccessible due to its protection level.
    Private Sub frmPeriodontal_Resize(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles Me.Resize
        On Error GoTo errHandler

        Dim hWnd As Integer
        Dim bOnTop As Boolean 'OPUS-652

        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

        ' When the form is minimized, frmTeeth is no longer kept on top. On restore it is pinned
        ' again using its current handle.
        If Me.WindowState <> System.Windows.Forms.FormWindowState.Minimized Then
            Me.bKeepDeactivated = False

            If bFrmTeeth Then
                hWnd = Me.frmTeeth.Handle.ToInt32
                ' the handle every! time since Windows always can change it
                bOnTop = True
                FormOnTop(hWnd, bOnTop)
            End If

            If Me.WindowState <> System.Windows.Forms.FormWindowState.Maximized Then

                ' Only set Height if screenheight >= 600
                If (VB6.PixelsToTwipsY(Screen.PrimaryScreen.Bounds.Height) >= 9600) Then
                    If VB6.PixelsToTwipsY(Me.Height) < 9600 Then
                        Me.Height = VB6.TwipsToPixelsY(9600)
                    End If
                Else
                    Me.Height = VB6.TwipsToPixelsY(VB6.PixelsToTwipsY(Screen.PrimaryScreen.Bounds.Height) - 500)
                End If

                If VB6.PixelsToTwipsX(Me.Width) < 10770 Then
                    Me.Width = VB6.TwipsToPixelsX(10770)
                End If
                ' Centers the window: a 1024 px screen with a 718 px form gives Left = (1024 -
                ' 718) / 2 = 153 px.
                Me.Left = VB6.TwipsToPixelsX((VB6.PixelsToTwipsX(Screen.PrimaryScreen.Bounds.Width) - VB6.PixelsToTwipsX(Me.Width)) / 2)
                Me.Top = VB6.TwipsToPixelsY((VB6.PixelsToTwipsY(Screen.PrimaryScreen.Bounds.Height) - VB6.PixelsToTwipsY(Me.Height)) / 2)

            End If
            Me.ParodSetFocus()

            ' Redraws with the current data only, with no settings, resizing, control toggling or
            ' database reload.
            ShowData(False)
        Else
            Me.bKeepDeactivated = True
            If bFrmTeeth Then
                hWnd = Me.frmTeeth.Handle.ToInt32
                ' the handle every! time since Windows always can change it
                bOnTop = False
                FormOnTop(hWnd, bOnTop)
            End If
        End If

        Me.Cursor = System.Windows.Forms.Cursors.Default
        Exit Sub
errHandler:
        ShowMessage(Err, "Form_Resize")
    End Sub
End Class

Partial Friend Class frmPeriodontal
    ' From frmPeriodontal.6.vb; waits for: BC30451: 'ShowData' is not declared. It may be inaccessible due to its protection level.
    ''' <summary>
    ''' On Error Resume Next means any error raised while redrawing is ignored.
    ''' </summary>
    Private Sub VScroll1_Change(ByVal newScrollValue As Integer)
        'Up    = 0
        'Down  = 1
        On Error Resume Next

        ' 0 selects the upper jaw and any other value the lower. Nothing is redrawn if that jaw is
        ' already shown.
        If newScrollValue = 0 Then

            If ParodGraph1.UpperJaw Then Exit Sub

            ParodGraph1.UpperJaw = True
        Else

            If ParodGraph1.UpperJaw = False Then Exit Sub

            ParodGraph1.UpperJaw = False
        End If

        ShowData(False, True, True, False)

        ParodSetFocus()
    End Sub
End Class

Partial Friend Class frmPeriodontal
    ' From frmPeriodontal.6.vb; waits for: BC30451: 'TabStrip1_ClickEvent' is not declared. It may be inaccessible due to its protection level.
    ''' <summary>
    ''' -1 prints every tab. Otherwise only tabs whose Tag equals lngPerioID are printed, and tabs
    ''' tagged "-1" are skipped. The selection stays on the last tab loaded.
    ''' </summary>
    Public Sub PrintParod(Optional ByRef lngPerioID As Integer = -1)
        'If PerioID is chosen then that one is printed, default: all are printed
        Dim i As Short

        With TabStrip1

            For i = 0 To .TabPages.Count - 1
                If lngPerioID = -1 Then
                    intTabIndex = i
                    .SelectedIndex = i
                    ' Setting SelectedIndex does not raise Click, so the handler is called
                    ' directly to load the examination before PrintView.
                    TabStrip1_ClickEvent(.TabPages(i), New System.EventArgs())
                    PrintView()
                ElseIf .TabPages(i).Tag <> "-1" And .TabPages(i).Tag = lngPerioID Then
                    .SelectedIndex = i
                    TabStrip1_ClickEvent(.TabPages(i), New System.EventArgs())
                    PrintView()
                End If
            Next i
        End With
    End Sub
End Class

Partial Friend Class frmPeriodontal
    ' From frmPeriodontal.frm.vb; waits for: BC30451: 'Save' is not declared. It may be inaccessible due to its protection level.
    ''' <summary>
    ''' Close buttons are disabled for the whole save and reload so the form cannot be closed
    ''' halfway through.
    ''' </summary>
    Private Sub mnuFileSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileSave.Click, tsSave.Click
        tsSaveClose.Enabled = False
        tsClose.Enabled = False
        Save()
        tsClose.Enabled = True
        tsSaveClose.Enabled = True
    End Sub
End Class

Partial Friend Class frmPeriodontal
    ' From frmPeriodontal.frm.vb; waits for: BC30451: 'ShowData' is not declared. It may be inaccessible due to its protection level.
    ''' <summary>
    ''' Copies the registration in the tab to the right of the selected one into the selected
    ''' registration.
    ''' </summary>
    Private Sub CopyLatestRegistration()
        On Error GoTo ErrCopyLatestRegistration
        Dim intAnswer As Double
        Dim strCurrent As String
        Dim strFromID As String
        Dim bOKToCopy As Boolean
        ' There is nothing to copy when the selected tab is the last one.
        If TabStrip1.SelectedIndex + 1 >= TabStrip1.TabPages.Count Then Exit Sub
        strCurrent = TabStrip1.TabPages.Item(TabStrip1.SelectedIndex).Tag
        strFromID = TabStrip1.TabPages.Item(TabStrip1.SelectedIndex + 1).Tag
        ' Style 52 is Yes/No buttons (4) plus the exclamation icon (48).
        intAnswer = Val(MsgBox(UpgradeSupport.LoadResString("parod_319"), 52))
        If intAnswer <> MsgBoxResult.Yes Then Exit Sub
        ' This parses as (From.PType = Current.PType) = True. Different registration types need a
        ' second confirmation before copying.
        If PerioCol.Item(strFromID).PType = PerioCol.Item(strCurrent).PType = True Then
            bOKToCopy = True
        Else
            intAnswer = Val(MsgBox(UpgradeSupport.LoadResString("parod_320") & " " & UpgradeSupport.LoadResString("parod_321"), 52))
            If intAnswer = MsgBoxResult.Yes Then
                bOKToCopy = True
            End If
        End If
        If bOKToCopy = True Then
            PerioCol.CopyLatestRegistration(strFromID, strCurrent)
            ' Redraws after the copy so the copied values show.
            ShowData(False, True, True, False)
        End If
        Exit Sub
ErrCopyLatestRegistration:
        ShowMessage(Err, "CopyLatestRegistration")
    End Sub
End Class

Partial Friend Class frmPeriodontal
    ' From frmPeriodontal.frm.vb; waits for: BC30451: 'PrintView' is not declared. It may be inaccessible due to its protection level.
    Private Sub mnuFilePrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFilePrint.Click, tsPrint.Click
        PrintView()
    End Sub
End Class

Partial Friend Class frmPeriodontal
    ' From frmPeriodontal.frm.vb; waits for: BC30451: 'ChangeView' is not declared. It may be inaccessible due to its protection level.
    Private Sub tsBarchart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsBarchart.Click
        ' The view buttons act as a radio group. Clicking the active one unchecks it, and
        ' ChangeView then gets False for that view.
        If tsBarchart.Checked = False Then
            tsBarchart.Checked = True
            tsLinechart.Checked = False
            tsNumberschart.Checked = False
            tsVisualteeth.Checked = False
            tsToothHistory.Checked = False
        Else
            tsBarchart.Checked = False
        End If
        ChangeView(tsBarchart.Checked, clsUOPeriodontal.EnumView.opBarChart)
    End Sub
End Class

Partial Friend Class frmPeriodontal
    ' From frmPeriodontal.frm.vb; waits for: BC30451: 'ChangeView' is not declared. It may be inaccessible due to its protection level.
    Private Sub tsLinechart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsLinechart.Click
        If tsLinechart.Checked = False Then
            tsLinechart.Checked = True
            tsBarchart.Checked = False
            tsNumberschart.Checked = False
            tsVisualteeth.Checked = False
            tsToothHistory.Checked = False
        Else
            tsLinechart.Checked = False
        End If
        ChangeView(tsLinechart.Checked, clsUOPeriodontal.EnumView.opLineChart)
    End Sub
End Class

Partial Friend Class frmPeriodontal
    ' From frmPeriodontal.frm.vb; waits for: BC30451: 'ChangeView' is not declared. It may be inaccessible due to its protection level.
    Private Sub tsNumberschart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsNumberschart.Click
        If tsNumberschart.Checked = False Then
            tsNumberschart.Checked = True
            tsBarchart.Checked = False
            tsLinechart.Checked = False
            tsVisualteeth.Checked = False
            tsToothHistory.Checked = False
        Else
            tsNumberschart.Checked = False
        End If
        ChangeView(tsNumberschart.Checked, clsUOPeriodontal.EnumView.opNrChart)
    End Sub
End Class

Partial Friend Class frmPeriodontal
    ' From frmPeriodontal.frm.vb; waits for: BC30451: 'ChangeView' is not declared. It may be inaccessible due to its protection level.
    Private Sub tsVisualteeth_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsVisualteeth.Click
        If tsVisualteeth.Checked = False Then
            tsVisualteeth.Checked = True
            tsBarchart.Checked = False
            tsLinechart.Checked = False
            tsNumberschart.Checked = False
            tsToothHistory.Checked = False
        Else
            tsVisualteeth.Checked = False
        End If
        ChangeView(tsVisualteeth.Checked, clsUOPeriodontal.EnumView.opVisualTeeth)
    End Sub
End Class

Partial Friend Class frmPeriodontal
    ' From frmPeriodontal.frm.vb; waits for: BC30451: 'ChangeView' is not declared. It may be inaccessible due to its protection level.
    Private Sub tsToothHistory_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsToothHistory.Click
        If tsToothHistory.Checked = False Then
            tsToothHistory.Checked = True
            tsBarchart.Checked = False
            tsLinechart.Checked = False
            tsNumberschart.Checked = False
            tsVisualteeth.Checked = False
        Else
            tsToothHistory.Checked = False
        End If
        ChangeView(tsToothHistory.Checked, clsUOPeriodontal.EnumView.opToothHistory)
    End Sub
End Class

Partial Friend Class frmPeriodontal
    ' From frmPeriodontal.10.vb; waits for: BC30451: 'VScroll1_Change' is not declared. It may be inaccessible due to its protection level.
	Private Sub VScroll1_Scroll(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.ScrollEventArgs) Handles VScroll1.Scroll
		Select Case eventArgs.Type
			' Only EndScroll is passed on, so intermediate scroll events do not trigger a change.
			Case System.Windows.Forms.ScrollEventType.EndScroll
				VScroll1_Change(eventArgs.NewValue)
		End Select
	End Sub
End Class

Partial Friend Class frmPeriodontal
    ' From frmPeriodontal.frm.vb; waits for: BC30451: 'CopyLatestRegistration' is not declared. It may be inaccessible due to its protection level.
    Private Sub mnuFileCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileCopy.Click, tsCopy.Click
        CopyLatestRegistration()
    End Sub
End Class
