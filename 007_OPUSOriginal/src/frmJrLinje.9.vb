Imports OPUS.Global
Imports OPUS.UI.General
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Public Class frmJrLinje
	Inherits OPUS.UI.General.frmBase
	Private _selectedRow As DataRow
	Private _rowSelected As Boolean
	Private iRisiko As Short
	Private kptaRisk As Short
	Private subscriptionRisk As Short
    Private jrHandleInsurance As modFinsk.HandleMeasure
    Private jrDentistFee As modFinsk.DentistFeeType
    Public WithEvents cboPrescrDate As OPUS.UI.General.OpusDateTimePicker
    Public WithEvents txtDKdanmark As System.Windows.Forms.TextBox
    Public WithEvents txtMin As System.Windows.Forms.ComboBox
    Public WithEvents chkFiSpecDisease As System.Windows.Forms.CheckBox
    Public WithEvents cboOpeningHours As System.Windows.Forms.ComboBox
    Public WithEvents fraOpeningHours As System.Windows.Forms.GroupBox
    Public WithEvents optDKdanmark As VB6.RadioButtonArray
    Public WithEvents optFiKela As VB6.RadioButtonArray
    Public WithEvents txtIncuranceCode As System.Windows.Forms.TextBox
#Region "Private"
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

	Private Sub txtMin_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
		Try
			SettDeb()
		Catch ex As Exception
			VisErr(Me, ex, "frmJrLinje.txtMin_SelectedIndexChanged")
		End Try
	End Sub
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

#End Region

End Class
