' Looks up a treatment code's rates in the selected price list and copies them into the form's
' rate fields, labels and the Ref_ and Hon_ amounts, then shows or hides the reference display
' through VisNoTrRef. For the 2015–2018 insurance systems a first query reads both rate sets. If
' it finds no matching row, a second query is built whose filters depend on the insurance system.
' Where a treatment date applies, the rate row chosen for each insurance is the one with the
' latest FraDato not after that date. The function returns the row's InsuranceType, or 0 when the
' display is hidden.
Imports OPUS.UI.General.PrintReportHelper
Partial Public Class frmJrLinje
	Inherits OPUS.UI.General.frmBase
	''' <summary>
	''' sTakstNr is ByRef, so when "501" is rewritten to "50130" below, the caller's variable
	''' changes too.
	''' </summary>
	Private Function HentNoTrRef2015(ByRef sTakstNr As String) As Integer
		Dim GUID As System.Guid
		Dim sSQL As String
		Dim rs As ADODB.Recordset
		' The two E rates are cleared first because the fallback path never reads them; its zero
		' checks further down then fill them from the middle rates.
		m_lNoOffHon1E = 0
		m_lNoOffHon2E = 0
		' This reads as (sTakstNr = "") = False, so the lookup runs only for a non-empty code.
		If sTakstNr = "" = False Then
			Select Case InsuranceSystem
                Case Norsk.OpusNInsuranceSystem.IS2015, Norsk.OpusNInsuranceSystem.IS2016, Norsk.OpusNInsuranceSystem.IS2017, Norsk.OpusNInsuranceSystem.IS2018
                    If sTakstNr = "501" Then sTakstNr = "50130"

                    sSQL = "SELECT Insurance.TS_Insurance, Insurance.InsuranceCode, Insurance.InsuranceName, Insurance.Description, InsuranceRatesNo.Amount AS insAmount, "
                    sSQL = sSQL & "InsuranceRatesNo.Insurance_GUID, InsuranceRatesNo.Rate AS insRate, InsuranceRatesNo.RateLow AS insRateLow, InsuranceRatesNo.RateHigh AS insRateHigh, "
                    sSQL = sSQL & "InsuranceRatesNo.RateHour AS insRateHour, InsuranceRatesNo.Rate2, InsuranceRatesNo.RateLow2, InsuranceRatesNo.RateHigh2, InsuranceRatesNo.RateHour2, "
                    sSQL = sSQL & "InsuranceRatesNo.FraDato, InsuranceRatesNo.InsuranceType "
					sSQL = sSQL & "FROM Insurance INNER JOIN InsuranceRatesNo ON Insurance.InsuranceGUID = InsuranceRatesNo.Insurance_GUID WHERE (Insurance.InsuranceCode = '" & Replace(sTakstNr, "'", "''") & "') "
                    sSQL = sSQL & "AND (InsuranceRatesNo.PriceList_GUID = '" & cboInsurancelist.SelectedValue.ToString & "')"
                    ' The correlated subquery keeps, per insurance, only the newest rate row in
                    ' this price list dated on or before the treatment date. With rows from 2015
                    ' and 2017 and a treatment in 2016, the 2015 row wins.
                    sSQL = sSQL & "AND (InsuranceRatesNo.InsuranceRatesNoGUID IN (SELECT TOP (1) InsuranceRatesNoGUID FROM InsuranceRatesNo AS InsuranceRatesNo_1 WHERE (FraDato <= " & DataKonv.sqlDato(dtpBehDato.Value, False, "") & ") "
                    sSQL = sSQL & "AND (PriceList_GUID = '" & cboInsurancelist.SelectedValue.ToString & "') AND (Insurance_GUID = InsuranceRatesNo.Insurance_GUID) ORDER BY FraDato DESC)) "
                    rs = New ADODB.Recordset
                    ' For systems outside the Select, no recordset is opened here.
                    rs.Open(sSQL, AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
			End Select
			' The row must carry exactly the trimmed code; otherwise the broader query in the Else
			' branch is tried.
			If rs.EOF = False AndAlso DataKonv.IkkeNull(rs.Fields("InsuranceCode").Value) = Trim(sTakstNr) Then
				' With the first coverage entry selected, the row is found but no rates are loaded
				' and the display is hidden.
				If cboDekning.SelectedIndex > 0 Then
					lblRefTakstVerdi.Text = DataKonv.IkkeNull(rs.Fields("InsuranceCode").Value)
					lblRefTakstTekst.Text = DataKonv.IkkeNull(rs.Fields("InsuranceName").Value)
					txtIncuranceCode.Text = DataKonv.IkkeNull(rs.Fields("InsuranceCode").Value)
					toolTip.SetToolTip(lblRefTakstTekst, DataKonv.IkkeNull(rs.Fields("InsuranceName").Value))
					m_lNoOffHon1L = DataKonv.IkkeNullTall(rs.Fields("insRateLow").Value)
					m_lNoOffHon1M = DataKonv.IkkeNullTall(rs.Fields("insRate").Value)
					m_lNoOffHon1H = DataKonv.IkkeNullTall(rs.Fields("insRateHigh").Value)
					m_lNoOffTimeHon1 = DataKonv.IkkeNullTall(rs.Fields("insRateHour").Value)
					m_lNoOffRef1 = DataKonv.IkkeNullTall(rs.Fields("insAmount").Value)

					' The second rate set is loaded from the second-rate columns.
					m_lNoOffHon2L = DataKonv.IkkeNullTall(rs.Fields("RateLow2").Value)
					m_lNoOffHon2M = DataKonv.IkkeNullTall(rs.Fields("Rate2").Value)
					m_lNoOffHon2H = DataKonv.IkkeNullTall(rs.Fields("RateHigh2").Value)
					m_lNoOffTimeHon2 = DataKonv.IkkeNullTall(rs.Fields("RateHour2").Value)

					' Both E rates take the first set's middle rate and fall back to the second
					' set's middle rate only when that is zero.
					m_lNoOffHon1E = DataKonv.IkkeNullTall(rs.Fields("insRate").Value)
					m_lNoOffHon2E = DataKonv.IkkeNullTall(rs.Fields("insRate").Value)
					' A zero low or high rate inherits the middle rate. For example, RateLow 0 and
					' Rate 400 give a low rate of 400.
					If m_lNoOffHon1L = 0 Then m_lNoOffHon1L = m_lNoOffHon1M
					If m_lNoOffHon1H = 0 Then m_lNoOffHon1H = m_lNoOffHon1M

					If m_lNoOffHon2L = 0 Then m_lNoOffHon2L = m_lNoOffHon2M
					If m_lNoOffHon2H = 0 Then m_lNoOffHon2H = m_lNoOffHon2M

					If m_lNoOffHon1E = 0 Then m_lNoOffHon1E = m_lNoOffHon1M
					If m_lNoOffHon2E = 0 Then m_lNoOffHon2E = m_lNoOffHon2M
                    Select Case InsuranceSystem
                        Case Norsk.OpusNInsuranceSystem.IS2015, Norsk.OpusNInsuranceSystem.IS2016, Norsk.OpusNInsuranceSystem.IS2017, Norsk.OpusNInsuranceSystem.IS2018
                            ' Code 504 takes its reference amount from the typed tBel text and
                            ' carries no fee.
                            If sTakstNr = "504" Then
                                Ref_ = BNum(tBel.Text)
                                Hon_ = 0
                            Else
                                Ref_ = BNum(rs.Fields("insAmount").Value)
                                Hon_ = BNum(rs.Fields("insRate").Value)
                            End If
                        ' Older systems give the same typed-amount treatment to code 424.
                        Case Else
                            If sTakstNr = "424" Then
                                Ref_ = BNum(tBel.Text)
                                Hon_ = 0
                            Else
                                Ref_ = BNum(rs.Fields("insAmount").Value)
                                Hon_ = BNum(rs.Fields("insRate").Value)
                            End If
                    End Select
                    ' The 50110–50130 variants are displayed by their three-digit stem, so "50120"
                    ' is shown as "501". The full code stays in txtIncuranceCode.
                    If DataKonv.IkkeNull(lblRefTakstVerdi.Text) = "50130" Or DataKonv.IkkeNull(lblRefTakstVerdi.Text) = "50120" Or DataKonv.IkkeNull(lblRefTakstVerdi.Text) = "50115" Or DataKonv.IkkeNull(lblRefTakstVerdi.Text) = "50110" Then
                        lblRefTakstVerdi.Text = Mid(DataKonv.IkkeNull(rs.Fields("InsuranceCode").Value), 1, 3)
                    Else
                        lblRefTakstVerdi.Text = DataKonv.IkkeNull(rs.Fields("InsuranceCode").Value)
                    End If
					VisNoTrRef(True)
                    ' This is the only place in this branch that sets a return value; the hidden
                    ' branch below returns 0.
                    HentNoTrRef2015 = DataKonv.IkkeNullTall(rs.Fields("InsuranceType").Value)
				Else
                    Ref_ = 0
                    Hon_ = 0
					VisNoTrRef(False)
				End If
				rs.Close()
			Else
				' This statement filters on the selected price-list GUID and is kept only for
				' systems outside 2015–2018.
				sSQL = "Select InsuranceCode,InsuranceName,RateLow,Rate,RateHigh,RateHour,Amount,InsuranceType from PriceList,Insurance,InsuranceRatesNo "
				sSQL = sSQL & "WHERE(PriceList.PriceListGUID = InsuranceRatesNo.PriceList_GUID) "
				GUID = cboInsurancelist.SelectedValue
                sSQL = sSQL & "AND InsuranceRatesNo.PriceList_GUID = '" & GUID.ToString & "' "
                Select Case InsuranceSystem
                    Case Norsk.OpusNInsuranceSystem.IS2015, Norsk.OpusNInsuranceSystem.IS2016, Norsk.OpusNInsuranceSystem.IS2017, Norsk.OpusNInsuranceSystem.IS2018
                        ' Here the statement is rebuilt from scratch, dropping the GUID clause
                        ' above. The price list is then enforced only through the dated subquery
                        ' at the end.
                        sSQL = "Select InsuranceCode,InsuranceName,RateLow,Rate,RateHigh,RateHour,Amount,InsuranceType, FraDato from PriceList,Insurance,InsuranceRatesNo "
                        sSQL = sSQL & "WHERE(PriceList.PriceListGUID = InsuranceRatesNo.PriceList_GUID) "
                        ' Every branch of this If adds the same join and code filter; only "501"
                        ' is rewritten to "50130".
                        If sTakstNr = "501" Then
                            sTakstNr = "50130"
                            If Microsoft.VisualBasic.Compatibility.VB6.Support.GetItemData(cboTid, cboTid.SelectedIndex) < 0 Then
                                sSQL = sSQL & "AND InsuranceRatesNo.Insurance_GUID =Insurance.InsuranceGUID AND InsuranceCode = '" & Replace(Trim(sTakstNr), "'", "''") & "' "
                            Else
                                sSQL = sSQL & "AND InsuranceRatesNo.Insurance_GUID =Insurance.InsuranceGUID AND InsuranceCode = '" & Replace(Trim(sTakstNr), "'", "''") & "' "
                            End If
                        ElseIf sTakstNr = "50130" Or sTakstNr = "50120" Or sTakstNr = "50115" Or sTakstNr = "50110" Then
                            sSQL = sSQL & "AND InsuranceRatesNo.Insurance_GUID =Insurance.InsuranceGUID AND InsuranceCode = '" & Replace(Trim(sTakstNr), "'", "''") & "' "
                        Else
                            sSQL = sSQL & "AND InsuranceRatesNo.Insurance_GUID =Insurance.InsuranceGUID AND InsuranceCode = '" & Replace(Trim(sTakstNr), "'", "''") & "' "
                        End If
                        ' The outer rows are limited to price lists of the current insurance
                        ' system, stored as its integer enum value.
                        sSQL = sSQL & " AND (PriceList.InsuranceSystem = " & CInt(InsuranceSystem) & ") "
                        sSQL = sSQL & "AND (InsuranceRatesNoGUID IN (SELECT TOP (1) InsuranceRatesNoGUID FROM InsuranceRatesNo AS InsuranceRatesNo_1 WHERE (FraDato <= " & DataKonv.sqlDato(dtpBehDato.Value, False, "") & ") "
                        sSQL = sSQL & "AND (PriceList_GUID = '" & cboInsurancelist.SelectedValue.ToString & "') AND (Insurance_GUID = InsuranceRatesNo.Insurance_GUID) ORDER BY FraDato DESC)) "
                    Case Else
						sSQL = sSQL & "AND InsuranceRatesNo.Insurance_GUID =Insurance.InsuranceGUID AND InsuranceCode = '" & Replace(Trim(sTakstNr), "'", "''") & "' "
						' Older systems accept price lists whose InsuranceSystem is 0 or the
						' literal 200701, with no date filter.
						sSQL = sSQL & " AND (PriceList.InsuranceSystem = 0 or PriceList.InsuranceSystem = " & 200701 & ")"
                End Select

				' The recordset from the first query is closed before being replaced.
				rs.Close()
				rs = New ADODB.Recordset
				rs.Open(sSQL, AdoCon, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
				If rs.EOF = False Then
                    ' The stem display rule matches the one in the first path, tested here on the
                    ' code that was searched for.
                    If sTakstNr = "50130" Or sTakstNr = "50120" Or sTakstNr = "50115" Or sTakstNr = "50110" Then
                        lblRefTakstVerdi.Text = Mid(DataKonv.IkkeNull(rs.Fields("InsuranceCode").Value), 1, 3)
                    Else
                        lblRefTakstVerdi.Text = DataKonv.IkkeNull(rs.Fields("InsuranceCode").Value)
                    End If
					lblRefTakstTekst.Text = DataKonv.IkkeNull(rs.Fields("InsuranceName").Value)
					txtIncuranceCode.Text = DataKonv.IkkeNull(rs.Fields("InsuranceCode").Value)
					toolTip.SetToolTip(lblRefTakstTekst, DataKonv.IkkeNull(rs.Fields("InsuranceName").Value))
					m_lNoOffHon1L = DataKonv.IkkeNullTall(rs.Fields("RateLow").Value)
					m_lNoOffHon1M = DataKonv.IkkeNullTall(rs.Fields("Rate").Value)
					m_lNoOffHon1H = DataKonv.IkkeNullTall(rs.Fields("RateHigh").Value)
					m_lNoOffTimeHon1 = DataKonv.IkkeNullTall(rs.Fields("RateHour").Value)
					m_lNoOffRef1 = DataKonv.IkkeNullTall(rs.Fields("Amount").Value)

					' The fallback query has no second-rate columns, so the second set copies the
					' first set's values.
					m_lNoOffHon2L = DataKonv.IkkeNullTall(rs.Fields("RateLow").Value)
					m_lNoOffHon2M = DataKonv.IkkeNullTall(rs.Fields("Rate").Value)
					m_lNoOffHon2H = DataKonv.IkkeNullTall(rs.Fields("RateHigh").Value)
					m_lNoOffTimeHon2 = DataKonv.IkkeNullTall(rs.Fields("RateHour").Value)

					If m_lNoOffHon1L = 0 Then m_lNoOffHon1L = m_lNoOffHon1M
					If m_lNoOffHon1H = 0 Then m_lNoOffHon1H = m_lNoOffHon1M

					If m_lNoOffHon2L = 0 Then m_lNoOffHon2L = m_lNoOffHon2M
					If m_lNoOffHon2H = 0 Then m_lNoOffHon2H = m_lNoOffHon2M
					' The E rates are still 0 from the start of the function, so here they always
					' take the middle rates.
					If m_lNoOffHon1E = 0 Then m_lNoOffHon1E = m_lNoOffHon1M
					If m_lNoOffHon2E = 0 Then m_lNoOffHon2E = m_lNoOffHon2M

					' Unlike the first path, the amounts come straight from the row. There is no
					' typed-amount case for 504 or 424 and no check of the coverage selection.
					Ref_ = BNum(rs.Fields("Amount").Value)
                    Hon_ = BNum(rs.Fields("Rate").Value)
                    VisNoTrRef(True)
                    HentNoTrRef2015 = DataKonv.IkkeNullTall(rs.Fields("InsuranceType").Value)
                Else
                    ' When neither query finds the code, both amounts are zeroed and the function
                    ' returns 0.
                    Ref_ = 0
                    Hon_ = 0
                    VisNoTrRef(False)
				End If
			End If
		Else
            ' An empty code hides the display and returns 0 without querying.
            Ref_ = 0
            Hon_ = 0
            VisNoTrRef(False)
		End If
	End Function
End Class
