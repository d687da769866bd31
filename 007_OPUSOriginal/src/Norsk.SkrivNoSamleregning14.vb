' Builds the filled-in NAV 05-06.22 collective invoice for one invoice ID as an ActiveReports
' document, and can also send it to the printer. The invoice header journal row (Kode 22000) gives
' the owning worker and clinic IDs and the treatment period. The shared WkrPrint context is then
' switched to that owner, so the provider details come from the invoice rather than from the
' current worker. Each line that is not rolled back is summed into a total for its
' TKassen.RegningType category, and those totals fill numbered amount labels on the form. On both
' the normal exit and the error exit, WkrPrint is set back to pubWID and pubCID.
Imports ADODB
Imports OPUS.UI.General
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Public Module Norsk
#Region "Arved1998"

#Region "1998"



#End Region

#End Region


    ''' <summary>
    ''' Returns the run report, or the empty ActiveReport from the start when nothing was filled.
    ''' That happens for a negative FaktID, or for a positive FaktID with no counted lines. FaktID =
    ''' 0 gives a blank form with no provider data. PrintRpt only decides whether the run report is
    ''' also printed, and _InsuranceSystem is passed on to the report constructor.
    ''' </summary>
    Public Function SkrivNoSamleregning14(ByVal FaktID As Long, ByVal PrintRpt As Boolean, _
                                          ByVal _InsuranceSystem As OpusNInsuranceSystem, _
    Optional ByVal TOCnode As String = "") As DataDynamics.ActiveReports.ActiveReport
        ' Any runtime error jumps to Feil. The handler reports the error, closes any open
        ' recordsets and restores the worker context before returning whatever R holds at that
        ' point.
        On Error GoTo Feil
        Dim ARptNoTSamleregning14 As rptNoTSamleregning14
        ' Starts as an empty report, so every return path, including the gated-off and error
        ' paths, hands back an object rather than Nothing.
        Dim R As New DataDynamics.ActiveReports.ActiveReport
        Dim RFakt As ADODB.Recordset
        Dim rsPeriod As ADODB.Recordset
        Dim PostNr As String = ""
        Dim BID As Long
        Dim RID As Long

        ' Honorarium totals, one per category. Each feeds one lblAmountN label further down, and a
        ' total of zero leaves its label blank.
        Dim sMT As Double
        Dim YrkesSkade As Double
        Dim Krigspensjon As Double
        Dim PerioA As Double
        Dim PerioB As Double
        Dim Tilsk As Double
        Dim SAMK As Double
        Dim Kreft As Double
        Dim IB As Double
        Dim Bitt As Double
        Dim BittA As Double
        Dim BittB As Double
        Dim BittG As Double
        Dim BittK As Double
        Dim RetSum As Double
        Dim TUF As Double
        Dim BittF As Double
        Dim LKGSpalte As Double
        Dim TannskadeA As Double
        Dim TannskadeB As Double
        Dim Attrisjon As Double
        Dim Hypo As Double
        Dim Allergi As Double
        Dim MEvne As Double
        Dim ErklYrkesskade As Double
        Dim RøntgenLege As Double
        Dim Tanntap As Double


        ' Correction totals, each written to the lblCorrN label paired with its category.
        Dim sMTCorr As Double
        Dim YrkesSkadeCorr As Double
        Dim KrigspensjonCorr As Double
        Dim PerioACorr As Double
        Dim PerioBCorr As Double
        Dim TilskCorr As Double
        Dim SAMKCorr As Double
        Dim KreftCorr As Double
        Dim IBCorr As Double
        Dim BittCorr As Double
        Dim BittACorr As Double
        Dim BittBCorr As Double
        Dim BittGCorr As Double
        Dim BittKCorr As Double
        Dim TUFCorr As Double
        Dim BittFCorr As Double
        Dim LKGSpalteCorr As Double
        Dim TannskadeACorr As Double
        Dim TannskadeBCorr As Double
        Dim AttrisjonCorr As Double
        Dim HypoCorr As Double
        Dim AllergiCorr As Double
        Dim MEvneCorr As Double
        Dim ErklYrkesskadeCorr As Double
        Dim RøntgenLegeCorr As Double
        Dim TanntapCorr As Double


        Dim Kl1 As Double

        Dim Fravaer As Double
        Dim Avstemming As Double
        Dim KlSum As Double
        Dim sqlReg As String
        Dim sqlTExp As String
        Dim sqlTj As String
        Dim TjPeriode As String
        Dim FaktPeriode As String = ""
        Dim HPRnr As String
        Dim HgBID As Long
        Dim HgRID As Long
        Dim RstSjekk As Boolean

        Dim v1, v2 As Object
        Dim Kommune As String
        Dim KodeStart As Long
        Dim KodeEnd As Long
        Dim RefType As String
        Dim v3 As Object
        Dim Regdato As Date
        Dim SkrivUt As Boolean


        ' Counts the lines that went into RetSum. This count also decides whether a positive
        ' FaktID produces a report at all.
        Dim AntallVedlegg As Long
        Dim SumBelop As Double
        Dim sumAll As Double
        ' Holds the amounts of the four frikort-sensitive categories for lines whose patient has a
        ' PasFrikortDato. It is shown in lblAmount1.
        Dim sumFrikort As Double

        ' A zero or negative FaktID skips all database work. PostNr, FaktPeriode and every total
        ' then keep their defaults, and WkrPrint is not switched.
        If FaktID > 0 Then
            RFakt = New ADODB.Recordset
            ' Kode 22000 marks the invoice header row in Journal. Only its first row is read, for
            ' the owning BID/RID and for its date as a fallback period.
            RFakt.Open("SELECT BID, RID, Dato FROM Journal WHERE Kode = 22000 AND FaktID = " & FaktID, _
            AdoCon, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
            If Not RFakt.EOF Then
                BID = DataKonv.IkkeNullTall(RFakt.Fields("BID").Value)
                RID = DataKonv.IkkeNullTall(RFakt.Fields("RID").Value)
                rsPeriod = New ADODB.Recordset
                ' The self-join pairs each invoice line with the journal rows that share its
                ' TVRID. Sorting by Dato, then BehDato, makes the first and last rows give the two
                ' ends of the period.
                rsPeriod.Open("SELECT JLinje.Dato, JLinje.BehDato " & _
                                                                "FROM Journal FaktLinje INNER JOIN Journal JLinje ON FaktLinje.TVRID = JLinje.TVRID " & _
                                                                "WHERE (FaktLinje.FaktID = " & FaktID & ") " & _
                                                                "ORDER BY JLinje.Dato, JLinje.BehDato", AdoCon, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
                If Not (rsPeriod.EOF) Then
                    ' BehDato is preferred over Dato at each end. A row without a valid BehDato
                    ' falls back to its Dato, so the two ends of the range can come from different
                    ' columns.
                    If IsDate(rsPeriod.Fields("BehDato").Value) Then
                        FaktPeriode = Format(mod_Tekniker.BStr(rsPeriod.Fields("BehDato").Value), "Short Date")
                    Else
                        FaktPeriode = Format(mod_Tekniker.BStr(rsPeriod.Fields("Dato").Value), "Short Date")
                    End If
                    ' With a single row, the start and end show the same value joined by " - ".
                    rsPeriod.MoveLast()
                    If IsDate(rsPeriod.Fields("BehDato").Value) Then
                        FaktPeriode = FaktPeriode & " - " & Format(mod_Tekniker.BStr(rsPeriod.Fields("BehDato").Value), "Short Date")
                    Else
                        FaktPeriode = FaktPeriode & " - " & Format(mod_Tekniker.BStr(rsPeriod.Fields("Dato").Value), "Short Date")
                    End If
                    rsPeriod.Close()
                Else
                    ' When no lines match, the period is the header row's date as month plus
                    ' two-digit year in four characters, not a range.
                    FaktPeriode = Format(RFakt.Fields("Dato").Value, "MMyy")
                    rsPeriod.Close()
                End If
            Else
                ' With no header row, the current worker and clinic are used, so the IniWorker
                ' call below selects the same context that is already in use.
                BID = pubWID
                RID = pubCID
                ' VB6.Format with "mmyy" gives the current month followed by the two-digit year.
                FaktPeriode = VB6.Format(Today, "mmyy")
            End If
            RFakt.Close()
            RFakt = Nothing

            ' This switches the worker context to the invoice's BID and RID before the provider
            ' labels are read from WkrPrint. Row 405 switches it back on the normal return path.
            WkrPrint.IniWorker(BID, RID)

            RFakt = New ADODB.Recordset

            ' Loads every non-header journal line of the invoice together with its TKassen billing
            ' type, frikort date and RefusjonOrto subtype. The ORDER BY only changes the visiting
            ' order, not the sums.
            RFakt.Open("SELECT TKassen.RegningType, TKassen.PasFrikortDato, TKassen.RefusjonOrto, Journal.* " & _
                " FROM TKassen LEFT JOIN Journal ON Journal.TVRID = TKassen.ID WHERE FaktID = " & FaktID & " AND Kode NOT IN (22000)" & _
                " ORDER BY RegningType, RefusjonOrto", AdoCon, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)

            Dim Matype As Object
            Dim RefValue As Double
            Dim FrikortValue As Boolean
            Dim txt As String
            Dim BekreftCorr As Double
            Dim KlagedatoCorr As Double

            While Not RFakt.EOF
                Dim goodRecord As Boolean
                ' Rows flagged by RolledBackRecord are skipped entirely. They add to no category,
                ' to RetSum or to AntallVedlegg.
                If RolledBackRecord(RFakt.Fields("ID").Value, Nothing) Then
                    goodRecord = False
                Else
                    goodRecord = True
                End If
                If goodRecord Then
                    Matype = RFakt.Fields("Regningtype").Value
                    ' These four categories are split by frikort status. When PasFrikortDato is
                    ' set, the amount goes to sumFrikort instead of to its own category total.
                    If Matype = OpusNRefType14.PerioA OrElse _
                        Matype = OpusNRefType14.PerioB OrElse _
                        Matype = OpusNRefType14.SAMK OrElse Matype = OpusNRefType14.BittF Then
                        ' The date is compared as text, so a value that BStr turns into an empty
                        ' string counts as "no frikort".
                        If mod_Tekniker.BStr(RFakt.Fields("PasFrikortDato").Value) <> "" Then
                            sumFrikort = sumFrikort + DataKonv.IkkeNullTall(RFakt.Fields("Hon").Value)
                            If FrikortValue = True Then sumAll = sumAll + DataKonv.IkkeNullTall(RFakt.Fields("Hon").Value)
                        Else
                            Select Case RFakt.Fields("Regningtype").Value
                                Case OpusNRefType14.PerioA
                                    PerioA = PerioA + DataKonv.IkkeNullTall(RFakt.Fields("Hon").Value)
                                    If FrikortValue = True Then PerioACorr = PerioACorr - DataKonv.IkkeNullTall(RFakt.Fields("Hon").Value)
                                Case OpusNRefType14.PerioB
                                    PerioB = PerioB + DataKonv.IkkeNullTall(RFakt.Fields("Hon").Value)
                                    If FrikortValue = True Then PerioBCorr = PerioBCorr - DataKonv.IkkeNullTall(RFakt.Fields("Hon").Value)
                                Case OpusNRefType14.SAMK
                                    SAMK = SAMK + DataKonv.IkkeNullTall(RFakt.Fields("Hon").Value)
                                    If FrikortValue = True Then SAMKCorr = SAMKCorr - DataKonv.IkkeNullTall(RFakt.Fields("Hon").Value)
                                Case OpusNRefType14.BittF
                                    BittF = BittF + DataKonv.IkkeNullTall(RFakt.Fields("Hon").Value)
                                    If FrikortValue = True Then BittFCorr = BittFCorr - DataKonv.IkkeNullTall(RFakt.Fields("Hon").Value)
                            End Select
                        End If
                    ElseIf Matype = OpusNRefType14.sMT Then
                        sMT = sMT + DataKonv.IkkeNullTall(RFakt.Fields("Hon").Value)
                        If FrikortValue = True Then sMTCorr = sMTCorr - DataKonv.IkkeNullTall(RFakt.Fields("Hon").Value)
                    ElseIf Matype = OpusNRefType14.YrkesSkade Then
                        YrkesSkade = YrkesSkade + DataKonv.IkkeNullTall(RFakt.Fields("Hon").Value)
                        If FrikortValue = True Then YrkesSkadeCorr = YrkesSkadeCorr - DataKonv.IkkeNullTall(RFakt.Fields("Hon").Value)
                    ElseIf Matype = OpusNRefType14.Krigspensjon Then
                        Krigspensjon = Krigspensjon + DataKonv.IkkeNullTall(RFakt.Fields("Hon").Value)
                        If FrikortValue = True Then KrigspensjonCorr = KrigspensjonCorr - DataKonv.IkkeNullTall(RFakt.Fields("Hon").Value)
                    ElseIf Matype = OpusNRefType14.IB Then
                        IB = IB + DataKonv.IkkeNullTall(RFakt.Fields("Hon").Value)
                        If FrikortValue = True Then IBCorr = IBCorr - DataKonv.IkkeNullTall(RFakt.Fields("Hon").Value)
                    ElseIf Matype = OpusNRefType14.Kreft Then
                        Kreft = Kreft + DataKonv.IkkeNullTall(RFakt.Fields("Hon").Value)
                        If FrikortValue = True Then KreftCorr = KreftCorr - DataKonv.IkkeNullTall(RFakt.Fields("Hon").Value)
                    ElseIf Matype = OpusNRefType14.Bitt Then
                        ' Bitt lines are split further by RefusjonOrto: 1 is Bitt, 2 is BittB, 3
                        ' is BittA, 4 is BittK and 5 is BittG. Any other value lands in none of
                        ' the five totals but is still counted in RetSum and AntallVedlegg below.
                        RefValue = DataKonv.IkkeNullTall(RFakt.Fields("RefusjonOrto").Value)
                        If RefValue = 3 Then 'BittA
                            BittA = BittA + DataKonv.IkkeNullTall(RFakt.Fields("Hon").Value)
                            If FrikortValue = True Then BittACorr = BittACorr - DataKonv.IkkeNullTall(RFakt.Fields("Hon").Value)
                        ElseIf RefValue = 5 Then 'BittG
                            BittG = BittG + DataKonv.IkkeNullTall(RFakt.Fields("Hon").Value)
                            If FrikortValue = True Then BittGCorr = BittGCorr - DataKonv.IkkeNullTall(RFakt.Fields("Hon").Value)
                        ElseIf RefValue = 2 Then 'BittB
                            BittB = BittB + DataKonv.IkkeNullTall(RFakt.Fields("Hon").Value)
                            If FrikortValue = True Then BittBCorr = BittBCorr - DataKonv.IkkeNullTall(RFakt.Fields("Hon").Value)
                        ElseIf RefValue = 4 Then
                            BittK = BittK + DataKonv.IkkeNullTall(RFakt.Fields("Hon").Value)
                            If FrikortValue = True Then BittKCorr = BittKCorr - DataKonv.IkkeNullTall(RFakt.Fields("Hon").Value)
                        ElseIf RefValue = 1 Then
                            Bitt = Bitt + DataKonv.IkkeNullTall(RFakt.Fields("Hon").Value)
                            If FrikortValue = True Then BittCorr = BittCorr - DataKonv.IkkeNullTall(RFakt.Fields("Hon").Value)
                        End If
                    ElseIf Matype = OpusNRefType14.TUF Then
                        TUF = TUF + DataKonv.IkkeNullTall(RFakt.Fields("Hon").Value)
                        If FrikortValue = True Then TUFCorr = TUFCorr - DataKonv.IkkeNullTall(RFakt.Fields("Hon").Value)
                    ElseIf Matype = OpusNRefType14.LKGSpalte Then
                        LKGSpalte = LKGSpalte + DataKonv.IkkeNullTall(RFakt.Fields("Hon").Value)
                        If FrikortValue = True Then LKGSpalteCorr = LKGSpalteCorr - DataKonv.IkkeNullTall(RFakt.Fields("Hon").Value)
                    ElseIf Matype = OpusNRefType14.TannskadeB Then
                        TannskadeB = TannskadeB + DataKonv.IkkeNullTall(RFakt.Fields("Hon").Value)
                        If FrikortValue = True Then TannskadeBCorr = TannskadeBCorr - DataKonv.IkkeNullTall(RFakt.Fields("Hon").Value)
                    ElseIf Matype = OpusNRefType14.Attrisjon Then
                        Attrisjon = Attrisjon + DataKonv.IkkeNullTall(RFakt.Fields("Hon").Value)
                        If FrikortValue = True Then AttrisjonCorr = AttrisjonCorr - DataKonv.IkkeNullTall(RFakt.Fields("Hon").Value)
                    ElseIf Matype = OpusNRefType14.Hypo Then
                        Hypo = Hypo + DataKonv.IkkeNullTall(RFakt.Fields("Hon").Value)
                        If FrikortValue = True Then HypoCorr = HypoCorr - DataKonv.IkkeNullTall(RFakt.Fields("Hon").Value)
                    ElseIf Matype = OpusNRefType14.Allergi Then
                        Allergi = Allergi + DataKonv.IkkeNullTall(RFakt.Fields("Hon").Value)
                        If FrikortValue = True Then AllergiCorr = AllergiCorr - DataKonv.IkkeNullTall(RFakt.Fields("Hon").Value)
                    ElseIf Matype = OpusNRefType14.TannskadeA Then
                        TannskadeA = TannskadeA + DataKonv.IkkeNullTall(RFakt.Fields("Hon").Value)
                        If FrikortValue = True Then TannskadeACorr = TannskadeACorr - DataKonv.IkkeNullTall(RFakt.Fields("Hon").Value)
                    ElseIf Matype = OpusNRefType14.MEvne Then
                        MEvne = MEvne + DataKonv.IkkeNullTall(RFakt.Fields("Hon").Value)
                        If FrikortValue = True Then MEvneCorr = MEvneCorr - DataKonv.IkkeNullTall(RFakt.Fields("Hon").Value)
                    ElseIf Matype = OpusNRefType14.ErklYrkesskade Then
                        ErklYrkesskade = ErklYrkesskade + DataKonv.IkkeNullTall(RFakt.Fields("Hon").Value)
                        If FrikortValue = True Then ErklYrkesskadeCorr = ErklYrkesskadeCorr - DataKonv.IkkeNullTall(RFakt.Fields("Hon").Value)
                    ElseIf Matype = OpusNRefType14.RøntgenLege Then
                        RøntgenLege = RøntgenLege + DataKonv.IkkeNullTall(RFakt.Fields("Hon").Value)
                        If FrikortValue = True Then RøntgenLegeCorr = RøntgenLegeCorr - DataKonv.IkkeNullTall(RFakt.Fields("Hon").Value)
                    ElseIf Matype = OpusNRefType14.Tanntap Then
                        Tanntap = Tanntap + mod_Tekniker.BNum(RFakt.Fields("Hon").Value)
                        If FrikortValue = True Then TanntapCorr = TanntapCorr - mod_Tekniker.BNum(RFakt.Fields("Hon").Value)
                    End If

                    ' RetSum and AntallVedlegg take every line that is not rolled back, whether or
                    ' not a category above matched it. The printed sum can therefore exceed the
                    ' total of the category labels.
                    If FrikortValue = False Then
                        RetSum = RetSum + DataKonv.IkkeNullTall(RFakt.Fields("Hon").Value)
                        AntallVedlegg = AntallVedlegg + 1
                    End If
                End If

                RFakt.MoveNext()
            End While
            RFakt.Close()
            RFakt = Nothing
            ' The invoice's ID comes from Betaling.[No]. It becomes the report ID, the bookmark
            ' text and part of the print name, and it stays empty for FaktID = 0.
            PostNr = DataKonv.IkkeNull(sqlGet("SELECT [No] FROM Betaling WHERE ID = " & FaktID, True, Nothing))

        End If

        ' The report object is created on every call, but only the gated branch below fills and
        ' runs it.
        ARptNoTSamleregning14 = New rptNoTSamleregning14(_InsuranceSystem)
        With ARptNoTSamleregning14
            .Document.Name = "Samleregning NAV 05-06.22"

            ' FaktID = 0 produces a blank form, and a positive FaktID needs at least one counted
            ' line. A negative FaktID never passes, so R stays the empty report.
            If FaktID = 0 Or (FaktID > 0 And AntallVedlegg > 0) Then
                ' Provider fields are filled only for a real invoice, because they are read from
                ' the WkrPrint context switched above.
                If FaktID > 0 Then
                    .ID = PostNr
                    '- Faste data om behandler/klinikk
                    .lblProviderName.Text = WkrPrint.WkrFullName
                    .lblProviderAddress.Text = WkrPrint.Adr1 & " " & WkrPrint.Adr2
                    .lblProviderPostCodeOffice.Text = WkrPrint.PostNo & " " & WkrPrint.PostAdr

                    ' objNet.Utg1 chooses the provider identifier. A value of 1 prints the birth
                    ' date as ddMMyy followed by the personal number, and 2 prints the
                    ' organisation number. Any other value leaves the label empty.
                    If objNet.Utg1 = 1 Then
                        .lblProviderSSN.Text = Format$(WkrPrint.WkrFDato, "ddMMyy") & WkrPrint.WkrPersNr
                    ElseIf objNet.Utg1 = 2 Then
                        .lblProviderSSN.Text = WkrPrint.OrgNo
                    End If
                    .lblPeriod.Text = FaktPeriode
                    .lblHPRdata.Text = WkrPrint.ProviderID
                End If
                ' With zero attachments the count label stays blank instead of showing 0.
                If AntallVedlegg > 0 Then .lblAttachmentCount.Text = AntallVedlegg

                ' Each amount and correction is written only when it is nonzero, so empty
                ' categories stay blank. The label numbers follow the form's layout, not the order
                ' of the accumulation code above.
                If Val(sumFrikort) <> 0 Then .lblAmount1.Text = Val(sumFrikort)
                If Val(sumAll) <> 0 Then .lblCorr1.Text = Val(sumAll)

                If Val(sMT) <> 0 Then .lblAmount2.Text = Val(sMT)
                If Val(sMTCorr) <> 0 Then .lblCorr2.Text = Val(sMTCorr)

                If Val(LKGSpalte) <> 0 Then .lblAmount3.Text = Val(LKGSpalte)
                If Val(LKGSpalteCorr) <> 0 Then .lblCorr3.Text = Val(LKGSpalteCorr)

                If Val(Kreft) <> 0 Then .lblAmount4.Text = Val(Kreft)
                If Val(KreftCorr) <> 0 Then .lblCorr4.Text = Val(KreftCorr)

                If Val(IB) <> 0 Then .lblAmount5.Text = Val(IB)
                If Val(IBCorr) <> 0 Then .lblCorr5.Text = Val(IBCorr)

                If Val(SAMK) <> 0 Then .lblAmount6.Text = Val(SAMK)
                If Val(SAMKCorr) <> 0 Then .lblCorr6.Text = Val(SAMKCorr)

                If Val(PerioA) <> 0 Then .lblAmount7.Text = Val(PerioA)
                If Val(PerioACorr) <> 0 Then .lblCorr7.Text = Val(PerioACorr)

                If Val(PerioB) <> 0 Then .lblAmount8.Text = Val(PerioB)
                If Val(PerioBCorr) <> 0 Then .lblCorr8.Text = Val(PerioBCorr)

                If Val(TUF) <> 0 Then .lblAmount9.Text = Val(TUF)
                If Val(TUFCorr) <> 0 Then .lblCorr9.Text = Val(TUFCorr)

                If Val(BittF) <> 0 Then .lblAmount10.Text = Val(BittF)
                If Val(BittFCorr) <> 0 Then .lblCorr10.Text = Val(BittFCorr)

                If Val(BittA) <> 0 Then .lblAmount11.Text = Val(BittA)
                If Val(BittACorr) <> 0 Then .lblCorr11.Text = Val(BittACorr)

                If Val(BittG) <> 0 Then .lblAmount12.Text = Val(BittG)
                If Val(BittGCorr) <> 0 Then .lblCorr12.Text = Val(BittGCorr)

                If Val(BittB) <> 0 Then .lblAmount13.Text = Val(BittB)
                If Val(BittBCorr) <> 0 Then .lblCorr13.Text = Val(BittBCorr)

                If Val(BittK) <> 0 Then .lblAmount14.Text = Val(BittK)
                If Val(BittKCorr) <> 0 Then .lblCorr14.Text = Val(BittKCorr)

                If Val(Bitt) <> 0 Then .lblAmount15.Text = Val(Bitt)
                If Val(BittCorr) <> 0 Then .lblCorr15.Text = Val(BittCorr)

                If Val(Attrisjon) <> 0 Then .lblAmount16.Text = Val(Attrisjon)
                If Val(AttrisjonCorr) <> 0 Then .lblCorr16.Text = Val(AttrisjonCorr)

                If Val(Hypo) <> 0 Then .lblAmount17.Text = Val(Hypo)
                If Val(HypoCorr) <> 0 Then .lblCorr17.Text = Val(HypoCorr)

                If Val(Allergi) <> 0 Then .lblAmount18.Text = Val(Allergi)
                If Val(AllergiCorr) <> 0 Then .lblCorr18.Text = Val(AllergiCorr)

                If Val(YrkesSkade) <> 0 Then .lblAmount19.Text = Val(YrkesSkade)
                If Val(YrkesSkadeCorr) <> 0 Then .lblCorr19.Text = Val(YrkesSkadeCorr)

                If Val(TannskadeA) <> 0 Then .lblAmount20.Text = Val(TannskadeA)
                If Val(TannskadeACorr) <> 0 Then .lblCorr20.Text = Val(TannskadeACorr)

                If Val(TannskadeB) <> 0 Then .lblAmount21.Text = Val(TannskadeB)
                If Val(TannskadeBCorr) <> 0 Then .lblCorr21.Text = Val(TannskadeBCorr)

                If Val(MEvne) <> 0 Then .lblAmount22.Text = Val(MEvne)
                If Val(MEvneCorr) <> 0 Then .lblCorr22.Text = Val(MEvneCorr)

                If Val(Krigspensjon) <> 0 Then .lblAmount23.Text = Val(Krigspensjon)
                If Val(KrigspensjonCorr) <> 0 Then .lblCorr23.Text = Val(KrigspensjonCorr)

                If Val(ErklYrkesskade) <> 0 Then .lblAmount24.Text = Val(ErklYrkesskade)
                If Val(ErklYrkesskadeCorr) <> 0 Then .lblCorr24.Text = Val(ErklYrkesskadeCorr)


                If Val(RøntgenLege) <> 0 Then .lblAmount25.Text = Val(RøntgenLege)
                If Val(RøntgenLegeCorr) <> 0 Then .lblCorr25.Text = Val(RøntgenLegeCorr)

                If Val(Tanntap) <> 0 Then .lblAmount26.Text = Val(Tanntap)
                If Val(TanntapCorr) <> 0 Then .lblCorr26.Text = Val(TanntapCorr)


                ' Left blank when no line was counted or the amounts cancel to zero.
                If Val(RetSum) <> 0 Then .lblSumAmount.Text = Val(RetSum)
                If FaktID > 0 Then
                    .lblProviderAccount.Text = WkrPrint.KtoNr
                    If WkrPrint.PostNo <> "" Then
                        ' Looks up the municipality by the provider's postcode, with single quotes
                        ' doubled so the value fits inside the SQL literal. An empty postcode
                        ' skips the lookup and leaves the label unset.
                        Kommune = DataKonv.IkkeNull(sqlGet("SELECT KommuneNavn FROM Postadresseregister WHERE postnr = '" & Replace(WkrPrint.PostNo, "'", "''") & "'", True, Nothing))
                        .lblProviderTaxMunicipality.Text = Kommune
                    End If
                End If

                ' For FaktID = 0 this prints just "ID: ", since PostNr is still empty.
                .lblID.Text = "ID: " & PostNr

                ' The tag carries the sum as text. For example, a RetSum of 1250 gives ", kr
                ' 1250".
                .Detail.Tag = ", kr " & RetSum
                ' Adds PostNr as a bookmark entry on the detail section of this report.
                CType(.Detail, DataDynamics.ActiveReports.Section).AddBookmark(PostNr)

                ' Run generates the pages from the labels set above, so every label assignment has
                ' to come before this call.
                .Run() 'Fordi utskriftsklargjøring er inne.

                ' Lets pending window messages be processed after the page generation.
                Application.DoEvents()

                R = ARptNoTSamleregning14
                ' The print name is built from PostNr. For example, ID 123 gives
                ' "NAV05-06.22_ID123".
                If PrintRpt Then PrintUI.PrintReport(ARptNoTSamleregning14, "NAV05-06.22_ID" & PostNr, PrintType.Standard)
            End If
        End With
        ' Clears only the local reference, while R still holds the report for the caller.
        ARptNoTSamleregning14 = Nothing

        ' Processes pending messages again, whether the branch above ran the report or not.
        Application.DoEvents()

        ' This restores the worker context changed at row 150. The error path at Feil restores
        ' it as well.
        WkrPrint.IniWorker(pubWID, pubCID)

        ' Returns before the handler, so the restore code below runs only after an error.
        Return (R)
' Reached only through On Error GoTo.
Feil:
        ErrMod.VisErr("Norsk.SkrivNoSamleregning14")
        ' Depending on where the error happened, either recordset may still be Nothing or already
        ' closed, so both checks are needed before Close.
        If Not rsPeriod Is Nothing AndAlso rsPeriod.State <> ObjectStateEnum.adStateClosed Then rsPeriod.Close()
        If Not RFakt Is Nothing AndAlso RFakt.State <> ObjectStateEnum.adStateClosed Then RFakt.Close()
        ' GoTo -1 clears the active error so that Resume Next can be installed. Without it, an
        ' error during the cleanup below could not be handled here.
        On Error GoTo -1
        On Error Resume Next
        ' Restoring pubWID/pubCID here keeps a failed call from leaving WkrPrint set to the
        ' invoice's worker.
        WkrPrint.IniWorker(pubWID, pubCID)
        Err.Clear()
        ' Returns R. It is still the empty report unless the error came after R was assigned the
        ' run report.
        Return (R)
    End Function
End Module
