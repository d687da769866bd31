' Computes the money fields of a journal-line form from the selected tariff row and the form's
' inputs, and creates subscriptions. SettFiPriser and SettDkPriser read `_selectedRow` only when
' `_rowSelected` is True, and write the refund into `txtDKSFU` and `txtDKdanmark`. SettDeb turns
' minutes and an hourly rate into the fee in `tBel`, which setMoms then reads, after any discount,
' to compute VAT. A change to `txtMin` triggers SettDeb. SkapaAb writes a subscription record
' through ADO and then a linked Journal row through `sqlExecute`. Every method reports exceptions
' through VisErr instead of rethrowing.
Option Strict Off
Option Explicit On
Imports OPUS.Data
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Partial Public Class frmJrLinje
       Inherits OPUS.UI.General.frmBase

	''' <summary>
	''' Writes its result into `txtDKSFU` and toggles `fraOpeningHours`, and only reads `dblPrice`.
	''' Nothing happens unless a row is selected and the insurance code box is visible.
	''' </summary>
	Private Sub SettFiPriser(ByRef dblPrice As Double)
		Try
               If _rowSelected = True AndAlso txtIncuranceCode.Visible = True Then
                   Dim additional As JOURNAL1.AdditionalCharge
                   ' `additional` stays Nothing unless the opening-hours combo is visible and has
                   ' a selection, and it is passed on that way to the GetKela calls.
                   If cboOpeningHours.Visible = True Then
                       If cboOpeningHours.SelectedIndex <> -1 Then
                           additional = CType(VB6.GetItemData(cboOpeningHours, cboOpeningHours.SelectedIndex), JOURNAL1.AdditionalCharge)
                       End If
                   End If
                   Dim FiKelaType As modFinsk.opFiInsurenceType
                   ' The first checked `optFiKela` option wins. With none checked, the patient's
                   ' stored `SikringsType1` is used.
                   Select Case True
                       Case optFiKela(0).Checked
                           FiKelaType = modFinsk.opFiInsurenceType.opFiITEmpty
                       Case optFiKela(1).Checked
                           FiKelaType = modFinsk.opFiInsurenceType.opFiITNo
                       Case optFiKela(2).Checked
                           FiKelaType = modFinsk.opFiInsurenceType.opFiITYes
                       Case optFiKela(3).Checked
                           FiKelaType = modFinsk.opFiInsurenceType.opFiITFrontveteran
                       Case Else
                           FiKelaType = objPas.SikringsType1
                   End Select
                   Dim specialistdisease As Boolean = Me.chkFiSpecDisease.Checked
                   Dim specialistFee As Boolean

                   'basal
                   If jrDentistFee = modFinsk.DentistFeeType.Specialist Then specialistFee = True

                   ' The veteran refund replaces `dblMaxRate` only when it is positive and the
                   ' chosen type is front veteran.
                   If (ikkeNullTall(_selectedRow("VeteranRefund")) > 0 And FiKelaType =
					modFinsk.opFiInsurenceType.opFiITFrontveteran) Then
					dblMaxRate = ikkeNullTall(_selectedRow("VeteranRefund"))
				End If
                   txtDKSFU.Text = VB6.Format(modFinsk.GetKelaAmount2013(pubWID, ikkeNull(_selectedRow.Item("InsuranceCode")), dblMaxRate, ikkeNullTall(_selectedRow.Item("PercentageRefund")), dblPrice, FiKelaType, specialistdisease, jrHandleInsurance, objPas.ActorID, pubCID, additional, specialistFee, 0, cboPrescrDate.Value), "standard")

                   ' This branch applies when the row has a positive HygRefund, the active
                   ' employee is a hygienist and the fee type is Specialist.
                   If ikkeNullTall(_selectedRow.Item("HygRefund")) > 0 And
                       OPUS.Global.OpusGlobal.Instance.ActiveEmployee.EmployeeType =
                       OPUS.Main.EmployeeType.Hygienist And
                       jrDentistFee = modFinsk.DentistFeeType.Specialist Then

                       ' Option 1 ("Nei") forces the refund to 0. Otherwise HygRefund is capped at
                       ' the price.
                       If optFiKela(1).Checked Then 'Nei
                           txtDKSFU.Text = VB6.Format(0, "standard")
                       Else
                           fraOpeningHours.Visible = True
                           Dim hygvalue As Double = ikkeNullTall(_selectedRow.Item("HygRefund"))


                           ' Any opening-hours choice past index 0 doubles the hygienist refund
                           ' before the cap. For example, HygRefund 30 and price 50 give min(60,
                           ' 50) = 50 at index 2, but 30 at index 0 or with no selection.
                           If cboOpeningHours.SelectedIndex <> -1 And cboOpeningHours.SelectedIndex <> 0 Then
                               ' kvll/natt


                               txtDKSFU.Text = VB6.Format(Math.Min(hygvalue * 2, dblPrice), "")
                           Else 'vardag/helg
                               txtDKSFU.Text = VB6.Format(Math.Min(hygvalue, dblPrice), "")
                           End If
                       End If
                   Else
                       ' Resets `dblMaxRate` to MaxRefund, then reapplies the veteran override.
                       ' The row's `insInsuranceSystem` text "2013" selects GetKelaAmount2013, and
                       ' any other value selects GetKelaAmount.
                       dblMaxRate = ikkeNullTall(_selectedRow("MaxRefund"))
                       If ikkeNull(_selectedRow("insInsuranceSystem")).ToString = "2013" Then
                           If (ikkeNullTall(_selectedRow("VeteranRefund")) > 0 And FiKelaType =
                              modFinsk.opFiInsurenceType.opFiITFrontveteran) Then
                               dblMaxRate = ikkeNullTall(_selectedRow("VeteranRefund"))
                           End If
                           ' An empty insurance code box sends "" as the code instead of the row's
                           ' InsuranceCode.
                           If txtIncuranceCode.Text = "" Then
                               txtDKSFU.Text = VB6.Format(modFinsk.GetKelaAmount2013(pubWID, "",
                                       dblMaxRate, ikkeNullTall(_selectedRow.Item("PercentageRefund")) _
                                       , dblPrice, FiKelaType, specialistdisease, jrHandleInsurance, objPas.ActorID, pubCID, additional, specialistFee, 0, cboPrescrDate.Value), "standard")
                           Else
                               txtDKSFU.Text = VB6.Format(modFinsk.GetKelaAmount2013(pubWID, ikkeNull(_selectedRow.Item("InsuranceCode")),
                                       dblMaxRate, ikkeNullTall(_selectedRow.Item("PercentageRefund")) _
                                       , dblPrice, FiKelaType, specialistdisease,
                                                            jrHandleInsurance, objPas.ActorID, pubCID, additional, specialistFee, 0, cboPrescrDate.Value), "standard")
                           End If
                       Else
                           If txtIncuranceCode.Text = "" Then
                               txtDKSFU.Text = VB6.Format(modFinsk.GetKelaAmount(pubWID, "", dblMaxRate, ikkeNullTall(_selectedRow.Item("PercentageRefund")) _
                                           , dblPrice, FiKelaType, specialistdisease,
                                                                jrHandleInsurance, objPas.ActorID, pubCID, additional, specialistFee, 0, cboPrescrDate.Value), "standard")
                           Else
                               txtDKSFU.Text = VB6.Format(modFinsk.GetKelaAmount(pubWID, ikkeNull(_selectedRow.Item("InsuranceCode")), dblMaxRate, ikkeNullTall(_selectedRow.Item("PercentageRefund")) _
                                           , dblPrice, FiKelaType, specialistdisease, jrHandleInsurance, objPas.ActorID, pubCID, additional, specialistFee, 0, cboPrescrDate.Value), "standard")

                           End If

                       End If

                       ' The opening-hours frame is shown only when the formatted refund parses to
                       ' a nonzero number.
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

                   'Vid tidbok ska sköterskebehandling och fluoridlack rensas
                   If OPUS.Global.OpusGlobal.Instance.ActiveEmployee.EmployeeType = OPUS.Main.EmployeeType.Hygienist And
                       Not modFinsk.IsKelaDentalHygienistTreatment(ikkeNull(_selectedRow("InsuranceCode"))) Then
                       ' Runs after both branches, so a hygienist entering a code that modFinsk
                       ' does not class as hygienist treatment always gets a refund of 0.
                       txtDKSFU.Text = VB6.Format(0, "")
                   End If
               End If
		Catch exp As System.Exception
			Call VisErr(Me, exp, "frmJrLinje.SettFiPriser")
		End Try
	End Sub
	
	''' <summary>
	''' The checked `optDKdanmark` option picks a column set: 1 reads DK1, 2 reads DK2 and 3 reads
	''' DK5. A fixed rate wins. Otherwise the price is a percentage of the patient amount, capped by
	''' the Max column, and it falls back to 0.
	''' </summary>
	Private Sub SettDkPriser()
		Dim dblPrice As Double
		
		' With no row selected, `txtDKdanmark` is left unchanged. A row without MeasureID clears
		' it.
		If _rowSelected = True Then
			If Not IsDbNull(_selectedRow("MeasureID")) Then
				Select Case True
					Case optDKdanmark(1).Checked
						If Not IsDbNull(_selectedRow("RateDK1")) Then
							dblPrice = _selectedRow("RateDK1")
						ElseIf Not IsDbNull(_selectedRow("PercentageDK1")) And Val(txtPat.Text) <> 0 Then 
							' For example, `txtPat` 400, PercentageDK1 25 and MaxDK1 80 give 400 *
							' 0.01 * 25 = 100, which the next check caps to 80.
							dblPrice = (ikkeNullTall(txtPat.Text) * 0.01) * _selectedRow("PercentageDK1")
							If Not IsDbNull(_selectedRow("MaxDK1")) AndAlso (ikkeNullTall(_selectedRow("MaxDK1")) < dblPrice) Then
								dblPrice = _selectedRow("MaxDK1")
							End If
						Else
							dblPrice = 0
						End If
					Case optDKdanmark(2).Checked
						If Not IsDbNull(_selectedRow("RateDK2")) Then
							dblPrice = _selectedRow("RateDK2")
						ElseIf Not IsDbNull(_selectedRow("PercentageDK2")) And Val(txtPat.Text) <> 0 Then 
							dblPrice = (ikkeNullTall(txtPat.Text) * 0.01) * _selectedRow("PercentageDK2")
							If Not IsDbNull(_selectedRow("MaxDK2")) AndAlso (ikkeNullTall(_selectedRow("MaxDK2")) < dblPrice) Then
								dblPrice = _selectedRow("MaxDK2")
							End If
						Else
							dblPrice = 0
						End If
					Case optDKdanmark(3).Checked
						If Not IsDbNull(_selectedRow("RateDK5")) Then
							dblPrice = _selectedRow("RateDK5")
						ElseIf Not IsDbNull(_selectedRow("PercentageDK5")) And Val(txtPat.Text) <> 0 Then 
							dblPrice = (ikkeNullTall(txtPat.Text) * 0.01) * _selectedRow("PercentageDK5")
							If Not IsDbNull(_selectedRow("MaxDK5")) AndAlso (ikkeNullTall(_selectedRow("MaxDK5")) < dblPrice) Then
								dblPrice = _selectedRow("MaxDK5")
							End If
						Else
							dblPrice = 0
						End If
					Case Else
						dblPrice = 0
				End Select
				' Clamps a negative rate or percentage result so the displayed price is never
				' below 0.
				If dblPrice < 0 Then dblPrice = 0
				txtDKdanmark.Text = VB6.Format(dblPrice, "Standard")
			Else
				txtDKdanmark.Text = ""
			End If
		End If
	End Sub

	''' <summary>
	''' Recalculates the time-based fee whenever the minutes selection changes.
	''' </summary>
	Private Sub txtMin_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtMin.SelectedIndexChanged
		Try
			Call SettDeb()
		Catch exp As System.Exception
			Call VisErr(Me, exp, "frmJrLinje.txtMin_SelectedIndexChanged")
		End Try
	End Sub

	''' <summary>
	''' Starts from the fee in `tBel`, or 0 when it is not numeric, and subtracts the discount only
	''' under System200807. For example, fee 1000, discount 200 and VATValue 25 give 800 * 25 * 0.01
	''' = 200.00.
	''' </summary>
	Private Sub setMoms()
		Dim sum As Double
		
		Try
			If IsNumeric(tBel.Text) Then
				sum = CDbl(tBel.Text)
			End If
			
			If _insuranceSystem = Norsk.OpusNInsuranceSystem.System200807 Then
				If IsNumeric(txtDiscount.Text) Then
					sum = sum - CDbl(txtDiscount.Text)
					' A discount larger than the fee is replaced by the full fee, after a warning,
					' so the base becomes 0.
					If sum < 0 Then
						sum = 0
						Call OPUS.UI.General.UserMessage.ShowWarning("Kan inte ge mer rabatt än arvodet är. Sätter rabatten till " & tBel.Text & "kr")
						txtDiscount.Text = tBel.Text
					End If
				End If
			End If
			
			' VAT is 0 when the base is 0, no row is selected or the row has no VAT_ID.
			If sum <> 0 AndAlso _rowSelected = True Then
				If Not IsDbNull(_selectedRow("VAT_ID")) Then
					txtMoms.Text = VB6.Format((sum * ikkeNullTall(_selectedRow("VATValue"))) * 0.01, "fixed")
				Else
					txtMoms.Text = 0
				End If
			Else
				txtMoms.Text = 0
			End If
			
		Catch exp As System.Exception
			Call VisErr(Me, exp, "frmJrLinje.setMoms")
		End Try
		
	End Sub

	''' <summary>
	''' Adds an Abonnement row through a keyset, optimistically locked recordset, then a Journal row
	''' whose AID points to it. Returns the new AbID, or 0 if the work fails before AbID is read.
	''' </summary>
	Private Function SkapaAb(ByRef PID As Integer, ByRef Belop As Double, ByRef Contract_ID As Integer, ByRef startDate As Date) As Integer
           Dim returnvalue As Integer
		Dim Rs As New ADODB.Recordset
		Try
			Rs.Open("Abonnement", AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
			Rs.AddNew()
			Rs.Fields("Abdato").Value = startDate
			Rs.Fields("BID").Value = pubWID
			Rs.Fields("PID").Value = PID
			Rs.Fields("RID").Value = pubCID
			' The amount stored is three times the amount passed in, so 150 is saved as 450.
			Rs.Fields("Belop").Value = Belop * 3
			Rs.Fields("Status").Value = 1
			
			' Normalises the form-level `iRisiko` from -1 to 0, which also changes it for later
			' callers.
			If iRisiko = -1 Then iRisiko = 0
               ' Care applications store the value in Risk and leave Gruppe null. Other
               ' applications do the reverse.
               If OPUS.Global.OpusGlobal.Instance.App.MajorType = OPUS.Main.MajorApplicationType.Care Then
                   Rs.Fields("Gruppe").Value = System.DBNull.Value
                   Rs.Fields("Risk").Value = iRisiko
               Else
                   Rs.Fields("Gruppe").Value = iRisiko
                   Rs.Fields("Risk").Value = System.DBNull.Value
               End If
			
			Rs.Fields("Contract_ID").Value = Contract_ID
               Rs.Fields("InsuranceSystem").Value = Norsk.OpusNInsuranceSystem.System200807

			Rs.Update()
               ' Read after Update, so the key assigned to the new row is available.
               returnvalue = Rs.Fields("AbID").Value

			' Builds the VALUES list by concatenation, in the same order as the column list in the
			' INSERT below. The text is quoted, the date goes through sqlDato and the rest are
			' bare numbers.
			Dim strSQL As String = pubWID & ","
			strSQL = strSQL & PID & ","
			strSQL = strSQL & pubCID & ","
               strSQL &= OPUS.Global.OpusGlobal.Instance().ActiveUser.UserID.ToString & ","
			strSQL = strSQL & "'Abonnemang, startdatum " & startDate.ToShortDateString & " ',"
			strSQL = strSQL & 22900 & ","
			strSQL = strSQL & Rs.Fields("AbID").Value & "," 'Id på Abonnemanget
			strSQL = strSQL & sqlDato(Now, True) & "," 'Datum
			strSQL = strSQL & "'U',"
			strSQL = strSQL & 0 & ","
               strSQL = strSQL & Norsk.OpusNInsuranceSystem.System200807
			
			Call sqlExecute("Insert into Journal (BID,PID,RID,User_ID,Tekst,Kode,AID,Dato,Status,TVR99,InsuranceSystem) values(" & strSQL & ")", 0, True)
			
		Catch exp As System.Exception
               Call VisErr(Me, exp, "frmJrLinje.SkapaAb")
           Finally
               ' If Update threw, the pending AddNew is cancelled before closing, so no
               ' half-filled row stays in edit mode.
               If Rs.State = ADODB.ObjectStateEnum.adStateOpen Then
                   If Rs.EditMode <> ADODB.EditModeEnum.adEditNone Then Rs.CancelUpdate()
                   Rs.Close()
               End If
               SkapaAb = returnvalue
           End Try
		
	End Function

	''' <summary>
	''' The fee is minutes / 60 times the rate held in the selected list item's data, formatted
	''' without decimals. For example, 45 minutes at 800 gives 0.75 * 800 = 600.
	''' </summary>
	Private Sub SettDeb()
		Try
			Select Case OpusLang
				' Swedish reads the rate from `cboTimeDeb`, and the other languages read it from
				' `lstHon`. Without a selection or numeric minutes, the fee is cleared.
				Case Språkkod.Svenska
					If cboTimeDeb.SelectedIndex > -1 And IsNumeric(txtMin.Text) Then
						tBel.Text = VB6.Format((CInt(txtMin.Text) / 60) * VB6.GetItemData(cboTimeDeb, cboTimeDeb.SelectedIndex), "####0") 
					Else
						tBel.Text = ""
					End If
				Case Else
					If lstHon.SelectedIndex > -1 And IsNumeric(txtMin.Text) Then
						tBel.Text = VB6.Format((CInt(txtMin.Text) / 60) * VB6.GetItemData(lstHon, lstHon.SelectedIndex), "####0") 'Används ej
					Else
						tBel.Text = ""
					End If
					' For Norwegian only, a tariff value of 81 in `TakstVerdiL` also reruns
					' SettPriser after the fee is set.
					If OpusLang = Språkkod.Norsk Then
						If IsNumeric(TakstVerdiL.Text) Then
							If CDbl(TakstVerdiL.Text) = 81 Then
								SettPriser()
							End If
						End If
					End If
			End Select
		Catch exp As System.Exception
			Call VisErr(Me, exp, "frmJrLinje.SettDeb")
		End Try
	End Sub
	
	
	
	
End Class
