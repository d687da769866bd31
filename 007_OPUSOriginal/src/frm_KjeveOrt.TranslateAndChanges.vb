' Fills the form's captions from resource strings, ticks the matching chkKlinisk_Ovf,
' chkModell_Ovf or chkRontgen_Ovf checkbox when a linked text box or combo changes, fills
' cboKlinisk_KryssSaks, and loads Facad data into a combo, two text boxes, a grid and a picture
' box. The combo handlers return early while bLoading is True, so values set in code during
' loading tick nothing; the text-box handlers have no such check. On the Facad path,
' CallFacadAppToGenerateXML produces a file, LoadFacadXML parses it into fcHelper, and
' DataBindCboAndTxtToFacad binds the result. cboFacadTracings_SelectedIndexChanged then reads
' fcHelper for the chosen tracing, so fcHelper must be set before that combo gets a data source.
Partial Friend Class frm_KjeveOrt
	Inherits OPUS.UI.General.frmBase

	''' <summary>
	''' With On Error Resume Next, any assignment below that throws is skipped and the rest still
	''' run, so one failing caption leaves that control's text unchanged and does not stop the
	''' others.
	''' </summary>
	Private Sub Translate()
		'==================================================================================
		' Oversetter alle kontroller, menyvalg og tekster i dette skjemaet
		' Hvis tekst inneholder tilgangskoder for menyvalg, må det settes inn (&) foran
		' den bokstaven som skal være tilgangstast, f. eks: "&Fil"
		'
		'**********************************************************************************
		'VB-6 KONVERT

		On Error Resume Next

		'----- Form ------
		Me.Text = UpgradeSupport.LoadResString(5801)

		'------- Knapper -------
		cmdNew.Text = UpgradeSupport.LoadResString(14)
		cmdSave.Text = UpgradeSupport.LoadResString(3)
		cmdClose.Text = UpgradeSupport.LoadResString(2)

		'----- Labels og rammer ------
		ssTab.TabPages(0).Text = UpgradeSupport.LoadResString(5802)
		ssTab.TabPages(1).Text = UpgradeSupport.LoadResString(5803)
		ssTab.TabPages(2).Text = UpgradeSupport.LoadResString(5804)
		ssTab.TabPages(3).Text = UpgradeSupport.LoadResString(5806)
		ssTab.TabPages(4).Text = UpgradeSupport.LoadResString(5807)
		ssTab.TabPages(5).Text = UpgradeSupport.LoadResString(5808)
		ssTab.TabPages(6).Text = UpgradeSupport.LoadResString(5809)
		ssTab.TabPages(7).Text = UpgradeSupport.LoadResString(5810)

		' Id 5811 is shared by every text-fetch button on all tabs, so changing that one resource
		' relabels all of them together.
		cmdKasus_TLTekster.Text = UpgradeSupport.LoadResString(5811) 'TilbakemeldingsTekster
		Frame15.Text = UpgradeSupport.LoadResString(5812) 'Tilbakemelding
		Frame14.Text = UpgradeSupport.LoadResString(5813) 'Kommentarer
		cmdKlinisk1_HentTekst.Text = UpgradeSupport.LoadResString(5811) 'Henter teksten fra alt i Innledende
		Frame4.Text = UpgradeSupport.LoadResString(5814)
		cmdKlinisk_Tekster.Text = UpgradeSupport.LoadResString(5811)
		Label22.Text = UpgradeSupport.LoadResString(5815) 'Bittrelasjon:
		Label21.Text = UpgradeSupport.LoadResString(5816) 'ovf
		Label20.Text = UpgradeSupport.LoadResString(5817) 'Til hvilken side?
		Label19.Text = UpgradeSupport.LoadResString(5818) 'Troverdighet:
		Label18.Text = UpgradeSupport.LoadResString(5819) 'Pasientmotivasjon:
		Label17.Text = UpgradeSupport.LoadResString(5820) 'Allmenntilstand:
		Frame16.Text = UpgradeSupport.LoadResString(5821) 'Kognitiv utvikling:
		Label14.Text = UpgradeSupport.LoadResString(5822) 'Nivå
		Frame5.Text = UpgradeSupport.LoadResString(5823)
		Frame10.Text = UpgradeSupport.LoadResString(5824) 'Karies:
		optKlinisk_Karies(2).Text = UpgradeSupport.LoadResString(5825) 'Utbredt
		optKlinisk_Karies(1).Text = UpgradeSupport.LoadResString(5826) 'Moderat
		optKlinisk_Karies(0).Text = UpgradeSupport.LoadResString(5827) 	  'Liten
		Frame11.Text = UpgradeSupport.LoadResString(5828) 'Munnhygiene:
		' Hyg and Koop use the same ids 5829 to 5831 for the same indexes (0 gets 5829, 2 gets
		' 5831), even though Koop is assigned in reverse order. Karies runs the other way, with
		' index 0 getting 5827.
		optKlinisk_Hyg(0).Text = UpgradeSupport.LoadResString(5829) 'God
		optKlinisk_Hyg(1).Text = UpgradeSupport.LoadResString(5830) 'Moderat
		optKlinisk_Hyg(2).Text = UpgradeSupport.LoadResString(5831) 'Dårlig
		Frame12.Text = UpgradeSupport.LoadResString(5832) 'Kooperasjon:
		optKlinisk_Koop(2).Text = UpgradeSupport.LoadResString(5831) 'Dårlig
		optKlinisk_Koop(1).Text = UpgradeSupport.LoadResString(5830) 'Moderat
		optKlinisk_Koop(0).Text = UpgradeSupport.LoadResString(5829) 'God
		Frame3.Text = UpgradeSupport.LoadResString(5833) 'Bittfunksj Tanns TMJ
		' The Ja and Nei ids 5834 and 5835 are reused for chkModell_Tvang on the model tab, so
		' both checkbox pairs always show the same words.
		chkKlinisk_Tvang(0).Text = UpgradeSupport.LoadResString(5834) 'Ja
		chkKlinisk_Tvang(1).Text = UpgradeSupport.LoadResString(5835) 'Nei
		Label5.Text = UpgradeSupport.LoadResString(5836) 'Tvang ved:
		Label6.Text = UpgradeSupport.LoadResString(5837) 'Ved:
		Label7.Text = UpgradeSupport.LoadResString(5838) 'Retning:
		Label8.Text = UpgradeSupport.LoadResString(5839) 'Beskrivelse
		Label9.Text = UpgradeSupport.LoadResString(5840) 'Tanning:
		Label10.Text = UpgradeSupport.LoadResString(5841) 'Brukeren:
		Label12.Text = UpgradeSupport.LoadResString(5842) 'Symptomer:
		Label13.Text = UpgradeSupport.LoadResString(5843) 'Beskrivelse
		Label66.Text = UpgradeSupport.LoadResString(5844) 'Klikk
		Label11.Text = UpgradeSupport.LoadResString(5845) 'Bit
		Label4.Text = UpgradeSupport.LoadResString(5846) 'Tanngnissing:
		Label45.Text = UpgradeSupport.LoadResString(5848) 'Periode:
		Label46.Text = UpgradeSupport.LoadResString(5849) 'Fastsett:

		Frame6.Text = UpgradeSupport.LoadResString(5806)
		chkModell_Tvang(0).Text = UpgradeSupport.LoadResString(5834) 'Ja
		chkModell_Tvang(1).Text = UpgradeSupport.LoadResString(5835) 'Nei
		Label24.Text = UpgradeSupport.LoadResString(5848) 'Periode:
		Label25.Text = UpgradeSupport.LoadResString(5839) 'Beskrivelse
		Label26.Text = UpgradeSupport.LoadResString(5815) 'Bittrelasjon
		Label27.Text = UpgradeSupport.LoadResString(5836) 'Tvang ved:
		Label28.Text = UpgradeSupport.LoadResString(5837) 'Ved:
		Label29.Text = UpgradeSupport.LoadResString(5838) 'Retning:
		Label30.Text = UpgradeSupport.LoadResString(5840) 'Tanning:
		Label31.Text = UpgradeSupport.LoadResString(5841) 'Brukeren:
		Label51.Text = UpgradeSupport.LoadResString(5847) 'Fastsett:
		cmdModell_Tekster.Text = UpgradeSupport.LoadResString(5811)
		cmdModell_HentKlinisk.Text = UpgradeSupport.LoadResString(5854) 'Hent opplysninger fra klinisk
		Frame7.Text = UpgradeSupport.LoadResString(5807)
		Label33.Text = UpgradeSupport.LoadResString(5855) 'Innledende
		Label34.Text = UpgradeSupport.LoadResString(5856) 'Modeller
		Label35.Text = UpgradeSupport.LoadResString(5857) 'Rontgen
		Label36.Text = UpgradeSupport.LoadResString(5858) 'Profil
		Label37.Text = UpgradeSupport.LoadResString(5859) 'Behandlingsplan
		Label38.Text = UpgradeSupport.LoadResString(5860) 'Kasus
		Label39.Text = UpgradeSupport.LoadResString(5861) 'Bilder
		Label40.Text = UpgradeSupport.LoadResString(5862) 'Funksjonsanalyse
		Label44.Text = UpgradeSupport.LoadResString(5863) 'Tekniske Analyser
		cmdRontgen_Tekster.Text = UpgradeSupport.LoadResString(5811)
		Frame9.Text = UpgradeSupport.LoadResString(5808)
		cmdProfil_Endre.Text = UpgradeSupport.LoadResString(5949) 'Endre
		cmdProfil_Lagre.Text = UpgradeSupport.LoadResString(42) 'Lagre
		cmdSave2.Text = UpgradeSupport.LoadResString(2009) 'Lagre verdiene i fanen "Profil"
		cmdProfil_SettStandard.Text = UpgradeSupport.LoadResString(5864)
		Label61.Text = UpgradeSupport.LoadResString(5865) 'Hentet fra:
		cmdDFP.Text = UpgradeSupport.LoadResString(5866)
		cmdProfil_Tekster.Text = UpgradeSupport.LoadResString(5811)
		Frame13.Text = UpgradeSupport.LoadResString(5809)
		cmdFunk_Tekster.Text = UpgradeSupport.LoadResString(5811)
		Frame8.Text = UpgradeSupport.LoadResString(5862) 'Funksjonsanalyse
		Label3.Text = UpgradeSupport.LoadResString(5868) 'XX Tekster:
		cmdBeh_Tekster.Text = UpgradeSupport.LoadResString(5811)
		cmdKasus_TilbakemeldF.Text = UpgradeSupport.LoadResString(5870) 'Kopier til forbedring
		cmdKasus_Tilbakemeld.Text = UpgradeSupport.LoadResString(5951) 'Endre
		cmdKasus_Tekster.Text = UpgradeSupport.LoadResString(5811)
		cmdOverfor.Text = UpgradeSupport.LoadResString(5871) 'Overfør
		cmdOverfor2.Text = UpgradeSupport.LoadResString(5948) 'Hent fra tidligere
		cmdKasus_Standard.Text = UpgradeSupport.LoadResString(5872) 'Setter teksten til standard
		cmdKasus_Analyse.Text = UpgradeSupport.LoadResString(5873)
		Frame2.Text = UpgradeSupport.LoadResString(5813) 'komentarer
		Frame1.Text = UpgradeSupport.LoadResString(5812) 'Tilbakemelding
		' Resource 9 is placed on eight separate labels, one per tab section.
		Label56.Text = UpgradeSupport.LoadResString(9) 'Ok
		Label2.Text = UpgradeSupport.LoadResString(9) 'Ok
		Label23.Text = UpgradeSupport.LoadResString(9) 'Ok
		Label32.Text = UpgradeSupport.LoadResString(9) 'Ok
		Label41.Text = UpgradeSupport.LoadResString(9) 'Ok
		Label42.Text = UpgradeSupport.LoadResString(9) 'Ok
		Label43.Text = UpgradeSupport.LoadResString(9) 'Ok
		Label1.Text = UpgradeSupport.LoadResString(9) 'Ok
		' The caption joins two resources with a space: resource 88 followed by 5802, the first
		' tab's title.
		cmdPrintKasus.Text = UpgradeSupport.LoadResString(88) & " " & UpgradeSupport.LoadResString(5802) 'Utskrift av kasus
		' The caption is two tooth names joined by a colon; for example, 16 and 46 give
		' GetToothName(16), then ":", then GetToothName(46). Labels 47/52, 48/53, 49/54 and 50/55
		' are pairs that receive identical text, one label of each pair per tab.
		Label47.Text = JOURNAL1.GetToothName(16) & ":" & JOURNAL1.GetToothName(46)
		Label52.Text = JOURNAL1.GetToothName(16) & ":" & JOURNAL1.GetToothName(46)
		Label48.Text = JOURNAL1.GetToothName(13) & ":" & JOURNAL1.GetToothName(43)
		Label53.Text = JOURNAL1.GetToothName(13) & ":" & JOURNAL1.GetToothName(43)
		Label49.Text = JOURNAL1.GetToothName(23) & ":" & JOURNAL1.GetToothName(33)
		Label54.Text = JOURNAL1.GetToothName(23) & ":" & JOURNAL1.GetToothName(33)
		Label50.Text = JOURNAL1.GetToothName(26) & ":" & JOURNAL1.GetToothName(36)
		Label55.Text = JOURNAL1.GetToothName(26) & ":" & JOURNAL1.GetToothName(36)
		Label16.Text = UpgradeSupport.LoadResString(5847)
		Label57.Text = UpgradeSupport.LoadResString(5965) 'Pleie  og hygiene
		Label58.Text = UpgradeSupport.LoadResString(5966) 'Munnhydieme
		Label59.Text = UpgradeSupport.LoadResString(5967) 'Behandlingsforhold
		Label60.Text = UpgradeSupport.LoadResString(5968) 'Annet
		Label65.Text = UpgradeSupport.LoadResString(5847)
		Label62.Text = UpgradeSupport.LoadResString(5965) 'Pleie  og hygiene
		Label64.Text = UpgradeSupport.LoadResString(5967) 'Behandlingsforhold
		Label15.Text = UpgradeSupport.LoadResString(5966) 'Munnhygiene
		Label63.Text = UpgradeSupport.LoadResString(5968) 'Annet
		' Indexes 4 and 5 take ids 9346 and 9345, the reverse of index order, so the resource
		' number does not follow the checkbox index here.
		chkPasientVane(0).Text = UpgradeSupport.LoadResString(9341) 'Perioder
		chkPasientVane(1).Text = UpgradeSupport.LoadResString(9342) 'Clicktvang
		chkPasientVane(2).Text = UpgradeSupport.LoadResString(9343) 'Bittkraft
		chkPasientVane(3).Text = UpgradeSupport.LoadResString(9344) 'Skjevhet i kraftfordeling
		chkPasientVane(4).Text = UpgradeSupport.LoadResString(9346) 'Foretrekk snitt
		chkPasientVane(5).Text = UpgradeSupport.LoadResString(9345) 'Tanngnissing

	End Sub
	''' <summary>
	''' Maps a txtKlinisk index to a chkKlinisk_Ovf index that is not always the same number.
	''' Indexes 0, 1 and 15 map to themselves, 2 to 4 map to 5 to 7, 5 to 7 map to 10 to 12, and 10
	''' maps to 14. Index 8 calls SjekkPasientVane instead, and any other index does nothing. There
	''' is no bLoading test, so text set in code also ticks the box.
	''' </summary>
	Private Sub txtKlinisk_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtKlinisk.TextChanged
		Dim Index As Short = txtKlinisk.GetIndex(eventSender)


		' Example: editing txtKlinisk(3) falls into Case 3 and ticks chkKlinisk_Ovf(6).
		Select Case Index

			Case 15
				chkKlinisk_Ovf(15).CheckState = System.Windows.Forms.CheckState.Checked
			Case 0
				chkKlinisk_Ovf(0).CheckState = System.Windows.Forms.CheckState.Checked
			Case 1
				chkKlinisk_Ovf(1).CheckState = System.Windows.Forms.CheckState.Checked
			Case 2
				chkKlinisk_Ovf(5).CheckState = System.Windows.Forms.CheckState.Checked
			Case 3
				chkKlinisk_Ovf(6).CheckState = System.Windows.Forms.CheckState.Checked
			Case 4
				chkKlinisk_Ovf(7).CheckState = System.Windows.Forms.CheckState.Checked
			Case 5
				chkKlinisk_Ovf(10).CheckState = System.Windows.Forms.CheckState.Checked
			Case 6
				chkKlinisk_Ovf(11).CheckState = System.Windows.Forms.CheckState.Checked
			Case 7
				chkKlinisk_Ovf(12).CheckState = System.Windows.Forms.CheckState.Checked
			Case 8
				SjekkPasientVane()
			Case 10
				chkKlinisk_Ovf(14).CheckState = System.Windows.Forms.CheckState.Checked
		End Select
	End Sub


	''' <summary>
	''' Checkbox index 2 is not reachable from txtKlinisk, so this separate text box owns it.
	''' </summary>
	Private Sub txtKlinisk_KryssSaks_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtKlinisk_KryssSaks.TextChanged
		chkKlinisk_Ovf(2).CheckState = System.Windows.Forms.CheckState.Checked
	End Sub


	''' <summary>
	''' Likewise, checkbox index 3 belongs only to this text box.
	''' </summary>
	Private Sub txtKlinisk_Tvang_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtKlinisk_Tvang.TextChanged
		chkKlinisk_Ovf(3).CheckState = System.Windows.Forms.CheckState.Checked
	End Sub


	''' <summary>
	''' Indexes below 5 map to the same checkbox, and 5 and above shift up by one, leaving
	''' chkRontgen_Ovf(5) to cboRontgen_Res. Example: txtRontgen(5) ticks chkRontgen_Ovf(6).
	''' </summary>
	Private Sub txtRontgen_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtRontgen.TextChanged
		Dim Index As Short = txtRontgen.GetIndex(eventSender)
		If Index < 5 Then
			chkRontgen_Ovf(Index).CheckState = System.Windows.Forms.CheckState.Checked
		Else
			chkRontgen_Ovf(Index + 1).CheckState = System.Windows.Forms.CheckState.Checked
		End If
	End Sub


	Private Sub cboRontgen_Res_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboRontgen_Res.SelectedIndexChanged
		' The bLoading guard keeps selections made while the form fills in stored values from
		' marking the field as changed.
		If bLoading = True Then
			Exit Sub
		End If
		chkRontgen_Ovf(5).CheckState = System.Windows.Forms.CheckState.Checked
	End Sub


	Private Sub cboModell_Angle_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboModell_Angle.SelectedIndexChanged
		If bLoading = True Then
			Exit Sub
		End If
		chkModell_Ovf(0).CheckState = System.Windows.Forms.CheckState.Checked
	End Sub


	''' <summary>
	''' Several model text boxes share one checkbox. Indexes 1 and 2 tick 1, indexes 3 and 4 tick 2,
	''' 5 ticks 3, and 0, 6, 7 and 8 map to themselves. Checkbox 0 is also ticked by
	''' cboModell_Angle, and 6 and 7 by cboModell_Plass, so one tick does not identify which control
	''' changed.
	''' </summary>
	Private Sub txtModell_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtModell.TextChanged
		Dim Index As Short = txtModell.GetIndex(eventSender)
		Select Case Index
			Case 1, 2
				chkModell_Ovf(1).CheckState = System.Windows.Forms.CheckState.Checked
			Case 3, 4
				chkModell_Ovf(2).CheckState = System.Windows.Forms.CheckState.Checked
			Case 5
				chkModell_Ovf(3).CheckState = System.Windows.Forms.CheckState.Checked
			Case 6
				chkModell_Ovf(6).CheckState = System.Windows.Forms.CheckState.Checked
			Case 7
				chkModell_Ovf(7).CheckState = System.Windows.Forms.CheckState.Checked
			Case 8
				chkModell_Ovf(8).CheckState = System.Windows.Forms.CheckState.Checked
			Case 0
				chkModell_Ovf(0).CheckState = System.Windows.Forms.CheckState.Checked
		End Select
	End Sub


	Private Sub cboModell_TannRel_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboModell_TannRel.SelectedIndexChanged
		Dim Index As Short = cboModell_TannRel.GetIndex(eventSender)
		If bLoading = True Then
			Exit Sub
		End If
		chkModell_Ovf(9).CheckState = System.Windows.Forms.CheckState.Checked
	End Sub


	Private Sub cboModell_MidtLinje_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboModell_MidtLinje.SelectedIndexChanged
		' MidtLinje combo indexes 0 and 1 tick chkModell_Ovf(4), and 2 and 3 tick
		' chkModell_Ovf(5); any other index ticks nothing.
		Dim Index As Short = cboModell_MidtLinje.GetIndex(eventSender)
		If bLoading = True Then
			Exit Sub
		End If
		Select Case Index
			Case 0, 1
				chkModell_Ovf(4).CheckState = System.Windows.Forms.CheckState.Checked
			Case 2, 3
				chkModell_Ovf(5).CheckState = System.Windows.Forms.CheckState.Checked
		End Select
	End Sub


	''' <summary>
	''' Checkbox 4 is shared with cboModell_MidtLinje indexes 0 and 1 and with txtModell_Tvang.
	''' </summary>
	Private Sub cboModell_Tvang_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboModell_Tvang.SelectedIndexChanged
		If bLoading = True Then
			Exit Sub
		End If
		chkModell_Ovf(4).CheckState = System.Windows.Forms.CheckState.Checked
	End Sub


	''' <summary>
	''' Unlike the combo handler above, this has no bLoading test, so filling this box in code also
	''' ticks checkbox 4.
	''' </summary>
	Private Sub txtModell_Tvang_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtModell_Tvang.TextChanged
		chkModell_Ovf(4).CheckState = System.Windows.Forms.CheckState.Checked
	End Sub


	Private Sub cboModell_Plass_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboModell_Plass.SelectedIndexChanged
		Dim Index As Short = cboModell_Plass.GetIndex(eventSender)
		If bLoading = True Then
			Exit Sub
		End If
		' Example: cboModell_Plass(4) falls into the second case and ticks chkModell_Ovf(7).
		Select Case Index
			Case 0, 1, 2
				chkModell_Ovf(6).CheckState = System.Windows.Forms.CheckState.Checked
			Case 3, 4, 5
				chkModell_Ovf(7).CheckState = System.Windows.Forms.CheckState.Checked
		End Select
	End Sub

	''' <summary>
	''' Each entry carries display text plus a number as item data. With On Error Resume Next, a
	''' failing Add skips only that entry.
	''' </summary>
	Private Sub LoadControls()
		On Error Resume Next

		With cboKlinisk_KryssSaks
			.Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem("", 0))
			.Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem(UpgradeSupport.LoadResString(5929), 1)) 'Ok
			' Entries 2 to 4 join 5930 with one of the suffixes 5932 to 5934, and entries 5 to 7
			' join 5931 with the same three suffixes.
			.Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem(UpgradeSupport.LoadResString(5930) & " " & UpgradeSupport.LoadResString(5932), 2)) 'Kryssett til venstre
			.Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem(UpgradeSupport.LoadResString(5930) & " " & UpgradeSupport.LoadResString(5933), 3)) 'Kryssett fremover
			.Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem(UpgradeSupport.LoadResString(5930) & " " & UpgradeSupport.LoadResString(5934), 4)) 'Kryssett bestemt stilling
			' When OpusLang is 1, item data 8 is inserted after 4 and 9 after 7, which shifts list
			' positions. Item data 5 then sits at position 6 instead of 5, so the item data, not
			' the position, identifies the choice.
			If UpgradeSupport.OpusLang = 1 Then
				.Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem(UpgradeSupport.LoadResString(5956), 8)) 'Saksen she problems
			End If
			.Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem(UpgradeSupport.LoadResString(5931) & " " & UpgradeSupport.LoadResString(5932), 5)) 'Ikke kryssett til venstre
			.Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem(UpgradeSupport.LoadResString(5931) & " " & UpgradeSupport.LoadResString(5933), 6)) 'Ikke kryssett fremover
			.Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem(UpgradeSupport.LoadResString(5931) & " " & UpgradeSupport.LoadResString(5934), 7)) 'Ikke kryssett bestemt stilling
			If UpgradeSupport.OpusLang = 1 Then
				.Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem(UpgradeSupport.LoadResString(5957), 9)) 'Saksen she problems
			End If
			' Position 0 is the blank entry with item data 0, so the combo starts with nothing
			' chosen.
			.SelectedIndex = 0
		End With
		'------------------------
	End Sub


	''' <summary>
	''' Once the helper is built, the temporary file is deleted, and later reads go through
	''' fcHelper. Binding happens only when CheckFacadErrors returns True. Any exception is reported
	''' through VisErr; if it comes before _facadLoaded is set, that flag stays unchanged.
	''' </summary>
	Private Sub LoadFacadXML()
		Try
			Dim xmlFileName As String = CallFacadAppToGenerateXML()

			fcHelper = New OPUS.BusinessLogic.Helpers.FacadHelper(xmlFileName)
			fcHelper.TryToDelete(xmlFileName)

			' The flag is set before the error check, so it can be True even when CheckFacadErrors
			' rejects the data and nothing is bound.
			_facadLoaded = True

			If CheckFacadErrors() Then
				DataBindCboAndTxtToFacad()
			End If

		Catch ex As Exception
			VisErr(Me, ex, "Unable to Load XML from Facad Plugin. " + "frm_KjeveOrt.LoadFacadXML()")
		End Try
	End Sub


	''' <summary>
	''' Adds computed display columns to the loaded dataset. DataColumnCollection.Add throws if the
	''' column already exists, so this can run only once per dataset; a second call lands in the
	''' Catch.
	''' </summary>
	Private Sub DataBindCboAndTxtToFacad()

		Try
			If fcHelper.facadDS.Tables.Contains("Case") Then
				fcHelper.facadDS.Tables("Case").Columns.Add("DisplayMemberValue")
				For Each casesRow As System.Data.DataRow In fcHelper.facadDS.Tables("Case").Rows
					' Example: a case with name "A" and time "10" is shown as "A - 10".
					Dim FullCaseName = casesRow("name") + " - " + casesRow("time")
					casesRow("DisplayMemberValue") = FullCaseName
				Next

				With cboFacadTracings
					' Assigning the data source can raise SelectedIndexChanged, which reads
					' fcHelper, already set at this point. That handler passes SelectedIndex, not
					' the case_id value, to fcHelper.
					.DataSource = fcHelper.facadDS.Tables("Case")     ' Choose from Data Bind the Table
					.DisplayMember = "DisplayMemberValue"     ' Choose field to display
					.ValueMember = "case_id"        'Choose ID to be ref.
				End With
			End If

			If fcHelper.facadDS.Tables.Contains("patient") Then
				fcHelper.facadDS.Tables("patient").Columns.Add("fullname")
				For Each patientsRow As System.Data.DataRow In fcHelper.facadDS.Tables("patient").Rows
					' Joins name and familyname with one space into the fullname column bound
					' below.
					Dim patientname = patientsRow("name") + " " + patientsRow("familyname")
					patientsRow("fullname") = patientname
				Next

				' Binding to "patient.id" on the dataset shows the patient table's current row,
				' which starts as the first row.
				txtFacadPatientID.DataBindings.Add("Text", fcHelper.facadDS, "patient.id")
				txtFacadPatientName.DataBindings.Add("Text", fcHelper.facadDS, "patient.fullname")
			End If


		Catch ex As Exception
			VisErr(Me, ex, "Unable to retrieve and bind data from facade XML. " + "frm_KjeveOrt.DataBindCboAndTxtToFacad()")
		End Try
	End Sub


	Private Sub cboFacadTracings_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboFacadTracings.SelectedIndexChanged
		' The grid is rebuilt on every selection. With AutoGenerateColumns off, only the seven
		' columns created below appear, whatever else the tracing table holds.
		grdViewFacad.Columns.Clear()
		grdViewFacad.AutoGenerateColumns = False
		grdViewFacad.ColumnHeadersVisible = True
		Dim table As New DataTable

		table = fcHelper.GetTracing(cboFacadTracings.SelectedIndex)

		grdViewFacad.DataSource = table
		grdViewFacad.OpusCreateColumn("name", "Ceph Name")
		grdViewFacad.OpusCreateColumn("value", "Value")
		grdViewFacad.OpusCreateColumn("value_plan", "Planned")
		grdViewFacad.OpusCreateColumn("norm", "Norm")
		grdViewFacad.OpusCreateColumn("unit", "Unit")
		grdViewFacad.OpusCreateColumn("dev", "Dev")
		grdViewFacad.OpusCreateColumn("dev_plan", "Dev P")
		grdViewFacad.Columns("unit").Width = 42
		grdViewFacad.Columns("name").Width = 120


		Dim table2 As New DataTable
		table2 = fcHelper.GetAnalysis(cboFacadTracings.SelectedIndex)

		' Shows the comment from the first row of the analysis table for the same tracing
		' position.
		txtFacadAnalysis.Text = table2.Rows(0).Item("comment").ToString()

		' The image is replaced only when decoded data is non-empty; otherwise the previous
		' tracing's image stays. The old image is disposed only after the new one is assigned, so
		' the picture box never holds a disposed image.
		If (fcHelper.GetDecodedImDataFromXML(cboFacadTracings.SelectedIndex).Length <> 0) Then
			Dim oldImage As Image = picBoxFacadImage.Image
			picBoxFacadImage.Image = Image.FromStream((fcHelper.GetDecodedImDataFromXML(cboFacadTracings.SelectedIndex)))
			If oldImage IsNot Nothing Then oldImage.Dispose()
		End If
	End Sub

	''' <summary>
	''' Returns the path that LoadFacadXML reads. Connection settings come from X-ray link slot 19.
	''' The patient ID depends on OpusLang: when it is 1 and the slot's ID is "PasID", Code1 is
	''' used, and when it is 1 otherwise, SkapaPnr builds the ID from PasFDato and PasPersNr. For
	''' any other language Code1 is used.
	''' </summary>
	Private Function CallFacadAppToGenerateXML() As String
		Dim plugLogID As String = ""
		Dim patID As String = ""
		Dim xrayDB As String = ""
		Dim xrayCmd As String = ""
		Dim xrayStn As String = ""

		xrayDB = GlbXRayLink(19).DB
		xrayCmd = GlbXRayLink(19).Cmd
		xrayStn = GlbXRayLink(19).Stn

		If UpgradeSupport.OpusLang = 1 Then
			If GlbXRayLink(19).ID = "PasID" Then
				plugLogID = objPas.Code1
			Else
				plugLogID = SkapaPnr(objPas.PasFDato, objPas.PasPersNr, True, True)
			End If
		Else
			plugLogID = objPas.Code1
		End If

		Dim sx As New OPUS.DataAccess.Main.ExternalService.FacadExternalService()
		' Passes the ID, objPas.PasENavn and PasFNavn, and the slot's command, database and
		' station to the external service, which produces the data file.
		Return sx.GenerateFacadDataFile(plugLogID, objPas.PasENavn, objPas.PasFNavn, xrayCmd, xrayDB, xrayStn)
	End Function
End Class
