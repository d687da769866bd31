' Turns a line typed or dictated into txtSpeech into one entry on the periodontal chart. The line
' is split on spaces into a tooth number, an optional surface code, an exam letter and a value.
' These are mapped to an exam type and grid coordinates (Sub1, Char2), which ParodGraph1's row
' switches and registration type constrain, and the result is passed to ValidateSpeech. Any parse
' or validation failure beeps and selects the text for re-entry. The file also dispatches printing
' and forwards finished scrollbar moves.
Option Strict Off
Option Explicit On

Partial Friend Class frmPeriodontal
	Inherits System.Windows.Forms.Form
	
	
	
	
	
	Sub PrintChart()
		
	End Sub

	''' <summary>
	''' Returns True only when ValidateSpeech accepts the entry. In that case the text box is
	''' cleared. For example, "16 d i 4" gives Tooth 16, side "d", exam "i" and value "4". Every
	''' failure inside the Return/F8 branch ends at Showit.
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
		
		' Any runtime error, such as CShort on a non-numeric first token, jumps to Showit, which
		' beeps, and the function returns its default False.
		On Error GoTo Showit
		
		
		' Only Return or F8 is handled, and only while the opParodLikePlot setting is on. Other
		' keys go to the final Else and return False without a beep.
		If PerioCol.MyParodSettings(OPUS.Main.ParodSettings.opParodLikePlot).Value And (KeyCode = System.Windows.Forms.Keys.Return Or KeyCode = System.Windows.Forms.Keys.F8) Then
			' F8 clears the text and refocuses the chart before parsing, so parsing then runs on
			' the empty text.
			If KeyCode = System.Windows.Forms.Keys.F8 Then
				txtSpeech.Text = ""
				ParodSetFocus()
			End If
			
			'DETERRMINE HOW MANY SUBSTRINGS IN THE LINE SEPERATED BY SPACES
			Dim strText As String
			strText = txtSpeech.Text
			Dim intPosFrom As Short
			intPosFrom = -1
			' Counts tokens as spaces plus one, because the pass that finds no space still
			' increments. "16 d i 4" has three spaces, so iCount is 4. Doubled spaces each count
			' as a separator.
			Do Until intPosFrom = 0
				intPosFrom = InStr(strText, " ")
				strText = Mid(strText, intPosFrom + 1, Len(strText) - intPosFrom)
				iCount = iCount + 1
			Loop 
			
			strText = txtSpeech.Text
			' The first token is the tooth number. A line with no space leaves Tooth at 0, which
			' matches no tooth range below.
			intPosFrom = InStr(strText, " ")
			If intPosFrom <> 0 Then
				Tooth = CShort(Microsoft.VisualBasic.Left(strText, intPosFrom - 1))
				strText = Mid(strText, intPosFrom + 1, Len(strText) - intPosFrom)
			End If
			
			' A surface code is read only when there are four tokens. With three tokens strSide
			' stays empty, and only the side-independent exams "m", "s" and "u" can then set K.
			If iCount = 4 Then
				intPosFrom = InStr(strText, " ")
				If intPosFrom <> 0 Then
					strSide = Microsoft.VisualBasic.Left(strText, intPosFrom - 1)
					strText = Mid(strText, intPosFrom + 1, Len(strText) - intPosFrom)
				End If
			End If
			
			' The next token is the exam letter, and whatever remains is the value.
			intPosFrom = InStr(strText, " ")
			
			If intPosFrom <> 0 Then
				strExam = Microsoft.VisualBasic.Left(strText, intPosFrom - 1)
				strText = Mid(strText, intPosFrom + 1, Len(strText) - intPosFrom)
			End If
			
			
			' The value becomes a key code. a/10, b/11 and c/12 map to Keys.A/B/C. Other numeric
			' text has 48 added, so "4" gives 52, the Keys code of digit 4; Option Strict Off lets
			' the Object string add numerically. Non-numeric unmatched text leaves ToothSide as
			' Nothing.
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
						ToothSide = ToothSide + 48
					End If
			End Select
			
			With ParodGraph1
				' Each exam branch sets enumExam plus the Sub1/Char2 coordinates. K is set only
				' when the tooth falls in a range valid for that exam and side.
				Select Case LCase(strExam)
					Case "f"
						
						' If the involvement row is hidden, control skips to ExitFromSub with K
						' still False, which leads to the beep.
						If Not .RowInv Then GoTo ExitFromSub
						
						' Side "b" records plain involvement whether or not advanced involvement
						' is on. The d/m/p/l sides need InvolmAdvanced.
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
						
					' The side is ignored here. Sub1 is 2, and Char2 is 1 for teeth 11–28 and 4
					' for teeth 31–48. An exam whose row is hidden beeps.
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
						' In 2-point registration, c/b/i/r/v use the Posit layout. Otherwise "c"
						' always uses Secon, and b/i/r/v use Secon only in 4-point registration.
						' Any other registration falls to the last branch with its nine combined
						' side codes.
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
						
						' Posit accepts only sides "d" and "m", with Sub1 always 1. Pocket ("i")
						' needs no row switch, unlike the other exams.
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
							
							' In Secon, Sub1 depends on the quadrant pair and Char2 differs per
							' quadrant. For side "d", tooth 16 gives Char2 1, 26 gives 2, 46 gives
							' 3 and 36 gives 4.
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
								' For side "b" the preset Sub1 of 2 is overwritten to 1 for lower
								' teeth (31–48).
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
								' Worked case: in 4-point registration, "36 l b 1" gives
								' opExBleeding with Sub1 2 and Char2 3.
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
							' "c" has no case in this branch, so plaque entries beep.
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
								' Combined sides pick a column per quadrant. For example, "db" on
								' tooth 16 gives Sub1 1 and on tooth 26 gives Sub1 3, with Char2 1
								' for both.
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
' This label is reached directly when the involvement row is hidden.
ExitFromSub: 
			End With
			
			'READIT
			If K Then
				' The final -1 is passed unchanged to ValidateSpeech. On success the text is
				' cleared for the next line, and Exit Function skips the beep at Showit.
				If ValidateSpeech(Char2, Tooth, Sub1, enumExam, ToothSide, -1) Then
					txtSpeechKeyDown = True
					txtSpeech.Text = ""
					Exit Function
				Else
					' A rejected entry leaves this If and falls through into Showit.
					txtSpeechKeyDown = False
				End If
			Else
				txtSpeechKeyDown = False
			End If
		Else
			' An unhandled key returns here without beeping or touching the text.
			txtSpeechKeyDown = False
			Exit Function
		End If
		
' This is the shared failure path. Selecting the whole text lets the next entry overwrite it, and
' LocateTooth2(0, 0) picks the tooth to show again.
Showit: 
		Beep()
		txtSpeech.SelectionStart = 0
		txtSpeech.SelectionLength = Len(txtSpeech.Text)
		strToothName = ParodGraph1.LocateTooth2(0, 0)
		ShowSelectedTooth(strToothName)
	End Function

	Sub PrintView()
		' Both branches call PrintPerio, so every ParodView value prints the same way.
		Select Case objUOPeriodontal.ParodView
			Case clsUOPeriodontal.EnumView.opLineChart 
				PrintPerio()
			Case Else
				PrintPerio()
		End Select
		
		
	End Sub

	''' <summary>
	''' Only EndScroll forwards NewValue to VScroll1_Change, so positions passed while dragging the
	''' thumb are not applied.
	''' </summary>
	Private Sub VScroll1_Scroll(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.ScrollEventArgs) Handles VScroll1.Scroll
		Select Case eventArgs.Type
			Case System.Windows.Forms.ScrollEventType.EndScroll
				VScroll1_Change(eventArgs.NewValue)
		End Select
	End Sub
End Class
