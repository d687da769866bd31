' Sets up the journal-entry form the first time it is loaded, then refreshes the parts that must
' be right on every call. The setup is driven by three inputs: the group code (GrpCode), the
' journal view (GrpMain) and the language setting (UpgradeSupport.OpusLang). From these it fills
' combo boxes, shows or hides frames, moves controls and picks default price types, insurance
' lists and coverage options. While the first-load block runs, the bStartup flag is True, and
' bFormLoaded stops that block from running again. Permission handling wraps the whole sequence,
' and the chosen price-list index is stored at the very end.
#Region "Imports"

Imports OPUS.Original.DataKonv
Imports OPUS.Global
Imports OPUS.Original.OpusGlobalExtensions.RecordSettingExtension
Imports OPUS.UI.General
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Imports ADODB
Imports OPUS.Original.CrystalReports
Imports OPUS.BusinessLogic.FiskaleKvitteringerFinland
Imports OPUS.BusinessLogic.FiskaleKvitteringerFinland.RT
Imports OPUS.BusinessLogic.FiskaleKvitteringerFinland.RKSV
Imports OPUS.BusinessLogic.FiskaleKvitteringerFinland.ISurembo
Imports OPUS.BusinessLogic.FiskaleKvitteringerFinland.Bua
Imports OPUS.BusinessLogic.ePassasje
Imports OPUS.Kassa
Imports OPUS.DataAccess.Main.GalbemexLink
Imports OPUS.DataAccess.Main.Helfo

#End Region

Partial Public Class frmJrLinje
	Inherits OPUS.UI.General.frmBase

#Region "Declarations"

