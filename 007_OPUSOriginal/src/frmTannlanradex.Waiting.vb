' Left out: members moved unchanged out of frmTannlanradex's pieces; each waits for what its note names.
' Re-checked s7-T (with today's forms in): 10 wait, none compiles yet; first errors: cboGeneral_SelectedIndexChanged, cboTechnical_SelectedIndexChanged ...: BC30451 'UpdateAbonnemangRisk' is not declared; ActorChanged, VelgPB_Click: BC30451 'SettData' is not declared; OpenRiskReport: BC30456 'TannlanradexRiskEntry' is not a member of 'ExternalServiceValidFor'; SettData: BC30456 'SetCPIindex' is not a member of 'THStatBas'; 2 more with other first errors.
Partial Friend Class frmTannlanradex
    ' From frmTannlanradex.frm.2.vb: BC30456 'SetCPIindex' is not a member of 'THStatBas' (no code stores the CPI index of the six sextants that it unpacks)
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
		' With On Error GoTo, any failure from here on (including an out-of-range SelectedIndex on
		' an unguarded combo) jumps to VisFeil. Fields filled before that point keep their new
		' values and later ones stay as they were.
		FraDato = cboDato_0.Value
		TilDato = cboDato_1.Value
		' SettHenv has its own error handler, so a failed referral lookup does not stop the rest
		' of this method.
		SettHenv(TilDato)
		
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
		' Tooth totals come from the same counts shown above. For example, D=2, M=1, F=3 gives
		' DMFT 6 and DFT 5.
		DMFTL.Text = CStr(DTLd7 + MTLd7 + FTLd7)
		DMFSTL.Text = CStr(DTLd7 + MTLd7 + FTLd7 + STLd7)
		DFTL.Text = CStr(DTLd7 + FTLd7)
		SSL.Text = CStr(SStSterk)
		DSL.Text = CStr(T1T2sterk)
		MSL.Text = CStr(T1T2svakt)
		FSL.Text = CStr(SStMangl)
		' Surface totals reuse the values shown in DSL, MSL and FSL, so DFS = DSL + FSL and DMFS =
		' DSL + MSL + FSL.
		DFSL.Text = CStr(T1T2sterk + SStMangl)
		DMFSL.Text = CStr(T1T2sterk + T1T2svakt + SStMangl)
		
		Dim DatoIntervallStr As String = ""
		' The end date is moved one day forward so entries made during the end day itself fall
		' inside the range.
		OrgRegFerdig = THStatBas.SettFerdig(GLBPID, sqlDato(FraDato), sqlDato(DateAdd(Microsoft.VisualBasic.DateInterval.Day, 1, TilDato)), DatoIntervallStr)
		If OrgRegFerdig Then FerdigChk.CheckState = System.Windows.Forms.CheckState.Checked
		OrgIkkeMøtt = CShort(THStatBas.SettIkkeMøtt(GLBPID, sqlDato(FraDato), sqlDato(DateAdd(Microsoft.VisualBasic.DateInterval.Day, 1, TilDato))))
		If OrgIkkeMøtt Then IkkeMøttChk.CheckState = System.Windows.Forms.CheckState.Checked
		OrgNeiTakk = THStatBas.RegNeiTakk(GLBPID, TilDato)
		If OrgNeiTakk Then NeitakkChk.CheckState = System.Windows.Forms.CheckState.Checked
		OrgOI = THStatBas.SettOI(GLBPID, TilDato)
		' A stored value beyond the list length leaves the current selection unchanged.
		If OrgOI < OICbo.Items.Count Then OICbo.SelectedIndex = OrgOI
		OrgOral = THStatBas.SettOral(GLBPID, TilDato)
		OralCbo.SelectedIndex = OrgOral
		
		OrgBI = THStatBas.SettBI(GLBPID, TilDato)
		cboBI.SelectedIndex = OrgBI
		OrgSI = THStatBas.SettSI(GLBPID, TilDato)
		cboSI.SelectedIndex = OrgSI
		
		' A value of -1 means no selection and counts as 0. For example, BI=2 and SI=-1 give BSI
		' 2.
		If OrgBI > -1 Or OrgSI > -1 Then
			txtBSI.Text = CStr(Math.Max(CInt(OrgBI), 0) + Math.Max(CInt(OrgSI), 0))
		Else
			txtBSI.Text = "0"
		End If
		
		OrgChewingAbility = THStatBas.SettChewingAbility(GLBPID, TilDato)
		' The stored value is 1-based and the combo index is 0-based, so stored 3 selects index 2.
		' A stored -1 stays -1, which means no selection.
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
		' These combos may have no items; the guard avoids setting an index on an empty list.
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
			' This selects by item value rather than by index, and compares as a boxed Integer, so
			' the list items must be Integer values.
			If cboAbRisk.Items.Count > 0 Then cboAbRisk.SelectedItem = CInt(OrgLastSubscriptionRisk)
		End If
		' HygBCbo holds tobacco data when OpusLang is 1 and hygiene data otherwise. Translate
		' switches the matching labels the same way.
		Select Case OpusLang
			Case 1
				OrgHygB = THStatBas.SettTobakk(GLBPID, TilDato)
				If HygBCbo.Items.Count > 0 Then HygBCbo.SelectedIndex = OrgHygB
				lblKariesData.Text = SetKariesRisk()
			Case Else
				OrgHygB = THStatBas.SettHygB(GLBPID, TilDato)
				HygBCbo.SelectedIndex = OrgHygB
		End Select
		' These fields are filled only for Norway.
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
		CPIindex = THStatBas.SetCPIindex(GLBPID, TilDato)
		' CPIindex packs one decimal digit per sextant, starting with 18-14 as the highest digit.
		' For example, 102030 selects 1,0,2,0,3,0. A value of 0 leaves all six combos unchanged.
		If CPIindex > 0 Then
			Me.cboUpperJaw1814.SelectedIndex = CInt(CPIindex / 100000)
			Me.cboUpperJaw1323.SelectedIndex = CInt(CPIindex / 10000 Mod 10)
			Me.cboUpperJaw2428.SelectedIndex = CInt(CPIindex / 1000 Mod 10)
			Me.cboLowerJaw4844.SelectedIndex = CInt(CPIindex / 100 Mod 10)
			Me.cboLowerJaw4333.SelectedIndex = CInt(CPIindex / 10 Mod 10)
			Me.cboLowerJaw3438.SelectedIndex = CPIindex Mod 10
		End If
		' Group and age are computed against today, not the chosen end date.
		Me.GruppeL.Text = objPas.GetGruppe(objPas.PasFDato, Now)
		
		Me.AlderL.Text = SettAlderStr()
		
		' An unknown birth date gives an empty age, Val("") is 0, so the primary-teeth labels get
		' the counts.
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
		' Any positive count shows "1".
		Me.lblGData.Text = IIf(AntGMOOpptUt > 0, "1", "0")
		Exit Sub
