' Fills a dental status form for the current patient over the date range chosen in cboDato_0 and
' cboDato_1. SettData reads counts and index values from THStatBas and related helpers, then
' writes them into labels, text boxes and combo boxes, storing each loaded value in an Org* field
' as it goes. SettHenv and SettAlderStr supply the referral text and the age text. Translate sets
' captions from resources and, when OpusLang is 1, shows the info icons with tooltips. Clicking
' VelgPB reruns SettData, so changing the dates refreshes every field.
Option Strict Off
Option Explicit On

Imports ADODB
Imports OPUS.AutoReader
Imports OPUS.BusinessLogic
Imports OPUS.UI.General

Partial Friend Class frmTannlanradex
	Inherits OPUS.UI.General.frmBase
	''' <summary>
	''' Age is only the difference in calendar years, ignoring month and day: someone born late in
	''' one year and checked early in the year eight years later gets "8" though they are 7.
	''' </summary>
	Private Function SettAlderStr() As String
		
		' #12:00:00 AM# is the default Date value, treated here as "no birth date recorded", which
		' yields an empty age string.
		If Not objPas.PasFDato = #12:00:00 AM# Then
			SettAlderStr = CStr(Year(Now) - Year(objPas.PasFDato))
		Else
			SettAlderStr = ""
		End If
	End Function
	''' <summary>
	''' Shows the patient's most recent referral code as text in lblHenvistData, or leaves the label
	''' blank.
	''' </summary>
	Private Sub SettHenv(ByRef TilDato As Date)
		On Error GoTo VisFeil
		Dim RsHenv As Recordset
		Dim SqlStr As String
		Dim SjekkKode As Object
		RsHenv = New Recordset
		' Cleared first so the previous text does not remain when no row matches or the code is
		' not one of the six handled below.
		Me.lblHenvistData.Text = ""
		' Codes 22100 to 22199 up to TilDato plus one day, so entries with a time of day on
		' TilDato still fall inside the bound; ordering by Dato puts the latest entry last.
		SqlStr = "SELECT KODE FROM Journal WHERE PID = " & GLBPID & " AND Kode >= 22100 AND Kode < 22200 AND Dato <= " & sqlDato(DateAdd(Microsoft.VisualBasic.DateInterval.Day, 1, TilDato)) & " ORDER BY Dato"
		
		' A static cursor is opened so that MoveLast can jump to the newest row.
		RsHenv.Open(SqlStr, AdoCon, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockReadOnly)
		If Not RsHenv.EOF Then
			RsHenv.MoveLast()
			SjekkKode = RsHenv.Fields("Kode").Value
			' Codes 22101 to 22106 map in order to resource strings 963 to 968; any other code in
			' the range leaves the label empty.
			If SjekkKode = 22101 Then
				Me.lblHenvistData.Text = LoadResString(963)
			ElseIf SjekkKode = 22102 Then 
				Me.lblHenvistData.Text = LoadResString(964)
			ElseIf SjekkKode = 22103 Then 
				Me.lblHenvistData.Text = LoadResString(965)
			ElseIf SjekkKode = 22104 Then 
				Me.lblHenvistData.Text = LoadResString(966)
			ElseIf SjekkKode = 22105 Then 
				Me.lblHenvistData.Text = LoadResString(967)
			ElseIf SjekkKode = 22106 Then 
				Me.lblHenvistData.Text = LoadResString(968)
			End If
		End If
		RsHenv.Close()
		RsHenv = Nothing
		Exit Sub
