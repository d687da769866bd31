' Event handlers for a claim form that creates, updates and prints insurance claims
' ("trygdregning"), picking the version-specific load, date-list and print routine from
' InsuranceSystem. OK creates a new claim when RegnID is 0 and updates the loaded one otherwise.
' With direct settlement and dates in lstDato, OK instead works through the dates one by one: it
' loads the date, creates and prints its claim, then refills the list. Lookup dialogs return their
' choice through shared globals (GLBString, GLBString2, GLBLong), which the handlers clear or save
' and restore around each call. Every create and update path is skipped while the global Stopp is
' True.
Partial Friend Class frmNOTrygdRegning
	Inherits OPUS.UI.General.frmBase

    Public WithEvents gbMerknad As OPUS.UI.General.OpusGroupBox
    Friend WithEvents txtMerknad As OPUS.UI.General.OpusTextBox
    Friend WithEvents btnGetDentalHygenistHpr As OPUS.UI.General.OpusButton
    Public WithEvents dtpHenvisningsDato As OPUS.UI.General.OpusDateTimePickerNullable
    Public WithEvents lblHenvisningsDato As OPUS.UI.General.OpusLabel
    Friend WithEvents lblGeneralMsgForm As OPUS.UI.General.OpusLabel

    ''' <summary>
    ''' Selects which numbered VisData, VisDatoer and SkrivNoTrygdRegning routine runs. Values not
    ''' listed in a Select do nothing there, and IS2009 and IS2010 share the 09 print routine.
    ''' </summary>
    Public InsuranceSystem As Norsk.OpusNInsuranceSystem
	
	''' <summary>
	''' RegnID 0 means no claim is loaded, so OK creates one; a positive RegnID makes OK update that
	''' claim and lets Print print it. SoknID is passed to VisIkkeOppgjortFordeling after each
	''' creation.
	''' </summary>
	Public RegnID, SoknID As Integer
	''' <summary>
	''' With True and dates listed in lstDato, OK runs the per-date batch. For Unknown and IS2007 it
	''' also limits printing of a new claim to m_RegnType 1, 9, 10, 11 and 12.
	''' </summary>
	Public DirekteOppgjor As Boolean
	''' <summary>
	''' Claim type passed to NyTrygdRegning, OppdaterTrygdRegning, VisType and VisData on every path
	''' except the per-date batch.
	''' </summary>
	Dim m_RegnType As Integer
	''' <summary>
	''' While False, changes in lstDekningsgrad and chkFrikort do not redraw the form through
	''' VisType and VisData.
	''' </summary>
	Dim bLoaded As Boolean
	''' <summary>
	''' Used in place of m_RegnType in the per-date batch, for VisData*, NyTrygdRegning and
	''' VisDatoer*.
	''' </summary>
	Dim m_Fordeling As Short
	''' <summary>
	''' Passed to the VisDatoer* routines when the date list is refilled after each batch claim.
	''' </summary>
	Dim UseFrikort As Boolean
	
	
	
	Private Sub chkNyPasient_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkNyPasient.CheckStateChanged
	End Sub
	
	''' <summary>
	''' Checking the extra-secretary box forces the one-secretary box on, so the extra box is never
	''' checked alone. This fires the handler below, which does nothing because the state is not 0.
	''' </summary>
	Private Sub chkTimeMedEkstraSekretær_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkTimeMedEkstraSekretær.CheckStateChanged
		If chkTimeMedEkstraSekretær.CheckState = System.Windows.Forms.CheckState.Checked Then
            chkTimeMedEnSekretær.CheckState = System.Windows.Forms.CheckState.Checked
		End If
	End Sub
	
	''' <summary>
	''' CheckState 0 is Unchecked. Clearing the one-secretary box clears the extra box too, which
	''' keeps the pairing rule from the handler above.
	''' </summary>
	Private Sub chkTimeMedEnSekretær_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkTimeMedEnSekretær.CheckStateChanged
		If chkTimeMedEnSekretær.CheckState = 0 Then
            chkTimeMedEkstraSekretær.CheckState = System.Windows.Forms.CheckState.Unchecked
		End If
	End Sub
	
	Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
		Me.Close()
	End Sub
	
	
	
	
	
	
	

	''' <summary>
	''' The diagnosis dialog hands back its choice through GLBString (diagnosis text) and GLBString2
	''' (code). Both are cleared first so a stale value cannot pass as a choice, and both must be
	''' non-empty before anything is copied.
	''' </summary>
	Private Sub cmdGetICD10_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdGetICD10.Click
		Dim frm_VelgDiagnose_definst As New frm_VelgDiagnose
		GLBString = ""
		GLBString2 = ""
		frm_VelgDiagnose_definst.ShowDialog()
		If GLBString <> "" And GLBString2 <> "" Then
			' Code that checks ICDUpdate sees False while the two text boxes are written, and True
			' again afterwards.
			ICDUpdate = False
            txtDiagnose.Text = GLBString
            txtICD10.Text = GLBString2
			ICDUpdate = True
		End If
		' The globals are cleared again so the next reader does not take this result as its own.
		GLBString = ""
		GLBString2 = ""
	End Sub

	Private Sub cmdTidlKommune_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdTidlKommune.Click
		Dim frm As frmSelect
		Dim KommuneID As Integer
		Dim sKommuneID, sKommuneName As String
		
		frm = New frmSelect
		frm.Text = "Hent kommune"
		frm.ShowDialog()
		' Only a positive SelectedID counts as a choice. Otherwise the text box is left as it was.
		KommuneID = frm.SelectedID
		sKommuneName = frm.SelectedName
		If KommuneID > 0 Then
            ' Pads the ID to four digits, for example 301 becomes "0301", to match the Kommunekode
            ' format. The pattern has no wildcards, so LIKE acts as an equality test.
            sKommuneID = Microsoft.VisualBasic.Compatibility.VB6.Format(CStr(KommuneID), "0000", FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1)
            sKommuneName = DataKonv.IkkeNull(sqlGet("SELECT DISTINCT Kommunenavn FROM Postadresseregister WHERE Kommunekode LIKE '" & sKommuneID & "'", True, Nothing))
            txtTidlKommune.Text = sKommuneName
		End If
	End Sub



	Private Sub cmdForrigeTannlege_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdForrigeTannlege.Click
		Dim saveGLBLong As Integer
        ' OpenSearchWindow reports the chosen actor by changing the global GLBLong. The old value
        ' is kept so a change can be detected and then restored.
        saveGLBLong = GLBLong

        Call OpenSearchWindow(eventSender, OPUS.Data.Main.ActorType.Tannlege, False, False, Nothing)
		' HentTL runs only when the value changed. Picking the same ID as the saved one therefore
		' loads nothing.
		If saveGLBLong <> GLBLong Then
			HentTL(GLBLong)
		End If
        ' Restores GLBLong so other code that reads it is not affected by this lookup.
        GLBLong = saveGLBLong
	End Sub

	Private Sub cmdGetEgenandelTK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdGetEgenandelTK.Click
		Dim saveGLBLong As Integer
        ' Same save, compare and restore pattern as cmdForrigeTannlege, but searches social
        ' insurance offices and loads the result with HentTK.
        saveGLBLong = GLBLong

        Call OpenSearchWindow(eventSender, OPUS.Data.Main.ActorType.SocialInsuranceOffice, False, False, Nothing)
		If saveGLBLong <> GLBLong Then
			HentTK(GLBLong)
		End If
        GLBLong = saveGLBLong
	End Sub
	Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
		Dim HPRNumber As String = txtHPR.Text
		' Partial settlement needs a numeric number: "3" passes, while an empty field or "a" shows
		' the warning and nothing is saved. And is not short-circuit, so IsNumeric is evaluated
		' even when the box is unchecked, with no effect on the result.
		If chkDeloppgjør.CheckState = System.Windows.Forms.CheckState.Checked And IsNumeric(txtDeloppgjørNummer.Text) = False Then
			Call OPUS.UI.General.UserMessage.ShowWarning(Me, "Du må angi et tall i feltet for deloppgjørsnummer")
		Else
			
			' RegnID 0 leads to the create paths. Any other value leads to OppdaterTrygdRegning on
			' the existing claim.
			If RegnID = 0 Then
				If DirekteOppgjor = True Then
                    If lstDato.Items.Count > 0 Then
                        If Stopp = False Then
                            ' The loop always handles the first remaining date. It ends when the
                            ' list becomes empty or a creation returns zero or less, so the refill
                            ' below has to drop dates that now have a claim; a refill that keeps
                            ' the date would process it again.
                            While lstDato.Items.Count > 0
                                lstDato.SelectedIndex = 0
                                ' Each date starts from RegnID 0, the same state as a single new
                                ' claim.
                                RegnID = 0

                                ' Loads the selected date's data into the form for the active
                                ' version. Every value outside IS2012 to IS2026, including IS2009
                                ' to IS2011, goes to VisData09.
                                Select Case InsuranceSystem
                                    Case Norsk.OpusNInsuranceSystem.IS2012
                                        VisData12(m_Fordeling, InsuranceSystem, lstDato.SelectedItem.ToString, True)
                                    Case Norsk.OpusNInsuranceSystem.IS2013
                                        VisData13(m_Fordeling, InsuranceSystem, lstDato.SelectedItem.ToString, True)
                                    Case Norsk.OpusNInsuranceSystem.IS2014
                                        VisData14(m_Fordeling, InsuranceSystem, lstDato.SelectedItem.ToString, True)
                                    Case Norsk.OpusNInsuranceSystem.IS2015
                                        VisData15(m_Fordeling, InsuranceSystem, lstDato.SelectedItem.ToString, True)
                                    Case Norsk.OpusNInsuranceSystem.IS2016
                                        VisData16(m_Fordeling, InsuranceSystem, lstDato.SelectedItem.ToString, True)
                                    Case Norsk.OpusNInsuranceSystem.IS2017
                                        VisData17(m_Fordeling, InsuranceSystem, lstDato.SelectedItem.ToString, True)
                                    Case Norsk.OpusNInsuranceSystem.IS2018
                                        VisData18(m_Fordeling, InsuranceSystem, lstDato.SelectedItem.ToString, True)
                                    Case Norsk.OpusNInsuranceSystem.IS2019
                                        VisData19(m_Fordeling, InsuranceSystem, lstDato.SelectedItem.ToString, True)
                                    Case Norsk.OpusNInsuranceSystem.IS2020
                                        VisData20(m_Fordeling, InsuranceSystem, lstDato.SelectedItem.ToString, True)
                                    Case Norsk.OpusNInsuranceSystem.IS2021
                                        VisData21(m_Fordeling, InsuranceSystem, lstDato.SelectedItem.ToString, True)
                                    Case Norsk.OpusNInsuranceSystem.IS2022
                                        VisData22(m_Fordeling, InsuranceSystem, lstDato.SelectedItem.ToString, True)
                                    Case Norsk.OpusNInsuranceSystem.IS2023
                                        VisData23(m_Fordeling, InsuranceSystem, lstDato.SelectedItem.ToString, True)
                                    Case Norsk.OpusNInsuranceSystem.IS2024
                                        VisData24(m_Fordeling, InsuranceSystem, lstDato.SelectedItem.ToString, True)
                                    Case Norsk.OpusNInsuranceSystem.IS2025
                                        VisData25(m_Fordeling, InsuranceSystem, lstDato.SelectedItem.ToString, True)
                                    Case Norsk.OpusNInsuranceSystem.IS2026
                                        VisData26(m_Fordeling, InsuranceSystem, lstDato.SelectedItem.ToString, True)
                                    Case Else
                                        VisData09(m_Fordeling, InsuranceSystem, lstDato.SelectedItem.ToString, True)
                                End Select
                                ' Lets the form repaint and process pending messages between steps
                                ' of a long batch.
                                System.Windows.Forms.Application.DoEvents()
                                ' If loading the date left the HPR field blank, the number read at
                                ' the start of the click is put back. This way each claim in the
                                ' batch uses the same HPR number.
                                If String.IsNullOrWhiteSpace(txtHPR.Text) Then txtHPR.Text = HPRNumber

                                RegnID = NyTrygdRegning(m_Fordeling, lstDato.SelectedItem.ToString, txtHPR.Text)
                                ' Only a positive ID is printed. Zero or less means no claim was
                                ' created for this date, and the batch stops there.
                                If RegnID > 0 Then
                                    ' The batch prints only for IS2009 to IS2026. For other values
                                    ' the claim is created but not printed here. The third
                                    ' argument is False here, while cmdPrint passes True.
                                    Select Case InsuranceSystem
                                        Case Norsk.OpusNInsuranceSystem.IS2009, Norsk.OpusNInsuranceSystem.IS2010
                                            Call Norsk.SkrivNoTrygdRegning09(RegnID, True, False, "")
                                        Case Norsk.OpusNInsuranceSystem.IS2011
                                            Call Norsk.SkrivNoTrygdRegning11(RegnID, True, False, "")
                                        Case Norsk.OpusNInsuranceSystem.IS2012
                                            Call Norsk.SkrivNoTrygdRegning12(RegnID, True, False, "")
                                        Case Norsk.OpusNInsuranceSystem.IS2013
                                            Call Norsk.SkrivNoTrygdRegning13(RegnID, True, False, "")
                                        Case Norsk.OpusNInsuranceSystem.IS2014
                                            Call Norsk.SkrivNoTrygdRegning14(RegnID, True, False, "")
                                        Case Norsk.OpusNInsuranceSystem.IS2015
                                            Call Norsk.SkrivNoTrygdRegning15(RegnID, True, False, "")
                                        Case Norsk.OpusNInsuranceSystem.IS2016
                                            Call Norsk.SkrivNoTrygdRegning16(RegnID, True, False, "")
                                        Case Norsk.OpusNInsuranceSystem.IS2017
                                            Call Norsk.SkrivNoTrygdRegning17(RegnID, True, False, "")
                                        Case Norsk.OpusNInsuranceSystem.IS2018
                                            Call Norsk.SkrivNoTrygdRegning18(RegnID, True, False, "")
                                        Case Norsk.OpusNInsuranceSystem.IS2019
                                            Call Norsk.SkrivNoTrygdRegning19(RegnID, True, False, "")
                                        Case Norsk.OpusNInsuranceSystem.IS2020
                                            Call Norsk.SkrivNoTrygdRegning20(RegnID, True, False, "")
                                        Case Norsk.OpusNInsuranceSystem.IS2021
                                            Call Norsk.SkrivNoTrygdRegning21(RegnID, True, False, "")
                                        Case Norsk.OpusNInsuranceSystem.IS2022
                                            Call Norsk.SkrivNoTrygdRegning22(RegnID, True, False, "")
                                        Case Norsk.OpusNInsuranceSystem.IS2023
                                            Call Norsk.SkrivNoTrygdRegning23(RegnID, True, False, "")
                                        Case Norsk.OpusNInsuranceSystem.IS2024
                                            Call Norsk.SkrivNoTrygdRegning24(RegnID, True, False, "")
                                        Case Norsk.OpusNInsuranceSystem.IS2025
                                            Call Norsk.SkrivNoTrygdRegning25(RegnID, True, False, "")
                                        Case Norsk.OpusNInsuranceSystem.IS2026
                                            Call Norsk.SkrivNoTrygdRegning26(RegnID, True, False, "")
                                    End Select
                                Else
                                    Exit While
                                End If

                                ' Refills lstDato for the next pass. IS2014 to IS2019 use
                                ' VisDatoer14, IS2020 to IS2026 use VisDatoer14and20, and all
                                ' other values use VisDatoer09.
                                Select Case InsuranceSystem
                                    Case Norsk.OpusNInsuranceSystem.IS2014, Norsk.OpusNInsuranceSystem.IS2015, Norsk.OpusNInsuranceSystem.IS2016, Norsk.OpusNInsuranceSystem.IS2017, Norsk.OpusNInsuranceSystem.IS2018, Norsk.OpusNInsuranceSystem.IS2019
                                        VisDatoer14(m_Fordeling, UseFrikort, "", True)
                                    Case Norsk.OpusNInsuranceSystem.IS2020, Norsk.OpusNInsuranceSystem.IS2021, Norsk.OpusNInsuranceSystem.IS2022, Norsk.OpusNInsuranceSystem.IS2023, Norsk.OpusNInsuranceSystem.IS2024, Norsk.OpusNInsuranceSystem.IS2025, Norsk.OpusNInsuranceSystem.IS2026
                                        VisDatoer14and20(m_Fordeling, UseFrikort, "")
                                    Case Else
                                        VisDatoer09(m_Fordeling, UseFrikort, "")
                                End Select
                                System.Windows.Forms.Application.DoEvents()
                            End While

                            ' The batch leaves RegnID at 0, so the next OK creates again instead
                            ' of updating the last claim. Print then reports nothing to print.
                            RegnID = 0

                            ' Refreshes the unsettled-distribution view for the current SoknID
                            ' once the batch has finished.
                            Call VisIkkeOppgjortFordeling(SoknID)
                        End If
                    Else
                        If Stopp = False Then
                            ' With direct settlement but no dates listed, one claim is created
                            ' from m_RegnType, with empty date and HPR arguments.
                            RegnID = NyTrygdRegning(m_RegnType, "", "")
                            If RegnID > 0 Then
                                Select Case InsuranceSystem
                                    ' Unknown and IS2007 use the unnumbered print routine, only
                                    ' for the listed types. For example, m_RegnType 2 is saved but
                                    ' not printed.
                                    Case Norsk.OpusNInsuranceSystem.Unknown, Norsk.OpusNInsuranceSystem.IS2007
                                        If DirekteOppgjor = True Then
                                            Select Case m_RegnType
                                                Case 1, 9, 10, 11, 12
                                                    Call Norsk.SkrivNoTrygdRegning(RegnID, True)
                                            End Select
                                        Else
                                            Call Norsk.SkrivNoTrygdRegning(RegnID, True)
                                        End If
                                    Case Norsk.OpusNInsuranceSystem.IS2008
                                        Call Norsk.SkrivNoTrygdRegning08(RegnID, True, False, "")
                                    Case Norsk.OpusNInsuranceSystem.IS2009
                                        Call Norsk.SkrivNoTrygdRegning09(RegnID, True, False, "")
                                    Case Norsk.OpusNInsuranceSystem.IS2010
                                        ' IS2010 uses the same print routine as IS2009.
                                        Call Norsk.SkrivNoTrygdRegning09(RegnID, True, False, "")
                                    Case Norsk.OpusNInsuranceSystem.IS2011
                                        Call Norsk.SkrivNoTrygdRegning11(RegnID, True, False, "")
                                    Case Norsk.OpusNInsuranceSystem.IS2012
                                        Call Norsk.SkrivNoTrygdRegning12(RegnID, True, False, "")
                                    Case Norsk.OpusNInsuranceSystem.IS2013
                                        Call Norsk.SkrivNoTrygdRegning13(RegnID, True, False, "")
                                    Case Norsk.OpusNInsuranceSystem.IS2014
                                        Call Norsk.SkrivNoTrygdRegning14(RegnID, True, False, "")
                                    Case Norsk.OpusNInsuranceSystem.IS2015
                                        Call Norsk.SkrivNoTrygdRegning15(RegnID, True, False, "")
                                    Case Norsk.OpusNInsuranceSystem.IS2016
                                        Call Norsk.SkrivNoTrygdRegning16(RegnID, True, False, "")
                                    Case Norsk.OpusNInsuranceSystem.IS2017
                                        Call Norsk.SkrivNoTrygdRegning17(RegnID, True, False, "")
                                    Case Norsk.OpusNInsuranceSystem.IS2018
                                        Call Norsk.SkrivNoTrygdRegning18(RegnID, True, False, "")
                                    Case Norsk.OpusNInsuranceSystem.IS2019
                                        Call Norsk.SkrivNoTrygdRegning19(RegnID, True, False, "")
                                    Case Norsk.OpusNInsuranceSystem.IS2020
                                        Call Norsk.SkrivNoTrygdRegning20(RegnID, True, False, "")
                                    Case Norsk.OpusNInsuranceSystem.IS2021
                                        Call Norsk.SkrivNoTrygdRegning21(RegnID, True, False, "")
                                    Case Norsk.OpusNInsuranceSystem.IS2022
                                        Call Norsk.SkrivNoTrygdRegning22(RegnID, True, False, "")
                                    Case Norsk.OpusNInsuranceSystem.IS2023
                                        Call Norsk.SkrivNoTrygdRegning23(RegnID, True, False, "")
                                    Case Norsk.OpusNInsuranceSystem.IS2024
                                        Call Norsk.SkrivNoTrygdRegning24(RegnID, True, False, "")
                                    Case Norsk.OpusNInsuranceSystem.IS2025
                                        Call Norsk.SkrivNoTrygdRegning25(RegnID, True, False, "")
                                    Case Norsk.OpusNInsuranceSystem.IS2026
                                        Call Norsk.SkrivNoTrygdRegning26(RegnID, True, False, "")
                                End Select
                            End If

                            ' Resets RegnID to 0 so the form stays in create mode after the claim
                            ' is saved and printed.
                            RegnID = 0

                            Call VisIkkeOppgjortFordeling(SoknID)
                        End If
                    End If
				Else
					' Without direct settlement, the same single-claim flow runs. On this path the
					' DirekteOppgjor test below is False, so Unknown and IS2007 claims are printed
					' for every m_RegnType.
					If Stopp = False Then
                        RegnID = NyTrygdRegning(m_RegnType, "", "")
                        If RegnID > 0 Then
                            Select Case InsuranceSystem
                                Case Norsk.OpusNInsuranceSystem.Unknown, Norsk.OpusNInsuranceSystem.IS2007
                                    If DirekteOppgjor = True Then
                                        Select Case m_RegnType
                                            Case 1, 9, 10, 11, 12
                                                Call Norsk.SkrivNoTrygdRegning(RegnID, True)
                                        End Select
                                    Else
                                        Call Norsk.SkrivNoTrygdRegning(RegnID, True)
                                    End If
                                Case Norsk.OpusNInsuranceSystem.IS2008
                                    Call Norsk.SkrivNoTrygdRegning08(RegnID, True, False, "")
                                Case Norsk.OpusNInsuranceSystem.IS2009
                                    Call Norsk.SkrivNoTrygdRegning09(RegnID, True, False, "")
                                Case Norsk.OpusNInsuranceSystem.IS2010
                                    Call Norsk.SkrivNoTrygdRegning09(RegnID, True, False, "")
                                Case Norsk.OpusNInsuranceSystem.IS2011
                                    Call Norsk.SkrivNoTrygdRegning11(RegnID, True, False, "")
                                Case Norsk.OpusNInsuranceSystem.IS2012
                                    Call Norsk.SkrivNoTrygdRegning12(RegnID, True, False, "")
                                Case Norsk.OpusNInsuranceSystem.IS2013
                                    Call Norsk.SkrivNoTrygdRegning13(RegnID, True, False, "")
                                Case Norsk.OpusNInsuranceSystem.IS2014
                                    Call Norsk.SkrivNoTrygdRegning14(RegnID, True, False, "")
                                Case Norsk.OpusNInsuranceSystem.IS2015
                                    Call Norsk.SkrivNoTrygdRegning15(RegnID, True, False, "")
                                Case Norsk.OpusNInsuranceSystem.IS2016
                                    Call Norsk.SkrivNoTrygdRegning16(RegnID, True, False, "")
                                Case Norsk.OpusNInsuranceSystem.IS2017
                                    Call Norsk.SkrivNoTrygdRegning17(RegnID, True, False, "")
                                Case Norsk.OpusNInsuranceSystem.IS2018
                                    Call Norsk.SkrivNoTrygdRegning18(RegnID, True, False, "")
                                Case Norsk.OpusNInsuranceSystem.IS2019
                                    Call Norsk.SkrivNoTrygdRegning19(RegnID, True, False, "")
                                Case Norsk.OpusNInsuranceSystem.IS2020
                                    Call Norsk.SkrivNoTrygdRegning20(RegnID, True, False, "")
                                Case Norsk.OpusNInsuranceSystem.IS2021
                                    Call Norsk.SkrivNoTrygdRegning21(RegnID, True, False, "")
                                Case Norsk.OpusNInsuranceSystem.IS2022
                                    Call Norsk.SkrivNoTrygdRegning22(RegnID, True, False, "")
                                Case Norsk.OpusNInsuranceSystem.IS2023
                                    Call Norsk.SkrivNoTrygdRegning23(RegnID, True, False, "")
                                Case Norsk.OpusNInsuranceSystem.IS2024
                                    Call Norsk.SkrivNoTrygdRegning24(RegnID, True, False, "")
                                Case Norsk.OpusNInsuranceSystem.IS2025
                                    Call Norsk.SkrivNoTrygdRegning25(RegnID, True, False, "")
                                Case Norsk.OpusNInsuranceSystem.IS2026
                                    Call Norsk.SkrivNoTrygdRegning26(RegnID, True, False, "")
                            End Select
                        End If

                        ' Same reset as on the other create paths. A new claim never stays loaded
                        ' in RegnID.
                        RegnID = 0

                        Call VisIkkeOppgjortFordeling(SoknID)
                    End If
				End If
			Else
				' An existing claim is only updated here, not printed. RegnID keeps its value, so
				' Print can still be used afterwards.
				If Stopp = False Then
					Call OppdaterTrygdRegning(m_RegnType, RegnID)
				End If
			End If
		End If
	End Sub

	Private Sub cmdPrint_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPrint.Click
		
		' Prints the loaded claim, or warns when RegnID is 0 or less, which is the state after any
		' OK that created claims. Unlike OK, Unknown and IS2007 are printed for every claim type,
		' and enum values not listed are ignored without a message.
		If RegnID > 0 Then
			Select Case InsuranceSystem
				Case Norsk.OpusNInsuranceSystem.Unknown, Norsk.OpusNInsuranceSystem.IS2007
					Call Norsk.SkrivNoTrygdRegning(RegnID, True)
				Case Norsk.OpusNInsuranceSystem.IS2008
					Call Norsk.SkrivNoTrygdRegning08(RegnID, True, True, "")
				Case Norsk.OpusNInsuranceSystem.IS2009
					Call Norsk.SkrivNoTrygdRegning09(RegnID, True, True, "")
				Case Norsk.OpusNInsuranceSystem.IS2010
					Call Norsk.SkrivNoTrygdRegning09(RegnID, True, True, "")
				Case Norsk.OpusNInsuranceSystem.IS2011
					Call Norsk.SkrivNoTrygdRegning11(RegnID, True, True, "")
				Case Norsk.OpusNInsuranceSystem.IS2012
					Call Norsk.SkrivNoTrygdRegning12(RegnID, True, True, "")
				Case Norsk.OpusNInsuranceSystem.IS2013
					Call Norsk.SkrivNoTrygdRegning13(RegnID, True, True, "")
				Case Norsk.OpusNInsuranceSystem.IS2014
					Call Norsk.SkrivNoTrygdRegning14(RegnID, True, True, "")
				Case Norsk.OpusNInsuranceSystem.IS2015
					Call Norsk.SkrivNoTrygdRegning15(RegnID, True, True, "")
				Case Norsk.OpusNInsuranceSystem.IS2016
					Call Norsk.SkrivNoTrygdRegning16(RegnID, True, True, "")
				Case Norsk.OpusNInsuranceSystem.IS2017
					Call Norsk.SkrivNoTrygdRegning17(RegnID, True, True, "")
				Case Norsk.OpusNInsuranceSystem.IS2018
					Call Norsk.SkrivNoTrygdRegning18(RegnID, True, True, "")
				Case Norsk.OpusNInsuranceSystem.IS2019
					Call Norsk.SkrivNoTrygdRegning19(RegnID, True, True, "")
				Case Norsk.OpusNInsuranceSystem.IS2020
					Call Norsk.SkrivNoTrygdRegning20(RegnID, True, True, "")
				Case Norsk.OpusNInsuranceSystem.IS2021
					Call Norsk.SkrivNoTrygdRegning21(RegnID, True, True, "")
				Case Norsk.OpusNInsuranceSystem.IS2022
					Call Norsk.SkrivNoTrygdRegning22(RegnID, True, True, "")
				Case Norsk.OpusNInsuranceSystem.IS2023
					Call Norsk.SkrivNoTrygdRegning23(RegnID, True, True, "")
				Case Norsk.OpusNInsuranceSystem.IS2024
					Call Norsk.SkrivNoTrygdRegning24(RegnID, True, True, "")
				Case Norsk.OpusNInsuranceSystem.IS2025
					Call Norsk.SkrivNoTrygdRegning25(RegnID, True, True, "")
				Case Norsk.OpusNInsuranceSystem.IS2026
					Call Norsk.SkrivNoTrygdRegning26(RegnID, True, True, "")
			End Select
		Else
            Call OPUS.UI.General.UserMessage.ShowWarning(Me, "Intet å skrive ut")
		End If
	End Sub

	''' <summary>
	''' After load, a coverage-level change first reapplies the claim type through VisType and then
	''' reloads the data with VisData, both with m_RegnType.
	''' </summary>
	Private Sub lstDekningsgrad_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstDekningsgrad.SelectedIndexChanged
		If bLoaded = True Then
			VisType(m_RegnType)
			VisData(m_RegnType)
		End If
	End Sub

	Private Sub chkFrikort_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkFrikort.CheckStateChanged
		' chkFrikort is a control array. GetIndex finds which box raised the event, but every box
		' triggers the same redraw.
		Dim Index As Integer = chkFrikort.GetIndex(eventSender)
		If bLoaded = True Then
			VisType(m_RegnType)
			VisData(m_RegnType)
		End If
	End Sub

	Private Sub frmNOTrygdRegning_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		' Hiding the form first means LoadForm runs before any part of the form is shown.
		Me.Visible = False
        LoadForm()
    End Sub

End Class
