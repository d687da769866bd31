' Left out: members moved unchanged out of frmDKDiagnostic.*.vb; each waits for what its note names (the print: rptDKDiagnostic's
' tooth fields are Labels in its first-commit declarations, which have no Image; PrintType.Diagnostic stands nowhere).
' Re-checked s7-T (with today's forms in): 2 wait, none compiles yet; first errors: PrintDiagnostic: BC30456 'Image' is not a member of 'Label'; cmdSave_Click: BC30451 'PrintDiagnostic' is not declared.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Imports OPUS.UI.General
Partial Friend Class frmDKDiagnostic
    Inherits OPUS.UI.General.frmBase
    ' From frmDKDiagnostic.4.vb: BC30456 'Image' is not a member of 'Label' (rptDKDiagnostic's Tooth11..48); 'Diagnostic' is not a member of 'PrintType'
    ''' <summary>
    ''' Fills rptDKDiagnostic from the form's current contents and prints it as the Diagnostic print
    ''' type. Patient fields come from objPas, and the date is dtmDate in GLBDateFormat.
    ''' </summary>
    Public Sub PrintDiagnostic()
        Dim pr As New rptDKDiagnostic()
        With pr

            .txtDentist.Text = FinnInitialer(lngBID)
            .txtLastName.Text = objPas.PasENavn
            .txtFirstName.Text = objPas.PasFNavn
            .txtSSN.Text = DKCreateCPR(DataKonv.IkkeNull(objPas.PasFDato), DataKonv.IkkeNull(objPas.PasPersNr))
            .txtDate.Text = VB6.Format(dtmDate, GLBDateFormat)

            ' ToothP is indexed by the tooth number itself. txtTooth is different and uses the 0
            ' to 31 order from GetIndex.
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

            ' Only state 1 (Checked) prints an X, so an Indeterminate box prints nothing here even
            ' though the Get functions count it as chosen. Boxes that are not checked leave the
            ' report field unchanged.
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
            strNotes = txtNotes.Text
            ' Line breaks become spaces, so only the width rule below decides where a report line
            ' ends.
            strNotes = Replace(strNotes, vbLf, " ")
            strNotes = Replace(strNotes, vbCr, " ")

            ' The report has 14 note lines, and any text that does not fit in them is not printed.
            For intNotes = 1 To 14
                If strNotes = "" Then Exit For
                If intNotes = 1 Then
                    If Len(strNotes) > 90 Then
                        CurrNotes = Mid(strNotes, 1, 90)
                        ' The reversed search finds the last space inside the 90-character chunk,
                        ' so the line ends just before that space. Example: a space at position 85
                        ' is found at reversed position 6, which gives intPos = 84 and an
                        ' 84-character line.
                        intPos = InStr(1, StrReverse(CurrNotes), " ", CompareMethod.Text)
                        If intPos <> 0 Then
                            intPos = 90 - intPos
                            CurrNotes = Mid(CurrNotes, 1, intPos)
                        End If
                        ' Report boxes are looked up by name, so the Detail section must hold
                        ' controls named txtNotes1 to txtNotes14.
                        CType(.Detail.Controls.Item("txtNotes" & intNotes), DataDynamics.ActiveReports.TextBox).Text = CurrNotes
                        ' The remainder starts right after the cut, and Trim drops the space the
                        ' line broke on.
                        strNotes = Trim(Mid(strNotes, intPos + 1, Len(strNotes) - intPos))
                    Else
                        CType(.Detail.Controls.Item("txtNotes" & intNotes), DataDynamics.ActiveReports.TextBox).Text = strNotes
                        strNotes = ""
                    End If
                Else
                    If Len(strNotes) > 135 Then
                        CurrNotes = Mid(strNotes, 1, 135)
                        intPos = InStr(1, StrReverse(CurrNotes), " ", CompareMethod.Text)
                        If intPos <> 0 Then
                            intPos = 135 - intPos
                            CurrNotes = Mid(CurrNotes, 1, intPos)
                        End If
                        CType(.Detail.Controls.Item("txtNotes" & intNotes), DataDynamics.ActiveReports.TextBox).Text = CurrNotes
                        strNotes = Trim(Mid(strNotes, intPos + 1, Len(strNotes) - intPos))
                    Else
                        CType(.Detail.Controls.Item("txtNotes" & intNotes), DataDynamics.ActiveReports.TextBox).Text = strNotes
                        strNotes = ""
                    End If
                End If

            Next


            .txtIndications.Text = txtIndic.Text
            ' txtProtes 0 to 2 fill the UJ fields and 3 to 5 fill the LJ fields, each in the order
            ' type, age, function.
            .txtDPTypeUJ.Text = txtProtes.Item(0).Text
            .txtDPAgeUJ.Text = txtProtes.Item(1).Text
            .txtDPFunctionUJ.Text = txtProtes.Item(2).Text
            .txtDPTypeLJ.Text = txtProtes.Item(3).Text
            .txtDPAgeLJ.Text = txtProtes.Item(4).Text
            .txtDPFunctionLJ.Text = txtProtes.Item(5).Text
            ' The upper arch uses GetIndex order: indexes 0 to 7 are teeth 11 to 18, and 8 to 15
            ' are teeth 21 to 28.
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

            ' Lower arch indexes 16 to 23 are teeth 48 down to 41, and 24 to 31 are teeth 38 down
            ' to 31, as in GetIndex.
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

            Call OPUS.UI.General.PrintUI.PrintReport(pr, OPUS.UI.General.PrintType.Diagnostic)
        End With


    End Sub

    ' From frmDKDiagnostic.2.vb: BC30451 'PrintDiagnostic' (waits above)
	''' <summary>
	''' Index 0 is Save. Index 1 is the print-only button shown when DontShowSave is set.
	''' </summary>
	Private Sub cmdSave_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSave.Click
		Dim Index As Short = cmdSave.GetIndex(eventSender)
		
        Select Case Index
            Case 0
                ' Saving comes first. If SaveData throws, printing and Close are not reached and
                ' the form stays open.
                SaveData()
                ' The print tick box only matters when saving. The print-only button always
                ' prints.
                If chkPrint.CheckState = System.Windows.Forms.CheckState.Checked Then
                    PrintDiagnostic()
                End If
                Me.Close()
            Case 1
                PrintDiagnostic()
                Me.Close()
        End Select
	End Sub

End Class
