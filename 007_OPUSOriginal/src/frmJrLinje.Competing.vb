' Competing copies of frmJrLinje members: each member here stands again, in another version, in the file that the
' comment above it names, and that copy builds. These copies stay out of the build (a second copy would not compile).

Partial Public Class frmJrLinje
    ' Competing copy of the member that builds in frmJrLinje.FiDkPrices.vb
	''' <summary>
	''' Fills the Kela refund into txtDKSFU, but only when a row is selected and the insurance-code
	''' box is visible. Errors are shown to the user, not thrown.
	''' </summary>
	Private Sub SettFiPriser(ByRef dblPrice As Double)
		Dim ac As JOURNAL1.AdditionalCharge
		Dim bHalfFee As Boolean
		Try
			If _rowSelected AndAlso txtIncuranceCode.Visible Then
                ' If the combo is hidden or has no selection, ac keeps its default value.
                If cboOpeningHours.Visible AndAlso cboOpeningHours.SelectedIndex <> -1 Then ac = VB6.GetItemData(cboOpeningHours, cboOpeningHours.SelectedIndex)
                Dim insuranceType As modFinsk.opFiInsurenceType
                Select Case True
                    Case optFiKela(0).Checked
                        insuranceType = modFinsk.opFiInsurenceType.opFiITEmpty
                    Case optFiKela(1).Checked
                        insuranceType = modFinsk.opFiInsurenceType.opFiITNo
                    Case optFiKela(2).Checked
                        insuranceType = modFinsk.opFiInsurenceType.opFiITYes
                    Case optFiKela(3).Checked
                        insuranceType = modFinsk.opFiInsurenceType.opFiITFrontveteran
                    Case Else
                        ' If no option is checked, the patient's own insurance type is used.
                        insuranceType = UpgradeSupport.objPas.SikringsType1()
                End Select
                Dim dblVTG As Boolean = chkFiSpecDisease.Checked

                ' Specialist fees are charged at the 50% rate, so the half-fee flag is passed on.
                If jrDentistFee = modFinsk.DentistFeeType.Specialist Then ' tarckes samma som 50% satsen
                    bHalfFee = True
                End If
				If (DataKonv.IkkeNullTall(_selectedRow("VeteranRefund")) > 0) And insuranceType = modFinsk.opFiInsurenceType.opFiITFrontveteran Then
					dblMaxRate = DataKonv.IkkeNullTall(_selectedRow("VeteranRefund"))
				End If
                txtDKSFU.Text = VB6.Format(GetKelaAmount2013(UpgradeSupport.pubWID, DataKonv.IkkeNull(_selectedRow("InsuranceCode")), dblMaxRate, DataKonv.IkkeNullTall(_selectedRow("PercentageRefund")), dblPrice, insuranceType, dblVTG, jrHandleInsurance, _
                                            UpgradeSupport.objPas.ActorID, UpgradeSupport.pubCID, ac, bHalfFee, 0, cboPrescrDate.Value), "standard")
                If (DataKonv.IkkeNullTall(_selectedRow("HygRefund")) > 0) And (OpusGlobal.Instance().ActiveEmployee.EmployeeType = OPUS.Main.EmployeeType.DentalHygienist) And jrDentistFee = modFinsk.DentistFeeType.Specialist Then
                    ' optFiKela(1) maps to opFiITNo, so no refund is given.
                    If optFiKela(1).Checked Then
                        txtDKSFU.Text = VB6.Format(0, "standard")
                    Else
                        fraOpeningHours.Visible = True
                        Dim dblMHD As Double
                        dblMHD = DataKonv.IkkeNullTall(_selectedRow("HygRefund"))
                        ' Any opening-hours choice except the first doubles the hygienist refund,
                        ' always capped at the price. With HygRefund 30 and price 50, the first
                        ' entry gives 30 and a later one gives min(60, 50) = 50.
                        If cboOpeningHours.SelectedIndex <> -1 And cboOpeningHours.SelectedIndex <> 0 Then
                            txtDKSFU.Text = VB6.Format(Math.Min(dblMHD * 2, dblPrice))
                        Else
                            txtDKSFU.Text = VB6.Format(Math.Min(dblMHD, dblPrice))
                        End If
                    End If
                Else
                    dblMaxRate = DataKonv.IkkeNullTall(_selectedRow("MaxRefund"))
                    ' Only rows marked "2013" use the 2013 calculation and the veteran maximum.
                    ' When the insurance-code box is empty, an empty code is passed instead of the
                    ' row's code.
                    If DataKonv.IkkeNull(_selectedRow("insInsuranceSystem")).ToString = "2013" Then
                        If (DataKonv.IkkeNullTall(_selectedRow("VeteranRefund")) > 0) And insuranceType = modFinsk.opFiInsurenceType.opFiITFrontveteran Then
                            dblMaxRate = DataKonv.IkkeNullTall(_selectedRow("VeteranRefund"))
                        End If
                        If txtIncuranceCode.Text = "" Then
                            txtDKSFU.Text = VB6.Format(GetKelaAmount2013(UpgradeSupport.pubWID, "", dblMaxRate, DataKonv.IkkeNullTall(_selectedRow("PercentageRefund")), dblPrice, insuranceType, dblVTG, jrHandleInsurance, _
                                            UpgradeSupport.objPas.ActorID, UpgradeSupport.pubCID, ac, bHalfFee, 0, cboPrescrDate.Value), "standard")
                        Else
                            txtDKSFU.Text = VB6.Format(GetKelaAmount2013(UpgradeSupport.pubWID, DataKonv.IkkeNull(_selectedRow("InsuranceCode")), dblMaxRate, DataKonv.IkkeNullTall(_selectedRow("PercentageRefund")), dblPrice, insuranceType, dblVTG, jrHandleInsurance, _
                                            UpgradeSupport.objPas.ActorID, UpgradeSupport.pubCID, ac, bHalfFee, 0, cboPrescrDate.Value), "standard")
                        End If
                    Else
                        If txtIncuranceCode.Text = "" Then
                            txtDKSFU.Text = VB6.Format(GetKelaAmount(UpgradeSupport.pubWID, "", dblMaxRate, DataKonv.IkkeNullTall(_selectedRow("PercentageRefund")), dblPrice, insuranceType, dblVTG, jrHandleInsurance, _
                                            UpgradeSupport.objPas.ActorID, UpgradeSupport.pubCID, ac, bHalfFee, 0, cboPrescrDate.Value), "standard")
                        Else
                            txtDKSFU.Text = VB6.Format(GetKelaAmount(UpgradeSupport.pubWID, DataKonv.IkkeNull(_selectedRow("InsuranceCode")), dblMaxRate, DataKonv.IkkeNullTall(_selectedRow("PercentageRefund")), dblPrice, insuranceType, dblVTG, jrHandleInsurance, _
                                            UpgradeSupport.objPas.ActorID, UpgradeSupport.pubCID, ac, bHalfFee, 0, cboPrescrDate.Value), "standard")
                        End If
                    End If
                    ' The opening-hours frame shows only for a non-zero refund. The text is the
                    ' formatted amount, so it has to parse back with CDbl.
                    If txtDKSFU.Text <> "" Then
                        If CDbl(txtDKSFU.Text) <> 0 Then
                            fraOpeningHours.Visible = True
                        Else
                            fraOpeningHours.Visible = False
                        End If
                    Else
                        fraOpeningHours.Visible = False
                    End If
                End If

                ' This runs after every refund branch above and overrides them. For a dental
                ' hygienist, a treatment whose code is not a Kela hygienist treatment gets no
                ' refund.
                Dim frontdoctor = OpusGlobal.Instance().ActiveEmployee.EmployeeType = OPUS.Main.EmployeeType.DentalHygienist
                Dim isHygienistTreatment = IsKelaDentalHygienistTreatment(DataKonv.IkkeNull(_selectedRow("InsuranceCode")))
                If (frontdoctor And (Not isHygienistTreatment)) Then
                    txtDKSFU.Text = VB6.Format(0, "")
                End If

			End If
		Catch ex As Exception
			VisErr(Me, ex, "frmJrLinje.SettFiPriser")
		End Try
	End Sub

    ' Competing copy of the member that builds in frmJrLinje.FiDkPrices.vb
	''' <summary>
	''' Fills the Danish insurance subsidy. A fixed rate for the chosen cover takes precedence over
	''' a percentage. The percentage applies to the patient amount and is capped by the max: patient
	''' 400 at 50% gives 200, cut to 150 if the max is 150. There is no Try here, so errors reach
	''' the caller.
	''' </summary>
	Private Sub SettDkPriser()
		If _rowSelected Then
			Dim dblVtg As Double
            If Not IsDBNull(_selectedRow("MeasureID")) Then
                Select Case True
                    Case optDKdanmark(1).Checked
                        If Not IsDBNull(_selectedRow("RateDK1")) Then
                            dblVtg = CDbl(_selectedRow("RateDK1"))
                        ElseIf Not IsDBNull(_selectedRow("PercentageDK1")) And Val(txtPat.Text) <> 0 Then
                            dblVtg = CDbl(txtPat.Text) * 0.01 * _selectedRow("PercentageDK1")
                            If DataKonv.IkkeNullTall(_selectedRow("MaxDK1")) < dblVtg Then
                                dblVtg = _selectedRow("MaxDK1")
                            End If

                        Else
                            dblVtg = 0
                        End If
                    Case optDKdanmark(2).Checked
                        If Not IsDBNull(_selectedRow("RateDK2")) Then
                            dblVtg = CDbl(_selectedRow("RateDK2"))
                        ElseIf Not IsDBNull(_selectedRow("PercentageDK2")) And Val(txtPat.Text) <> 0 Then
                            dblVtg = CDbl(txtPat.Text) * 0.01 * _selectedRow("PercentageDK2")
                            If DataKonv.IkkeNullTall(_selectedRow("MaxDK2")) < dblVtg Then
                                dblVtg = _selectedRow("MaxDK2")
                            End If
                        Else
                            dblVtg = 0
                        End If
                    ' The third option reads the DK5 columns.
                    Case optDKdanmark(3).Checked
                        If Not IsDBNull(_selectedRow("RateDK5")) Then
                            dblVtg = CDbl(_selectedRow("RateDK5"))
                        ElseIf Not IsDBNull(_selectedRow("PercentageDK5")) And Val(txtPat.Text) <> 0 Then
                            dblVtg = CDbl(txtPat.Text) * 0.01 * _selectedRow("PercentageDK5")
                            If DataKonv.IkkeNullTall(_selectedRow("MaxDK5")) < dblVtg Then
                                dblVtg = _selectedRow("MaxDK5")
                            End If
                        Else
                            dblVtg = 0
                        End If
                    Case Else
                        dblVtg = 0
                End Select
                ' A negative result is shown as 0.
                If dblVtg < 0 Then dblVtg = 0
                txtDKdanmark.Text = VB6.Format(dblVtg, "Standard")
            Else
                ' Without a measure, the box is left empty rather than 0.
                txtDKdanmark.Text = ""
            End If

		End If
	End Sub

    ' Competing copy of the member that builds in frmJrLinje.FiDkPrices.vb
	''' <summary>
	''' Fee = minutes / 60 × the hourly rate in the selected item's data, rounded to whole units; 45
	''' minutes at 800 gives 600. Language 2 takes the rate from cboTimeDeb and the others from
	''' lstHon. Without a rate or numeric minutes, the fee is cleared.
	''' </summary>
	Private Sub SettDeb()
		' overförd til beräkning i JournalOppdater
		Try
			Select Case UpgradeSupport.OpusLang
				Case 2
					If cboTimeDeb.SelectedIndex > -1 And IsNumeric(txtMin.Text) Then
                        ' CInt rounds half to even, so 12.5 minutes becomes 12.
                        tBel.Text = VB6.Format(CInt(txtMin.Text) / 60 * VB6.GetItemData(cboTimeDeb, cboTimeDeb.SelectedIndex), "####0")
					Else
						tBel.Text = ""
					End If
				Case Else
					If lstHon.SelectedIndex > -1 And IsNumeric(txtMin.Text) Then
                        tBel.Text = VB6.Format(CInt(txtMin.Text) / 60 * VB6.GetItemData(lstHon, lstHon.SelectedIndex), "####0")
					Else
						tBel.Text = ""
					End If
					'hb takstkod 81 !!
					If UpgradeSupport.OpusLang = 1 Then
						' Prices are recalculated after the fee only in language 1 with tariff
						' value 81.
						If IsNumeric(TakstVerdiL.Text) Then
							If CDbl(TakstVerdiL.Text) = 81 Then
								SettPriser()
							End If
						End If
					End If

			End Select
		Catch ex As Exception
			VisErr(Me, ex, "frmJrLinje.SettDeb")
		End Try
	End Sub

    ' Competing copy of the member that builds in frmJrLinje.FiDkPrices.vb
	Private Sub txtMin_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
		Try
			SettDeb()
		Catch ex As Exception
			VisErr(Me, ex, "frmJrLinje.txtMin_SelectedIndexChanged")
		End Try
	End Sub

    ' Competing copy of the member that builds in frmJrLinje.FiDkPrices.vb
	''' <summary>
	''' VAT = (fee − discount) × VATValue %. A fee of 1000, a discount of 200 and VAT of 25 give
	''' 200.00. The discount counts only in insurance system 200807.
	''' </summary>
	Private Sub setMoms()
		' nr summerar momsbeloppet från debetbeloppet
		Dim lblBel As Double
		Try

			' A non-numeric fee leaves the base at 0, so VAT is 0.
			If IsNumeric(tBel.Text) Then
				lblBel = tBel.Text
			End If
            If _insuranceSystem = 200807 Then
                If IsNumeric(txtDiscount.Text) Then
                    lblBel = lblBel - CDbl(txtDiscount.Text)
                    ' A discount larger than the fee is cut back to the fee, which leaves both the
                    ' base and the VAT at 0.
                    If lblBel < 0 Then
                        lblBel = 0
                        UserMessage.ShowWarning("Kan inte ge mer rabatt än arvodet är. Sätter rabatten till " + tBel.Text + "kr")
                        txtDiscount.Text = tBel.Text
                    End If
                End If
            End If
			If lblBel <> 0 Then
                ' A row without VAT_ID gets 0 VAT.
                If _rowSelected AndAlso Not IsDBNull(_selectedRow("VAT_ID")) Then ' handle UNKNOWN
                    txtMoms.Text = VB6.Format(lblBel * DataKonv.IkkeNullTall(_selectedRow("VATValue")) * 0.01, "fixed")

                Else
                    txtMoms.Text = 0
                End If
			Else
				txtMoms.Text = 0
			End If
		Catch ex As Exception
			VisErr(Me, ex, "frmJrLinje.setMoms")
		End Try

	End Sub

    ' Competing copy of the member that builds in frmJrLinje.FiDkPrices.vb
	Private Function SkapaAb(ByRef PID As Integer, ByRef Belop As Double, ByRef Contract_ID As Integer, ByRef startDate As DateTime) As Integer

		Try
			Dim rsAB As New ADODB.Recordset

			' Cursor type 1 is keyset and lock type 3 is optimistic. This lets the new row be
			' added and its AbID read back after Update.
			rsAB.Open("Abonnement", UpgradeSupport.AdoCon, 1, 3)
			rsAB.AddNew()
			rsAB.Fields("Abdato").Value = startDate
			rsAB.Fields("BID").Value = UpgradeSupport.pubWID
			rsAB.Fields("PID").Value = PID
			rsAB.Fields("RID").Value = UpgradeSupport.pubCID
			' The stored amount is three times the amount passed in; for example, 250 is stored as
			' 750.
			rsAB.Fields("Belop").Value = 3 * Belop
			rsAB.Fields("Status").Value = 1
            ' This changes the field itself, so later calls also see 0 instead of -1.
            If iRisiko = -1 Then iRisiko = 0
            ' Optimera stores no Gruppe and uses iRisiko as Risk. Other applications store
            ' kptaRisk as Gruppe and subscriptionRisk as Risk.
            If OpusGlobal.Instance.App.MajorType = OPUS.Main.MajorApplicationType.Optimera Then
                rsAB.Fields("Gruppe").Value = DBNull.Value
                rsAB.Fields("Risk").Value = iRisiko
            Else
                rsAB.Fields("Gruppe").Value = kptaRisk
                rsAB.Fields("Risk").Value = subscriptionRisk
            End If
			rsAB.Fields("Contract_ID").Value = Contract_ID
			rsAB.Fields("InsuranceSystem").Value = 200807
			rsAB.Update()
			' The return value is set before the journal insert, so a failed insert still returns
			' the new AbID and leaves the subscription row in place. If the subscription itself
			' fails, the function returns 0.
			SkapaAb = rsAB.Fields("AbID").Value
			Dim strSQL As String
			strSQL = CStr(UpgradeSupport.pubWID) & ","
			strSQL = strSQL & CStr(PID) & ","
			strSQL = strSQL & CStr(UpgradeSupport.pubCID) & ","
            strSQL = strSQL & OpusGlobal.Instance().ActiveUser.UserID.ToString & ","
			' The date uses the current culture's short format and is quoted inside the SQL text.
			strSQL = strSQL & "'Abonnemang, startdatum " & startDate.ToShortDateString & " ',"
			strSQL = strSQL & CStr(22900) & ","
			strSQL = strSQL & rsAB.Fields("AbID").Value & ","
			strSQL = strSQL & sqlDato(Now, True) & ","
			strSQL = strSQL & "'U',"
			strSQL = strSQL & CStr(0) & ","
			strSQL = strSQL & "200807"
			sqlExecute("Insert into Journal (BID,PID,RID,User_ID,Tekst,Kode,AID,Dato,Status,TVR99,InsuranceSystem) values(" & strSQL & ")", 0, True)
		Catch ex As Exception
			VisErr(Me, ex, "frmJrLinje.SkapaAb")
		End Try

	End Function

    ' Competing copy of the member that builds in FrmJrLinje.OKPB.vb
	Private Sub SetTreatmentsDataGridView()

		Me.dgvTreatments.Rows.Clear()

		If JOURNAL1.IsCodeWithMaterial(GrpCode) Then ShowMaterialCombos()

		Dim priceColumnName As String = "Rate2"

		Select Case True

			Case optPriceType0.Checked : priceColumnName = ""

			Case optPriceType1.Checked : priceColumnName = "Rate3"

			Case optPriceType2.Checked : priceColumnName = "Rate2"

			Case optPriceType3.Checked : priceColumnName = "Rate1"

			Case optPriceType4.Checked : priceColumnName = "Rate4"

		End Select

		For Each row As DataRow In _priceListData.Tables(0).Rows

			If priceColumnName = "" Then
				Me.dgvTreatments.Rows.Add(CType(row.Item("TreatmentGUID"), System.Guid), row.Item("InternalCode").ToString, row.Item("Text").ToString, "")
			Else

				Me.dgvTreatments.Rows.Add(CType(row.Item("TreatmentGUID"), System.Guid), row.Item("InternalCode").ToString, row.Item("Text").ToString, row.Item(priceColumnName).ToString)
			End If

		Next

		Me.dgvTreatments.ClearSelection()


	End Sub

    ' Competing copy of the member that builds in FrmJrLinje.OKPB.vb
	Private Sub frmJrLinje_Closing(eventSender As Object, eventArgs As System.ComponentModel.CancelEventArgs)
		Dim Cancel As Boolean = eventArgs.Cancel
		On Error Resume Next
		GrpCodeY = 0
		eventArgs.Cancel = Cancel
	End Sub

    ' Competing copy of the member that builds in FrmJrLinje.OKPB.vb
	Private Sub lstHon_SelectedIndexChanged(eventSender As System.Object, eventArgs As System.EventArgs)

		Try
			SettDeb()
		Catch ex As Exception
			VisErr(Me, ex, "frmJrLinje.lstHon_SelectedIndexChanged")
		End Try

	End Sub

    ' Competing copy of the member that builds in FrmJrLinje.OKPB.vb
	Private Sub CreateTVR2008()

		Dim objWebservice As OPUS.WebService.DentalWebService

		If chkCreateTVR2008.CheckState = 1 Then
			Dim answer As System.Windows.Forms.DialogResult = UserMessage.ShowQuestionCancel("Vill du skapa enkelsidig?" & vbCrLf & "JA -> enkelsidig påverkar endast patienten" & vbCrLf & "NEJ -> dubbelsidig påverkar både patienten och försäkringskassan")
			If answer <> System.Windows.Forms.DialogResult.Cancel Then
				Dim ControlValue As Integer = 0
				Dim Msg As String = ""
				Dim TVR2008 As Integer = 0

				If answer = System.Windows.Forms.DialogResult.No Then
					Msg = "[Rättning dubbelsidig ersättningsbegäran]"
					TVR2008 = -2
				Else
					Msg = "[Rättning ensidig ersättningsbegäran]"
					TVR2008 = -1
				End If

				Dim Fee As Decimal = DataKonv.IkkeNullTall(tBel.Text)
				Dim HonText As Boolean = False
				Dim ToothRelated As Boolean = False
				Dim SAK As Integer = 200807
				Dim RG As String = "N"
				Dim ReducedFee As Decimal = 0
				Dim Discount As Decimal = 0

				Dim needsSetTime As Boolean = dtpBehDato.Value.ToShortDateString <> DateTime.Today.ToShortDateString
				Dim newtime As DateTime
				If needsSetTime AndAlso DateTime.TryParse(dtpBehDato.Value & " " & cboBehTime.Text, newtime) = False Then
					newtime = dtpBehDato.Value
				End If

				objWebservice = OPUS.Global.OpusGlobal.Instance().DentalWebService

				If needsSetTime Then
					ControlValue = objWebservice.InsertRecord(Nothing, Nothing, pubWID, pubCID, GLBPID, Now, Nothing, 32001, Msg, ToothRelated, "U", CDec(Fee), Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, HonText, SAK, Discount, ReducedFee, RG, 0, Nothing, 0, Nothing, TVR2008, newtime)
				Else
					ControlValue = objWebservice.InsertRecord(Nothing, Nothing, pubWID, pubCID, GLBPID, Now, Nothing, 32001, Msg, ToothRelated, "U", CDec(Fee), Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, HonText, SAK, Discount, ReducedFee, RG, 0, Nothing, 0, Nothing, TVR2008)
				End If

				If answer = System.Windows.Forms.DialogResult.No Then

					Dim jID As Integer = ControlValue * -1
					Dim sqlUpd As String = "UPDATE Journal SET TVRID = " & jID & " WHERE ID = " & ControlValue
					Dim recs As Integer
					modODBC.sqlExecute(sqlUpd, recs, True)
					Dim gMVANR As Integer
					gMVANR = Svensk.FinnTVRPID(-32000)
					Msg = "[Rättning ersättningsbegäran från patient " & OPUS.Global.OpusGlobal.Instance().ActiveCustomer.CustomerNumber & " - " & OPUS.Global.OpusGlobal.Instance().ActiveCustomer.DisplayedName & "]"

					Fee = CDec(CDbl(tBel.Text) * -1)
					HonText = False
					ToothRelated = False
					SAK = 200807
					TVR2008 = -2
					RG = "N"
					ReducedFee = 0
					Discount = 0

					objWebservice = OPUS.Global.OpusGlobal.Instance().DentalWebService

					objWebservice.InsertRecord(Nothing, Nothing, pubWID, pubCID, gMVANR, Now, jID, 32001, Msg, ToothRelated, "U", CDec(Fee), Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, HonText, SAK, Discount, ReducedFee, RG, 0, Nothing, 0, Nothing, TVR2008)
				End If

				Me.Close()
			End If

		End If

	End Sub

    ' Competing copy of the member that builds in FrmJrLinje.OKPB.vb
	Private Sub OKPB_Click(eventSender As System.Object, eventArgs As System.EventArgs)
		PerformanceLogger.Instance.FeatureStarted("Create journal row", "OKPB_Click")
		Dim iX As Short
		Dim iMGlastDF As Short
		Dim sTestMGlast As String
		Dim TaxPay1 As Double
		Dim Barn, Pasient100, FK100, Over65 As Short
		Try
			If Me.cboTreatmentlist.SelectedItem IsNot Nothing Then
				MainOpus.JrRegTreatmentListID = cboTreatmentlist.SelectedIndex
			End If
			If Me.cboPricelist.SelectedItem IsNot Nothing Then
				MainOpus.JrRegPriceListID = cboPricelist.SelectedIndex
			End If
			If Me.cboInsurancelist.SelectedItem IsNot Nothing Then
				MainOpus.JrRegInsuranceListID = cboInsurancelist.SelectedIndex
			End If


			If OpusLang = 1 Then
				If chkCreateTVR2008.CheckState = 1 Then
					If Val(InputBox(LoadResString(4092) & Chr(10) & Chr(10) & LoadResString(4094) & ": " & Val(pubCID) * 2)) = (Val(pubCID) * 2) * DateValue(VB6.Format(Now, "Short Date")).ToOADate() Then
						Call CreateTVR2008()

					Else

						MsgBox("Fel kod angiven!")
					End If
					Exit Sub
				Else

					If Me._diagnosisIsInContract And Me.optTVR2008.Checked Then
						Dim warningString As New StringBuilder
						warningString.AppendLine("Du har valt att normalfördela ett tillstånd som ingår i patientens abonnemang. Det innebär att du tillfälligt kan åsidosätta abonnemanget och rapportera in behandling via en ersättningsbegäran, exempelvis vid olycksfall.")
						warningString.AppendLine("")
						warningString.AppendLine("Är det detta som avses?")

						If UserMessage.ShowQuestion(warningString.ToString) = Windows.Forms.DialogResult.No Then Exit Sub

					End If

				End If
			End If

			If GrpCode = 29400 And GlbsJrVisning = "U" Then
				Dim hasValueRows, hasCompleteRows As Boolean
				hasValueRows = False
				hasCompleteRows = False
				For i As Integer = 0 To 6
					If Not frameEndo.Controls("tReamer" & i.ToString).Text.Equals("") Then
						If Not frameEndo.Controls("tLengde" & i.ToString).Text.Equals("") Then
							hasCompleteRows = True
						End If
						hasValueRows = True
					End If
				Next i
				If Not hasValueRows Then
					If UserMessage.ShowWarningQuestion(LoadResString("strEndoNotFilledOut")) = Windows.Forms.DialogResult.No Then
						Exit Sub
					End If
				ElseIf Not hasCompleteRows Then
					If UserMessage.ShowWarningQuestion(LoadResString("strLengthNotFilledOut")) = Windows.Forms.DialogResult.Yes Then
						Exit Sub
					End If
				End If
			End If


			Select Case OpusLang
				Case 0
					If m_lNoRefType > 0 Then
						If lblRefTakstVerdi.Text = "" Then
							Call UserMessage.ShowWarning(Me, "Refusjonstakst må være valgt")
							Exit Sub
						End If
					End If

				Case 1

					Select Case OPUS.Global.OpusGlobal.Instance().App.Build
						Case OPUS.Main.OpusBuild.I10
							Pasient100 = 1
						Case Else
							If chkPasient100.CheckState = System.Windows.Forms.CheckState.Checked Then
								Pasient100 = 1 'Patient
							End If
							If chkFK100.CheckState = System.Windows.Forms.CheckState.Checked Then
								FK100 = 1 'FK
							End If

							If chkBarn.CheckState = System.Windows.Forms.CheckState.Checked Then
								Barn = 1
							End If
							If chk65.CheckState = System.Windows.Forms.CheckState.Checked Then
								Over65 = 1
							End If


							If (Pasient100 + FK100 + Barn + Over65) > 1 Then
								Call UserMessage.ShowWarning(Me, LoadResString(3220))
								Exit Sub
							End If

							If (Val(TakstVerdiL.Text) = 681 Or Val(TakstVerdiL.Text) = 682) Then
								If chk65.CheckState = 0 Then
									Call UserMessage.ShowWarning(Me, "Åtgärd 681 och 682 får endast väljas med fördelning 65+")
									Exit Sub
								End If
							End If

							iX = InStr(1, CType(Me.cboTn.Items(Me.cboTn.SelectedIndex), comboItemMarkedTeeth).Displayedname, " ", 1)
							sTestMGlast = Mid$(CType(Me.cboTn.Items(Me.cboTn.SelectedIndex), comboItemMarkedTeeth).Displayedname, 1, iX - 1)

							If IsNumeric(sTestMGlast) = True Then
								iMGlastDF = JOURNAL1.GetToothNr(sTestMGlast)
							End If

							Dim numberOfTeethMarked As Integer = Me.cboTn.Items.Count
							Dim hasMultipleMarkedTeeth As Boolean = numberOfTeethMarked > 1

							Dim isTreatmentPerTeeth As Boolean = Me.chkAmountOnlyOnce.Visible AndAlso Me.chkAmountOnlyOnce.CheckState = System.Windows.Forms.CheckState.Checked

							If TakstVerdiL.Text <> "" And GrpMain <> "D" Then
								If Me._rowSelected Then
									TaxPay1 = DataKonv.IkkeNullTall(Me._selectedRow.Item("insRate1"))
								End If

								If SeValidate(Val(TakstVerdiL.Text), TaxPay1, iMGlastDF, iRisiko, hasMultipleMarkedTeeth, isTreatmentPerTeeth, Me) = False Then Exit Sub
							End If
					End Select

				Case 2

					If TakstVerdiL.Text <> "" And GrpMain <> "D" Then

						iX = InStr(1, CType(Me.cboTn.Items(Me.cboTn.SelectedIndex), comboItemMarkedTeeth).Displayedname, " ", 1)
						sTestMGlast = Mid$(CType(Me.cboTn.Items(Me.cboTn.SelectedIndex), comboItemMarkedTeeth).Displayedname, 1, iX - 1)

						If IsNumeric(sTestMGlast) = True Then
							iMGlastDF = JOURNAL1.GetToothNr(sTestMGlast)

						End If

						If IsNumeric(txtDKSFU.Text) = True Then
							TaxPay1 = Val(txtDKSFU.Text)

						Else
							TaxPay1 = 0
						End If

						If modDansk.DKValidate(Val(TakstVerdiL.Text), DataKonv.IkkeNullTall(Me._selectedRow.Item("InsuranceType")), TaxPay1, iMGlastDF, _
							CType(Me.cboTn.Items(Me.cboTn.SelectedIndex), comboItemMarkedTeeth).OldSurfaceString) = False Then

							Exit Sub

						End If

					End If

				Case 3

					If fraPrescrDate.Visible = True AndAlso fraPrescrDate.Enabled AndAlso dtpBehDato.Visible AndAlso dtpBehDato.Enabled Then
						If Me.cboPrescrDate.Value.Date > Me.dtpBehDato.Value Then
							Call UserMessage.ShowInformation(ProjectResources.NYJRREG_PrescriptionDateLaterThanTreatmentDate)
							Exit Sub
						End If
					End If

					If OkToSaveTreatmentFi() = False Then Exit Sub

					If TakstVerdiL.Text <> "" And GrpMain <> "D" Then

						Dim numberOfTreatment As Short = 1

						If JOURNAL1.RateUsesNoOf(DataKonv.IkkeNullTall(GrpCode)) Then
							If cboAntall.Text <> "" And IsNumeric(cboAntall.Text) = True Then
								numberOfTreatment = CType(Me.cboAntall.Text, Short)
							End If
						End If

						If hasSv3Connection = False Then
							If modFinsk.IsXrayLabb(Me.TakstVerdiL.Text) = True Then
								If rbDiseaseYes.Checked = False AndAlso rbDiseaseNo.Checked = False Then
									Call UserMessage.ShowInformation(ProjectResources.ExaminationPurposeMustBeSpecified)
									Exit Sub
								End If
							End If
						End If

						If (modFinsk.IsXrayLabb(Me.TakstVerdiL.Text) = True AndAlso rbDiseaseNo.Checked = True AndAlso Me.optFiKela(2).Checked = True) Then
							Call UserMessage.ShowInformation(ProjectResources.FinnishExaminationCantBeReimbursed)
							Exit Sub
						End If

						acceptedZeroKelaCompensation = False

						If FIValidate(0, (Me.TakstVerdiL.Text), numberOfTreatment, Me.jrHandleInsurance, GLBPID, pubCID, Me.dtpBehDato.Value, Me.optExaminationInterval1Year.Checked, Me.optExaminationInterval2Years.Checked, Me._optFiKela_2.Checked, 0, 0, Me.acceptedZeroKelaCompensation) = False Then Exit Sub

					End If

			End Select

			If (objNet.Utg1 = 2 Or objNet.Utg1 = 6) And (GrpCode = 28000 Or GrpCode = 10300) Then
				Select Case True
					Case KodeOpt(0).Checked, KodeOpt(1).Checked, KodeOpt(2).Checked, KodeOpt(3).Checked, KodeOpt(4).Checked, KodeOpt(5).Checked, KodeOpt(6).Checked, KodeOpt(7).Checked
					Case Else
						Call UserMessage.ShowWarning(Me, LoadResString(3225))
						Exit Sub
				End Select
			End If

			OKPB.Enabled = False

			Call OKLagre()
			OKPB.Enabled = True

			' Nytt 02-02-7: Ta bort allt från sidan ved Prognose og lukk seiten
			If (Prognose(0).Checked Or Prognose(1).Checked) And DoUnload = True Then

				tBel.Text = ""
				TakstVerdiL.Text = ""

				If Prognose(0).Checked Then
					tTekst.Text = LoadResString(3162)
				Else
					tTekst.Text = LoadResString(3161)
				End If

				GrpCode = 29401
				Me.cboTreatment.SelectedValue = ""
				Me.cboDiagnose.SelectedValue = ""
				Me.cboAlternateTreatment.SelectedValue = ""
				txtInternalCode.Text = ""
				txtPriceCode.Text = ""
				Me._rowSelected = False
				cboTreatment.Enabled = False
				OKPB.Enabled = False
				Call OKLagre()
				OKPB.Enabled = True
			End If

			If Not DoUnload Then
				DebiteringErr = False
				Exit Sub
			End If

			Select Case OpusLang

				Case 1
					If DebiteringErr = False Then
						Me.Close()

					Else
						DebiteringErr = False
						Exit Sub
					End If

				Case Else
					Me.Close()

			End Select
			Exit Sub

		Catch ex As Exception
			VisErr(Me, ex, "frmJrLinje.OKPB_Click")
			OKPB.Enabled = True
		End Try
	End Sub

    ' Competing copy of the member that builds in FrmJrLinje.OKPB.vb
	Private Sub optFiKela_Click(eventSender As System.Object, eventArgs As System.EventArgs)
		Try
			Dim Fee1 As Double
			If OpusLang = 3 Then
				If IsNumeric(tBel.Text) = True Then
					Fee1 = tBel.Text
					Call SettFiPriser(Fee1)
				ElseIf tBel.Text <> "" Then
					tBel.Text = 0
					Fee1 = tBel.Text
					Call SettFiPriser(Fee1)
					tBel.Focus()
					SelText(tBel)
				Else
					Fee1 = 0
					Call SettFiPriser(Fee1)
				End If
			End If
		Catch ex As Exception
			VisErr(Me, ex, "frmJRLinje.optFiKela_Click")
		End Try
	End Sub

    ' Competing copy of the member that builds in FrmJrLinje.OKPB.vb
	Private Sub optDKdanmark_CheckedChanged(eventSender As System.Object, eventArgs As System.EventArgs)
		Try
			If eventSender.Checked Then

				Dim Index As Short = optDKdanmark.GetIndex(eventSender)

				If Not IsNothing(Me.dgvTreatments.CurrentRow) Then
					Call SettDkPriser()
				End If

			End If
		Catch ex As Exception
			VisErr(Me, ex, "frmJrLinje.optDKdanmark_CheckedChanged")
		End Try
	End Sub

    ' Competing copy of the member that builds in FrmJrLinje.OKPB.vb
	Private Sub optDKSS_CheckedChanged(eventSender As System.Object, eventArgs As System.EventArgs)
		Try
			If eventSender.Checked Then

				Dim Index As Short = optDKSS.GetIndex(eventSender)

				Call ClearFields()
				If Index = 1 Then
					optPriceType2.Checked = True
				Else
					optPriceType1.Checked = True
				End If

				Call HentData()

			End If
		Catch ex As Exception
			VisErr(Me, ex, "frmJrLinje.optDKSS_CheckedChanged")
		End Try
	End Sub

    ' Competing copy of the member that builds in frmJrLinje.Checks.vb
    ''' <summary>
    ''' True only when every surface from GetAllToothSurfaces counts exactly count groups; an empty
    ''' list also gives True.
    ''' </summary>
    Private Function IsEraSurfaceCountEqualTo(ByVal count As Integer) As Boolean
        For Each surface As Integer In GetAllToothSurfaces()
            If GetEraSurfaceCount(surface) <> count Then
                Return False
            End If
        Next

        Return True
    End Function

    ' Competing copy of the member that builds in frmJrLinje.Checks.vb
    ''' <summary>
    ''' Counts surface groups, not bits: 1 or 2 count once, 8 or 16 once, and 64, 128, 256 or 512
    ''' once, while 4 and 32 count once each. The result runs from 0 to 5, and bits above 512 are
    ''' ignored. For example, 3 (1+2) gives 1, and 13 (1+4+8) gives 3.
    ''' </summary>
    Private Function GetEraSurfaceCount(ByVal surface As Integer) As Integer
        Dim surfaceCount As Integer

        If (surface And 1) = 1 OrElse (surface And 2) = 2 Then
            surfaceCount += 1
        End If

        If (surface And 4) = 4 Then
            surfaceCount += 1
        End If

        If (surface And 8) = 8 OrElse (surface And 16) = 16 Then
            surfaceCount += 1
        End If

        If (surface And 256) = 256 OrElse (surface And 512) = 512 OrElse (surface And 64) = 64 _
           OrElse (surface And 128) = 128 Then
            surfaceCount += 1
        End If

        If (surface And 32) = 32 Then
            surfaceCount += 1
        End If

        Return surfaceCount
    End Function

    ' Competing copy of the member that builds in frmJRLinje.UpdateDates.vb
    ''' <summary>
    ''' Runs at most once per form instance. The flag is set only after the call returns, so if the
    ''' update throws, the next call tries again.
    ''' </summary>
    Private Sub UpdateBW()
        If Not _bwUpdated Then
            PerformanceLogger.Instance.LogPerformance("NYJRREG UpdateBW", "Start", "UpdateBW")
            objPas.OppdaterBW()
            PerformanceLogger.Instance.LogPerformance("NYJRREG UpdateBW", "End", "UpdateBW")
            _bwUpdated = True
        End If
    End Sub

    ' Competing copy of the member that builds in frmJRLinje.UpdateDates.vb
    Private Sub UpdateOPG()
        If Not _opgUpdated Then
            PerformanceLogger.Instance.LogPerformance("NYJRREG UpdateOPG", "Start", "UpdateOPG")
            objPas.OppdaterOPG()
            PerformanceLogger.Instance.LogPerformance("NYJRREG UpdateOPG", "End", "UpdateOPG")
            _opgUpdated = True
        End If
    End Sub

    ' Competing copy of the member that builds in frmJRLinje.UpdateDates.vb
    Private Sub UpdateXray()
        If Not _xrayUpdated Then
            PerformanceLogger.Instance.LogPerformance("NYJRREG UpdateXray", "Start", "UpdateXray")
            objPas.OppdaterNorrador()
            PerformanceLogger.Instance.LogPerformance("NYJRREG UpdateXray", "End", "UpdateXray")
            _xrayUpdated = True
        End If
    End Sub

    ' Competing copy of the member that builds in frmJRLinje.UpdateDates.vb
    Private Sub UpdateRecDate()
        If Not _recDateUpdated Then
            PerformanceLogger.Instance.LogPerformance("NYJRREG UpdateRecDate", "Start", "UpdateRecDate")
            objPas.OppdaterRecTid()
            PerformanceLogger.Instance.LogPerformance("NYJRREG UpdateRecDate", "End", "UpdateRecDate")
            _recDateUpdated = True
        End If
    End Sub

    ' Competing copy of the member that builds in frmJRLinje.UpdateDates.vb
    Private Sub UpdateExamDate()
        If Not _examDateUpdated Then
            PerformanceLogger.Instance.LogPerformance("NYJRREG UpdateExamDate", "Start", "UpdateExamDate")
            objPas.OppdaterSisteUS()
            PerformanceLogger.Instance.LogPerformance("NYJRREG UpdateExamDate", "End", "UpdateExamDate")
            _examDateUpdated = True
        End If
    End Sub

    ' Competing copy of the member that builds in frmJRLinje.UpdateDates.vb
    ''' <summary>
    ''' This overload ignores and never sets _examDateUpdated, so it runs on every call and does not
    ''' stop a later parameterless UpdateExamDate.
    ''' </summary>
    Private Sub UpdateExamDate(ByVal examDate As Date)
        PerformanceLogger.Instance.LogPerformance("NYJRREG UpdateExamDate", "Start", "UpdateExamDate")
        objPas.OppdaterSisteUS(examDate)
        PerformanceLogger.Instance.LogPerformance("NYJRREG UpdateExamDate", "End", "UpdateExamDate")
    End Sub

    ' Competing copy of the member that builds in frmJRLinje.UpdateDates.vb
    Private Sub txtDiscount_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDiscount.Enter
        Try
            ' Entering a hidden box raises no message.
            If txtDiscount.Visible = False Then Exit Sub

            If _canChangeDiscount = False Then
                UserMessage.ShowInformation(ProjectResources.NYJRREG_MissingAccessToChangeDiscount)
                ' Focus moves to OK so the user cannot edit the discount; the message shows again
                ' on every entry.
                OKPB.Focus()
            End If

        Catch ex As System.Exception
            VisErr(Me, ex, "frmJrLinje.txtDiscount_Enter")
        End Try
    End Sub

    ' Competing copy of the member that builds in frmJRLinje.UpdateDates.vb
    ''' <summary>
    ''' patientGroup must be two characters, a letter followed by a digit; a null value throws on
    ''' Length. "G3" gives index 2 and reads the third of the first five flags.
    ''' </summary>
    Private Function PatientGroupMatchDentalRecordSetting(ByVal patientGroup As String) As Boolean
        If (patientGroup.Length <> 2) Then
            Return False
        End If

        Dim dentalRecordSetting As String
        Dim patientIndex As Integer

        ' The setting must hold at least seven characters: five flags for G groups, then two for T
        ' groups.
        dentalRecordSetting = _opusSetting.GetSetting(9000, CByte(46.ToString))
        ' A non-digit, zero, or a digit past the group's flag count makes the lookup below throw.
        patientIndex = CInt(patientGroup.Substring(1, 1)) - 1

        If (patientGroup.Substring(0, 1) = "G") Then
            Return (dentalRecordSetting.Substring(0, 5).Substring(patientIndex, 1) = "1")
        ElseIf (patientGroup.Substring(0, 1) = "T") Then
            Return (dentalRecordSetting.Substring(5, 2).Substring(patientIndex, 1) = "1")
        Else
            Return False
        End If
    End Function

    ' Competing copy of the member that builds in frmJRLinje.UpdateDates.vb
        Public Property Displayedname() As String
            Get
                Return _displayedName
            End Get
            Set(ByVal Value As String)
                _displayedName = Value
            End Set
        End Property

    ' Competing copy of the member that builds in frmJRLinje.UpdateDates.vb
        Public Property OldSurfaceString() As String
            Get
                Return _oldSurfaceString
            End Get
            Set(ByVal Value As String)
                _oldSurfaceString = Value
            End Set
        End Property

    ' Competing copy of the member that builds in frmJRLinje.UpdateDates.vb
        Public Property NewSurface() As Integer
            Get
                Return _newSurface
            End Get
            Set(ByVal Value As Integer)
                _newSurface = Value
            End Set
        End Property

    ' Competing copy of the member that builds in frmJRLinje.UpdateDates.vb
        Public Sub New(ByVal dispName As String, ByVal oldSurfaceStr As String, ByVal newSurf As Integer)
            Displayedname = dispName
            OldSurfaceString = oldSurfaceStr
            NewSurface = newSurf
        End Sub

    ' Competing copy of the member that builds in frmJrLinje.SaveData.vb
    ''' <summary>
    ''' Adds one journal row for the tooth at index i of cboTn and is called once per marked tooth.
    ''' Amounts governed by chkAmountOnlyOnce are written only when i = 0 if that box is checked,
    ''' and on every call if it is not. A failed price check cancels the pending row, sets
    ''' DebiteringErr and jumps to Exit_Sub. Any exception is shown through ErrMod and leaves
    ''' DoUnload False.
    ''' </summary>
    Private Sub SaveData(ByRef TBID As Integer, ByRef i As Short, Optional ByRef intJaw As JOURNAL1.Jaw = JOURNAL1.Jaw.NoneJaw)
        Dim LoopTooth As Short
        Dim Tandnr As String '- Tand Nr
        Dim sdTmp As String
        Dim tBelBackup As String = String.Empty
        Dim jaabehandaget As Boolean

        Dim CountOfTreatments As Integer
        Dim KD1 As Double
        Dim KD2 As Double
        Dim compFKHon As Double
        Dim compAmount1 As Double
        Dim compAmount2 As Double
        Dim compAmount3 As Double


        Try

            If UpgradeSupport.OpusLang = 1 Then
                If _sioValdationResponse IsNot Nothing Then

                    Dim validationResultsList As List(Of SioValidationHttpClient.ValidationResult) = _sioValdationResponse.ValidationResults
                    Dim treatedToothPos As Integer
                    Dim isValid As Boolean
                    Dim forSpecialCompensation As Boolean
                    Dim validationToothPos As Integer

                    If validationResultsList.Count > 0 Then
                        ' The first two characters of the displayed name are taken as the tooth
                        ' position. TryParse leaves 0 when they are not numeric.
                        Int32.TryParse(VB.Left(CType(cboTn.Items(i), frmJrLinje.comboItemMarkedTeeth).Displayedname, 2), treatedToothPos)
                        For Each validationItem As SioValidationHttpClient.ValidationResult In validationResultsList
                            validationToothPos = validationItem.Treatment.ToothPosition
                            isValid = validationItem.IsValid
                            forSpecialCompensation = validationItem.EligibleForSpecialSubsidy
                            If treatedToothPos = validationToothPos Then
                                Exit For
                            End If
                        Next

                        If forSpecialCompensation = True Then
                            optTVR2008Compensation67.Checked = True
                        Else
                            optTVR2008.Checked = True
                        End If

                        ' The price box is temporarily replaced with the reference price, so Hon
                        ' and every coverage figure below use that price. The typed amount is
                        ' restored after Update.
                        If isValid = False Then
                            tBelBackup = tBel.Text
                            tBel.Text = txtReferencePrice.Text
                        End If
                    End If

                End If
            End If

            PerformanceLogger.Instance.LogPerformance("NYJRREG SaveData", "Start", "SaveData")
            If ((Journal.DefInstance.flashOn And JOURNAL1.DoLynet(Me.GrpCode)) Or Treatment <> Nothing) And (Me.GrpMain = "P" Or Me.GrpMain = "U") AndAlso dgvTreatments.Rows.Count > 0 Then
                'Sätter Tandstatus
                cboTn.SelectedIndex = i
                SettPriser()
            End If
            MaterialText = BuildDynamicText.Trim()
            ' From here until Update the new row is only pending. CancelUpdate on the abort paths
            ' discards it, so nothing from this call reaches the table.
            MainOpus.objJr.rs.AddNew()
            MainOpus.objJr.rs.Fields("MaterialText").Value = MaterialText
            MainOpus.objJr.rs.Fields("kode").Value = Me.GrpCode
            MainOpus.objJr.rs.Fields("BID").Value = UpgradeSupport.pubWID
            MainOpus.objJr.rs.Fields("RID").Value = UpgradeSupport.pubCID
            MainOpus.objJr.rs.Fields("User_ID").Value = OpusGlobal.Instance.ActiveUser.UserID

            If txtPriceCode.Text <> "" Then
                MainOpus.objJr.rs.Fields("PriceCode").Value = txtPriceCode.Text
            End If

            Try
                If TypeOf (Me.txtPriceCode.Tag) Is Guid Then
                    ' GUIDs are stored wrapped in braces. Any failure in this block is swallowed,
                    ' so the price and list links are optional.
                    MainOpus.objJr.rs.Fields("Price_GUID").Value = "{" & txtPriceCode.Tag.ToString() & "}"
                    If TypeOf (Me.lblPriceType1.Tag) Is Guid Then
                        MainOpus.objJr.rs.Fields("PriceList_GUID").Value = "{" & lblPriceType1.Tag.ToString() & "}"
                    End If
                    If Me.cboInsurancelist.SelectedValue <> Nothing Then
                        MainOpus.objJr.rs.Fields("InsuranceList_GUID").Value = "{" & Me.cboInsurancelist.SelectedValue.ToString() & "}"
                    End If
                End If
            Catch ex As Exception

            End Try

            If txtInternalCode.Text <> "" Then
                MainOpus.objJr.rs.Fields("InternalCode").Value = txtInternalCode.Text
            End If


            If cbUseHighRefPrice.Checked Then
                MainOpus.objJr.rs.Fields("PriceType").Value = PriceTypeEnum.PriceType_CovergentCost
            End If


            MainOpus.objJr.rs.Fields("Dato").Value = Now
            ' Must follow the Dato assignment, since it is derived from the stored value.
            MainOpus.LDato = DateAdd(DateInterval.Second, 1, MainOpus.objJr.rs.Fields("Dato").Value) 'Time check after log note journalpopup if clicked over hour change
            MainOpus.objJr.rs.Fields("CodeX").Value = Me.GrpCodeX
            If Me.GrpCodeY <> 0 Then
                MainOpus.objJr.rs.Fields("CodeY").Value = Me.GrpCodeY
            End If
            If JournalFinished <> 0 Then
                MainOpus.objJr.rs.Fields("JournalFinished").Value = JournalFinished
            End If

            If UpgradeSupport.OpusLang = 3 AndAlso hasSv3Connection Then
                MainOpus.objJr.rs.Fields("Sv3TreatmentId").Value = sv3ConnectionArgs.Sv3TreatmentId
            End If

            'Tannnr
            If cboTn.Items.Count > i Then ' Alltid obligatorisk
                ' Displayedname must have a space after the tooth number. "36 M" gives "36".
                LoopTooth = InStr(1, CType(cboTn.Items(i), frmJrLinje.comboItemMarkedTeeth).Displayedname, " ", CompareMethod.Text)


                Tandnr = Mid(CType(cboTn.Items(i), frmJrLinje.comboItemMarkedTeeth).Displayedname, 1, LoopTooth - 1)


                If IsNumeric(Tandnr) Then
                    Select Case UpgradeSupport.OpusLang
                        Case 1
                            If cboDebitering.Items.Count > 0 Then
                                Dim intTmp As Integer = VB6.GetItemData(cboDebitering, cboDebitering.SelectedIndex)
                                ' Under OpusLang 1 the tooth is not stored when the charging
                                ' choice has item data 3 or 4, which map to "G" and "M" further
                                ' down.
                                If intTmp <> 3 AndAlso intTmp <> 4 Then
                                    MainOpus.objJr.rs.Fields("Tann").Value = JOURNAL1.GetToothNr(Tandnr)
                                End If
                            Else
                                MainOpus.objJr.rs.Fields("Tann").Value = JOURNAL1.GetToothNr(Tandnr)
                            End If

                        Case Else
                            MainOpus.objJr.rs.Fields("Tann").Value = JOURNAL1.GetToothNr(Tandnr)
                    End Select

                    'Sparar flata
                    If 29400 <> Me.GrpCode Then
                        If CType(cboTn.Items(i), frmJrLinje.comboItemMarkedTeeth).OldSurfaceString <> "" Then
                            ' Looks at the last five characters, one per surface: a "2" sets the
                            ' matching FL field. For example, "12112" sets FL2 and FL5.
                            Dim temp As String = VB.Right(CType(cboTn.Items(i), frmJrLinje.comboItemMarkedTeeth).OldSurfaceString, 5)
                            If VB.Left(temp, 1) = "2" Then
                                MainOpus.objJr.rs.Fields("FL1").Value = True
                            End If
                            If Mid(temp, 2, 1) = "2" Then
                                MainOpus.objJr.rs.Fields("FL2").Value = True
                            End If
                            If Mid(temp, 3, 1) = "2" Then
                                MainOpus.objJr.rs.Fields("FL3").Value = True
                            End If
                            If Mid(temp, 4, 1) = "2" Then
                                MainOpus.objJr.rs.Fields("FL4").Value = True
                            End If
                            If VB.Right(temp, 1) = "2" Then
                                MainOpus.objJr.rs.Fields("FL5").Value = True
                            End If
                        End If
                        If CType(cboTn.Items(i), frmJrLinje.comboItemMarkedTeeth).NewSurface > 0 Then
                            MainOpus.objJr.rs.Fields("Surface").Value = CType(cboTn.Items(i), frmJrLinje.comboItemMarkedTeeth).NewSurface
                        End If
                    End If


                    'Lagrar käke
                    If cboJaw.Visible Then
                        ' The tooth text is compared against numeric ranges. Numbers outside both
                        ' lists leave Jaw unset.
                        Select Case Tandnr
                            Case 11 To 28, 51 To 55, 61 To 65
                                MainOpus.objJr.rs.Fields("Jaw").Value = JOURNAL1.Jaw.UpperJaw
                            Case 31 To 48, 71 To 75, 81 To 85
                                MainOpus.objJr.rs.Fields("Jaw").Value = JOURNAL1.Jaw.LowerJaw
                        End Select
                    End If
                Else
                    ' Same jaw rules as in the no-tooth branch below. OpusLang 4 stores only a
                    ' real choice (index above 0), OpusLang 0 always stores the current item, and
                    ' the others fall back to the intJaw argument.
                    If UpgradeSupport.OpusLang = 4 Then
                        If cboJaw.Visible And cboJaw.SelectedIndex > 0 Then
                            MainOpus.objJr.rs.Fields("Jaw").Value = VB6.GetItemData(cboJaw, cboJaw.SelectedIndex)
                        End If
                    ElseIf UpgradeSupport.OpusLang = 0 Then
                        MainOpus.objJr.rs.Fields("Jaw").Value = VB6.GetItemData(cboJaw, cboJaw.SelectedIndex)
                    ElseIf cboJaw.Visible And intJaw <> 0 Then
                        MainOpus.objJr.rs.Fields("Jaw").Value = intJaw
                    End If


                End If
            Else
                If UpgradeSupport.OpusLang = 4 Then
                    If cboJaw.Visible And cboJaw.SelectedIndex > 0 Then
                        MainOpus.objJr.rs.Fields("Jaw").Value = VB6.GetItemData(cboJaw, cboJaw.SelectedIndex)
                    End If
                ElseIf UpgradeSupport.OpusLang = 0 Then
                    MainOpus.objJr.rs.Fields("Jaw").Value = VB6.GetItemData(cboJaw, cboJaw.SelectedIndex)
                ElseIf cboJaw.Visible And intJaw <> 0 Then
                    MainOpus.objJr.rs.Fields("Jaw").Value = intJaw
                End If
            End If

            'Sparar teknikertext till databas
            MainOpus.objJr.rs.Fields("Tekst").Value = DataKonv.TilNull(tTekst.Text)

            If _insuranceSystem = 200807 Then
                If txtDiscount.Text <> "" Then
                    MainOpus.objJr.rs.Fields("Tekst").Value = MainOpus.objJr.rs.Fields("Tekst").Value & " Rabatt avdragen med " & CDbl(txtDiscount.Text) & " kr"
                    ' The discount note is added to the print text only if it is not already
                    ' there, so saving several teeth does not repeat it.
                    If txtUtskTekst.Text.Length <> 0 And txtUtskTekst.Text.IndexOf(" Rabatt avdragen med " & CDbl(txtDiscount.Text) & " kr") = -1 Then
                        txtUtskTekst.Text = txtUtskTekst.Text & " Rabatt avdragen med " & CDbl(txtDiscount.Text) & " kr"
                    End If
                End If
            End If

            sdTmp = txtUtskTekst.Text

            ' UtskTekst is held to 300 characters; the counted suffixes below keep the same limit.
            If Len(sdTmp) > 300 Then
                sdTmp = VB.Left(sdTmp, 300)
            End If
            MainOpus.objJr.rs.Fields("UtskTekst").Value = DataKonv.TilNull(sdTmp)

            'Sparar till databa


            MainOpus.objJr.rs.Fields("RefTBID").Value = TBID

            'ICD10 sparar kod
            If Me.GrpMain = "D" And TakstVerdiL.Text <> "" Then
                MainOpus.objJr.rs.Fields("ICD10").Value = Me.TakstVerdiL.Text
            End If

            If Me.GrpCode = 12700 OrElse Me.GrpCode = 29500 Then
                MainOpus.objJr.rs.Fields("Fakturert").Value = True 'Markerar att givit scanning anmärkningar som fakturerat
            End If

            'Kolla utfört, vad är utfört
            ' Sparar Normal Takst

            If (Me.GrpMain = "P" Or Me.GrpMain = "U") And Not (Me.GrpCode >= 20000 And Me.GrpCode < 22000) Then ' D Sparade pris från register, U = värde med pris 
                If Not IsNothing(dgvTreatments.CurrentRow) AndAlso (Not IsDBNull(Me.TakstVerdiL.Text) Or Me.TakstVerdiL.Text = "") Then
                    Select Case UpgradeSupport.OpusLang
                        Case 0
                            MainOpus.objJr.rs.Fields("TakstIDText").Value = BStr(Me.TakstVerdiL.Text)
                            If Len(Me.TakstVerdiL.Text) > 0 Then
                                MainOpus.objJr.rs.Fields("TakstID").Value = Val(Me.TakstVerdiL.Text)
                            End If
                            ' Falls back to the insurance code only when no rate number was
                            ' written.
                            If IsDBNull(MainOpus.objJr.rs.Fields("TakstID").Value) Then
                                If Len(Me.txtIncuranceCode.Text) > 0 Then
                                    MainOpus.objJr.rs.Fields("TakstID").Value = txtIncuranceCode.Text
                                End If
                            End If

                        Case 1
                            ' Under this insurance system TakstID is taken from cboTreatment
                            ' further down instead.
                            If _insuranceSystem <> 200807 Then
                                If Len(Me.TakstVerdiL.Text) > 0 Then
                                    MainOpus.objJr.rs.Fields("TakstID").Value = Val(Me.TakstVerdiL.Text)
                                End If
                            End If

                        Case 3
                            If Len(Me.TakstVerdiL.Text) > 0 Then
                                MainOpus.objJr.rs.Fields("TakstIDText").Value = BStr(Me.TakstVerdiL.Text)
                            End If

                        Case 4
                            MainOpus.objJr.rs.Fields("TakstIDText").Value = BStr(Me.TakstVerdiL.Text)
                            If Len(Me.TakstVerdiL.Text) > 0 Then
                                MainOpus.objJr.rs.Fields("TakstID").Value = Val(Me.TakstVerdiL.Text)
                            End If

                        Case Else

                            If Len(Me.TakstVerdiL.Text) > 0 Then
                                MainOpus.objJr.rs.Fields("TakstID").Value = Val(Me.TakstVerdiL.Text)
                            End If
                    End Select

                End If

                ' The 99 option overrides whatever TakstID was set above.
                If UpgradeSupport.OpusLang = 1 And Me.chk99.CheckState = CheckState.Checked Then 'Sparar 99
                    MainOpus.objJr.rs.Fields("TakstID").Value = 99
                    MainOpus.objJr.rs.Fields("TVR99").Value = True
                End If

                Select Case True
                    Case optPriceType1.Checked
                        MainOpus.objJr.rs.Fields("Takst").Value = "H"
                    Case optPriceType2.Checked
                        MainOpus.objJr.rs.Fields("Takst").Value = "M"
                    Case optPriceType3.Checked
                        MainOpus.objJr.rs.Fields("Takst").Value = "L"
                    Case optPriceType4.Checked
                        MainOpus.objJr.rs.Fields("Takst").Value = "E"
                    Case optPriceType0.Checked
                        MainOpus.objJr.rs.Fields("Takst").Value = "T"
                End Select


                If UpgradeSupport.OpusLang = 1 Then 'Sparar vad som ej behandlats av TVR
                    ' Item data maps to letters in a non-sequential order. Values not listed leave
                    ' Debitering unset.
                    Select Case VB6.GetItemData(cboDebitering, cboDebitering.SelectedIndex)
                        Case 0
                            MainOpus.objJr.rs.Fields("Debitering").Value = " "
                        Case 1
                            MainOpus.objJr.rs.Fields("Debitering").Value = "D"
                        Case 3
                            MainOpus.objJr.rs.Fields("Debitering").Value = "G"
                        Case 4
                            MainOpus.objJr.rs.Fields("Debitering").Value = "M"
                        Case 2
                            MainOpus.objJr.rs.Fields("Debitering").Value = "O"
                        Case 6
                            MainOpus.objJr.rs.Fields("Debitering").Value = "H"
                        Case 5
                            MainOpus.objJr.rs.Fields("Debitering").Value = "T"
                    End Select

                    'Save aw garanti
                    If Me.chkGaranti.CheckState = CheckState.Checked Then
                        MainOpus.objJr.rs.Fields("Garanti").Value = True
                    Else
                        MainOpus.objJr.rs.Fields("Garanti").Value = False
                    End If

                    'Fördelning
                    If _insuranceSystem = 200807 Then
                        ' Subscription, and "N" with the diagnosis in contract, also link the
                        ' patient's AID.
                        Select Case True
                            Case optTVR2008Patient.Checked
                                MainOpus.objJr.rs.Fields("Fordeling").Value = "P"
                            Case optTVR2008Child.Checked
                                MainOpus.objJr.rs.Fields("Fordeling").Value = "B"
                            Case optTVR2008Subscription.Checked
                                MainOpus.objJr.rs.Fields("Fordeling").Value = "A"
                                MainOpus.objJr.rs.Fields("AID").Value = objPas.AID
                            Case optTVR2008Compensation67.Checked
                                MainOpus.objJr.rs.Fields("Fordeling").Value = "S"
                            Case Else
                                MainOpus.objJr.rs.Fields("Fordeling").Value = "N"

                                If _diagnosisIsInContract Then
                                    MainOpus.objJr.rs.Fields("AID").Value = objPas.AID
                                End If

                        End Select
                    Else
                        ' Each box's state is compared with Checked, and the first checked box in
                        ' this order wins. For example, with chkPasient100 and chkBarn both
                        ' checked the result is "P".
                        Select Case CheckState.Checked
                            Case chkPasient100.CheckState
                                MainOpus.objJr.rs.Fields("Fordeling").Value = "P"
                            Case chkFK100.CheckState
                                MainOpus.objJr.rs.Fields("Fordeling").Value = "F"
                            Case chkBarn.CheckState
                                MainOpus.objJr.rs.Fields("Fordeling").Value = "B"
                            Case chk65.CheckState
                                ' Reads the TakstID already written above, so this must stay after
                                ' the TakstID assignments.
                                If Svensk.ValidTVR65Rate(CInt(DataKonv.IkkeNullTall(MainOpus.objJr.rs.Fields("TakstID").Value))) Then
                                    MainOpus.objJr.rs.Fields("Fordeling").Value = "Ä"
                                Else
                                    MainOpus.objJr.rs.Fields("Fordeling").Value = "N"
                                End If
                            Case chkAb.CheckState
                                MainOpus.objJr.rs.Fields("Fordeling").Value = "P"
                                MainOpus.objJr.rs.Fields("AID").Value = objPas.AID

                            Case Else ' Sista alternativ skall alltid vara med för 
                                MainOpus.objJr.rs.Fields("Fordeling").Value = "N"
                        End Select
                    End If

                    'Spara antal
                    CountOfTreatments = 1 ' Default
                    If chkFakturerad.CheckState = CheckState.Checked Then
                        MainOpus.objJr.rs.Fields("Fakturert").Value = True
                    End If

                End If


                If Me.txtMin.Text <> "" Then
                    ' CShort fails on non-numeric text or values above 32767, and the outer
                    ' handler reports it.
                    MainOpus.objJr.rs.Fields("TidsDebTid").Value = CShort(txtMin.Text)
                End If

                If JOURNAL1.RateUsesNoOf(DataKonv.IkkeNullTall(Me.GrpCode)) Then

                    ' A count other than 1 overrides whatever is shown in cboAntall.
                    If NumberOfTreatments <> 1 Then cboAntall.Text = NumberOfTreatments.ToString

                    ' Spara Antal 
                    If Me.cboAntall.Text <> "" And IsNumeric(Me.cboAntall.Text) Then
                        ' CodeX now holds the count; the VAT block further down may overwrite it
                        ' again.
                        MainOpus.objJr.rs.Fields("CodeX").Value = Me.cboAntall.Text
                        'Skriver tidligare tal pris genom att multiplicera med antalet flatar
                        If Me.tBel.Text <> "" And IsNumeric(Me.tBel.Text) Then
                            ' Multiplies only on the first tooth, and the result is written back
                            ' into the form. Later calls therefore see the total already: tBel 500
                            ' with count 3 becomes 1500 on i = 0 and stays 1500 for the other
                            ' teeth.
                            If i = 0 Then
                                Me.tBel.Text = CStr(CDbl(tBel.Text) * Val(cboAntall.Text))
                                Select Case UpgradeSupport.OpusLang
                                    Case 0, 1, 2, 4
                                        If IsNumeric(Me.txtDKdanmark.Text) Then Me.txtDKdanmark.Text = CDbl(Me.txtDKdanmark.Text) * Val(cboAntall.Text)
                                        If IsNumeric(Me.txtDKSFU.Text) Then Me.txtDKSFU.Text = CDbl(Me.txtDKSFU.Text) * Val(cboAntall.Text)
                                    Case 3
                                        If IsNumeric(Me.txtDKSFU.Text) Then Me.txtDKSFU.Text = CDbl(Me.txtDKSFU.Text) * Val(cboAntall.Text)
                                End Select

                                ' Processes pending window messages, including repaints of the
                                ' changed boxes and any queued user input, while the new row is
                                ' still pending.
                                Application.DoEvents()

                            End If
                            ' This count multiplies KD1 and KD2 in the coverage calculation below.
                            CountOfTreatments = Val(cboAntall.Text)
                        End If
                        ' skriver antalet på slutet av  sFL texten
                        MainOpus.objJr.rs.Fields("Tekst").Value = Me.tTekst.Text
                        If _insuranceSystem = 200807 Then
                            If txtDiscount.Text <> "" Then
                                If i = 0 Then
                                    MainOpus.objJr.rs.Fields("Tekst").Value = MainOpus.objJr.rs.Fields("Tekst").Value & " Rabatt avdragen med " & cboAntall.Text & " " & LoadResString(3245) & " " & Utils.GetCurrencyString(Utils.TypeOfCoin.OpusCurrencyPound) & " " & CDbl(txtDiscount.Text) & " = " & CDbl(txtDiscount.Text) * Val(cboAntall.Text) & " kr "
                                    ' Stores the total discount in the form on the first tooth, so
                                    ' Hon further down subtracts the whole amount, e.g. 100 × 2 = 200.
                                    txtDiscount.Text = CDbl(txtDiscount.Text) * Val(cboAntall.Text)
                                Else
                                    MainOpus.objJr.rs.Fields("Tekst").Value = MainOpus.objJr.rs.Fields("Tekst").Value & " Rabatt avdragen med " & cboAntall.Text & " " & LoadResString(3245) & " " & Utils.GetCurrencyString(Utils.TypeOfCoin.OpusCurrencyPound) & " " & CDbl(txtDiscount.Text) / Val(cboAntall.Text) & " = " & CDbl(txtDiscount.Text) & " kr "
                                End If
                            End If
                        End If

                        'Multiply Fordeling if valid
                        If Val(cboAntall.Text) > 1 Then
                            If Val(Me.tBel.Text) <> 0 Then
                                Select Case UpgradeSupport.OpusLang
                                    Case 2
                                        ' The unit price is derived back from the multiplied
                                        ' total, e.g. 1500 / 3 = 500.
                                        MainOpus.objJr.rs.Fields("Tekst").Value = MainOpus.objJr.rs.Fields("Tekst").Value & " (" & cboAntall.Text & " " & LoadResString(3245) & " " & Utils.GetCurrencyString(Utils.TypeOfCoin.OpusCurrencyPound) & " " & CDbl(tBel.Text) / Val(cboAntall.Text) & ")"
                                    Case Else
                                        MainOpus.objJr.rs.Fields("Tekst").Value = MainOpus.objJr.rs.Fields("Tekst").Value & " (" & cboAntall.Text & " " & LoadResString(3245) & " " & Utils.GetCurrencyString(Utils.TypeOfCoin.OpusCurrencyPound) & " " & CDbl(tBel.Text) / Val(cboAntall.Text) & ")"

                                        If Trim(DataKonv.IkkeNull(MainOpus.objJr.rs.Fields("UtskTekst").Value)) <> "" Then
                                            MainOpus.objJr.rs.Fields("UtskTekst").Value = VB.Left(MainOpus.objJr.rs.Fields("UtskTekst").Value & " (" & cboAntall.Text & " " & LoadResString(3245) & " " & Utils.GetCurrencyString(Utils.TypeOfCoin.OpusCurrencyPound) & " " & CDbl(tBel.Text) / Val(cboAntall.Text) & ")", 300)
                                        End If
                                End Select


                            Else
                                Select Case UpgradeSupport.OpusLang
                                    Case 2
                                        MainOpus.objJr.rs.Fields("Tekst").Value = MainOpus.objJr.rs.Fields("Tekst").Value & " (" & cboAntall.Text & ")"
                                    Case Else

                                        MainOpus.objJr.rs.Fields("Tekst").Value = MainOpus.objJr.rs.Fields("Tekst").Value & " (" & cboAntall.Text & ")"

                                        If Trim(DataKonv.IkkeNull(MainOpus.objJr.rs.Fields("UtskTekst").Value)) <> "" Then
                                            Dim str As String
                                            str = MainOpus.objJr.rs.Fields("UtskTekst").Value & " (" & cboAntall.Text & ")"
                                            If Len(str) > 300 Then
                                                str = VB.Left(str, 300)
                                            End If
                                            MainOpus.objJr.rs.Fields("UtskTekst").Value = str
                                        End If
                                End Select

                            End If
                        End If
                    End If 'cboAntall.Text <> ""

                    ' Mulitpliserar technikkostnaden - ej läkar delen
                    If Me.txtTandTeknik.Text <> "" And IsNumeric(Me.txtTandTeknik.Text) Then
                        ' This is the once-only rule: with chkAmountOnlyOnce checked only i = 0
                        ' stores the amount; unchecked, every tooth stores it.
                        If (Me.chkAmountOnlyOnce.CheckState = CheckState.Checked And i = 0) Or Me.chkAmountOnlyOnce.CheckState = CheckState.Unchecked Then
                            MainOpus.objJr.rs.Fields("TechnicanAmount").Value = BNum(Me.txtTandTeknik.Text) * Val(Me.cboAntall.Text)
                        End If

                    End If
                Else
                    If Me.txtTandTeknik.Text <> "" And IsNumeric(Me.txtTandTeknik.Text) Then
                        If (Me.chkAmountOnlyOnce.CheckState = CheckState.Checked And i = 0) Or Me.chkAmountOnlyOnce.CheckState = CheckState.Unchecked Then
                            MainOpus.objJr.rs.Fields("TechnicanAmount").Value = BNum(Me.txtTandTeknik.Text)
                        End If
                    End If
                End If


                'Här räknar vi
                'Spara läkarhonorar
                If Me.tBel.Text <> "" And IsNumeric(Me.tBel.Text) Then
                    ' Stora antalet kommer bara med i första loppen. Delen nedanför ta hand om andra vibrationer - Mulitpliserar inte belopp för labb

                    If (Me.chkAmountOnlyOnce.CheckState = CheckState.Checked And i = 0) Or Me.chkAmountOnlyOnce.CheckState = CheckState.Unchecked Then
                        ' For these distributions the patient's Hon is 0 and the full amount goes
                        ' to AHon.
                        If _insuranceSystem = 200807 And (optTVR2008Child.Checked Or optTVR2008Subscription.Checked) Then
                            MainOpus.objJr.rs.Fields("Hon").Value = 0
                            MainOpus.objJr.rs.Fields("AHon").Value = CDbl(Me.tBel.Text)
                        Else
                            If _insuranceSystem = 200807 Then
                                'Informed consent. Track patient's consent on price.
                                If txtDiscount.Text.Length <> 0 Then
                                    ' Hon is the price less the discount, e.g. 1200 − 200 = 1000.
                                    MainOpus.objJr.rs.Fields("Hon").Value = (CDbl(Me.tBel.Text) - CDbl(txtDiscount.Text))
                                Else
                                    MainOpus.objJr.rs.Fields("Hon").Value = CDbl(Me.tBel.Text)
                                End If

                            ElseIf UpgradeSupport.OpusLang = 1 And (chkAb.CheckState = CheckState.Checked Or chkBarn.CheckState = CheckState.Checked) Then
                                MainOpus.objJr.rs.Fields("Hon").Value = 0
                                MainOpus.objJr.rs.Fields("AHon").Value = CDbl(Me.tBel.Text)
                            ElseIf UpgradeSupport.OpusLang = 1 Or UpgradeSupport.OpusLang = 3 Then
                                MainOpus.objJr.rs.Fields("Hon").Value = CDbl(Me.tBel.Text)
                            Else
                                MainOpus.objJr.rs.Fields("Hon").Value = CDbl(Me.tBel.Text)

                            End If
                        End If
                    End If

                    ' OpusLang 1 does nothing here; its coverage is handled after this block.
                    Select Case UpgradeSupport.OpusLang
                        Case 0
                            'Norsk
                            LagreNorsk(i)
                        Case 1
                            'Svensk


                        Case 2

                            'Danmark
                            If (Me.chkAmountOnlyOnce.CheckState = CheckState.Checked And i = 0) Or Me.chkAmountOnlyOnce.CheckState = CheckState.Unchecked Then

                                If IsNumeric(txtDKSFU.Text) Then MainOpus.objJr.rs.Fields("FKHon").Value = Val(txtDKSFU.Text)
                                If IsNumeric(txtDKdanmark.Text) Then MainOpus.objJr.rs.Fields("FKHon2").Value = Val(txtDKdanmark.Text)
                            End If

                            ' Fordeling "0" also clears FKHon a few lines down.
                            If _rowSelected = False Then
                                MainOpus.objJr.rs.Fields("Fordeling").Value = "0"
                            Else
                                ' Kontrakt 
                                MainOpus.objJr.rs.Fields("RefTB").Value = _selectedRow("ID")

                                If chkDKPat100.CheckState = CheckState.Checked Then
                                    MainOpus.objJr.rs.Fields("Fordeling").Value = "0"
                                Else
                                    If CDbl(CStr(DataKonv.IkkeNullTall(_selectedRow("InsuranceType")))) = 1 Then  'StandardType
                                        Select Case True
                                            Case optDKSS(1).Checked
                                                MainOpus.objJr.rs.Fields("Fordeling").Value = "1"
                                            Case optDKSS(2).Checked
                                                MainOpus.objJr.rs.Fields("Fordeling").Value = "2"
                                        End Select
                                    Else
                                        MainOpus.objJr.rs.Fields("Fordeling").Value = CStr(DataKonv.IkkeNullTall(_selectedRow("InsuranceType")))
                                    End If
                                End If
                            End If
                            If MainOpus.objJr.rs.Fields("Fordeling").Value = "0" Then
                                MainOpus.objJr.rs.Fields("FKHon").Value = System.DBNull.Value
                            End If


                            'Sparar Debitering
                            Select Case True
                                Case optDKdanmark(1).Checked
                                    MainOpus.objJr.rs.Fields("Debitering").Value = "1"
                                Case optDKdanmark(2).Checked
                                    MainOpus.objJr.rs.Fields("Debitering").Value = "2"
                                Case optDKdanmark(3).Checked
                                    MainOpus.objJr.rs.Fields("Debitering").Value = "3"
                                Case optDKdanmark(0).Checked ' Sträckningskod
                                    MainOpus.objJr.rs.Fields("Debitering").Value = "0"
                            End Select

                            ' Hon must be at least FKHon. Otherwise the row is cancelled, nothing
                            ' is saved and the remaining steps are skipped.
                            If DataKonv.IkkeNullTall(MainOpus.objJr.rs.Fields("FKHon").Value) <> 0 Then
                                If DataKonv.IkkeNullTall(MainOpus.objJr.rs.Fields("Hon").Value) < DataKonv.IkkeNullTall(MainOpus.objJr.rs.Fields("FKHon").Value) Then
                                    UserMessage.ShowInformation(Me, LoadResString(3234) & " (" & MainOpus.objJr.rs.Fields("FKHon").Value & ")") 'Invalid privat patient honorar än ON-FSK
                                    MainOpus.objJr.rs.CancelUpdate()
                                    DebiteringErr = True
                                    GoTo Exit_Sub
                                End If
                            End If

                        Case 3 'Lagrar finsk kod

                            LagreFinsk(i)

                        Case 4
                            LagreIslandsk(i)

                    End Select

                Else

                    If UpgradeSupport.objWkr.KjOrt = True Then 'Update en fakturerats flatt
                        MainOpus.objJr.rs.Fields("Fakturert").Value = False
                    Else
                        MainOpus.objJr.rs.Fields("Fakturert").Value = True
                    End If
                End If ' IsNumeric(tBel.Text) Then

                'Lagrar TVR fördelning
                If UpgradeSupport.OpusLang = 1 Then
                    If _insuranceSystem = 200807 Then
                        MainOpus.objJr.rs.Fields("InsuranceSystem").Value = _insuranceSystem

                        'ToothPosition
                        For k As Int32 = 0 To _dtTVR2008ToothPostition.Rows.Count - 1
                            Dim row As DataRow = _dtTVR2008ToothPostition.Rows(k)
                            If row("Tooth") = Tandnr Then
                                MainOpus.objJr.rs.Fields("ToothPosition").Value = row("Position")
                            End If
                        Next

                        MainOpus.objJr.rs.Fields("TVR99").Value = False ' Gäller inte ny version

                        ' Without both a treatment and a diagnosis nothing is covered, and outside
                        ' the flash and Treatment paths only "B" or "P" is allowed.
                        If Not (DataKonv.IkkeNull(Me.cboTreatment.SelectedValue) <> "" And DataKonv.IkkeNull(Me.cboTreatment.SelectedValue) <> "0" And DataKonv.IkkeNull(Me.cboDiagnose.SelectedValue) <> "" And DataKonv.IkkeNull(Me.cboDiagnose.SelectedValue) <> "0") Then
                            'Nothing selected for coverage
                            MainOpus.objJr.rs.Fields("FKHon").Value = 0
                            MainOpus.objJr.rs.Fields("FKHon2").Value = 0


                            If Not (Journal.DefInstance.flashOn Or Treatment <> Nothing) Then
                                sdTmp = Trim(MainOpus.objJr.rs.Fields("Fordeling").Value)
                                If sdTmp = "B" Then
                                    MainOpus.objJr.rs.Fields("Fordeling").Value = "B"
                                Else
                                    MainOpus.objJr.rs.Fields("Fordeling").Value = "P"
                                End If

                            End If

                        ElseIf Trim(CStr(MainOpus.objJr.rs.Fields("Fordeling").Value = "N" OrElse MainOpus.objJr.rs.Fields("Fordeling").Value = "S")) And ((Me.chkAmountOnlyOnce.CheckState = CheckState.Checked And i = 0) Or Me.chkAmountOnlyOnce.CheckState = CheckState.Unchecked) Then
                            'Coverage code selected

                            Dim FKHon As Double = 0
                            Dim Hon As Double = 0

                            'Here we should consider the case where we do NO coverage treatment
                            If txtReferencePrice.Text <> "" Then
                                FKHon = CDbl(txtReferencePrice.Text)
                            End If

                            ' Stores the reference price before the cap below is applied.
                            MainOpus.objJr.rs.Fields("FKHon").Value = FKHon

                            If Me.tBel.Text.Length <> 0 Then
                                Hon = CDbl(Me.tBel.Text)
                            End If

                            If Me.txtDiscount.Text.Length <> 0 Then
                                Hon = Hon - CDbl(Me.txtDiscount.Text)
                            End If

                            ' The insurer share may not exceed what the patient is charged.
                            ' Example: reference 800, price 1000, discount 300 gives Hon 700.
                            ' FKHon2 then becomes 700, while FKHon keeps the uncapped 800 written
                            ' above.
                            If FKHon > Hon Then
                                FKHon = Hon ' TVR rule : HON cannot be less than FK-hon. FKHon should not exceed Hon
                            End If


                            MainOpus.objJr.rs.Fields("FKHon2").Value = FKHon


                        Else

                            MainOpus.objJr.rs.Fields("FKHon").Value = 0
                            MainOpus.objJr.rs.Fields("FKHon2").Value = 0
                        End If

                        'SparaTVRTakst
                        If (Me.chkAmountOnlyOnce.CheckState = CheckState.Checked And i = 0) Or Me.chkAmountOnlyOnce.CheckState = CheckState.Unchecked Then
                            If (DataKonv.IkkeNull(Me.cboTreatment.SelectedValue) <> "0") Then
                                MainOpus.objJr.rs.Fields("TakstID").Value = Me.cboTreatment.SelectedValue
                            End If
                            If DataKonv.IkkeNull(Me.cboDiagnose.SelectedValue) <> "0" Then
                                MainOpus.objJr.rs.Fields("DiagnosisCode").Value = Me.cboDiagnose.SelectedValue
                            End If
                            If DataKonv.IkkeNull(Me.cboAlternateTreatment.SelectedValue) <> "0" Then
                                MainOpus.objJr.rs.Fields("TakstIDRef").Value = Me.cboAlternateTreatment.SelectedValue
                            End If


                            If (DataKonv.IkkeNull(Me.cboTreatment.SelectedValue) <> "0" And DataKonv.IkkeNull(Me.cboDiagnose.SelectedValue) <> "0") AndAlso Me.cboInsurancelist.SelectedValue <> Nothing Then
                                Dim newGuid As Guid = New Guid("{" & Me.cboInsurancelist.SelectedValue.ToString() & "}")
                                MainOpus.objJr.rs.Fields("InsuranceList_GUID").Value = "{" & Me.cboInsurancelist.SelectedValue.ToString() & "}"
                            End If


                        End If


                    Else  'leave insuranceSystem2007 function unchange
                        If chkTVR99.CheckState = CheckState.Unchecked Then
                            MainOpus.objJr.rs.Fields("TVR99").Value = False
                        Else

                            MainOpus.objJr.rs.Fields("TVR99").Value = True
                            ' Rate 0 with the 99 option means no coverage, and only "B" or "P" is
                            ' kept.
                            If DataKonv.IkkeNullTall(MainOpus.objJr.rs.Fields("TakstID").Value) = 0 Then ' SE Ändrades men TVR 99 = 1 (Kommunten Takst 0 med ändringen till TVR 99 då
                                MainOpus.objJr.rs.Fields("FKHon").Value = 0
                                MainOpus.objJr.rs.Fields("FKHon2").Value = 0

                                sdTmp = Trim(MainOpus.objJr.rs.Fields("Fordeling").Value)
                                If sdTmp = "B" Then
                                    MainOpus.objJr.rs.Fields("Fordeling").Value = "B"
                                Else
                                    MainOpus.objJr.rs.Fields("Fordeling").Value = "P"
                                End If


                            Else
                                Select Case Trim(CStr(MainOpus.objJr.rs.Fields("Fordeling").Value))
                                    Case "N", "Ä"
                                        ' A negative amount is refused for covered distributions
                                        ' and the row is cancelled.
                                        If Val(Me.tBel.Text) < 0 Then
                                            MainOpus.objJr.rs.CancelUpdate()
                                            UserMessage.ShowInformation(Me, LoadResString(3233))
                                            DebiteringErr = True
                                            GoTo Exit_Sub
                                        End If

                                        AntallFlater()

                                        If _rowSelected Then
                                            KD1 = CDbl(DataKonv.IkkeNullTall(_selectedRow("InsRate1")))
                                            KD2 = CDbl(DataKonv.IkkeNullTall(_selectedRow("InsRate2")))
                                        End If

                                        ' For TakstID 81 only KD2 is scaled, by minutes / 60: rate
                                        ' 600 with 45 minutes gives 450, and KD1 stays unscaled.
                                        ' For other codes both are multiplied by the count, e.g. 3
                                        ' × 200 = 600.
                                        If DataKonv.IkkeNullTall(MainOpus.objJr.rs.Fields("TakstID").Value) = 81 Then
                                            KD2 = KD2 * (Val(txtMin.Text) / 60)
                                        Else
                                            KD1 = CountOfTreatments * KD1
                                            KD2 = CountOfTreatments * KD2
                                        End If

                                        If Me.chkPar9.CheckState = CheckState.Checked Then
                                            MainOpus.objJr.rs.Fields("ForhojdErs").Value = True
                                        Else
                                            MainOpus.objJr.rs.Fields("ForhojdErs").Value = False
                                        End If


                                        Dim resCost As Boolean = True

                                        If (Me.chkAmountOnlyOnce.CheckState = CheckState.Checked And i = 0) Or Me.chkAmountOnlyOnce.CheckState = CheckState.Unchecked Then

                                            MainOpus.objJr.rs.Fields("FKHon").Value = KD1
                                            MainOpus.objJr.rs.Fields("FKHon2").Value = KD2

                                            ' The check below relies on compFKHon as set by this
                                            ' call.
                                            Svensk.GetTVRComp(compFKHon, compAmount1, compAmount2, compAmount3,
                                                DataKonv.IkkeNullBool(MainOpus.objJr.rs.Fields("TVR99").Value),
                                                DataKonv.IkkeNullTall(MainOpus.objJr.rs.Fields("TakstID").Value),
                                                DataKonv.IkkeNull(MainOpus.objJr.rs.Fields("Fordeling").Value),
                                                MainOpus.objJr.rs.Fields("Hon").Value,
                                                MainOpus.objJr.rs.Fields("FKHon").Value,
                                                MainOpus.objJr.rs.Fields("FKHon2").Value,
                                                MainOpus.objJr.rs.Fields("ForhojdErs").Value,
                                                MainOpus.objJr.rs.Fields("Dato").Value,
                                                MainOpus.objJr.rs.Fields("kode").Value,
                                                MainOpus.objJr.rs.Fields("CodeX").Value,
                                                CInt(DataKonv.IkkeNullTall(MainOpus.objJr.rs.Fields("OrgKode").Value))) 'pass in code x so we can pass MID ERS check in manual rate compensation.
                                            resCost = True
                                            ' If the computed compensation exceeds Hon, saving
                                            ' stops unless the code is 68, 681 or 682 and the user
                                            ' answers Yes. resCost stays True when the once-only
                                            ' rule skipped this block.
                                            If compFKHon > DataKonv.IkkeNullTall(MainOpus.objJr.rs.Fields("Hon").Value) Then
                                                resCost = False

                                                Select Case DataKonv.IkkeNullTall(MainOpus.objJr.rs.Fields("TakstID").Value)
                                                    Case 68, 681, 682 'Accident. Mixed case covered by Case 67.
                                                        Dim result As DialogResult = UserMessage.ShowQuestion(Me, "Priset är lägre än FK-ersättningen (" & compFKHon & ")" & vbCrLf & "Vill du fortsätta?")
                                                        If result = Windows.Forms.DialogResult.Yes Then
                                                            resCost = True
                                                        End If
                                                    Case Else
                                                        UserMessage.ShowInformation(Me, LoadResString(3234) & " (" & compFKHon & ")")
                                                End Select

                                            End If
                                        End If

                                        If resCost = False Then
                                            MainOpus.objJr.rs.CancelUpdate()
                                            DebiteringErr = True
                                            GoTo Exit_Sub
                                        End If

                                    Case Else
                                        MainOpus.objJr.rs.Fields("FKHon").Value = 0
                                        MainOpus.objJr.rs.Fields("FKHon2").Value = 0
                                End Select
                            End If
                        End If
                    End If
                End If
            End If 'LKVH

            'Track change user if the user is under study

            If UpgradeSupport.objWkr.Employee.EmployeeType = EmployeeType.Student Then
                ' The Status prefix matters after Update: SNOMED statistics are skipped only for
                ' "P" and "STP", so "PSP" rows are still counted.
                MainOpus.objJr.rs.Fields("Status").Value = "ST" & Me.GrpMain
                MainOpus.objJr.rs.Fields("StudentActor_ID").Value = UpgradeSupport.pubWID
            ElseIf MainOpus.objJr.rs.Fields("kode").Value = 12700 OrElse MainOpus.objJr.rs.Fields("kode").Value = 29500 Then
                MainOpus.objJr.rs.Fields("Status").Value = "PS" & Me.GrpMain
                'change status for service code 12700,29500(Scanning Anmerkningar)
            Else
                MainOpus.objJr.rs.Fields("Status").Value = Me.GrpMain
            End If

            MainOpus.objJr.rs.Fields("PID").Value = UpgradeSupport.GLBPID
            ' Codes 20000–20999 are always marked invoiced. The price block above excluded
            ' 20000–21999.
            If Me.GrpCode >= 20000 And Me.GrpCode < 21000 Then
                MainOpus.objJr.rs.Fields("Fakturert").Value = True
            End If
            If Me.txtMoms.Visible = True And Trim(Me.txtMoms.Text) <> "" Then
                If Me.txtMoms.Text <> 0 Then
                    ' Values come from _selectedRow, and CodeX is overwritten with the VAT id,
                    ' replacing any count stored earlier.
                    MainOpus.objJr.rs.Fields("MvaSats").Value = DataKonv.IkkeNullTall(_selectedRow("VATValue"))
                    MainOpus.objJr.rs.Fields("CodeX").Value = _selectedRow("VAT_ID")
                End If
            End If

            ' Altnorsk
            If UpgradeSupport.OpusLang = 1 Then

                Dim motivation As String = CheckMotivation()
                If Not String.IsNullOrWhiteSpace(motivation) Then
                    MainOpus.objJr.rs.Fields("Tekst").Value = MainOpus.objJr.rs.Fields("Tekst").Value & " " & ProjectResources.frmMotivation_Text & ": " & motivation
                End If


                'fokus på sida 225 i L-kodbok.
                '"Varje patient som behandlas med pulpamedel TVR kod 1099, eller kanalbehandlas, TVR kod 1098, skall ha en AB-kod/TVR 1070"
                If DataKonv.IkkeNullTall(MainOpus.objJr.rs.Fields("TakstID").Value) = 97 Or
                   DataKonv.IkkeNullTall(MainOpus.objJr.rs.Fields("TakstID").Value) = 98 Or
                   (GrpCode = 24300 And _insuranceSystem = 200807 And _chk_0.Checked) Then

                    Dim maxOfTVR1070inDays As Integer = -1
                    Dim operationDate As DateTime = Today

                    ' Uses the date from opusDlg when it closed with OK, otherwise today.
                    If opusDlg.dialogResult = Windows.Forms.DialogResult.OK Then
                        operationDate = opusDlg.Result4
                    End If

                    MainOpus.objJr.rs.Fields("AID").Value = SkapaAb(objPas.ActorID, MainOpus.objJr.rs.Fields("Hon").Value, maxOfTVR1070inDays, operationDate)

                    ' must be done after update on databasen, since if the AID should be known
                    jaabehandaget = True
                    ' Sets jaabehandaget so the end of the method refreshes all dental forms
                    ' instead of only recalculating TVR.
                    objPas.AID = MainOpus.objJr.rs.Fields("AID").Value
                    objPas.SikringsType1 = 2
                    objPas.UpdatePatientClass(objPas.SikringsType1)

                End If

            End If


            If UpgradeSupport.OpusLang = 3 Then
                If cboOpeningHours.Visible Then
                    If cboOpeningHours.SelectedIndex > 0 Then
                        MainOpus.objJr.rs.Fields("AdditionalCharge").Value = VB6.GetItemData(cboOpeningHours, cboOpeningHours.SelectedIndex)
                    Else
                        MainOpus.objJr.rs.Fields("AdditionalCharge").Value = DBNull.Value
                    End If
                Else
                    MainOpus.objJr.rs.Fields("AdditionalCharge").Value = DBNull.Value
                End If

                If modFinsk.IsXrayLabb(TakstVerdiL.Text) AndAlso Not hasSv3Connection Then
                    MainOpus.objJr.rs.Fields("ExaminationPurpose").Value = rbDiseaseYes.Checked
                End If
            End If

            If UpgradeSupport.OpusLang = 0 AndAlso ReferralDate.HasValue Then
                MainOpus.objJr.rs.Fields("RefDato").Value = ReferralDate
            End If

            ' With no treatment-date picker, Norway and Finland use the entry time and the others
            ' store null.
            If Not dtpBehDato.Visible Then
                If UpgradeSupport.OpusLang = 0 Or UpgradeSupport.OpusLang = 3 Then
                    MainOpus.objJr.rs.Fields("BehDato").Value = MainOpus.objJr.rs.Fields("Dato").Value
                Else
                    MainOpus.objJr.rs.Fields("BehDato").Value = DBNull.Value
                End If
            Else
                'if supervised treatment date is today's date
                Dim timeOfTreatment As DateTime
                ' For today Norway combines the date with cboBehTime. CDate fails on unreadable
                ' time text, and the outer handler reports it.
                If Me.dtpBehDato.Value.Date = DateTime.Now.Date Then
                    If UpgradeSupport.OpusLang = 0 Then
                        'norway required to capture treatment time from dropdownlist for multiple treatments in same day.
                        MainOpus.objJr.rs.Fields("BehDato").Value = CDate(Me.dtpBehDato.Value.Date & " " & cboBehTime.Text)
                    Else
                        MainOpus.objJr.rs.Fields("BehDato").Value = MainOpus.objJr.rs.Fields("Dato").Value 'If it's sweden/danmark/iceland, we are not asking the user to indicate the treatment time
                    End If

                ElseIf DateTime.TryParse(Me.dtpBehDato.Value.Date & " " & cboBehTime.Text, timeOfTreatment) Then
                    MainOpus.objJr.rs.Fields("BehDato").Value = timeOfTreatment
                Else
                    MainOpus.objJr.rs.Fields("BehDato").Value = MainOpus.objJr.rs.Fields("Dato").Value
                End If

            End If

            If Me.GrpCode = 22800 Then
                MainOpus.objJr.rs.Fields("SubID").Value = MainOpus.GLBLongEndo
                ' GLBLongEndo is used for this one row and then reset, so the next row does not
                ' pick it up.
                MainOpus.GLBLongEndo = 0
            End If


            ' Code 24600 clears diagnosis and rate regardless of what was set above.
            If GrpCode = 24600 Then
                MainOpus.objJr.rs.Fields("DiagnosisCode").Value = DBNull.Value
                MainOpus.objJr.rs.Fields("TakstID").Value = DBNull.Value

            End If

            If UpgradeSupport.OpusLang = 3 Then
                If Not String.IsNullOrWhiteSpace(txtSFNo.Text) AndAlso Not hasSv3Connection Then
                    MainOpus.objJr.rs.Fields("AlternativeId").Value = ParseAlternativeId(txtSFNo.Text)
                End If
            End If

            ' The row is written here. Every later step reads Fields("ID") from the same
            ' recordset, so nothing between Update and those reads may move the cursor off the new
            ' row.
            MainOpus.objJr.rs.Update()

            ' Needs the saved Status and ID, so it must stay after Update.
            If Not (MainOpus.objJr.rs.Fields("Status").Value.ToString().ToUpper = "P" OrElse MainOpus.objJr.rs.Fields("Status").Value.ToString().ToUpper = "STP") Then
                Dim snomedStat = New SnomedCTStat(AdoCon)
                snomedStat.Snomed_UpdateStatFromID(MainOpus.objJr.rs.Fields("ID").Value)
            End If
            If UpgradeSupport.OpusLang = 3 AndAlso hasSv3Connection Then
                UpdateSv3TreatmentTable(MainOpus.objJr.rs.Fields("ID").Value)
            End If
            If UpgradeSupport.OpusLang = 1 Then
                ' Puts back the amount that was saved in tBelBackup before the reference price was
                ' swapped in.
                If Not String.IsNullOrEmpty(tBelBackup) Then
                    tBel.Text = tBelBackup
                End If
            End If

            MainOpus.Audit.AddRecord(UpgradeSupport.pubWID, UpgradeSupport.pubCID, UpgradeSupport.GLBPID, clsAudit.AuditTable.Record, MainOpus.objJr.rs.Fields("ID").Value, 0, clsAudit.AuditType.Update,
                                         clsAudit.AuditEvent.InsertDentalRecord, clsAudit.AuditSeverity.Medium,
                                         "Insert Record PatientID " & UpgradeSupport.GLBPID)

            'file controller
            If _files.Count > 0 Then
                'save file to journal
                For Each file As BusinessLogic.Entities.FileData In _files

                    ' File links are inserted inside _sqlTransaction. An insert error goes to the
                    ' outer handler without rollback, after the journal row is already saved.
                    Dim paramList = New List(Of SqlClient.SqlParameter)
                    paramList.Add(New SqlClient.SqlParameter("@FileGuid", file.Guid.ToString))
                    paramList.Add(New SqlClient.SqlParameter("@JournalId", MainOpus.objJr.rs.Fields("ID").Value))

                    DatabaseFactory.ExecuteDataSet("INSERT INTO lnkDentalRecordFileItem (FileGUID, Journal_ID) VALUES (@FileGuid, @JournalId)", _sqlTransaction, paramList)
                Next

                Dim committed As Boolean = False
                Try
                    ' One commit covers all links. On failure all of them are rolled back while
                    ' the journal row stays.
                    _sqlTransaction.Commit()
                    committed = True

                    For Each file As BusinessLogic.Entities.FileData In _files
                        MainOpus.Audit.AddRecord(UpgradeSupport.pubWID, UpgradeSupport.pubCID, UpgradeSupport.GLBPID, clsAudit.AuditTable.NoTable, MainOpus.objJr.rs.Fields("ID").Value, 0, clsAudit.AuditType.NoType,
                                                 clsAudit.AuditEvent.InsertFileHandling, clsAudit.AuditSeverity.Medium,
                                                 "Insert File Item " + file.GetFullName)
                    Next
                    UserMessage.ShowInformation(String.Format(Properties.Resources.FileControllerFilesAddedToRecord, _files.Count.ToString))

                Catch ex As Exception
                    If committed Then
                        ErrMod.VisErr(Me, ex, "frmJrLinje.SaveData")
                    Else
                        _sqlTransaction.Rollback()
                        UserMessage.ShowError(Properties.Resources.FileControllerNoFilesAddedToRecord)
                    End If
                End Try
                ' Cleared in both outcomes, so files are never linked twice.
                _files.Clear()
            End If

            'handle material text
            If grdTTekst.Visible Then

                Dim lccc As Short = 0
                Dim clr As String = ""
                Dim amt As String = ""
                Dim meas As Integer
                Dim materialItemsTextList As ArrayList

                For Each row As UltraWinGrid.UltraGridRow In grdTTekst.Rows
                    materialItemsTextList = New ArrayList
                    clr = ""
                    amt = ""
                    meas = -1
                    For Each cell As UltraWinGrid.UltraGridCell In row.Cells
                        ' Visible, non-empty cells other than Color, Amount and Measurement form
                        ' the material text.
                        If Not cell.Column.Hidden = True And Not cell.Value.ToString = "" And Not cell.Column.Equals(grdTTekst.DisplayLayout.Bands(0).Columns("Color")) And Not cell.Column.Equals(grdTTekst.DisplayLayout.Bands(0).Columns("Amount")) And Not cell.Column.Equals(grdTTekst.DisplayLayout.Bands(0).Columns("Measurement")) Then
                            materialItemsTextList.Add(cell.Value)
                        ElseIf Not cell.Column.Hidden = True And Not cell.Value.ToString = "" _
                                                    And cell.Column.Equals(grdTTekst.DisplayLayout.Bands(0).Columns("Color")) Then
                            clr = cell.Text
                        ElseIf Not cell.Column.Hidden = True And Not cell.Value.ToString = "" _
                                                    And cell.Column.Equals(grdTTekst.DisplayLayout.Bands(0).Columns("Amount")) Then
                            amt = cell.Text
                        ElseIf Not cell.Column.Hidden = True And Not cell.Value.ToString = "" _
                            And cell.Column.Equals(grdTTekst.DisplayLayout.Bands(0).Columns("Measurement")) Then

                            meas = cell.Value
                        End If

                    Next


                    If materialItemsTextList.Count > 0 Then
                        ' lccc numbers saved material lines from 1 across both save kinds.
                        lccc += 1
                        OpusGlobal.Instance.MainWebService.SaveMaterialItems(materialItemsTextList, DataKonv.IkkeNullTall(MainOpus.objJr.rs.Fields("ID").Value), lccc, clr, amt, meas, OpusGlobal.Instance.MainWebService.GetRegSetting(CType(OpusGlobal.Instance.ActiveBusiness, OPUS.Data.Main.Actor).ActorID, 216, SettingType.Global_))
                    End If


                    For Each cell As UltraWinGrid.UltraGridCell In row.Cells
                        ' A row with no material is saved only if it has an amount or measurement,
                        ' and at most once per row.
                        If cell.Column.Equals(grdTTekst.DisplayLayout.Bands(0).Columns("Material")) And cell.Value.ToString = "" Then
                            Dim materialItemGuid As Guid
                            amt = ""
                            meas = -1
                            materialItemGuid = Guid.NewGuid

                            If Not row.Cells(grdTTekst.DisplayLayout.Bands(0).Columns("Amount").Index).Value Is DBNull.Value AndAlso row.Cells(grdTTekst.DisplayLayout.Bands(0).Columns("Amount").Index).Value <> "" Then
                                amt = row.Cells(grdTTekst.DisplayLayout.Bands(0).Columns("Amount").Index).Value
                            End If

                            If Not row.Cells(grdTTekst.DisplayLayout.Bands(0).Columns("Measurement").Index).Value Is DBNull.Value AndAlso row.Cells(grdTTekst.DisplayLayout.Bands(0).Columns("Measurement").Index).Value <> "" Then
                                meas = row.Cells(grdTTekst.DisplayLayout.Bands(0).Columns("Measurement").Index).Value
                            End If

                            If amt <> "" Or meas <> -1 Then
                                lccc += 1
                                OpusGlobal.Instance.MainWebService.SaveMaterialItemsWithoutConnectionToMaterialRegister(materialItemGuid, DataKonv.IkkeNullTall(MainOpus.objJr.rs.Fields("ID").Value), lccc, clr, amt, meas, OpusGlobal.Instance.MainWebService.GetRegSetting(CType(OpusGlobal.Instance.ActiveBusiness, OPUS.Data.Main.Actor).ActorID, 216, SettingType.Global_))
                                Exit For
                            End If
                        End If
                    Next

                Next

            End If


            If UpgradeSupport.OpusLang = 2 AndAlso DataKonv.IkkeNullTall(MainOpus.objJr.rs.Fields("TakstID").Value) = 2910 Then
                'Diagnostisk og forebyggende grundydelse kode=2910
                If UserMessage.ShowQuestion(Me, "Vil du danne en rapport 'Diagnostisk og forebyggende grundydelse'?") = Windows.Forms.DialogResult.Yes Then
                    frmDKDiagnostic.DefInstance.lngJrID = MainOpus.objJr.rs.Fields("ID").Value
                    frmDKDiagnostic.DefInstance.ShowDialog()
                    ' Dropping the instance makes the next report open a fresh form.
                    frmDKDiagnostic.DefInstance = Nothing
                End If
            End If

            'Danmark
            If UpgradeSupport.OpusLang = 2 Then
                'update the same ID from DKdanmarkJournal table by the MeasureID from DKdanmark table
                If _rowSelected Then
                    If Not IsDBNull(_selectedRow("MeasureID")) Then
                        Dim SqlStr As String
                        ' Links the new journal ID to the MeasureID of the selected row.
                        SqlStr = "Insert into DKdanmarkJournal (Journal_ID,MeasureID) values(" & MainOpus.objJr.rs.Fields("ID").Value & "," & _selectedRow("MeasureID") & ")"
                        modODBC.sqlExecute(SqlStr, 0, True)
                    End If
                End If
            End If

            If jaabehandaget = True Then
                OpusGlobal.Instance.DoRefreshDentalForms()
            Else
                If UpgradeSupport.OpusLang = 1 Then
                    Journal.DefInstance.CalculateSVTVR()
                End If
            End If

            ' The normal exit skips Exit_Sub, so bSaveMode is left as it was.
            Exit Sub

Exit_Sub:
            ' Reached only through the abort paths after CancelUpdate.
            bSaveMode = False

            Exit Sub

        Catch ex As Exception


            ErrMod.VisErr(Me, ex, "frmJrLinje.SaveData")
            ' Callers see DebiteringErr set, just as on a refused price.
            DebiteringErr = True
            DoUnload = False

        Finally
            ' Runs on every exit, including the aborts.
            If UpgradeSupport.OpusLang = 1 AndAlso Not String.IsNullOrEmpty(tBelBackup) Then
                tBel.Text = tBelBackup
            End If
            PerformanceLogger.Instance.LogPerformance("NYJRREG SaveData", "End", "SaveData")
        End Try


    End Sub

    ' Competing copy of the member that builds in frmJrLinje.PriceListsAndJaw.vb
    ''' <summary>
    ''' An empty or Nothing text hides the banner and button and moves the content back up by the
    ''' full stored shift, so the layout returns to its state before any banner was shown.
    ''' </summary>
    Private Sub SetCoverageBanner(ByVal bannerText As String)
        If bannerText = "" Then
            Me.lblCoverageLock.Visible = False
            Me.btnEeaFillInPersonalia.Visible = False
            Me.ShiftCoverageBannerContent(-Me._coverageBannerShift)
        Else
            Me.btnEeaFillInPersonalia.Text = LoadResString("NYJRREG_EeaFillInPersonalia")
            Dim prefBtnSize As Size = Me.btnEeaFillInPersonalia.GetPreferredSize(Size.Empty)

            ' Make sure the banner has room for the button, and enough height to hold the button nicely centered.
            Dim pad As Integer = Me.lblCoverageLock.Padding.Left
            ' The right padding reserves room for the button plus a gap on both sides, so the
            ' wrapped text never runs under it. With a padding of 4 and a 100 px button, the right
            ' padding becomes 108.
            Me.lblCoverageLock.Padding = New Padding(pad, pad, 2 * pad + prefBtnSize.Width, pad)
            Me.lblCoverageLock.Text = "⚠ " & bannerText

            Dim bannerLeft As Integer = Me.frameText.Left
            Dim bannerWidth As Integer = Me.cboTn.Right - bannerLeft
            ' Measuring with the fixed banner width lets long text wrap, and the height grows to
            ' fit.
            Dim bannerPrefHeight As Integer = Me.lblCoverageLock.GetPreferredSize(New Size(bannerWidth, 0)).Height
            ' The height is at least 32 px, and at least the button height plus the vertical
            ' padding. With a 23 px button and a padding of 4 this gives max(32, 31) = 32 when the
            ' text fits on one line.
            Dim bannerHeight As Integer = Math.Max(32, Math.Max(bannerPrefHeight, prefBtnSize.Height + Me.lblCoverageLock.Padding.Vertical))

            ' Place and show the banner label, and bring it to front.
            Me.lblCoverageLock.Bounds = New Rectangle(bannerLeft, Me.cboTn.Top - Me._coverageBannerShift, bannerWidth, bannerHeight)
            ' The shift passed is the banner bottom minus the shift already applied. A second call
            ' with an unchanged banner height therefore passes 0 and moves nothing; a taller or
            ' shorter banner moves the content only by the difference.
            Me.ShiftCoverageBannerContent(Me.lblCoverageLock.Bottom - Me._coverageBannerShift)
            Me.lblCoverageLock.Visible = True
            Me.lblCoverageLock.BringToFront()

            ' Place, show an bring the fill-in button to front.
            Me.btnEeaFillInPersonalia.Location = New Point(
                Me.lblCoverageLock.Right - pad - prefBtnSize.Width,
                Me.lblCoverageLock.Top + (Me.lblCoverageLock.Height - prefBtnSize.Height) \ 2)
            Me.btnEeaFillInPersonalia.Visible = True
            Me.btnEeaFillInPersonalia.BringToFront()
        End If
    End Sub

    ' Competing copy of the member that builds in frmJrLinje.PriceListsAndJaw.vb
    ''' <summary>
    ''' A positive shift moves the content down and a negative shift moves it back. Zero returns at
    ''' once, so neither the stored total nor the form size changes.
    ''' </summary>
    Private Sub ShiftCoverageBannerContent(ByVal shift As Integer)
        If shift = 0 Then
            Return
        End If
        ' Save the shift, needed when the form layout is reset at show, so we know to re-insert the banner.
        Me._coverageBannerShift += shift
        ' Shift every control anchored to the top.
        Me.ClientSize = New Size(Me.ClientSize.Width, Me.ClientSize.Height + shift)
        For Each ctrl As Control In Me.Controls
            ' Do not shift the banner controls.
            If Not ctrl Is Me.lblCoverageLock AndAlso Not ctrl Is Me.btnEeaFillInPersonalia AndAlso (ctrl.Anchor And AnchorStyles.Top) Then
                ctrl.Top += shift
                ' Let the bottom anchored controls keep their location (shrink them instead) so that they can still be fully controlled by form layout.
                If ctrl.Anchor And AnchorStyles.Bottom Then
                    ' A control anchored to both top and bottom moves its top down and shrinks, so
                    ' its bottom edge stays put.
                    ctrl.Height -= shift
                End If
            End If
        Next
    End Sub

    ' Competing copy of the member that builds in frmJrLinje.SeTVR2008.vb
    ''' <summary>
    ''' The id status and the open documents are cached per form. Only the final rule evaluation
    ''' runs on every call, with the current treatment date.
    ''' </summary>
    Private Function GetCoverageLock() As EeaCoverageLock
        If Not Me._coverageLockIdStatus.HasValue Then
            With OPUS.Global.OpusGlobal.Instance.ActiveCustomerHandler.Data
                Me._coverageLockIdStatus = EeaIdStatusRule.FromPatient(.BirthDate, .PersonalNo, .HasDNumber)
            End With
        End If

        If Me._coverageLockDocuments Is Nothing Then
            ' Documents are fetched only when the lock is active today. Otherwise an empty list is
            ' cached, so later calls make no database call.
            If EeaRules.IsCoverageLockActive(Me._coverageLockIdStatus.Value, Today) Then
                ' Get all documents to have a single documents pass.
                Me._coverageLockDocuments = New NoPatientEeaDocumentAccessor().GetOpenDocuments(OPUS.Global.OpusGlobal.Instance.ActiveCustomer.ActorID)
            Else
                Me._coverageLockDocuments = New List(Of EeaDocument)
            End If
        End If

        ' Always all inputs (they could change without the form knowing how).
        Return EeaRules.GetCoverageLock(Me._coverageLockIdStatus.Value, Me._coverageLockDocuments, Me.dtpBehDato.Value.Date, Today)
    End Function

    ' Competing copy of the member that builds in frmJrLinje.SeTVR2008.vb
    Private Sub btnEeaFillInPersonalia_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEeaFillInPersonalia.Click
        Try
            Dim actorId As Integer = OPUS.Global.OpusGlobal.Instance.ActiveCustomer.ActorID

            ' Open the customer card window.
            OPUS.Global.OpusGlobal.Instance.OpenCustomerRegCardWindow(Me, actorId, ActorType.Patient, False)

            ' Get patient data to properly re-evaluate the EEA coverage lock.
            With New OPUS.Global.PatientHandler(actorId).Data
                ' The status is re-read through a new PatientHandler for the actor, not from the
                ' cached active customer data, so details entered in the card window are picked
                ' up.
                Me._coverageLockIdStatus = EeaIdStatusRule.FromPatient(.BirthDate, .PersonalNo, .HasDNumber)
            End With

            ' Force re-evaluation of the whole coverage lock situation.
            Me._coverageLockDocuments = Nothing
            Me.ApplyCoverageLock()

        Catch ex As Exception
            VisErr(Me, ex, "frmJrLinje.btnEeaFillInPersonalia_Click")
        End Try
    End Sub

    ' Competing copy of the member that builds in frmJrLinje.SeTVR2008.vb
    Private Sub SettNoRefusjonPriser()
        Dim rValue As Boolean = True
        ' Select Case True picks the first checked price-type option; if none is checked, nothing
        ' changes.
        Select Case rValue
            Case optPriceType1.Checked
                ' When the selected type has no price and an amount is already entered, the amount
                ' is kept rather than overwritten.
                If BNum(lblPriceType1.Text) = 0 And Not (BNum(tBel.Text) = 0) Then
                    ' You do not change
                Else
                    ' The amount is replaced only while it still equals the type 2 price; any
                    ' other amount stays as it is.
                    If BNum(lblPriceType2.Text) = BNum(tBel.Text) Then
                        tBel.Text = lblPriceType1.Text
                    End If
                End If
            Case optPriceType2.Checked
                If BNum(lblPriceType2.Text) = 0 And Not (BNum(tBel.Text) = 0) Then
                Else
                    If BNum(lblPriceType2.Text) = BNum(tBel.Text) Then
                        tBel.Text = lblPriceType2.Text
                    End If
                End If
            Case optPriceType3.Checked
                If BNum(lblPriceType3.Text) = 0 And Not (BNum(tBel.Text) = 0) Then
                Else
                    If BNum(lblPriceType2.Text) = BNum(tBel.Text) Then
                        tBel.Text = lblPriceType3.Text
                    End If
                End If
            Case optPriceType4.Checked
                If BNum(lblPriceType4.Text) = 0 And Not (BNum(tBel.Text) = 0) Then
                Else
                    If BNum(lblPriceType2.Text) = BNum(tBel.Text) Then
                        tBel.Text = lblPriceType4.Text
                    End If
                End If
        End Select

    End Sub

    ' Competing copy of the member that builds in frmJrLinje.SeTVR2008.vb
    Private Sub SetInsuranceSystem()

        Dim dtTreatment As DataTable = cboInsurancelist.DataSource

        ' The last row whose GUID matches wins. If none matches, _insuranceSystem keeps its
        ' previous value. The combo's DataSource must be a DataTable.
        For Each row As DataRow In dtTreatment.Rows
            If row.Item("PriceListGUID") = cboInsurancelist.SelectedValue Then
                _insuranceSystem = row.Item("InsuranceSystem")
            End If
        Next

    End Sub

    ' Competing copy of the member that builds in frmJrLinje.SeTVR2008.vb
    Private Sub SetSeTVRControls()
#Region "TVR 2008 Refvisning Changes"
        'OPUS-2046.
        If OpusLang <> OpusCountry.Sweden Then
            Exit Sub
        End If
        'OPUS-2046 Change function name, information fetched from DB (read-through method from SQL).
        SetInsuranceSystem()

        'New price list
        If _insuranceSystem = 200807 And (GrpCode >= 24000 And GrpCode < 29999) Then
            Me.txtDKSFU.Visible = False
            Me.lblDKSFU.Visible = False
            Me.txtDKdanmark.Visible = False
            Me.lblDKdanmark.Visible = False
            Me.grpTVRSweden.Visible = False
            Me.cboDebitering.Visible = False
            Me.TakstVerdiL.Visible = False
            Me.lTakst.Visible = False
            Me.chkTVR99.Visible = False

            Me.grpSeTVR2008.Visible = True
            Me.grpSeTVR2008.BringToFront()

            Me.lblDiscount.Visible = True
            Me.txtDiscount.Visible = True

            Me.lblTandTeknik.Left = 352
            Me.txtTandTeknik.Left = 426

            Me.lblMoms.Left = 485
            Me.txtMoms.Left = 485

            'OPUS-2046 Change function name, information fetched from DB (read-through method from SQL).
            If Not _referencePriceListLoaded Then
                Me.dsReferencePriceList = OPUS.Global.OpusGlobal.Instance.DentalWebService.GetReferencePriceList(CType(Me.cboInsurancelist.SelectedValue, System.Guid))
                _referencePriceListLoaded = True
            End If

        Else
            Me.txtDKSFU.Visible = True
            Me.lblDKSFU.Visible = True
            Me.txtDKdanmark.Visible = True
            Me.lblDKdanmark.Visible = True
            Me.grpTVRSweden.Visible = True
            Me.cboDebitering.Visible = True
            Me.TakstVerdiL.Visible = True
            Me.lTakst.Visible = True
            Me.chkTVR99.Visible = True

            Me.grpSeTVR2008.Visible = False

            Me.lblDiscount.Visible = False
            Me.txtDiscount.Visible = False

            Me.lblMoms.Left = 426
            Me.txtMoms.Left = 426

            Me.lblTandTeknik.Left = 291
            Me.txtTandTeknik.Left = 365
        End If
        ' This runs for both layouts; SetTVR2008 repeats the same test and also excludes 24600.
        SetTVR2008()

        If GrpCode = 24600 Then
            HideKI()
        ElseIf GrpCode = 29500 Then 'EDB
            Me.HonFrame.Visible = False
            Me.DebiteringsFrame.Visible = False
            Me.grpSeTVR2008.Visible = False
            Me.frameTerapi.Visible = False
            Me.txtTerapi.Visible = False
            Me.lblPricelist.Visible = False
            Me.cboPricelist.Visible = False
            Me.lblInsurancelist.Visible = False
            Me.cboInsurancelist.Visible = False
            Me.cbUseHighRefPrice.Visible = False
        End If
#End Region
    End Sub

    ' Competing copy of the member that builds in frmJrLinje.SeTVR2008.vb
    ''' <summary>
    ''' Special method for OPUS2046, to set the new SeTVR2008 fields.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetTVR2008()
        'Visar nu endast för specarvoden ex. OPT.
        If Me._insuranceSystem = 200807 AndAlso (Me.GrpCode >= 24000 AndAlso Me.GrpCode < 29999) AndAlso Me.GrpCode <> 24600 Then
            ' This flag is held True while the combos are refilled below and reset to False at the
            ' end.
            loadingSeTVR2008PriceList = True
            ShowNoOf()
            Dim showChildPriceType As Boolean
            If Not IsDBNull(objPas.PasFDato) Then
                Dim extendedSwedishChildAge As Integer = OPUS.General.Functions.GetExtendedSwedishChildAge()
                ' DateDiff by year counts calendar-year boundaries up to 1 January of this year,
                ' so the birthday within the year does not matter. Born in year Y and checked in
                ' year Y+19 gives 19.
                If DateDiff(DateInterval.Year, objPas.PasFDato, New Date(Date.Today.Year, 1, 1)) <= extendedSwedishChildAge Then
                    showChildPriceType = True
                End If

                ' When there is no birth date, _isCompensation67 and the option's visibility keep
                ' their earlier state.
                Me._isCompensation67 = SioValidatorHelper.IsCompentation67(objPas.PasFDato)
                If Not Me._isCompensation67 Then
                    Me.optTVR2008Compensation67.Visible = False
                End If
            End If

            ' A price type already chosen as patient is kept. Otherwise the default is child, then
            ' 67 compensation, then standard.
            If Not optTVR2008Patient.Checked Then

                If showChildPriceType Then
                    optTVR2008Child.Checked = True
                ElseIf Me._isCompensation67 Then
                    Me.optTVR2008Compensation67.Checked = True
                Else
                    optTVR2008.Checked = True
                End If
            End If

            ' The selections are cleared first, so the loaders below fill the combos without any
            ' filter from an earlier choice.
            cboTreatment.SelectedValue = 0
            cboDiagnose.SelectedValue = 0
            cboAlternateTreatment.SelectedValue = 0

            Dim treatmentInsuranceCodeForReferencePriceList As String
            Dim treatmentDiagnosisCodeForReferencePriceList As String
            Dim treatmentInsurance3GuidForReferencePriceList As String
            treatmentInsuranceCodeForReferencePriceList = ""
            treatmentDiagnosisCodeForReferencePriceList = ""
            treatmentInsurance3GuidForReferencePriceList = ""

            If dgvTreatments.SelectedRows.Count <> 0 Then
                'INSERT STA OPUS-2047 TVR08 RISK-klinik
                Dim insuranceCode As String = DataKonv.IkkeNull(_selectedRow.Item("InternalCode")).ToString()

                ' RISK0 and RISK1 rows use InternalCode as the treatment code and carry no
                ' diagnosis or alternate treatment.
                If insuranceCode = "RISK0" OrElse insuranceCode = "RISK1" Then
                    treatmentInsuranceCodeForReferencePriceList = insuranceCode
                    treatmentDiagnosisCodeForReferencePriceList = ""
                    treatmentInsurance3GuidForReferencePriceList = ""
                Else
                    treatmentInsuranceCodeForReferencePriceList = DataKonv.IkkeNull(_selectedRow.Item("InsuranceCode"))
                    treatmentDiagnosisCodeForReferencePriceList = DataKonv.IkkeNull(_selectedRow.Item("DiagnosisCode"))
                    treatmentInsurance3GuidForReferencePriceList = DataKonv.IkkeNull(_selectedRow.Item("Insurance3_GUID").ToString())
                End If
                'INSERT END **************************************
            End If


            ' Order matters: the diagnosis list is filtered by the treatment selected in the first
            ' call.
            LoadReferencepriseListTreatment(treatmentInsuranceCodeForReferencePriceList)
            LoadReferencepriseListDiagnosis(treatmentDiagnosisCodeForReferencePriceList)
            LoadReferencepriseListAlternateTreatment(treatmentInsurance3GuidForReferencePriceList)
            'INSERT STA OPUS-547
            FKCheckPatient()
            'INSERT END *************************

            Call UpdateSio10T()

            loadingSeTVR2008PriceList = False
        End If

    End Sub

    ' Competing copy of the member that builds in frmJrLinje.SeTVR2008.vb
    Private Sub FKCheckPatient()
    End Sub

    ' Competing copy of the member that builds in frmJrLinje.SeTVR2008.vb
    Private Sub SetSeTvr2008Controls()
#Region "TVR 2008 Refvisning Changes"
        'OPUS-2046 Cleanup.
        Me.cboTreatment.Enabled = True
        Me.cboDiagnose.Enabled = True

        'OPUS-2046 Setting boolean to runtime nullable state for assignment to isAllergy.
        Dim isAllergy As Boolean = (Me.cboTreatment.SelectedValue IsNot Nothing AndAlso IsNumeric(Me.cboTreatment.SelectedValue.ToString) AndAlso Me.cboTreatment.SelectedValue > 0)

        ' Info is available when either the treatment or the diagnosis is chosen. The price lookup
        ' below needs both.
        If Me.cboDiagnose.SelectedValue > 0 OrElse isAllergy Then
            Me.cmdInfo.Enabled = True
        Else
            Me.cmdInfo.Enabled = False
        End If

        Me.cmdToothPosition.Enabled = True
        Me.txtReferencePrice.Enabled = True

        If Me.cboDiagnose.SelectedValue > 0 AndAlso isAllergy Then
            If Me.cbUseHighRefPrice.Checked Then
                ' ReferencePrice2 is the high reference price column.
                SetReferencePriceData("ReferencePrice2")
            Else
                SetReferencePriceData("ReferencePrice")
            End If
            Exit Sub
        End If
        ' Without both selections the price, the SFU amount and the conditions are cleared and the
        ' default info tooltip is restored.
        Me.txtReferencePrice.Text = ""
        Me.txtDKSFU.Text = ""
        Me._seTvr2008ConditionsText = ""
        ToolTip1.SetToolTip(Me.cmdInfo, OPUS.UI.Main.Properties.Resources.NYJRREG_cmdInfo_tootip_TLV_Text)
#End Region


    End Sub

    ' Competing copy of the member that builds in frmJrLinje.SeTVR2008.vb
    Private Sub SetReferencePriceData(Optional ByRef columnName As String = "ReferencePrice")
#Region "TVR 2008 Refvisning Changes"
        'OPUS-2046 Rework to instead use the Dataset loaded from database.
        'OPUS-2046 Dataset is loaded on receiving the TVR2008 tariff from Stored Procedure.
        If dsReferencePriceList Is Nothing Then
            Exit Sub
        End If
        Dim filterCondition As String = "TreatmentCode = '" + Me.cboTreatment.SelectedValue + "' AND DiagnosisCode = '" + Me.cboDiagnose.SelectedValue + "' "

        If Me.cboAlternateTreatment.SelectedValue IsNot Nothing And Me.cboAlternateTreatment.SelectedValue <> "" And Me.cboAlternateTreatment.SelectedValue <> "0" Then
            ' The alternate treatment matches as a substring anywhere in the AlternateTreatment
            ' column.
            filterCondition = filterCondition & " AND AlternateTreatment LIKE '*" & Me.cboAlternateTreatment.SelectedValue & "*'"
        End If

        Dim dt As DataTable = CloneWithFilter("SeReferencePricelist", dsReferencePriceList.Tables("SeReferencePricelist"), filterCondition)
        If dt.Rows.Count > 0 Then
            ' Only the first matching row is used. A DBNull price leaves txtReferencePrice as it
            ' was, while txtDKSFU is still formatted.
            If dt.Rows(0).Item(columnName) IsNot DBNull.Value Then Me.txtReferencePrice.Text = dt.Rows(0).Item(columnName)
            Me.txtDKSFU.Text = VB6.Format(dt.Rows(0).Item(columnName), "standard")
            Me._seTvr2008ConditionsText = DataKonv.IkkeNull(dt.Rows(0).Item("Conditions"))

            If Me.cboAlternateTreatment.SelectedValue <> "" And Me.cboAlternateTreatment.SelectedValue <> "0" Then
                Dim filterCondition2 As String = "TreatmentCode = " + cboAlternateTreatment.SelectedValue
                Dim dt2 As DataTable = CloneWithFilter("Insurance", dsReferencePriceList.Tables("Insurance"), filterCondition2)
                If dt2.Rows.Count > 0 Then
                    Dim priceColumn As String
                    ' ReferencePrice pairs with Price, and any other column with Price2.
                    If columnName = "ReferencePrice" Then
                        priceColumn = "Price"
                    Else
                        priceColumn = "Price2"
                    End If
                    'Compare if lowest price
                    If CDbl(dt2.Rows(0).Item(priceColumn)) < BNum(Me.txtReferencePrice.Text) Then
                        Me.txtReferencePrice.Text = dt2.Rows(0).Item(priceColumn)
                        Me.txtDKSFU.Text = VB6.Format(dt2.Rows(0).Item(priceColumn), "standard")
                    End If
                End If
            End If
        Else
            Me.txtReferencePrice.Text = ""
            Me.txtDKSFU.Text = ""
            Me._seTvr2008ConditionsText = ""
        End If
#End Region

    End Sub

    ' Competing copy of the member that builds in frmJrLinje.SeTVR2008.vb
    Private Sub optTVR2008Patient_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optTVR2008Patient.Click
        ShowNoOf()

        Call UpdateSio10T()
    End Sub

    ' Competing copy of the member that builds in frmJrLinje.SeTVR2008.vb
    Private Sub optTVR2008Child_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optTVR2008Child.Click
        ShowNoOf()

        Call UpdateSio10T()
    End Sub

    ' Competing copy of the member that builds in frmJrLinje.SeTVR2008.vb
    ''' <summary>
    ''' This also handles optTVR2008Child.Click, so a child click runs both this handler and
    ''' optTVR2008Child_Click.
    ''' </summary>
    Private Sub optTVR2008Subscription_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optTVR2008Child.Click, optTVR2008Subscription.Click
        'INSERT STA OPUS-547
        FKCheckPatient()
        'INSERT END *************************

        ShowNoOf()

        Call UpdateSio10T()

    End Sub

    ' Competing copy of the member that builds in frmJrLinje.SeTVR2008.vb
    Private Sub optTVR2008_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optTVR2008.Click
        'INSERT STA OPUS-547
        FKCheckPatient()
        'INSERT END *************************

        ShowNoOf()

        Call UpdateSio10T()

    End Sub

    ' Competing copy of the member that builds in frmJrLinje.SeTVR2008.vb
    Private Sub optTVR2008Compensation67_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optTVR2008Compensation67.Click
        FKCheckPatient()
        ShowNoOf()
        Me.UpdateSio10T()
    End Sub

    ' Competing copy of the member that builds in frmJrLinje.SeTVR2008.vb
    Private Sub LoadReferencepriseListDiagnosis(ByVal selectedValue As String)
        'Get the where criteria
        Dim whereCriteria As String = ""

        If Me.cboTreatment.SelectedValue IsNot Nothing AndAlso IsNumeric(Me.cboTreatment.SelectedValue.ToString) AndAlso Me.cboTreatment.SelectedValue > 0 Then
            whereCriteria = "TreatmentCode = '" & Me.cboTreatment.SelectedValue.ToString.Trim & "'"
        End If

        ' Distinct diagnosis codes, limited to the chosen treatment when one with a value above 0
        ' is selected.
        Dim dt As DataTable = SelectDistinct("SeReferencePricelist",
                                                dsReferencePriceList.Tables("SeReferencePricelist"),
                                                "DiagnosisCode", whereCriteria)
        dt.DefaultView.Sort = "DiagnosisCode"

        loadingSeTVR2008PriceList = True

        'MOVED OPUS-2710 REMOVE GROUPCODE/INSURANCELISTGUID COUPLED TO HAVE A SELECTION IN SE REFERENCEPRICE, MOVE TO TEMPORARY FIELD USED FOR READER.
        'OPUS-2452 Change to get diagnose from SE (ie "InsuranceCode") from the selected treatment when calling the funktion.
        Dim insuranceCode As String = ""

        If _rowSelected Then
            insuranceCode = DataKonv.IkkeNull(_selectedRow.Item("DiagnosisCode"))
        End If

        LoadCboReferencePriceDiagnosisCodesList(cboDiagnose, dt, False, insuranceCode)

        ' With exactly two entries the second is chosen automatically. Otherwise the passed
        ' diagnosis is chosen; with none passed the diagnosis stays unselected, which stops the
        ' price lookup in SetSeTvr2008Controls.
        If cboDiagnose.Items.Count = 2 Then
            cboDiagnose.SelectedIndex = 1
        ElseIf selectedValue <> "" Then
            cboDiagnose.SelectedValue = selectedValue
        Else
            cboDiagnose.SelectedIndex = -1
        End If
        loadingSeTVR2008PriceList = False
        cboDiagnose.SetHorizontalExtent()
        Me.SetSeTvr2008Controls()
    End Sub

    ' Competing copy of the member that builds in frmJrLinje.SeTVR2008.vb
    Private Sub LoadReferencepriseListTreatment(ByVal selectedValue As String)
        'Get the where criteria
        Dim whereCriteria As String = ""
        ' The diagnosis filter is built only when a diagnosis above 0 is selected; otherwise every
        ' treatment is listed.
        If Me.cboDiagnose.SelectedValue IsNot Nothing And Me.cboDiagnose.SelectedValue > 0 Then
            whereCriteria = "DiagnosisCode = " + Me.cboDiagnose.SelectedValue
        End If

        'OPUS-2437 Changes to which parameters to fetch when listing Treatment.
        Dim dt As DataTable = SelectDistinct("SeReferencePricelist", dsReferencePriceList.Tables("SeReferencePricelist"), "TreatmentCode", "AlternateTreatment", whereCriteria)
        dt.DefaultView.Sort = "TreatmentCode"

        loadingSeTVR2008PriceList = True

        'MOVED OPUS-2710 REMOVE GROUPCODE/INSURANCELISTGUID COUPLED TO HAVE A SELECTION IN SE REFERENCEPRICE, MOVE TO TEMPORARY FIELD USED FOR READER.
        'OPUS-2452 Change to get InsuranceCode from the selected treatment when calling the funktion.
        Dim insuranceCode As String = ""

        If _rowSelected Then
            insuranceCode = DataKonv.IkkeNull(_selectedRow.Item("InsuranceCode"))
        End If

        LoadCboReferencePriceTreatmentCodesList(Me.cboTreatment, dt, False, insuranceCode)

        ' The code passed in is selected after the refill, so a RISK code or the selected row's
        ' code shows up in the combo.
        Me.cboTreatment.SelectedValue = selectedValue
        loadingSeTVR2008PriceList = False
        Me.cboTreatment.SetHorizontalExtent()
        Me.SetSeTvr2008Controls()
    End Sub

    ' competing copy of the member that builds in frmJrLinje.SeTVR2008.vb
    ''' <summary>
    ''' Loads the Alternate treatment dropdown according to listed insurance aggreements for the current treatment.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub LoadReferencepriseListAlternateTreatment(ByVal selectedValue As String)

        Dim dt As DataTable = dsReferencePriceList.Tables("SeReferencePriceList").Clone
        Dim filterString As String
        Dim prevSelectedValue As String = ""
        Dim rowString As String = ""
        Dim sep As String

        ' The old value is kept only when the list was active; a disabled list counts as having no
        ' prior choice.
        If cboAlternateTreatment.Enabled = True Then
            prevSelectedValue = cboAlternateTreatment.SelectedValue
        End If

        ' The list is cleared and disabled first, so it stays empty and disabled when treatment or
        ' diagnosis is missing or no price list row matches.
        cboAlternateTreatment.DataSource = Nothing
        cboAlternateTreatment.Enabled = False
        lblAlternateTreatment.Enabled = False

        ' Both a treatment and a diagnosis must be chosen. "0" is the value of the None entry and
        ' counts as no choice.
        If cboTreatment.SelectedValue Is Nothing Or cboDiagnose.SelectedValue Is Nothing Or cboTreatment.SelectedValue = "0" Or cboDiagnose.SelectedValue = "0" Then
        Else
            filterString = "TreatmentCode = '" & cboTreatment.SelectedValue & "' AND DiagnosisCode = '" & cboDiagnose.SelectedValue & "'"
            sep = ""


            For Each dr As DataRow In dsReferencePriceList.Tables("SeReferencePriceList").Select(filterString, "TreatmentCode")
                dt.ImportRow(dr)
                ' Builds a comma-separated list of the alternate treatment codes from all matching
                ' rows.
                rowString = rowString & sep & dr("AlternateTreatment").ToString
                sep = ","
            Next

            If rowString <> "" Then
                cboAlternateTreatment.Enabled = True
                lblAlternateTreatment.Enabled = True
                dt = dsReferencePriceList.Tables("Insurance").Clone
                For Each dr As DataRow In dsReferencePriceList.Tables("Insurance").Rows

                    ' Whole-code match in the joined list, so a code that is only part of a
                    ' longer alternate code is not imported.
                    If System.Text.RegularExpressions.Regex.IsMatch(rowString, "\b" & System.Text.RegularExpressions.Regex.Escape(dr("TreatmentCode").ToString) & "\b") Then
                        dt.ImportRow(dr)
                    End If
                Next
                'Add row "None" to the table
                Dim drNone As DataRow = dt.NewRow
                ' Code 0 marks None; elsewhere in this form 0 or an empty value means no alternate
                ' treatment.
                drNone("TreatmentCode") = 0
                drNone("TreatmentName") = OPUS.UI.General.Properties.Resources.ResText_None
                drNone("DisplayedTreatmentCodeTreatmentName") = OPUS.UI.General.Properties.Resources.ResText_None
                dt.Rows.Add(drNone)

                ' Setting DataSource and SelectedValue raises SelectedValueChanged. This flag
                ' makes the treatment, diagnosis and alternate handlers return early until it is
                ' cleared below.
                loadingSeTVR2008PriceList = True
                dt.DefaultView.Sort = "TreatmentCode"
                cboAlternateTreatment.DataSource = dt
                cboAlternateTreatment.ValueMember = "TreatmentCode"
                cboAlternateTreatment.DisplayMember = "DisplayedTreatmentCodeTreatmentName"
                If selectedValue <> "" Then
                    Dim rs As ADODB.Recordset = New ADODB.Recordset
                    Dim cmd As ADODB.Command = New ADODB.Command
                    cmd.ActiveConnection = AdoCon
                    ' The stored value is an insurance GUID while the list is keyed by
                    ' InsuranceCode, so the code is looked up first. When no row is found, the
                    ' selection is left unset.
                    cmd.CommandText = "select InsuranceCode from insurance where InsuranceGUID = ?"
                    cmd.Parameters.Append(cmd.CreateParameter("InsuranceGUID", ADODB.DataTypeEnum.adVarWChar, ADODB.ParameterDirectionEnum.adParamInput, Len(selectedValue), selectedValue))
                    rs.Open(cmd, , ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
                    If Not rs.EOF Then
                        cboAlternateTreatment.SelectedValue = rs.Fields("InsuranceCode").Value
                    End If
                    rs.Close()
                Else
                    cboAlternateTreatment.SelectedValue = selectedValue
                End If


                'Resets selected value
                If prevSelectedValue <> "" And prevSelectedValue <> "0" Then
                    cboAlternateTreatment.SelectedValue = prevSelectedValue
                End If
                loadingSeTVR2008PriceList = False
                SetSeTvr2008Controls()

            End If
        End If

    End Sub

    ' competing copy of the member that builds in frmJrLinje.SeTVR2008.vb
    Private Sub cboTreatment_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboTreatment.SelectedValueChanged

        Dim selVal As String = ""

        If loadingSeTVR2008PriceList Then Exit Sub

        If cboDiagnose.SelectedValue IsNot Nothing Then
            selVal = cboDiagnose.SelectedValue
        End If

        LoadReferencepriseListDiagnosis(selVal)

        If cboAlternateTreatment.Enabled And cboAlternateTreatment.SelectedValue Is Nothing Then
            ' Reloads alternates only when the list is active but nothing is selected, restoring
            ' the choice saved on the row.
            LoadReferencepriseListAlternateTreatment(DataKonv.IkkeNull(_selectedRow("Insurance3_GUID")))
        End If
        FKCheckPatient()
        UpdateSio10T()
    End Sub

    ' competing copy of the member that builds in frmJrLinje.Handlers.vb
    Private Sub cboDiagnose_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboDiagnose.SelectedValueChanged

        Dim selVal As String = ""

        If loadingSeTVR2008PriceList Then Exit Sub

        If cboTreatment.SelectedValue IsNot Nothing Then
            selVal = cboTreatment.SelectedValue
        End If

        LoadReferencepriseListTreatment(selVal)

        ' Without a selected row there is no saved insurance GUID to restore.
        If _rowSelected Then
            LoadReferencepriseListAlternateTreatment(DataKonv.IkkeNull(_selectedRow("Insurance3_GUID")))
        End If
    End Sub

    ' competing copy of the member that builds in frmJrLinje.Handlers.vb
    Private Function CheckDentalCareContract(ByVal dr As DataRow, ByVal _drDiagnosisArray As DataRow()) As Boolean

        Dim OrganizationNumber As String = CType(OPUS.Global.OpusGlobal.Instance.ActiveBusiness, OPUS.Data.Main.MainActor).OrgNo
        ' Hyphens and spaces are stripped so both numbers compare in the same form, e.g.
        ' "123456-7890" becomes "1234567890".
        OrganizationNumber = OrganizationNumber.Replace("-", "")
        OrganizationNumber = OrganizationNumber.Replace(" ", "")

        ' A contract held under another organisation number forces Patient 100% only when the
        ' chosen diagnosis is in it; otherwise the options are left as they are.
        If dr("OrganizationNumber") <> OrganizationNumber.Trim Then
            If _drDiagnosisArray.Length.Equals(0) Then
            Else
                For Each row In _drDiagnosisArray
                    If row("diagnosisCode") = cboDiagnose.SelectedValue Then
                        ' The warning is shown once for each matching row, so duplicate diagnosis
                        ' rows give repeated warnings.
                        OPUS.UI.General.UserMessage.ShowWarning("Denna diagnosen ingår i ett abonnemang hos en annan tandläkare." & vbNewLine & _
                                                                "Behandlingen sätts automatiskt till Patient 100%")
                        optTVR2008Patient.Checked = True

                    End If
                Next
            End If
        ElseIf Not _drDiagnosisArray.Length.Equals(0) Then
            Dim DiagnosisIsFound As Boolean = False
            For Each row As DataRow In _drDiagnosisArray
                If row("diagnosisCode") = cboDiagnose.SelectedValue Then
                    DiagnosisIsFound = True
                End If
            Next
            If DiagnosisIsFound Then
                optTVR2008Subscription.Checked = True
                _diagnosisIsInContract = True
            Else
                optTVR2008Patient.Checked = True
                _diagnosisIsInContract = False
            End If
        End If

        ' The return value reflects only the contract's CreationType. It does not depend on
        ' whether the diagnosis matched or on which option was set above.
        If dr("CreationType") = DentalCareContractCreationType._Created Then
            Return True
        Else
            Return False
        End If
    End Function

    ' competing copy of the member that builds in frmJrLinje.Handlers.vb
    Private Sub cmdInfo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdInfo.Click
        Dim informationList As List(Of Tuple(Of String, String)) = New List(Of Tuple(Of String, String))()

        ' The alternate treatment takes precedence over the treatment. Values of 0, such as None,
        ' add nothing.
        If cboAlternateTreatment.SelectedValue > 0 Then
            informationList.Add(New Tuple(Of String, String)("Åtgärd", cboAlternateTreatment.SelectedValue.ToString))
        ElseIf cboTreatment.SelectedValue > 0 Then
            informationList.Add(New Tuple(Of String, String)("Åtgärd", cboTreatment.SelectedValue.ToString))
        End If

        If cboDiagnose.SelectedValue > 0 Then
            informationList.Add(New Tuple(Of String, String)("Tillstånd", cboDiagnose.SelectedValue.ToString))
        End If

        If informationList.Count > 0 Then
            Dim infoForm As OPUS.UI.Main.frmMessageBox = New OPUS.UI.Main.frmMessageBox(MessageBoxMessageType.Information, informationList)
            infoForm.ShowDialog()
            ' Any result other than Cancel or empty is passed to Process.Start, which opens it
            ' with its associated program.
            If infoForm.Result <> "Cancel" And infoForm.Result <> "" Then
                System.Diagnostics.Process.Start(infoForm.Result)
            End If

        End If
    End Sub

    ' competing copy of the member that builds in frmJrLinje.Handlers.vb
    Private Sub cmdToothPosition_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdToothPosition.Click
        Dim teeth As frmJrLinje.comboItemMarkedTeeth
        If cboTn.Items.Count > 0 Then
            teeth = CType(cboTn.Items.Item(cboTn.SelectedIndex), frmJrLinje.comboItemMarkedTeeth)
            ' An entry showing resource text 322 is handled the same as an empty list: no marked
            ' teeth.
            If teeth.Displayedname <> UpgradeSupport.LoadResString(322) Then
                ' The current positions are passed in, and the returned table replaces them.
                _dtTVR2008ToothPostition = OPUS.Global.OpusGlobal.Instance.OpenSeTVR2008ToothPosition(sender, New OPUS.Global.OpusSeTVR2008ToothPositionEventArgs(_dtTVR2008ToothPostition))
                UpdateSio10T()
            Else
                OPUS.UI.General.UserMessage.ShowInformation("Det markerades inga tänder i journalen")
            End If
        Else
            OPUS.UI.General.UserMessage.ShowInformation("Det markerades inga tänder i journalen")
        End If
    End Sub

    ' competing copy of the member that builds in frmJrLinje.Handlers.vb
    Private Sub _chk_0_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles _chk_0.CheckedChanged
        Try
            Dim EventValue As Short
            If Not _rowSelected Then Exit Sub
            ' Unchecking the box below raises this event again; this line makes that second call
            ' return at once.
            If Not _chk_0.Checked Then Exit Sub
            EventValue = CShort(DataKonv.IkkeNullTall(_selectedRow("EventValue")))

            If EventValue = 512 Then
                If Svensk.SeValidateSubscription(iRisiko, Me) Then
                    opusDlg = OPUS.Global.OpusGlobal.Instance.OpenSeDentalCareContractWindow(sender)
                    ' A result other than OK, or a failed subscription check, unchecks the box
                    ' again.
                    If opusDlg.dialogResult <> Windows.Forms.DialogResult.OK Then
                        _chk_0.Checked = False
                    Else
                        Dim patientId As Integer = OPUS.Global.OpusGlobal.Instance.ActiveCustomer.ActorID
                        ' Risk values are refreshed only after the window closes with OK, using
                        ' today's date rather than the treatment date.
                        subscriptionRisk = Svensk.GetSubscriptionRisk(patientId, Today)
                        kptaRisk = Svensk.CalculateRiskGroup(patientId)
                    End If
                Else
                    _chk_0.Checked = False
                End If
            Else
                Exit Sub
            End If
        Catch ex As Exception
            Call ErrMod.VisErr(Me, ex, ex.Message)
        End Try
    End Sub

    ' competing copy of the member that builds in frmJrLinje.Handlers.vb
    Private Sub cboAlternateTreatment_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboAlternateTreatment.SelectedValueChanged
        If Not loadingSeTVR2008PriceList Then
            SetReferencePriceData("ReferencePrice")
        End If
    End Sub

    ' competing copy of the member that builds in frmJrLinje.Handlers.vb
    Private Sub SettNoNavPriser()
        Dim lBel As Double

        ' A lone minus sign is priced as zero without changing the text, so a negative amount can
        ' still be typed.
        If Len(tBel.Text) = 1 And tBel.Text = "-" Then
            lBel = 0
            SettNoPriser(lBel, 0)
            Exit Sub
        End If

        If IsNumeric(tBel.Text) Then
            lBel = CDbl(tBel.Text)
            SettNoPriser(lBel, BStr(lblRefTakstVerdi.Text))
        ElseIf tBel.Text <> "" Then
            ' Text that is not numeric is replaced by 0 and selected, so the next key overwrites
            ' it.
            tBel.Text = 0
            lBel = CDbl(tBel.Text)
            SettNoPriser(lBel, BStr(lblRefTakstVerdi.Text))
            tBel.Focus()
            tBel.SelectAll()
        Else : lBel = 0
            SettNoPriser(lBel, 0)
        End If
    End Sub

    ' competing copy of the member that builds in frmJrLinje.Handlers.vb
    Private Sub cboPrescrDate_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboPrescrDate.ValueChanged
        Dim lBel As Double
        If IsNumeric(tBel.Text) Then
            lBel = CDbl(tBel.Text)
            SettFiPriser(lBel)
        End If
    End Sub

    ' competing copy of the member that builds in frmJrLinje.Handlers.vb
    Private Sub cboTid_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboTid.Click
    End Sub

    ' competing copy of the member that builds in frmJrLinje.Handlers.vb
    Private Sub cboTid_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboTid.SelectedIndexChanged
        Dim sQuery As String
        Dim lBel As Double

        ' This is set before the startup check, so the rate is stored even while the form is
        ' loading.
        m_lNoRefSats = GetItemData(Me.cboRef, cboRef.SelectedIndex)

        If bStartup = True Then Exit Sub

        If IsNumeric(tBel.Text) Then

            If lblRefTakstVerdi.Text = "501" Or lblRefTakstVerdi.Text = "50130" Or lblRefTakstVerdi.Text = "50120" Or lblRefTakstVerdi.Text = "50115" Or lblRefTakstVerdi.Text = "50110" Then
                ' The time code is "501" followed by the item data of the chosen time, e.g. item
                ' data 30 gives "50130".
                sQuery = "501" & CStr(GetItemData(cboTid, cboTid.SelectedIndex))
                HentNoTrRef(sQuery)
            End If

            SettNoRefusjonPriser()
            lBel = CDbl(tBel.Text)
            SettNoPriser(lBel, BStr(lblRefTakstVerdi.Text) & CStr(GetItemData(cboTid, cboRef.SelectedIndex)))
            Line7.Visible = True
            lblRefusjon.Visible = True
            cboRef.Visible = False
            cboRefOrto.Visible = False
            cboTid.Visible = True
            lblRefusjon.Text = "Tidsbruk"
            Exit Sub
        ElseIf tBel.Text <> "" Then

            If lblRefTakstVerdi.Text = "501" Or lblRefTakstVerdi.Text = "50130" Or lblRefTakstVerdi.Text = "50120" Or lblRefTakstVerdi.Text = "50115" Or lblRefTakstVerdi.Text = "50110" Then
                sQuery = "501" & CStr(GetItemData(cboTid, cboTid.SelectedIndex))
                HentNoTrRef(sQuery)
            End If

            tBel.Text = 0
            lBel = CDbl(tBel.Text)
            SettNoPriser(lBel, BStr(lblRefTakstVerdi.Text))
            tBel.Focus()
            selText(tBel)
            Exit Sub
        Else
            If lblRefTakstVerdi.Text = "501" Or lblRefTakstVerdi.Text = "50130" Or lblRefTakstVerdi.Text = "50120" Or lblRefTakstVerdi.Text = "50115" Or lblRefTakstVerdi.Text = "50110" Then
                sQuery = "501" & CStr(GetItemData(cboTid, cboTid.SelectedIndex))
                HentNoTrRef(sQuery)
            End If

            lBel = 0
            SettNoPriser(lBel, 0)
            Exit Sub
        End If
    End Sub

    ' competing copy of the member that builds in frmJrLinje.Handlers.vb
    Private Sub cmdAddFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAddFile.Click
        Try
            ' Streaming access uses a transaction opened with integrated security; otherwise the
            ' normal connection transaction is used.
            If fileController.UsingStreamingAccess Then
                _sqlTransaction = BusinessLogic.Facade.Connection.StartTransactionIntegratedSecurity
            Else
                _sqlTransaction = BusinessLogic.Facade.Connection.StartTransaction
            End If
            fileController.SetTransactionContext(_sqlTransaction)

            fileController.AddFiles()

            ' Files reach _files through FileSaved, and the button is disabled once at least one
            ' file is stored.
            If _files.Count > 0 Then
                cmdAddFile.Enabled = False
            End If

        Catch ee As Exception

            ' Rollback is attempted only while the transaction still has a connection. The error
            ' is then shown to the user.
            If Not _sqlTransaction Is Nothing AndAlso Not _sqlTransaction.Connection Is Nothing Then
                _sqlTransaction.Rollback()
            End If
            ErrMod.VisErr(Me, ee, ee.Message)
            Exit Sub

        End Try
    End Sub

    ' competing copy of the member that builds in frmJrLinje.Handlers.vb
    Private Sub FileSaved(ByVal eventSender As Object, ByVal eventArgs As OPUS.BusinessLogic.EventArg.FileChangeEventArgs)
        _files.Add(eventArgs.FileData)
    End Sub

    ' competing copy of the member that builds in frmJrLinje.Handlers.vb
    Public Property AllowDeleteTextInTextBox() As Boolean
        Get
            Return _allowDeleteTextInTextbox
        End Get
        Set(ByVal value As Boolean)
            _allowDeleteTextInTextbox = value
        End Set
    End Property

    ' competing copy of the member that builds in frmJrLinje.Handlers.vb
    Private Sub tTekst_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles tTekst.KeyPress
        If AllowDeleteTextInTextBox = False Then
            ' Deleting is blocked only while the caret is inside the text that existed before;
            ' text typed after it can be removed.
            If tTekst.SelectionStart > _tempText.Length Then
                Exit Sub
            End If

            Select Case e.KeyChar
                Case Chr(Keys.Back)
                    e.Handled = True
            End Select

            ' The caret is moved to the end so new input is always appended after the existing
            ' text.
            tTekst.SelectionStart = tTekst.Text.Length
        End If

    End Sub

    ' competing copy of the member that builds in frmJrLinje.Handlers.vb
    Private Sub SetPermissions()
        PermissionProvider.SetEntity(Me.cmdAddFile, Entity.File)
        PermissionProvider.SetPermission(Me.cmdAddFile, Permission.Create)
        PermissionProvider.SetState(Me.cmdAddFile, True)
        ' Entity, permission and state are registered first; ApplyPermissions then acts on them.
        PermissionProvider.ApplyPermissions()
    End Sub

    ' competing copy of the member that builds in frmJrLinje.Handlers.vb
    Private Sub Button1_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Heights up to 82 count as collapsed, so the click expands; otherwise it collapses back
        ' to 82.
        If frameText.Height <= 82 Then
            frameText.BringToFront()
            If GrpCode = 24600 Then ' Notater
                frameText.Height = 440
                tTekst.BringToFront()
                tTekst.Height = 420
            Else
                frameText.Height = 525
                tTekst.BringToFront()
                tTekst.Height = 505
            End If
        Else
            frameText.Height = 82
            tTekst.Height = 64
        End If
    End Sub

    ' competing copy of the member that builds in frmJrLinje.Handlers.vb
    Private Sub setTekstWindow()
        frameText.BringToFront()
        frameText.Height = 525
        tTekst.BringToFront()
        tTekst.Height = 505
    End Sub

    ' competing copy of the member that builds in frmJrLinje.Handlers.vb
    Private Sub setTekstFont()
        tTekst.Font = New System.Drawing.Font("Arial", 11)
    End Sub

    ' competing copy of the member that builds in frmJrLinje.Handlers.vb
    Private Sub HideKI()
        HonFrame.Visible = False
        DebiteringsFrame.Visible = False
        grpSeTVR2008.Visible = False
        frameTerapi.Visible = False
        txtTerapi.Visible = False
        lblPricelist.Visible = False
        cboPricelist.Visible = False

        lblInsurancelist.Visible = False
        cboInsurancelist.Visible = False

        Label3.Visible = False
        txtUtskTekst.Visible = False
        Me.cbUseHighRefPrice.Visible = False
        lTn.Visible = False
        cboTn.Visible = False
    End Sub

    ' competing copy of the member that builds in frmJrLinje.Handlers.vb
    Private Sub SetCountyLists()
        Dim patient As OPUS.Data.Main.Patient = CType(OPUS.Global.OpusGlobal.Instance.ActiveCustomer, OPUS.Data.Main.Patient)
        If patient.ConnectedToCounty Then
            Dim employee As OPUS.Data.Main.Employee = OPUS.Global.OpusGlobal.Instance.ActiveEmployee
            Dim treatmentGuid As Guid
            ' Only hygienists and dentists get a county treatment list, and other employee types
            ' keep the current one. The county price list is set for all.
            If employee.EmployeeType = EmployeeType.Dentalhygienist Then
                treatmentGuid = CType(patient, OPUS.Data.Main.Patient).CountySetting.CountyTreatmentListHygienist_GUID
                SetTreatmentListToCounty(treatmentGuid)
            ElseIf employee.EmployeeType = EmployeeType.Dentist Then
                treatmentGuid = CType(patient, OPUS.Data.Main.Patient).CountySetting.CountyTreatmentListDentist_GUID
                SetTreatmentListToCounty(treatmentGuid)
            End If

            SetPriceListToCounty(CType(patient, OPUS.Data.Main.Patient).CountySetting.CountyPriceList_GUID)
        End If
    End Sub

    ' competing copy of the member that builds in frmJrLinje.Handlers.vb
    Private Sub SetTreatmentListToCounty(ByVal guid As Guid)
        For Each item In cboTreatmentlist.Items
            ' If no item matches, the selection is unchanged; if several match, the last one is
            ' selected.
            If CType(item, CboItemOpus).GUID = guid Then
                cboTreatmentlist.SelectedItem = item
            End If
        Next
    End Sub

    ' competing copy of the member that builds in frmJrLinje.Handlers.vb
    Private Sub SetPriceListToCounty(ByVal guid As Guid)
        For Each dataRowView As DataRowView In cboPricelist.Items
            ' The first column of each price list row holds its GUID.
            Dim itemGuid As Guid = CType(dataRowView(0), Guid)
            If itemGuid = guid Then
                cboPricelist.SelectedValue = dataRowView(0)
            End If
        Next
    End Sub

    ' competing copy of the member that builds in frmJrLinje.Handlers.vb
    Private Sub cbUseHighRefPrice_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbUseHighRefPrice.CheckedChanged
        If cbUseHighRefPrice.Checked = True Then
            ' Checked uses the ReferencePrice2 column; unchecked goes back to ReferencePrice.
            SetReferencePriceData("ReferencePrice2")
        Else
            SetReferencePriceData("ReferencePrice")
        End If
    End Sub

    ' competing copy of the member that builds in frmJrLinje.Handlers.vb
    Private Sub lblRefTakstVerdi_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblRefTakstVerdi.TextChanged
        CheckKombinasjon()
    End Sub

    ' competing copy of the member that builds in frmJrLinje.Handlers.vb
    Private Sub dtpBehDato_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpBehDato.ValueChanged
        CheckInsurance()
        CheckKombinasjon()
        ' The coverage lock applies only when running in Swedish.
        If OpusLang = OpusLanguage.Swedish Then
            ApplyCoverageLock()
        End If

    End Sub

    ' competing copy of the member that builds in frmJrLinje.Checks.vb
    Private Sub CheckInsurance()
        ' This is a no-op until the form has finished loading, so handlers that fire while
        ' controls are being filled do not trigger a lookup or repricing.
        If bLoaded = False Then Exit Sub
        ' Insurance systems not listed here leave the code and prices untouched.
        Select Case InsuranceSystem
            Case Norsk.OpusNInsuranceSystem.IS2015,
                Norsk.OpusNInsuranceSystem.IS2016,
                Norsk.OpusNInsuranceSystem.IS2017,
                Norsk.OpusNInsuranceSystem.IS2018
                If Not lblRefTakstVerdi.Text = "" Then
                    Call HentNoTrRef2015(lblRefTakstVerdi.Text)
                    ' For the 2015–2018 systems these four codes are cut to their first three
                    ' characters before being copied to TakstVerdiL and priced, e.g. "50120"
                    ' becomes "501". The lookup just above still gets the full five-character
                    ' code.
                    If DataKonv.IkkeNull(lblRefTakstVerdi.Text) = "50130" Or DataKonv.IkkeNull(lblRefTakstVerdi.Text) = "50120" Or DataKonv.IkkeNull(lblRefTakstVerdi.Text) = "50115" Or DataKonv.IkkeNull(lblRefTakstVerdi.Text) = "50110" Then
                        lblRefTakstVerdi.Text = Mid(DataKonv.IkkeNull(lblRefTakstVerdi.Text), 1, 3)
                    End If
                    TakstVerdiL.Text = lblRefTakstVerdi.Text
                    SettNoRefusjonPriser()
                    SettNoNavPriser()
                End If

            Case Norsk.OpusNInsuranceSystem.IS2019,
                Norsk.OpusNInsuranceSystem.IS2020,
                Norsk.OpusNInsuranceSystem.IS2021
                If Not lblRefTakstVerdi.Text = "" Then
                    Call HentNoTrRef2019(lblRefTakstVerdi.Text)
                    ' From 2019 on, only 50130 is cut down to "501". 50120, 50115 and 50110 are
                    ' kept as five-character codes.
                    If DataKonv.IkkeNull(lblRefTakstVerdi.Text) = "50130" Then
                        lblRefTakstVerdi.Text = Mid(DataKonv.IkkeNull(lblRefTakstVerdi.Text), 1, 3)
                    End If
                    TakstVerdiL.Text = lblRefTakstVerdi.Text
                    SettNoRefusjonPriser()
                    SettNoNavPriser()
                End If

            Case Norsk.OpusNInsuranceSystem.IS2022,
                 Norsk.OpusNInsuranceSystem.IS2023,
                 Norsk.OpusNInsuranceSystem.IS2024,
                 Norsk.OpusNInsuranceSystem.IS2025,
                 Norsk.OpusNInsuranceSystem.IS2026
                If Not lblRefTakstVerdi.Text = "" Then
                    Call HentNoTrRef2022(lblRefTakstVerdi.Text)
                    If DataKonv.IkkeNull(lblRefTakstVerdi.Text) = "50130" Then
                        lblRefTakstVerdi.Text = Mid(DataKonv.IkkeNull(lblRefTakstVerdi.Text), 1, 3)
                    End If
                    TakstVerdiL.Text = lblRefTakstVerdi.Text
                    SettNoRefusjonPriser()
                    SettNoNavPriser()
                End If
        End Select
    End Sub

    ' competing copy of the member that builds in frmJrLinje.Checks.vb
    Private Sub CheckKombinasjon()
        Dim msg As String

        If Len(lblRefTakstVerdi.Text) > 0 Then

            msg = Norsk.Check_GyldigKombinasjon(
                GLBPID,
                lblRefTakstVerdi.Text,
                CDate(dtpBehDato.Value & " " & cboBehTime.Text),
                InsuranceSystem,
                chkDirekte.Checked,
                0,
                True)

            ' An empty message means the combination is valid. The grid is 41 pixels shorter while
            ' txtRules is shown beneath it.
            If msg = "" Then
                ToolTip1.SetToolTip(lblRefTakstVerdi, "")
                txtRules.Visible = False
                txtRules.Text = ""
                dgvTreatments.Height = 209

            Else
                ToolTip1.SetToolTip(lblRefTakstVerdi, msg)
                txtRules.Visible = True
                txtRules.Text = msg
                dgvTreatments.Height = 168
            End If
        End If
    End Sub

    ' competing copy of the member that builds in frmJrLinje.Checks.vb
    Private Sub chkDirekte_CheckStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkDirekte.CheckStateChanged
        CheckKombinasjon()
    End Sub

    ' competing copy of the member that builds in frmJrLinje.Checks.vb
    Private Sub btnGetSpecialist_Click(sender As System.Object, e As System.EventArgs) Handles btnGetSpecialist.Click
        Dim customer = OpenSearchWindow(Me, OPUS.Data.Main.ActorType.Specialist, False, False, SearchType.Normal)
        LookupAlternativeId(customer)
    End Sub

    ' competing copy of the member that builds in frmJrLinje.Checks.vb
    Private Sub btnGetDentist_Click(sender As System.Object, e As System.EventArgs) Handles btnGetDentist.Click
        Dim customer = OpenSearchWindow(Me, OPUS.Data.Main.ActorType.Dentist, False, False, SearchType.Normal)
        LookupAlternativeId(customer)
    End Sub

    ' competing copy of the member that builds in frmJrLinje.Checks.vb
    Private Sub LookupAlternativeId(ByVal customerActorId As Object)
        Dim controller = New BusinessLogic.Controllers.CustomerController

        ' A Nothing result converts to 0 through CInt and is still looked up, and txtSFNo is
        ' overwritten either way.
        Dim alternativeId = controller.GetAlternativeId(CInt(customerActorId))
        txtSFNo.Text = alternativeId
    End Sub

    ' competing copy of the member that builds in frmJrLinje.Checks.vb
    Private Sub ShowExaminationIntervalFrame()
        If modFinsk.HasFrameExaminationInterval(GrpCode, dtpBehDato.Value, TakstVerdiL.Text) Then
            ' Both interval options are cleared every time the frame is shown, so the user must
            ' choose again.
            optExaminationInterval1Year.Checked = False
            optExaminationInterval2Years.Checked = False
            frameExaminationInterval.Visible = True
        Else
            frameExaminationInterval.Visible = False
        End If
    End Sub

    ' competing copy of the member that builds in frmJrLinje.Checks.vb
    Private Function _HasFrameExaminationInterval() As Boolean
        If GrpCode <> 24000 Then Return False
        If objPas.SikringsType1 = 3 Then Return False

        Dim treatmentDate As Date
        ' If TryParse fails, the date stays Date.MinValue, which falls before the first cutoff and
        ' returns False.
        Date.TryParse(dtpBehDato.Text, treatmentDate)

        If treatmentDate < DateTime.Parse("2015-01-01") Then Return False

        Dim tvInput = TakstVerdiL.Text
        ' Before the later cutoff only SAA01 and SAA02 qualify. From that cutoff, SAA03 also
        ' qualifies.
        If treatmentDate < DateTime.Parse("2017-01-01") Then
            If tvInput <> "SAA01" AndAlso tvInput <> "SAA02" Then Return False
        Else
            If tvInput <> "SAA01" AndAlso tvInput <> "SAA02" AndAlso tvInput <> "SAA03" Then Return False
        End If

        Return True
    End Function

    ' competing copy of the member that builds in frmJrLinje.Checks.vb
    Private Function IsCorrectKelaInsuranceList() As Boolean
        Dim rasDate As Date
        Date.TryParse(dtpBehDato.Text, rasDate)
        Dim insuranceList As String
        insuranceList = cboInsurancelist.Text
        ' Before the cutoff any list is accepted, including one whose date failed to parse. From
        ' the cutoff, only the named older KELA lists are rejected, and any other text, empty
        ' included, passes.
        If rasDate < DateTime.Parse("2015-01-01") Then
            Return True
        End If
        Select Case insuranceList
            Case "KELA 2007", "KELA 2008", "KELA 2009", "KELA 2010", "KELA 2010 - 2"
                Return False
            Case "KELA 2011", "KELA 2012", "KELA 2013", "KELA 2014"
                Return False
        End Select
        Return True
    End Function

    ' competing copy of the member that builds in frmJrLinje.Checks.vb
    Private Sub rbDiseaseNo_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles rbDiseaseNo.CheckedChanged
        If rbDiseaseNo.Checked = True Then

            optFiKela(1).PerformClick()
        End If

    End Sub

    ' competing copy of the member that builds in frmJrLinje.Checks.vb
    Private Sub btnSv3Connect_Click(sender As System.Object, e As System.EventArgs) Handles btnSv3Connect.Click
        Dim eventArgs As New BusinessLogic.EventArg.OpenView.OpenConnectToSv3ItemEventArgs

        eventArgs.KelaCode = txtInternalCode.Text
        eventArgs.KelaTreatmentName = tTekst.Text
        eventArgs.VisitDate = Nothing
        eventArgs.ExaminationDate = Nothing

        BusinessLogic.Coordinators.MessageBroker.Instance().PostMessage(Me, eventArgs, BusinessLogic.Coordinators.MessageQueues.Default)

        ' Successful and the result fields are read right after PostMessage, so this relies on the
        ' handler filling eventArgs before that call returns.
        If eventArgs.Successful Then
            ' Update view from event args
            hasSv3Connection = True
            ' The stored args are reused later by PrepareForSv3TreatmentUpdate and
            ' UpdateSv3TreatmentTable when the row is saved.
            sv3ConnectionArgs = eventArgs
            txtSv3Connection.Text = eventArgs.PrescriptionDate & ",  " & eventArgs.EmployeeNameAndId
            txtSFNo.Text = ""

            grpSfNumber.Enabled = False
            grpExaminationPurpose.Enabled = False
            fraPrescrDate.Enabled = False
            ' When the private-healthcare flag has no value, the Kela option is left as the user
            ' set it.
            If eventArgs.PrescriptionGivenInPrivateHealthcare.HasValue Then
                If CBool(eventArgs.PrescriptionGivenInPrivateHealthcare) Then
                    _optFiKela_2.Checked = True
                Else
                    _optFiKela_1.Checked = True
                End If
            End If

        Else
            ' user has cancelled or error happened in message handler
        End If
    End Sub

    ' competing copy of the member that builds in frmJrLinje.Checks.vb
    Private Sub PrepareForSv3TreatmentUpdate()
        Try
            Dim sv3TreatmentData As DataSet = OpusGlobal.Instance().DentalWebService.GetSv3TreatmentFiById(sv3ConnectionArgs.Sv3TreatmentId, 0)
            ' Zero or several matching SV3 rows drop the connection, so the later table update is
            ' skipped.
            If sv3TreatmentData.Tables(0).Rows.Count <> 1 Then
                hasSv3Connection = False
                Return
            Else
                Dim row As DataRow = sv3TreatmentData.Tables(0).Rows(0)
                ' Check if already connected to a journal row (happens if "Redigere" is used for updating the journal treatment row)
                If Not IsDBNull(row("Journal_ID")) Then
                    ' treatment already connected
                    hasSv3Connection = False
                    Return

                Else
                    ' The appended suffix looks like " [SV 3: <employee>, <prescription date>]" on
                    ' the treatment text.
                    tTekst.Text += " [SV 3: " & sv3ConnectionArgs.EmployeeName & ", " & sv3ConnectionArgs.PrescriptionDate & "]"
                End If
            End If
        Catch ex As Exception
            ErrMod.VisErr(Me, ex, "PrepareForSv3TreatmentUpdate")
        End Try
    End Sub

    ' competing copy of the member that builds in frmJrLinje.Checks.vb
    Private Sub UpdateSv3TreatmentTable(ByVal journalId As Integer)
        Try
            Dim globalInstance = OpusGlobal.Instance()
            Dim sv3TreatmentData As DataSet = globalInstance.DentalWebService.GetSv3TreatmentFiById(sv3ConnectionArgs.Sv3TreatmentId, 0)
            ' This follows the same exactly-one-row rule as PrepareForSv3TreatmentUpdate.
            If sv3TreatmentData.Tables(0).Rows.Count <> 1 Then
                hasSv3Connection = False
                Return
            Else
                Dim row As DataRow = sv3TreatmentData.Tables(0).Rows(0)

                ' Update the DataSet with new values
                row.Item("Journal_ID") = journalId
                ' Missing dates are written as DBNull so the column is left empty, not set to a
                ' default date.
                row.Item("VisitDate") = If(sv3ConnectionArgs.VisitDate.HasValue = False, DBNull.Value, sv3ConnectionArgs.VisitDate)
                row.Item("ExaminationProvider") = sv3ConnectionArgs.ExaminationProvider
                row.Item("ExaminationDate") = If(sv3ConnectionArgs.ExaminationDate.HasValue = False, DBNull.Value, sv3ConnectionArgs.ExaminationDate)
                row.Item("ExaminationLocation") = sv3ConnectionArgs.ExaminationLocation
                row.Item("AnalyzingUnitName") = sv3ConnectionArgs.AnalyzingUnitName
                row.Item("AnalyzingUnitIsPublicProvider") = sv3ConnectionArgs.AnalyzingUnitIsPublicProvider
                row.Item("AnalyzingUnitSfNumber") = sv3ConnectionArgs.AnalyzingUnitSfNumber

                sv3TreatmentData = globalInstance.DentalWebService.InsertSv3TreatmentFi(sv3TreatmentData)
                ' AcceptChanges runs on the DataSet returned by the insert call, not on the one
                ' that was edited.
                sv3TreatmentData.AcceptChanges()
            End If
        Catch ex As Exception
            ErrMod.VisErr(Me, ex, "PrepareForSv3TreatmentUpdate")
        End Try
    End Sub

    ' competing copy of the member that builds in frmJrLinje.Checks.vb
    Private Function CheckMotivation() As String
        Dim motivation As String

        Dim activePatient = CType(OpusGlobal.Instance().ActiveCustomer, OPUS.Data.Main.Patient)
        If activePatient.ConnectedToCounty Then
            Dim treatmentCode2 As String
            ' Export types other than these three leave treatmentCode2 as Nothing, so no
            ' motivation is asked for.
            Select Case activePatient.CountySetting.InvoiceExportType
                Case Main.eInvoiceExportType.PriceCodeOnly
                    treatmentCode2 = txtPriceCode.Text
                Case Main.eInvoiceExportType.InternalCodeOnly
                    treatmentCode2 = txtInternalCode.Text
                Case Main.eInvoiceExportType.InsuranceCodeOnly
                    treatmentCode2 = txtIncuranceCode.Text
            End Select

            ' Contains is a substring test on the whole MotivationCodes string, not a lookup in a
            ' parsed list.
            If Not String.IsNullOrWhiteSpace(activePatient.CountySetting.MotivationCodes) AndAlso Not String.IsNullOrWhiteSpace(treatmentCode2) AndAlso activePatient.CountySetting.MotivationCodes.Contains(treatmentCode2) Then
                Dim frm As New frmMotivation
                frm.ShowDialog()

                ' The dialog result is not checked. Only non-blank text counts, and otherwise
                ' Nothing is returned.
                If Not String.IsNullOrWhiteSpace(frm.MotivationText) Then
                    motivation = frm.MotivationText.Trim()
                End If
            End If
        End If

        Return motivation
    End Function

    ' competing copy of the member that builds in frmJrLinje.Checks.vb
    Private Sub SaveMotivation(ByVal journalId As Integer, ByVal motivationText As String)
        ' For an Integer, Nothing compares as 0, so an unsaved journal row writes nothing.
        If journalId = Nothing Then Return
        If String.IsNullOrWhiteSpace(motivationText) Then Return

        Dim rs = New ADODB.Recordset
        Dim tsql = String.Format("SELECT Journal_ID, Motivation FROM JournalMotivation WHERE Journal_ID = {0}", journalId)
        rs.Open(tsql, AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)

        ' This keeps one motivation row per Journal_ID. An existing row is overwritten and not
        ' duplicated.
        If rs.EOF Then
            rs.AddNew()
            rs.Fields("Journal_ID").Value = journalId
        End If

        rs.Fields("Motivation").Value = motivationText.Trim()
        rs.Update()
        rs.Close()
    End Sub

    ' competing copy of the member that builds in frmJrLinje.Checks.vb
    Private Function GetATBNumber(ByVal atb1Amount As Decimal, ByVal atb2Amount As Decimal) As Decimal
        Dim og As OpusGlobal = OpusGlobal.Instance()
        Dim atbNumber As Decimal = 0

        'og.App.FKServiceVersion 1=SOS, 2=SAA
        If og.App.FKServiceVersion = BusinessLogic.Enums.FKServiceVersion.Saa01 Then
            If atb1Amount > 0 Then atbNumber = atbNumber + 1
            If atb2Amount > 0 Then atbNumber = atbNumber + 1
        ElseIf og.App.FKServiceVersion >= BusinessLogic.Enums.FKServiceVersion.Saa02 Then
            ' From Saa02 on, the second amount counts as 2, so the result ranges 0–3. For example,
            ' both amounts above zero give 3, while under Saa01 they give 2. Any other version
            ' returns 0.
            If atb1Amount > 0 Then atbNumber = atbNumber + 1
            '2=2 fordi den enheten er norsk ATB...
            If atb2Amount > 0 Then atbNumber = atbNumber + 2
        End If

        Return atbNumber
    End Function

    ' competing copy of the member that builds in frmJrLinje.Checks.vb
    Private Function GetAllToothNo() As List(Of Integer)
        Dim toothList As New List(Of Integer)
        'Teethmarking for 2000-text will return a single tooth/item with no space within string, e.g. "38"

        'Strip away the text behind initial text (tooth in) and return only first characters representing tooth no (int or ext)
        If OpusLang = BusinessLogic.Enums.Language.No AndAlso cboDebitering.Items.Count > 0 Then
            Dim debType = GetItemData(cboDebitering, cboDebitering.SelectedIndex)
            ' Norwegian public or private debiting always yields an empty list, so tooth-count
            ' rules see zero teeth.
            If debType = BusinessLogic.Enums.Debitering.Offentlig OrElse debType = BusinessLogic.Enums.Debitering.Privat Then Return toothList
        End If

        ' Only the first marked-teeth item decides whether all items are parsed as tooth numbers.
        ' If its leading text is not numeric, the list comes back empty.
        Dim textPos As Integer = InStr(1, DirectCast(cboTn.Items(0), comboItemMarkedTeeth).Displayedname, " ", CompareMethod.Text)
        Dim toothText As String = Mid(DirectCast(cboTn.Items(0), comboItemMarkedTeeth).Displayedname, 1, textPos - 1)
        If IsNumeric(toothText) Then
            For i As Integer = 0 To cboTn.Items.Count - 1
                textPos = InStr(1, DirectCast(cboTn.Items(i), comboItemMarkedTeeth).Displayedname, " ", CompareMethod.Text)
                toothText = Mid(DirectCast(cboTn.Items(i), comboItemMarkedTeeth).Displayedname, 1, textPos - 1)
                toothList.Add(CType(JOURNAL1.GetToothNr(toothText), Integer))
            Next
        End If

        Return toothList
    End Function

    ' competing copy of the member that builds in frmJrLinje.Checks.vb
    Private Function GetAllToothSurfaces() As List(Of Integer)
        Dim toothSurfaceList As New List(Of Integer)
        'Teethmarking for 2000-text will return a single tooth/item with no space within string, e.g. "38"
        'Strip away the text behind initial text (tooth in) and return only first characters representing tooth no (int or ext)
        If OpusLang = BusinessLogic.Enums.Language.No AndAlso cboDebitering.Items.Count > 0 Then
            Dim debType = GetItemData(cboDebitering, cboDebitering.SelectedIndex)
            If debType = BusinessLogic.Enums.Debitering.Offentlig OrElse debType = BusinessLogic.Enums.Debitering.Privat Then Return toothSurfaceList
        End If

        Dim textPos As Integer = InStr(1, DirectCast(cboTn.Items(0), comboItemMarkedTeeth).Displayedname, " ", CompareMethod.Text)
        Dim toothText As String = Mid(DirectCast(cboTn.Items(0), comboItemMarkedTeeth).Displayedname, 1, textPos - 1)
        If IsNumeric(toothText) Then
            For i As Integer = 0 To cboTn.Items.Count - 1
                ' This gives one surface value per marked-teeth item, in the same order as
                ' GetAllToothNo, and is gated by the same first-item test.
                toothSurfaceList.Add(DirectCast(cboTn.Items(i), comboItemMarkedTeeth).NewSurface)
            Next
        End If

        Return toothSurfaceList
    End Function

    ' competing copy of the member that builds in frmJrLinje.Checks.vb
    Private Function TreatmentCodeRequiresMultipleTeethFi() As Boolean
        Dim multipleTeethRequired As Boolean
        Dim treatmentCode2 = txtInternalCode.Text
        If treatmentCode2 = "SPD00" OrElse treatmentCode2 = "SPD20" Then multipleTeethRequired = True
        If treatmentCode2 = "SPC30" OrElse treatmentCode2 = "SPC35" Then multipleTeethRequired = True
        If treatmentCode2 = "SPB28" OrElse treatmentCode2 = "SPB30" Then multipleTeethRequired = True
        If treatmentCode2 = "ECW06" OrElse treatmentCode2 = "ECU06" Then multipleTeethRequired = True
        If treatmentCode2 = "EBA15" Then multipleTeethRequired = True

        Return multipleTeethRequired
    End Function

    ' competing copy of the member that builds in frmJrLinje.Checks.vb
    Private Function OkToSaveTreatmentFi() As Boolean
        Dim treatmentCode2 = txtInternalCode.Text

        If treatmentCode2 = "ECU00" OrElse treatmentCode2 = "WX105" OrElse treatmentCode2 = "WX110" OrElse treatmentCode2 = "WX290" Then
            If GetAllToothNo().Count = 0 Then
                UserMessage.ShowWarning(Me, String.Format(ProjectResources.NYJRREG_TreatmentCodeRequiresMultipleTeeth, 1))
                Return False
            End If
        End If

        If treatmentCode2 = "ECU05" Then
            ' ECU05 accepts exactly 1 or 2 marked teeth.
            If GetAllToothNo().Count <> 1 And GetAllToothNo().Count <> 2 Then
                UserMessage.ShowWarning(ProjectResources.NYJRREG_TreatmentCodeRequires1Or2Teeth)
                Return False
            End If
        End If

        If TreatmentCodeLacksRequiredSingleSurface() Then
            UserMessage.ShowWarning(Me, String.Format(ProjectResources.NYJRREG_TreatmentCodeRequiresExactlyOneSurface, txtInternalCode.Text))
            Return False
        End If

        If TreatmentCodeLacksRequiredTwoSurfaces() Then
            UserMessage.ShowWarning(Me, String.Format(ProjectResources.NYJRREG_TreatmentCodeRequiresExactlyTwoOrMoreSurfaces, 2, txtInternalCode.Text))
            Return False
        End If

        If TreatmentCodeLacksRequiredThreeSurfaces() Then
            UserMessage.ShowWarning(Me, String.Format(ProjectResources.NYJRREG_TreatmentCodeRequiresExactlyTwoOrMoreSurfaces, 3, txtInternalCode.Text))
            Return False
        End If


        ' These codes need at least 2 teeth. ECW06/ECU06 raise the minimum to 3 and EBA15 to 4,
        ' and the warning reports that minimum.
        If TreatmentCodeRequiresMultipleTeethFi() Then
            If GetAllToothNo().Count < 2 Then
                UserMessage.ShowWarning(Me, String.Format(ProjectResources.NYJRREG_TreatmentCodeRequiresMultipleTeeth, 2))
                Return False
            Else
                If (treatmentCode2 = "ECW06" Or treatmentCode2 = "ECU06") AndAlso GetAllToothNo().Count < 3 Then
                    UserMessage.ShowWarning(Me, String.Format(ProjectResources.NYJRREG_TreatmentCodeRequiresMultipleTeeth, 3))
                    Return False
                End If
                If treatmentCode2 = "EBA15" AndAlso GetAllToothNo().Count < 4 Then
                    UserMessage.ShowWarning(Me, String.Format(ProjectResources.NYJRREG_TreatmentCodeRequiresMultipleTeeth, 4))
                    Return False
                End If
            End If
        End If

        ' This check is placed last because it asks the user a question. The question is shown
        ' only after every other check has passed, and it sets MaterialText as a side effect.
        If TreatmentCodeLacksRequiredRootCanalFillingMaterial() Then
            Return False
        End If

        Return True
    End Function

    ' competing copy of the member that builds in frmJrLinje.Checks.vb
    Private Function TreatmentCodeRequiresRootCanalFillingMaterial() As Boolean
        Dim treatmentcode = txtInternalCode.Text
        Return treatmentcode = "SGB10" OrElse
            treatmentcode = "SGB20" OrElse
            treatmentcode = "SGB30"
    End Function

    ' competing copy of the member that builds in frmJrLinje.Checks.vb
    Private Function TreatmentCodeLacksRequiredRootCanalFillingMaterial() As Boolean
        If TreatmentCodeRequiresRootCanalFillingMaterial() Then
            Dim reply = UserMessage.ShowQuestionCancel(Me, ProjectResources.frmJrLinje_RootCanalFillingMaterialQuestion)

            ' The strings "gutta_percha" and "other" are stored as they are. Cancel blocks the
            ' save rather than picking a material.
            If reply = DialogResult.Yes Then
                MaterialText = "gutta_percha"
            ElseIf reply = DialogResult.No Then
                MaterialText = "other"
            Else
                Return True
            End If

            Return False
        Else
            Return False
        End If
    End Function

    ' competing copy of the member that builds in frmJrLinje.Checks.vb
    Private Function TreatmentCodeLacksRequiredSingleSurface() As Boolean
        If txtInternalCode.Text = "SFB10" Then
            ' SFB10, SFB20 and SFB30 require exactly 1, 2 and 3 surfaces. More surfaces fail just
            ' as fewer do.
            Return Not IsEraSurfaceCountEqualTo(1)
        End If

        Return False
    End Function

    ' competing copy of the member that builds in frmJrLinje.Checks.vb
    Private Function TreatmentCodeLacksRequiredTwoSurfaces() As Boolean
        If txtInternalCode.Text = "SFB20" Then
            Return Not IsEraSurfaceCountEqualTo(2)
        End If

        Return False
    End Function

    ' competing copy of the member that builds in frmJrLinje.Checks.vb
    Private Function TreatmentCodeLacksRequiredThreeSurfaces() As Boolean
        If txtInternalCode.Text = "SFB30" Then
            Return Not IsEraSurfaceCountEqualTo(3)
        End If

        Return False
    End Function

    ' competing copy of the member that builds in frmJrLinje.LoadForm.vb
    ''' <summary>
    ''' Sets up the journal line form for the active OpusLang and the selected GrpMain/GrpCode. The
    ''' main block runs once per form instance because bFormLoaded is set only at its end. The font,
    ''' price list, permission and HideKI steps after that block run on every call. Any exception
    ''' skips everything after the failing step, and bFormLoaded then stays False, so the next call
    ''' repeats the whole setup.
    ''' </summary>
    Public Sub LoadForm()
        Try
            'If permissions are used for this form and User has no permissions to see anything all Fieldsets will be hidden...
            PrepareForPermissions()

            '**************************
            'If opus setup is set for maxilo-facial or other specialities, text in description should be shown bigger
            '--------------------------

            If OPUS.Global.OpusGlobal.Instance.ActiveEmployeeHandler.DentalSurgeon Then
                setTekstFont()
            End If
            '**************************
            '--------------------------

            If bFormLoaded = False Then
                'Valg av tekst som skal bygges i tekstfeltet
                If GrpCode = 29600 Or GrpCode = 29700 Or GrpCode = 29800 Or GrpCode = 26100 Or GrpCode = 26000 Then
                    ' BuildText is only ever set True here, never reset to False.
                    BuildText = True
                End If

                'Hovedgrupper GrpMain  Undersøkelse  : U,u
                '               Profylakse   : P,p
                '               Dentaljournal: D,d
                '               Kjeveortopedi: K,k
                '               Tannproteser:  T,t
                '               Konservering:  C,c
                '               Kirurgi:       I,i
                '               Endo:          E,e

                'Linjegrupper  Notat    : 0, 1
                '              Hony JB  : 2
                '              Minutter : 3
                JOURNAL1.bCanceled = False
                ' Kept as a string and converted with CInt and ColorTranslator.FromOle at each use
                ' below.
                strGreen = CStr(32768)
                ' Stays True through all the setup below and is cleared only at the end of the
                ' block. If an exception stops the load, it stays True.
                bStartup = True
                bSaveMode = False
                dblMaxRate = 0
                '**********************************
                'initialiser LDato for kommentarer til  dagens dato:
                LDato = Now
                'Hente språkvalg fra Opus
                Translate()

                ' The jaw list depends on OpusLang. For 0 it is filled with fixed items whose
                ' ItemData values are 0, 1, 2, 10, 20, 30 and 40, and the first one is
                ' preselected.
                If OpusLang = 4 Then
                    JOURNAL1.FillcboISO3950Sites(cboJaw, True)
                ElseIf OpusLang = 0 Then
                    cboJaw.Items.Clear()
                    cboJaw.Items.Add(New VB6.ListBoxItem("Hele munnen", 0))
                    cboJaw.Items.Add(New VB6.ListBoxItem("Overkjeve", 1))
                    cboJaw.Items.Add(New VB6.ListBoxItem("Underkjeve", 2))
                    cboJaw.Items.Add(New VB6.ListBoxItem("Øvre høyre side", 10))
                    cboJaw.Items.Add(New VB6.ListBoxItem("Øvre venstre side", 20))
                    cboJaw.Items.Add(New VB6.ListBoxItem("Nedre venstre side", 30))
                    cboJaw.Items.Add(New VB6.ListBoxItem("Nedre høyre side", 40))
                    cboJaw.SelectedIndex = 0
                Else
                    JOURNAL1.FillJawCbo(cboJaw, False)
                End If

                Dim i As Short
                FormatMSDate(cboPrescrDate)
                FormatMSDate(dtpBehDato)
                If GrpMain = "U" Or GrpMain = "P" Then
                    VisRegBehTid()
                End If


                ' Price and insurance lists are shown only for GrpMain "U" or "P", and never for
                ' GrpCode 29500.
                If GrpMain = "U" OrElse GrpMain = "P" Then
                    If GrpCode <> 29500 Then
                        cboPricelist.Visible = True
                        cboInsurancelist.Visible = True
                        lblPricelist.Visible = True
                        lblInsurancelist.Visible = True
                    Else
                        cboPricelist.Visible = False
                        cboInsurancelist.Visible = False
                        lblPricelist.Visible = False
                        lblInsurancelist.Visible = False
                    End If
                Else
                    cboPricelist.Visible = False
                    cboInsurancelist.Visible = False
                    lblPricelist.Visible = False
                    lblInsurancelist.Visible = False
                End If

                frameExaminationInterval.Visible = False

                Select Case OpusLang

                    Case 0
                        '***************************************
                        'initialisere refusjon for pasienten:
                        PasProsent = Norsk.SettRefProsent(objPas.Refusjon)

                        ' With And, both sides are always evaluated. Direct settlement is preset
                        ' only when neither the employee handles insurance nor the patient is set
                        ' to handle it.
                        If objWkr.PatDealsWithInsurance = False And objPas.HandleInsurance = Norsk.OpusFalseTrue.OpusFalse Then
                            m_bDirekte = True
                            chkDirekte.CheckState = System.Windows.Forms.CheckState.Checked
                        End If
                        Norsk.FillcboNRef(cboRef, Norsk.OpusNRefType.Ingen)
                        cboRef.SelectedIndex = 0

                        Norsk.FillcboNRefusion(cboRefOrto, False)
                        cboRefOrto.SelectedIndex = 0
                        Norsk.FillcboNTimeTillegg(cboTimeTillegg)

                        Norsk.FillcboNRef09(cboTid, Norsk.OpusNRefType09.Ingen, "501", 0)

                        ' The insurance system follows the calendar year of today's date:
                        ' 15.03.2019 selects IS2019. Every date from 01.01.2026 on uses IS2026,
                        ' and so does any date before 2008, through the Else branch. A new year
                        ' needs a new branch here, or it stays on IS2026.
                        If System.DateTime.Compare(Today, CDate("01.01.2008")) >= 0 And System.DateTime.Compare(Today, CDate("01.01.2009")) < 0 Then
                            InsuranceSystem = Norsk.OpusNInsuranceSystem.IS2008
                            Norsk.FillcboNODekning(cboDekning, Norsk.OpusNInsuranceSystem.IS2008)
                        ElseIf System.DateTime.Compare(Today, CDate("01.01.2009")) >= 0 And System.DateTime.Compare(Today, CDate("01.01.2010")) < 0 Then
                            InsuranceSystem = Norsk.OpusNInsuranceSystem.IS2009
                            Norsk.FillcboNODekning(cboDekning, Norsk.OpusNInsuranceSystem.IS2009)
                        ElseIf System.DateTime.Compare(Today, CDate("01.01.2010")) >= 0 And System.DateTime.Compare(Today, CDate("01.01.2011")) < 0 Then
                            InsuranceSystem = Norsk.OpusNInsuranceSystem.IS2010
                            Norsk.FillcboNODekning(cboDekning, Norsk.OpusNInsuranceSystem.IS2010)
                        ElseIf System.DateTime.Compare(Today, CDate("01.01.2011")) >= 0 And System.DateTime.Compare(Today, CDate("01.01.2012")) < 0 Then
                            InsuranceSystem = Norsk.OpusNInsuranceSystem.IS2011
                            Norsk.FillcboNODekning(cboDekning, Norsk.OpusNInsuranceSystem.IS2011)
                        ElseIf System.DateTime.Compare(Today, CDate("01.01.2012")) >= 0 And System.DateTime.Compare(Today, CDate("01.01.2013")) < 0 Then
                            InsuranceSystem = Norsk.OpusNInsuranceSystem.IS2012
                            Norsk.FillcboNODekning(cboDekning, Norsk.OpusNInsuranceSystem.IS2012)
                        ElseIf System.DateTime.Compare(Today, CDate("01.01.2013")) >= 0 And System.DateTime.Compare(Today, CDate("01.01.2014")) < 0 Then
                            InsuranceSystem = Norsk.OpusNInsuranceSystem.IS2013
                            Norsk.FillcboNODekning(cboDekning, Norsk.OpusNInsuranceSystem.IS2013)
                        ElseIf System.DateTime.Compare(Today, CDate("01.01.2014")) >= 0 And System.DateTime.Compare(Today, CDate("01.01.2015")) < 0 Then
                            InsuranceSystem = Norsk.OpusNInsuranceSystem.IS2014
                            Norsk.FillcboNODekning(cboDekning, Norsk.OpusNInsuranceSystem.IS2014)
                        ElseIf System.DateTime.Compare(Today, CDate("01.01.2015")) >= 0 And System.DateTime.Compare(Today, CDate("01.01.2016")) < 0 Then
                            InsuranceSystem = Norsk.OpusNInsuranceSystem.IS2015
                            Norsk.FillcboNODekning(cboDekning, Norsk.OpusNInsuranceSystem.IS2015)
                        ElseIf System.DateTime.Compare(Today, CDate("01.01.2016")) >= 0 And System.DateTime.Compare(Today, CDate("01.01.2017")) < 0 Then
                            InsuranceSystem = Norsk.OpusNInsuranceSystem.IS2016
                            Norsk.FillcboNODekning(cboDekning, Norsk.OpusNInsuranceSystem.IS2016)
                        ElseIf System.DateTime.Compare(Today, CDate("01.01.2017")) >= 0 And System.DateTime.Compare(Today, CDate("01.01.2018")) < 0 Then
                            InsuranceSystem = Norsk.OpusNInsuranceSystem.IS2017
                            Norsk.FillcboNODekning(cboDekning, Norsk.OpusNInsuranceSystem.IS2017)
                        ElseIf System.DateTime.Compare(Today, CDate("01.01.2018")) >= 0 And System.DateTime.Compare(Today, CDate("01.01.2019")) < 0 Then
                            InsuranceSystem = Norsk.OpusNInsuranceSystem.IS2018
                            Norsk.FillcboNODekning(cboDekning, Norsk.OpusNInsuranceSystem.IS2018)
                        ElseIf System.DateTime.Compare(Today, CDate("01.01.2019")) >= 0 And System.DateTime.Compare(Today, CDate("01.01.2020")) < 0 Then
                            InsuranceSystem = Norsk.OpusNInsuranceSystem.IS2019
                            Norsk.FillcboNODekning(cboDekning, Norsk.OpusNInsuranceSystem.IS2019)
                        ElseIf System.DateTime.Compare(Today, CDate("01.01.2020")) >= 0 And System.DateTime.Compare(Today, CDate("01.01.2021")) < 0 Then
                            InsuranceSystem = Norsk.OpusNInsuranceSystem.IS2020
                            Norsk.FillcboNODekning(cboDekning, Norsk.OpusNInsuranceSystem.IS2020)
                        ElseIf System.DateTime.Compare(Today, CDate("01.01.2021")) >= 0 And System.DateTime.Compare(Today, CDate("01.01.2022")) < 0 Then
                            InsuranceSystem = Norsk.OpusNInsuranceSystem.IS2021
                            Norsk.FillcboNODekning(cboDekning, Norsk.OpusNInsuranceSystem.IS2021)
                        ElseIf System.DateTime.Compare(Today, CDate("01.01.2022")) >= 0 And System.DateTime.Compare(Today, CDate("01.01.2023")) < 0 Then
                            InsuranceSystem = Norsk.OpusNInsuranceSystem.IS2022
                            Norsk.FillcboNODekning(cboDekning, Norsk.OpusNInsuranceSystem.IS2022)
                        ElseIf System.DateTime.Compare(Today, CDate("01.01.2023")) >= 0 And System.DateTime.Compare(Today, CDate("01.01.2024")) < 0 Then
                            InsuranceSystem = Norsk.OpusNInsuranceSystem.IS2023
                            Norsk.FillcboNODekning(cboDekning, Norsk.OpusNInsuranceSystem.IS2023)
                        ElseIf System.DateTime.Compare(Today, CDate("01.01.2024")) >= 0 And System.DateTime.Compare(Today, CDate("01.01.2025")) < 0 Then
                            InsuranceSystem = Norsk.OpusNInsuranceSystem.IS2024
                            Norsk.FillcboNODekning(cboDekning, Norsk.OpusNInsuranceSystem.IS2024)
                        ElseIf System.DateTime.Compare(Today, CDate("01.01.2025")) >= 0 And System.DateTime.Compare(Today, CDate("01.01.2026")) < 0 Then
                            InsuranceSystem = Norsk.OpusNInsuranceSystem.IS2025
                            Norsk.FillcboNODekning(cboDekning, Norsk.OpusNInsuranceSystem.IS2025)
                        ElseIf System.DateTime.Compare(Today, CDate("01.01.2026")) >= 0 Then
                            InsuranceSystem = Norsk.OpusNInsuranceSystem.IS2026
                            Norsk.FillcboNODekning(cboDekning, Norsk.OpusNInsuranceSystem.IS2026)
                        Else
                            InsuranceSystem = Norsk.OpusNInsuranceSystem.IS2026
                            Norsk.FillcboNODekning(cboDekning, Norsk.OpusNInsuranceSystem.IS2026)
                        End If

                        ' chkNoArbTid is hidden for every insurance system from 200801 up. The
                        ' InsuranceSystem check further down repeats this for OpusLang 0.
                        If InsuranceSystem >= 200801 Then
                            chkNoArbTid.Checked = False
                            chkNoArbTid.Visible = False
                        End If


                        If GrpMain = "U" Or GrpMain = "P" Then
                            Select Case GrpCode
                                Case 27500, 29397
                                    frame.Visible = False
                                    Me.m_bTekniker = True
                                    chkBrukFulltHon.Visible = True
                                    chkBrukFulltHon.CheckState = System.Windows.Forms.CheckState.Checked
                            End Select

                            VisNoTrRef(False)

                            If GrpCode <> 29500 Then
                                fraNoTrygdRef.Visible = True
                            End If

                            If objWkr.KjOrt Then
                                chkTilleggSpesialist.CheckState = System.Windows.Forms.CheckState.Checked
                                ' Index 2 requires the list filled by FillcboNTimeTillegg above to
                                ' hold at least three items.
                                cboTimeTillegg.SelectedIndex = 2
                            End If

                            If GrpMain = "U" OrElse GrpMain = "P" Then
                                VisRegBehTid()
                            End If

                            '*******************************
                            'Frikortfeature ...
                            If objPas.Refusjon = 0 Then
                                ' If no item's ItemData equals objPas.Refusjon, the loop below
                                ' selects nothing and index 0, set when the list was filled,
                                ' stays.
                                cboRefOrto.SelectedIndex = 0
                            Else
                                For i = 0 To cboRefOrto.Items.Count - 1
                                    If VB6.GetItemData(cboRefOrto, i) = objPas.Refusjon Then
                                        cboRefOrto.SelectedIndex = i
                                        Exit For
                                    End If
                                Next i
                            End If
                            'Frikort for selskapet
                            Dim strFrikDato As String
                            ' An empty string means the patient has no free card. The date is
                            ' shown in the text either way, but the box is checked only when it
                            ' falls in the current year.
                            strFrikDato = Norsk.PasHarFrikort()
                            If strFrikDato <> "" Then
                                chkFrikort.Text = "Frikort - " & strFrikDato
                                If Year(strFrikDato) = Year(Now) Then
                                    chkFrikort.CheckState = System.Windows.Forms.CheckState.Checked
                                End If
                            End If

                            ' The order of these moves matters. lblPat/txtPat take the old DKSFU
                            ' position first, then DKSFU takes the old DKdanmark position, and
                            ' only then does DKdanmark move left. Running them in another order
                            ' would stack two controls on the same spot.
                            lblPat.Left = lblDKSFU.Left
                            txtPat.Left = txtDKSFU.Left
                            txtPat.BackColor = txtDKSFU.BackColor
                            txtPat.ReadOnly = True

                            lblDKSFU.Left = lblDKdanmark.Left
                            txtDKSFU.Left = txtDKdanmark.Left
                            txtDKSFU.TextAlign = txtPat.TextAlign

                            ' This moves the control 900 twips left, going through twips so the
                            ' offset scales with the screen's twips per pixel. At 96 DPI that is
                            ' 60 pixels.
                            lblDKdanmark.Left = VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(lblDKdanmark.Left) - 900)
                            txtDKdanmark.Left = VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(txtDKdanmark.Left) - 900)
                            txtDKdanmark.TextAlign = txtPat.TextAlign
                            lblPat.Visible = True
                            txtPat.Visible = True
                            lblDKSFU.Visible = True
                            txtDKSFU.Visible = True
                            lblDKdanmark.Visible = True
                            txtDKdanmark.Visible = True
                            ' These positions are computed from lblDKdanmark after its move above,
                            ' so they must stay after it. Moms sits left of DKdanmark and
                            ' TandTeknik left of Moms, with a 5 pixel gap each time.
                            lblMoms.Left = lblDKdanmark.Left - txtMoms.Width - 5
                            txtMoms.Left = lblMoms.Left
                            txtTandTeknik.Left = txtMoms.Left - txtTandTeknik.Width - 5
                            lblTandTeknik.Left = txtTandTeknik.Left - 74
                        End If
                    Case 1
                        ' Both frames shift 30 pixels right.
                        frame.Left += 30
                        frameEndo.Left += 30
                        ' 3300 twips, which is 220 pixels at 96 DPI.
                        DebiteringsFrame.Top = VB6.TwipsToPixelsY(3300)

                        txtDKdanmark.Visible = True
                        lblDKdanmark.Visible = True
                        lblDKSFU.Visible = True
                        txtDKSFU.Visible = True

                        lstHon.Width = VB6.TwipsToPixelsX(3300)
                        If objNet.Utg1 = 4 Then
                            chkTVR99.CheckState = System.Windows.Forms.CheckState.Checked
                        End If
                        If GrpMain = "U" OrElse GrpMain = "P" Then
                            ShowDebit()
                        End If

                        chkGaranti.Visible = True
                        chkPasient100.Visible = True
                        chkFK100.Visible = True
                        chkBarn.Visible = True
                        chkAb.Visible = True
                        chkAb.Enabled = False
                        chk65.Visible = True
                        If GrpMain = "U" OrElse GrpMain = "P" Then
                            chkTVR99.Visible = True
                        End If
                        'Temporary assignement ....DOES NO TAKE IN CONSIDERATION THAT THE PATIENT SHOULD BE VISIBLE.

                        Dim sweKat As Short
                        ' The category is derived from today's date only.
                        sweKat = Svensk.TVRFordelningsKategori(Today)

                        Select Case sweKat
                            ' intChecked records which TVR level was applied: 1 for levels 0 and
                            ' 1, then 3, 4, 5, 2, 7 for AID, and 6 for 65 and older at level 1.
                            Case 0, 1 'Level 1-2
                                intChecked = 1 'do nothing just not display the blue text.

                            Case 3 'Level 3 Funksjonshemming
                                intChecked = 3 'do nothing Just display the blue text.
                                ' The box is checked only when it is enabled, but the green colour
                                ' is applied in any case. This marks the level suggested by the
                                ' date even when the user cannot change it.
                                If chkFK100.Enabled Then
                                    chkFK100.CheckState = System.Windows.Forms.CheckState.Checked
                                End If
                                chkFK100.ForeColor = System.Drawing.ColorTranslator.FromOle(CInt(strGreen))

                            Case 4 'Level 4 Barnflink
                                intChecked = 4
                                If chkBarn.Enabled Then
                                    chkBarn.CheckState = System.Windows.Forms.CheckState.Checked
                                End If
                                chkBarn.ForeColor = System.Drawing.ColorTranslator.FromOle(CInt(strGreen))
                            Case 5 'påbyggnadsflink
                                intChecked = 5
                                If chkPar9.Enabled Then
                                    chkPar9.CheckState = System.Windows.Forms.CheckState.Checked
                                End If
                                chkPar9.ForeColor = System.Drawing.ColorTranslator.FromOle(CInt(strGreen))

                            Case 2
                                'Assign manuellt the cbox
                                If objPas.AID Then
                                    intChecked = 7 'Patient with AID should be handled in a Special manner
                                    If chkAb.Enabled Then
                                        chkAb.CheckState = System.Windows.Forms.CheckState.Checked
                                    End If
                                    chkAb.ForeColor = System.Drawing.ColorTranslator.FromOle(CInt(strGreen))
                                Else
                                    optTVR2008Patient.Checked = True
                                    intChecked = 2
                                    If chkPasient100.Enabled Then
                                        chkPasient100.CheckState = System.Windows.Forms.CheckState.Checked
                                    End If
                                    chkPasient100.ForeColor = System.Drawing.ColorTranslator.FromOle(CInt(strGreen))
                                End If
                        End Select
                        'Age denenke ... the person is 65 and older
                        If DateDiff(DateInterval.Day, Today, DateAdd(DateInterval.Year, 65, DataKonv.MakeDate(CStr(Year(objPas.PasFDato)), "01", "01"))) < 0 Then
                            If sweKat = 1 Then 'Level 1 must be checked as well
                                intChecked = 6
                                If chk65.Enabled Then
                                    chk65.CheckState = System.Windows.Forms.CheckState.Checked
                                End If
                                chk65.ForeColor = System.Drawing.ColorTranslator.FromOle(CInt(strGreen))
                            Else
                                chk65.Font = VB6.FontChangeBold(chk65.Font, True)
                                chk65.ForeColor = Color.Blue
                            End If
                        End If
                        ' Lets queued window messages run before setup continues. Any handler
                        ' fired here runs while bStartup is still True.
                        System.Windows.Forms.Application.DoEvents()
                    Case 2
                        fraDKdanmark.Visible = True
                        fraDKFordeling.Visible = True
                        txtDKdanmark.Visible = True
                        lblDKdanmark.Visible = True
                        lblDKSFU.Visible = True
                        txtDKSFU.Visible = True
                        lblPat.Visible = True
                        txtPat.Visible = True

                        lbl2.Left = lblDKSFU.Left
                        tBel.Left = txtDKSFU.Left

                        lblDKSFU.Left = lblDKdanmark.Left
                        txtDKSFU.Left = txtDKdanmark.Left

                        lblDKdanmark.Left = VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(lblDKdanmark.Left) - 900)
                        txtDKdanmark.Left = VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(txtDKdanmark.Left) - 900)
                        cboTimeDeb.Width = VB6.TwipsToPixelsX(4000)
                    Case 3
                        JOURNAL1.FillCboOpeningHours(cboOpeningHours, True)
                        chkAmountOnlyOnce.Height = VB6.TwipsToPixelsY(400)
                        lTakst.Width = VB6.TwipsToPixelsX(2100)
                        TakstVerdiL.Width = VB6.TwipsToPixelsX(1400)
                        ' Right-aligns TakstVerdiL with lTakst. The left edge is lTakst.Left +
                        ' 2100 - 1400, that is lTakst.Left + 700 twips.
                        TakstVerdiL.Left = VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(lTakst.Left) + VB6.PixelsToTwipsX(lTakst.Width) - VB6.PixelsToTwipsX(TakstVerdiL.Width))
                        lTn.Width = VB6.TwipsToPixelsX(2100)
                        cboTn.Width = VB6.TwipsToPixelsX(1400)
                        ' Same right alignment for cboTn: lTn.Left + 700 twips.
                        cboTn.Left = VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(lTn.Left) + VB6.PixelsToTwipsX(lTn.Width) - VB6.PixelsToTwipsX(cboTn.Width))
                        If GrpCode <> 12700 AndAlso GrpCode <> 29500 Then
                            fraFiKela.Visible = True
                        End If
                        lblDKSFU.Visible = True
                        txtDKSFU.Visible = True

                        lstHon.Width = VB6.TwipsToPixelsX(3300)

                        If GrpMain = "U" OrElse GrpMain = "P" Then
                            ShowDebit()
                        End If
                        ShowSpecialist()
                    Case 4
                        ' This width is set in pixels directly, unlike the twips conversions used
                        ' elsewhere in this method.
                        cboJaw.Width = 148

                        ' Same rule as for OpusLang 0, but it uses chkDirekteIs. If the employee
                        ' handles insurance, the box is also locked.
                        If objWkr.PatDealsWithInsurance = False And objPas.HandleInsurance = Norsk.OpusFalseTrue.OpusFalse Then
                            m_bDirekte = True
                            chkDirekteIs.CheckState = System.Windows.Forms.CheckState.Checked
                        Else
                            If objWkr.PatDealsWithInsurance Then
                                chkDirekteIs.Enabled = False
                            End If
                        End If
                        '***************************************
                        'initialisere trygderegler for pasientens sikringstype (fra PAsient:
                        FillcboIsRef(cboRefIs)
                        ' The list must be filled before the patient's insurance type can be
                        ' selected in it.
                        SelectItemInCboRefIs(objPas.SikringsType1)
                        FillcboIsDekning(cboDekningIs)

                        If GrpMain = "U" Or GrpMain = "P" Then
                            VisIsTrRef(False)
                            fraIsTrygdRef.Visible = True

                            If objWkr.KjOrt Then
                                chkTilleggSpesialist.CheckState = System.Windows.Forms.CheckState.Checked
                            End If

                            ' Unlike the other branches, only GrpMain "U" calls VisRegBehTid here.
                            If GrpMain = "U" Then
                                VisRegBehTid()
                            End If

                            lblPat.Left = lblDKSFU.Left
                            txtPat.Left = txtDKSFU.Left
                            txtPat.BackColor = txtDKSFU.BackColor
                            txtPat.ReadOnly = True

                            lblDKSFU.Left = lblDKdanmark.Left
                            txtDKSFU.Left = txtDKdanmark.Left
                            txtDKSFU.TextAlign = txtPat.TextAlign

                            lblDKdanmark.Left = VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(lblDKdanmark.Left) - 900)
                            txtDKdanmark.Left = VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(txtDKdanmark.Left) - 900)
                            txtDKdanmark.TextAlign = txtPat.TextAlign
                            lblPat.Visible = True
                            txtPat.Visible = True
                            lblDKSFU.Visible = True
                            txtDKSFU.Visible = True
                            lblDKdanmark.Visible = True
                            txtDKdanmark.Visible = True
                        End If

                End Select

                cboAntall.Items.Clear()
                ' Quantities 1 to 99, and index 0 selects 1.
                For i = 1 To 99
                    cboAntall.Items.Add(CStr(i))
                Next i
                cboAntall.SelectedIndex = 0
                ShowToothTechnique()

                SetDebit() 'Viser debitering  NB! Skal velges riktig debitering
                ShowInvoiced() 'Vise faktureringsopsjoner
                'For all groups that display Periodontal values
                If GrpCode = 25500 Or GrpCode = 29330 Then
                    chk(0).Visible = True
                    If objWkr.KjOrt Then
                        chk(0).Text = LoadResString(3244) 'grober
                    Else
                        chk(0).Text = LoadResString(3196) 'dypere enn 6 mm
                    End If

                    chk(1).Visible = True
                    chk(1).Text = LoadResString(3197) 'Periodontal Co18
                    chk(2).Visible = True
                    chk(2).Text = LoadResString(3235) 'Periodontal Co18
                ElseIf GrpCode = 25200 And GrpMain = "U" And objNet.Utg1 = 4 Then
                    chk(1).Visible = True
                    chk(1).Text = LoadResString(3249) ' tvr99
                ElseIf GrpCode = 24000 And GrpMain = "U" Then
                    chk(0).Visible = True
                    chk(0).Text = LoadResString(3198) ' NUP
                    chk(1).Visible = True
                    chk(1).Text = LoadResString(3249) ' tvr99
                    chk(2).Visible = True
                    chk(2).Text = LoadResString(3196) ' dypere
                    If objNet.Utg1 = 5 Or objNet.Utg1 = 6 Or objNet.Utg1 = 2 Or objNet.Utg1 = 1 Then
                        chk(3).Visible = True
                        chk(3).Text = LoadResString(3271) ' Ortodondi 1 trinn
                    End If
                ElseIf GrpCode = 24000 And GrpMain = "P" Then
                    If objNet.Utg1 = 5 Or objNet.Utg1 = 6 Or objNet.Utg1 = 2 Or objNet.Utg1 = 1 Then
                        chk(3).Visible = True
                        chk(3).Text = LoadResString(3271) ' Ortodondi 1 trinn
                    End If
                ElseIf GrpCode = 25000 And Svensk.GlbsJrVisning = "U" Then
                    'Revision of option for DK not yet finished.
                    chk(1).Visible = True
                    chk(1).Text = LoadResString(3249) ' tvr99
                    chk(2).Visible = True
                    chk(2).Text = LoadResString(9477) ' Tannstörning

                    ' chk(2) can only be used while TnValgt is set.
                    If Not TnValgt Then chk(2).Enabled = False Else chk(2).Enabled = True
                    If OPUS.Global.OpusGlobal.Instance().App.Country = CType(4, Main.OpusCountry) Then

                        chk(3).Visible = True
                        chk(3).Text = OPUS.UI.Main.Properties.Resources.Event_FluorineCoating
                    End If
                ElseIf GrpCode = 12400 Or GrpCode = 12401 Or GrpCode = 12402 Or GrpCode = 12403 Then
                    'alle endo gruppene

                    If GetSetting("Opus", "Endo", "Auto", "true") Then
                        chk(0).CheckState = System.Windows.Forms.CheckState.Checked
                    End If

                ElseIf GrpCode >= 11000 And GrpCode <= 11006 Then
                    'Revision of option for DK not yet finished.
                    chk(1).Visible = True
                    chk(1).Text = LoadResString(9477) ' Tannstörning
                ElseIf GrpCode = 29400 And Svensk.GlbsJrVisning = "U" Then
                    chk(0).Visible = True
                    chk(0).Text = LoadResString(3199) 'tvr99
                    frameEndo.Visible = True
                    ' AndAlso keeps the array lookup from running when GLBLongEndo is 0 or less.
                    ' The array is indexed by the current record's Tann value, and -1 there means
                    ' nothing is set yet for that tooth.
                    If GLBLongEndo > 0 AndAlso _arrSelectedToothSurfaceIndex(objJr.rs.Fields("Tann").Value) = -1 Then
                        _arrSelectedToothSurfaceIndex(objJr.rs.Fields("Tann").Value) = 245760
                    End If
                    ' Scans two-digit tooth numbers 11 to 88 and uses only the first one with a
                    ' positive value, because of the Exit For below. An index in the range that
                    ' matches none of the lists, such as 19, still ends the scan and leaves the
                    ' default channel labels. Channel controls are only ever made visible here,
                    ' never hidden.
                    For i = 11 To 88
                        If _arrSelectedToothSurfaceIndex(i) > 0 Then
                            If i = 23 Or i = 22 Or i = 21 Or i = 13 Or i = 12 Or i = 11 Or i = 63 Or i = 62 Or i = 61 Or i = 53 Or i = 52 Or i = 51 Then
                                'if tooth=1 channel then only "centre channel must be shown ex "P"
                                lKanal0.Text = LoadResString(3200) '"C"
                            ElseIf i = 24 Or i = 25 Or i = 14 Or i = 15 Or i = 64 Or i = 65 Or i = 54 Or i = 55 Then
                                '2 channels
                                lKanal0.Text = LoadResString(3200) '"C"
                                lKanal1.Visible = True
                                lKanal1.Text = "B"
                                tLengde1.Visible = True
                                tReamer1.Visible = True
                                tRef1.Visible = True
                                lKanal2.Visible = True
                                lKanal2.Text = "P"
                                tLengde2.Visible = True
                                tReamer2.Visible = True
                                tRef2.Visible = True
                            ElseIf i = 16 Or i = 17 Or i = 18 Or i = 26 Or i = 27 Or i = 28 Or i = 56 Or i = 57 Or i = 58 Or i = 66 Or i = 67 Or i = 68 Then
                                '5 kanaler
                                lKanal0.Text = "MB"
                                lKanal1.Visible = True
                                lKanal1.Text = "MB2"
                                tLengde1.Visible = True
                                tReamer1.Visible = True
                                tRef1.Visible = True
                                lKanal2.Visible = True
                                lKanal2.Text = "DB"
                                tLengde2.Visible = True
                                tReamer2.Visible = True
                                tRef2.Visible = True
                                lKanal3.Visible = True
                                lKanal3.Text = "P"
                                tLengde3.Visible = True
                                tReamer3.Visible = True
                                tRef3.Visible = True
                                lKanal4.Visible = True
                                lKanal4.Text = "B"
                                tLengde4.Visible = True
                                tReamer4.Visible = True
                                tRef4.Visible = True
                                lKanal5.Visible = True
                                lKanal5.Text = LoadResString(3200) '"C"
                                tLengde5.Visible = True
                                tReamer5.Visible = True
                                tRef5.Visible = True
                            ElseIf i = 31 Or i = 32 Or i = 41 Or i = 42 Or i = 71 Or i = 72 Or i = 81 Or i = 82 Then
                                '2 channel
                                lKanal0.Text = LoadResString(3200) '"C"
                                lKanal1.Visible = True
                                lKanal1.Text = "B"
                                tLengde1.Visible = True
                                tReamer1.Visible = True
                                tRef1.Visible = True
                                lKanal2.Visible = True
                                lKanal2.Text = "L"
                                tLengde2.Visible = True
                                tReamer2.Visible = True
                                tRef2.Visible = True
                            ElseIf i = 33 Or i = 34 Or i = 35 Or i = 43 Or i = 44 Or i = 45 Or i = 73 Or i = 74 Or i = 75 Or i = 83 Or i = 84 Or i = 85 Then
                                '3 channel
                                'Vanlig måte er "Venstre" (L) og "Høyre" (R)

                                lKanal0.Text = LoadResString(3200) '"C"
                                lKanal1.Visible = True
                                lKanal1.Text = "L"
                                tLengde1.Visible = True
                                tReamer1.Visible = True
                                tRef1.Visible = True
                                lKanal2.Visible = True
                                lKanal2.Text = "B"
                                tLengde2.Visible = True
                                tReamer2.Visible = True
                                tRef2.Visible = True
                            ElseIf i = 36 Or i = 37 Or i = 38 Or i = 46 Or i = 47 Or i = 48 Or i = 76 Or i = 77 Or i = 78 Or i = 86 Or i = 87 Or i = 88 Then
                                '4 Channels
                                lKanal0.Text = "MB"
                                lKanal1.Visible = True
                                lKanal1.Text = "ML"
                                tLengde1.Visible = True
                                tReamer1.Visible = True
                                tRef1.Visible = True
                                lKanal2.Visible = True
                                lKanal2.Text = "D"
                                tLengde2.Visible = True
                                tReamer2.Visible = True
                                tRef2.Visible = True
                                lKanal3.Visible = True
                                lKanal3.Text = "DB"
                                tLengde3.Visible = True
                                tReamer3.Visible = True
                                tRef3.Visible = True
                                lKanal4.Visible = True
                                lKanal4.Text = "DL"
                                tLengde4.Visible = True
                                tReamer4.Visible = True
                                tRef4.Visible = True
                                lKanal5.Visible = True
                                lKanal5.Text = "M"
                                tLengde5.Visible = True
                                tReamer5.Visible = True
                                tRef5.Visible = True
                                lKanal6.Visible = True
                                lKanal6.Text = LoadResString(3200) '"C"
                                tLengde6.Visible = True
                                tReamer6.Visible = True
                                tRef6.Visible = True

                            End If
                            Exit For
                        End If
                    Next i
                ElseIf GrpCode = 27000 Then
                    If GrpMain = "U" Then
                        chk(1).Visible = True
                        chk(1).Text = LoadResString(3249) ' tvr99
                    End If
                    If GrpMain = "P" Then
                        pbRegbilde.Visible = False
                    Else
                        pbRegbilde.Visible = True
                    End If

                    pbRegbilde.Text = LoadResString(3201)

                    ' The button stays visible but is disabled when PerioExists reports an entry
                    ' for this patient today.
                    If PerioExists(GLBPID, Today) Then
                        pbRegbilde.Enabled = False
                    End If
                    'Periocase

                ElseIf GrpCode = 12200 And (objNet.Utg1 = 2 Or OpusLang = 1) Then
                    pbRegbilde.Visible = True
                    pbRegbilde.Text = LoadResString(3201)
                ElseIf GrpCode = 22800 Then
                    HonFrame.Enabled = False
                ElseIf GrpCode = 22100 Or GrpCode = 29392 Then
                    pbRegbilde.Visible = True
                    pbRegbilde.Text = LoadResString(3201)
                ElseIf GrpCode = 22803 Or GrpCode = 22806 Then
                    pbRegbilde.Visible = True
                    pbRegbilde.Text = LoadResString(3201)

                ElseIf GrpCode = 28000 Then
                    frame.Visible = True
                    KodeOpt(0).Text = LoadResString(3202)
                    KodeOpt(1).Text = LoadResString(3203)
                    KodeOpt(2).Visible = True
                    KodeOpt(2).Text = LoadResString(3204)
                    KodeOpt(3).Visible = True
                    KodeOpt(3).Text = LoadResString(3205) '''***Bytte ut pga endring etter utprøving
                    ' KodeOpt(4) takes KodeOpt(5)'s position first. KodeOpt(5) is then placed 15
                    ' pixels below KodeOpt(3), so these two lines must stay in this order.
                    KodeOpt(4).Top = KodeOpt(5).Top
                    KodeOpt(5).Top = KodeOpt(3).Top + 15

                    KodeOpt(4).Visible = True
                    KodeOpt(4).Text = LoadResString(3206) '***Bytte ut pga endring etter utprøving

                    KodeOpt(5).Visible = True
                    KodeOpt(5).Text = LoadResString(3207) '***Bytte ut pga endring etter utprøving
                    If OpusLang <> 1 AndAlso OPUS.Global.OpusGlobal.Instance().App.MajorType = Main.MajorApplicationType.Dental Then
                        KodeOpt(4).Checked = True
                    End If

                ElseIf GrpCode = 25200 And OpusLang = 1 Then
                    chkPasient100.CheckState = System.Windows.Forms.CheckState.Checked
                    ShowMVA(True)
                    chk99.Visible = True
                    chkPar9.Visible = False
                ElseIf GrpCode = 10300 Then
                    frame.Visible = True
                    KodeOpt(0).Text = LoadResString(3202)
                    KodeOpt(1).Text = LoadResString(3203)
                    KodeOpt(2).Visible = True
                    KodeOpt(2).Text = LoadResString(3204)
                    KodeOpt(3).Visible = True
                    KodeOpt(3).Text = LoadResString(3205)
                    KodeOpt(4).Visible = True ' true... ved endring etter utpröving
                    KodeOpt(4).Text = LoadResString(3207)
                    KodeOpt(5).Visible = True
                    KodeOpt(5).Text = LoadResString(3208)
                    Dim top_temp As Integer
                    ' Swaps the vertical positions of KodeOpt(6) and KodeOpt(7) through top_temp.
                    top_temp = KodeOpt(6).Top
                    KodeOpt(6).Top = KodeOpt(7).Top ' Ved endring etter utpörving flyttas plats på kodoptions
                    KodeOpt(7).Top = top_temp
                    KodeOpt(6).Visible = True : KodeOpt(6).Text = LoadResString(3209)
                    KodeOpt(7).Visible = True : KodeOpt(7).Text = LoadResString(3210)

                    ' KodeOpt(6) is the default choice except when OpusLang is 1 and Utg1 is 6.
                    If Not (OpusLang = 1 And objNet.Utg1 = 6) Then
                        KodeOpt(6).Checked = True
                    End If
                ElseIf GrpCode = 22100 Then
                    pbRegbilde.Visible = True
                    If objNet.Utg1 = 2 Then
                        frame.Visible = True

                        KodeOpt(0).Text = LoadResString(3211)
                        KodeOpt(1).Text = LoadResString(3212)
                        KodeOpt(2).Visible = True
                        KodeOpt(2).Text = LoadResString(3213)
                        KodeOpt(3).Visible = True
                        KodeOpt(3).Text = LoadResString(3214)
                        KodeOpt(4).Visible = True
                        KodeOpt(4).Text = LoadResString(3215)
                        KodeOpt(5).Visible = True
                        KodeOpt(5).Text = LoadResString(3216)
                        KodeOpt(6).Visible = True
                        KodeOpt(6).Text = LoadResString(3217)

                    End If

                ElseIf GrpCode = 32100 Then
                    pbRegbilde.Visible = True
                    pbRegbilde.Text = LoadResString(3201)
                    If objNet.Utg1 = 2 Then

                        KodeOpt(0).Text = LoadResString(3211)
                        KodeOpt(1).Text = LoadResString(3212)
                        KodeOpt(2).Visible = True
                        KodeOpt(2).Text = LoadResString(3213)
                        KodeOpt(3).Visible = True
                        KodeOpt(3).Text = LoadResString(3214)
                        KodeOpt(4).Visible = True
                        KodeOpt(4).Text = LoadResString(3215)
                        KodeOpt(5).Visible = True
                        KodeOpt(5).Text = LoadResString(3216)
                        KodeOpt(6).Visible = True
                        KodeOpt(6).Text = LoadResString(3217)

                    End If
                ElseIf GrpCode = 29210 Then
                    pbRegbilde.Visible = True
                    pbRegbilde.Text = LoadResString(3201)
                ElseIf GrpCode = 29220 Then
                    pbRegbilde.Visible = True
                    pbRegbilde.Text = LoadResString(3201)
                ElseIf GrpCode = 29230 Then
                    pbRegbilde.Visible = True
                    pbRegbilde.Text = LoadResString(3201)
                ElseIf GrpCode = 29240 Then
                    pbRegbilde.Visible = True
                    pbRegbilde.Text = LoadResString(3201)
                ElseIf GrpCode = 29250 Then
                    pbRegbilde.Visible = True
                    pbRegbilde.Text = LoadResString(3201)
                ElseIf GrpCode = 29260 Then
                    pbRegbilde.Visible = True
                    pbRegbilde.Text = LoadResString(3201)
                ElseIf GrpCode = 29270 Then
                    pbRegbilde.Visible = True
                    pbRegbilde.Text = LoadResString(3201)
                ElseIf GrpCode = 29399 Then
                    pbRegbilde.Visible = True
                    pbRegbilde.Text = LoadResString(3201)
                End If

                If GrpMain = "P" Or GrpMain = "U" Then

                    ' Precedence: the employee's own fee (EgenTakst) comes first, then KjOrt, then
                    ' the patient's age or group.
                    If objWkr.EgenTakst = True Then
                        optPriceType4.Checked = True
                    ElseIf objWkr.KjOrt Then
                        optPriceType2.Checked = True
                    Else
                        Dim patAge As Long
                        'Marker prisgruppen ut fra pasientens alder
                        patAge = DateDiff(DateInterval.Year, objPas.PasFDato, Today)

                        If OpusLang = 0 And patAge <= 18 Then
                            optPriceType4.Checked = True
                        ElseIf objNet.Utg1 = 2 Then
                            Dim strTmp As String

                            ' An empty group falls back to price type 2. Left() is used for the
                            ' two-letter prefixes. Substring is safe only because the string was
                            ' checked as non-empty.
                            strTmp = objPas.GetGruppe(objPas.PasFDato, Today)
                            If strTmp <> "" Then
                                If Microsoft.VisualBasic.Left(strTmp, 2) = "A1" Then
                                    optPriceType4.Checked = True
                                ElseIf Microsoft.VisualBasic.Left(strTmp, 2) = "A2" Then
                                    optPriceType4.Checked = True
                                ElseIf Microsoft.VisualBasic.Left(strTmp, 1) = "B" Then
                                    optPriceType4.Checked = True
                                ElseIf strTmp.Substring(0, 1) = "C" Then
                                    optPriceType4.Checked = True
                                ElseIf strTmp.Substring(0, 1) = "E" Then
                                    ' Expects a digit in the second place. "E3" selects price type
                                    ' 4, "E7" selects price type 2.
                                    If CInt(strTmp.Substring(1, 1)) <= 5 Then
                                        optPriceType4.Checked = True
                                    Else
                                        optPriceType2.Checked = True
                                    End If
                                Else
                                    If objNet.Utg2 = 1 Then
                                        optPriceType4.Checked = True
                                    ElseIf OPUS.Global.OpusGlobal.Instance().App.MajorType = Main.MajorApplicationType.Medical Then

                                        'Medical
                                        If strTmp.Substring(0, 1) = "D" Then
                                            optPriceType3.Checked = True

                                        ElseIf strTmp = "F" Then
                                            optPriceType4.Checked = True

                                        ElseIf strTmp.Substring(0, 1) = "G" Then
                                            If PatientGroupMatchDentalRecordSetting(strTmp) Then
                                                optPriceType2.Checked = True
                                            Else
                                                optPriceType4.Checked = True
                                            End If

                                        ElseIf strTmp.Substring(0, 1) = "T" Then
                                            If PatientGroupMatchDentalRecordSetting(strTmp) Then
                                                optPriceType2.Checked = True
                                            Else
                                                optPriceType4.Checked = True
                                            End If

                                        ElseIf strTmp.Substring(0, 1) = "V" Then
                                            optPriceType2.Checked = True

                                        Else
                                            optPriceType2.Checked = True
                                        End If
                                        '***************************************************************
                                    Else

                                        'Viewing for DENTAL users(standard)
                                        optPriceType2.Checked = True
                                    End If

                                End If
                            Else
                                optPriceType2.Checked = True
                            End If
                        Else
                            optPriceType2.Checked = True
                        End If
                    End If

                    If OpusLang = 2 Then
                        ' Values 0 and 2 both select optDKSS(2), but only 0 also checks
                        ' chkDKPat100. Values 3 and 5 share optDKSS(3). Any other value leaves
                        ' every option unset.
                        Select Case objPas.SikringsType1
                            Case 0
                                optDKSS(2).Checked = True
                                chkDKPat100.CheckState = System.Windows.Forms.CheckState.Checked
                            Case 1
                                optDKSS(1).Checked = True
                            Case 2
                                optDKSS(2).Checked = True
                            Case 3, 5
                                optDKSS(3).Checked = True
                            Case 4
                                optDKSS(4).Checked = True
                        End Select
                        '*************************************
                        Select Case objPas.SikringsType2
                            Case 1
                                optDKdanmark(1).Checked = True
                            Case 2
                                optDKdanmark(2).Checked = True
                            Case 5
                                optDKdanmark(3).Checked = True
                            ' Any SikringsType2 other than 1, 2 or 5 falls back to
                            ' optDKdanmark(0).
                            Case Else
                                optDKdanmark(0).Checked = True
                        End Select

                    ElseIf OpusLang = 3 Then
                        '***************************************
                        'initialisere sikringskoder for pasientens sikringstype (fra Pasient:
                        Select Case objPas.SikringsType1
                            ' A SikringsType1 outside 0 to 3 leaves every optFiKela option
                            ' unchecked.
                            Case 0
                                optFiKela(0).Checked = True
                            Case 1
                                optFiKela(1).Checked = True
                            Case 2
                                optFiKela(2).Checked = True
                            Case 3
                                optFiKela(3).Checked = True
                        End Select
                        If objPas.SpecialDisease Then
                            chkFiSpecDisease.CheckState = System.Windows.Forms.CheckState.Checked
                        End If
                    End If

                    ' The fee frame stays hidden for GrpCode 20450, 12700 and 29500.
                    If GrpCode <> 20450 AndAlso GrpCode <> 12700 AndAlso GrpCode <> 29500 Then
                        HonFrame.Visible = True
                    End If

                    ' The fee value is shown for every OpusLang except 0 and 4, and never for
                    ' 29500.
                    If OpusLang <> 0 AndAlso OpusLang <> 4 AndAlso GrpCode <> 29500 Then
                        TakstVerdiL.Visible = True
                        lTakst.Visible = True
                    End If

                ElseIf GrpMain = "D" Then
                    chk(0).Visible = True
                    chk(0).Text = LoadResString(3218)

                    frameTerapi.Visible = True
                    If _opusSetting.GetSettingGroup(5000)(CType(16, Main.RecordSettings)).ValueToBool() AndAlso GrpCode <> 12700 Then
                        TakstVerdiL.Visible = True
                        TakstVerdiL.BackColor = System.Drawing.Color.White
                        lTakst.Text = LoadResString(3219)
                        lTakst.Visible = True
                        pbTimetakster.Text = LoadResString(3219)
                        pbTimetakster.Visible = True
                    End If
                End If
                'Hvis det er dentaljournal - fjern nederste del med Honorar osv.
                If GrpMain = "P" And GrpCode <> 29400 Then
                    chk(0).Visible = False
                    chk(1).Visible = False
                    chk(2).Visible = False
                End If


                LoadComboBox.LoadCboTreatmentList(cboTreatmentlist, True)
                If GrpMain = "U" Or GrpMain = "P" Then
                    Dim currentInsuranceListId As Guid

                    ' From 2023 on, OpusLang 3 loads the insurance list without a current id. The
                    ' Guid.Empty branch further down then selects the last entry instead of
                    ' matching an insurance system.
                    If OpusLang = 3 Then
                        If Today.Year >= 2023 Then
                            currentInsuranceListId = Guid.Empty
                        Else
                            currentInsuranceListId = GetCurrentInsuranceList()
                        End If
                    Else
                        currentInsuranceListId = GetCurrentInsuranceList()
                    End If

                    LoadComboBox.LoadCboInsuranceList(cboInsurancelist, currentInsuranceListId)

                    If OpusLang = 1 Then

                        SetSeTVRControls()
                    ElseIf OpusLang = 0 Then
                        ' Reloads the list already filled above, then selects the first entry
                        ' whose start date equals the InsuranceSystem chosen from today's date. If
                        ' no entry matches, the selection stays as the reload left it.
                        LoadComboBox.LoadCboInsuranceList(cboInsurancelist, True)
                        For i = 0 To cboInsurancelist.Items.Count - 1
                            If Norsk.GetInsuranceListStartDate(cboInsurancelist.Items(i)(0)) = InsuranceSystem Then
                                cboInsurancelist.SelectedIndex = i
                                Exit For
                            End If
                        Next

                    ElseIf OpusLang = 3 Then
                        If currentInsuranceListId = Guid.Empty Then
                            cboInsurancelist.SelectedIndex = cboInsurancelist.Items.Count - 1
                            VisRegBehTid()
                        Else
                            LoadComboBox.LoadCboInsuranceList(cboInsurancelist, True)
                            InsuranceSystem = GetFIInsuranceListInsuranceSystem(currentInsuranceListId)

                            ' Selects the entry whose insurance system equals that of the current
                            ' list. VisRegBehTid runs only when a match is found.
                            For i = 0 To cboInsurancelist.Items.Count - 1
                                If GetFIInsuranceListInsuranceSystem(cboInsurancelist.Items(i)(0)) = InsuranceSystem Then
                                    cboInsurancelist.SelectedIndex = i
                                    VisRegBehTid()
                                    Exit For
                                End If
                            Next
                        End If
                    End If

                End If

                LoadComboBox.LoadCboPriceList(cboPricelist, True)

                ' -1 means no stored treatment list. The index must also be below the item count
                ' of cboTreatmentlist.
                If JrRegTreatmentListID <> -1 And JrRegTreatmentListID < cboTreatmentlist.Items.Count Then
                    If JrRegTreatmentListID <= cboTreatment.Items.Count Then
                        cboTreatmentlist.SelectedIndex = JrRegTreatmentListID
                    End If
                End If

                If OpusLang = 0 Then
                    ' IS2007 is listed first with an empty body, so it is matched before the ">=
                    ' 200801" case and leaves the lines visible.
                    Select Case InsuranceSystem

                        Case Norsk.OpusNInsuranceSystem.IS2007

                        Case Is >= 200801
                            Line3.Visible = False
                            Line6.Visible = False

                            chkNoArbTid.Checked = False
                            chkNoArbTid.Visible = False
                    End Select

                End If

                HentData()

                ' i is reused here as the tooth level. For 25000 and 24000 it is replaced by 3 or
                ' 1 depending on TnValgt, so those two groups always show cboTn.
                i = JOURNAL1.Tannivå(GrpCode)

                If GrpCode = 25000 Or GrpCode = 24000 Then
                    If TnValgt Then
                        i = 3
                    Else
                        i = 1
                    End If
                End If

                ' Any level above 0 shows the surface combo and its label.
                If i > 0 Then 'm.a.p. flater
                    cboTn.Visible = True
                    lTn.Visible = True
                End If

                ' Adds 24 entries, from 5 to 120 minutes in steps of 5.
                For i = 5 To 120 Step 5
                    txtMin.Items.Add(CStr(i))
                Next i

                ' bEgenTakst is only ever set True here, never reset. It mirrors the price type
                ' chosen above on first load.
                If optPriceType4.Checked = True Then
                    bEgenTakst = True
                End If
                bStartup = False
                bFormLoaded = True
            End If

            ' Runs on every call, outside the one-time setup block.
            If OPUS.Global.OpusGlobal.Instance.ActiveEmployeeHandler.DentalSurgeon And GrpCode = 24100 Then
                setTekstWindow()
            End If
            ' Runs on every call, so a stored price list index is reapplied each time the method
            ' is entered.
            If JrRegPriceListID <> -1 Then
                If JrRegPriceListID < cboPricelist.Items.Count Then
                    cboPricelist.SelectedIndex = JrRegPriceListID
                End If
            End If
            SetPermissions()

            'If the selected group is ipm-journal 24600 the agressor button will be hidden
            If GrpCode = 24600 Then HideKI()

            ' Stores the price list index as it stands after the stored selection and
            ' SetPermissions.
            _loadedPricelistIndex = cboPricelist.SelectedIndex

        Catch ex As Exception
            ' The error is reported and cleared without rethrowing, so the caller continues with a
            ' partly set up form.
            ErrMod.VisErr("frmJrLinje.LoadForm")
            Err.Clear()
        End Try

    End Sub

    ' Competing copy of the member that builds in frmJrLinje.ActivateForm.vb
    Public Sub LoadTVR2008ToothPostition()
        _dtTVR2008ToothPostition = New DataTable("Teeth")
        _dtTVR2008ToothPostition.Columns.Add("Tooth")
        _dtTVR2008ToothPostition.Columns.Add("Position")


        ' The table is left empty, with only its two columns, when the list is empty, nothing is
        ' selected, or the selected item shows resource string 322.
        If cboTn.Items.Count > 0 AndAlso cboTn.SelectedIndex >= 0 AndAlso DirectCast(cboTn.Items(cboTn.SelectedIndex), comboItemMarkedTeeth).DisplayedName <> LoadResString(322) Then
            'Fyll opp tennene på vanlig måte
            Dim Ln, Pos As Integer
            Dim s As String
            Dim dr As DataRow
            For Ln = 0 To cboTn.Items.Count - 1
                ' Each item name must contain a space; the tooth is the text before the first one.
                ' For "12 abc", Pos is 3 and s is "12".
                Pos = InStr(1, DirectCast(cboTn.Items(Ln), comboItemMarkedTeeth).Displayedname, " ", CompareMethod.Text)
                s = Mid(DirectCast(cboTn.Items(Ln), comboItemMarkedTeeth).Displayedname, 1, Pos - 1)

                dr = _dtTVR2008ToothPostition.NewRow()

                dr("Tooth") = s
                ' Position gets the same value as Tooth.
                dr("Position") = s

                _dtTVR2008ToothPostition.Rows.Add(dr)
            Next
        End If

    End Sub

    ' Competing copy of the member that builds in frmJrLinje.ActivateForm.vb
    Public Sub ActivateForm()

        ' Drawing the jaw, clearing the grid selection and VisRegBehTid run only on the first
        ' activation. The focus step below runs on every activation.
        If bLoaded = False Then
            bLoaded = True
            'Denne funksjonen viser tannbildet
            Call ShowJaw()

            ' The flag is True only while the grid selection is being cleared.
            IsLoadingNewTexts = True
            dgvTreatments.ClearSelection()
            IsLoadingNewTexts = False

            Call VisRegBehTid()
        End If

        If (GrpCode = 29400 Or GrpCode = 28300 Or GrpCode = 20450) Then
            Call tReamer0.Focus()
        End If

    End Sub

    ' Competing copy of the member that builds in frmJrLinje.ActivateForm.vb
    Private Sub PrepareForPermissions()
        _canChangePrice = PermissionProvider.HasAccess(OpusGlobal.Instance.Permission, OPUS.Main.Entity.Take_Write_Price, Permission.Create)
        _canChangePricelist = PermissionProvider.HasAccess(OpusGlobal.Instance.Permission, OPUS.Main.Entity.Take_Assign_PriceList, Permission.Create)
        ' Turning off shortcuts also turns off paste and the context menu in the price box.
        If (_canChangePrice = False) _
            Then tBel.ShortcutsEnabled = False

        ' The discount permission is read only in Norway. Elsewhere _canChangeDiscount stays False
        ' and txtDiscount is left as it is.
        If OpusGlobal.Instance.App.Country = OpusCountry.Norway Then
            _canChangeDiscount = PermissionProvider.HasAccess(OpusGlobal.Instance.Permission, Global.OPUS.Main.Entity.Take_Write_Discount, Global.OPUS.Main.Permission.Create)
            If (_canChangeDiscount = False) Then txtDiscount.ShortcutsEnabled = False
        End If
    End Sub

    ' Competing copy of the member that builds in frmJrLinje.HentData.vb
    Private Sub UpdateSio10T()
        ' Validation runs only after the form has loaded, for Sweden, in compensation-67 mode, and
        ' never while rows are being saved. The old tooltip and colour are cleared first, so a
        ' stale result never stays visible.
        If bLoaded AndAlso OpusGlobal.Instance.App.Country = Main.OpusCountry.Sweden AndAlso _isCompensation67 AndAlso Not _savingRows Then
            ToolTip1.SetToolTip(lbl2, "")
            lbl2.BackColor = Drawing.Color.Transparent
            lbl2.Refresh()

            Dim prodCode As Integer = DataKonv.IkkeNullInteger(cboTreatment.SelectedValue)
            Dim conditionCode As Integer = DataKonv.IkkeNullInteger(cboDiagnose.SelectedValue)
            Dim treatmentFee As Double = DataKonv.IkkeNullTall(tBel.Text)
            Dim calculatedFeeType = optTVR2008Compensation67.Checked

            ' If prevalidation rejects the input, nothing is sent and the label stays cleared.
            If (OPUS.BusinessLogic.Helpers.SioValidatorHelper.Prevalidation(prodCode, conditionCode, treatmentFee, calculatedFeeType, tBel.Focused)) Then
                Dim inputList As New List(Of Services.SioValidationHttpClient.TreatmentDto)
                Dim priceType = 0
                ' The high reference price counts only while its checkbox is visible. priceType is
                ' 1 for high and 0 otherwise.
                If cbUseHighRefPrice.Visible AndAlso cbUseHighRefPrice.Checked Then
                    priceType = 1
                End If

                ' With no tooth rows, one treatment is sent with Id 1 and tooth position 0.
                ' Otherwise one treatment is sent per row, with Ids 1 to n, all with the same fee
                ' and codes.
                If _dtTVR2008ToothPostition.Rows.Count = 0 Then
                    Dim treatmentDto As New Services.SioValidationHttpClient.TreatmentDto() With {.Id = 1, .ProcedureCode = prodCode.ToString(),
                        .ConditionCode = conditionCode.ToString(), .PriceType = priceType, .Fee = treatmentFee,
                         .ToothPosition = 0, .TreatmentDate = dtpBehDato.Value.ToString("yyyy-MM-dd")}
                    inputList.Add(treatmentDto)
                Else
                    Dim rowId As Integer = 0
                    For Each row As DataRow In _dtTVR2008ToothPostition.Rows
                        rowId = rowId + 1
                        Dim nToothPosition As Integer = row.Item("Tooth")
                        Dim nPosition As Integer = row.Item("Position")
                        ' The Position column takes precedence over Tooth for the position that is
                        ' sent.
                        If nToothPosition <> nPosition Then
                            nToothPosition = nPosition
                        End If
                        Dim treatmentDto As New Services.SioValidationHttpClient.TreatmentDto() With {.Id = rowId, .ProcedureCode = prodCode.ToString(),
                            .ConditionCode = conditionCode.ToString(), .PriceType = priceType, .Fee = treatmentFee,
                             .ToothPosition = nToothPosition, .TreatmentDate = dtpBehDato.Value.ToString("yyyy-MM-dd")}
                        inputList.Add(treatmentDto)

                    Next
                End If

                ' The fee box and label are disabled during the blocking call and enabled again
                ' after the Try, whether or not the call threw.
                Windows.Forms.Cursor.Current = Cursors.WaitCursor
                tBel.Enabled = False
                lbl2.Enabled = False
                Dim currentPatientHandler = CType(OpusGlobal.Instance.ActiveCustomerHandler, PatientHandler)
                ' Age is the difference in calendar years only, so it is not reduced before the
                ' birthday: a patient born in December and checked in January of the next year
                ' counts as 1.
                Dim age As Integer = Date.Now.Year - currentPatientHandler.Data.BirthDate.Year
                Try
                    Dim validator As New Services.SioValidationHttpClient()
                    _sioValdationResponse = validator.ValidateTreatmentsForSte(age, currentPatientHandler.Data.BirthDate, inputList)
                Catch ex As Exception
                    _sioValdationResponse = Nothing
                    Dim fixed As Boolean
                    Dim referencePrice As Double
                    referencePrice = DataKonv.IkkeNullTall(txtReferencePrice.Text)
                    ' On failure the helper returns the warning text and sets fixed. When fixed,
                    ' the fee is replaced by the reference price in two decimals, e.g. 1234.5
                    ' becomes "1234.50" in the current culture.
                    UserMessage.ShowWarning(OPUS.BusinessLogic.Helpers.SioValidatorHelper.HandleValidationException(treatmentFee, referencePrice, fixed))
                    If fixed Then
                        tBel.Text = referencePrice.ToString("F2")
                    End If
                End Try
                tBel.Enabled = True
                lbl2.Enabled = True
                Windows.Forms.Cursor.Current = Cursors.Default

                ' The response is a field. After a failed call it holds no response, so no
                ' results are shown.
                If Not _sioValdationResponse Is Nothing Then
                    SetValidationTooltip(_sioValdationResponse.ValidationResults)
                End If

            Else
                Return
            End If
        End If
    End Sub

    ' Competing copy of the member that builds in frmJrLinje.HentData.vb
    Private Sub SetValidationTooltip(ByVal validationResults As List(Of OPUS.UI.Dental.Services.SioValidationHttpClient.ValidationResult))
        Dim isFailing As Boolean
        Dim validationText As String
        validationText = OPUS.BusinessLogic.Helpers.SioValidatorHelper.GetValidationText(validationResults, tBel.Text, txtReferencePrice.Text, isFailing)

        ToolTip1.SetToolTip(lbl2, validationText)

        If isFailing Then
            lbl2.BackColor = OPUS.BusinessLogic.Helpers.SioValidatorHelper.ColorNotApproved
        Else
            lbl2.BackColor = Drawing.Color.Transparent
        End If
    End Sub

    ' Competing copy of the member that builds in frmJrLinje.HentData.vb
    Private Sub tBel_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles tBel.Leave
        UpdateSio10T()
    End Sub

    ' Competing copy of the member that builds in frmJrLinje.HentData.vb
    Public Function GetCurrentInsuranceList() As Guid
        Dim activeInsuranceListGuid As Guid
        Dim rs As New ADODB.Recordset
        ' Takes the most recently started active list of Type 2 whose start is before now. Returns
        ' Guid.Empty when there is none.
        rs.Open("Select Top 1 PriceListGUID from Pricelist where Type = 2 AND ACTIVE = 1 and StartDate < GetDate() order by StartDate desc", AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
        If rs.EOF = False Then
            activeInsuranceListGuid = New Guid(CStr(rs.Fields("PriceListGUID").Value))
        End If
        rs.Close()
        Return activeInsuranceListGuid
    End Function

    ' Competing copy of the member that builds in frmJrLinje.HentData.vb
    Private Sub HentData()
        Dim i As Short
        Dim j As Short
        Dim tmpSurfaceQty As Short
        Try
            Windows.Forms.Cursor.Current = Cursors.WaitCursor
            ' For Norway, the U and P groups set up the TVR controls before the lists are loaded.
            If (GrpMain = "U" Or GrpMain = "P") And (OpusLang = Local.Norge) Then
                SetSeTVRControls()
            End If

            ' tmpSurfaceQty keeps the surface count of the highest tooth number from 11 to 88 that
            ' has a selection. Counts for lower teeth are overwritten, and the array must reach
            ' index 88.
            For i = 11 To 88
                If _arrSelectedToothSurfaceIndex(i) > 0 Then
                    Dim arrSurface() As Boolean = JournalUtils.SurfaceToFlate(i, _arrSelectedToothSurfaceIndex(i))
                    tmpSurfaceQty = 0
                    For j = 1 To 5
                        If arrSurface(j) = True Then
                            tmpSurfaceQty += 1
                        End If
                    Next
                End If
            Next

            ' And binds tighter than Or, so this reads (flashOn And DoLynet) Or a treatment is
            ' set.
            If Journal.DefInstance.flashOn And JOURNAL1.DoLynet(GrpCode) Or Treatment <> Nothing Then
                ' The first two characters of cboTn must be numeric. They index FArr, and the
                ' result replaces the count found above.
                If (GrpMain = "P" Or GrpMain = "U") AndAlso cboTn.Items.Count > 0 AndAlso IsNumeric(Microsoft.VisualBasic.Left(cboTn.Text, 2)) Then
                    Dim TL As Short
                    TL = CInt(Microsoft.VisualBasic.Left(cboTn.Text, 2))
                    tmpSurfaceQty = JOURNAL1.FArr(TL)
                End If
            End If

            Dim criteria = New BusinessLogic.DA.SearchCriteria.PriceListSearchCriteria()
            Dim priceListAccessor As New BusinessLogic.DA.ADO.PriceListAccessor()
            With OpusGlobal.Instance
                criteria.JournalButtonCode = GrpCode
                criteria.DatabaseCountry = .App.Country
                criteria.SelectedSurfaceCount = tmpSurfaceQty
                criteria.InsuranceSystem = InsuranceSystem
                criteria.IsInternalApplication = objNet.Utg1 = 4
                criteria.TreatmentDate = dtpBehDato.Value
            End With

            ' Codes from 24000 to 29998, except 29391, also filter by the selected treatment and
            ' insurance list.
            If GrpCode >= 24000 And GrpCode < 29999 And GrpCode <> 29391 Then
                If Treatment = Nothing Then
                    'If the treatment is not set then get the treatment list from the combobox
                    If (Not cboTreatmentlist.SelectedItem Is Nothing) Then
                        Dim treatementListId As Guid = CType(cboTreatmentlist.SelectedItem.GUID, Guid)
                        If treatementListId <> Guid.Empty Then criteria.TreatementListId = treatementListId
                    End If
                Else
                    If Treatment <> Guid.Empty Then criteria.TreatmentId = Treatment
                End If

                If cboPricelist.SelectedValue <> Nothing Then
                    Dim priceListId As Guid = cboPricelist.SelectedValue
                    If priceListId <> Guid.Empty Then criteria.PriceListId = priceListId
                End If

                If cboInsurancelist.SelectedValue <> Nothing Then
                    Dim insuranceListId As Guid = cboInsurancelist.SelectedValue
                    If insuranceListId <> Guid.Empty Then criteria.InsuranceListId = insuranceListId
                Else
                    'We need to make sure not to use the current insurance list when it is not selected
                    'This query will never return any results, and that is ok (SIO12)
                    criteria.InsuranceListId = Guid.Empty
                End If

                _priceListData = priceListAccessor.GetPriceList(criteria)
            Else
                If Not cboTreatmentlist.SelectedItem Is Nothing Then
                    Dim treatementListId As Guid = CType(cboTreatmentlist.SelectedItem.GUID, Guid)
                    If treatementListId <> Guid.Empty Then criteria.TreatementListId = treatementListId
                End If

                If cboPricelist.SelectedValue <> Nothing Then
                    Dim priceListId As Guid = cboPricelist.SelectedValue
                    If priceListId <> Guid.Empty Then criteria.PriceListId = priceListId
                End If

                _priceListData = priceListAccessor.GetPriceList(criteria)
            End If

            IsLoadingNewTexts = True
            SetTreatmentsDataGridView()
            ' Column 1 shows only outside group D and for codes from 24000 to 29850.
            If GrpMain = "D" Or Not (GrpCode >= 24000 And GrpCode <= 29850) Then
                dgvTreatments.Columns(1).Visible = False
            End If
            IsLoadingNewTexts = False
            TakstVerdiL.Text = ""
        Catch ex As Exception
            VisErr(Me, ex, "frmJrLinje.HentData")
        Finally
            ' The cursor is restored even when an error was shown.
            Windows.Forms.Cursor.Current = Cursors.Default
        End Try
    End Sub

    ' Competing copy of the member that builds in frmJrLinje.PriceType.vb
    Private Sub optPriceType_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optPriceType0.CheckedChanged, _
    optPriceType1.CheckedChanged, _
    optPriceType2.CheckedChanged, _
    optPriceType3.CheckedChanged, _
    optPriceType4.CheckedChanged
        ' Tag holds the price type index 0-4. Index 0 is hourly pricing and 1-4 are fixed prices.
        If eventSender.Checked Then
            Dim Index As Short = CShort(eventSender.Tag)
            Dim price As String = ""
            Dim minutes As String = ""
            Select Case Index
                Case 0
                    price = ""
                    ' Hourly pricing starts with 30 minutes, which is written to txtMin at the end
                    ' of this handler.
                    minutes = "30"
                    pbTimetakster.Visible = True

                    Select Case OpusLang
                        Case 0
                            lstHon.Visible = True
                        Case 2
                            cboTimeDeb.Visible = True
                        Case Else
                            lstHon.Visible = True
                    End Select
                    lTimetakst.Visible = True
                    lMin.Visible = True
                    txtMin.Visible = True

                    ShowToothTechnique()

                    SettTimepriser()
                    SettDeb()
                Case 1 To 4
                    minutes = ""
                    pbTimetakster.Visible = False
                    lstHon.Visible = False
                    cboTimeDeb.Visible = False
                    lTimetakst.Visible = False
                    lMin.Visible = False
                    txtMin.Visible = False
                    Dim Puy As String
                    Puy = Me.PanelPriceType.Controls.Item("lblPriceType" & Index.ToString).Text
                    ' A blank, a single space or "0" in the price label counts as no price, so
                    ' tBel stays empty.
                    If Puy = "" OrElse Puy = " " OrElse Puy = "0" Then
                        price = ""
                    Else
                        price = Me.PanelPriceType.Controls.Item("lblPriceType" & Index.ToString).Text
                    End If
                    ShowToothTechnique()
            End Select
            ' Setting tBel raises tBel_TextChanged before the country-specific recalculation below
            ' runs.
            tBel.Text = price
            ' bFormLoaded keeps these recalculations from running while the form is still loading.
            If OpusLang = 1 And bFormLoaded = True Then
                Call UpdateSio10T()
            End If

            If OpusLang = 0 And bFormLoaded = True Then
                Call SettNoNavPriser()
            ElseIf OpusLang = 4 And bFormLoaded = True Then
                Dim BelCy As Double
                If IsNumeric(tBel.Text) Then
                    BelCy = CDbl(tBel.Text)
                    Call SettIsPriser(BelCy)
                Else
                    ' Non-numeric fee text is replaced by 0 and selected so the user can retype
                    ' it. Empty text is priced as 0 without touching the field.
                    If tBel.Text <> "" Then
                        tBel.Text = CStr(0)
                        BelCy = CDbl(tBel.Text)
                        Call SettIsPriser(BelCy)
                        tBel.Focus()

                        selText(tBel)
                    Else
                        BelCy = 0
                        Call SettIsPriser(BelCy)
                    End If
                End If
            End If

            txtMin.Text = minutes
            ShowInvoiced()
        End If
    End Sub

    ' Competing copy of the member that builds in frmJrLinje.ButtonsAndAmount.vb
    Private Sub pbForhåndslagre_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles pbForhåndslagre.Click
        Dim rs As Recordset
        Dim sKortTekst As String
        If tTekst.Text <> "" Then
            rs = New Recordset
            ' ID = -1 returns no rows. The recordset is only opened to append a new predefined
            ' text.
            rs.Open("Select Kode,Grp,RID,ICD10,TVR99,UtskTekst,Tekst,BID from JrPreDef where ID = -1", AdoCon, _
            CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockOptimistic)
            rs.AddNew()
            rs.Fields("kode").Value = GrpCode
            ' Group letters map to Grp as F=1, D=2, T=3, P/U=4. Any other letter leaves Grp unset.
            Select Case GrpMain
                Case "P", "U"
                    rs.Fields("Grp").Value = 4
                Case "T"
                    rs.Fields("Grp").Value = 3
                Case "D"
                    rs.Fields("Grp").Value = 2
                    If TakstVerdiL.Text <> "" Then
                        rs.Fields("ICD10").Value = TakstVerdiL.Text
                    End If
                Case "F"
                    rs.Fields("Grp").Value = 1
            End Select
            If OpusLang = 1 Then
                rs.Fields("TVR99").Value = (chkTVR99.CheckState)
            End If
            sKortTekst = txtUtskTekst.Text
            ' The print text is cut to at most 300 characters before saving.
            If Len(sKortTekst) > 300 Then
                sKortTekst = Microsoft.VisualBasic.Left(sKortTekst, 300)
            End If
            rs.Fields("UtskTekst").Value = DataKonv.TilNull(sKortTekst, "")
            rs.Fields("Tekst").Value = tTekst.Text
            rs.Fields("BID").Value = 0
            ' RID is filled with pubCID only when GlbSuperBin is set.
            If GlbSuperBin = True Then
                rs.Fields("RID").Value = pubCID
            End If
            rs.Update()
            rs.Close()
            rs = Nothing
        Else
            ' Nothing is saved without record text.
            UserMessage.ShowError(Me, LoadResString(3226))
            Exit Sub
        End If
    End Sub

    ' Competing copy of the member that builds in frmJrLinje.ButtonsAndAmount.vb
    Private Sub pbRegbilde_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles pbRegbilde.Click
        Dim Epicrisis As frmEpicrisis
        ' Errors from the dialogs below are ignored and execution carries on.
        On Error Resume Next

        ' The dialogs signal that the line should be saved by setting GLBLong above 0, so it is
        ' cleared first.
        GLBLong = 0
        Select Case GrpCode
            Case 22803, 22806
                Epicrisis = New frmEpicrisis
                Epicrisis.screenLeft = Left
                Epicrisis.screenTop = Top
                If GrpCode = 22803 Then
                    Epicrisis.oKode = CStr(22803)
                Else
                    Epicrisis.oKode = CStr(22806)
                End If
                Epicrisis.ShowDialog()
                Epicrisis = Nothing
                If GLBLong > 0 Then
                    Lagre(0)
                End If
                Close()
            Case 27000
                OPUS.BusinessLogic.PerformanceLogger.Instance.FeatureStarted("Periodontic chart - show", "pbRegbilde_Click")
                If StartPerio(False, 0, Me) = True Then
                    Close()
                End If
            Case 22100 'Henvisning
                ' Cleared so text left from an earlier dialog is not copied into the record.
                GLBString = ""
                Dim HenvNyForm As New HenvNy
                HenvNyForm.ShowDialog()
                HenvNyForm = Nothing
                If GLBString <> "" Then
                    tTekst.Text = GLBString
                End If
                ' The line is confirmed even when the dialog returned no text.
                OKPB_Click(OKPB, New System.EventArgs())
            Case 32100 'Tekniker
                GLBString = ""
                Dim TeknikerBestill As New frm_Tekniker
                TeknikerBestill.ShowDialog()
                If Len(GLBString) > 0 Then
                    tTekst.Text = GLBString
                End If
                OKPB_Click(OKPB, New System.EventArgs())
            Case 12200 'Kjeveortopedi
                frm_KjeveOrt.DefInstance.kode = GrpCode
                frm_KjeveOrt.DefInstance.oID = 2
                frm_KjeveOrt.DefInstance.ShowDialog()
                frm_KjeveOrt.DefInstance.Dispose()
                frm_KjeveOrt.DefInstance = Nothing
                If GLBLong > 0 Then
                    Lagre(0)
                End If
                Close()
            Case 29210
                ' Each code passes its own fixed second argument: 29210-29250 use 0-4 and 29270
                ' uses 6.
                StartKjeveOrt(GrpCode, 0)
            Case 29220
                StartKjeveOrt(GrpCode, 1)
            Case 29230
                StartKjeveOrt(GrpCode, 2)
            Case 29240
                StartKjeveOrt(GrpCode, 3)
            Case 29250
                StartKjeveOrt(GrpCode, 4)
            Case 29270
                StartKjeveOrt(GrpCode, 6)
            Case 29399 ' Anestesi brev
                GLBString = ""

                Dim HenvNyForm As New HenvNy
                HenvNyForm.ExBrev = True
                HenvNyForm.oKode = GrpCode
                HenvNyForm.ShowDialog()
                HenvNyForm = Nothing

                If GLBString <> "" Then
                    tTekst.Text = GLBString
                End If

                OKPB_Click(OKPB, New System.EventArgs())
            ' 29260 has no action here.
            Case 29260
        End Select
    End Sub

    ' Competing copy of the member that builds in frmJrLinje.ButtonsAndAmount.vb
    Private Sub pbTimetakster_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles pbTimetakster.Click
        Try

            If GrpMain = "D" Then
                ' Both globals are cleared before and after the diagnosis dialog, so no other
                ' reader sees stale values. A diagnosis is only taken when it returns both text
                ' and value.
                GLBString = ""
                GLBString2 = ""
                Dim DiagnoseList As New frm_VelgDiagnose
                DiagnoseList.FormType = DiagnoseListType.NORRADOR
                DiagnoseList.ShowDialog()
                If GLBString <> "" And GLBString2 <> "" Then
                    tTekst.Text = GLBString
                    TakstVerdiL.Text = GLBString2
                End If
                GLBString = ""
                GLBString2 = ""
                Exit Sub
            End If

            Dim frmOne As New frmTimepriser

            frmOne.ShowDialog()
            ' Reloads the hourly rates, which may have been changed in the dialog.
            SettTimepriser()
        Catch exc As Exception
            VisErr(Me, exc, "frmJrLinje.pbTimetakster_Click")
        End Try
    End Sub

    ' Competing copy of the member that builds in frmJrLinje.ButtonsAndAmount.vb
    Private Sub pbVisForhåndslagring_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles pbVisForhåndslagring.Click
        Try
            OPUS.Global.OpusGlobal.Instance().OpenPredefinedRecordTextsShowDialog(Me, eventArgs)
            ' Reloads data after the predefined texts dialog, which may have changed them.
            Call HentData()
        Catch Excep As System.Exception
            VisErr(Me, Excep, "frmJrLinje.pbVisForhåndslagring_Click")
        End Try
    End Sub

    ' Competing copy of the member that builds in frmJrLinje.ButtonsAndAmount.vb
    Private Sub Prognose_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Prognose.CheckedChanged
        Try
            If eventSender.Checked Then
                Prognose.GetIndex(CType(eventSender, System.Windows.Forms.RadioButton))
                ' Records that a prognosis was chosen.
                SattPrognose = True
            End If

        Catch exc As Exception

            VisErr(Me, exc, CStr("frmJrLinje.Prognose_CheckedChanged"))

        End Try
    End Sub

    ' Competing copy of the member that builds in frmJrLinje.ButtonsAndAmount.vb
    Private Sub TakstVerdiL_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TakstVerdiL.TextChanged
        Try
            Select Case OpusLang
                Case 0
                    If GrpMain = "U" Or GrpMain = "P" Then
                    End If
            End Select
        Catch exc As Exception
            VisErr(Me, exc, "frmJrLinje.TakstVerdiL_TextChanged")
        End Try
    End Sub

    ' Competing copy of the member that builds in frmJrLinje.ButtonsAndAmount.vb
    ''' <summary>
    ''' Outside save mode every fee edit resets dblMaxRate to 0. During a save the value is kept.
    ''' </summary>
    Private Sub tBel_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles tBel.TextChanged
        Dim dec As Double
        If Not bSaveMode Then
            dblMaxRate = 0
        End If
        If txtMoms.Visible Then
            Call setMoms()
        End If
        Select Case OpusLang
            Case 0
                If IsNothing(dgvTreatments.CurrentRow) Then Exit Sub
                ' And binds tighter than Or here, so this reads as (flashOn And DoLynet) Or
                ' Treatment set, and then also needs a P/U group and a coverage choice above the
                ' first entry.
                If (Journal.DefInstance.flashOn And _
                    JOURNAL1.DoLynet(GrpCode) Or Treatment <> Nothing) _
                    And (GrpMain = "P" Or GrpMain = "U") AndAlso cboDekning.SelectedIndex > 0 Then
                    SettNoNavPriser()
                End If
                If bSaveMode Then Exit Sub
                SettNoNavPriser()
            Case 2
                ' bCalculating stops a nested change of tBel from recomputing while this block is
                ' still running.
                If bCalculating Then Exit Sub
                bCalculating = True
                txtPat.Text = ""
                ' Patient share is the fee minus txtDKSFU, e.g. 1000 - 400 = 600. A zero result
                ' leaves txtPat empty unless the fee is literally "0".
                If IsNumeric(Trim(tBel.Text)) Then
                    dec = CDbl(tBel.Text)
                ElseIf Trim(tBel.Text) = "" Then
                    dec = 0
                End If
                If IsNumeric(txtDKSFU.Text) Then
                    dec = dec - CDbl(txtDKSFU.Text)
                ElseIf txtDKSFU.Text = "" Then
                    dec = dec
                End If
                If dec <> 0 Then
                    txtPat.Text = CStr(dec)
                ElseIf Trim(tBel.Text) = "0" Then
                    txtPat.Text = "0"
                End If
                If Not IsNothing(dgvTreatments.CurrentRow) Then
                    If Not bSaveMode Then SettDkPriser()
                End If
                bCalculating = False
            Case 3
                If Not IsNothing(dgvTreatments.CurrentRow) Then
                    If bSaveMode Then Exit Sub
                    ' A lone "-" is skipped so a negative amount can be typed. Any other
                    ' non-numeric text is replaced by "0", which raises this handler again with
                    ' the new value.
                    If tBel.Text <> "-" Then
                        Dim BelCy As Double
                        If IsNumeric(tBel.Text) Then
                            BelCy = CDbl(tBel.Text)
                            SettFiPriser(BelCy)
                        ElseIf tBel.Text <> "" Then
                            tBel.Text = CStr(0)
                            BelCy = CDbl(tBel.Text)
                            SettFiPriser(BelCy)
                            tBel.Focus()

                            selText(tBel)
                        Else
                            BelCy = 0
                            SettFiPriser(BelCy)
                        End If
                    End If
                End If
            Case 4
                ' Icelandic prices are only computed once an internal code is present.
                If txtInternalCode.Text <> "" Then
                    If Not bSaveMode Then
                        If IsNumeric(tBel.Text) Then
                            Dim BelCy As Double
                            BelCy = CDbl(tBel.Text)
                            SettIsPriser(BelCy)
                        ElseIf tBel.Text <> "" And tBel.Text <> "-" Then
                            tBel.Text = CStr(0)
                            Dim BelCy As Double
                            BelCy = CDbl(tBel.Text)
                            SettIsPriser(BelCy)
                            tBel.Focus()

                            selText(tBel)
                        Else
                            Dim BelCy As Double
                            BelCy = 0
                            SettIsPriser(BelCy)
                        End If
                    End If
                End If
        End Select
    End Sub

    ' Competing copy of the member that builds in frmJrLinje.ButtonsAndAmount.vb
    Private Sub tBel_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles tBel.Enter
        Try
            ' Without price-change rights the user is told so and focus moves to OK, so the fee
            ' cannot be edited from here.
            If (Not _canChangePrice) Then
                UserMessage.ShowInformation(ProjectResources.NYJRREG_MissingAccessToChangeAmount)
                OKPB.Focus()
                Exit Sub
            End If
            If tBel.Text <> "" Then
                tBel.SelectionStart = 0
                tBel.SelectionLength = Len(tBel.Text)
            End If
        Catch exc As Exception
            VisErr(Me, exc, "frmJrLinje.tBel_Enter")
        End Try
    End Sub

    ' Competing copy of the member that builds in frmJrLinje.ButtonsAndAmount.vb
    Private Sub txtDiscount_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDiscount.TextChanged
        ' VAT is only recalculated while its field is visible.
        If txtMoms.Visible Then
            Call setMoms()
        End If
    End Sub

    ' Competing copy of the member that builds in frmJrLinje.ButtonsAndAmount.vb
    ''' <summary>
    ''' Counts the marked surfaces of the selected tooth from the last five characters of its
    ''' OldSurfaceString, where each "2" is one surface. With no teeth in the list it returns 1. The
    ''' result is kept between 1 and 4, so "22222" gives 4 and "00000" gives 1. If anything throws,
    ''' the error is shown and the function returns 0.
    ''' </summary>
    Private Function AntallFlater() As Short
        Dim AntFlat As Short
        Dim TeethSurfaceString As String
        Try
            If cboTn.Items.Count = 0 Then
                AntallFlater = 1
            Else
                ' Example: a string ending in "21202" counts three surfaces. Only the last five
                ' characters are read, so any prefix is ignored.
                TeethSurfaceString = Microsoft.VisualBasic.Right(CType(cboTn.Items.Item(cboTn.SelectedIndex), comboItemMarkedTeeth).OldSurfaceString, 5)
                If Microsoft.VisualBasic.Left(TeethSurfaceString, 1) = "2" Then
                    AntFlat = AntFlat + 1
                End If
                If Microsoft.VisualBasic.Mid(TeethSurfaceString, 2, 1) = "2" Then
                    AntFlat = AntFlat + 1
                End If
                If Microsoft.VisualBasic.Mid(TeethSurfaceString, 3, 1) = "2" Then
                    AntFlat = AntFlat + 1
                End If
                If Microsoft.VisualBasic.Mid(TeethSurfaceString, 4, 1) = "2" Then
                    AntFlat = AntFlat + 1
                End If
                If Microsoft.VisualBasic.Right(TeethSurfaceString, 1) = "2" Then
                    AntFlat = AntFlat + 1
                End If
                ' Zero is raised to 1 and five is capped at 4.
                If AntFlat = 0 Then
                    AntFlat = 1
                ElseIf AntFlat = 5 Then
                    AntFlat = 4
                End If
                AntallFlater = AntFlat
            End If
        Catch exc As Exception
            VisErr(Me, exc, "frmJrLinje.AntallFlater")
        End Try
    End Function

    ' competing copy of the member that builds in frmJrLinje.SettAvListe.vb
    ''' <summary>
    ''' Fills the journal line from the price list row that matches the current treatment. Fields
    ''' are cleared first, so nothing remains from an earlier choice. With no current row, or a GUID
    ''' missing from the price list, the fields stay empty.
    ''' </summary>
    Private Sub SettAvListe()
        Dim x As Short
        Dim FoundTmpRowsLinje() As DataRow
        Try

            Call ClearFields() 'Nullstiller feltene
            If Not IsNothing(dgvTreatments.CurrentRow) Then
                TakstVerdiL.Text = ""

                ' The GUID is read from column 0 of the treatment grid. Only the first matching
                ' price list row is used.
                FoundTmpRowsLinje = _priceListData.Tables(0).Select("TreatmentGUID = '" + dgvTreatments.Item(0, dgvTreatments.CurrentRow.Index).Value.ToString + "'")

                _rowSelected = FoundTmpRowsLinje.Length > 0

                If _rowSelected Then
                    _selectedRow = FoundTmpRowsLinje(0)

                    Dim Amount As String
                    Dim SelectedMaterial As Guid
                    Dim SelectedBonding As Guid
                    Dim SelectedEtch As Guid
                    Dim SelectedLiner As Guid
                    Dim SelectedCement As Guid
                    Dim SelectedSystem As Guid
                    Dim SelectedIrrigation As Guid
                    Dim SelectedTopFilling As Guid
                    Dim SelectedTreatmentColour_ID As Integer
                    Dim SelectedMeasurement As Integer

                    ' The material grid is only filled while it is shown. DBNull columns leave the
                    ' Guid variables at Guid.Empty, and the numbers at 0.
                    If grdTTekst.Visible Then
                        SelectedTreatmentColour_ID = 0
                        Amount = ""
                        SelectedMeasurement = 0

                        If Not IsDBNull(_selectedRow("Material_GUID")) Then SelectedMaterial = _selectedRow("Material_GUID")
                        If Not IsDBNull(_selectedRow("Bonding_GUID")) Then SelectedBonding = _selectedRow("Bonding_GUID")
                        If Not IsDBNull(_selectedRow("Etch_GUID")) Then SelectedEtch = _selectedRow("Etch_GUID")
                        If Not IsDBNull(_selectedRow("Liner_GUID")) Then SelectedLiner = _selectedRow("Liner_GUID")
                        If Not IsDBNull(_selectedRow("Cement_GUID")) Then SelectedCement = _selectedRow("Cement_GUID")
                        If Not IsDBNull(_selectedRow("System_GUID")) Then SelectedSystem = _selectedRow("System_GUID")
                        If Not IsDBNull(_selectedRow("Irrigation_GUID")) Then SelectedIrrigation = _selectedRow("Irrigation_GUID")
                        If Not IsDBNull(_selectedRow("TopFilling_GUID")) Then SelectedTopFilling = _selectedRow("TopFilling_GUID")

                        If Not IsDBNull(_selectedRow("TreatmentColour_ID")) Then SelectedTreatmentColour_ID = _selectedRow("TreatmentColour_ID")
                        If Not IsDBNull(_selectedRow("Amount")) Then Amount = _selectedRow("Amount")
                        If Not IsDBNull(_selectedRow("Measurement_ID")) Then SelectedMeasurement = _selectedRow("Measurement_ID")

                        ' Delete(False) removes each row without a confirmation prompt. The grid
                        ' is emptied completely, so that the row added next is always Rows(0).
                        While grdTTekst.Rows.Count > 0
                            grdTTekst.Rows(0).Delete(False)
                        End While

                        grdTTekst.Rows.Band.AddNew()
                        ' Guid.Empty, 0 and "" mean the price list gives no value, and the cell
                        ' keeps its default.
                        If SelectedMaterial <> System.Guid.Empty Then grdTTekst.Rows(0).Cells("Material").Value = SelectedMaterial
                        If SelectedBonding <> System.Guid.Empty Then grdTTekst.Rows(0).Cells("Bonding").Value = SelectedBonding
                        If SelectedEtch <> System.Guid.Empty Then grdTTekst.Rows(0).Cells("Etch").Value = SelectedEtch
                        If SelectedLiner <> System.Guid.Empty Then grdTTekst.Rows(0).Cells("Liner").Value = SelectedLiner
                        If SelectedCement <> System.Guid.Empty Then grdTTekst.Rows(0).Cells("Cement").Value = SelectedCement
                        If SelectedSystem <> System.Guid.Empty Then grdTTekst.Rows(0).Cells("System").Value = SelectedSystem
                        If SelectedIrrigation <> System.Guid.Empty Then grdTTekst.Rows(0).Cells("Irrigation").Value = SelectedIrrigation
                        If SelectedTopFilling <> System.Guid.Empty Then grdTTekst.Rows(0).Cells("TopFilling").Value = SelectedTopFilling

                        If SelectedTreatmentColour_ID <> 0 Then grdTTekst.Rows(0).Cells("Color").Value = SelectedTreatmentColour_ID
                        If Amount <> "" Then grdTTekst.Rows(0).Cells("Amount").Value = Amount
                        If SelectedMeasurement <> 0 Then grdTTekst.Rows(0).Cells("Measurement").Value = SelectedMeasurement

                    End If

                    ' EventValue is a bit mask of the option checkboxes. An empty value counts as
                    ' 0, so every flag tested below is off. For example, 34 = 32 + 2: for GrpCode
                    ' 24000 this checks chk(1) and chk(2) and leaves chk(0) unchecked.
                    If _selectedRow("EventValue").ToString = "" Then
                        x = 0
                    Else
                        x = _selectedRow("EventValue")
                    End If

                    If GrpMain = "U" Then
                        'Utdanningskode
                        If objNet.Utg1 = 4 Then
                            If GrpCode = 25200 Then
                                If x And 2 Then
                                    chk(1).CheckState = System.Windows.Forms.CheckState.Checked
                                Else
                                    chk(1).CheckState = System.Windows.Forms.CheckState.Unchecked
                                End If
                            End If
                        End If

                        If GrpCode = 24000 Then
                            If x And 1 Then
                                chk(0).CheckState = System.Windows.Forms.CheckState.Checked
                            Else
                                chk(0).CheckState = System.Windows.Forms.CheckState.Unchecked
                            End If
                            If x And 2 Then
                                chk(1).CheckState = System.Windows.Forms.CheckState.Checked
                            Else
                                chk(1).CheckState = System.Windows.Forms.CheckState.Unchecked
                            End If
                            If x And 32 Then
                                chk(2).CheckState = System.Windows.Forms.CheckState.Checked
                            Else
                                chk(2).CheckState = System.Windows.Forms.CheckState.Unchecked
                            End If
                            If objNet.Utg1 = 5 Or objNet.Utg1 = 6 Or objNet.Utg1 = 2 Or objNet.Utg1 = 1 Then
                                If x And 256 Then
                                    chk(3).CheckState = System.Windows.Forms.CheckState.Checked
                                Else
                                    chk(3).CheckState = System.Windows.Forms.CheckState.Unchecked
                                End If
                            End If
                        ElseIf GrpCode = 25500 Or GrpCode = 29330 Then
                            If x And 4 Then
                                chk(2).CheckState = System.Windows.Forms.CheckState.Checked
                            Else
                                chk(2).CheckState = System.Windows.Forms.CheckState.Unchecked
                            End If
                            If x And 8 Then
                                chk(1).CheckState = System.Windows.Forms.CheckState.Checked
                            Else
                                chk(1).CheckState = System.Windows.Forms.CheckState.Unchecked
                            End If
                            ' chk(0) is cleared first, so that either bit 16 or bit 32 is enough
                            ' to check it, and neither leaves it unchecked.
                            chk(0).CheckState = System.Windows.Forms.CheckState.Unchecked
                            If x And 16 Then
                                chk(0).CheckState = System.Windows.Forms.CheckState.Checked
                            End If
                            If x And 32 Then
                                chk(0).CheckState = System.Windows.Forms.CheckState.Checked
                            End If
                        ElseIf GrpCode = 25000 Or GrpCode = 27000 Then
                            If x And 2 Then
                                chk(1).CheckState = System.Windows.Forms.CheckState.Checked
                            Else
                                chk(1).CheckState = System.Windows.Forms.CheckState.Unchecked
                            End If
                            If GrpCode = 25000 Then
                                ' Without TnValgt, chk(2) is disabled and left unchecked even when
                                ' the row has bit 128. The message tells the user the option could
                                ' not be applied.
                                If Not TnValgt Then
                                    chk(2).Enabled = False
                                    chk(2).CheckState = System.Windows.Forms.CheckState.Unchecked
                                    If x And 128 Then
                                        MessageBox.Show(LoadResString(9478), "", MessageBoxButtons.OK)
                                    End If
                                Else
                                    chk(2).Enabled = True
                                    If x And 128 Then
                                        chk(2).CheckState = System.Windows.Forms.CheckState.Checked
                                    Else
                                        chk(2).CheckState = System.Windows.Forms.CheckState.Unchecked
                                    End If
                                End If
                                If x And 2048 Then
                                    chk(3).CheckState = System.Windows.Forms.CheckState.Checked
                                Else
                                    chk(3).CheckState = System.Windows.Forms.CheckState.Unchecked
                                End If
                            End If
                        ElseIf GrpCode = 24300 AndAlso (x And 512) <> 0 Then
                            _chk_0.Text = LoadResString("strCreateSubscription")
                            _chk_0.Visible = True
                        End If

                        ' Every U group shows chkJournalFinished. Bit 1024 decides its starting
                        ' state.
                        chkJournalFinished.Visible = True
                        If x And 1024 Then
                            chkJournalFinished.CheckState = System.Windows.Forms.CheckState.Checked
                        Else
                            chkJournalFinished.CheckState = System.Windows.Forms.CheckState.Unchecked
                        End If

                    ElseIf GrpMain = "P" Then
                        If GrpCode = 25000 Or GrpCode = 27000 Then
                            If GrpCode = 25000 Then
                                If Not TnValgt Then
                                    chk(2).Enabled = False
                                    chk(2).CheckState = System.Windows.Forms.CheckState.Unchecked
                                    If x And 128 Then
                                        MessageBox.Show(LoadResString(9478), "", MessageBoxButtons.OK)
                                    End If
                                Else
                                    chk(2).Enabled = True
                                    If x And 128 Then
                                        chk(2).CheckState = System.Windows.Forms.CheckState.Checked
                                    Else
                                        chk(2).CheckState = System.Windows.Forms.CheckState.Unchecked
                                    End If
                                End If
                            End If
                        End If
                        If objNet.Utg1 = 5 Or objNet.Utg1 = 6 Or objNet.Utg1 = 2 Or objNet.Utg1 = 1 Then
                            If x And 256 Then
                                chk(3).CheckState = System.Windows.Forms.CheckState.Checked
                            Else
                                chk(3).CheckState = System.Windows.Forms.CheckState.Unchecked
                            End If
                        End If

                    ElseIf GrpMain = "D" Then
                        If x And 64 Then
                            chk(0).CheckState = System.Windows.Forms.CheckState.Checked
                        Else
                            chk(0).CheckState = System.Windows.Forms.CheckState.Unchecked
                        End If
                        If GrpCode = 11000 Then
                            If x And 128 Then
                                chk(1).CheckState = System.Windows.Forms.CheckState.Checked
                            Else
                                chk(1).CheckState = System.Windows.Forms.CheckState.Unchecked
                            End If
                        End If
                        ' Codes 11001 to 11006 use the same bit 128 rule as 11000.
                        If GrpCode >= 11001 And GrpCode <= 11006 Then
                            If x And 128 Then
                                chk(1).CheckState = System.Windows.Forms.CheckState.Checked
                            Else
                                chk(1).CheckState = System.Windows.Forms.CheckState.Unchecked
                            End If
                        End If
                    End If

                    txtInternalCode.Text = DataKonv.IkkeNull(_selectedRow("InternalCode"))
                    txtTerapi.Text = ""
                    tTekst.Text = _selectedRow("Text")
                    ' Diagnoses put the printout text in txtTerapi. An empty text becomes a single
                    ' space.
                    If GrpMain = "D" Then
                        If DataKonv.IkkeNull(_selectedRow("PrintoutText")) = "" Then
                            txtTerapi.Text = " "
                        Else
                            txtTerapi.Text = DataKonv.IkkeNull(_selectedRow("PrintoutText"))
                        End If
                    Else
                        If DataKonv.IkkeNull(_selectedRow("PrintoutText")) = "" Then
                            txtUtskTekst.Text = " "
                        Else
                            txtUtskTekst.Text = DataKonv.IkkeNull(_selectedRow("PrintoutText"))
                        End If
                    End If
                    txtUtskTekst.Text = DataKonv.IkkeNull(_selectedRow("PrintoutText"))
                    If GrpMain = "P" Or GrpMain = "U" Then
                        SettPriser()
                        ' The insurance reference is only looked up for a non-empty insurance
                        ' code.
                        If txtIncuranceCode.Text <> "" Then HentNoTrRef(txtIncuranceCode.Text)
                    ElseIf GrpMain = "D" Then
                        'Diagnoser
                        If Not IsDBNull(_selectedRow("ICD10CODE")) Then
                            ' For diagnoses, the value label shows the ICD-10 code instead of a
                            ' price code.
                            TakstVerdiL.Text = _selectedRow("ICD10CODE")
                        Else
                            TakstVerdiL.Text = ""
                        End If
                    End If

                    Select Case OpusLang
                        Case enuOpusLanguage.Norsk, enuOpusLanguage.Sv3

                            ShowJaw()

                        Case enuOpusLanguage.Dansk

                            ' Danish rules: for these insurance types under DKSS options 1, 3 or
                            ' 4, the price is fixed. It is only editable for a free rate number.
                            ' Every other combination is a manual, editable price.
                            Select Case _selectedRow("InsuranceType")
                                Case OpusDKSG.SG1SG2, OpusDKSG.Sg2, OpusDKSG.BUT, OpusDKSG.Omsorg
                                    Select Case True
                                        Case optDKSS(1).Checked, optDKSS(3).Checked, optDKSS(4).Checked
                                            optPriceType2.Text = LoadResString(3237) 'og 10% egenbetaling
                                            ' Val gives 0 for a label that is not numeric.
                                            If DKIsFreeRateNo(Val(TakstVerdiL.Text)) Then
                                                DKMakeVisible(True)
                                                tBel.ReadOnly = False
                                                txtPat.ReadOnly = False
                                            Else
                                                DKMakeVisible(False)
                                                tBel.ReadOnly = True
                                                txtPat.ReadOnly = True
                                            End If
                                        Case Else
                                            DKMakeVisible(True)
                                            optPriceType2.Text = LoadResString(3175) 'Manuell pris
                                            tBel.ReadOnly = False
                                            txtPat.ReadOnly = False
                                    End Select
                                Case Else
                                    DKMakeVisible(True)
                                    optPriceType2.Text = LoadResString(3175) 'Manuell pris
                                    tBel.ReadOnly = False
                                    txtPat.ReadOnly = False
                            End Select

                        Case enuOpusLanguage.Finsk

                            ' For Finland, an X-ray or lab code is handled as an examination
                            ' without excess, and only then are the SF number and examination
                            ' purpose groups shown.
                            Dim isXray = IsXrayLabb((TakstVerdiL.Text))
                            jrHandleInsurance = If(isXray, modFinsk.HandleMeasure.ExaminationNoExcess, modFinsk.HandleMeasure.Normal)
                            hasSv3Connection = False
                            fraPrescrDate.Enabled = True
                            grpSfNumber.Enabled = True
                            grpSfNumber.Visible = isXray
                            grpExaminationPurpose.Enabled = True
                            grpExaminationPurpose.Visible = isXray
                            ' The connection text is cleared whenever the group is shown, so a
                            ' connection from an earlier line is not carried over.
                            If ShowSv3ConnectGroupBox() Then
                                txtSv3Connection.Text = ""
                                grpSv3Finland.Visible = True
                            Else
                                grpSv3Finland.Visible = False
                            End If

                            ShowExaminationIntervalFrame()

                            ' A numeric price is used as it is. Text that is not numeric is reset
                            ' to 0 and selected for correction. An empty price counts as 0.
                            If IsNumeric(tBel.Text) Then
                                SettFiPriser(CDbl(tBel.Text))
                            ElseIf tBel.Text <> "" Then
                                tBel.Text = 0
                                SettFiPriser(CDbl(tBel.Text))
                                tBel.Focus()
                                Call selText(tBel)
                            Else
                                SettFiPriser(0)
                            End If
                    End Select

                    ShowDebit()
                    ShowSpecialist()

                Else
                    'Behandling finnes ikke i prisliste. Feltene er tomme og det er ikke mulig å registrere behandlingen.
                End If

            End If
        Catch eror As System.Exception
            VisErr(Me, eror, "frmJrLinje.SettAvListe")
        End Try
    End Sub

    ' competing copy of the member that builds in frmJrLinje.SettAvListe.vb
    ''' <summary>
    ''' Only the Finnish version has optional groups to reset. For the other languages, just the
    ''' debit and specialist fields are refreshed.
    ''' </summary>
    Private Sub HideOptionalElements()
        Select Case OpusLang
            Case enuOpusLanguage.Norsk, enuOpusLanguage.Dansk, enuOpusLanguage.Sv3

            Case enuOpusLanguage.Finsk
                jrHandleInsurance = modFinsk.HandleMeasure.Normal
                hasSv3Connection = False
                grpSfNumber.Visible = False
                grpExaminationPurpose.Visible = False
                txtSv3Connection.Text = ""
                grpSv3Finland.Visible = False
                frameExaminationInterval.Visible = False
                SettFiPriser(0)
        End Select

        ShowDebit()
        ShowSpecialist()
    End Sub

    ' competing copy of the member that builds in frmJrLinje.SettAvListe.vb
    ''' <summary>
    ''' The Sv3 connection group is only offered in two cases. With Kela option 2, the internal code
    ''' must be in the connectable list from the service. With Kela option 3, the group must be
    ''' 26200 or 27500 and the code must start with 7P or 8P. Any other option returns False.
    ''' </summary>
    Private Function ShowSv3ConnectGroupBox() As Boolean
        If _optFiKela_2.Checked Then
            Return GetSv3ConnectableUsItems().Contains(txtInternalCode.Text)
        ElseIf _optFiKela_3.Checked Then
            ' Takes at most two characters, so an internal code shorter than two characters gives
            ' a shorter prefix instead of throwing. An empty code gives "" and never matches.
            Dim titleTooth = txtInternalCode.Text.Substring(0, Math.Min(2, txtInternalCode.Text.Length))
            Return (GrpCode = 26200 OrElse GrpCode = 27500) AndAlso (titleTooth = "7P" OrElse titleTooth = "8P")
        Else
            Return False
        End If
    End Function

    ' competing copy of the member that builds in frmJrLinje.SettAvListe.vb
    ''' <summary>
    ''' Caches the web service result. The field must already hold a list before the first call,
    ''' because Count is read on it. An empty result is not cached, so the service is asked again on
    ''' the next call.
    ''' </summary>
    Private Function GetSv3ConnectableUsItems() As Generic.List(Of String)
        If sv3ConnectableUsItems.Count = 0 Then
            sv3ConnectableUsItems = OPUS.Global.OpusGlobal.Instance.DentalWebService.GetSv3ConnectableUsItems()
        End If

        Return sv3ConnectableUsItems
    End Function

    ' competing copy of the member that builds in frmJrLinje.SettAvListe.vb
    ''' <summary>
    ''' While deleting is not allowed, text from before the box was entered cannot be removed.
    ''' Backspace and Delete are swallowed when the caret is inside that prefix. The caret is then
    ''' moved to the end, so any key typed there is appended. _tempText must have been set by
    ''' tTekst_Enter first.
    ''' </summary>
    Private Sub tTekst_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tTekst.KeyDown
        If Not AllowDeleteTextInTextBox AndAlso tTekst.SelectionStart <= _tempText.Length Then
            If e.KeyCode = Keys.Back Or e.KeyCode = Keys.Delete Then
                e.Handled = True
            End If
            tTekst.SelectionStart = tTekst.Text.Length
        End If
    End Sub

    ' competing copy of the member that builds in frmJrLinje.SettAvListe.vb
    ''' <summary>
    ''' The caret is placed at the end, and the current text is kept as the prefix that
    ''' tTekst_KeyDown protects.
    ''' </summary>
    Private Sub tTekst_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles tTekst.Enter
        Try

            tTekst.SelectionStart = Len(tTekst.Text)
            tTekst.SelectionLength = 0
            _tempText = tTekst.Text

        Catch ex As Exception
            VisErr(Me, ex, "frmJrLinje.tTekst_Enter")
        End Try
    End Sub

    ' competing copy of the member that builds in frmJrLinje.SettAvListe.vb
    ''' <summary>
    ''' This applies to the Danish version only. The price and the patient share are kept consistent
    ''' with the SFU amount. bCalculating is set while the fields are written, so any handler that
    ''' checks it skips recalculating.
    ''' </summary>
    Private Sub txtDKSFU_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDKSFU.TextChanged
        Select Case OpusLang
            Case enuOpusLanguage.Dansk
                If Not bCalculating Then
                    Dim dPrice As Double

                    bCalculating = True

                    If IsNumeric(tBel.Text) Then
                        ' The field is cleared first, so a zero or negative result leaves it empty
                        ' rather than keeping the old value. For example, price 500 and SFU 200
                        ' give 300. Price 150 and SFU 200 leave it empty.
                        txtPat.Text = ""
                        dPrice = CDbl(tBel.Text)
                        If IsNumeric(txtDKSFU.Text) Then
                            dPrice = dPrice - CDbl(txtDKSFU.Text)
                        End If
                        If dPrice > 0 Then
                            txtPat.Text = dPrice
                        End If
                    ElseIf IsNumeric(txtPat.Text) Then
                        tBel.Text = ""
                        dPrice = CDbl(txtPat.Text)
                        If IsNumeric(txtDKSFU.Text) Then
                            dPrice = dPrice + CDbl(txtDKSFU.Text)
                        End If
                        If dPrice > 0 Then
                            tBel.Text = dPrice
                        End If
                    Else
                        tBel.Text = ""
                        txtPat.Text = ""
                    End If

                    bCalculating = False
                End If
        End Select
    End Sub

    ' competing copy of the member that builds in frmJrLinje.SettAvListe.vb
    ''' <summary>
    ''' The debit is only recalculated while the minutes field is shown.
    ''' </summary>
    Private Sub txtMin_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtMin.TextChanged
        Try

            If txtMin.Visible = True Then
                SettDeb()
            End If

        Catch ex As Exception
            VisErr(Me, ex, "frmJrLinje.txtMin_TextChanged")
        End Try
    End Sub

    ' Competing copy of the member that builds in frmJrLinje.SettAvListe.vb
    Private Function LagreRensing() As Integer
        Dim blnHasVal As Boolean
        Try
            Dim intCounter As Integer
            Dim strSql1 As String
            Dim strSql2 As String
            Dim strSql3 As String
            Dim strSql4 As String
            Dim conTmp As ADODB.Connection
            strSql1 = ""
            strSql2 = ""
            strSql3 = ""
            strSql4 = ""
            ' Only the reamer boxes decide whether a row is written. Lengths or references typed
            ' without any reamer are not stored.
            For intCounter = 0 To 6
                If Me.frameEndo.Controls.Item("tReamer" & intCounter.ToString).Text <> "" Then
                    blnHasVal = True
                    Exit For
                End If
            Next intCounter
            If blnHasVal Then
                ' This uses its own connection, opened from the shared connection string, so the
                ' identity read below is not affected by other inserts on the shared connection.
                conTmp = New ADODB.Connection
                conTmp.ConnectionString = UpgradeSupport.AdoCon.ConnectionString
                conTmp.CommandTimeout = 200
                conTmp.Open()
                Try
                For intCounter = 0 To 6
                    If Me.frameEndo.Controls.Item("tLengde" & intCounter.ToString).Text <> "" Then
                        ' strSql4 starts empty and becomes ", " after the first value, so the
                        ' column list and value list stay in step. Example: length 21 and reamer
                        ' 25 on channel 0 give "M10, M20" and "'21', '25'".
                        strSql2 = strSql2 & strSql4 & "M1" & intCounter
                        If IsNumeric(Me.frameEndo.Controls.Item("tLengde" & intCounter.ToString).Text) Then
                            ' Quotes are doubled so the text stays inside its SQL literal. Every
                            ' value is stored as text, numeric or not.
                            strSql3 = strSql3 & strSql4 & "'" & Replace(Me.frameEndo.Controls("tLengde" & intCounter.ToString).Text, "'", "''") & "'"
                        Else
                            strSql3 = strSql3 & strSql4 & "'" & Replace(Me.frameEndo.Controls("tLengde" & intCounter.ToString).Text, "'", "''") & "'"
                        End If
                        strSql4 = ", "
                    End If
                    If Me.frameEndo.Controls.Item("tReamer" & intCounter.ToString).Text <> "" Then
                        strSql2 = strSql2 & strSql4 & "M2" & intCounter
                        If IsNumeric(Me.frameEndo.Controls.Item("tReamer" & intCounter.ToString).Text) Then
                            strSql3 = strSql3 & strSql4 & "'" & Replace(Me.frameEndo.Controls("tReamer" & intCounter.ToString).Text, "'", "''") & "'"
                        Else
                            strSql3 = strSql3 & strSql4 & "'" & Replace(Me.frameEndo.Controls("tReamer" & intCounter.ToString).Text, "'", "''") & "'"
                        End If
                        strSql4 = ", "
                    End If
                    If Me.frameEndo.Controls.Item("tRef" & intCounter.ToString).Text <> "" Then
                        strSql2 = strSql2 & strSql4 & "M3" & intCounter
                        If IsNumeric(Me.frameEndo.Controls.Item("tRef" & intCounter.ToString).Text) Then
                            strSql3 = strSql3 & strSql4 & "'" & Replace(Me.frameEndo.Controls("tRef" & intCounter.ToString).Text, "'", "''") & "'"
                        Else
                            strSql3 = strSql3 & strSql4 & "'" & Replace(Me.frameEndo.Controls("tRef" & intCounter.ToString).Text, "'", "''") & "'"
                        End If
                        strSql4 = ", "
                    End If
                Next intCounter
                strSql1 = "INSERT INTO Endo (" & strSql2 & ") VALUES (" & strSql3 & ")"
                conTmp.Execute(strSql1)
                ' @@IDENTITY is tracked per connection, so it is read on conTmp, the same
                ' connection that ran the INSERT. When no reamer box is filled, nothing is
                ' inserted and the function returns 0.
                LagreRensing = CInt(DataKonv.IkkeNullTall(modODBC.sqlGet("SELECT @@IDENTITY", True, conTmp)))
                Finally
                    If conTmp.State = ADODB.ObjectStateEnum.adStateOpen Then conTmp.Close()
                End Try
            End If
        Catch ex As Exception
            ErrMod.VisErr(Me, ex, "frmJrLinje.LagreRensing")
        End Try
    End Function

    ' Competing copy of the member that builds in frmJrLinje.Lagre.vb
    ''' <summary>
    ''' Antal and strRensning are ByRef accumulators shared across the seven calls. A channel is
    ''' counted only when its reamer box has text; its length and reference are ignored otherwise.
    ''' Example: label text X, reamer 25, length 21, reference R gives "X:F 25/21mm R".
    ''' </summary>
    Private Sub SettRensingText(ByRef Antal As Short, ByRef strRensning As String, ByRef lblKanal As Label, ByRef txtReamer As TextBox, ByRef txtLengde As TextBox, ByVal txtRef As TextBox)
        Try
            If txtReamer.Text <> "" Then
                Antal = Antal + 1
                If strRensning = "" Then
                    strRensning = lblKanal.Text & ":"
                Else
                    strRensning = strRensning & ", " & lblKanal.Text & ":"
                End If
                strRensning = strRensning & "F " & txtReamer.Text
                If txtLengde.Text <> "" Then
                    strRensning = strRensning & "/" & txtLengde.Text & "mm"
                End If
                If txtRef.Text <> "" Then
                    strRensning = strRensning & " " & txtRef.Text
                End If
            End If
        Catch ex As Exception
            ErrMod.VisErr(Me, ex, "frmJrLinje.SettRensingText")
        End Try
    End Sub

    ' Competing copy of the member that builds in frmJrLinje.Lagre.vb
    Private Sub SettRensing()
        Try
            Dim Antal As Short
            Dim strRensning As String

            Antal = 0
            strRensning = ""

            ' Channels are listed in order 0 to 6, and the text follows that order.
            Call SettRensingText(Antal, strRensning, lKanal0, tReamer0, tLengde0, tRef0)
            Call SettRensingText(Antal, strRensning, lKanal1, tReamer1, tLengde1, tRef1)
            Call SettRensingText(Antal, strRensning, lKanal2, tReamer2, tLengde2, tRef2)
            Call SettRensingText(Antal, strRensning, lKanal3, tReamer3, tLengde3, tRef3)
            Call SettRensingText(Antal, strRensning, lKanal4, tReamer4, tLengde4, tRef4)
            Call SettRensingText(Antal, strRensning, lKanal5, tReamer5, tLengde5, tRef5)
            Call SettRensingText(Antal, strRensning, lKanal6, tReamer6, tLengde6, tRef6)

            ' The count and the channel list are appended to the existing journal text, never
            ' replacing it. Resource 3227 is used for a count of one and 3228 for any other count.
            If strRensning <> "" Then
                tTekst.Text = tTekst.Text & " " & Antal
                If Antal = 1 Then
                    tTekst.Text = tTekst.Text & " " & UpgradeSupport.LoadResString(3227) & " " & strRensning
                Else
                    tTekst.Text = tTekst.Text & " " & UpgradeSupport.LoadResString(3228) & " " & strRensning
                End If
            End If
        Catch ex As Exception
            ErrMod.VisErr(Me, ex, "frmJrLinje.SettRensing")
        End Try
    End Sub

    ' Competing copy of the member that builds in frmJrLinje.Lagre.vb
    Private Sub SettTimepriser()
        Dim rs As New ADODB.Recordset
        Try
            Dim strItem As String = ""
            ' Language 2 fills cboTimeDeb, and every other language fills lstHon. Only price rows
            ' with BID equal to pubWID or 0 are listed.
            Select Case UpgradeSupport.OpusLang
                Case 2
                    Me.cboTimeDeb.Items.Clear()
                    rs.Open("Pris", UpgradeSupport.AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
                    If Not rs.EOF Then
                        Do While Not rs.EOF
                            Select Case rs.Fields("BID").Value
                                Case UpgradeSupport.pubWID, 0  'Alle kontoplaner
                                    strItem = rs.Fields("Tekst").Value & Space(35 - Len(rs.Fields("Tekst").Value)) & " " &
                                                       GetCurrencyString(TypeOfCoin.OpusCurrencyPound) & " " & CStr(rs.Fields("Timepris").Value)

                                    Me.cboTimeDeb.Items.Add(New VB6.ListBoxItem(strItem, CType(rs.Fields("Timepris").Value, Integer)))

                            End Select
                            rs.MoveNext()
                        Loop
                    End If
                    If Me.cboTimeDeb.Items.Count > 0 Then Me.cboTimeDeb.SelectedIndex = 0
                    rs.Close()
                    rs = Nothing
                Case Else
                    Me.lstHon.Items.Clear()
                    rs.Open("Pris", UpgradeSupport.AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
                    If Not rs.EOF Then
                        Do While Not rs.EOF
                            Select Case rs.Fields("BID").Value
                                Case UpgradeSupport.pubWID, 0  'Alle kontoplaner
                                    ' The text is cut to 35 characters so the padding below is
                                    ' never negative. Null text becomes a string through IkkeNull.
                                    If Len(rs.Fields("Tekst").Value) > 35 Then
                                        strItem = Mid(rs.Fields("Tekst").Value, 1, 35)
                                    Else
                                        strItem = CStr(DataKonv.IkkeNull(rs.Fields("Tekst").Value))
                                    End If
                                    ' Padding to 35 characters lines up the price column. Example:
                                    ' a 30-character text gets 5 spaces, then a space, the
                                    ' currency and the price.
                                    strItem = strItem & Space(35 - Len(strItem)) & " " & GetCurrencyString(TypeOfCoin.OpusCurrencyPound) & " " & CStr(rs.Fields("Timepris").Value)
                                    ' The item data holds the hourly price converted to Integer. A
                                    ' fractional price is rounded to the nearest whole number,
                                    ' with ties going to even.
                                    Me.lstHon.Items.Add(New VB6.ListBoxItem(strItem, CType(rs.Fields("Timepris").Value, Integer)))
                            End Select
                            rs.MoveNext()
                        Loop
                    End If
                    ' The first price is preselected whenever the list is not empty.
                    If Me.lstHon.Items.Count > 0 Then Me.lstHon.SelectedIndex = 0
                    rs.Close()
                    rs = Nothing
            End Select

        Catch ex As Exception
            ErrMod.VisErr(Me, ex, "frmJrLinje.SettTimepriser")
        Finally
            If rs IsNot Nothing AndAlso (rs.State And ADODB.ObjectStateEnum.adStateOpen) <> 0 Then rs.Close()
        End Try
    End Sub

    ' Competing copy of the member that builds in frmJrLinje.Lagre.vb
    Public Sub Lagre(Optional ByRef lngGlobalID As Integer = 0)
        'Save records after journal field is visited
        Dim lngEndoID As Integer
        Dim blnRefreshCustomer As Boolean
        Try

            Dim cntr As Short

            ' The update flags are reset on every save so that values from an earlier save do not
            ' carry over.
            Me._bwUpdated = False
            Me._opgUpdated = False
            Me._xrayUpdated = False
            Me._recDateUpdated = False
            Me._examDateUpdated = False
            Me.bSaveMode = True

            ' VB's And binds tighter than Or, and neither one short-circuits. This reads as
            ' (flashOn And DoLynet) Or a treatment is set, so DefInstance and DoLynet are always
            ' called. The same test is repeated below and in case 24000, and all copies must stay
            ' identical.
            If (Journal.DefInstance(200, 200).flashOn And JOURNAL1.DoLynet(Me.GrpCode) Or Not Me.Treatment = Nothing) And (Me.GrpMain = "P" Or Me.GrpMain = "U") Then
                If dgvTreatments.Rows.Count > 0 Then
                    Me.dgvTreatments.Rows(0).Selected = True
                    Call SettAvListe()
                ElseIf Me.tTekst.Text = "" Then 'Tomrad for behandling
                    ' With no treatment rows and no text, nothing is saved and no view is
                    ' refreshed. This is the only place where bSaveMode is turned off.
                    Me.bSaveMode = False
                    Exit Sub
                End If
            End If

            ' GLBLong is cleared whenever this branch runs. The form text and the id are taken
            ' only when OpusLang is not 1.
            If Me.GrpCode = 12200 And GLBLong > 0 Then
                If UpgradeSupport.OpusLang <> 1 Then
                    Me.tTekst.Text = "Kjeveortopedisk registreringsskjema"
                    lngEndoID = GLBLong
                End If
                GLBLong = 0
            Else
                Select Case Me.GrpCode
                    Case 29400 'Rot. skjema
                        ' SettRensing appends the canal text before the Endo row is stored.
                        ' lngEndoID then holds the new Endo id, or 0.
                        SettRensing()
                        ' The question about resource 3230 is asked only when a prognosis is set
                        ' and box 0 is unchecked. Answering Yes checks the box, which sets
                        ' GrpCodeY below.
                        If SattPrognose = True And Me.chk.Item(0).CheckState = System.Windows.Forms.CheckState.Unchecked Then
                            If OPUS.UI.General.UserMessage.ShowQuestion(Me, UpgradeSupport.LoadResString(3230)) = System.Windows.Forms.DialogResult.Yes Then
                                Me.chk.Item(0).CheckState = System.Windows.Forms.CheckState.Checked
                            End If
                        End If
                        If Me.chk.Item(0).CheckState = System.Windows.Forms.CheckState.Checked Then
                            Me.GrpCodeY = 1
                        End If
                        lngEndoID = LagreRensing()
                    Case 10300, 21200, 28000 'Radio Knapp
                        ' The index of the checked option becomes GrpCodeX. If several are
                        ' checked, the last one wins. The option text is added only when
                        ' TilleggChk is checked.
                        For cntr = 0 To 7
                            If Me.KodeOpt.Item(cntr).Checked = True Then
                                Me.GrpCodeX = cntr
                                If Me.TilleggChk.CheckState = System.Windows.Forms.CheckState.Checked Then
                                    Me.tTekst.Text = Me.tTekst.Text & " " & Me.KodeOpt.Item(cntr).Text
                                End If
                            End If
                        Next
                    Case 27000 'Sykemelding
                        If Me.tTekst.Text = "" Then
                            Me.tTekst.Text = UpgradeSupport.LoadResString(3231)
                        End If
                        lngEndoID = lngGlobalID
                        ' GLBLong is cleared after use so that a later save does not pick up the
                        ' same id.
                        GLBLong = 0
                    Case 22803 'Notat til kontoret
                        If Me.tTekst.Text = "" Then
                            Me.tTekst.Text = UpgradeSupport.LoadResString(3232)
                        End If
                        lngEndoID = JOURNAL1.GLBEndoID
                        GLBLong = 0
                    Case 22806 'PE
                        If Me.tTekst.Text = "" Then
                            Me.tTekst.Text = "Surgery epicrisis form"
                        End If
                        lngEndoID = JOURNAL1.GLBEndoID
                        GLBLong = 0
                    Case 22801, 22805 'Endo.Status
                        lngEndoID = JOURNAL1.GLBEndoID
                        GoTo Ferdig
                    Case 22100, 22150, 22151, 22250, 22255, 22850, 29371, 29392, 29399, 32100
                        ' GLBLong is read here but left as it is.
                        lngEndoID = GLBLong
                    Case 6101
                        OpusGlobal.Instance().MainWebService.UpdatePatientActorNotCalledByDelay(UpgradeSupport.GLBPID)
                        blnRefreshCustomer = True
                    Case 6201
                        OpusGlobal.Instance().MainWebService.UpdatePatientActorNotCalledByPlan(UpgradeSupport.GLBPID)
                        blnRefreshCustomer = True
                    Case 24000 'Hvis marker-ingen ble valgt i spesialkasse
                        If (Journal.DefInstance(200, 200).flashOn And JOURNAL1.DoLynet(Me.GrpCode) Or Not Me.Treatment = Nothing) And (Me.GrpMain = "P" Or Me.GrpMain = "U") And Me.chk.Item(0).CheckState = System.Windows.Forms.CheckState.Checked Then
                            UpdateRecDate()
                            UpdateExamDate()
                            blnRefreshCustomer = True
                        End If
                        If (UpgradeSupport.objNet.Utg1 = 5) Or (UpgradeSupport.objNet.Utg1 = 6) Or (UpgradeSupport.objNet.Utg1 = 2) Or (UpgradeSupport.objNet.Utg1 = 1) Then
                            If Me.chk.Item(3).CheckState = System.Windows.Forms.CheckState.Checked Then
                                ' The changed GrpCode stays on the form for the rest of this save
                                ' and afterwards.
                                Me.GrpCode = 24001 'Ingen behov for trygd blir satt
                            End If
                        End If
                    Case 25500, 29330
                        If Me.chk.Item(0).CheckState = System.Windows.Forms.CheckState.Checked Then
                            ' Each checked box runs its own date update. Any one of them triggers
                            ' a customer refresh.
                            UpdateBW()
                            blnRefreshCustomer = True
                        End If
                        If Me.chk.Item(1).CheckState = System.Windows.Forms.CheckState.Checked Then
                            UpdateOPG()
                            blnRefreshCustomer = True
                        End If
                        If Me.chk.Item(2).CheckState = System.Windows.Forms.CheckState.Checked Then
                            UpdateXray()
                            blnRefreshCustomer = True
                        End If
                        GoTo Ferdig
                    Case 22800
                        lngEndoID = GLBLong
                        GLBLong = 0
                        GoTo Ferdig
                    Case 11000, 11001, 11002, 11003, 11004, 11005, 11006
                        If Me.chk(1).Checked Then
                            GrpCodeY = 1
                        End If
                    Case 25000
                        If Me.chk(2).Checked Then
                            GrpCodeY = 1
                        End If
                        If Me.chk(3).Checked Then
                            GrpCodeX = 1
                        End If
                    Case 2500
                        GrpCodeY = 1
                End Select
            End If

' Ferdig directly follows the Select, so the jumps to it skip only what lies between them. Code
' added after End Select inside the Else would be bypassed for those cases.
Ferdig:

            'when frmJrLinje is opened from other form(s)
            If Me.chkJournalFinished.Checked Then Me.JournalFinished = 1

            Dim journal_jaw As JOURNAL1.Jaw
            ' This preparation must run before any rows are saved below.
            If UpgradeSupport.OpusLang = 3 AndAlso Me.hasSv3Connection Then
                Me.PrepareForSv3TreatmentUpdate()

            End If

            If UpgradeSupport.OpusLang = 1 Then
                _savingRows = True
            End If

            ' Tooth mode is chosen when the text before the first space in the first item is
            ' numeric. cboTn needs at least one item, and that item's name needs a space. Without
            ' one, intX is 0, Mid gets a length of -1 and raises, and the save ends in the Catch.
            Dim intX As Short = InStr(1, DirectCast(Me.cboTn.Items(0), frmJrLinje.comboItemMarkedTeeth).Displayedname, " ", CompareMethod.Text)
            If IsNumeric(Mid(DirectCast(Me.cboTn.Items(0), frmJrLinje.comboItemMarkedTeeth).Displayedname, 1, intX - 1)) Then
                'marked teeth
                For cntr = 0 To Me.cboTn.Items.Count - 1
                    If (Journal.DefInstance(200, 200).flashOn And JOURNAL1.DoLynet(Me.GrpCode) Or Not Me.Treatment = Nothing) And (Me.GrpMain = "P" Or Me.GrpMain = "U") Then
                        ' The tooth is selected before HentData, so the data reloaded for each row
                        ' belongs to that tooth. SaveData runs once per listed tooth, with cntr as
                        ' its index.
                        Me.cboTn.SelectedIndex = cntr
                        Call HentData()
                        If dgvTreatments.Rows.Count > 0 Then
                            Call SettAvListe()
                        End If
                    End If
                    'call savedata
                    journal_jaw = JOURNAL1.Jaw.NoneJaw
                    SaveData(lngEndoID, cntr, journal_jaw)
                Next cntr
            Else
                If (Journal.DefInstance(200, 200).flashOn And JOURNAL1.DoLynet(Me.GrpCode) Or Not Me.Treatment = Nothing) And (Me.GrpMain = "P" Or Me.GrpMain = "U") Then
                    Call HentData()
                    If dgvTreatments.Rows.Count > 0 Then
                        Call SettAvListe()
                    End If
                    cntr = 0
                    journal_jaw = JOURNAL1.Jaw.NoneJaw
                    Call SaveData(lngEndoID, cntr, journal_jaw)

                Else
                    If Me.cboJaw.Visible Then 'textbox maincomponent
                        'fix for "Other" in case of array.
                        If UpgradeSupport.OpusLang = 4 Then
                            cntr = 0
                            journal_jaw = JOURNAL1.Jaw.NoneJaw
                            Call SaveData(lngEndoID, cntr, journal_jaw)
                        ElseIf UpgradeSupport.OpusLang = 0 Then
                            cntr = 0
                            journal_jaw = JOURNAL1.Jaw.NoneJaw
                            Call SaveData(lngEndoID, cntr, journal_jaw)
                        Else
                            ' For languages other than 0 and 4, the jaw chosen in the combo
                            ' decides how many rows are saved. BothJaws is split into an upper row
                            ' with index 0 and a lower row with index 1.
                            Select Case Microsoft.VisualBasic.Compatibility.VB6.GetItemData(Me.cboJaw, Me.cboJaw.SelectedIndex)
                                Case JOURNAL1.Jaw.NoneJaw, JOURNAL1.Jaw.OtherJaw
                                    cntr = 0
                                    journal_jaw = Microsoft.VisualBasic.Compatibility.VB6.GetItemData(Me.cboJaw, Me.cboJaw.SelectedIndex)
                                    Call SaveData(lngEndoID, cntr, journal_jaw)
                                Case JOURNAL1.Jaw.BothJaws
                                    cntr = 0
                                    journal_jaw = JOURNAL1.Jaw.UpperJaw
                                    Call SaveData(lngEndoID, cntr, journal_jaw)

                                    cntr = 1
                                    journal_jaw = JOURNAL1.Jaw.LowerJaw
                                    Call SaveData(lngEndoID, cntr, journal_jaw)
                                Case Else
                                    cntr = 0
                                    journal_jaw = JOURNAL1.Jaw.NoneJaw
                                    Call SaveData(lngEndoID, cntr, journal_jaw)
                            End Select
                        End If
                    Else
                        cntr = 0
                        journal_jaw = JOURNAL1.Jaw.NoneJaw
                        Call SaveData(lngEndoID, cntr, journal_jaw)
                    End If

                End If
            End If

            ' The customer is refreshed only when a patient or date update happened. The schedule
            ' views are refreshed on every save that reaches the end.
            If blnRefreshCustomer Then
                OpusGlobal.Instance().RefreshActiveCustomer(Me)
                Me.ActiveCustomerRefreshed = True
            End If

            OpusGlobal.Instance().DoRefreshSchedulerForms(Me)

            Exit Sub

        Catch ex As Exception
            ErrMod.VisErr(Me, ex, "frmJrLinje.Lagre")
            ' Both failure flags are set only on this path.
            DebiteringErr = True
            DoUnload = False
        End Try
    End Sub

    ' Competing copy of the member that builds in frmJrLinje.Lagre.vb
    Private Sub SaveSeTVR2008StartTreatmentRecord(ByVal opusGlobalInstance As OpusGlobal, ByVal treatmentDate As Date, ByVal recordText As String)
        ' The start record uses the active employee, business, customer and user, and always
        ' passes 0 as the last argument.
        opusGlobalInstance.DentalWebService.TandenCreateSeTVR2008StartTreatmentRecord(opusGlobalInstance.ActiveEmployee.ELID, opusGlobalInstance.ActiveBusiness.BLID, opusGlobalInstance.ActiveCustomer.ActorID, opusGlobalInstance.ActiveUser.UserID, treatmentDate, recordText, 0)
    End Sub

    ' An older declaration of a field that frmJrLinje.Constructor.vb declares with its start value
    Private _allowDeleteTextInTextbox As Boolean

    ' An older declaration of a field that frmJrLinje.Constructor.vb declares with its start value
    Private _tempText As String

    ' An older declaration of a field that frmJrLinje.Constructor.vb declares with its start value
    Private _files As List(Of OPUS.BusinessLogic.Entities.FileData)

    ' An older declaration of a field that frmJrLinje.Constructor.vb declares with its start value
    Private WithEvents fileController As OPUS.BusinessLogic.Controllers.FileController

    ' An older declaration of a field that frmJrLinje.Constructor.vb declares with its start value
    Private _opusSetting As OpusSetting

    ' An older declaration of a field that frmJrLinje.Constructor.vb declares with its start value
    Private _insuranceSystem As Integer

    ' An older declaration of a field that frmJrLinje.Constructor.vb declares with its start value
	Private _rowSelected As Boolean

    ' A competing copy of the class that builds in frmJRLinje.UpdateDates.vb
    Friend Class comboItemMarkedTeeth

        Private _displayedName As String = ""

        Private _oldSurfaceString As String = ""

        Private _newSurface As Integer = 0


    End Class

End Class
