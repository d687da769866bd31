Option Strict Off
Option Explicit On

Imports ADODB
Imports OPUS.AutoReader
Imports OPUS.BusinessLogic
Imports OPUS.UI.General

Partial Friend Class frmTannlanradex
	Inherits OPUS.UI.General.frmBase
	Private Function SettAlderStr() As String
		
		' The default date value means no birth date is stored, and the age is then shown blank.
		If Not objPas.PasFDato = #12:00:00 AM# Then
			' Only the years are subtracted, so a patient whose birthday is still to come this
			' year shows one year older.
			SettAlderStr = CStr(Year(Now) - Year(objPas.PasFDato))
		Else
			SettAlderStr = ""
		End If
	End Function
	Private Sub SettHenv(ByRef TilDato As Date)
		On Error GoTo VisFeil
		Dim RsHenv As Recordset
		Dim SqlStr As String
		Dim SjekkKode As Object
		RsHenv = New Recordset
		' Clear the label first so a referral from an earlier date range does not remain when none
		' is found.
		Me.lblHenvistData.Text = ""
		' Journal codes 22100–22199 are referral codes. Entries up to the day after the end date
		' are included.
		SqlStr = "SELECT KODE FROM Journal WHERE PID = " & GLBPID & " AND Kode >= 22100 AND Kode < 22200 AND Dato <= " & sqlDato(DateAdd(Microsoft.VisualBasic.DateInterval.Day, 1, TilDato))
		
		RsHenv.Open(SqlStr, AdoCon, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockReadOnly)
		If Not RsHenv.EOF Then
			' The last row returned decides the label. Codes in the range other than 22101–22106
			' leave it blank.
			RsHenv.MoveLast()
			SjekkKode = RsHenv.Fields("Kode").Value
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
VisFeil: 
		Call VisErr("frmTannlanradex, SettHenv")
		Err.Clear()
	End Sub
	Public Overrides Sub Translate()
		' A missing resource string skips only that one label.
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
		
		If OpusLang = 1 Then
			' The info icons and their tooltips are shown only when OpusLang is 1.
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

End Class