' Errors are reported with the form and method name and then cleared, so SettData carries on after
' a failed referral lookup.
VisFeil: 
		Call VisErr("frmTannlanradex, SettHenv")
		Err.Clear()
	End Sub
	Public Overrides Sub Translate()
		' Each failing resource lookup or control access skips only its own line instead of
		' aborting the whole translation.
		On Error Resume Next
		
		Me.Text = LoadResString(911)
		Me.chkIkkeInnkIflgPlan.Text = LoadResString(912)
		Me.chkIkkeInnkPgaKap.Text = LoadResString(913)
		Me.IkkeMøttChk.Text = LoadResString(914)
		Me.FerdigChk.Text = LoadResString(915)
		Me.NeitakkChk.Text = LoadResString(916)
		Me.frame(1).Text = LoadResString(917)
		Me.Label1(17).Text = LoadResString(918)
		Me.Label1(8).Text = LoadResString(919)
		
		' Language 1 uses its own resource strings for Label1(7) and Label1(22); every other
		' language shares 920 and 926.
		Select Case OpusLang
			Case 1
				Me.Label1(7).Text = LoadResString(969)
				Me.Label1(22).Text = LoadResString(971)
			Case Else
				Me.Label1(7).Text = LoadResString(920)
				Me.Label1(22).Text = LoadResString(926)
		End Select
		Me.Label1(6).Text = LoadResString(921)
		Me.frame(0).Text = LoadResString(922)
		Me.Label1(14).Text = LoadResString(923)
		Me.Label1(20).Text = LoadResString(924)
		Me.Label1(21).Text = LoadResString(925)
		Me.OKPB.Text = LoadResString(927)
		Me.VelgPB.Text = LoadResString(928)
		Me.CANCELPB.Text = LoadResString(929)
		Me.Label2.Text = LoadResString(930)
		Me.Label1(19).Text = LoadResString(931)
		Me.Label1(23).Text = LoadResString(932)
		Me.Label1(1).Text = LoadResString(933)
		Me.Label1(2).Text = LoadResString(934)
		Me.Label1(9).Text = LoadResString(935)
		Me.Label1(10).Text = LoadResString(936)
		Me.Label1(11).Text = LoadResString(937)
		Me.Label1(12).Text = LoadResString(938)
		Me.Label1(13).Text = LoadResString(939)
		Me.Label1(15).Text = LoadResString(940)
		Me.Label1(18).Text = LoadResString(941)
		Me.Label1(5).Text = LoadResString(942)
		Me.Label1(4).Text = LoadResString(943)
		Me.Label1(3).Text = LoadResString(944)
		Me.Label1(0).Text = LoadResString(3703)
		
		Me.lblHenvist.Text = LoadResString(946)
		Me.lblBI.Text = LoadResString("THDPAS_BI")
		Me.lblSI.Text = LoadResString("THDPAS_SI")
		Me.lblChewingAbility.Text = ProjectResources.frmTannlanradex_ChewingAbility & ":"
		Me.lblTMDS.Text = ProjectResources.frmTannlanradex_TMDS & ":"
		Me.lblSelfPerceivedOralHealth.Text = ProjectResources.frmTannlanradex_SelfPerceivedOralHealth & ":"
		Me.frmRiskCPTG.Text = LoadResString(9500)
		Me.lblCaries.Text = LoadResString(9501)
		Me.lblParodontitis.Text = LoadResString(9502)
		Me.lblTechnical.Text = LoadResString(9503)
		Me.lblGeneral.Text = LoadResString(9504)
		Me.lblFluorineCoatingTreatment.Text = ProjectResources.frmTannlanradex_FluorineCoatedTreatment & ":"
		Me.lblFissureSealingTooth.Text = ProjectResources.frmTannlanradex_FissureSealingTooth & ":"
		Me.lblFissureSealingSurface.Text = ProjectResources.frmTannlanradex_FissureSealingSurface & ":"
		Me.chkReferralFromHealthCenter.Text = ProjectResources.frmTannlanradex_ReferralFromHealthCenter
		
		' The info icons and their tooltips are set up only for language 1.
		If OpusLang = 1 Then
			Me.InfoFluor.Visible = True
			Me.InfoKost.Visible = True
			Me.InfoHygI.Visible = True
			Me.InfoHygB.Visible = True
			Me.InfoRisiko.Visible = True
			Me.InfoCPITN.Visible = True
			Me.InfoOI.Visible = True
			Me.InfoOral.Visible = True
			Me.InfoBI.Visible = True
			Me.InfoSI.Visible = True
			Me.InfoChewingAbility.Visible = True
			Me.InfoTMDS.Visible = True
			Me.InfoSelfPerceivedOralHealth.Visible = True
			Me.InfoCaries.Visible = True
			Me.InfoParodontitis.Visible = True
			Me.InfoTechnical.Visible = True
			Me.InfoGeneral.Visible = True
			Me.InfoAbRisk.Visible = True
			Dim toolTipProvider As System.Windows.Forms.ToolTip = New System.Windows.Forms.ToolTip()
			' Short delays make the tooltips appear quickly, and ShowAlways lets them show even
			' when the form is not the active window.
			toolTipProvider.InitialDelay = 100
			toolTipProvider.ReshowDelay = 100
			toolTipProvider.ShowAlways = True
			toolTipProvider.SetToolTip(Me.InfoFluor, ProjectResources.frmTannlanradex_InfoFluor)
			toolTipProvider.SetToolTip(Me.InfoKost, ProjectResources.frmTannlanradex_InfoKost)
			toolTipProvider.SetToolTip(Me.InfoHygI, ProjectResources.frmTannlanradex_InfoHygI)
			toolTipProvider.SetToolTip(Me.InfoHygB, ProjectResources.frmTannlanradex_InfoHygB)
			toolTipProvider.SetToolTip(Me.InfoRisiko, ProjectResources.frmTannlanradex_InfoRisiko)
			toolTipProvider.SetToolTip(Me.InfoCPITN, ProjectResources.frmTannlanradex_InfoCPITN)
			toolTipProvider.SetToolTip(Me.InfoOI, ProjectResources.frmTannlanradex_InfoOI)
			toolTipProvider.SetToolTip(Me.InfoOral, ProjectResources.frmTannlanradex_InfoOral)
			toolTipProvider.SetToolTip(Me.InfoBI, ProjectResources.frmTannlanradex_InfoBI)
			toolTipProvider.SetToolTip(Me.InfoSI, ProjectResources.frmTannlanradex_InfoSI)
			toolTipProvider.SetToolTip(Me.InfoChewingAbility, ProjectResources.frmTannlanradex_InfoChewingAbility)
			toolTipProvider.SetToolTip(Me.InfoTMDS, ProjectResources.frmTannlanradex_InfoTMDS)
			toolTipProvider.SetToolTip(Me.InfoSelfPerceivedOralHealth, ProjectResources.frmTannlanradex_InfoSelfPerceivedOralHealth)
			toolTipProvider.SetToolTip(Me.InfoCaries, ProjectResources.frmTannlanradex_InfoCaries)
			toolTipProvider.SetToolTip(Me.InfoParodontitis, ProjectResources.frmTannlanradex_InfoParodontitis)
			toolTipProvider.SetToolTip(Me.InfoTechnical, ProjectResources.frmTannlanradex_InfoTechnical)
			toolTipProvider.SetToolTip(Me.InfoGeneral, ProjectResources.frmTannlanradex_InfoGeneral)
			toolTipProvider.SetToolTip(Me.InfoAbRisk, ProjectResources.frmTannlanradex_InfoAbRisk)
		End If
		
	End Sub

	''' <summary>
	''' Loads all status values for the patient between FraDato and TilDato into the form's
	''' controls; any error jumps to VisFeil and leaves the remaining controls unchanged.
	''' </summary>
	Private Sub SettData()
		
		Dim FraDato As Date
		Dim TilDato As Date
		
		Dim T1T2, T1T2svakt, T1T2mangl, T1T2sterk, SStSvakt, SStMangl, AprxL, AprxT1T2, DecTLo, DecFLo As Integer
		Dim SStSterk As Integer
		Dim STLd7 As Integer
		Dim DTLd7 As Integer
		Dim MTLd7 As Integer
		Dim FTLd7 As Integer
		Dim DMFTLd7 As Integer
		Dim DFTLd7 As Integer
		Dim AibDL, AibDMFTL As Integer
		Dim OrtoData As Short
		Dim AntLeger As Integer
		Dim AntKons As Integer
		Dim AntHonnar As Integer
		Dim AntHjemB As Integer
		Dim AntGFyllinger, AntGMOOpptUt, AntGFlater As Integer
		
		'**********************************************
		'Hente og sjekke innskrevne data for pasienten
		'**********************************************
		On Error GoTo VisFeil
		FraDato = cboDato_0.Value
		TilDato = cboDato_1.Value
		SettHenv(TilDato)
		
		' One call fills every ByRef counter at once; the arguments are positional, so their order
		' must match SjekkPasient's parameter list exactly.
		THStatBas.SjekkPasient(objPas.ActorID, FraDato, TilDato, objPas.PasFDato, STLd7, DTLd7, MTLd7, FTLd7, AprxL, AprxT1T2, DecFLo, DecTLo, DMFTLd7, DFTLd7, T1T2, T1T2mangl, SStSvakt, AntLeger, AntKons, AntHonnar, SStSterk, T1T2sterk, T1T2svakt, SStMangl, AibDL, AibDMFTL, OrtoData, AntHjemB, AntGMOOpptUt, "", Nothing, False, AntGFyllinger, AntGFlater)
		
		STL.Text = CStr(STLd7)
		DTL.Text = CStr(DTLd7)
		MTL.Text = CStr(MTLd7)
		FTL.Text = CStr(FTLd7)
		AproxDL.Text = CStr(AibDL)
		AproxFL.Text = CStr(AibDMFTL)
		AproxL.Text = CStr(AprxL)
		AproxD1D2.Text = CStr(AprxT1T2)
		DecFlL.Text = CStr(DecFLo)
		DecTL.Text = CStr(DecTLo)
		' Tooth sums are built from the counters: with D=2, M=1, F=3 and S=4, DMFT shows 6, DMFST
		' 10 and DFT 5.
		DMFTL.Text = CStr(DTLd7 + MTLd7 + FTLd7)
		DMFSTL.Text = CStr(DTLd7 + MTLd7 + FTLd7 + STLd7)
		DFTL.Text = CStr(DTLd7 + FTLd7)
		' Surface labels take differently named counters: SSL gets SStSterk, DSL T1T2sterk, MSL
		' T1T2svakt and FSL SStMangl, and DFSL and DMFSL are sums of those.
		SSL.Text = CStr(SStSterk)
		DSL.Text = CStr(T1T2sterk)
		MSL.Text = CStr(T1T2svakt)
		FSL.Text = CStr(SStMangl)
		DFSL.Text = CStr(T1T2sterk + SStMangl)
		DMFSL.Text = CStr(T1T2sterk + T1T2svakt + SStMangl)
		
		Dim DatoIntervallStr As String = ""
		' The finished and not-attended checks use the whole range, passed as SQL date strings
		' with the same one-day extension as SettHenv; the later lookups take only TilDato.
		OrgRegFerdig = THStatBas.SettFerdig(GLBPID, sqlDato(FraDato), sqlDato(DateAdd(Microsoft.VisualBasic.DateInterval.Day, 1, TilDato)), DatoIntervallStr)
		If OrgRegFerdig Then FerdigChk.CheckState = System.Windows.Forms.CheckState.Checked Else FerdigChk.CheckState = System.Windows.Forms.CheckState.Unchecked
		OrgIkkeMøtt = CShort(THStatBas.SettIkkeMøtt(GLBPID, sqlDato(FraDato), sqlDato(DateAdd(Microsoft.VisualBasic.DateInterval.Day, 1, TilDato))))
		If OrgIkkeMøtt Then IkkeMøttChk.CheckState = System.Windows.Forms.CheckState.Checked Else IkkeMøttChk.CheckState = System.Windows.Forms.CheckState.Unchecked
		OrgNeiTakk = THStatBas.RegNeiTakk(GLBPID, TilDato)
		If OrgNeiTakk Then NeitakkChk.CheckState = System.Windows.Forms.CheckState.Checked Else NeitakkChk.CheckState = System.Windows.Forms.CheckState.Unchecked
		OrgOI = THStatBas.SettOI(GLBPID, TilDato)
		' OI is range-checked against the item count, but Oral, BI, SI and others are assigned
		' directly, so an out-of-range value raises an error that skips every field after it.
		If OrgOI < OICbo.Items.Count Then OICbo.SelectedIndex = OrgOI
		OrgOral = THStatBas.SettOral(GLBPID, TilDato)
		OralCbo.SelectedIndex = OrgOral
		
		OrgBI = THStatBas.SettBI(GLBPID, TilDato)
		cboBI.SelectedIndex = OrgBI
		OrgSI = THStatBas.SettSI(GLBPID, TilDato)
		cboSI.SelectedIndex = OrgSI
		
		' A value of -1 counts as zero in the sum: BI 2 with SI -1 gives "2", and both at -1 give
		' "0".
		If OrgBI > -1 Or OrgSI > -1 Then
			txtBSI.Text = CStr(Math.Max(CInt(OrgBI), 0) + Math.Max(CInt(OrgSI), 0))
		Else
			txtBSI.Text = "0"
		End If
		
		OrgChewingAbility = THStatBas.SettChewingAbility(GLBPID, TilDato)
		' Stored values are one-based while the combo index is zero-based, so a stored 3 selects
		' index 2; -1 is kept, which clears the selection.
		If OrgChewingAbility <> -1 Then OrgChewingAbility -= CShort(1)
		cboChewingAbility.SelectedIndex = OrgChewingAbility
		OrgTMDS = THStatBas.SetTMDS(GLBPID, TilDato)
		cboTMDS.SelectedIndex = OrgTMDS
		OrgSelfPerceivedOralHealth = THStatBas.SetSelfPerceivedOralHealth(GLBPID, TilDato)
		If OrgSelfPerceivedOralHealth <> -1 Then OrgSelfPerceivedOralHealth -= CShort(1)
		cboSelfPerceivedOralHealth.SelectedIndex = OrgSelfPerceivedOralHealth
		OrgCPITN = THStatBas.SettCPITN(GLBPID, TilDato)
		CPITNCbo.SelectedIndex = OrgCPITN
		OrgRisiko = THStatBas.SettRisiko(GLBPID, TilDato)
		If RisikoCbo.Items.Count > 0 Then RisikoCbo.SelectedIndex = OrgRisiko
		OrgFluor = THStatBas.SettFluor(GLBPID, TilDato)
		If FluorCbo.Items.Count > 0 Then FluorCbo.SelectedIndex = OrgFluor
		OrgKosthold = THStatBas.SettKosthold(GLBPID, TilDato)
		If KostCbo.Items.Count > 0 Then KostCbo.SelectedIndex = OrgKosthold
		OrgCaries = SetCaries(GLBPID, TilDato)
		If cboCaries.Items.Count > 0 Then cboCaries.SelectedIndex = OrgCaries
		OrgParodontitis = SetParodontitis(GLBPID, TilDato)
		If cboParodontitis.Items.Count > 0 Then cboParodontitis.SelectedIndex = OrgParodontitis
		OrgTechnical = SetTechnical(GLBPID, TilDato)
		If cboTechnical.Items.Count > 0 Then cboTechnical.SelectedIndex = OrgTechnical
		OrgGeneral = SetGeneral(GLBPID, TilDato)
		If cboGeneral.Items.Count > 0 Then cboGeneral.SelectedIndex = OrgGeneral
		
		'Assign Abo risk if applicable
		If cboAbRisk.Visible Then
			OrgLastSubscriptionRisk = SetAboRisk(GLBPID, TilDato)
			If cboAbRisk.Items.Count > 0 Then cboAbRisk.SelectedItem = CInt(OrgLastSubscriptionRisk)
		End If
		' For language 1, HygBCbo is filled from the tobacco value instead of SettHygB, and the
		' caries risk label is also set.
		Select Case OpusLang
			Case 1
				OrgHygB = THStatBas.SettTobakk(GLBPID, TilDato)
				If HygBCbo.Items.Count > 0 Then HygBCbo.SelectedIndex = OrgHygB
				lblKariesData.Text = SetKariesRisk()
			Case Else
				OrgHygB = THStatBas.SettHygB(GLBPID, TilDato)
				HygBCbo.SelectedIndex = OrgHygB
		End Select
		' These fields are filled only for Norway; the fissure-sealing counts come from the
		' SjekkPasient call above.
		If _isNorway Then
			txtFluorineCoatingTreatment.Text = GetFluorineCoatingTreatment(FraDato, TilDato).ToString
			txtFissureSealingTooth.Text = CStr(AntGFyllinger)
			txtFissureSealingSurface.Text = CStr(AntGFlater)
			txtDTD1.Text = CStr(THStatBas.TeethWithCariesByCategory(1))
			txtDTD2.Text = CStr(THStatBas.TeethWithCariesByCategory(2))
			chkReferralFromHealthCenter.Checked = OPUS.Global.OpusGlobal.Instance().DentalWebService.IsReferralFromHealthCenter(GLBPID, FraDato, TilDato)
		End If
		OrgHygI = THStatBas.SettHygI(GLBPID, TilDato)
		If HygICbo.Items.Count > 0 Then HygICbo.SelectedIndex = OrgHygI
		' CPIindex packs six sextant scores as decimal digits, upper right first; 213042 selects
		' 2, 1, 3, 0, 4 and 2. Here \ binds tighter than Mod, so each digit is taken as (CPIindex
		' \ 10^n) Mod 10. A value of 0 or less leaves the combos as they are.
		CPIindex = THStatBas.SetCPIindex(GLBPID, TilDato)
		If CPIindex > 0 Then
			Me.cboUpperJaw1814.SelectedIndex = CPIindex \ 100000
			Me.cboUpperJaw1323.SelectedIndex = CPIindex \ 10000 Mod 10
			Me.cboUpperJaw2428.SelectedIndex = CPIindex \ 1000 Mod 10
			Me.cboLowerJaw4844.SelectedIndex = CPIindex \ 100 Mod 10
			Me.cboLowerJaw4333.SelectedIndex = CPIindex \ 10 Mod 10
			Me.cboLowerJaw3438.SelectedIndex = CPIindex Mod 10
		End If
		Me.GruppeL.Text = objPas.GetGruppe(objPas.PasFDato, Now)
		
		Me.AlderL.Text = SettAlderStr()
		
		' Under age 6 the decayed and filled counts go to the lowercase primary-tooth labels and
		' the uppercase ones show 0, and the other way round otherwise. Val of an empty age is 0,
		' so a missing birth date counts as under 6.
		If Val(Me.AlderL.Text) < 6 Then
			Me.lbl_d1Data.Text = CStr(DecTLo)
			Me.lbl_d3Data.Text = CStr(DTLd7)
			Me.lbl_ftData.Text = CStr(FTLd7)
			Me.lblD1Data.Text = "0"
			Me.lblD3Data.Text = "0"
			Me.lblFTData.Text = "0"
		Else
			Me.lbl_d1Data.Text = "0"
			Me.lbl_d3Data.Text = "0"
			Me.lbl_ftData.Text = "0"
			Me.lblD1Data.Text = CStr(DecTLo)
			Me.lblD3Data.Text = CStr(DTLd7)
			Me.lblFTData.Text = CStr(FTLd7)
		End If
		
		Me.lblSTData.Text = CStr(AntHjemB)
		' Shows only whether any such entries exist (1) or none (0), not how many.
		Me.lblGData.Text = IIf(AntGMOOpptUt > 0, "1", "0")
		Exit Sub
VisFeil: 
		Call VisErr("frmTannlanradex, SettData")
		Err.Clear()
	End Sub

	''' <summary>
	''' Reloads every field using the dates currently selected in the two pickers.
	''' </summary>
	Private Sub VelgPB_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles VelgPB.Click
		SettData()
	End Sub

End Class
