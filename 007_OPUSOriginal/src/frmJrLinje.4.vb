Imports System.Text
Imports log4net
Imports Microsoft.VisualBasic.Compatibility
Imports OPUS.BusinessLogic
Imports OPUS.Global
Imports OPUS.UI.General

Partial Public Class frmJrLinje
	Inherits OPUS.UI.General.frmBase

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

	Private Sub frmJrLinje_Closing(eventSender As Object, eventArgs As System.ComponentModel.CancelEventArgs)
		Dim Cancel As Boolean = eventArgs.Cancel
		On Error Resume Next
		GrpCodeY = 0
		eventArgs.Cancel = Cancel
	End Sub

	Private Sub lstHon_SelectedIndexChanged(eventSender As System.Object, eventArgs As System.EventArgs)

		Try
			SettDeb()
		Catch ex As Exception
			VisErr(Me, ex, "frmJrLinje.lstHon_SelectedIndexChanged")
		End Try

	End Sub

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

	Private Sub optPriceType_CheckedChanged(eventSender As System.Object, eventArgs As System.EventArgs)
		If eventSender.Checked Then

			Dim Index As Short = eventSender.Tag
			Dim sTempPris As String = ""
			Dim sTempMin As String = ""

			Select Case Index
				Case 0 'Spesialtakst
					sTempPris = ""
					sTempMin = "30"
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

					'The update of technique list should be done before the update of price list; the update of price
					'list might reset the technique list
					Call ShowToothTechnique()
					Call SettTimepriser()
					Call SettDeb()

				Case 1, 2, 3, 4
					sTempMin = ""
					pbTimetakster.Visible = False
					lstHon.Visible = False
					cboTimeDeb.Visible = False
					lTimetakst.Visible = False
					lMin.Visible = False
					txtMin.Visible = False
					Dim pricetype As String = Me.PanelPriceType.Controls.Item("lblPriceType" & Index.ToString).Text

					If pricetype = "" Or pricetype = " " Or pricetype = "0" Then
						sTempPris = ""
					Else
						sTempPris = Me.PanelPriceType.Controls.Item("lblPriceType" & Index.ToString).Text

					End If

					Call ShowToothTechnique()

			End Select
			tBel.Text = sTempPris

			If OpusLang = 1 And bFormLoaded Then
				Call UpdateSio10T()
			End If

			If OpusLang = 0 And bFormLoaded Then
				Call SettNoNavPriser()

			ElseIf OpusLang = 4 And bFormLoaded Then
				Dim Fee1 As Double
				If IsNumeric(tBel.Text) = True Then
					Fee1 = tBel.Text
					Call SettIsPriser(Fee1)
				ElseIf tBel.Text <> "" Then
					tBel.Text = 0
					Fee1 = tBel.Text
					Call SettIsPriser(Fee1)
					tBel.Focus()
					SelText(tBel)
				Else
					Fee1 = 0
					Call SettIsPriser(Fee1)
				End If
			End If

			txtMin.Text = sTempMin

			ShowInvoiced()

		End If

	End Sub

End Class
