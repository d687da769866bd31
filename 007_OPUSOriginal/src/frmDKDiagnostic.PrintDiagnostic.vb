' Builds the outputs of the dental diagnostic form from its checkbox arrays, text boxes and tooth
' pictures. The Get* functions turn each checkbox group into one numeric code, and GetIndex maps a
' two-digit tooth number to a slot from 0 to 31. InsertDKToothInfo builds INSERT text for a
' DKToothInfo row. PrintDiagnostic copies patient data, tooth images, checkbox marks, word-wrapped
' notes and per-tooth text into an rptDKDiagnostic report and prints it. LockControlsInForm and
' Translate set the form's text inputs to read-only and load the captions.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Partial Friend Class frmDKDiagnostic
	Inherits OPUS.UI.General.frmBase

	''' <summary>
	''' Returns one code for the chkTreatLevel group: index 0 gives 1, index 1 gives 2, index 2
	''' gives 3, and no matching case gives 0. The other Get* functions below use the same scheme on
	''' their own checkbox arrays.
	''' </summary>
	Private Function GetTreatLevel() As Short
		Dim Chk As Short
		' Any runtime error jumps to the label, so the function returns whatever Chk held then,
		' which is 0 if nothing was assigned yet.
		On Error GoTo err_RBCheck
		' Select Case True stops at the first case that compares equal to True, so the lowest
		' matching index wins even if several boxes are checked.
		Select Case True
			Case chkTreatLevel(0).CheckState
				Chk = 1
			Case chkTreatLevel(1).CheckState
				Chk = 2
			Case chkTreatLevel(2).CheckState
				Chk = 3
			Case Else
				Chk = 0
		End Select
' The label is also reached by normal fall-through, so the same assignment returns the result on
' both paths.
err_RBCheck: 
		GetTreatLevel = Chk
	End Function
	
	''' <summary>
	''' Same scheme as GetTreatLevel over the three chkKaries boxes, giving a code of 0 to 3.
	''' </summary>
	Private Function GetCaries() As Short
		Dim Chk As Short
		On Error GoTo err_RBCheck
		Select Case True
			Case chkKaries(0).CheckState
				Chk = 1
			Case chkKaries(1).CheckState
				Chk = 2
			Case chkKaries(2).CheckState
				Chk = 3
			Case Else
				Chk = 0
		End Select
