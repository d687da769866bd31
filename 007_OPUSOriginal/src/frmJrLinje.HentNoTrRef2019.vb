' Looks up a fee code for frmJrLinje and loads its price data into the form's rate fields, Ref_,
' Hon_ and the reference labels. For the IS2019, IS2020 and IS2021 systems, HentNoTrRef2019 first
' reads the rate row for the code in the price list selected in cboInsurancelist. It takes the
' newest row whose FraDato is on or before dtpBehDato. When that gives no matching row, a second
' query filtered on PriceList.InsuranceSystem is tried. A hit calls VisNoTrRef(True) and returns
' the row's InsuranceType, while a miss zeroes Ref_ and Hon_, calls VisNoTrRef(False) and returns
' 0.
Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic.Compatibility.VB6
Partial Public Class frmJrLinje
	Inherits OPUS.UI.General.frmBase
	
	''' <summary>
	''' sTakstNr is ByRef, so mapping 501 to 50130 below also changes the caller's variable. On
	''' every path that does not read InsuranceType, the function value is never set, so it returns
	''' 0.
	''' </summary>
	Private Function HentNoTrRef2019(ByRef sTakstNr As String) As Integer
		'Hent takstnr og finn referanse for dette
		'--------------------------------------------------
		Dim rs As ADODB.Recordset
		Dim sSQL As String
		' The E rates are cleared on every call. The fallback path never reads them from a row, so
		' there they take the middle rate through the zero checks.
		m_lNoOffHon1E = 0
		m_lNoOffHon2E = 0
		' An empty code skips both queries and goes straight to the zeroed, hidden state.
		If sTakstNr <> "" Then
			Select Case InsuranceSystem
				Case Norsk.OpusNInsuranceSystem.IS2019, Norsk.OpusNInsuranceSystem.IS2020, Norsk.OpusNInsuranceSystem.IS2021

                    ' In these systems code 501 is looked up as 50130, and the label later shows
                    ' only its first three characters.
                    If sTakstNr = "501" Then sTakstNr = "50130"
                    sSQL = "SELECT Insurance.TS_Insurance, Insurance.InsuranceCode, Insurance.InsuranceName, Insurance.Description, InsuranceRatesNo.Amount AS insAmount, "
                    sSQL = sSQL & "InsuranceRatesNo.Insurance_GUID, InsuranceRatesNo.Rate AS insRate, InsuranceRatesNo.RateLow AS insRateLow, InsuranceRatesNo.RateHigh AS insRateHigh, "
                    sSQL = sSQL & "InsuranceRatesNo.RateHour AS insRateHour, InsuranceRatesNo.Rate2, InsuranceRatesNo.RateLow2, InsuranceRatesNo.RateHigh2, InsuranceRatesNo.RateHour2, "
                    sSQL = sSQL & "InsuranceRatesNo.FraDato, InsuranceRatesNo.InsuranceType "
                    sSQL = sSQL & "FROM Insurance INNER JOIN InsuranceRatesNo ON Insurance.InsuranceGUID = InsuranceRatesNo.Insurance_GUID WHERE (Insurance.InsuranceCode = '" & Replace(sTakstNr, "'", "''") & "') "
					sSQL = sSQL & "AND (InsuranceRatesNo.PriceList_GUID = '" & cboInsurancelist.SelectedValue.ToString & "')"
                    ' The subquery keeps, for the same Insurance_GUID and price list, the single
                    ' rate row with the latest FraDato not after dtpBehDato. With rows dated A and
                    ' B and a treatment date between them, row A is used.
                    sSQL = sSQL & "AND (InsuranceRatesNo.InsuranceRatesNoGUID IN (SELECT TOP (1) InsuranceRatesNoGUID FROM InsuranceRatesNo AS InsuranceRatesNo_1 WHERE (FraDato <= " & sqlDato(dtpBehDato.Value) & ") "
                    sSQL = sSQL & "AND (PriceList_GUID = '" & cboInsurancelist.SelectedValue.ToString & "') AND (Insurance_GUID = InsuranceRatesNo.Insurance_GUID) ORDER BY FraDato DESC)) "

                    rs = New ADODB.Recordset
                    rs.Open(sSQL, AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, -1)
			End Select
			
			' rs stays Nothing for other insurance systems, so they always go to the fallback
			' query. A row whose code differs from the trimmed sTakstNr also goes there.
			If Not rs Is Nothing AndAlso Not rs.EOF AndAlso IkkeNull(CType(rs.Fields("InsuranceCode").Value, Object)) = Trim(sTakstNr) Then
				' With cboDekning on its first entry, the reference is zeroed and hidden even
				' though a row was found.
				If cboDekning.SelectedIndex > 0 Then
					lblRefTakstVerdi.Text = IkkeNull(CType(rs.Fields("InsuranceCode").Value, Object))
					lblRefTakstTekst.Text = IkkeNull(CType(rs.Fields("InsuranceName").Value, Object))
					txtIncuranceCode.Text = IkkeNull(CType(rs.Fields("InsuranceCode").Value, Object))
					toolTip.SetToolTip(lblRefTakstTekst, IkkeNull(CType(rs.Fields("InsuranceName").Value, Object)))
					
					m_lNoOffHon1L = IkkeNullTall(CType(rs.Fields("insRateLow").Value, Object))
					m_lNoOffHon1M = IkkeNullTall(CType(rs.Fields("insRate").Value, Object))
					m_lNoOffHon1H = IkkeNullTall(CType(rs.Fields("insRateHigh").Value, Object))
					m_lNoOffTimeHon1 = IkkeNullTall(CType(rs.Fields("insRateHour").Value, Object))
					m_lNoOffRef1 = IkkeNullTall(CType(rs.Fields("insAmount").Value, Object))
					
					m_lNoOffHon2L = IkkeNullTall(CType(rs.Fields("RateLow2").Value, Object))
					m_lNoOffHon2M = IkkeNullTall(CType(rs.Fields("Rate2").Value, Object))
					m_lNoOffHon2H = IkkeNullTall(CType(rs.Fields("RateHigh2").Value, Object))
					m_lNoOffTimeHon2 = IkkeNullTall(CType(rs.Fields("RateHour2").Value, Object))
					
					' Both E rates are read from insRate, the same column as the middle rate.
					m_lNoOffHon1E = IkkeNullTall(CType(rs.Fields("insRate").Value, Object))
					m_lNoOffHon2E = IkkeNullTall(CType(rs.Fields("insRate").Value, Object))
					
					' A zero low or high rate falls back to the middle rate. For example,
					' insRateLow 0 and insRate 250 give m_lNoOffHon1L = 250.
					If m_lNoOffHon1L = 0 Then m_lNoOffHon1L = m_lNoOffHon1M
					If m_lNoOffHon1H = 0 Then m_lNoOffHon1H = m_lNoOffHon1M
					If m_lNoOffHon2L = 0 Then m_lNoOffHon2L = m_lNoOffHon2M
					If m_lNoOffHon2H = 0 Then m_lNoOffHon2H = m_lNoOffHon2M
					If m_lNoOffHon1E = 0 Then m_lNoOffHon1E = m_lNoOffHon1M
					If m_lNoOffHon2E = 0 Then m_lNoOffHon2E = m_lNoOffHon2M
					
					Select Case InsuranceSystem
						Case Norsk.OpusNInsuranceSystem.IS2019, Norsk.OpusNInsuranceSystem.IS2020, Norsk.OpusNInsuranceSystem.IS2021
							' For code 504, the reference amount is whatever the user typed in
							' tBel, and no fee is taken from the row.
							If sTakstNr = "504" Then
								Ref_ = BNum(tBel.Text)
								Hon_ = 0
							Else
								Ref_ = BNum(CType(rs.Fields("insAmount").Value, Object))
								Hon_ = BNum(CType(rs.Fields("insRate").Value, Object))
							End If
						Case Else
							If sTakstNr = "424" Then
								Ref_ = BNum(tBel.Text)
								Hon_ = 0
							Else
								Ref_ = BNum(CType(rs.Fields("insAmount").Value, Object))
								Hon_ = BNum(CType(rs.Fields("insRate").Value, Object))
							End If
					End Select
					
					' 50130 is shown as its first three characters, 501, the code the user
					' entered.
					If IkkeNull(lblRefTakstVerdi.Text) = "50130" Then
						lblRefTakstVerdi.Text = Mid(IkkeNull(CType(rs.Fields("InsuranceCode").Value, Object)), 1, 3)
					Else
						lblRefTakstVerdi.Text = IkkeNull(CType(rs.Fields("InsuranceCode").Value, Object))
					End If
					
					VisNoTrRef(True)
					
					HentNoTrRef2019 = IkkeNullTall(CType(rs.Fields("InsuranceType").Value, Object))
				Else
					Ref_ = 0
					Hon_ = 0
					VisNoTrRef(False)
				End If
			Else
				' For IS2019 to IS2021, this starting query is rebuilt below with FraDato and the
				' same newest-row subquery. Other systems keep it and add only the code filter and
				' the InsuranceSystem 0 or 200701 filter.
				sSQL = "Select InsuranceCode,InsuranceName,RateLow,Rate,RateHigh,RateHour,Amount,InsuranceType from PriceList,Insurance,InsuranceRatesNo "
				sSQL = sSQL & "WHERE(PriceList.PriceListGUID = InsuranceRatesNo.PriceList_GUID) "
				sSQL = sSQL & "AND InsuranceRatesNo.PriceList_GUID = '" & CType(Me.cboInsurancelist.SelectedValue, System.Guid).ToString & "' "
				
				Select Case InsuranceSystem
					Case Norsk.OpusNInsuranceSystem.IS2019, Norsk.OpusNInsuranceSystem.IS2020, Norsk.OpusNInsuranceSystem.IS2021
						sSQL = "Select InsuranceCode,InsuranceName,RateLow,Rate,RateHigh,RateHour,Amount,InsuranceType, FraDato from PriceList,Insurance,InsuranceRatesNo "
						sSQL = sSQL & "WHERE(PriceList.PriceListGUID = InsuranceRatesNo.PriceList_GUID) "
						
						If sTakstNr = "501" Then sTakstNr = "50130"
						' Both branches add the same code filter, so the cboTid item data does not
						' change the query.
						If sTakstNr = "50130" Then
							If GetItemData(cboTid, cboTid.SelectedIndex) < 0 Then
								sSQL = sSQL & "AND InsuranceRatesNo.Insurance_GUID =Insurance.InsuranceGUID AND InsuranceCode = '" & Replace(Trim(sTakstNr), "'", "''") & "' "
							Else
								sSQL = sSQL & "AND InsuranceRatesNo.Insurance_GUID =Insurance.InsuranceGUID AND InsuranceCode = '" & Replace(Trim(sTakstNr), "'", "''") & "' "
							End If
						Else
							sSQL = sSQL & "AND InsuranceRatesNo.Insurance_GUID =Insurance.InsuranceGUID AND InsuranceCode = '" & Replace(Trim(sTakstNr), "'", "''") & "' "
						End If
						
						sSQL = sSQL & " AND (PriceList.InsuranceSystem = " & InsuranceSystem & ") "
						
						sSQL = sSQL & "AND (InsuranceRatesNoGUID IN (SELECT TOP (1) InsuranceRatesNoGUID FROM InsuranceRatesNo AS InsuranceRatesNo_1 WHERE (FraDato <= " & sqlDato(dtpBehDato.Value) & ") "
						sSQL = sSQL & "AND (PriceList_GUID = '" & cboInsurancelist.SelectedValue.ToString & "') AND (Insurance_GUID = InsuranceRatesNo.Insurance_GUID) ORDER BY FraDato DESC)) "
					Case Else
						sSQL = sSQL & "AND InsuranceRatesNo.Insurance_GUID =Insurance.InsuranceGUID AND InsuranceCode = '" & Replace(Trim(sTakstNr), "'", "''") & "' "
						sSQL = sSQL & " AND (PriceList.InsuranceSystem = 0 or PriceList.InsuranceSystem = " & 200701 & ")"
				End Select
				
				' Closes the first recordset, if one was opened, before the variable is reused.
				If Not rs Is Nothing Then rs.Close()
				rs = New ADODB.Recordset
				
				rs.Open(sSQL, AdoCon, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic, -1)
				
				If Not rs.EOF Then
					If sTakstNr = "50130" Then
						lblRefTakstVerdi.Text = Mid(IkkeNull(CType(rs.Fields("InsuranceCode").Value, Object)), 1, 3)
					Else
						lblRefTakstVerdi.Text = IkkeNull(CType(rs.Fields("InsuranceCode").Value, Object))
					End If
					lblRefTakstTekst.Text = IkkeNull(CType(rs.Fields("InsuranceName").Value, Object))
					txtIncuranceCode.Text = IkkeNull(CType(rs.Fields("InsuranceCode").Value, Object))
					toolTip.SetToolTip(lblRefTakstTekst, IkkeNull(CType(rs.Fields("InsuranceName").Value, Object)))
					
					' Here fee sets 1 and 2 are filled from the same Rate columns, because this
					' query has no Rate2 columns.
					m_lNoOffHon1L = IkkeNullTall(CType(rs.Fields("RateLow").Value, Object))
					m_lNoOffHon1M = IkkeNullTall(CType(rs.Fields("Rate").Value, Object))
					m_lNoOffHon1H = IkkeNullTall(CType(rs.Fields("RateHigh").Value, Object))
					m_lNoOffTimeHon1 = IkkeNullTall(CType(rs.Fields("RateHour").Value, Object))
					m_lNoOffRef1 = IkkeNullTall(CType(rs.Fields("Amount").Value, Object))
					
					m_lNoOffHon2L = IkkeNullTall(CType(rs.Fields("RateLow").Value, Object))
					m_lNoOffHon2M = IkkeNullTall(CType(rs.Fields("Rate").Value, Object))
					m_lNoOffHon2H = IkkeNullTall(CType(rs.Fields("RateHigh").Value, Object))
					m_lNoOffTimeHon2 = IkkeNullTall(CType(rs.Fields("RateHour").Value, Object))
					
					If m_lNoOffHon1L = 0 Then m_lNoOffHon1L = m_lNoOffHon1M
					If m_lNoOffHon1H = 0 Then m_lNoOffHon1H = m_lNoOffHon1M
					If m_lNoOffHon2L = 0 Then m_lNoOffHon2L = m_lNoOffHon2M
					If m_lNoOffHon2H = 0 Then m_lNoOffHon2H = m_lNoOffHon2M
					' m_lNoOffHon1E and m_lNoOffHon2E are still 0 from the start of the call, so
					' here they always take the middle rate.
					If m_lNoOffHon1E = 0 Then m_lNoOffHon1E = m_lNoOffHon1M
					If m_lNoOffHon2E = 0 Then m_lNoOffHon2E = m_lNoOffHon2M
					
					' Unlike the first query, this path has no special case for 504 or 424, so
					' Ref_ always comes from Amount.
					Ref_ = BNum(CType(rs.Fields("Amount").Value, Object))
					Hon_ = BNum(CType(rs.Fields("Rate").Value, Object))
					
					VisNoTrRef(True)
					
					' InsuranceType is converted with IkkeNullTall, so a null column gives
					' whatever that helper returns for null.
					HentNoTrRef2019 = IkkeNullTall(CType(rs.Fields("InsuranceType").Value, Object))
				Else
					Ref_ = 0
					Hon_ = 0
					VisNoTrRef(False)
				End If
			End If
			
		Else
			' Reached only for an empty code, and it leaves the E rates at 0.
			Ref_ = 0
			Hon_ = 0
			VisNoTrRef(False)
		End If
		' Closes whichever recordset was opened. rs is Nothing only when the code was empty.
		If Not rs Is Nothing Then rs.Close()
	End Function
End Class
