Imports OPUS.Rome.Service.Library
Imports OPUS.Rome.Service.Library.MyLib

Imports Microsoft.VisualBasic.Compatibility.VB6
Imports OPUS.BL.Synk.Kommunikasjon.Open
Imports OPUS.BL.BLJournal
Imports OPUS.BL.Synk.Kommunikasjon
Imports OPUS.UI.Main
Imports OPUS.Components

Partial Public Class frmJrLinje
    Inherits OPUS.UI.General.frmBase

#Region "Fields"

#End Region

    ''' <summary>
    ''' Looks up the refund code for sTakstNr. It fills the labels, the stored rates, Ref_ and Hon_,
    ''' and returns the row's InsuranceType. The return is 0 when the code is empty, not found, or
    ''' no coverage is chosen.
    ''' </summary>
    Private Function HentNoTrRef2012(ByRef sTakstNr As String) As Integer

        ' Clearing the E rates first means the query path, which never reads them from the row,
        ' always ends with them equal to Rate through the fallback below. On the empty-code,
        ' no-match and first-coverage paths they stay 0.
        m_lNoOffHon1E = 0
        m_lNoOffHon2E = 0

        ' A code made only of spaces is not treated as empty here. It goes on to the lookups,
        ' which compare and query with the trimmed value and so find no row for it.
        If sTakstNr <> "" Then


            ' The preselected row is reused only when its InsuranceCode equals the trimmed code.
            ' Any other code, or no preselected row, goes to the price-list query.
            If _rowSelected = True AndAlso DataKonv.IkkeNull(_selectedRow.Item("InsuranceCode")) = Trim(sTakstNr) Then

                ' With the first entry of cboDekning selected, nothing is shown, Ref_ and Hon_
                ' become 0, and the function returns 0.
                If cboDekning.SelectedIndex > 0 Then
                    ' The preselected path shows the full code in the label, without the
                    ' three-character shortening that the query path applies to the 501xx codes.
                    lblRefTakstVerdi.Text = DataKonv.IkkeNull(_selectedRow.Item("InsuranceCode"))
                    lblRefTakstTekst.Text = DataKonv.IkkeNull(_selectedRow.Item("InsuranceName"))
                    ' txtIncuranceCode receives the full stored code on both paths, so it can
                    ' differ from the shortened label text.
                    txtIncuranceCode.Text = DataKonv.IkkeNull(_selectedRow.Item("InsuranceCode"))

                    toolTip.SetToolTip(lblRefTakstTekst, DataKonv.IkkeNull(_selectedRow.Item("InsuranceName")))

                    ' The first rate set is read from the preselected row's ins-prefixed columns
                    ' through DataKonv.IkkeNullTall. The rate fields hold these values until the
                    ' next successful lookup.
                    m_lNoOffHon1L = DataKonv.IkkeNullTall(_selectedRow.Item("insRateLow"))
                    m_lNoOffHon1M = DataKonv.IkkeNullTall(_selectedRow.Item("insRate"))
                    m_lNoOffHon1H = DataKonv.IkkeNullTall(_selectedRow.Item("insRateHigh"))
                    m_lNoOffTimeHon1 = DataKonv.IkkeNullTall(_selectedRow.Item("insRateHour"))
                    ' Only the first set gets an amount. There is no second-set counterpart to
                    ' m_lNoOffRef1.
                    m_lNoOffRef1 = DataKonv.IkkeNullTall(_selectedRow.Item("insAmount"))

                    ' The second set is filled from the same columns as the first, so both sets
                    ' start identical and the fallbacks below treat them alike.
                    m_lNoOffHon2L = DataKonv.IkkeNullTall(_selectedRow.Item("insRateLow"))
                    m_lNoOffHon2M = DataKonv.IkkeNullTall(_selectedRow.Item("insRate"))
                    m_lNoOffHon2H = DataKonv.IkkeNullTall(_selectedRow.Item("insRateHigh"))
                    m_lNoOffTimeHon2 = DataKonv.IkkeNullTall(_selectedRow.Item("insRateHour"))

                    ' Both E values start as insRate, which is also what the M values hold. On
                    ' this path E therefore always ends equal to M, whether or not the fallback
                    ' runs.
                    m_lNoOffHon1E = DataKonv.IkkeNullTall(_selectedRow.Item("insRate"))
                    m_lNoOffHon2E = DataKonv.IkkeNullTall(_selectedRow.Item("insRate"))

                    ' A zero low or high rate falls back to the mid rate. For example, insRateLow
                    ' 0 with insRate 450 gives a low value of 450.
                    If m_lNoOffHon1L = 0 Then m_lNoOffHon1L = m_lNoOffHon1M
                    If m_lNoOffHon1H = 0 Then m_lNoOffHon1H = m_lNoOffHon1M
                    If m_lNoOffHon2L = 0 Then m_lNoOffHon2L = m_lNoOffHon2M
                    If m_lNoOffHon2H = 0 Then m_lNoOffHon2H = m_lNoOffHon2M
                    If m_lNoOffHon1E = 0 Then m_lNoOffHon1E = m_lNoOffHon1M
                    If m_lNoOffHon2E = 0 Then m_lNoOffHon2E = m_lNoOffHon2M

                    ' For IS2012 and IS2013, codes 423 and 504 take the refund from the amount
                    ' typed in tBel and set the fee to 0. For IS2014 only 504 does this.
                    Select Case InsuranceSystem

                        ' This Select has no Case Else. Under any other InsuranceSystem the
                        ' labels, rates and return value are still set, but Ref_ and Hon_ keep
                        ' whatever values they held before the call.
                        Case Norsk.OpusNInsuranceSystem.IS2012
                            ' The code is compared untrimmed here, while the row was matched on
                            ' the trimmed code. "504" with surrounding spaces therefore takes the
                            ' row's amount and rate instead of tBel.
                            If sTakstNr = "423" Or sTakstNr = "504" Then
                                ' The refund is whatever BNum makes of the typed amount. For
                                ' example, tBel holding 350 gives Ref_ 350 and Hon_ 0, whatever
                                ' insAmount is.
                                Ref_ = BNum(tBel.Text)
                                Hon_ = 0
                            Else
                                ' Ref_ and Hon_ read the same columns as m_lNoOffRef1 and
                                ' m_lNoOffHon1M, but through BNum. The zero-rate fallbacks above
                                ' do not apply to them, so insRate 0 gives Hon_ 0.
                                Ref_ = BNum(_selectedRow.Item("insAmount"))
                                Hon_ = BNum(_selectedRow.Item("insRate"))
                            End If
                        ' IS2013 follows exactly the same rule as IS2012.
                        Case Norsk.OpusNInsuranceSystem.IS2013
                            If sTakstNr = "423" Or sTakstNr = "504" Then
                                Ref_ = BNum(tBel.Text)
                                Hon_ = 0
                            Else
                                Ref_ = BNum(_selectedRow.Item("insAmount"))
                                Hon_ = BNum(_selectedRow.Item("insRate"))
                            End If
                        ' Under IS2014, code 423 takes the row's amount and rate like any other
                        ' code.
                        Case Norsk.OpusNInsuranceSystem.IS2014
                            If sTakstNr = "504" Then
                                Ref_ = BNum(tBel.Text)
                                Hon_ = 0
                            Else
                                Ref_ = BNum(_selectedRow.Item("insAmount"))
                                Hon_ = BNum(_selectedRow.Item("insRate"))
                            End If

                    End Select


                    ' The refund fields are shown only after every label and amount has been set.
                    VisNoTrRef(True)
                    ' InsuranceType is the only nonzero value this function can return on this
                    ' path. With the first coverage entry selected, the return stays at the
                    ' Integer default of 0.
                    HentNoTrRef2012 = DataKonv.IkkeNullTall(_selectedRow.Item("InsuranceType"))

                Else
                    ' The refund and fee are zeroed. The stored rate fields other than E keep the
                    ' values from the previous lookup.
                    Ref_ = 0 + 0
                    Hon_ = 0
                    VisNoTrRef(False)
                End If
            Else
                ' The query path ignores cboDekning. A match here shows the refund fields and
                ' returns a type even when the first coverage entry is selected.
                Dim sSelect As String
                Dim temprs As ADODB.Recordset
                Dim Pricelistguid As Guid
                ' Price list and rates are joined in this WHERE clause. Rates and Insurance are
                ' joined by the condition each branch below appends, so every branch must add it.
                sSelect = "Select InsuranceCode,InsuranceName,RateLow,Rate,RateHigh,RateHour,Amount,InsuranceType from PriceList,Insurance,InsuranceRatesNo "
                sSelect = sSelect & "WHERE(PriceList.PriceListGUID = InsuranceRatesNo.PriceList_GUID) "
                ' SelectedValue is assigned to a Guid, so the chosen price-list item must carry a
                ' Guid value for the query to be built.
                Pricelistguid = cboInsurancelist.SelectedValue
                sSelect = sSelect & "AND InsuranceRatesNo.PriceList_GUID = '" & Pricelistguid.ToString & "' "
                ' Each insurance system selects price-list rows tagged with its year followed by
                ' 01. For example, IS2010 filters on 201001.
                If InsuranceSystem = Norsk.OpusNInsuranceSystem.IS2008 Then
                    ' Single quotes are doubled so that a quote in the code stays inside the SQL
                    ' string literal.
                    sSelect = sSelect & "AND InsuranceRatesNo.Insurance_GUID =Insurance.InsuranceGUID AND InsuranceCode = '" & Replace(Trim(sTakstNr), "'", "''") & "' "
                    ' IS2008 has no 501 mapping, so 501 is queried as given.
                    sSelect = sSelect & " AND (PriceList.InsuranceSystem = " & 200801 & ")"

                ElseIf InsuranceSystem = Norsk.OpusNInsuranceSystem.IS2009 Then


                    ' Code 501 is looked up as 50130. Because sTakstNr is ByRef, the caller's
                    ' variable is changed to 50130 too, and the label below shows it as 501 again.
                    If sTakstNr = "501" Then
                        ' The mapping happens before the condition is built. The query, the
                        ' display check after the query and the caller's variable therefore all
                        ' see 50130.
                        sTakstNr = "50130"
                        If GetItemData(cboTid, cboTid.SelectedIndex) < 0 Then
                            sSelect = sSelect & "AND InsuranceRatesNo.Insurance_GUID =Insurance.InsuranceGUID AND InsuranceCode = '" & Replace(Trim(sTakstNr), "'", "''") & "' "
                        Else
                            sSelect = sSelect & "AND InsuranceRatesNo.Insurance_GUID =Insurance.InsuranceGUID AND InsuranceCode = '" & Replace(Trim(sTakstNr), "'", "''") & "' "
                        End If

                    ElseIf sTakstNr = "50130" Or sTakstNr = "50120" Or sTakstNr = "50115" Or sTakstNr = "50110" Then

                        ' These four codes are queried unchanged. They differ from other codes
                        ' only in how the label shows them after the lookup.
                        sSelect = sSelect & "AND InsuranceRatesNo.Insurance_GUID =Insurance.InsuranceGUID AND InsuranceCode = '" & Replace(Trim(sTakstNr), "'", "''") & "' "
                    Else

                        sSelect = sSelect & "AND InsuranceRatesNo.Insurance_GUID =Insurance.InsuranceGUID AND InsuranceCode = '" & Replace(Trim(sTakstNr), "'", "''") & "' "
                    End If

                    ' The tag is appended after the code condition, so the row must match both the
                    ' code and the IS2009 price lists.
                    sSelect = sSelect & " AND (PriceList.InsuranceSystem = " & 200901 & ")"

                ElseIf InsuranceSystem = Norsk.OpusNInsuranceSystem.IS2010 Then


                    ' IS2010 repeats the IS2009 mapping of 501 to 50130 and changes only the
                    ' price-list tag.
                    If sTakstNr = "501" Then
                        sTakstNr = "50130"
                        If GetItemData(cboTid, cboTid.SelectedIndex) < 0 Then
                            sSelect = sSelect & "AND InsuranceRatesNo.Insurance_GUID =Insurance.InsuranceGUID AND InsuranceCode = '" & Replace(Trim(sTakstNr), "'", "''") & "' "
                        Else
                            sSelect = sSelect & "AND InsuranceRatesNo.Insurance_GUID =Insurance.InsuranceGUID AND InsuranceCode = '" & Replace(Trim(sTakstNr), "'", "''") & "' "
                        End If

                    ElseIf sTakstNr = "50130" Or sTakstNr = "50120" Or sTakstNr = "50115" Or sTakstNr = "50110" Then

                        sSelect = sSelect & "AND InsuranceRatesNo.Insurance_GUID =Insurance.InsuranceGUID AND InsuranceCode = '" & Replace(Trim(sTakstNr), "'", "''") & "' "
                    Else

                        sSelect = sSelect & "AND InsuranceRatesNo.Insurance_GUID =Insurance.InsuranceGUID AND InsuranceCode = '" & Replace(Trim(sTakstNr), "'", "''") & "' "
                    End If

                    ' Only price lists tagged 201001 can supply the row.
                    sSelect = sSelect & " AND (PriceList.InsuranceSystem = " & 201001 & ")"

                ElseIf InsuranceSystem = Norsk.OpusNInsuranceSystem.IS2011 Then


                    ' IS2011 uses the same 501 mapping. A 501 passed in comes back to the caller
                    ' as 50130.
                    If sTakstNr = "501" Then
                        sTakstNr = "50130"
                        If GetItemData(cboTid, cboTid.SelectedIndex) < 0 Then
                            sSelect = sSelect & "AND InsuranceRatesNo.Insurance_GUID =Insurance.InsuranceGUID AND InsuranceCode = '" & Replace(Trim(sTakstNr), "'", "''") & "' "
                        Else
                            sSelect = sSelect & "AND InsuranceRatesNo.Insurance_GUID =Insurance.InsuranceGUID AND InsuranceCode = '" & Replace(Trim(sTakstNr), "'", "''") & "' "
                        End If

                    ElseIf sTakstNr = "50130" Or sTakstNr = "50120" Or sTakstNr = "50115" Or sTakstNr = "50110" Then

                        sSelect = sSelect & "AND InsuranceRatesNo.Insurance_GUID =Insurance.InsuranceGUID AND InsuranceCode = '" & Replace(Trim(sTakstNr), "'", "''") & "' "
                    Else

                        sSelect = sSelect & "AND InsuranceRatesNo.Insurance_GUID =Insurance.InsuranceGUID AND InsuranceCode = '" & Replace(Trim(sTakstNr), "'", "''") & "' "
                    End If

                    ' Only price lists tagged 201101 can supply the row.
                    sSelect = sSelect & " AND (PriceList.InsuranceSystem = " & 201101 & ")"

                ElseIf InsuranceSystem = Norsk.OpusNInsuranceSystem.IS2012 Then


                    ' IS2012 uses the same 501 mapping as the years before it.
                    If sTakstNr = "501" Then
                        sTakstNr = "50130"
                        If GetItemData(cboTid, cboTid.SelectedIndex) < 0 Then
                            sSelect = sSelect & "AND InsuranceRatesNo.Insurance_GUID =Insurance.InsuranceGUID AND InsuranceCode = '" & Replace(Trim(sTakstNr), "'", "''") & "' "
                        Else
                            sSelect = sSelect & "AND InsuranceRatesNo.Insurance_GUID =Insurance.InsuranceGUID AND InsuranceCode = '" & Replace(Trim(sTakstNr), "'", "''") & "' "
                        End If

                    ElseIf sTakstNr = "50130" Or sTakstNr = "50120" Or sTakstNr = "50115" Or sTakstNr = "50110" Then

                        sSelect = sSelect & "AND InsuranceRatesNo.Insurance_GUID =Insurance.InsuranceGUID AND InsuranceCode = '" & Replace(Trim(sTakstNr), "'", "''") & "' "
                    Else

                        sSelect = sSelect & "AND InsuranceRatesNo.Insurance_GUID =Insurance.InsuranceGUID AND InsuranceCode = '" & Replace(Trim(sTakstNr), "'", "''") & "' "
                    End If

                    ' Only price lists tagged 201201 can supply the row.
                    sSelect = sSelect & " AND (PriceList.InsuranceSystem = " & 201201 & ")"

                ElseIf InsuranceSystem = Norsk.OpusNInsuranceSystem.IS2013 Then


                    ' IS2013 uses the same 501 mapping as the years before it.
                    If sTakstNr = "501" Then
                        sTakstNr = "50130"
                        If GetItemData(cboTid, cboTid.SelectedIndex) < 0 Then
                            sSelect = sSelect & "AND InsuranceRatesNo.Insurance_GUID =Insurance.InsuranceGUID AND InsuranceCode = '" & Replace(Trim(sTakstNr), "'", "''") & "' "
                        Else
                            sSelect = sSelect & "AND InsuranceRatesNo.Insurance_GUID =Insurance.InsuranceGUID AND InsuranceCode = '" & Replace(Trim(sTakstNr), "'", "''") & "' "
                        End If

                    ElseIf sTakstNr = "50130" Or sTakstNr = "50120" Or sTakstNr = "50115" Or sTakstNr = "50110" Then

                        sSelect = sSelect & "AND InsuranceRatesNo.Insurance_GUID =Insurance.InsuranceGUID AND InsuranceCode = '" & Replace(Trim(sTakstNr), "'", "''") & "' "
                    Else

                        sSelect = sSelect & "AND InsuranceRatesNo.Insurance_GUID =Insurance.InsuranceGUID AND InsuranceCode = '" & Replace(Trim(sTakstNr), "'", "''") & "' "
                    End If

                    ' Only price lists tagged 201301 can supply the row.
                    sSelect = sSelect & " AND (PriceList.InsuranceSystem = " & 201301 & ")"

                ElseIf InsuranceSystem = Norsk.OpusNInsuranceSystem.IS2014 Then


                    ' IS2014 uses the same 501 mapping as the years before it.
                    If sTakstNr = "501" Then
                        sTakstNr = "50130"
                        If GetItemData(cboTid, cboTid.SelectedIndex) < 0 Then
                            sSelect = sSelect & "AND InsuranceRatesNo.Insurance_GUID =Insurance.InsuranceGUID AND InsuranceCode = '" & Replace(Trim(sTakstNr), "'", "''") & "' "
                        Else
                            sSelect = sSelect & "AND InsuranceRatesNo.Insurance_GUID =Insurance.InsuranceGUID AND InsuranceCode = '" & Replace(Trim(sTakstNr), "'", "''") & "' "
                        End If

                    ElseIf sTakstNr = "50130" Or sTakstNr = "50120" Or sTakstNr = "50115" Or sTakstNr = "50110" Then

                        sSelect = sSelect & "AND InsuranceRatesNo.Insurance_GUID =Insurance.InsuranceGUID AND InsuranceCode = '" & Replace(Trim(sTakstNr), "'", "''") & "' "
                    Else

                        sSelect = sSelect & "AND InsuranceRatesNo.Insurance_GUID =Insurance.InsuranceGUID AND InsuranceCode = '" & Replace(Trim(sTakstNr), "'", "''") & "' "
                    End If

                    ' Only price lists tagged 201401 can supply the row.
                    sSelect = sSelect & " AND (PriceList.InsuranceSystem = " & 201401 & ")"


                Else
                    ' Systems outside the listed years have no 501 mapping, so 501 is looked up as
                    ' 501.
                    sSelect = sSelect & "AND InsuranceRatesNo.Insurance_GUID =Insurance.InsuranceGUID AND InsuranceCode = '" & Replace(Trim(sTakstNr), "'", "''") & "' "
                    ' Systems not listed above match price lists tagged 0 or 200701.
                    sSelect = sSelect & " AND (PriceList.InsuranceSystem = 0 or PriceList.InsuranceSystem = " & 200701 & ")"
                End If


                ' The recordset runs on the form's AdoCon connection with a static cursor.
                temprs = New ADODB.Recordset
                ' Only the first returned row is read. The query has no ORDER BY, so if several
                ' rows match, which one is used is not fixed.
                temprs.Open(sSelect, AdoCon, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
                ' Only reading the result is wrapped, so the recordset is closed on every exit
                ' from the reading code, including an exception from a missing field.
                Try
                If temprs.EOF = False Then
                    ' This check sees the mapped code, so an input of 501 becomes 50130 here and
                    ' is displayed as 501.
                    If sTakstNr = "50130" Or sTakstNr = "50120" Or sTakstNr = "50115" Or sTakstNr = "50110" Then

                        ' For the 501xx codes only the first three characters are shown, so 50120
                        ' displays as 501 while txtIncuranceCode keeps the full 50120.
                        lblRefTakstVerdi.Text = Microsoft.VisualBasic.Mid$(DataKonv.IkkeNull(temprs.Fields("InsuranceCode").Value), 1, 3)
                    Else
                        ' All other codes show as stored, for example 423 shows as 423.
                        lblRefTakstVerdi.Text = DataKonv.IkkeNull(temprs.Fields("InsuranceCode").Value)
                    End If

                    ' The name fills both the label and its tooltip, so long names can still be
                    ' read when the label is too narrow.
                    lblRefTakstTekst.Text = DataKonv.IkkeNull(temprs.Fields("InsuranceName").Value)
                    txtIncuranceCode.Text = DataKonv.IkkeNull(temprs.Fields("InsuranceCode").Value)
                    toolTip.SetToolTip(lblRefTakstTekst, DataKonv.IkkeNull(temprs.Fields("InsuranceName").Value))


                    ' The query columns lack the ins prefix, but they hold the same kinds of
                    ' values the preselected row provides.
                    m_lNoOffHon1L = DataKonv.IkkeNullTall(temprs.Fields("RateLow").Value)
                    m_lNoOffHon1M = DataKonv.IkkeNullTall(temprs.Fields("Rate").Value)
                    m_lNoOffHon1H = DataKonv.IkkeNullTall(temprs.Fields("RateHigh").Value)
                    m_lNoOffTimeHon1 = DataKonv.IkkeNullTall(temprs.Fields("RateHour").Value)
                    m_lNoOffRef1 = DataKonv.IkkeNullTall(temprs.Fields("Amount").Value)

                    ' As on the preselected path, both rate sets start from the same columns.
                    m_lNoOffHon2L = DataKonv.IkkeNullTall(temprs.Fields("RateLow").Value)
                    m_lNoOffHon2M = DataKonv.IkkeNullTall(temprs.Fields("Rate").Value)
                    m_lNoOffHon2H = DataKonv.IkkeNullTall(temprs.Fields("RateHigh").Value)
                    m_lNoOffTimeHon2 = DataKonv.IkkeNullTall(temprs.Fields("RateHour").Value)

                    ' A zero RateLow or RateHigh falls back to Rate, the same rule as for the
                    ' preselected row.
                    If m_lNoOffHon1L = 0 Then m_lNoOffHon1L = m_lNoOffHon1M
                    ' For example, RateHigh 0 with Rate 600 gives a high value of 600 in both
                    ' sets.
                    If m_lNoOffHon1H = 0 Then m_lNoOffHon1H = m_lNoOffHon1M
                    If m_lNoOffHon2L = 0 Then m_lNoOffHon2L = m_lNoOffHon2M
                    If m_lNoOffHon2H = 0 Then m_lNoOffHon2H = m_lNoOffHon2M


                    ' After the reset on entry these are always 0 here, so they always end up
                    ' equal to Rate.
                    If m_lNoOffHon1E = 0 Then m_lNoOffHon1E = m_lNoOffHon1M
                    If m_lNoOffHon2E = 0 Then m_lNoOffHon2E = m_lNoOffHon2M

                    ' In the query path Ref_ and Hon_ always come from the row, including for 423
                    ' and 504.
                    Ref_ = BNum(temprs.Fields("Amount").Value)
                    ' The fallbacks do not touch these amounts. Rate 0 gives Hon_ 0 even when
                    ' RateLow or RateHigh is nonzero.
                    Hon_ = BNum(temprs.Fields("Rate").Value)

                    ' The refund fields are shown only once the labels and amounts are filled.
                    VisNoTrRef(True)
                    ' The type is returned without any coverage check, unlike the preselected
                    ' path.
                    HentNoTrRef2012 = DataKonv.IkkeNullTall(temprs.Fields("InsuranceType").Value)

                Else

                    ' No matching row hides the refund fields, zeroes Ref_ and Hon_, and leaves
                    ' the return value at 0.
                    Ref_ = 0 + 0
                    Hon_ = 0
                    ' The stored rate fields other than E keep the values from the previous
                    ' lookup.
                    VisNoTrRef(False)

                End If
                Finally
                    ' Closing here releases the recordset whether or not a row was found.
                    temprs.Close()
                End Try
            End If
        Else
            ' An empty code gives the same result as no match: fields hidden, Ref_ and Hon_ zero,
            ' return 0.
            Ref_ = 0 + 0
            Hon_ = 0
            ' As on the other empty paths, the rate fields other than E keep their previous values
            ' and the function returns the default 0.
            VisNoTrRef(False)

        End If
    End Function

End Class
