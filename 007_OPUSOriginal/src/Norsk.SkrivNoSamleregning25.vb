' Builds and optionally prints a collective claim form for one invoice. The invoice's journal
' header row (Kode 22000) gives the provider, the cashier and a date range, and every other
' journal line of the invoice adds its fee (Hon) to a total per refund type. Those totals then
' fill the numbered amount rows of an rptNoTSamleregning20 report. WkrPrint is shared state: it is
' loaded with the invoice's provider for the header labels and reset to pubWID/pubCID on both the
' normal and the error exit.
Imports Microsoft.VisualBasic.Compatibility
Imports Rallavik.BusinessLogic
Imports OPUS.UI.General

Partial Public Module Norsk


    ''' <summary>
    ''' Returns the report after Run when a form is drawn, otherwise the empty ActiveReport assigned
    ''' at the start. A FaktID of 0 skips all database work and draws a blank form. A negative
    ''' FaktID draws nothing.
    ''' </summary>
    Function SkrivNoSamleregning25(ByVal FaktID As Long, ByVal PrintRpt As Boolean, ByVal _InsuranceSystem As OpusNInsuranceSystem, Optional ByVal TOCnode As String = "") As DataDynamics.ActiveReports.ActiveReport
        ' On any runtime error, control goes to Feil, which reports it, closes rtNB and restores
        ' WkrPrint. The function then returns whatever it had assigned up to that point.
        On Error GoTo Feil
        Dim rtNB As ADODB.Recordset
        Dim rtNB2 As ADODB.Recordset
        Dim JournalTmpText As String
        Dim TekID As Long
        Dim KassID As Long
        Dim Batch As Integer
        ' Each of the following Doubles totals Hon for one refund category. The AntDelt* variables
        ' further down are the matching correction totals, shown in the Corr column of the same
        ' form row.
        Dim sMT As Double
        Dim YrkesS As Double
        Dim KR As Double
        Dim sPerioA As Double
        Dim sPerioB As Double
        Dim SamkBetaling As Double
        Dim Krigspensjon As Double
        Dim IB As Double
        Dim Kreft As Double
        Dim Bitt1 As Double
        Dim Bitt2 As Double
        Dim Bitt3 As Double
        Dim Bitt4 As Double
        Dim Bitt5 As Double
        Dim TUF As Double
        Dim HKTerapi As Double
        Dim Pasient As Double
        Dim Thv As Double
        Dim Attrisjon As Double
        Dim Hypo As Double
        Dim Allergi As Double
        Dim TannskadeA As Double
        Dim lM6010 As Double
        Dim lM6011 As Double
        Dim TannTap As Double
        Dim NORRADOR As Double
        Dim ErklYrkesskade As Double
        Dim BittAltF As Double
        Dim AntDeltS As Double
        Dim AntDeltY As Double
        Dim AntDeltKP As Double
        Dim AntDeltA As Double
        Dim AntDeltB As Double
        Dim AntDeltK As Double
        Dim AntDeltIB As Double
        Dim AntDeltKR As Double
        Dim AntDeltB1 As Double
        Dim AntDeltB2 As Double
        Dim AntDeltB3 As Double
        Dim AntDeltB4 As Double
        Dim AntDeltB5 As Double
        Dim AntDeltT As Double
        Dim AntDeltUf As Double
        Dim AntDeltL As Double
        Dim AntDeltTB As Double
        Dim AntDeltATT As Double
        Dim AntDeltHY As Double
        Dim AntDeltAL As Double
        Dim AntDeltTa As Double
        Dim AntDeltME As Double
        Dim AntDeltYS As Double
        Dim AntDeltRøDr As Double
        Dim AntDeltRøTan As Double
        Dim NoBatch As String = ""
        Dim DateOrderTxt As String = ""
        Dim PerioDeltekende As String
        Dim TmpRefType As OpusNRefType19
        Dim TmpRefTypeObject As Object
        Dim PerioTask As Boolean
        Dim AntDeltR As Double
        ' Counts the journal lines included in the totals. It becomes the attachment count and
        ' decides whether a form is drawn for a positive FaktID.
        Dim AntPasientPros As Long
        Dim TotPasientPros As Double
        Dim SkrevetUt As Boolean
        ' Gives the caller a non-Nothing report even when no form is drawn or an error occurs
        ' before the report is assigned.
        SkrivNoSamleregning25 = New DataDynamics.ActiveReports.ActiveReport
        Dim rptNTSam As rptNoTSamleregning20
        Dim TotTlf As String
        Dim HjSum As Double
        Dim PostNr As String
        Dim PoststedNavn As String
        Dim RefusjonOgOrto As Double

        If FaktID > 0 Then
            rtNB = New ADODB.Recordset
            ' The Kode 22000 row is the invoice header. Its BID and RID become the provider and
            ' cashier IDs, and its Dato is the fallback for the period.
            rtNB.Open("SELECT BID, RID, Dato FROM Journal WHERE Kode = 22000 AND FaktID = " & FaktID, AdoCon, 1, 3)
            If Not rtNB.EOF Then
                TekID = IkkeNullTall(rtNB.Fields("BID").Value)
                KassID = IkkeNullTall(rtNB.Fields("RID").Value)
                rtNB2 = New ADODB.Recordset
                ' Joins the invoice's lines on TVRID to every journal row sharing that TVRID.
                ' Ordering by Dato, BehDato makes the first and last rows the bounds of the
                ' treatment period.
                rtNB2.Open("SELECT JLinje.Dato, JLinje.BehDato FROM Journal FaktLinje INNER JOIN Journal JLinje ON FaktLinje.TVRID = JLinje.TVRID " & _
                           "WHERE (FaktLinje.FaktID = " & FaktID & ") ORDER BY JLinje.Dato, JLinje.BehDato", AdoCon, 1, 3)
                If Not rtNB2.EOF Then

                    ' BehDato is preferred when it holds a valid date, and Dato is used otherwise.
                    ' The same choice is made for the last row.
                    If IsDate(rtNB2.Fields("BehDato").Value) Then
                        DateOrderTxt = Format(BStr(rtNB2.Fields("BehDato").Value), "Short Date")
                    Else
                        DateOrderTxt = Format(BStr(rtNB2.Fields("Dato").Value), "Short Date")
                    End If

                    ' With one row, both halves of "start - end" show the same date.
                    rtNB2.MoveLast()

                    If IsDate(rtNB2.Fields("BehDato").Value) Then
                        DateOrderTxt = DateOrderTxt & " - " & Format(BStr(rtNB2.Fields("BehDato").Value), "Short Date")
                    Else
                        DateOrderTxt = DateOrderTxt & " - " & Format(BStr(rtNB2.Fields("Dato").Value), "Short Date")
                    End If

                    rtNB2.Close()
                Else
                    ' When the invoice has no joined lines, the period falls back to month and
                    ' two-digit year of the header date.
                    DateOrderTxt = VB6.Format(rtNB.Fields("Dato").Value, "mmyy")
                    rtNB2.Close()
                End If
            Else
                ' With no header row, the logged-in worker and cashier and the current month are
                ' used.
                TekID = pubWID
                KassID = pubCID
                DateOrderTxt = VB6.Format(Date.Today, "mmyy")
            End If

            rtNB.Close()
            rtNB = Nothing

            ' Loads the invoice's provider into WkrPrint so the header labels show that provider
            ' rather than the logged-in one. The state is restored before every exit.
            WkrPrint.IniWorker(TekID, KassID)

            rtNB = New ADODB.Recordset
            ' Fetches every non-header journal line of the invoice with its claim type
            ' (RegningType), free-card date and orthodontic refund subtype from TKassen.
            rtNB.Open("SELECT TKassen.RegningType, TKassen.PasFrikortDato, TKassen.RefusjonOrto, Journal.* " & _
                      " FROM TKassen LEFT JOIN Journal ON Journal.TVRID = TKassen.ID WHERE FaktID = " & FaktID & " AND Kode NOT IN (22000) ORDER BY RegningType, RefusjonOrto", AdoCon, 1, 3)
            Do While Not rtNB.EOF

                ' Rolled-back lines are skipped entirely, so they add to neither the category
                ' totals nor HjSum and the attachment count.
                If RolledBackRecord(rtNB.Fields("ID").Value, Nothing) = False Then

                    TmpRefTypeObject = rtNB.Fields("Regningtype").Value

                    ' For PerioA, PerioB, SAMK and BittF, a non-empty PasFrikortDato sends the fee
                    ' to TotPasientPros (row 1) instead of the type's own total. For example, a
                    ' PerioA line with Hon 500 and a free-card date adds 500 to TotPasientPros and
                    ' nothing to sPerioA.
                    If TmpRefTypeObject = OpusNRefType19.PerioA OrElse TmpRefTypeObject = OpusNRefType19.PerioB OrElse TmpRefTypeObject = OpusNRefType19.SAMK OrElse TmpRefTypeObject = OpusNRefType19.BittF Then
                        If BStr(rtNB.Fields("PasFrikortDato").Value) <> "" Then
                            TotPasientPros = TotPasientPros + IkkeNullTall(rtNB.Fields("Hon").Value)
                            If PerioTask Then AntDeltR = AntDeltR + IkkeNullTall(rtNB.Fields("Hon").Value)
                        Else
                            ' Lines of these four types without a free-card date go to their own
                            ' total. Each total has its own form row.
                            Select Case rtNB.Fields("Regningtype").Value
                                Case OpusNRefType19.PerioA
                                    sPerioA = sPerioA + IkkeNullTall(rtNB.Fields("Hon").Value)
                                    If PerioTask Then AntDeltA = AntDeltA - IkkeNullTall(rtNB.Fields("Hon").Value)
                                Case OpusNRefType19.PerioB
                                    sPerioB = sPerioB + IkkeNullTall(rtNB.Fields("Hon").Value)
                                    If PerioTask Then AntDeltB = AntDeltB - IkkeNullTall(rtNB.Fields("Hon").Value)
                                Case OpusNRefType19.SAMK
                                    SamkBetaling = SamkBetaling + IkkeNullTall(rtNB.Fields("Hon").Value)
                                    If PerioTask Then AntDeltK = AntDeltK - IkkeNullTall(rtNB.Fields("Hon").Value)
                                Case OpusNRefType19.BittF
                                    BittAltF = BittAltF + IkkeNullTall(rtNB.Fields("Hon").Value)
                                    If PerioTask Then AntDeltT = AntDeltT - IkkeNullTall(rtNB.Fields("Hon").Value)
                            End Select
                        End If
                    Else
                        ' All other claim types add to one total each. A type not listed here adds
                        ' nothing to any row, but it is still counted in HjSum and AntPasientPros
                        ' below.
                        Select Case TmpRefTypeObject
                            Case OpusNRefType19.sMT
                                sMT = sMT + IkkeNullTall(rtNB.Fields("Hon").Value)
                                If PerioTask Then AntDeltS = AntDeltS - IkkeNullTall(rtNB.Fields("Hon").Value)
                            Case OpusNRefType19.YrkesSkade
                                YrkesS = YrkesS + IkkeNullTall(rtNB.Fields("Hon").Value)
                                If PerioTask Then AntDeltY = AntDeltY - IkkeNullTall(rtNB.Fields("Hon").Value)
                            Case OpusNRefType19.Krigspensjon
                                Krigspensjon = Krigspensjon + IkkeNullTall(rtNB.Fields("Hon").Value)
                                If PerioTask Then AntDeltKP = AntDeltKP - IkkeNullTall(rtNB.Fields("Hon").Value)
                            Case OpusNRefType19.IB
                                IB = IB + IkkeNullTall(rtNB.Fields("Hon").Value)
                                If PerioTask Then AntDeltIB = AntDeltIB - IkkeNullTall(rtNB.Fields("Hon").Value)
                            Case OpusNRefType19.Kreft
                                Kreft = Kreft + IkkeNullTall(rtNB.Fields("Hon").Value)
                                If PerioTask Then AntDeltKR = AntDeltKR - IkkeNullTall(rtNB.Fields("Hon").Value)
                            Case OpusNRefType19.Bitt
                                ' Bitt lines are split again by the RefusjonOrto subtype into five
                                ' totals (rows 11–15). A subtype matching none of the five still
                                ' counts toward HjSum.
                                RefusjonOgOrto = IkkeNullTall(rtNB.Fields("RefusjonOrto").Value)
                                Select Case RefusjonOgOrto
                                    Case RefOrtoType.BIAFYO
                                        Bitt1 = Bitt1 + IkkeNullTall(rtNB.Fields("Hon").Value)
                                        If PerioTask Then AntDeltB1 = AntDeltB1 - IkkeNullTall(rtNB.Fields("Hon").Value)
                                    Case RefOrtoType.SykUlykke
                                        Bitt2 = Bitt2 + IkkeNullTall(rtNB.Fields("Hon").Value)
                                        If PerioTask Then AntDeltB2 = AntDeltB2 - IkkeNullTall(rtNB.Fields("Hon").Value)
                                    Case RefOrtoType.Fritidsskade
                                        Bitt3 = Bitt3 + IkkeNullTall(rtNB.Fields("Hon").Value)
                                        If PerioTask Then AntDeltB3 = AntDeltB3 - IkkeNullTall(rtNB.Fields("Hon").Value)
                                    Case RefOrtoType.SMM
                                        Bitt4 = Bitt4 + IkkeNullTall(rtNB.Fields("Hon").Value)
                                        If PerioTask Then AntDeltB4 = AntDeltB4 - IkkeNullTall(rtNB.Fields("Hon").Value)
                                    Case RefOrtoType.TP
                                        Bitt5 = Bitt5 + IkkeNullTall(rtNB.Fields("Hon").Value)
                                        If PerioTask Then AntDeltB5 = AntDeltB5 - IkkeNullTall(rtNB.Fields("Hon").Value)
                                End Select
                            Case OpusNRefType19.TUF
                                TUF = TUF + IkkeNullTall(rtNB.Fields("Hon").Value)
                                If PerioTask Then AntDeltUf = AntDeltUf - IkkeNullTall(rtNB.Fields("Hon").Value)
                            Case OpusNRefType19.LKGSpalte
                                HKTerapi = HKTerapi + IkkeNullTall(rtNB.Fields("Hon").Value)
                                If PerioTask Then AntDeltL = AntDeltL - IkkeNullTall(rtNB.Fields("Hon").Value)
                            Case OpusNRefType19.TannskadeB
                                ' TannskadeB goes into lM6011 (row 21), and TannskadeA further
                                ' down goes into lM6010 (row 20).
                                lM6011 = lM6011 + IkkeNullTall(rtNB.Fields("Hon").Value)
                                If PerioTask Then AntDeltTB = AntDeltTB - IkkeNullTall(rtNB.Fields("Hon").Value)
                            Case OpusNRefType19.Attrisjon
                                Attrisjon = Attrisjon + IkkeNullTall(rtNB.Fields("Hon").Value)
                                If PerioTask Then AntDeltATT = AntDeltATT - IkkeNullTall(rtNB.Fields("Hon").Value)
                            Case OpusNRefType19.Hypo
                                Hypo = Hypo + IkkeNullTall(rtNB.Fields("Hon").Value)
                                If PerioTask Then AntDeltHY = AntDeltHY - IkkeNullTall(rtNB.Fields("Hon").Value)
                            Case OpusNRefType19.Allergi
                                Allergi = Allergi + IkkeNullTall(rtNB.Fields("Hon").Value)
                                If PerioTask Then AntDeltAL = AntDeltAL - IkkeNullTall(rtNB.Fields("Hon").Value)
                            Case OpusNRefType19.TannskadeA
                                lM6010 = lM6010 + IkkeNullTall(rtNB.Fields("Hon").Value)
                                If PerioTask Then AntDeltTa = AntDeltTa - IkkeNullTall(rtNB.Fields("Hon").Value)
                            Case OpusNRefType19.MEvne
                                ' MEvne fees are collected in KR, which fills row 22.
                                KR = KR + IkkeNullTall(rtNB.Fields("Hon").Value)
                                If PerioTask Then AntDeltME = AntDeltME - IkkeNullTall(rtNB.Fields("Hon").Value)
                            Case OpusNRefType19.ErklYrkesskade
                                ErklYrkesskade = ErklYrkesskade + IkkeNullTall(rtNB.Fields("Hon").Value)
                                If PerioTask Then AntDeltYS = AntDeltYS - IkkeNullTall(rtNB.Fields("Hon").Value)
                            Case OpusNRefType19.RøntgenLege
                                NORRADOR = NORRADOR + IkkeNullTall(rtNB.Fields("Hon").Value)
                                If PerioTask Then AntDeltRøDr = AntDeltRøDr - IkkeNullTall(rtNB.Fields("Hon").Value)
                            Case OpusNRefType19.RøntgenLege
                                NORRADOR = NORRADOR + BNum(rtNB.Fields("Hon").Value)
                                If PerioTask Then AntDeltRøDr = AntDeltRøDr - BNum(rtNB.Fields("Hon").Value)
                            Case OpusNRefType19.Tanntap
                                TannTap = TannTap + BNum(rtNB.Fields("Hon").Value)
                                If PerioTask Then AntDeltRøTan = AntDeltRøTan - BNum(rtNB.Fields("Hon").Value)
                        End Select
                    End If

                    ' HjSum adds every counted line whatever its category, and AntPasientPros
                    ' counts those lines. For example, lines of 300, 200 and 500 give HjSum 1000
                    ' and a count of 3.
                    If Not PerioTask Then
                        HjSum = HjSum + IkkeNullTall(rtNB.Fields("Hon").Value)
                        AntPasientPros = AntPasientPros + 1
                    End If

                End If

                rtNB.MoveNext()

            Loop

            rtNB.Close()
            rtNB = Nothing
            ' The payment number from Betaling, keyed by FaktID, serves as the report ID, the
            ' bookmark and part of the print job name. It stays empty when FaktID is 0.
            NoBatch = IkkeNull(sqlGet("SELECT [No] FROM Betaling WHERE ID = " & FaktID, True, Nothing))

        End If

        rptNTSam = New rptNoTSamleregning20(_InsuranceSystem)
        With rptNTSam
            ' Sets the document name shown for the report, for example in print queues and viewer
            ' titles.
            .Document.Name = "Samleregning NAV 05-06.22"

            ' A form is drawn only for the blank case (FaktID 0) or when at least one
            ' non-rolled-back line was found. Otherwise the caller gets the empty report from the
            ' start.
            If FaktID = 0 Or (FaktID > 0 And AntPasientPros > 0) Then

                If FaktID > 0 Then

                    .ID = NoBatch
                    .lblProviderName.Text = WkrPrint.WkrFullName
                    .lblProviderAddress.Text = WkrPrint.Adr1 & " " & WkrPrint.Adr2
                    .lblProviderPostCodeOffice.Text = WkrPrint.PostNo & " " & WkrPrint.PostAdr
                    ' objNet.Utg1 picks the provider identifier. A value of 1 gives the birth date
                    ' as ddMMyy followed by the personal number, and 2 gives the organisation
                    ' number. Any other value leaves the label empty.
                    If objNet.Utg1 = 1 Then
                        .lblProviderSSN.Text = Format(WkrPrint.WkrFDato, "ddMMyy") & WkrPrint.WkrPersNr
                    ElseIf objNet.Utg1 = 2 Then
                        .lblProviderSSN.Text = WkrPrint.OrgNo
                    End If

                    .lblPeriod.Text = DateOrderTxt
                    .lblHPRdata.Text = WkrPrint.ProviderID

                End If

                ' Each label is set only when its value is non-zero, so empty rows print blank
                ' instead of 0.
                If AntPasientPros > 0 Then .lblAttachmentCount.Text = AntPasientPros

                ' Row n uses lblAmountn for the total and lblCorrn for its correction. The row
                ' order here differs from the order of the Select Case above, so check the
                ' numbering when adding a category.
                If Val(TotPasientPros) <> 0 Then .lblAmount1.Text = Val(TotPasientPros)
                If Val(AntDeltR) <> 0 Then .lblCorr1.Text = Val(AntDeltR)
                If Val(sMT) <> 0 Then .lblAmount2.Text = Val(sMT)
                If Val(AntDeltS) <> 0 Then .lblCorr2.Text = Val(AntDeltS)
                If Val(HKTerapi) <> 0 Then .lblAmount3.Text = Val(HKTerapi)
                If Val(AntDeltL) <> 0 Then .lblCorr3.Text = Val(AntDeltL)
                If Val(Kreft) <> 0 Then .lblAmount4.Text = Val(Kreft)
                If Val(AntDeltKR) <> 0 Then .lblCorr4.Text = Val(AntDeltKR)
                If Val(IB) <> 0 Then .lblAmount5.Text = Val(IB)
                If Val(AntDeltIB) <> 0 Then .lblCorr5.Text = Val(AntDeltIB)
                If Val(SamkBetaling) <> 0 Then .lblAmount6.Text = Val(SamkBetaling)
                If Val(AntDeltK) <> 0 Then .lblCorr6.Text = Val(AntDeltK)
                If Val(sPerioA) <> 0 Then .lblAmount7.Text = Val(sPerioA)
                If Val(AntDeltA) <> 0 Then .lblCorr7.Text = Val(AntDeltA)
                If Val(sPerioB) <> 0 Then .lblAmount8.Text = Val(sPerioB)
                If Val(AntDeltB) <> 0 Then .lblCorr8.Text = Val(AntDeltB)
                If Val(TUF) <> 0 Then .lblAmount9.Text = Val(TUF)
                If Val(AntDeltUf) <> 0 Then .lblCorr9.Text = Val(AntDeltUf)
                If Val(BittAltF) <> 0 Then .lblAmount10.Text = Val(BittAltF)
                If Val(AntDeltT) <> 0 Then .lblCorr10.Text = Val(AntDeltT)
                If Val(Bitt1) <> 0 Then .lblAmount11.Text = Val(Bitt1)
                If Val(AntDeltB1) <> 0 Then .lblCorr11.Text = Val(AntDeltB1)
                If Val(Bitt2) <> 0 Then .lblAmount12.Text = Val(Bitt2)
                If Val(AntDeltB2) <> 0 Then .lblCorr12.Text = Val(AntDeltB2)
                If Val(Bitt3) <> 0 Then .lblAmount13.Text = Val(Bitt3)
                If Val(AntDeltB3) <> 0 Then .lblCorr13.Text = Val(AntDeltB3)
                If Val(Bitt4) <> 0 Then .lblAmount14.Text = Val(Bitt4)
                If Val(AntDeltB4) <> 0 Then .lblCorr14.Text = Val(AntDeltB4)
                If Val(Bitt5) <> 0 Then .lblAmount15.Text = Val(Bitt5)
                If Val(AntDeltB5) <> 0 Then .lblCorr15.Text = Val(AntDeltB5)
                If Val(Attrisjon) <> 0 Then .lblAmount16.Text = Val(Attrisjon)
                If Val(AntDeltATT) <> 0 Then .lblCorr16.Text = Val(AntDeltATT)
                If Val(Hypo) <> 0 Then .lblAmount17.Text = Val(Hypo)
                If Val(AntDeltHY) <> 0 Then .lblCorr17.Text = Val(AntDeltHY)
                If Val(Allergi) <> 0 Then .lblAmount18.Text = Val(Allergi)
                If Val(AntDeltAL) <> 0 Then .lblCorr18.Text = Val(AntDeltAL)
                If Val(YrkesS) <> 0 Then .lblAmount19.Text = Val(YrkesS)
                If Val(AntDeltY) <> 0 Then .lblCorr19.Text = Val(AntDeltY)
                If Val(lM6010) <> 0 Then .lblAmount20.Text = Val(lM6010)
                If Val(AntDeltTa) <> 0 Then .lblCorr20.Text = Val(AntDeltTa)
                If Val(lM6011) <> 0 Then .lblAmount21.Text = Val(lM6011)
                If Val(AntDeltTB) <> 0 Then .lblCorr21.Text = Val(AntDeltTB)
                If Val(KR) <> 0 Then .lblAmount22.Text = Val(KR)
                If Val(AntDeltME) <> 0 Then .lblCorr22.Text = Val(AntDeltME)
                If Val(Krigspensjon) <> 0 Then .lblAmount23.Text = Val(Krigspensjon)
                If Val(AntDeltKP) <> 0 Then .lblCorr23.Text = Val(AntDeltKP)
                If Val(ErklYrkesskade) <> 0 Then .lblAmount24.Text = Val(ErklYrkesskade)
                If Val(AntDeltYS) <> 0 Then .lblCorr24.Text = Val(AntDeltYS)
                If Val(NORRADOR) <> 0 Then .lblAmount25.Text = Val(NORRADOR)
                If Val(AntDeltRøDr) <> 0 Then .lblCorr25.Text = Val(AntDeltRøDr)
                If Val(TannTap) <> 0 Then .lblAmount26.Text = Val(TannTap)
                If Val(AntDeltRøTan) <> 0 Then .lblCorr26.Text = Val(AntDeltRøTan)

                ' The sum label is the total over all counted lines, not the sum of the rows
                ' shown, because uncategorised lines are included.
                If Val(HjSum) <> 0 Then .lblSumAmount.Text = Val(HjSum)

                If FaktID > 0 Then
                    ' The account number and tax municipality are only shown when WkrPrint was
                    ' loaded for a real invoice.
                    .lblProviderAccount.Text = WkrPrint.KtoNr
                    If WkrPrint.PostNo <> "" Then
                        ' Quotes in the postal code are doubled before it is placed in the SQL
                        ' text. An unknown code yields whatever IkkeNull returns for a missing
                        ' row.
                        PoststedNavn = IkkeNull(sqlGet("SELECT KommuneNavn FROM Postadresseregister WHERE postnr = '" & Replace(WkrPrint.PostNo, "'", "''") & "'", True, Nothing))
                        .lblProviderTaxMunicipality.Text = PoststedNavn
                    End If
                End If

                .lblID.Text = "ID: " & NoBatch

                ' Detail.Tag carries the total as text. For example, HjSum 1000 gives ", kr 1000".
                .Detail.Tag = ", kr " & HjSum

                ' The bookmark is named after the payment number, so combined reports can be
                ' navigated by invoice.
                .Detail.AddBookmark(NoBatch)

                ' Run renders the pages before the report is returned or printed. DoEvents lets
                ' the UI process pending messages during long batches.
                .Run()
                Application.DoEvents()

                SkrivNoSamleregning25 = rptNTSam

                ' The print job name combines the form name with the payment number, for example
                ' "NAV05-06.22_ID" followed by NoBatch.
                If PrintRpt Then PrintUI.PrintReport(rptNTSam, "NAV05-06.22_ID" & NoBatch, PrintType.PrintWithPrinterSetupLetter)

            End If
        End With

        ' Only the local variable is cleared. The function's return value still holds the report.
        rptNTSam = Nothing
        Application.DoEvents()
        ' Restores WkrPrint to the logged-in worker and cashier so later code is not left with the
        ' invoice's provider.
        WkrPrint.IniWorker(pubWID, pubCID)
        Exit Function

Feil:
        ' Shows the error with the function name as context.
        VisErr("Norsk.SkrivNoSamleregning25")
        Err.Clear()
        ' GoTo -1 ends the active error state so that Resume Next can take over while cleaning up.
        ' Otherwise a second error here would not be handled.
        On Error GoTo -1
        On Error Resume Next
        ' Only an open recordset is closed. Closing a closed one would raise another error.
        If Not rtNB Is Nothing AndAlso rtNB.State = ADODB.ObjectStateEnum.adStateOpen Then rtNB.Close()
        ' The same WkrPrint restore as on the normal exit, so an error never leaves the invoice's
        ' provider loaded.
        WkrPrint.IniWorker(pubWID, pubCID)

    End Function

End Module