#End Region


	''' <summary>
	''' Can be called more than once. Only the block guarded by bFormLoaded runs once; everything
	''' after it runs on every call. Any exception lands in the outer Catch. That Catch reports the
	''' error under this method's name and clears Err. If the failure happens inside the first-load
	''' block, bFormLoaded stays False, so the next call runs the block again from the top.
	''' </summary>
	Public Sub LoadForm()
		Try
			' --- DEN JOURNAL FORM som kalles fra BEH skjermen 
			' --- GrpCode skal arve verdien fra frmBehandling 
			Me.PrepareForPermissions()
			' Runs on every call, before the first-load check. A dental-surgeon employee therefore
			' gets the text font applied even when the form is already loaded.
			If OpusGlobal.Instance.ActiveEmployeeHandler.DentalSurgeon Then
				setTekstFont()
			End If

			If Not bFormLoaded Then
				' These group codes turn on BuildText. Nothing in this method turns it back off.
				If GrpCode = 29600 Or GrpCode = 29700 Or GrpCode = 29800 _
				   Or GrpCode = 26100 Or GrpCode = 26000 Then
					BuildText = True
				End If

				JOURNAL1.bCanceled = False
				' RGB packs red + green*256 + blue, so (0, 128, 0) is 128*256 = 32768. The value
				' is kept as the string "32768". The FromOle calls further down convert it back to
				' an integer colour.
				strGreen = CType(RGB(0, 128, 0), String)

				' --- må skjerme dialog rutine fra DataChanged event
				bStartup = True
				' bStartup stays True until the end of the first-load block, so everything raised
				' while the form is filled sees it set. This includes the DoEvents in the OpusLang
				' 1 branch and the SelectedIndex changes made on the combos.
				bSaveMode = False
				dblMaxRate = 0.0#

				' MainOpus.LDato takes the current date and time only on first load. Later calls
				' leave it unchanged.
				MainOpus.LDato = VB.Now
				Translate()

				'Fill Sio-List
				If UpgradeSupport.OpusLang = 4 Then
					' Fills the jaw combo in one of three ways by language setting. OpusLang 4
					' uses JOURNAL1's ISO3950 site list. OpusLang 0 uses the fixed list below.
					' Every other setting uses JOURNAL1.FillJawCbo.
					JOURNAL1.FillcboISO3950Sites(Me.cboJaw, True)
				ElseIf UpgradeSupport.OpusLang = 0 Then
					cboJaw.Items.Clear()
					' The item data values are 0, 1, 2, 10, 20, 30 and 40. Code that reads the
					' selection through item data gets these numbers, not the list positions.
					' SelectedIndex 0 selects the first entry, whose data is 0.
					cboJaw.Items.Add(New VB6.ListBoxItem("Hele munnen", 0))
					cboJaw.Items.Add(New VB6.ListBoxItem("Overkjeve", 1))
					cboJaw.Items.Add(New VB6.ListBoxItem("Underkjeve", 2))
					cboJaw.Items.Add(New VB6.ListBoxItem("Øvre høyre side", 10))
					cboJaw.Items.Add(New VB6.ListBoxItem("Øvre venstre side", 20))
					cboJaw.Items.Add(New VB6.ListBoxItem("Nedre venstre side", 30))
					cboJaw.Items.Add(New VB6.ListBoxItem("Nedre høyre side", 40))
					cboJaw.SelectedIndex = 0
				Else
					JOURNAL1.FillJawCbo(Me.cboJaw, False)
				End If

				' --- Ekspander bredden på komboene til Dato for å få plass til årskift.
				Dim i As Short
				Dim j As Short
				Dim strTmp As String
				' Both date controls are formatted before any branch sets dates or sizes on them.
				FormatMSDate(Me.cboPrescrDate)
				FormatMSDate(dtpBehDato)

				' --- Still inn tidskomboene for å få egne ramser for start og stopp-tider for 
				' registrering av arbeidstid i forbindelse med lagring av behandling
				If GrpMain = "U" Then VisRegBehTid()

				' The price-list and insurance-list combos and their labels appear only in the "U"
				' and "P" views, and never for group code 29500. The "U" view has already called
				' VisRegBehTid above. The same call is repeated in several later branches.
				If (GrpMain = "U" OrElse GrpMain = "P") Then
					If Not GrpCode = 29500 Then
						Me.cboPricelist.Visible = True
						Me.cboInsurancelist.Visible = True
						Me.lblPricelist.Visible = True
						Me.lblInsurancelist.Visible = True
					Else
						Me.cboPricelist.Visible = False
						Me.cboInsurancelist.Visible = False
						Me.lblPricelist.Visible = False
						Me.lblInsurancelist.Visible = False
					End If
				Else
					Me.cboPricelist.Visible = False
					Me.cboInsurancelist.Visible = False
					Me.lblPricelist.Visible = False
					Me.lblInsurancelist.Visible = False
				End If
				' The examination-interval frame starts hidden whatever the branch below.
				frameExaminationInterval.Visible = False

				Select Case UpgradeSupport.OpusLang
					Case 0
						' The percentage comes from the patient's refund code through
						' SettRefProsent.
						PasProsent = SettRefProsent(UpgradeSupport.objPas.Refusjon)

						' Not binds tighter than And here, so this reads (Not
						' PatDealsWithInsurance) And (HandleInsurance = 0). Direct settlement is
						' switched on only when both parts hold.
						If Not UpgradeSupport.objWkr.PatDealsWithInsurance And UpgradeSupport.objPas.HandleInsurance = 0 Then
							m_bDirekte = True
							chkDirekte.CheckState = CheckState.Checked
						End If

						FillcboNRef(Me.cboRef, Norsk.OpusNRefType.Ingen)
						' Each combo gets index 0 as soon as it is filled. Later lines such as the
						' Refusjon match may move the selection.
						Me.cboRef.SelectedIndex = 0

						FillcboNRefusion(Me.cboRefOrto, False)
						Me.cboRefOrto.SelectedIndex = 0

						FillcboNTimeTillegg(Me.cboTimeTillegg)

						' The date cascade that follows is checked top to bottom. The first
						' calendar-year window containing today sets InsuranceSystem and fills
						' cboDekning with the matching system. The last window has no upper bound.
						' A date before the first window falls to the Else, which also uses
						' IS2026. CDate parses the literal strings with the current culture's date
						' format.
						FillcboNRef09(Me.cboTid, Norsk.OpusNRefType09.Ingen, "501", 0)

						' MAY2007 MOTTAS data fra SSPR, prisbeløp fra 1/1-2008
						If DateAndTime.Today >= CDate("01.01.2008") And DateAndTime.Today < CDate("01.01.2009") Then
							InsuranceSystem = OpusNInsuranceSystem.IS2008
							Call FillcboNODekning(Me.cboDekning, Norsk.OpusNInsuranceSystem.IS2008)
						ElseIf DateAndTime.Today >= CDate("01.01.2009") And DateAndTime.Today < CDate("01.01.2010") Then
							InsuranceSystem = OpusNInsuranceSystem.IS2009
							Call FillcboNODekning(Me.cboDekning, Norsk.OpusNInsuranceSystem.IS2009)
						ElseIf DateAndTime.Today >= CDate("01.01.2010") And DateAndTime.Today < CDate("01.01.2011") Then
							InsuranceSystem = OpusNInsuranceSystem.IS2010
							Call FillcboNODekning(Me.cboDekning, Norsk.OpusNInsuranceSystem.IS2010)
						ElseIf DateAndTime.Today >= CDate("01.01.2011") And DateAndTime.Today < CDate("01.01.2012") Then
							InsuranceSystem = OpusNInsuranceSystem.IS2011
							Call FillcboNODekning(Me.cboDekning, Norsk.OpusNInsuranceSystem.IS2011)
						ElseIf DateAndTime.Today >= CDate("01.01.2012") And DateAndTime.Today < CDate("01.01.2013") Then
							InsuranceSystem = OpusNInsuranceSystem.IS2012
							Call FillcboNODekning(Me.cboDekning, Norsk.OpusNInsuranceSystem.IS2012)
						ElseIf DateAndTime.Today >= CDate("01.01.2013") And DateAndTime.Today < CDate("01.01.2014") Then
							InsuranceSystem = OpusNInsuranceSystem.IS2013
							Call FillcboNODekning(Me.cboDekning, Norsk.OpusNInsuranceSystem.IS2013)
						ElseIf DateAndTime.Today >= CDate("01.01.2014") And DateAndTime.Today < CDate("01.01.2015") Then
							InsuranceSystem = OpusNInsuranceSystem.IS2014
							Call FillcboNODekning(Me.cboDekning, Norsk.OpusNInsuranceSystem.IS2014)
						ElseIf DateAndTime.Today >= CDate("01.01.2015") And DateAndTime.Today < CDate("01.01.2016") Then
							InsuranceSystem = OpusNInsuranceSystem.IS2015
							Call FillcboNODekning(Me.cboDekning, Norsk.OpusNInsuranceSystem.IS2015)
						ElseIf DateAndTime.Today >= CDate("01.01.2016") And DateAndTime.Today < CDate("01.01.2017") Then
							InsuranceSystem = OpusNInsuranceSystem.IS2016
							Call FillcboNODekning(Me.cboDekning, Norsk.OpusNInsuranceSystem.IS2016)
						ElseIf DateAndTime.Today >= CDate("01.01.2017") And DateAndTime.Today < CDate("01.01.2018") Then
							InsuranceSystem = OpusNInsuranceSystem.IS2017
							Call FillcboNODekning(Me.cboDekning, Norsk.OpusNInsuranceSystem.IS2017)
						ElseIf DateAndTime.Today >= CDate("01.01.2018") And DateAndTime.Today < CDate("01.01.2019") Then
							InsuranceSystem = OpusNInsuranceSystem.IS2018
							Call FillcboNODekning(Me.cboDekning, Norsk.OpusNInsuranceSystem.IS2018)
						ElseIf DateAndTime.Today >= CDate("01.01.2019") And DateAndTime.Today < CDate("01.01.2020") Then
							InsuranceSystem = OpusNInsuranceSystem.IS2019
							Call FillcboNODekning(Me.cboDekning, Norsk.OpusNInsuranceSystem.IS2019)
						ElseIf DateAndTime.Today >= CDate("01.01.2020") And DateAndTime.Today < CDate("01.01.2021") Then
							InsuranceSystem = OpusNInsuranceSystem.IS2020
							Call FillcboNODekning(Me.cboDekning, Norsk.OpusNInsuranceSystem.IS2020)
						ElseIf DateAndTime.Today >= CDate("01.01.2021") And DateAndTime.Today < CDate("01.01.2022") Then
							InsuranceSystem = OpusNInsuranceSystem.IS2021
							Call FillcboNODekning(Me.cboDekning, Norsk.OpusNInsuranceSystem.IS2021)
						ElseIf DateAndTime.Today >= CDate("01.01.2022") And DateAndTime.Today < CDate("01.01.2023") Then
							InsuranceSystem = OpusNInsuranceSystem.IS2022
							Call FillcboNODekning(Me.cboDekning, Norsk.OpusNInsuranceSystem.IS2022)
						ElseIf DateAndTime.Today >= CDate("01.01.2023") And DateAndTime.Today < CDate("01.01.2024") Then
							InsuranceSystem = OpusNInsuranceSystem.IS2023
							Call FillcboNODekning(Me.cboDekning, Norsk.OpusNInsuranceSystem.IS2023)
						ElseIf DateAndTime.Today >= CDate("01.01.2024") And DateAndTime.Today < CDate("01.01.2025") Then
							InsuranceSystem = OpusNInsuranceSystem.IS2024
							Call FillcboNODekning(Me.cboDekning, Norsk.OpusNInsuranceSystem.IS2024)
						ElseIf DateAndTime.Today >= CDate("01.01.2025") And DateAndTime.Today < CDate("01.01.2026") Then
							InsuranceSystem = OpusNInsuranceSystem.IS2025
							Call FillcboNODekning(Me.cboDekning, Norsk.OpusNInsuranceSystem.IS2025)
						ElseIf DateAndTime.Today >= CDate("01.01.2026") Then
							InsuranceSystem = OpusNInsuranceSystem.IS2026
							Call FillcboNODekning(Me.cboDekning, Norsk.OpusNInsuranceSystem.IS2026)
						Else
							InsuranceSystem = OpusNInsuranceSystem.IS2026
							Call FillcboNODekning(Me.cboDekning, Norsk.OpusNInsuranceSystem.IS2026)
						End If

						' This compares enum values by their order. Any system at or after
						' IS200801 hides the no-working-time checkbox and clears it.
						If InsuranceSystem >= OpusNInsuranceSystem.IS200801 Then
							Me.chkNoArbTid.Checked = False
							Me.chkNoArbTid.Visible = False
						End If

						If GrpMain = "U" Or GrpMain = "P" Then
							' Only group codes 27500 and 29397 hide the frame, set m_bTekniker,
							' and show and check the full-fee option. Other codes leave these
							' controls as they were.
							Select Case GrpCode
								Case 27500, 29397
									Me.frame.Visible = False
									Me.m_bTekniker = True
									Me.chkBrukFulltHon.Visible = True
									Me.chkBrukFulltHon.CheckState = CheckState.Checked
							End Select

							VisNoTrRef(False)
							' The Norwegian refund frame is first set up through
							' VisNoTrRef(False). It is then shown for every group code except
							' 29500.
							If GrpCode <> 29500 Then
								Me.fraNoTrygdRef.Visible = True
							End If
							If UpgradeSupport.objWkr.KjOrt Then
								chkTilleggSpesialist.CheckState = CheckState.Checked
								' When the worker has the KjOrt flag, the specialist surcharge is
								' checked and the time-surcharge combo moves to its third entry
								' (index 2).
								cboTimeTillegg.SelectedIndex = 2
							End If

							If GrpMain = "U" Or GrpMain = "P" Then VisRegBehTid()
							If UpgradeSupport.objPas.Refusjon = 0 Then
								Me.cboRefOrto.SelectedIndex = 0

							Else
								' Picks the first entry whose item data equals the patient's
								' Refusjon value. If nothing matches, the selection stays at index
								' 0, set when the combo was filled.
								For i = 0 To Me.cboRefOrto.Items.Count - 1
									If VB6.GetItemData(Me.cboRefOrto, i) = UpgradeSupport.objPas.Refusjon Then
										Me.cboRefOrto.SelectedIndex = i
										Exit For
									End If
								Next i
							End If
							' PasHarFrikort returns an empty string when there is nothing to show.
							' Otherwise the string is appended to the checkbox text and must parse
							' with CDate. The box is checked only when that date's year equals the
							' current year.
							strTmp = PasHarFrikort()
							If strTmp <> "" Then
								Me.chkFrikort.Text = "Frikort - " & strTmp
								If VB.Year(CDate(strTmp)) = VB.Year(VB.Now) Then
									Me.chkFrikort.CheckState = CheckState.Checked
								End If
							End If

							' --- Swap DK txt field position
							Me.lblPat.Left = Me.lblDKSFU.Left
							' txtPat, like lblPat just above, moves into the DKSFU slot. DKSFU
							' then moves into the DKdanmark slot, and DKdanmark shifts 900 twips
							' left, which is 60 pixels at 96 DPI. The order matters: each
							' control's old Left is read before the next assignment overwrites it.
							Me.txtPat.Left = Me.txtDKSFU.Left
							Me.txtPat.BackColor = Me.txtDKSFU.BackColor
							Me.txtPat.ReadOnly = True
							Me.lblDKSFU.Left = Me.lblDKdanmark.Left
							Me.txtDKSFU.Left = Me.txtDKdanmark.Left
							Me.txtDKSFU.TextAlign = Me.txtPat.TextAlign
							Me.lblDKdanmark.Left = VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(lblDKdanmark.Left) - 900)
							Me.txtDKdanmark.Left = VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(txtDKdanmark.Left) - 900)
							Me.txtDKdanmark.TextAlign = Me.txtPat.TextAlign

							lblPat.Visible = True
							txtPat.Visible = True
							lblDKSFU.Visible = True
							txtDKSFU.Visible = True
							lblDKdanmark.Visible = True
							txtDKdanmark.Visible = True

							'Move Moms to right side
							lblMoms.Left = lblDKdanmark.Left - txtMoms.Width - 5
							' lblMoms sits 5 pixels plus txtMoms' width left of lblDKdanmark's new
							' position. txtMoms shares lblMoms' Left. The tooth-technique pair is
							' chained further left, with txtTandTeknik 5 pixels before txtMoms and
							' its label 74 pixels before that. These lines must run after the swap
							' above, because they read lblDKdanmark's shifted Left.
							txtMoms.Left = lblMoms.Left
							txtTandTeknik.Left = txtMoms.Left - txtTandTeknik.Width - 5
							lblTandTeknik.Left = txtTandTeknik.Left - 74
						End If

					Case 1
						frame.Left = frame.Left + 30
						frameEndo.Left = frameEndo.Left + 30
						DebiteringsFrame.Top = VB6.TwipsToPixelsY(3300)
						txtDKdanmark.Visible = True
						lblDKdanmark.Visible = True
						lblDKSFU.Visible = True
						txtDKSFU.Visible = True
						lstHon.Width = VB6.TwipsToPixelsX(3300)
						' Utg1 = 4 pre-checks the TVR99 box here. Its visibility is set separately
						' for the "U" and "P" views below.
						If UpgradeSupport.objNet.Utg1 = 4 Then
							Me.chkTVR99.CheckState = CheckState.Checked
						End If

						If GrpMain = "U" Or GrpMain = "P" Then
							ShowDebit()
						End If

						chkGaranti.Visible = True
						chkPasient100.Visible = True
						chkFK100.Visible = True
						chkBarn.Visible = True
						chkAb.Visible = True
						chkAb.Enabled = False
						chk65.Visible = True

						If GrpMain = "U" Or GrpMain = "P" Then
							chkTVR99.Visible = True
						End If

						' j is the distribution category for today. It maps to intChecked as
						' follows: 0 and 1 give 1; 3, 4 and 5 give themselves; 2 gives 7 when the
						' patient has AID and 2 otherwise. Any other j leaves intChecked
						' unchanged. Each case checks its box only if that box is enabled, but
						' always colours it green.
						j = TVRFordelningsKategori(Today)
						Select Case j
							Case 0, 1
								intChecked = 1
							Case 3
								intChecked = 3
								If chkFK100.Enabled Then chkFK100.CheckState = CheckState.Checked

								chkFK100.ForeColor = System.Drawing.ColorTranslator.FromOle(strGreen)
							Case 4
								intChecked = 4
								If chkBarn.Enabled Then chkBarn.CheckState = CheckState.Checked
								chkBarn.ForeColor = System.Drawing.ColorTranslator.FromOle(strGreen)
							Case 5
								intChecked = 5
								If chkPar9.Enabled = True Then
									chkPar9.CheckState = CheckState.Checked
								End If
								chkPar9.ForeColor = System.Drawing.ColorTranslator.FromOle(strGreen)
							Case 2
								If UpgradeSupport.objPas.AID Then
									intChecked = 7
									If chkAb.Enabled = True Then
										chkAb.CheckState = CheckState.Checked
									End If

									chkAb.ForeColor = System.Drawing.ColorTranslator.FromOle(strGreen)
								Else
									optTVR2008Patient.Checked = True
									intChecked = 2
									If chkPasient100.Enabled Then chkPasient100.CheckState = CheckState.Checked
									chkPasient100.ForeColor = System.Drawing.ColorTranslator.FromOle(strGreen)
								End If
						End Select

						' True when the first day of the year in which the patient turns 65 is
						' already behind today. For a birth year Y, that threshold is the first
						' day of Y+65. A difference of exactly zero (today is that day) does not
						' count. With category 1, intChecked becomes 6, replacing the 1 set above;
						' otherwise chk65 is only emphasised in bold blue.
						If VB.DateDiff(VB.DateInterval.Day, Today, _
									DateAdd(VB.DateInterval.Year, _
									65, _
									DataKonv.MakeDate(VB.Year(UpgradeSupport.objPas.PasFDato), "01", "01"))) < 0 Then

							If j = 1 Then
								intChecked = 6
								If chk65.Enabled Then chk65.CheckState = CheckState.Checked
								chk65.ForeColor = System.Drawing.ColorTranslator.FromOle(strGreen)
							Else
								chk65.Font = VB6.FontChangeBold(chk65.Font, True)
								chk65.ForeColor = System.Drawing.Color.Blue
							End If
						End If

						' DoEvents processes pending window messages here. Any handler it triggers
						' still sees bStartup as True.
						System.Windows.Forms.Application.DoEvents()

					Case 2
						Me.fraDKdanmark.Visible = True
						Me.fraDKFordeling.Visible = True
						Me.txtDKdanmark.Visible = True
						Me.lblDKdanmark.Visible = True
						Me.lblDKSFU.Visible = True
						Me.txtDKSFU.Visible = True
						Me.lblPat.Visible = True
						Me.txtPat.Visible = True

						' Same slot shuffle as in the OpusLang 0 view, but lbl2 and tBel take over
						' DKSFU's old position instead of lblPat and txtPat. DKdanmark again moves
						' 900 twips left.
						Me.lbl2.Left = Me.lblDKSFU.Left
						Me.tBel.Left = Me.txtDKSFU.Left
						Me.lblDKSFU.Left = Me.lblDKdanmark.Left
						Me.txtDKSFU.Left = Me.txtDKdanmark.Left
						Me.lblDKdanmark.Left = VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(lblDKdanmark.Left) - 900)
						Me.txtDKdanmark.Left = VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(txtDKdanmark.Left) - 900)
						Me.cboTimeDeb.Width = VB6.TwipsToPixelsX(4000)

					Case 3
						JOURNAL1.FillCboOpeningHours(Me.cboOpeningHours, True)
						Me.chkAmountOnlyOnce.Height = VB6.TwipsToPixelsY(400)
						Me.lTakst.Width = VB6.TwipsToPixelsX(2100)
						Me.TakstVerdiL.Width = VB6.TwipsToPixelsX(1400)
						' Right-aligns TakstVerdiL inside lTakst's span: left = lTakst.Left + 2100
						' - 1400, so it starts 700 twips into the label's width. cboTn is aligned
						' the same way against lTn below.
						Me.TakstVerdiL.Left = VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(lTakst.Left) + VB6.PixelsToTwipsX(lTakst.Width) - VB6.PixelsToTwipsX(TakstVerdiL.Width))
						Me.lTn.Width = VB6.TwipsToPixelsX(2100)
						Me.cboTn.Width = VB6.TwipsToPixelsX(1400)
						Me.cboTn.Left = VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(lTn.Left) + VB6.PixelsToTwipsX(lTn.Width) - VB6.PixelsToTwipsX(cboTn.Width))
						' The Kela frame is shown for every group code except 12700 and 29500.
						If Not GrpCode = 12700 AndAlso Not GrpCode = 29500 Then
							Me.fraFiKela.Visible = True
						End If

						Me.lblDKSFU.Visible = True
						Me.txtDKSFU.Visible = True
						Me.lstHon.Width = VB6.TwipsToPixelsX(3300)

						If GrpMain = "U" Or GrpMain = "P" Then
							ShowDebit()
						End If

						ShowSpecialist()

					Case 4
						' The width is set in pixels directly, not converted from twips as most
						' other sizes here are.
						Me.cboJaw.Width = 148
						' Same direct-settlement test as in the OpusLang 0 branch. If the worker
						' deals with insurance, the box is instead disabled and left unchecked.
						If Not UpgradeSupport.objWkr.PatDealsWithInsurance And UpgradeSupport.objPas.HandleInsurance = 0 Then
							m_bDirekte = True
							chkDirekteIs.CheckState = CheckState.Checked
						ElseIf UpgradeSupport.objWkr.PatDealsWithInsurance Then
							chkDirekteIs.Enabled = False
						End If
						FillcboIsRef(Me.cboRefIs)
						' The reference combo must be filled before SelectItemInCboRefIs looks for
						' the patient's SikringsType1 in it.
						SelectItemInCboRefIs(UpgradeSupport.objPas.SikringsType1)
						FillcboIsDekning(Me.cboDekningIs)
						If GrpMain = "U" Or GrpMain = "P" Then
							VisIsTrRef(False)
							Me.fraIsTrygdRef.Visible = True
							If UpgradeSupport.objWkr.KjOrt Then
								Me.chkTilleggSpesialist.CheckState = CheckState.Checked
							End If
							If GrpMain = "U" Then VisRegBehTid()
							Me.lblPat.Left = Me.lblDKSFU.Left
							Me.txtPat.Left = Me.txtDKSFU.Left
							Me.txtPat.BackColor = Me.txtDKSFU.BackColor
							Me.txtPat.ReadOnly = True
							Me.lblDKSFU.Left = Me.lblDKdanmark.Left
							Me.txtDKSFU.Left = Me.txtDKdanmark.Left
							Me.txtDKSFU.TextAlign = Me.txtPat.TextAlign
							Me.lblDKdanmark.Left = VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(lblDKdanmark.Left) - 900)
							Me.txtDKdanmark.Left = VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(txtDKdanmark.Left) - 900)
							Me.txtDKdanmark.TextAlign = Me.txtPat.TextAlign
							Me.lblPat.Visible = True
							Me.txtPat.Visible = True
							Me.lblDKSFU.Visible = True
							Me.txtDKSFU.Visible = True
							Me.lblDKdanmark.Visible = True
							Me.txtDKdanmark.Visible = True
						End If
				End Select

				' --- Fylle på Antallskombo.
				Me.cboAntall.Items.Clear()
				' Adds the strings "1" to "99", so index 0 selects a quantity of one.
				For i = 1 To 99
					Me.cboAntall.Items.Add(CType(i, String))
				Next i
				Me.cboAntall.SelectedIndex = 0
				' These three calls run after the language-specific layout, so they see the
				' controls as placed above.
				ShowToothTechnique()
				SetDebit()
				ShowInvoiced()
				' The chain below is tested in order and only the first matching branch runs. A
				' group code that appears in two branches is handled by the earlier one only.
				If GrpCode = 25500 Or GrpCode = 29330 Then
					Me.chk(0).Visible = True
					If UpgradeSupport.objWkr.KjOrt Then
						' The caption of chk(0) depends on the worker's KjOrt flag; the other two
						' boxes get fixed resource captions.
						Me.chk(0).Text = UpgradeSupport.LoadResString(3244)
					Else
						Me.chk(0).Text = UpgradeSupport.LoadResString(3196)
					End If
					Me.chk(1).Visible = True
					Me.chk(1).Text = UpgradeSupport.LoadResString(3197)
					Me.chk(2).Visible = True
					Me.chk(2).Text = UpgradeSupport.LoadResString(3235)
				ElseIf GrpCode = 25200 And GrpMain = "U" And UpgradeSupport.objNet.Utg1 = 4 Then
					Me.chk(1).Visible = True
					Me.chk(1).Text = UpgradeSupport.LoadResString(3249)
				ElseIf GrpCode = 24000 And GrpMain = "U" Then
					Me.chk(0).Visible = True
					Me.chk(0).Text = UpgradeSupport.LoadResString(3198)
					Me.chk(1).Visible = True
					Me.chk(1).Text = UpgradeSupport.LoadResString(3249)
					Me.chk(2).Visible = True
					Me.chk(2).Text = UpgradeSupport.LoadResString(3196)
					' The fourth box appears only for Utg1 values 1, 2, 5 and 6.
					If UpgradeSupport.objNet.Utg1 = 5 Or UpgradeSupport.objNet.Utg1 = 6 _
						  Or UpgradeSupport.objNet.Utg1 = 2 Or UpgradeSupport.objNet.Utg1 = 1 Then
						Me.chk(3).Visible = True
						Me.chk(3).Text = UpgradeSupport.LoadResString(3271)
					End If
				ElseIf GrpCode = 24000 And GrpMain = "P" Then
					If UpgradeSupport.objNet.Utg1 = 5 Or UpgradeSupport.objNet.Utg1 = 6 _
								Or UpgradeSupport.objNet.Utg1 = 2 Or UpgradeSupport.objNet.Utg1 = 1 Then
						Me.chk(3).Visible = True
						Me.chk(3).Text = UpgradeSupport.LoadResString(3271)
					End If
				ElseIf GrpCode = 25000 And GlbsJrVisning = "U" Then
					Me.chk(1).Visible = True
					Me.chk(1).Text = UpgradeSupport.LoadResString(3249)
					Me.chk(2).Visible = True
					Me.chk(2).Text = UpgradeSupport.LoadResString(9477)
					' chk(2) is enabled only when a tooth has been chosen (TnValgt).
					If TnValgt = False Then
						Me.chk(2).Enabled = False
					Else
						Me.chk(2).Enabled = True
					End If
					If OpusGlobal.Instance.App.Country = OPUS.Main.OpusCountry.Finland Then
						Me.chk(3).Visible = True
						Me.chk(3).Text = OPUS.UI.Main.Properties.Resources.Event_FluorineCoating
					End If
				ElseIf GrpCode = 12400 Or GrpCode = 12401 _
					Or GrpCode = 12402 Or GrpCode = 12403 Then
					' Reads the stored "Auto" value under Endo and converts the string to Boolean.
					' When nothing is stored, the default "true" checks chk(0).
					If GetSetting(AppName:="Opus", Section:="Endo", Key:="Auto", Default:="true") Then
						Me.chk(0).CheckState = CheckState.Checked
					End If
				ElseIf (GrpCode >= 11000) And (GrpCode <= 11006) Then
					Me.chk(1).Visible = True
					Me.chk(1).Text = UpgradeSupport.LoadResString(9477)

				ElseIf GrpCode = 29400 And GlbsJrVisning = "U" Then
					Me.chk(0).Visible = True
					Me.chk(0).Text = UpgradeSupport.LoadResString(3199)
					Me.frameEndo.Visible = True
					If (GLBLongEndo > 0) Then
						' With a positive GLBLongEndo, the current journal record's Tann value
						' indexes the surface array. If that slot is -1, it is given a fixed
						' positive value so the loop below treats the tooth as selected. The
						' record set must already sit on a row for this read to work.
						If (_arrSelectedToothSurfaceIndex(MainOpus.objJr.rs.Fields("Tann").Value) = -1) Then
							_arrSelectedToothSurfaceIndex(MainOpus.objJr.rs.Fields("Tann").Value) = 245760
						End If
					End If
					' Scans tooth numbers 11 to 88 and acts only on the first one with a positive
					' entry, because of the Exit For. The groups show 1, 3, 6, 3, 3 or 7 canal
					' rows. A positive entry for a number outside every group, such as 19, still
					' ends the loop and leaves the canal labels as they were.
					For i = 11 To 88
						If _arrSelectedToothSurfaceIndex(i) > 0 Then
							If (i = 23 Or i = 22 Or i = 21 Or i = 13 Or i = 12 Or i = 11 Or i = 63 Or i = 62 Or i = 61 Or i = 53 Or i = 52 Or i = 51) Then
								Me.lKanal0.Text = UpgradeSupport.LoadResString(3200)
							ElseIf (i = 24 Or i = 25 Or i = 14 Or i = 15 Or i = 64 Or i = 65 Or i = 54 Or i = 55) Then
								Me.lKanal0.Text = UpgradeSupport.LoadResString(3200)
								Me.lKanal1.Visible = True
								Me.lKanal1.Text = "B"
								Me.tLengde1.Visible = True
								Me.tReamer1.Visible = True
								Me.tRef1.Visible = True
								Me.lKanal2.Visible = True
								Me.lKanal2.Text = "P"
								Me.tLengde2.Visible = True
								Me.tReamer2.Visible = True
								Me.tRef2.Visible = True
							ElseIf (i = 16 Or i = 17 Or i = 18 Or i = 26 Or i = 27 Or i = 28 Or i = 56 Or i = 57 Or i = 58 Or i = 66 Or i = 67 Or i = 68) Then
								Me.lKanal0.Text = "MB"
								Me.lKanal1.Visible = True
								Me.lKanal1.Text = "MB2"
								Me.tLengde1.Visible = True
								Me.tReamer1.Visible = True
								Me.tRef1.Visible = True
								Me.lKanal2.Visible = True
								Me.lKanal2.Text = "DB"
								Me.tLengde2.Visible = True
								Me.tReamer2.Visible = True
								Me.tRef2.Visible = True
								Me.lKanal3.Visible = True
								Me.lKanal3.Text = "P"
								Me.tLengde3.Visible = True
								Me.tReamer3.Visible = True
								Me.tRef3.Visible = True
								Me.lKanal4.Visible = True
								Me.lKanal4.Text = "B"
								Me.tLengde4.Visible = True
								Me.tReamer4.Visible = True
								Me.tRef4.Visible = True
								Me.lKanal5.Visible = True
								Me.lKanal5.Text = UpgradeSupport.LoadResString(3200)
								Me.tLengde5.Visible = True
								Me.tReamer5.Visible = True
								Me.tRef5.Visible = True
							ElseIf (i = 31 Or i = 32 Or i = 41 Or i = 42 Or i = 71 Or i = 72 Or i = 81 Or i = 82) Then
								Me.lKanal0.Text = UpgradeSupport.LoadResString(3200)
								Me.lKanal1.Visible = True
								Me.lKanal1.Text = "B"
								Me.tLengde1.Visible = True
								Me.tReamer1.Visible = True
								Me.tRef1.Visible = True
								Me.lKanal2.Visible = True
								Me.lKanal2.Text = "L"
								Me.tLengde2.Visible = True
								Me.tReamer2.Visible = True
								Me.tRef2.Visible = True
							ElseIf (i = 33 Or i = 34 Or i = 35 Or i = 43 Or i = 44 Or i = 45 Or i = 73 Or i = 74 Or i = 75 Or i = 83 Or i = 84 Or i = 85) Then
								Me.lKanal0.Text = UpgradeSupport.LoadResString(3200)
								Me.lKanal1.Visible = True
								Me.lKanal1.Text = "L"
								Me.tLengde1.Visible = True
								Me.tReamer1.Visible = True
								Me.tRef1.Visible = True
								Me.lKanal2.Visible = True
								Me.lKanal2.Text = "B"
								Me.tLengde2.Visible = True
								Me.tReamer2.Visible = True
								Me.tRef2.Visible = True
							ElseIf (i = 36 Or i = 37 Or i = 38 Or i = 46 Or i = 47 Or i = 48 Or i = 76 Or i = 77 Or i = 78 Or i = 86 Or i = 87 Or i = 88) Then
								Me.lKanal0.Text = "MB"
								Me.lKanal1.Visible = True
								Me.lKanal1.Text = "ML"
								Me.tLengde1.Visible = True
								Me.tReamer1.Visible = True
								Me.tRef1.Visible = True
								Me.lKanal2.Visible = True
								Me.lKanal2.Text = "D"
								Me.tLengde2.Visible = True
								Me.tReamer2.Visible = True
								Me.tRef2.Visible = True
								Me.lKanal3.Visible = True
								Me.lKanal3.Text = "DB"
								Me.tLengde3.Visible = True
								Me.tReamer3.Visible = True
								Me.tRef3.Visible = True
								Me.lKanal4.Visible = True
								Me.lKanal4.Text = "DL"
								Me.tLengde4.Visible = True
								Me.tReamer4.Visible = True
								Me.tRef4.Visible = True
								Me.lKanal5.Visible = True
								Me.lKanal5.Text = "M"
								Me.tLengde5.Visible = True
								Me.tReamer5.Visible = True
								Me.tRef5.Visible = True
								Me.lKanal6.Visible = True
								Me.lKanal6.Text = UpgradeSupport.LoadResString(3200)
								Me.tLengde6.Visible = True
								Me.tReamer6.Visible = True
								Me.tRef6.Visible = True
							End If
							Exit For
						End If
					Next i

				ElseIf GrpCode = 27000 Then
					If GrpMain = "U" Then
						Me.chk(1).Visible = True
						Me.chk(1).Text = UpgradeSupport.LoadResString(3249)
					End If
					If GrpMain = "P" Then
						' The registration-image button is hidden in the "P" view and shown
						' otherwise. Its caption is set either way.
						Me.pbRegbilde.Visible = False
					Else
						Me.pbRegbilde.Visible = True
					End If
					Me.pbRegbilde.Text = UpgradeSupport.LoadResString(3201)

					' --- Sett pbRegbilde denied om det er gjort en periodisk undersøkelse i dag
					If Not modPerio.PerioExists(GLBPID, DateAndTime.Today) Then
					Else
						' Leaving the Then branch empty means the button keeps whatever enabled
						' state it already had when no periodic examination exists today.
						Me.pbRegbilde.Enabled = False
					End If

				ElseIf GrpCode = 12200 And (UpgradeSupport.objNet.Utg1 = 2 Or _
						 UpgradeSupport.OpusLang = 1) Then

					Me.pbRegbilde.Visible = True
					Me.pbRegbilde.Text = UpgradeSupport.LoadResString(3201)
				ElseIf GrpCode = 22800 Then
					Me.HonFrame.Enabled = False
				ElseIf GrpCode = 22100 Or GrpCode = 29392 Then
					Me.pbRegbilde.Visible = True
					Me.pbRegbilde.Text = UpgradeSupport.LoadResString(3201)
				ElseIf GrpCode = 22803 Or GrpCode = 22806 Then
					Me.pbRegbilde.Visible = True
					Me.pbRegbilde.Text = UpgradeSupport.LoadResString(3201)
				ElseIf GrpCode = 28000 Then
					Me.frame.Visible = True
					Me.KodeOpt(0).Text = UpgradeSupport.LoadResString(3202)
					Me.KodeOpt(1).Text = UpgradeSupport.LoadResString(3203)
					Me.KodeOpt(2).Visible = True
					Me.KodeOpt(2).Text = UpgradeSupport.LoadResString(3204)
					Me.KodeOpt(3).Visible = True
					Me.KodeOpt(3).Text = UpgradeSupport.LoadResString(3205)
					' KodeOpt(4) takes KodeOpt(5)'s original Top before KodeOpt(5) is moved to 15
					' pixels below KodeOpt(3). Reversing these two lines would lose KodeOpt(5)'s
					' original position.
					Me.KodeOpt(4).Top = Me.KodeOpt(5).Top
					Me.KodeOpt(5).Top = Me.KodeOpt(3).Top + 15
					Me.KodeOpt(4).Visible = True
					Me.KodeOpt(4).Text = UpgradeSupport.LoadResString(3206)
					Me.KodeOpt(5).Visible = True
					Me.KodeOpt(5).Text = UpgradeSupport.LoadResString(3207)
					' KodeOpt(4) is checked by default only for the public dental service, and
					' never under OpusLang 1.
					If UpgradeSupport.OpusLang <> 1 AndAlso OpusGlobal.Instance.App.MajorType = OPUS.Main.MajorApplicationType.PublicDentalService Then
						Me.KodeOpt(4).Checked = True
					End If
				ElseIf GrpCode = 25200 And UpgradeSupport.OpusLang = 1 Then
					Me.chkPasient100.CheckState = CheckState.Checked
					ShowMVA(True)
					Me.chk99.Visible = True
					Me.chkPar9.Visible = False


				ElseIf GrpCode = 10300 Then 'Fp.2009, 11.05.09
					Me.frame.Visible = True
					Me.KodeOpt(0).Text = UpgradeSupport.LoadResString(3202)
					Me.KodeOpt(1).Text = UpgradeSupport.LoadResString(3203)
					Me.KodeOpt(2).Visible = True
					Me.KodeOpt(2).Text = UpgradeSupport.LoadResString(3204)
					Me.KodeOpt(3).Visible = True
					Me.KodeOpt(3).Text = UpgradeSupport.LoadResString(3205)
					Me.KodeOpt(4).Visible = True
					Me.KodeOpt(4).Text = UpgradeSupport.LoadResString(3207)
					Me.KodeOpt(5).Visible = True
					Me.KodeOpt(5).Text = UpgradeSupport.LoadResString(3208)
					' Swaps the vertical positions of KodeOpt(6) and KodeOpt(7) through intTop, so
					' the two options trade places on screen.
					Dim intTop As Integer = Me.KodeOpt(6).Top
					Me.KodeOpt(6).Top = Me.KodeOpt(7).Top
					Me.KodeOpt(7).Top = intTop
					Me.KodeOpt(6).Visible = True
					Me.KodeOpt(6).Text = UpgradeSupport.LoadResString(3209)
					Me.KodeOpt(7).Visible = True
					Me.KodeOpt(7).Text = UpgradeSupport.LoadResString(3210)
					' KodeOpt(6) is preselected unless the language is 1 and Utg1 is 6 together.
					If Not (UpgradeSupport.OpusLang = 1 And UpgradeSupport.objNet.Utg1 = 6) Then
						Me.KodeOpt(6).Checked = True
					End If

				ElseIf GrpCode = 22100 Then

					Me.pbRegbilde.Visible = True
					If UpgradeSupport.objNet.Utg1 = 2 Then
						Me.frame.Visible = True
						Me.KodeOpt(0).Text = UpgradeSupport.LoadResString(3211)
						Me.KodeOpt(1).Text = UpgradeSupport.LoadResString(3212)
						Me.KodeOpt(2).Visible = True
						Me.KodeOpt(2).Text = UpgradeSupport.LoadResString(3213)
						Me.KodeOpt(3).Visible = True
						Me.KodeOpt(3).Text = UpgradeSupport.LoadResString(3214)
						Me.KodeOpt(4).Visible = True
						Me.KodeOpt(4).Text = UpgradeSupport.LoadResString(3215)
						Me.KodeOpt(5).Visible = True
						Me.KodeOpt(5).Text = UpgradeSupport.LoadResString(3216)
						Me.KodeOpt(6).Visible = True
						Me.KodeOpt(6).Text = UpgradeSupport.LoadResString(3217)
					End If
				ElseIf GrpCode = 32100 Then
					Me.pbRegbilde.Visible = True
					Me.pbRegbilde.Text = UpgradeSupport.LoadResString(3201)
					If UpgradeSupport.objNet.Utg1 = 2 Then
						Me.KodeOpt(0).Text = UpgradeSupport.LoadResString(3211)
						Me.KodeOpt(1).Text = UpgradeSupport.LoadResString(3212)
						Me.KodeOpt(2).Visible = True
						Me.KodeOpt(2).Text = UpgradeSupport.LoadResString(3213)
						Me.KodeOpt(3).Visible = True
						Me.KodeOpt(3).Text = UpgradeSupport.LoadResString(3214)
						Me.KodeOpt(4).Visible = True
						Me.KodeOpt(4).Text = UpgradeSupport.LoadResString(3215)
						Me.KodeOpt(5).Visible = True
						Me.KodeOpt(5).Text = UpgradeSupport.LoadResString(3216)
						Me.KodeOpt(6).Visible = True
						Me.KodeOpt(6).Text = UpgradeSupport.LoadResString(3217)
					End If
				ElseIf GrpCode = 29210 Then
					Me.pbRegbilde.Visible = True
					Me.pbRegbilde.Text = UpgradeSupport.LoadResString(3201)
				ElseIf GrpCode = 29220 Then
					Me.pbRegbilde.Visible = True
					Me.pbRegbilde.Text = UpgradeSupport.LoadResString(3201)
				ElseIf GrpCode = 29230 Then
					Me.pbRegbilde.Visible = True
					Me.pbRegbilde.Text = UpgradeSupport.LoadResString(3201)
				ElseIf GrpCode = 29240 Then
					Me.pbRegbilde.Visible = True
					Me.pbRegbilde.Text = UpgradeSupport.LoadResString(3201)
				ElseIf GrpCode = 29250 Then
					Me.pbRegbilde.Visible = True
					Me.pbRegbilde.Text = UpgradeSupport.LoadResString(3201)
				ElseIf GrpCode = 29260 Then
					Me.pbRegbilde.Visible = True
					Me.pbRegbilde.Text = UpgradeSupport.LoadResString(3201)
				ElseIf GrpCode = 29270 Then
					Me.pbRegbilde.Visible = True
					Me.pbRegbilde.Text = UpgradeSupport.LoadResString(3201)
				ElseIf GrpCode = 29399 Then
					Me.pbRegbilde.Visible = True
					Me.pbRegbilde.Text = UpgradeSupport.LoadResString(3201)
				End If

				If GrpMain = "P" Or GrpMain = "U" Then
					' Default price type, in priority order: own tariff (EgenTakst) gives type 4,
					' then KjOrt gives type 2. After that, age or patient group decides, and the
					' fallback is type 2.
					If UpgradeSupport.objWkr.EgenTakst Then
						Me.optPriceType4.Checked = True
					ElseIf UpgradeSupport.objWkr.KjOrt Then
						Me.optPriceType2.Checked = True
					Else
						Dim lngAlder As Long
						' DateDiff by year counts calendar-year boundaries crossed, not full years
						' lived. A patient born in December is counted one year older from the
						' first day of the next year. So "<= 18" can include some patients who are
						' 19 by birthday.
						lngAlder = VB.DateDiff(VB.DateInterval.Year, UpgradeSupport.objPas.PasFDato, Today)
						If UpgradeSupport.OpusLang = 0 And lngAlder <= 18 Then
							Me.optPriceType4.Checked = True
						ElseIf UpgradeSupport.objNet.Utg1 = 2 Then
							Dim strTmp1 As String
							' The patient group is taken for today. Only its first one or two
							' characters decide the branch.
							strTmp1 = UpgradeSupport.objPas.GetGruppe(UpgradeSupport.objPas.PasFDato, Today)
							If strTmp1 = "" Then
								Me.optPriceType2.Checked = True

							ElseIf Strings.Left(strTmp1, 2) = "A1" Then
								Me.optPriceType4.Checked = True
							ElseIf Strings.Left(strTmp1, 2) = "A2" Then
								Me.optPriceType4.Checked = True
							ElseIf Strings.Left(strTmp1, 1) = "B" Then
								Me.optPriceType4.Checked = True
							ElseIf strTmp1.Substring(0, 1) = "C" Then
								Me.optPriceType4.Checked = True
							ElseIf strTmp1.Substring(0, 1) = "E" Then
								' For a group such as "E3", the second character is 3, which gives
								' type 4; "E7" gives type 2. The code expects a digit in that
								' position.
								If CInt(strTmp1.Substring(1, 1)) <= 5 Then
									Me.optPriceType4.Checked = True
								Else
									Me.optPriceType2.Checked = True
								End If
							ElseIf UpgradeSupport.objNet.Utg2 = 1 Then
								Me.optPriceType4.Checked = True
							ElseIf OpusGlobal.Instance.App.MajorType = OPUS.Main.MajorApplicationType.Vokenbarnehage Then
								' Used only for the Vokenbarnehage application type. For groups
								' starting with G or T, PatientGroupMatchDentalRecordSetting
								' decides between type 2 (match) and type 4. An "F" group must
								' equal "F" exactly.
								If strTmp1.Substring(0, 1) = "D" Then
									Me.optPriceType3.Checked = True
								ElseIf strTmp1 = "F" Then
									Me.optPriceType4.Checked = True
								ElseIf strTmp1.Substring(0, 1) = "G" Then
									If PatientGroupMatchDentalRecordSetting(strTmp1) Then
										Me.optPriceType2.Checked = True
									Else
										Me.optPriceType4.Checked = True
									End If
								ElseIf strTmp1.Substring(0, 1) = "T" Then
									If PatientGroupMatchDentalRecordSetting(strTmp1) Then
										Me.optPriceType2.Checked = True
									Else
										Me.optPriceType4.Checked = True
									End If
								ElseIf strTmp1.Substring(0, 1) = "V" Then
									Me.optPriceType2.Checked = True
								Else
									Me.optPriceType2.Checked = True
								End If
							Else
								Me.optPriceType2.Checked = True
							End If
						Else
							Me.optPriceType2.Checked = True
						End If
					End If

					' Put check box DK or SFU default
					If UpgradeSupport.OpusLang = 2 Then
						' SikringsType1 maps to an optDKSS index as follows: 0 and 2 both map to
						' index 2, and 0 also checks the 100% patient box. 1 maps to 1, 3 and 5
						' map to 3, and 4 maps to 4. Any other value leaves all options unset.
						' SikringsType2 values 1, 2 and 5 map to indices 1, 2 and 3, and
						' everything else maps to 0.
						Select Case UpgradeSupport.objPas.SikringsType1
							Case 0
								Me.optDKSS(2).Checked = True
								Me.chkDKPat100.CheckState = CheckState.Checked
							Case 1
								Me.optDKSS(1).Checked = True
							Case 2
								Me.optDKSS(2).Checked = True
							Case 3, 5
								Me.optDKSS(3).Checked = True
							Case 4
								Me.optDKSS(4).Checked = True
						End Select

						Select Case UpgradeSupport.objPas.SikringsType2
							Case 1
								Me.optDKdanmark(1).Checked = True
							Case 2
								Me.optDKdanmark(2).Checked = True
							Case 5
								Me.optDKdanmark(3).Checked = True
							Case Else
								Me.optDKdanmark(0).Checked = True
						End Select
					ElseIf UpgradeSupport.OpusLang = 3 Then
						' Kela options are set only for SikringsType1 values 0 to 3, each to the
						' option with the same index.
						Select Case UpgradeSupport.objPas.SikringsType1
							Case 0
								Me.optFiKela(0).Checked = True
							Case 1
								Me.optFiKela(1).Checked = True
							Case 2
								Me.optFiKela(2).Checked = True
							Case 3
								Me.optFiKela(3).Checked = True
						End Select
						If UpgradeSupport.objPas.SpecialDisease Then
							Me.chkFiSpecDisease.CheckState = CheckState.Checked
						End If
					End If

					If GrpCode <> 20450 And GrpCode <> 12700 And GrpCode <> 29500 Then
						Me.HonFrame.Visible = True
					End If
					' The tariff value field and its label are shown in the "U" and "P" views for
					' every language except 0 and 4, but never for group code 29500.
					If UpgradeSupport.OpusLang <> 0 AndAlso UpgradeSupport.OpusLang <> 4 AndAlso GrpCode <> 29500 Then
						' --- Make room for the Takst fields
						TakstVerdiL.Visible = True
						lTakst.Visible = True
					End If
				ElseIf GrpMain = "D" Then
					Me.chk(0).Visible = True
					Me.chk(0).Text = UpgradeSupport.LoadResString(3218)
					Me.frameTerapi.Visible = True

					' Settings group 5000 holds the time-tariff flag. When it is on, the "D" view
					' shows the tariff field, its label and the time-tariff button, except for
					' group code 12700.
					If _opusSetting.GetSettingGroup(5000)(OPUS.Main.RecordSettings.TTE_TimeTakstEnabledSierra).ValueToBool AndAlso Not GrpCode = 12700 Then
						Me.TakstVerdiL.Visible = True
						Me.TakstVerdiL.BackColor = System.Drawing.Color.White
						Me.lTakst.Text = UpgradeSupport.LoadResString(3219)
						Me.lTakst.Visible = True
						pbTimetakster.Text = UpgradeSupport.LoadResString(3219)
						Me.pbTimetakster.Visible = True
					End If
				End If

				' visible false if GrpMain = "P"
				If (GrpMain = "P" And GrpCode <> 29400) Then
					' Runs after the group-code chain, so the "P" view hides the first three
					' checkboxes even if a branch above showed them. Group code 29400 is the only
					' exception.
					Me.chk(0).Visible = False
					Me.chk(1).Visible = False
					Me.chk(2).Visible = False
				End If

				' The treatment list is loaded for every view. The insurance and price lists
				' follow.
				LoadComboBox.LoadCboTreatmentList(cboTreatmentlist, True)
				If GrpMain = "U" Or GrpMain = "P" Then
					Dim insuranceList As Guid
					' Under OpusLang 3, from the year given in the condition on, no current list
					' is looked up and Guid.Empty is passed. The OpusLang 3 branch below then
					' selects the last item in the combo.
					If UpgradeSupport.OpusLang = 3 AndAlso DateAndTime.Today.Year >= 2023 Then
						insuranceList = Guid.Empty
					Else
						insuranceList = GetCurrentInsuranceList()
					End If
					LoadComboBox.LoadCboInsuranceList(cboInsurancelist, insuranceList)

					If UpgradeSupport.OpusLang = 1 Then
						SetSeTVRControls()
					ElseIf UpgradeSupport.OpusLang = 0 Then
						' Reloads the combo in a second way and then selects the first list whose
						' start date compares equal to the InsuranceSystem chosen in the OpusLang
						' 0 branch. If nothing matches, the selection left by the load stands.
						LoadComboBox.LoadCboInsuranceList(cboInsurancelist, True)
						For i = 0 To cboInsurancelist.Items.Count - 1
							If GetInsuranceListStartDate(CType(cboInsurancelist.Items(i)(0), Guid)) = InsuranceSystem Then
								cboInsurancelist.SelectedIndex = i
								Exit For
							End If
						Next
					ElseIf (UpgradeSupport.OpusLang = 3) Then
						If (insuranceList = Guid.Empty) Then
							cboInsurancelist.SelectedIndex = (cboInsurancelist.Items.Count - 1)
							VisRegBehTid()
						Else
							LoadComboBox.LoadCboInsuranceList(cboInsurancelist, True)
							' InsuranceSystem is overwritten from the current list. The loop then
							' selects the first combo entry with the same system and refreshes the
							' time-registration controls.
							InsuranceSystem = modFinsk.GetFIInsuranceListInsuranceSystem(insuranceList)
							For i = 0 To (cboInsurancelist.Items.Count - 1)
								If (modFinsk.GetFIInsuranceListInsuranceSystem(cboInsurancelist.Items(i)(0)) = InsuranceSystem) Then
									cboInsurancelist.SelectedIndex = i
									VisRegBehTid()
									Exit For
								End If
							Next
						End If
					End If
				End If


				LoadComboBox.LoadCboPriceList(cboPricelist, True)

				' -1 means no stored insurance-list index. A stored index is applied only when it
				' falls inside the combo's range and differs from the current selection.
				If MainOpus.JrRegInsuranceListID <> -1 Then
					If cboInsurancelist.Items.Count > 0 Then
						If MainOpus.JrRegInsuranceListID < cboInsurancelist.Items.Count Then
							If cboInsurancelist.SelectedIndex <> MainOpus.JrRegInsuranceListID Then
								' Cleared before SelectedIndex changes, so the flag is already
								' False while the selection-change handler runs.
								_referencePriceListLoaded = False
								cboInsurancelist.SelectedIndex = MainOpus.JrRegInsuranceListID
								If UpgradeSupport.OpusLang = 1 Then
									SetSeTVRControls()
								End If
							End If
						End If
					End If
				End If

				If UpgradeSupport.OpusLang = 0 Then
					' Repeats the IS200801 test for the list-based InsuranceSystem, which may
					' differ from the date-based one. IS2007 is excluded explicitly.
					Dim currentSystem As OpusNInsuranceSystem = InsuranceSystem
					If currentSystem <> OpusNInsuranceSystem.IS2007 AndAlso currentSystem >= OpusNInsuranceSystem.IS200801 Then
						Line3.Visible = False
						Line6.Visible = False
						Me.chkNoArbTid.Checked = False
						Me.chkNoArbTid.Visible = False
					End If
				End If

				' HentData runs only after every combo and option default above is in place.
				HentData()

				' Tannivå gives the tooth level for the group code. For 25000 and 24000, TnValgt
				' overrides it with 3 or 1. Any positive result shows the tooth combo and its
				' label.
				i = Tannivå(GrpCode)
				If GrpCode = 25000 Or GrpCode = 24000 Then
					If TnValgt Then
						i = 3
					Else
						i = 1
					End If
				End If

				If i > 0 Then
					Me.cboTn.Visible = True
					Me.lTn.Visible = True
				End If

				' Adds the minute entries 5, 10 and so on up to 120, which makes 24 items.
				For i = 5 To 120 Step 5
					Me.txtMin.Items.Add(CType(i, String))
				Next i

				' Only ever set to True here; a False value is never written back on this path.
				If optPriceType4.Checked Then
					bEgenTakst = True
				End If

				' --- Må unngå å reagere på 
				bStartup = False
				' bStartup is cleared only after HentData and all defaults. bFormLoaded then stops
				' the block above from running again.
				bFormLoaded = True
			End If

			' Runs on every call, unlike the first-load block.
			If OpusGlobal.Instance.ActiveEmployeeHandler.DentalSurgeon And GrpCode = 24100 Then
				setTekstWindow()
			End If
			Try
				' --- Check if ReportDeflection should be visible/ enabled ('24100-Helseattest')
				If (GrpCode = 24100) Then
					' --- Check if ReportDeflection Service is Active 
					Dim servicesettings As New Collections.Hashtable
					' The button starts hidden. It becomes visible only when the external-service
					' lookup completes and reports the service active. Any exception from the web
					' service is swallowed by the inner Catch, so the button stays hidden.
					btnReportDeflection.Visible = False

					If OpusGlobal.Instance.App.EconomyType = OPUS.Main.EconomyType.ExtSolvono And OpusGlobal.Instance.App.MajorType = OPUS.Main.MajorApplicationType.PublicDentalService Then
						Dim tableServices As DataSet = OpusGlobal.Instance.MainWebService.GetExternalServices(OPUS.Main.ExternalServiceValidFor.JournalEntry, -1)
						' Fills username, password, active, serviceurl and servicesettings for the
						' report-deflection service. The button text and visibility below read
						' them afterwards.
						OPUS.DataAccess.Main.ExternalService.ExternalServiceImplemenatation.GetDetailsForExternalService(OPUS.DataAccess.Main.ExternalService.ExternalServiceImplemenatation.ExternalServiceTypeID.SolvonoReportDeflection, OPUS.Main.ExternalServiceValidFor.JournalEntry, -1, username, password, active, serviceurl, servicesettings, tableServices, Nothing)
						btnReportDeflection.Text = OPUS.DataAccess.Main.ExternalService.ExternalServiceImplemenatation.GetButtonText(DataAccess.Main.ExternalService.ExternalServiceImplemenatation.ButtonName.ReportDeflectionButtonText, servicesettings)
						btnReportDeflection.Visible = active
					End If

				End If
			Catch ex As Exception
			End Try

			' set counties to the textboxes for clinics that use county lists
			SetCountyLists()
			' Shown only when the group code is neither oKodePsd nor oKodePspPsu and the global
			' setting under group 9000 is true.
			cbUseHighRefPrice.Visible = ((GrpCode <> oKodePsd) AndAlso (GrpCode <> oKodePspPsu) AndAlso CBool(_opusSetting.GetSetting(9000, CByte(OPUS.Main.RecordSettings.JRE_UseRsHighRefPriceEnabled), OPUS.Main.SettingType.Global_)))

			UpdateSio10T()

			' A stored price-list index within range overrides whatever selection LoadCboPriceList
			' left. A stored -1 changes nothing.
			If (MainOpus.JrRegPriceListID <> -1) Then
				If (MainOpus.JrRegPriceListID < cboPricelist.Items.Count) Then
					cboPricelist.SelectedIndex = MainOpus.JrRegPriceListID
				End If
			End If

			' Paired with PrepareForPermissions at the start. It runs after all visibility and
			' layout changes on every call.
			SetPermissions()
			If GrpCode = 24600 Then
				HideKI()
			End If

			' The selection recorded here is the final one after the stored index and permissions
			' have been applied.
			_loadedPricelistIndex = cboPricelist.SelectedIndex
		Catch ex As Exception
			Call ErrMod.VisErr("frmJrLinje.LoadForm")
			Err.Clear()
		End Try
	End Sub
End Class