VisFeil: 
		Call VisErr("frmTannlanradex, SettData")
		Err.Clear()
	End Sub

    ' From frmTannlanradex.vb: BC30456 'TannlanradexRiskEntry' is not a member of 'ExternalServiceValidFor' (and Patient/RiscData/ResponseMessage members: the risk service of another version)
    Public Sub OpenRiskReport()
        Dim Rservice As New Service
        Dim Url As String
        Dim pc As New Patient
        Dim sent As New RiscData
        Dim cust As Customer
        Dim companies As DataSet
        Dim activehelfo As Boolean
        companies = OpusGlobal.Instance.MainWebService.GetExternalServices(Main.ExternalServiceValidFor.TannlanradexRiskEntry, -1)
        ' The service details are fetched only while serviceurl is unset. Later calls reuse the
        ' stored credentials and URL, while the company list is still fetched every time.
        If serviceurl Is Nothing Then
            ExternalServiceImplemenatation.GetDetailsForExternalService(ExternalServiceImplemenatation.ExternalServiceTypeID.LANVIVIO, Main.ExternalServiceValidFor.TannlanradexRiskEntry, -1, username, password, active, serviceurl, buttons, companies, activehelfo)

        End If

        cust = CType(OpusGlobal.Instance.ActiveCustomer, Customer)

        ' Nothing is sent for actors that are not patients.
        If cust.ActorType = ActorType.Patient Then
            pc.Active = cust.Active
            pc.Adress1 = cust.Address1
            pc.Adress2 = cust.Address2


            pc.City = cust.City


            Dim dsPatientsResponsible As DataSet = OpusGlobal.Instance.MainWebService.GetPatientsForExternalService()

            ' This throws if the patient has no row in the returned Patient table.
            ' btnReportRisk_Click reports it through HandleError.
            pc.CostCenter = dsPatientsResponsible.Tables("Patient").[Select]("PatientID = " & cust.ActorID.ToString())(0)("CostCenter").ToString()

            pc.FirstName = cust.FirstName
            pc.LastName = cust.LastName
            pc.PatientId = cust.ActorID
            pc.PostalCode = cust.PostalCode
            pc.RegDeceased = cust.RegDeceased
            pc.RegMoved = cust.RegMoved
            pc.RegQuitted = cust.RegQuitted
            pc.SSN = cust.DisplayedPersonalNo
            pc.Sex = CStr(cust.Sex)
            pc.BirthDate = cust.BirthDate
            pc.RespBusiness = CType(OpusGlobal.Instance.ActiveBusiness, MainActor).DisplayedName
            pc.RespEmployee = CType(OpusGlobal.Instance.ActiveEmployee, MainActor).DisplayedName
            ' The selected indexes are sent, not the item text, so an empty selection sends -1.
            sent.CariesRisc = cboCaries.SelectedIndex
            sent.PerioRisc = cboParodontitis.SelectedIndex

            Dim techVal As Integer = 0
            Dim genVal As Integer = 0
            ' Non-numeric text leaves the value at 0, so 0 is sent for that risk.
            Integer.TryParse(cboTechnical.Text, techVal)
            Integer.TryParse(cboGeneral.Text, genVal)
            sent.TechnicalRisc = techVal
            sent.GeneralRisc = genVal

            Dim TeethCount As Integer
            Dim imp, bro, cro, ekro, ekimp, mobf, over, amel, fofa, chro, aterf, sova, dago, depa, rial, rsprosp, nyckel, benax, cave As Integer
            Dim IntactTeeth As Integer
            Dim otherCount As Integer
            Dim Stilleleden As Short
            Dim Parodontit As Integer
            Dim Tmd As Integer
            Rservice.CheckToothHelathInfoByPatientID(cust.ActorID, Date.Now(), Date.Now(), cust.BirthDate, imp, bro, TeethCount, cro, ekro, ekimp, mobf, over, amel, fofa, chro, aterf, sova, dago, depa, rial, rsprosp, nyckel, benax, cave, IntactTeeth, otherCount, Stilleleden, Parodontit, Tmd)
            sent.TeethCount = imp + cro + bro
            sent.IntactTeeth = imp

            Dim service As LANVIVIOExternalService = CType(Instance(ExternalServiceTypeID.LANVIVIO, serviceurl), LANVIVIOExternalService)
            ' The returned session id keys both the send and the feedback call, so it must come
            ' before both.
            Url = service.GetSessionId(pc.RespEmployee, pc.RespBusiness, pc.CostCenter, companies, activehelfo)

            'Call to send-data
            Dim myBrowser As String = service.SendDataForRiskAnalyse(Url, pc, sent)
            CreateBrowserWindow(myBrowser)
            ' Feedback is read only after the browser window has been created for the sent data.
            Dim recv As ResponseMessage = service.GetFeedback(Url)

            'Gets call for feedback and puts values into Caries and Perodontitis


            If recv.TextForDentalRecord <> Nothing AndAlso recv.TextForDentalRecord <> "" Then
                ' Only the first match counts. A "K" with one or more digits and any trailing
                ' capital letters, such as "K2A", must equal a caries combo item exactly. If no
                ' item matches, IndexOf gives -1 and the selection is cleared.
                Dim patientCariesFromNote As Match = Regex.Match(recv.TextForDentalRecord, "K([0-9])+([A-Z])*")
                Dim patientParodontitisFromNote As Match = Regex.Match(recv.TextForDentalRecord, "P([0-9])+([A-Z])*")

                ' With no match, Value is an empty string, which VB treats as equal to Nothing, so
                ' the combo is left alone.
                If patientCariesFromNote.Value <> Nothing Then
                    cboCaries.SelectedIndex = cboCaries.Items.IndexOf(patientCariesFromNote.Value)
                End If

                If patientParodontitisFromNote.Value <> Nothing Then
                    cboParodontitis.SelectedIndex = cboParodontitis.Items.IndexOf(patientParodontitisFromNote.Value)
                End If

                objJr.rs.AddNew()
                objJr.rs("User_ID").Value = OpusGlobal.Instance.ActiveUser.UserID
                objJr.rs("BID").Value = pubWID
                objJr.rs("RID").Value = pubCID
                objJr.rs("Dato").Value = Now
                ' Journal entries from the risk service are stored under code 21000.
                objJr.rs("kode").Value = CShort(21000)
                objJr.rs("Tekst").Value = recv.TextForDentalRecord
                objJr.rs("Status").Value = "U"
                objJr.rs("PID").Value = GLBPID
                objJr.rs("Fakturert").Value = True 'Må være true for å kunne legges til dagsoppgjøret.

                objJr.rs.Update()
            End If
        End If


    End Sub

    ' From frmTannlanradex.vb: BC30451 'GetAbValueForRisks' is not declared (stands nowhere)
    ''' <summary>
    ''' Skipped during loading and for isBrilato. When firstTime is True, only the calculated label
    ''' is refreshed and the user's cboAbRisk choice is kept.
    ''' </summary>
    Private Sub UpdateAbonnemangRisk(ByRef firstTime As Boolean)
        'Do not need update on first run, only on form.reload.
        If (loading OrElse isBrilato) Then Return

        'When value on form changes make sure correct values are swapped whitin hashtable.
        If grpAbonnemangsRisk.Visible Then

            Dim ab As Integer = 0

            Dim newAbRisk As Integer = GetAbValueForRisks()

            ' A risk value missing from htAbRisk gives Nothing, which converts to 0, so the label
            ' then shows 0.
            ab = CType(htAbRisk(newAbRisk), Integer)

            lblCalulatedAbRiskSum.Text = ab.ToString

            If Not firstTime Then
                cboAbRisk.SelectedItem = ab
            End If
        End If
    End Sub

    ' From frmTannlanradex.2.2.vb: SettData waits (SetCPIindex)
    Private Sub ActorChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Reloads only when a patient is selected.
        If GLBPID > 0 Then
            Call SettData()
        End If
    End Sub

    ' From frmTannlanradex.frm.2.vb: SettData waits (SetCPIindex)
	Private Sub VelgPB_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles VelgPB.Click
		SettData()
	End Sub

    ' From frmTannlanradex.vb: OpenRiskReport waits (the risk service of another version)
    Private Sub btnReportRisk_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnReportRisk.Click
        Try
            OpenRiskReport()
        Catch ex As Exception
            MyBase.HandleError(ex)
        End Try
    End Sub

    ' From frmTannlanradex.3.2.vb: UpdateAbonnemangRisk waits (GetAbValueForRisks stands nowhere; htAbRisk is filled nowhere)
    ''' <summary>
    ''' All four risk combos call the same update with firstTime set to False.
    ''' </summary>
    Private Sub cboCaries_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboCaries.SelectedIndexChanged
        UpdateAbonnemangRisk(False)
    End Sub

    ' From frmTannlanradex.3.2.vb: UpdateAbonnemangRisk waits
    Private Sub cboParodontitis_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboParodontitis.SelectedIndexChanged
        UpdateAbonnemangRisk(False)
    End Sub

    ' From frmTannlanradex.3.2.vb: UpdateAbonnemangRisk waits
    Private Sub cboTechnical_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboTechnical.SelectedIndexChanged
        UpdateAbonnemangRisk(False)
    End Sub

    ' From frmTannlanradex.3.2.vb: UpdateAbonnemangRisk waits
    Private Sub cboGeneral_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboGeneral.SelectedIndexChanged
        UpdateAbonnemangRisk(False)
    End Sub

End Class
