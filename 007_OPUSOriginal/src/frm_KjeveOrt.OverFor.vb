' Builds a plain-text summary from the form's ticked check boxes and their matching combo and text
' boxes, prints a case letter report for the selected patient, and unlocks the profile label
' fields for editing. OverFor goes through four groups in a fixed order: a first group of clinical
' items, the remaining clinical items, the model items and the x-ray items. Each group gets a
' resource-string heading only when at least one of its include boxes is ticked, followed by one
' line per ticked box. The print handler fills the report from the customer record, then the
' worker print lines, then objPasRS, in that order. The profile handler only changes control state
' and reveals the save buttons.
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Friend Class frm_KjeveOrt
	Inherits OPUS.UI.General.frmBase
	''' <summary>
	''' Tekst is passed ByRef and is the only output; every line appended ends with vbNewLine, and
	''' each heading is written as the resource string plus a colon on its own line. From the second
	''' heading on, a blank line comes before each heading.
	''' </summary>
	Private Sub OverFor(ByRef Tekst As String)
		Dim Setning As String
		Dim i As Short
		Dim FK As Boolean
		Dim Ind As Short
		
		Setning = ""
		FK = False
		
		' The first heading is assigned to Tekst rather than appended, so the caller's text is
		' replaced when any of boxes 12 to 15 is ticked. If none is ticked, Tekst keeps its
		' incoming value and later lines are appended to it. Exit For stops a second heading being
		' written.
		For Ind = 12 To 15
			If chkKlinisk_Ovf(Ind).CheckState = System.Windows.Forms.CheckState.Checked Then
				Tekst = UpgradeSupport.LoadResString(5814) & ":" & vbNewLine
				Exit For
			End If
		Next Ind
		
		' Item lines follow the pattern label, colon, space, value. An empty text box still
		' produces the label with a trailing ": ".
		If chkKlinisk_Ovf(12).CheckState = System.Windows.Forms.CheckState.Checked Then
			Setning = UpgradeSupport.LoadResString(5822) & ": " & txtKlinisk(7).Text
			Tekst = Tekst & Setning & vbNewLine
			If FK Then
				i = 1
				SkrivJournal(i, Setning)
			End If
		End If
		
		If chkKlinisk_Ovf(13).CheckState = System.Windows.Forms.CheckState.Checked Then
			Setning = UpgradeSupport.LoadResString(5821) & ": "
			' Each ticked habit box adds its caption and ", ". The optional free text from
			' txtKlinisk(8) is then appended without a separator.
			For Ind = 0 To 5
				If chkPasientVane(Ind).CheckState = System.Windows.Forms.CheckState.Checked Then
					Setning = Setning & chkPasientVane(Ind).Text & ", "
				End If
			Next Ind
			If Len(txtKlinisk(8).Text) > 0 Then Setning = Setning & txtKlinisk(8).Text
			' This drops the trailing separator left by the loop. For example, with two habits A
			' and B ticked and empty free text, "X: A, B, " becomes "X: A, B". With free text
			' present the string does not end in ", ", so nothing is cut. With nothing selected
			' the ending is ": ", which is also kept.
			If Strings.Right(Setning, 2) = ", " Then Setning = Strings.Left(Setning, Len(Setning) - 2)
			Tekst = Tekst & Setning & vbNewLine
			If FK Then
				i = 1
				SkrivJournal(i, Setning)
			End If
		End If
		
		If chkKlinisk_Ovf(14).CheckState = System.Windows.Forms.CheckState.Checked Then
			Setning = UpgradeSupport.LoadResString(5819) & ": " & txtKlinisk(10).Text
			Tekst = Tekst & Setning & vbNewLine
			If FK Then
				i = 1
				SkrivJournal(i, Setning)
			End If
		End If
		
		If chkKlinisk_Ovf(15).CheckState = System.Windows.Forms.CheckState.Checked Then
			Setning = UpgradeSupport.LoadResString(5848) & ": " & cboKlinisk_Angle.Text & " " & txtKlinisk(15).Text
			Tekst = Tekst & Setning & vbNewLine
			If FK Then
				i = 1
				SkrivJournal(i, Setning)
			End If
		End If
		
		' Boxes 17 and 18 append their text boxes as they are, with no label. They are not among
		' the boxes that trigger the first heading, so ticking only these adds lines without a
		' heading above them.
		If chkKlinisk_Ovf(17).CheckState = System.Windows.Forms.CheckState.Checked Then
			Tekst = Tekst & txtKlinisk1(0).Text & vbNewLine
		End If
		
		If chkKlinisk_Ovf(18).CheckState = System.Windows.Forms.CheckState.Checked Then
			Tekst = Tekst & txtKlinisk1(1).Text & vbNewLine
		End If
		
		' The second clinical heading is triggered by boxes 0 to 11 or 16; boxes 12 to 15 are
		' skipped because they belong to the first group.
		For Ind = 0 To 16
			If Ind <> 12 And Ind <> 13 And Ind <> 14 And Ind <> 15 Then
				If chkKlinisk_Ovf(Ind).CheckState = System.Windows.Forms.CheckState.Checked Then
					Tekst = Tekst & vbNewLine
					Tekst = Tekst & UpgradeSupport.LoadResString(5833) & ":" & vbNewLine
					Exit For
				End If
			End If
		Next Ind
		
		If chkKlinisk_Ovf(0).CheckState = System.Windows.Forms.CheckState.Checked Then
			Setning = UpgradeSupport.LoadResString(5836) & ": " & cboKlinisk_Overbitt(0).Text & " " & UpgradeSupport.LoadResString(5963) & " " & txtKlinisk(0).Text
			Tekst = Tekst & Setning & vbNewLine
			If FK Then
				i = 1
				SkrivJournal(i, Setning)
			End If
		End If
		
		If chkKlinisk_Ovf(1).CheckState = System.Windows.Forms.CheckState.Checked Then
			Setning = UpgradeSupport.LoadResString(5837) & ": " & cboKlinisk_Overbitt(1).Text & " " & UpgradeSupport.LoadResString(5963) & " " & cboKlinisk_Overbitt(2).Text & " " & txtKlinisk(1).Text
			Tekst = Tekst & Setning & vbNewLine
			If FK Then
				i = 1
				SkrivJournal(i, Setning)
			End If
		End If
		
		If chkKlinisk_Ovf(2).CheckState = System.Windows.Forms.CheckState.Checked Then
			' Trim removes the joining space when either the combo or the text box is empty. For
			' example, an empty combo with text "2mm" gives "2mm" rather than " 2mm".
			Setning = UpgradeSupport.LoadResString(5838) & ": " & Trim(cboKlinisk_KryssSaks.Text & " " & txtKlinisk_KryssSaks.Text)
			Tekst = Tekst & Setning & vbNewLine
			If FK Then
				i = 1
				SkrivJournal(i, Setning)
			End If
		End If
		
		' The first value is added only if its combo has text, and the second value is then joined
		' with ", ". If only the second combo has text, the line reads label ": , " followed by
		' the second value. Box 4 repeats this logic with combos 2 and 3.
		If chkKlinisk_Ovf(3).CheckState = System.Windows.Forms.CheckState.Checked Then
			Setning = UpgradeSupport.LoadResString(5839) & " " & UpgradeSupport.LoadResString(5905) & ": "
			If Len(cboKlinisk_MidtLinje(0).Text) > 0 Then
				Setning = Setning & " " & UpgradeSupport.LoadResString(5954) & " " & cboKlinisk_MidtLinje(0).Text & UpgradeSupport.LoadResString(5963)
				If Len(cboKlinisk_MidtLinje(1).Text) > 0 Then
					Setning = Setning & ", " & UpgradeSupport.LoadResString(5955) & " " & cboKlinisk_MidtLinje(1).Text & UpgradeSupport.LoadResString(5963)
				End If
			ElseIf Len(cboKlinisk_MidtLinje(1).Text) > 0 Then 
				Setning = Setning & ", " & UpgradeSupport.LoadResString(5955) & " " & cboKlinisk_MidtLinje(1).Text & UpgradeSupport.LoadResString(5963)
			End If
			Tekst = Tekst & Setning & vbNewLine
			If FK Then
				i = 1
				SkrivJournal(i, Setning)
			End If
		End If
		
		If chkKlinisk_Ovf(4).CheckState = System.Windows.Forms.CheckState.Checked Then
			Setning = UpgradeSupport.LoadResString(5839) & " " & UpgradeSupport.LoadResString(5906) & ": "
			If Len(cboKlinisk_MidtLinje(2).Text) > 0 Then
				Setning = Setning & " " & UpgradeSupport.LoadResString(5954) & " " & cboKlinisk_MidtLinje(2).Text & UpgradeSupport.LoadResString(5963)
				If Len(cboKlinisk_MidtLinje(3).Text) > 0 Then
					Setning = Setning & ", " & UpgradeSupport.LoadResString(5955) & " " & cboKlinisk_MidtLinje(3).Text & UpgradeSupport.LoadResString(5963)
				End If
			ElseIf Len(cboKlinisk_MidtLinje(3).Text) > 0 Then 
				Setning = Setning & ", " & UpgradeSupport.LoadResString(5955) & " " & cboKlinisk_MidtLinje(3).Text & UpgradeSupport.LoadResString(5963)
			End If
			Tekst = Tekst & Setning & vbNewLine
			If FK Then
				i = 1
				SkrivJournal(i, Setning)
			End If
		End If
		
		' The forcing line is shared by boxes 3 and 4 and is written at most once, even when both
		' are ticked. The combo text and the free text are joined with ", " only when both are
		' present. The free text counts only if it is non-blank after trimming. When both are
		' empty, no line is written at all.
		If chkKlinisk_Ovf(3).CheckState = System.Windows.Forms.CheckState.Checked Or chkKlinisk_Ovf(4).CheckState = System.Windows.Forms.CheckState.Checked Then
			Setning = ""
			If Len(cboKlinisk_Tvang.Text) > 0 Then Setning = cboKlinisk_Tvang.Text
			If Len(Trim(txtKlinisk_Tvang.Text)) > 0 Then
				If Len(Setning) > 0 Then
					Setning = Setning & ", " & txtKlinisk_Tvang.Text
				Else
					Setning = txtKlinisk_Tvang.Text
				End If
			End If
			If Len(Setning) > 0 Then
				Setning = UpgradeSupport.LoadResString(5847) & ": " & Setning
				Tekst = Tekst & Setning & vbNewLine
				If FK Then
					i = 1
					SkrivJournal(i, Setning)
				End If
			End If
		End If
		
		If chkKlinisk_Ovf(5).CheckState = System.Windows.Forms.CheckState.Checked Then
			' Box 5 reads the even-indexed placement combos 0, 2 and 4, while box 6 below reads
			' the odd ones 1, 3 and 5. The text box is always appended through BStr.
			Setning = UpgradeSupport.LoadResString(5840) & ": " & cboKlinisk_Plass(0).Text & " " & UpgradeSupport.LoadResString(5963) & ", " & cboKlinisk_Plass(2).Text & " " & UpgradeSupport.LoadResString(5963) & ", " & cboKlinisk_Plass(4).Text & " " & UpgradeSupport.LoadResString(5963) & " " & BStr(txtKlinisk(2).Text)
			Tekst = Tekst & Setning & vbNewLine
			If FK Then
				i = 1
				SkrivJournal(i, Setning)
			End If
		End If
		
		If chkKlinisk_Ovf(6).CheckState = System.Windows.Forms.CheckState.Checked Then
			Setning = UpgradeSupport.LoadResString(5841) & ": " & cboKlinisk_Plass(1).Text & " " & UpgradeSupport.LoadResString(5963) & ", " & cboKlinisk_Plass(3).Text & " " & UpgradeSupport.LoadResString(5963) & ", " & cboKlinisk_Plass(5).Text & " " & UpgradeSupport.LoadResString(5963) & " " & BStr(txtKlinisk(3).Text)
			Tekst = Tekst & Setning & vbNewLine
			If FK Then
				i = 1
				SkrivJournal(i, Setning)
			End If
		End If
		
		If chkKlinisk_Ovf(7).CheckState = System.Windows.Forms.CheckState.Checked Then
			Setning = UpgradeSupport.LoadResString(5844) & ": " & cboKlinisk_LeppeSmile.Text & " " & txtKlinisk(4).Text
			Tekst = Tekst & Setning & vbNewLine
			If FK Then
				i = 1
				SkrivJournal(i, Setning)
			End If
		End If
		
		If chkKlinisk_Ovf(8).CheckState = System.Windows.Forms.CheckState.Checked Then
			Setning = UpgradeSupport.LoadResString(5845) & ": " & cboKlinisk_Leppe.Text
			Tekst = Tekst & Setning & vbNewLine
			If FK Then
				i = 1
				SkrivJournal(i, Setning)
			End If
		End If
		
		If chkKlinisk_Ovf(9).CheckState = System.Windows.Forms.CheckState.Checked Then
			Setning = UpgradeSupport.LoadResString(5842) & ": " & cboKlinisk_Puste.Text
			Tekst = Tekst & Setning & vbNewLine
			If FK Then
				i = 1
				SkrivJournal(i, Setning)
			End If
		End If
		
		If chkKlinisk_Ovf(10).CheckState = System.Windows.Forms.CheckState.Checked Then
			Setning = UpgradeSupport.LoadResString(5843) & ": " & cboKlinisk_Profil.Text & " " & txtKlinisk(5).Text
			Tekst = Tekst & Setning & vbNewLine
			If FK Then
				i = 1
				SkrivJournal(i, Setning)
			End If
		End If
		
		If chkKlinisk_Ovf(11).CheckState = System.Windows.Forms.CheckState.Checked Then
			Setning = UpgradeSupport.LoadResString(5846) & ": " & cboKlinisk_Periodontal.Text & " " & txtKlinisk(6).Text
			Tekst = Tekst & Setning & vbNewLine
			If FK Then
				i = 1
				SkrivJournal(i, Setning)
			End If
		End If
		
		If chkKlinisk_Ovf(16).CheckState = System.Windows.Forms.CheckState.Checked Then
			' Four labelled pairs are read in order from cboKlinisk_TannRel(0) to (3), all within
			' one line.
			Setning = UpgradeSupport.LoadResString(5849) & ": " & UpgradeSupport.LoadResString(5850) & ": " & cboKlinisk_TannRel(0).Text & " " & UpgradeSupport.LoadResString(5963) & " " & UpgradeSupport.LoadResString(5851) & ": " & cboKlinisk_TannRel(1).Text & " " & UpgradeSupport.LoadResString(5963) & " " & UpgradeSupport.LoadResString(5852) & ": " & cboKlinisk_TannRel(2).Text & " " & UpgradeSupport.LoadResString(5963) & " " & UpgradeSupport.LoadResString(5853) & ": " & cboKlinisk_TannRel(3).Text & " " & UpgradeSupport.LoadResString(5963)
			Tekst = Tekst & Setning & vbNewLine
			If FK Then
				i = 1
				SkrivJournal(i, Setning)
			End If
		End If
		
		' The model heading is written if any of model boxes 0 to 9 is ticked.
		For Ind = 0 To 9
			If chkModell_Ovf(Ind).CheckState = System.Windows.Forms.CheckState.Checked Then
				Tekst = Tekst & vbNewLine
				Tekst = Tekst & UpgradeSupport.LoadResString(5806) & ":" & vbNewLine
				Exit For
			End If
		Next Ind
		
		' Model output order is box 0, then box 9, then boxes 1 to 8, so it does not follow the
		' index order.
		If chkModell_Ovf(0).CheckState = System.Windows.Forms.CheckState.Checked Then
			Setning = UpgradeSupport.LoadResString(5848) & ": " & cboModell_Angle.Text & " " & txtModell(0).Text
			Tekst = Tekst & Setning & vbNewLine
			If FK Then
				i = 2
				SkrivJournal(i, Setning)
			End If
		End If
		
		If chkModell_Ovf(9).CheckState = System.Windows.Forms.CheckState.Checked Then
			Setning = UpgradeSupport.LoadResString(5849) & ": " & UpgradeSupport.LoadResString(5850) & ": " & cboModell_TannRel(0).Text & " " & UpgradeSupport.LoadResString(5963) & " " & UpgradeSupport.LoadResString(5851) & ": " & cboModell_TannRel(1).Text & " " & UpgradeSupport.LoadResString(5963) & " " & UpgradeSupport.LoadResString(5852) & ": " & cboModell_TannRel(2).Text & " " & UpgradeSupport.LoadResString(5963) & " " & UpgradeSupport.LoadResString(5853) & ": " & cboModell_TannRel(3).Text & " " & UpgradeSupport.LoadResString(5963) & " "
			Tekst = Tekst & Setning & vbNewLine
			If FK Then
				i = 1
				SkrivJournal(i, Setning)
			End If
		End If
		
		If chkModell_Ovf(1).CheckState = System.Windows.Forms.CheckState.Checked Then
			' The model overbite and overjet lines take their values from text boxes, where the
			' clinical counterparts use combo boxes.
			Setning = UpgradeSupport.LoadResString(5836) & ": " & txtModell(1).Text & " " & UpgradeSupport.LoadResString(5963) & " " & txtModell(2).Text
			Tekst = Tekst & Setning & vbNewLine
			If FK Then
				i = 2
				SkrivJournal(i, Setning)
			End If
		End If
		
		If chkModell_Ovf(2).CheckState = System.Windows.Forms.CheckState.Checked Then
			Setning = UpgradeSupport.LoadResString(5837) & ": " & txtModell(3).Text & " " & UpgradeSupport.LoadResString(5963) & " " & txtModell(4).Text
			Tekst = Tekst & Setning & vbNewLine
			If FK Then
				i = 2
				SkrivJournal(i, Setning)
			End If
		End If
		
		If chkModell_Ovf(3).CheckState = System.Windows.Forms.CheckState.Checked Then
			Setning = UpgradeSupport.LoadResString(5838) & ": " & txtModell(5).Text
			Tekst = Tekst & Setning & vbNewLine
			If FK Then
				i = 2
				SkrivJournal(i, Setning)
			End If
		End If
		
		If chkModell_Ovf(4).CheckState = System.Windows.Forms.CheckState.Checked Then
			' This uses the same midline construction as the clinical group, but reads
			' cboModell_MidtLinje 0 and 1 here and 2 and 3 for box 5.
			Setning = UpgradeSupport.LoadResString(5839) & " " & UpgradeSupport.LoadResString(5905) & ": "
			If Len(cboModell_MidtLinje(0).Text) > 0 Then
				Setning = Setning & " " & UpgradeSupport.LoadResString(5954) & " " & cboModell_MidtLinje(0).Text & UpgradeSupport.LoadResString(5963)
				If Len(cboModell_MidtLinje(1).Text) > 0 Then
					Setning = Setning & ", " & UpgradeSupport.LoadResString(5955) & " " & cboModell_MidtLinje(1).Text & UpgradeSupport.LoadResString(5963)
				End If
			ElseIf Len(cboModell_MidtLinje(1).Text) > 0 Then 
				Setning = Setning & ", " & UpgradeSupport.LoadResString(5955) & " " & cboModell_MidtLinje(1).Text & UpgradeSupport.LoadResString(5963)
			End If
			Tekst = Tekst & Setning & vbNewLine
			If FK Then
				i = 2
				SkrivJournal(i, Setning)
			End If
		End If
		
		If chkModell_Ovf(5).CheckState = System.Windows.Forms.CheckState.Checked Then
			Setning = UpgradeSupport.LoadResString(5839) & " " & UpgradeSupport.LoadResString(5906) & ": "
			If Len(cboModell_MidtLinje(2).Text) > 0 Then
				Setning = Setning & " " & UpgradeSupport.LoadResString(5954) & " " & cboModell_MidtLinje(2).Text & UpgradeSupport.LoadResString(5963)
				If Len(cboModell_MidtLinje(3).Text) > 0 Then
					Setning = Setning & ", " & UpgradeSupport.LoadResString(5955) & " " & cboModell_MidtLinje(3).Text & UpgradeSupport.LoadResString(5963)
				End If
			ElseIf Len(cboModell_MidtLinje(3).Text) > 0 Then 
				Setning = Setning & ", " & UpgradeSupport.LoadResString(5955) & " " & cboModell_MidtLinje(3).Text & UpgradeSupport.LoadResString(5963)
			End If
			Tekst = Tekst & Setning & vbNewLine
			If FK Then
				i = 2
				SkrivJournal(i, Setning)
			End If
		End If
		
		' The model forcing line has the same rules as the clinical one: it is written once for
		' box 4 or box 5, and only if the combo or the trimmed free text is non-empty.
		If chkModell_Ovf(4).CheckState = System.Windows.Forms.CheckState.Checked Or chkModell_Ovf(5).CheckState = System.Windows.Forms.CheckState.Checked Then
			Setning = ""
			If Len(cboModell_Tvang.Text) > 0 Then Setning = cboModell_Tvang.Text
			If Len(Trim(txtModell_Tvang.Text)) > 0 Then
				If Len(Setning) > 0 Then
					Setning = Setning & ", " & txtModell_Tvang.Text
				Else
					Setning = txtModell_Tvang.Text
				End If
			End If
			If Len(Setning) > 0 Then
				Setning = UpgradeSupport.LoadResString(5847) & ": " & Setning
				Tekst = Tekst & Setning & vbNewLine
				If FK Then
					i = 2
					SkrivJournal(i, Setning)
				End If
			End If
		End If
		
		If chkModell_Ovf(6).CheckState = System.Windows.Forms.CheckState.Checked Then
			' Box 6 reads model placement combos 0 to 2 and box 7 reads 3 to 5. The extra note is
			' appended after ", " only when it is non-blank after trimming.
			Setning = UpgradeSupport.LoadResString(5840) & ": " & cboModell_Plass(0).Text & " " & UpgradeSupport.LoadResString(5963) & ", " & cboModell_Plass(1).Text & " " & UpgradeSupport.LoadResString(5963) & ", " & cboModell_Plass(2).Text & " " & UpgradeSupport.LoadResString(5963)
			If Len(Trim(txtModell(6).Text)) > 0 Then
				Setning = Setning & ", " & txtModell(6).Text
			End If
			Tekst = Tekst & Setning & vbNewLine
			If FK Then
				i = 2
				SkrivJournal(i, Setning)
			End If
		End If
		
		If chkModell_Ovf(7).CheckState = System.Windows.Forms.CheckState.Checked Then
			Setning = UpgradeSupport.LoadResString(5841) & ": " & cboModell_Plass(3).Text & " " & UpgradeSupport.LoadResString(5963) & ", " & cboModell_Plass(4).Text & " " & UpgradeSupport.LoadResString(5963) & ", " & cboModell_Plass(5).Text & " " & UpgradeSupport.LoadResString(5963)
			If Len(Trim(txtModell(7).Text)) > 0 Then
				Setning = Setning & ", " & txtModell(7).Text
			End If
			Tekst = Tekst & Setning & vbNewLine
			If FK Then
				i = 2
				SkrivJournal(i, Setning)
			End If
		End If
		
		If chkModell_Ovf(8).CheckState = System.Windows.Forms.CheckState.Checked Then
			Setning = UpgradeSupport.LoadResString(5815) & ": " & txtModell(8).Text
			Tekst = Tekst & Setning & vbNewLine
			If FK Then
				i = 2
				SkrivJournal(i, Setning)
			End If
		End If
		
		' The x-ray heading is written if any of x-ray boxes 0 to 8 is ticked.
		For Ind = 0 To 8
			If chkRontgen_Ovf(Ind).CheckState = System.Windows.Forms.CheckState.Checked Then
				Tekst = Tekst & vbNewLine
				Tekst = Tekst & UpgradeSupport.LoadResString(5807) & ":" & vbNewLine
				Exit For
			End If
		Next Ind
		
		If chkRontgen_Ovf(0).CheckState = System.Windows.Forms.CheckState.Checked Then
			Setning = UpgradeSupport.LoadResString(5855) & ": " & txtRontgen(0).Text
			Tekst = Tekst & Setning & vbNewLine
			If FK Then
				i = 3
				SkrivJournal(i, Setning)
			End If
		End If
		
		If chkRontgen_Ovf(1).CheckState = System.Windows.Forms.CheckState.Checked Then
			Setning = UpgradeSupport.LoadResString(5856) & ": " & txtRontgen(1).Text
			Tekst = Tekst & Setning & vbNewLine
			If FK Then
				i = 3
				SkrivJournal(i, Setning)
			End If
		End If
		
		If chkRontgen_Ovf(2).CheckState = System.Windows.Forms.CheckState.Checked Then
			Setning = UpgradeSupport.LoadResString(5857) & ": " & txtRontgen(2).Text
			Tekst = Tekst & Setning & vbNewLine
			If FK Then
				i = 3
				SkrivJournal(i, Setning)
			End If
		End If
		
		If chkRontgen_Ovf(3).CheckState = System.Windows.Forms.CheckState.Checked Then
			Setning = UpgradeSupport.LoadResString(5858) & ": " & txtRontgen(3).Text
			Tekst = Tekst & Setning & vbNewLine
			If FK Then
				i = 3
				SkrivJournal(i, Setning)
			End If
		End If
		
		If chkRontgen_Ovf(4).CheckState = System.Windows.Forms.CheckState.Checked Then
			Setning = UpgradeSupport.LoadResString(5859) & ": " & txtRontgen(4).Text
			Tekst = Tekst & Setning & vbNewLine
			If FK Then
				i = 3
				SkrivJournal(i, Setning)
			End If
		End If
		
		If chkRontgen_Ovf(5).CheckState = System.Windows.Forms.CheckState.Checked Then
			' Box 5 takes its value from a combo box, so boxes 6 to 8 read txtRontgen 5 to 7, one
			' index lower than their own box index.
			Setning = UpgradeSupport.LoadResString(5860) & ": " & cboRontgen_Res.Text
			Tekst = Tekst & Setning & vbNewLine
			If FK Then
				i = 3
				SkrivJournal(i, Setning)
			End If
		End If
		
		If chkRontgen_Ovf(6).CheckState = System.Windows.Forms.CheckState.Checked Then
			Setning = UpgradeSupport.LoadResString(5861) & ": " & txtRontgen(5).Text
			Tekst = Tekst & Setning & vbNewLine
			If FK Then
				i = 3
				SkrivJournal(i, Setning)
			End If
		End If
		
		If chkRontgen_Ovf(7).CheckState = System.Windows.Forms.CheckState.Checked Then
			Setning = UpgradeSupport.LoadResString(5863) & ": " & txtRontgen(6).Text
			Tekst = Tekst & Setning & vbNewLine
			If FK Then
				i = 3
				SkrivJournal(i, Setning)
			End If
		End If
		
		If chkRontgen_Ovf(8).CheckState = System.Windows.Forms.CheckState.Checked Then
			Setning = UpgradeSupport.LoadResString(5815) & ": " & txtRontgen(7).Text
			Tekst = Tekst & Setning & vbNewLine
			If FK Then
				i = 3
				SkrivJournal(i, Setning)
			End If
		End If
	End Sub
	
	''' <summary>
	''' Prints the case letter. It does nothing unless the journal has a selected id greater than
	''' zero, and nothing is built or printed otherwise.
	''' </summary>
	Private Sub cmdPrintKasus_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPrintKasus.Click
		Dim rptKasus As rptKjOrtTilbakemeld
		Dim objCustomerSimple As OPUS.Data.Main.ICustomerSimple

		If Journal.DefInstance.lSID > 0 Then
			' The recipient block S1 to S4 is filled from the simple customer record. Postal code
			' and city share the fourth line, separated by a space.
			objCustomerSimple = UpgradeSupport.PasVelgSimple(Journal.DefInstance.lSID).DataSimple
			rptKasus = New rptKjOrtTilbakemeld
			With rptKasus
				.S1.Text = objCustomerSimple.DisplayedName
				.S2.Text = objCustomerSimple.Address1
				.S3.Text = objCustomerSimple.Address2
				.S4.Text = objCustomerSimple.PostalCode & " " & objCustomerSimple.City
			End With

			' Called before any objPasRS fields are read further down.
			UpgradeSupport.PasVelgRS(UpgradeSupport.GLBPID)

			With rptKasus
				WkrPrint.IniWorker(objWkr.ID, objWkr.RID)
				.C1.Text = WkrPrint.PrintLine_Renamed(1)
				.C2.Text = WkrPrint.PrintLine_Renamed(2)
				.C3.Text = WkrPrint.PrintLine_Renamed(3)
				.C4.Text = WkrPrint.PrintLine_Renamed(4)
				.C5.Text = WkrPrint.PrintLine_Renamed(5)
				.C6.Text = WkrPrint.PrintLine_Renamed(6)

				.fldTekst.Text = txtKasus(1).Text
				.lblHenvistFra.Text = VB6.LoadResString(3042) & ":"
				.Label14.Text = VB6.LoadResString(3135)

				' These three controls are hidden. wrkNavn still has its text set at the end, but
				' it is not shown.
				rptKasus.Label12.Visible = False
				rptKasus.Line3.Visible = False
				rptKasus.wrkNavn.Visible = False

				.lblForfall.Text = VB6.LoadResString(9)
				.lblPasientnr.Text = VB6.LoadResString(11)
				.lblHeader.Text = VB6.LoadResString(6351)
				.Label1.Text = VB6.LoadResString(1134)
				.Label2.Text = VB6.LoadResString(1135)
				.Label3.Text = VB6.LoadResString(1136)


				.Tekst.Text = HentRapportTekst(202)

				.Logo.Image = WkrPrint.LogoType

				' "Short Date" formats today's date using the current culture's short date
				' pattern.
				.Dato.Text = Format(Now, "Short Date")
				.Pasientnr.Text = objPasRS.Code1
				.PNavn.Text = objPasRS.PasFNavn & " " & objPasRS.PasENavn
				' Address, postal number and work phone are copied only when they are not DBNull,
				' so a null leaves that report field at its designer default.
				If Not IsDBNull(objPasRS.PasAdr1) Then .PAdr1.Text = objPasRS.PasAdr1
				If Not IsDBNull(objPasRS.PasAdr2) Then .PAdr2.Text = objPasRS.PasAdr2
				If Not IsDBNull(objPasRS.PasPostNr) Then .PPost.Text = objPasRS.PasPostNr
				.PSted.Text = objPasRS.PasPostSted
				If Not IsDBNull(objPasRS.PasTlfArbeid) Then .Telefon.Text = objPasRS.PasTlfArbeid
				.Kommune.Text = FinnKommune(objPasRS.PasPostNr)
				' The birth date is shown only when it is later than Date.MinValue. For OpusLang 1
				' or 4 it is combined with PasPersNr through PASIENT.CreatePersonalNumber; any
				' other language gets the plain date string.
				If objPasRS.PasFDato > Date.MinValue Then
					Select Case OpusLang
						Case 1, 4
							.FDato.Text = PASIENT.CreatePersonalNumber(objPasRS.PasFDato, objPasRS.PasPersNr, True, True)
						Case Else
							.FDato.Text = CStr(objPasRS.PasFDato)
					End Select
				End If
				.wrkNavn.Text = objWkr.Name


			End With

			' The filled report is handed to PrintUI as a ptReport print.
			PrintUI.PrintReport(rptKasus, PrintType.ptReport)

		End If

	End Sub
	
	''' <summary>
	''' Switches the profile labels into edit mode and shows the buttons used to save them or set
	''' them as the standard.
	''' </summary>
	Private Sub cmdProfil_Endre_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdProfil_Endre.Click
		Dim i As Short
		
		' Label indexes 0 to 19 are unlocked. Each gets a white background, joins the tab order
		' and is limited to 25 characters.
		For i = 0 To 19
			pLabel(i).BackColor = System.Drawing.Color.White
			pLabel(i).ReadOnly = False
			pLabel(i).TabStop = True
			pLabel(i).MaxLength = 25
		Next i
		cmdProfil_Lagre.Visible = True
		cmdProfil_SettStandard.Visible = True
		
	End Sub
End Class