err_RBCheck: 
		GetCaries = Chk
	End Function
	
	
	''' <summary>
	''' The chkParod group has four boxes, so this code runs from 0 to 4 and index 3 gives 4.
	''' </summary>
	Private Function GetParod() As Short
		Dim Chk As Short
		On Error GoTo err_RBCheck
		Select Case True
			Case chkParod(0).CheckState
				Chk = 1
			Case chkParod(1).CheckState
				Chk = 2
			Case chkParod(2).CheckState
				Chk = 3
			Case chkParod(3).CheckState
				Chk = 4
			Case Else
				Chk = 0
		End Select
err_RBCheck: 
		GetParod = Chk
	End Function
	
	
	''' <summary>
	''' The two-box groups give a code of 0 to 2. GetMuscle, GetPathological and GetDentalPlate
	''' below follow this same pattern.
	''' </summary>
	Private Function GetBrace() As Short
		Dim Chk As Short
		On Error GoTo err_RBCheck
		Select Case True
			Case chkBidForhold(0).CheckState
				Chk = 1
			Case chkBidForhold(1).CheckState
				Chk = 2
			Case Else
				Chk = 0
		End Select
err_RBCheck: 
		GetBrace = Chk
	End Function
	
	Private Function GetMuscle() As Short
		Dim Chk As Short
		On Error GoTo err_RBCheck
		Select Case True
			Case chkMuscle(0).CheckState
				Chk = 1
			Case chkMuscle(1).CheckState
				Chk = 2
			Case Else
				Chk = 0
		End Select
err_RBCheck: 
		GetMuscle = Chk
	End Function
	
	Private Function GetPathological() As Short
		Dim Chk As Short
		On Error GoTo err_RBCheck
		Select Case True
			Case chkPatolog(0).CheckState
				Chk = 1
			Case chkPatolog(1).CheckState
				Chk = 2
			Case Else
				Chk = 0
		End Select
err_RBCheck: 
		GetPathological = Chk
	End Function
	
	Private Function GetDentalPlate() As Short
		Dim Chk As Short
		On Error GoTo err_RBCheck
		Select Case True
			Case chkProtes(0).CheckState
				Chk = 1
			Case chkProtes(1).CheckState
				Chk = 2
			Case Else
				Chk = 0
		End Select
err_RBCheck: 
		GetDentalPlate = Chk
	End Function
	
	''' <summary>
	''' A single checkbox gives 1 when its case matches and 0 otherwise. GetInfo, GetInstruction and
	''' GetTreatPlan below work the same way.
	''' </summary>
	Private Function GetToothClean() As Short
		Dim Chk As Short
		On Error GoTo err_RBCheck
		Select Case True
			Case chkToothClean.CheckState
				Chk = 1
			Case Else
				Chk = 0
		End Select
err_RBCheck: 
		GetToothClean = Chk
	End Function
	
	Private Function GetInfo() As Short
		Dim Chk As Short
		On Error GoTo err_RBCheck
		Select Case True
			Case chkInfo.CheckState
				Chk = 1
			Case Else
				Chk = 0
		End Select
err_RBCheck: 
		GetInfo = Chk
	End Function
	
	Private Function GetInstruction() As Short
		Dim Chk As Short
		On Error GoTo err_RBCheck
		Select Case True
			Case chkInstruct.CheckState
				Chk = 1
			Case Else
				Chk = 0
		End Select
err_RBCheck: 
		GetInstruction = Chk
	End Function
	
	Private Function GetTreatPlan() As Short
		Dim Chk As Short
		On Error GoTo err_RBCheck
		Select Case True
			Case chkTreatPlan.CheckState
				Chk = 1
			Case Else
				Chk = 0
		End Select
err_RBCheck: 
		GetTreatPlan = Chk
	End Function
	
	''' <summary>
	''' Converts a tooth number into the 0–31 slot used by the txtTooth array, which PrintDiagnostic
	''' reads in this same order. Any number not listed leaves intIndex unchanged, because it is
	''' ByRef and there is no Case Else, so the caller's prior value survives.
	''' </summary>
	Private Sub GetIndex(ByVal intToothNo As Short, ByRef intIndex As Short)
		Select Case intToothNo
			' Teeth 11–18 fill slots 0–7 in ascending order, so 16 gives 5.
			Case 18
				intIndex = 7
			Case 17
				intIndex = 6
			Case 16
				intIndex = 5
			Case 15
				intIndex = 4
			Case 14
				intIndex = 3
			Case 13
				intIndex = 2
			Case 12
				intIndex = 1
			Case 11
				intIndex = 0
			' Teeth 21–28 continue upward into slots 8–15.
			Case 21
				intIndex = 8
			Case 22
				intIndex = 9
			Case 23
				intIndex = 10
			Case 24
				intIndex = 11
			Case 25
				intIndex = 12
			Case 26
				intIndex = 13
			Case 27
				intIndex = 14
			Case 28
				intIndex = 15
			' The 40s block runs in reverse: 48 takes slot 16 and 41 takes slot 23, so 46 gives
			' 18.
			Case 48
				intIndex = 16
			Case 47
				intIndex = 17
			Case 46
				intIndex = 18
			Case 45
				intIndex = 19
			Case 44
				intIndex = 20
			Case 43
				intIndex = 21
			Case 42
				intIndex = 22
			Case 41
				intIndex = 23
			' The 30s block also runs in reverse, from 38 at slot 24 to 31 at slot 31, so 33 gives
			' 29.
			Case 31
				intIndex = 31
			Case 32
				intIndex = 30
			Case 33
				intIndex = 29
			Case 34
				intIndex = 28
			Case 35
				intIndex = 27
			Case 36
				intIndex = 26
			Case 37
				intIndex = 25
			Case 38
				intIndex = 24
		End Select
	End Sub
	
	''' <summary>
	''' Only builds and returns the SQL text; running it is left to the caller. The column order in
	''' the statement must match the value order appended below.
	''' </summary>
	Private Function InsertDKToothInfo(ByVal lngID As Integer, ByVal intTooth As Short, ByVal intSurface1 As Short, ByVal intSurface2 As Short, ByVal intSurface3 As Short, ByVal intSurface4 As Short, ByVal intSurface5 As Short, ByVal strText As String) As String
		
		Dim strSQL As String
		strSQL = "INSERT INTO DKToothInfo (DKDiagnostic_ID, Tooth, Surface1, Surface2, Surface3, Surface4, Surface5, ToothText) VALUES("
		strSQL = strSQL & lngID & ","
		strSQL = strSQL & intTooth & ","
		' A surface value of 0 is written as SQL Null instead of 0. For example, ID 7, tooth 16
		' and surfaces 2,0,0,0,0 produce "VALUES(7,16,2,Null,Null,Null,Null,".
		If intSurface1 = 0 Then
			strSQL = strSQL & "Null,"
		Else
			strSQL = strSQL & intSurface1 & ","
		End If
		If intSurface2 = 0 Then
			strSQL = strSQL & "Null,"
		Else
			strSQL = strSQL & intSurface2 & ","
		End If
		If intSurface3 = 0 Then
			strSQL = strSQL & "Null,"
		Else
			strSQL = strSQL & intSurface3 & ","
		End If
		If intSurface4 = 0 Then
			strSQL = strSQL & "Null,"
		Else
			strSQL = strSQL & intSurface4 & ","
		End If
		If intSurface5 = 0 Then
			strSQL = strSQL & "Null,"
		Else
			strSQL = strSQL & intSurface5 & ","
		End If
		' An empty text becomes Null. Any other text is passed through SQLFix and wrapped in
		' single quotes, which also closes the VALUES list.
		If strText = "" Then
			strSQL = strSQL & "Null)"
		Else
			strSQL = strSQL & "'" & SQLFix(strText) & "')"
		End If
		
		InsertDKToothInfo = strSQL
	End Function

    ''' <summary>
    ''' Fills a new rptDKDiagnostic from the current form state and patient object, then hands it to
    ''' PrintUI. Report fields for unchecked boxes are never assigned, so they keep the report's own
    ''' defaults.
    ''' </summary>
    Public Sub PrintDiagnostic()
        Dim pr As New rptDKDiagnostic()
        With pr

            ' The header comes from form-level state (lngBID, objPas, dtmDate). The SSN field is
            ' built by DKCreateCPR from the birth date and personal number after
            ' DataKonv.IkkeNull.
            .txtDentist.Text = FinnInitialer(lngBID)
            .txtLastName.Text = objPas.PasENavn
            .txtFirstName.Text = objPas.PasFNavn
            .txtSSN.Text = DKCreateCPR(DataKonv.IkkeNull(objPas.PasFDato), DataKonv.IkkeNull(objPas.PasPersNr))
            .txtDate.Text = VB6.Format(dtmDate, GLBDateFormat)

            ' ToothP is indexed by the tooth number itself (11–48), not by the 0–31 slot used for
            ' txtTooth.
            .Tooth11.Image = ToothP.Item(11).Image
            .Tooth12.Image = ToothP.Item(12).Image
            .Tooth13.Image = ToothP.Item(13).Image
            .Tooth14.Image = ToothP.Item(14).Image
            .Tooth15.Image = ToothP.Item(15).Image
            .Tooth16.Image = ToothP.Item(16).Image
            .Tooth17.Image = ToothP.Item(17).Image
            .Tooth18.Image = ToothP.Item(18).Image

            .Tooth21.Image = ToothP.Item(21).Image
            .Tooth22.Image = ToothP.Item(22).Image
            .Tooth23.Image = ToothP.Item(23).Image
            .Tooth24.Image = ToothP.Item(24).Image
            .Tooth25.Image = ToothP.Item(25).Image
            .Tooth26.Image = ToothP.Item(26).Image
            .Tooth27.Image = ToothP.Item(27).Image
            .Tooth28.Image = ToothP.Item(28).Image

            .Tooth31.Image = ToothP.Item(31).Image
            .Tooth32.Image = ToothP.Item(32).Image
            .Tooth33.Image = ToothP.Item(33).Image
            .Tooth34.Image = ToothP.Item(34).Image
            .Tooth35.Image = ToothP.Item(35).Image
            .Tooth36.Image = ToothP.Item(36).Image
            .Tooth37.Image = ToothP.Item(37).Image
            .Tooth38.Image = ToothP.Item(38).Image

            .Tooth41.Image = ToothP.Item(41).Image
            .Tooth42.Image = ToothP.Item(42).Image
            .Tooth43.Image = ToothP.Item(43).Image
            .Tooth44.Image = ToothP.Item(44).Image
            .Tooth45.Image = ToothP.Item(45).Image
            .Tooth46.Image = ToothP.Item(46).Image
            .Tooth47.Image = ToothP.Item(47).Image
            .Tooth48.Image = ToothP.Item(48).Image

            ' Only CheckState 1 (Checked) prints an "X". An indeterminate box, state 2, prints
            ' nothing.
            If chkMed.Item(0).CheckState = 1 Then .txtMedical1.Text = "X"
            If chkMed.Item(1).CheckState = 1 Then .txtMedical2.Text = "X"
            If chkMed.Item(2).CheckState = 1 Then .txtMedical3.Text = "X"
            If chkMed.Item(3).CheckState = 1 Then .txtMedical4.Text = "X"
            If chkMedUse.Item(0).CheckState = 1 Then .txtMedicalUse1.Text = "X"
            If chkMedUse.Item(1).CheckState = 1 Then .txtMedicalUse2.Text = "X"
            If chkMedUse.Item(2).CheckState = 1 Then .txtMedicalUse3.Text = "X"
            If chkSoc.Item(0).CheckState = 1 Then .txtsocial1.Text = "X"
            If chkSoc.Item(1).CheckState = 1 Then .txtsocial2.Text = "X"
            If chkSoc.Item(2).CheckState = 1 Then .txtSocial3.Text = "X"
            If chkOdont.Item(0).CheckState = 1 Then .txtOrtho1.Text = "X"
            If chkOdont.Item(1).CheckState = 1 Then .txtOrtho2.Text = "X"
            If chkOdont.Item(2).CheckState = 1 Then .txtOrtho3.Text = "X"
            If chkOdont.Item(3).CheckState = 1 Then .txtOrtho4.Text = "X"
            If chkOdont.Item(4).CheckState = 1 Then .txtOrtho5.Text = "X"
            If chkOdont.Item(5).CheckState = 1 Then .txtOrtho6.Text = "X"
            If chkOdont.Item(6).CheckState = 1 Then .txtOrtho7.Text = "X"
            If chkTreat.Item(0).CheckState = 1 Then .txtTreatF1.Text = "X"
            If chkTreat.Item(1).CheckState = 1 Then .txtTreatF2.Text = "X"
            If chkTreat.Item(2).CheckState = 1 Then .txtTreatF3.Text = "X"
            If chkGenCond.Item(0).CheckState = 1 Then .txtCondition1.Text = "X"
            If chkGenCond.Item(1).CheckState = 1 Then .txtCondition2.Text = "X"
            If chkAttitude.Item(0).CheckState = 1 Then .txtAttitude1.Text = "X"
            If chkAttitude.Item(1).CheckState = 1 Then .txtAttitude2.Text = "X"
            If chkAttitude.Item(2).CheckState = 1 Then .txtAttitude3.Text = "X"
            If chkAttitude.Item(3).CheckState = 1 Then .txtAttitude4.Text = "X"
            If chkCommunic.Item(0).CheckState = 1 Then .txtCommunic1.Text = "X"
            If chkCommunic.Item(1).CheckState = 1 Then .txtCommunic2.Text = "X"
            If chkCommunic.Item(2).CheckState = 1 Then .txtCommunic3.Text = "X"
            If chkArea.Item(0).CheckState = 1 Then .txtArea1.Text = "X"
            If chkArea.Item(1).CheckState = 1 Then .txtArea2.Text = "X"
            If chkArea.Item(2).CheckState = 1 Then .txtArea3.Text = "X"
            If chkHygiene.Item(0).CheckState = 1 Then .txtHygiene1.Text = "X"
            If chkHygiene.Item(1).CheckState = 1 Then .txtHygiene2.Text = "X"
            If chkHygiene.Item(2).CheckState = 1 Then .txtHygiene3.Text = "X"
            If chkTreatLevel.Item(0).CheckState = 1 Then .txtTreatLevel1.Text = "X"
            If chkTreatLevel.Item(1).CheckState = 1 Then .txtTreatLevel2.Text = "X"
            If chkTreatLevel.Item(2).CheckState = 1 Then .txtTreatLevel3.Text = "X"
            If chkKaries.Item(0).CheckState = 1 Then .txtCaries1.Text = "X"
            If chkKaries.Item(1).CheckState = 1 Then .txtCaries2.Text = "X"
            If chkKaries.Item(2).CheckState = 1 Then .txtCaries3.Text = "X"
            If chkParod.Item(0).CheckState = 1 Then .txtParod1.Text = "X"
            If chkParod.Item(1).CheckState = 1 Then .txtParod2.Text = "X"
            If chkParod.Item(2).CheckState = 1 Then .txtParod3.Text = "X"
            If chkParod.Item(3).CheckState = 1 Then .txtParod4.Text = "X"
            If chkBidForhold.Item(0).CheckState = 1 Then .txtBrace1.Text = "X"
            If chkBidForhold.Item(1).CheckState = 1 Then .txtBrace2.Text = "X"
            If chkMuscle.Item(0).CheckState = 1 Then .txtMuscle1.Text = "X"
            If chkMuscle.Item(1).CheckState = 1 Then .txtMuscle2.Text = "X"
            If chkPatolog.Item(0).CheckState = 1 Then .txtPatolog1.Text = "X"
            If chkPatolog.Item(1).CheckState = 1 Then .txtPatolog2.Text = "X"
            If chkProtes.Item(0).CheckState = 1 Then .txtDentalPlate1.Text = "X"
            If chkProtes.Item(1).CheckState = 1 Then .txtDentalPlate2.Text = "X"
            If chkToothClean.CheckState = 1 Then .txtToothClean1.Text = "X"
            If chkInfo.CheckState = 1 Then .txtInfo1.Text = "X"
            If chkInstruct.CheckState = 1 Then .txtInstruction1.Text = "X"
            If chkTreatPlan.CheckState = 1 Then .txtTreatPlan1.Text = "X"

            .txtUS.Text = txtUS.Text
            Dim strNotes, CurrNotes As String
            Dim intNotes As Short, intPos As Integer
            ' Line breaks are turned into spaces so the notes can be word-wrapped into fixed-width
            ' report lines.
            strNotes = txtNotes.Text
            strNotes = Replace(strNotes, vbLf, " ")
            strNotes = Replace(strNotes, vbCr, " ")

            ' Fills report boxes txtNotes1 to txtNotes14, found by name in the Detail section.
            ' Text still left after the 14th line is not printed, and the loop exits early once
            ' the notes are used up.
            For intNotes = 1 To 14
                If strNotes = "" Then Exit For
                If intNotes = 1 Then
                    ' The first line holds at most 90 characters, and the following lines at most
                    ' 135.
                    If Len(strNotes) > 90 Then
                        CurrNotes = Mid(strNotes, 1, 90)
                        ' Reversing the string finds the last space in the chunk. If that space is
                        ' at position 86, it is at position 5 in the reversed string, so intPos =
                        ' 85 and the line keeps the 85 characters before it.
                        intPos = InStr(1, StrReverse(CurrNotes), " ", CompareMethod.Text)
                        If intPos <> 0 Then
                            intPos = 90 - intPos
                            CurrNotes = Mid(CurrNotes, 1, intPos)
                        Else
                            ' With no space in the chunk, the word is cut hard at 90 characters.
                            intPos = 90
                        End If
                        CType(.Detail.Controls.Item("txtNotes" & intNotes), DataDynamics.ActiveReports.TextBox).Text = CurrNotes
                        ' The rest starts just after the kept characters, so it begins at the
                        ' space; Trim drops that space before the next pass.
                        strNotes = Trim(Mid(strNotes, intPos + 1, Len(strNotes) - intPos))
                    Else
                        CType(.Detail.Controls.Item("txtNotes" & intNotes), DataDynamics.ActiveReports.TextBox).Text = strNotes
                        strNotes = ""
                    End If
                Else
                    ' Same wrapping as the first line, using a width of 135.
                    If Len(strNotes) > 135 Then
                        CurrNotes = Mid(strNotes, 1, 135)
                        intPos = InStr(1, StrReverse(CurrNotes), " ", CompareMethod.Text)
                        If intPos <> 0 Then
                            intPos = 135 - intPos
                            CurrNotes = Mid(CurrNotes, 1, intPos)
                        Else
                            intPos = 135
                        End If
                        CType(.Detail.Controls.Item("txtNotes" & intNotes), DataDynamics.ActiveReports.TextBox).Text = CurrNotes
                        strNotes = Trim(Mid(strNotes, intPos + 1, Len(strNotes) - intPos))
                    Else
                        CType(.Detail.Controls.Item("txtNotes" & intNotes), DataDynamics.ActiveReports.TextBox).Text = strNotes
                        strNotes = ""
                    End If
                End If

            Next


            ' The denture text boxes 0–2 go to the upper-jaw fields and 3–5 to the lower-jaw
            ' fields.
            .txtIndications.Text = txtIndic.Text
            .txtDPTypeUJ.Text = txtProtes.Item(0).Text
            .txtDPAgeUJ.Text = txtProtes.Item(1).Text
            .txtDPFunctionUJ.Text = txtProtes.Item(2).Text
            .txtDPTypeLJ.Text = txtProtes.Item(3).Text
            .txtDPAgeLJ.Text = txtProtes.Item(4).Text
            .txtDPFunctionLJ.Text = txtProtes.Item(5).Text
            ' txtTooth slots follow the GetIndex layout, with slots 0–15 for teeth 11–18 and then
            ' 21–28.
            .txtTooth11.Text = txtTooth.Item(0).Text
            .txtTooth12.Text = txtTooth.Item(1).Text
            .txtTooth13.Text = txtTooth.Item(2).Text
            .txtTooth14.Text = txtTooth.Item(3).Text
            .txtTooth15.Text = txtTooth.Item(4).Text
            .txtTooth16.Text = txtTooth.Item(5).Text
            .txtTooth17.Text = txtTooth.Item(6).Text
            .txtTooth18.Text = txtTooth.Item(7).Text
            .txtTooth21.Text = txtTooth.Item(8).Text
            .txtTooth22.Text = txtTooth.Item(9).Text
            .txtTooth23.Text = txtTooth.Item(10).Text
            .txtTooth24.Text = txtTooth.Item(11).Text
            .txtTooth25.Text = txtTooth.Item(12).Text
            .txtTooth26.Text = txtTooth.Item(13).Text
            .txtTooth27.Text = txtTooth.Item(14).Text
            .txtTooth28.Text = txtTooth.Item(15).Text

            ' Slots 16–31 run in reverse, from 48 down to 41 and then 38 down to 31, matching
            ' GetIndex.
            .txtTooth48.Text = txtTooth.Item(16).Text
            .txtTooth47.Text = txtTooth.Item(17).Text
            .txtTooth46.Text = txtTooth.Item(18).Text
            .txtTooth45.Text = txtTooth.Item(19).Text
            .txtTooth44.Text = txtTooth.Item(20).Text
            .txtTooth43.Text = txtTooth.Item(21).Text
            .txtTooth42.Text = txtTooth.Item(22).Text
            .txtTooth41.Text = txtTooth.Item(23).Text
            .txtTooth38.Text = txtTooth.Item(24).Text
            .txtTooth37.Text = txtTooth.Item(25).Text
            .txtTooth36.Text = txtTooth.Item(26).Text
            .txtTooth35.Text = txtTooth.Item(27).Text
            .txtTooth34.Text = txtTooth.Item(28).Text
            .txtTooth33.Text = txtTooth.Item(29).Text
            .txtTooth32.Text = txtTooth.Item(30).Text
            .txtTooth31.Text = txtTooth.Item(31).Text

            ' Printing is handed to the shared PrintUI routine with the Diagnostic print type.
            Call OPUS.UI.General.PrintUI.PrintReport(pr, OPUS.UI.General.PrintType.Diagnostic)
        End With


    End Sub
	''' <summary>
	''' Sets only the free-text inputs to read-only; the checkbox arrays are not changed here.
	''' </summary>
	Private Sub LockControlsInForm()
		txtUS.ReadOnly = True
		txtNotes.ReadOnly = True
		txtIndic.ReadOnly = True
		txtProtes.Item(0).ReadOnly = True
		txtProtes.Item(1).ReadOnly = True
		txtProtes.Item(2).ReadOnly = True
		txtProtes.Item(3).ReadOnly = True
		txtProtes.Item(4).ReadOnly = True
		txtProtes.Item(5).ReadOnly = True
		Dim intCount As Short
		' The range 0 to 31 covers all 32 tooth slots laid out by GetIndex.
		For intCount = 0 To 31
			txtTooth.Item(intCount).ReadOnly = True
		Next 
	End Sub
	
	
	''' <summary>
	''' Loads the button and checkbox captions from the resource table by numeric ID.
	''' </summary>
	Private Sub Translate()
		' If one LoadResString call raises an error, that assignment is skipped and its control
		' keeps its current caption, while the remaining captions are still loaded.
		On Error Resume Next
		chkPrint.Text = LoadResString(2334)
		cmdSave.Item(0).Text = LoadResString(8626)
		cmdSave.Item(1).Text = LoadResString(832)
		cmdCancel.Text = LoadResString(2916)

	End Sub

End Class
