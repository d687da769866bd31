' Builds the summary claim form for one invoice as an ActiveReports report. SkrivNoSamleregning17
' reads the invoice's journal rows, totals their fee (Hon) per refund type into paired amount and
' correction variables, writes the non-zero totals into the numbered labels of
' rptNoTSamleregning17, runs the report and can send it to printing. The invoice header row (Kode
' 22000) supplies the provider pair passed to WkrPrint.IniWorker, and every later WkrPrint read
' for name, address, SSN and account depends on that call. WkrPrint is shared state, so the
' function resets it to pubWID/pubCID on both the normal and the error exit.
Imports System.Data.SqlClient
Imports OPUS.Original.JOURNAL1
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Public Module Norsk

    ''' <summary>
    ''' Returns the run report when it fills the form; otherwise it returns the empty ActiveReport
    ''' created at the start. A negative FaktID skips the data block and also fails the fill
    ''' condition further down, so it returns that empty report too.
    ''' </summary>
    Function SkrivNoSamleregning17(ByVal FaktID As Long, PrintRpt As Boolean, _InsuranceSystem As OpusNInsuranceSystem, Optional TOCnode As String = "") As DataDynamics.ActiveReports.ActiveReport
        ' Any runtime error jumps to Feil, which shows the error and still restores the shared
        ' worker context before returning.
        On Error GoTo Feil
        Dim rsJourn As ADODB.Recordset
        Dim rsFakt As ADODB.Recordset
        Dim WID As Long, CID As Long
        Dim intReg As Boolean
        Dim lngAntV As Long
        Dim FormertAv As String = ""
        Dim Periode As String = ""
        ' Default result. It is replaced only after the filled report has been run, so the error
        ' path and the nothing-to-report path both hand back this blank report.
        SkrivNoSamleregning17 = New DataDynamics.ActiveReports.ActiveReport()

        ' RegType17Sum is the grand total of Hon over every counted row, including rows whose type
        ' matches none of the buckets below.
        Dim RegType17Sum As Double
        ' Each amount bucket in this block has a V-suffixed twin in the next block. The plain one
        ' feeds an lblAmountN label and the twin feeds the matching lblCorrN label. BittAV to
        ' BittEV are amount buckets here despite their trailing V; their correction twins end in
        ' VV.
        Dim SAMKbk As Double
        Dim PerioA As Double
        Dim PerioB As Double
        Dim SAMK As Double
        Dim YrkesSkade As Double
        Dim Krigspensjon As Double
        Dim IB As Double
        Dim Kreft As Double
        Dim BittAV As Double
        Dim BittBV As Double
        Dim BittCV As Double
        Dim BittDV As Double
        Dim BittEV As Double
        Dim BittF As Double
        Dim TUF As Double
        Dim LKGSpalte As Double
        Dim TannskadeB As Double
        Dim Attrisjon As Double
        Dim Hypo As Double
        Dim Allergi As Double
        Dim TannskadeA As Double
        Dim MEvne As Double
        Dim ErklYrkesskade As Double
        Dim RøntgenLege As Double
        Dim Tanntap As Double

        Dim SAMKbkV As Double
        Dim PerioAV As Double
        Dim PerioBV As Double
        Dim SAMKV As Double
        Dim YrkesSkadeV As Double
        Dim KrigspensjonV As Double
        Dim IBV As Double
        Dim KreftV As Double
        Dim BittAVV As Double
        Dim BittBVV As Double
        Dim BittCVV As Double
        Dim BittDVV As Double
        Dim BittEVV As Double
        Dim BittFV As Double
        Dim TUFV As Double
        Dim LKGSpalteV As Double
        Dim TannskadeBV As Double
        Dim AttrisjonV As Double
        Dim HypoV As Double
        Dim AllergiV As Double
        Dim TannskadeAV As Double
        Dim MEvneV As Double
        Dim ErklYrkesskadeV As Double
        Dim RøntgenLegeV As Double
        Dim TanntapV As Double

        ' Frikort takes PerioA, PerioB, SAMK and BittF rows that carry a PasFrikortDato, instead
        ' of their own buckets.
        Dim Frikort As Double
        Dim FrikortV As Double

        ' True when the current row has not been rolled back; only such rows are totalled or
        ' counted.
        Dim logSamV As Boolean
        Dim FaktType As Object

        Dim FaktArkRpt As rptNoTSamleregning17

        ' The whole data gathering runs only for a real invoice. With FaktID = 0, every total
        ' stays 0, FormertAv stays empty and WkrPrint is not switched, giving a blank form.
        If FaktID > 0 Then
            rsFakt = New ADODB.Recordset
            ' Finds the invoice header row (Kode 22000), whose BID and RID identify the provider
            ' context to load.
            rsFakt.Open("SELECT BID, RID, Dato FROM Journal WHERE Kode = 22000 AND FaktID = " & FaktID, UpgradeSupport.AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
            If Not rsFakt.EOF Then
                WID = DataKonv.IkkeNullTall(rsFakt.Fields("BID").Value)
                CID = DataKonv.IkkeNullTall(rsFakt.Fields("RID").Value)
                rsJourn = New ADODB.Recordset
                ' Self-join on TVRID collects the journal lines behind the invoice, sorted by Dato
                ' then BehDato, so the first and last rows bound the treatment period.
                rsJourn.Open("SELECT JLinje.Dato, JLinje.BehDato FROM Journal FaktLinje INNER JOIN Journal JLinje ON FaktLinje.TVRID = JLinje.TVRID WHERE (FaktLinje.FaktID = " & FaktID & ") ORDER BY JLinje.Dato, JLinje.BehDato", UpgradeSupport.AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
                If Not rsJourn.EOF Then
                    ' BehDato is preferred and Dato is the fallback at each end. Example: first
                    ' line BehDato 3 Jan, last line with no BehDato but Dato 20 Jan gives the two
                    ' short dates joined by " - ".
                    If IsDate(rsJourn.Fields("BehDato").Value) Then
                        Periode = Format(BStr(rsJourn.Fields("BehDato").Value), "Short Date")
                    Else
                        Periode = Format(BStr(rsJourn.Fields("Dato").Value), "Short Date")
                    End If
                    ' With a single journal line, first and last are the same row, so the period
                    ' shows the same date twice.
                    rsJourn.MoveLast()
                    If IsDate(rsJourn.Fields("BehDato").Value) Then
                        Periode = Periode & " - " & Format(BStr(rsJourn.Fields("BehDato").Value), "Short Date")
                    Else
                        Periode = Periode & " - " & Format(BStr(rsJourn.Fields("Dato").Value), "Short Date")
                    End If
                    rsJourn.Close()
                Else
                    ' With no journal lines, the period falls back to the header row's date as
                    ' two-digit month followed by two-digit year with no separator.
                    Periode = VB6.Format(rsFakt.Fields("Dato").Value, "mmyy")
                    rsJourn.Close()
                End If
            Else
                ' Without a header row, the session's current provider pair and today's month-year
                ' are used instead.
                WID = UpgradeSupport.pubWID
                CID = UpgradeSupport.pubCID
                Periode = VB6.Format(Date.Today, "mmyy")
            End If
            rsFakt.Close()
            rsFakt = Nothing
            ' This must run before any WkrPrint field is read below. It changes shared state,
            ' which the exit paths undo.
            WkrPrint.IniWorker(WID, CID)

            rsFakt = New ADODB.Recordset
            ' Pulls every line of the invoice except the header code, with its refund type,
            ' free-card date and orthodontic refund class. Sorting by RegningType then
            ' RefusjonOrto does not affect the totals.
            rsFakt.Open("SELECT TKassen.RegningType, TKassen.PasFrikortDato, TKassen.RefusjonOrto, Journal.*  FROM TKassen LEFT JOIN Journal ON Journal.TVRID = TKassen.ID WHERE FaktID = " & FaktID & " AND Kode NOT IN (22000) ORDER BY RegningType, RefusjonOrto", UpgradeSupport.AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
            While Not rsFakt.EOF
                ' Rows that RolledBackRecord reports as rolled back are skipped entirely: they add
                ' to no bucket, no sum and no attachment count.
                If RolledBackRecord(rsFakt.Fields("ID").Value, Nothing) = True Then
                    logSamV = False
                Else
                    logSamV = True
                End If
                If logSamV = True Then
                    FaktType = rsFakt.Fields("Regningtype").Value
                    ' These four types are diverted to Frikort whenever PasFrikortDato is
                    ' non-empty. Example: a PerioA row with Hon 500 and a free-card date adds 500
                    ' to Frikort and nothing to PerioA.
                    If FaktType = OpusNRefType15.PerioA OrElse FaktType = OpusNRefType15.PerioB OrElse FaktType = OpusNRefType15.SAMK OrElse FaktType = OpusNRefType15.BittF Then
                        If BStr(rsFakt.Fields("PasFrikortDato").Value) <> "" Then
                            Frikort = Frikort + DataKonv.IkkeNullTall(rsFakt.Fields("Hon").Value)
                            If intReg = True Then FrikortV = FrikortV + DataKonv.IkkeNullTall(rsFakt.Fields("Hon").Value)
                        Else
                            Select Case rsFakt.Fields("Regningtype").Value
                                Case OpusNRefType15.PerioA
                                    PerioA = PerioA + DataKonv.IkkeNullTall(rsFakt.Fields("Hon").Value)
                                    If intReg = True Then PerioAV = PerioAV - DataKonv.IkkeNullTall(rsFakt.Fields("Hon").Value)
                                Case OpusNRefType15.PerioB
                                    PerioB = PerioB + DataKonv.IkkeNullTall(rsFakt.Fields("Hon").Value)
                                    If intReg = True Then PerioBV = PerioBV - DataKonv.IkkeNullTall(rsFakt.Fields("Hon").Value)
                                Case OpusNRefType15.SAMK
                                    SAMK = SAMK + DataKonv.IkkeNullTall(rsFakt.Fields("Hon").Value)
                                    If intReg = True Then SAMKV = SAMKV - DataKonv.IkkeNullTall(rsFakt.Fields("Hon").Value)
                                Case OpusNRefType15.BittF
                                    BittF = BittF + DataKonv.IkkeNullTall(rsFakt.Fields("Hon").Value)
                                    If intReg = True Then BittFV = BittFV - DataKonv.IkkeNullTall(rsFakt.Fields("Hon").Value)
                            End Select
                        End If
                    ElseIf FaktType = OpusNRefType15.sMT Then
                        ' Rows of type sMT are totalled in SAMKbk, which fills row 2 of the form.
                        SAMKbk = SAMKbk + DataKonv.IkkeNullTall(rsFakt.Fields("Hon").Value)
                        If intReg = True Then SAMKbkV = SAMKbkV - DataKonv.IkkeNullTall(rsFakt.Fields("Hon").Value)
                    ElseIf FaktType = OpusNRefType15.YrkesSkade Then
                        YrkesSkade = YrkesSkade + DataKonv.IkkeNullTall(rsFakt.Fields("Hon").Value)
                        If intReg = True Then YrkesSkadeV = YrkesSkadeV - DataKonv.IkkeNullTall(rsFakt.Fields("Hon").Value)
                    ElseIf FaktType = OpusNRefType15.Krigspensjon Then
                        Krigspensjon = Krigspensjon + DataKonv.IkkeNullTall(rsFakt.Fields("Hon").Value)
                        If intReg = True Then KrigspensjonV = KrigspensjonV - DataKonv.IkkeNullTall(rsFakt.Fields("Hon").Value)
                    ElseIf FaktType = OpusNRefType15.IB Then
                        IB = IB + DataKonv.IkkeNullTall(rsFakt.Fields("Hon").Value)
                        If intReg = True Then IBV = IBV - DataKonv.IkkeNullTall(rsFakt.Fields("Hon").Value)
                    ElseIf FaktType = OpusNRefType15.Kreft Then
                        Kreft = Kreft + DataKonv.IkkeNullTall(rsFakt.Fields("Hon").Value)
                        If intReg = True Then KreftV = KreftV - DataKonv.IkkeNullTall(rsFakt.Fields("Hon").Value)
                    ElseIf FaktType = OpusNRefType15.Bitt Then
                        ' Bitt rows are split by RefusjonOrto: 1→BittAV, 2→BittDV, 3→BittBV,
                        ' 4→BittEV, 5→BittCV. Any other value, including a null read as 0, lands
                        ' in no bucket but is still added to the grand total and the count below.
                        Select Case DataKonv.IkkeNullTall(rsFakt.Fields("RefusjonOrto").Value)
                            Case 3
                                BittBV = BittBV + DataKonv.IkkeNullTall(rsFakt.Fields("Hon").Value)
                                If intReg = True Then BittBVV = BittBVV - DataKonv.IkkeNullTall(rsFakt.Fields("Hon").Value)
                            Case 5
                                BittCV = BittCV + DataKonv.IkkeNullTall(rsFakt.Fields("Hon").Value)
                                If intReg = True Then BittCVV = BittCVV - DataKonv.IkkeNullTall(rsFakt.Fields("Hon").Value)
                            Case 2
                                BittDV = BittDV + DataKonv.IkkeNullTall(rsFakt.Fields("Hon").Value)
                                If intReg = True Then BittDVV = BittDVV - DataKonv.IkkeNullTall(rsFakt.Fields("Hon").Value)
                            Case 4
                                BittEV = BittEV + DataKonv.IkkeNullTall(rsFakt.Fields("Hon").Value)
                                If intReg = True Then BittEVV = BittEVV - DataKonv.IkkeNullTall(rsFakt.Fields("Hon").Value)
                            Case 1
                                BittAV = BittAV + DataKonv.IkkeNullTall(rsFakt.Fields("Hon").Value)
                                If intReg = True Then BittAVV = BittAVV - DataKonv.IkkeNullTall(rsFakt.Fields("Hon").Value)
                        End Select
                    ElseIf FaktType = OpusNRefType15.TUF Then
                        TUF = TUF + DataKonv.IkkeNullTall(rsFakt.Fields("Hon").Value)
                        If intReg = True Then TUFV = TUFV - DataKonv.IkkeNullTall(rsFakt.Fields("Hon").Value)
                    ElseIf FaktType = OpusNRefType15.LKGSpalte Then
                        LKGSpalte = LKGSpalte + DataKonv.IkkeNullTall(rsFakt.Fields("Hon").Value)
                        If intReg = True Then LKGSpalteV = LKGSpalteV - DataKonv.IkkeNullTall(rsFakt.Fields("Hon").Value)
                    ElseIf FaktType = OpusNRefType15.TannskadeB Then
                        TannskadeB = TannskadeB + DataKonv.IkkeNullTall(rsFakt.Fields("Hon").Value)
                        If intReg = True Then TannskadeBV = TannskadeBV - DataKonv.IkkeNullTall(rsFakt.Fields("Hon").Value)
                    ElseIf FaktType = OpusNRefType15.Attrisjon Then
                        Attrisjon = Attrisjon + DataKonv.IkkeNullTall(rsFakt.Fields("Hon").Value)
                        If intReg = True Then AttrisjonV = AttrisjonV - DataKonv.IkkeNullTall(rsFakt.Fields("Hon").Value)
                    ElseIf FaktType = OpusNRefType15.Hypo Then
                        Hypo = Hypo + DataKonv.IkkeNullTall(rsFakt.Fields("Hon").Value)
                        If intReg = True Then HypoV = HypoV - DataKonv.IkkeNullTall(rsFakt.Fields("Hon").Value)
                    ElseIf FaktType = OpusNRefType15.Allergi Then
                        Allergi = Allergi + DataKonv.IkkeNullTall(rsFakt.Fields("Hon").Value)
                        If intReg = True Then AllergiV = AllergiV - DataKonv.IkkeNullTall(rsFakt.Fields("Hon").Value)
                    ElseIf FaktType = OpusNRefType15.TannskadeA Then
                        TannskadeA = TannskadeA + DataKonv.IkkeNullTall(rsFakt.Fields("Hon").Value)
                        If intReg = True Then TannskadeAV = TannskadeAV - DataKonv.IkkeNullTall(rsFakt.Fields("Hon").Value)
                    ElseIf FaktType = OpusNRefType15.MEvne Then
                        MEvne = MEvne + DataKonv.IkkeNullTall(rsFakt.Fields("Hon").Value)
                        If intReg = True Then MEvneV = MEvneV - DataKonv.IkkeNullTall(rsFakt.Fields("Hon").Value)
                    ElseIf FaktType = OpusNRefType15.ErklYrkesskade Then
                        ErklYrkesskade = ErklYrkesskade + DataKonv.IkkeNullTall(rsFakt.Fields("Hon").Value)
                        If intReg = True Then ErklYrkesskadeV = ErklYrkesskadeV - DataKonv.IkkeNullTall(rsFakt.Fields("Hon").Value)
                    ElseIf FaktType = OpusNRefType15.RøntgenLege Then
                        RøntgenLege = RøntgenLege + DataKonv.IkkeNullTall(rsFakt.Fields("Hon").Value)
                        If intReg = True Then RøntgenLegeV = RøntgenLegeV - DataKonv.IkkeNullTall(rsFakt.Fields("Hon").Value)
                    ElseIf FaktType = OpusNRefType15.Tanntap Then
                        Tanntap = Tanntap + BNum(rsFakt.Fields("Hon").Value)
                        If intReg = True Then TanntapV = TanntapV - BNum(rsFakt.Fields("Hon").Value)
                    End If
                    ' intReg starts False and nothing in this function sets it. So every counted
                    ' row adds to RegType17Sum and lngAntV, and none of the correction branches
                    ' above run.
                    If intReg = False Then
                        RegType17Sum = RegType17Sum + DataKonv.IkkeNullTall(rsFakt.Fields("Hon").Value)
                        ' lngAntV counts the lines behind the claim. It drives both the attachment
                        ' label and the decision whether the form gets filled.
                        lngAntV = lngAntV + 1
                    End If
                End If
                rsFakt.MoveNext()
            End While
            rsFakt.Close()
            rsFakt = Nothing

            ' Betaling.No for this invoice becomes the form's ID, file-name suffix and bookmark
            ' text. An empty string is used when the query yields nothing.
            FormertAv = DataKonv.IkkeNull(modODBC.sqlGet("SELECT [No] FROM Betaling WHERE ID = " & FaktID, True, Nothing))
        End If

        ' The report is built for the given insurance system before any label is set.
        FaktArkRpt = New rptNoTSamleregning17(_InsuranceSystem)

        With FaktArkRpt

            .Document.Name = "Samleregning NAV 05-06.22"

            ' Fills the form either as a blank template (FaktID = 0) or for an invoice with at
            ' least one counted line. An invoice whose lines were all rolled back or absent skips
            ' everything and returns the empty report.
            If FaktID = 0 Or (FaktID > 0 And lngAntV > 0) Then
                If FaktID > 0 Then
                    .ID = FormertAv
                    .lblProviderName.Text = WkrPrint.WkrFullName
                    .lblProviderAddress.Text = WkrPrint.Adr1 & " " & WkrPrint.Adr2
                    .lblProviderPostCodeOffice.Text = WkrPrint.PostNo & " " & WkrPrint.PostAdr
                    ' objNet.Utg1 selects the identifier: 1 gives birth date as ddMMyy followed by
                    ' the personal number, 2 gives the organisation number, and any other value
                    ' leaves the label blank.
                    If objNet.Utg1 = 1 Then
                        .lblProviderSSN.Text = Format(WkrPrint.WkrFDato, "ddMMyy") & WkrPrint.WkrPersNr
                    ElseIf objNet.Utg1 = 2 Then
                        .lblProviderSSN.Text = WkrPrint.OrgNo
                    End If

                    .lblPeriod.Text = Periode

                    .lblHPRdata.Text = WkrPrint.ProviderID
                End If
                ' Left blank for the FaktID = 0 template, since the count is then 0.
                If lngAntV > 0 Then .lblAttachmentCount.Text = lngAntV

                ' Each total is written only when non-zero, so empty rows stay blank on the form.
                ' Val turns the Double into its string form and parses it back, giving the same
                ' number to display.
                If Val(Frikort) <> 0 Then .lblAmount1.Text = Val(Frikort)
                If Val(FrikortV) <> 0 Then .lblCorr1.Text = Val(FrikortV)
                If Val(SAMKbk) <> 0 Then .lblAmount2.Text = Val(SAMKbk)
                If Val(SAMKbkV) <> 0 Then .lblCorr2.Text = Val(SAMKbkV)
                If Val(LKGSpalte) <> 0 Then .lblAmount3.Text = Val(LKGSpalte)
                If Val(LKGSpalteV) <> 0 Then .lblCorr3.Text = Val(LKGSpalteV)
                If Val(Kreft) <> 0 Then .lblAmount4.Text = Val(Kreft)
                If Val(KreftV) <> 0 Then .lblCorr4.Text = Val(KreftV)
                If Val(IB) <> 0 Then .lblAmount5.Text = Val(IB)
                If Val(IBV) <> 0 Then .lblCorr5.Text = Val(IBV)
                If Val(SAMK) <> 0 Then .lblAmount6.Text = Val(SAMK)
                If Val(SAMKV) <> 0 Then .lblCorr6.Text = Val(SAMKV)
                If Val(PerioA) <> 0 Then .lblAmount7.Text = Val(PerioA)
                If Val(PerioAV) <> 0 Then .lblCorr7.Text = Val(PerioAV)
                If Val(PerioB) <> 0 Then .lblAmount8.Text = Val(PerioB)
                If Val(PerioBV) <> 0 Then .lblCorr8.Text = Val(PerioBV)
                If Val(TUF) <> 0 Then .lblAmount9.Text = Val(TUF)
                If Val(TUFV) <> 0 Then .lblCorr9.Text = Val(TUFV)
                If Val(BittF) <> 0 Then .lblAmount10.Text = Val(BittF)
                If Val(BittFV) <> 0 Then .lblCorr10.Text = Val(BittFV)
                ' Form rows 11 to 15 take the Bitt buckets in RefusjonOrto order 3, 5, 2, 4, 1,
                ' matching the mapping in the Bitt case above.
                If Val(BittBV) <> 0 Then .lblAmount11.Text = Val(BittBV)
                If Val(BittBVV) <> 0 Then .lblCorr11.Text = Val(BittBVV)
                If Val(BittCV) <> 0 Then .lblAmount12.Text = Val(BittCV)
                If Val(BittCVV) <> 0 Then .lblCorr12.Text = Val(BittCVV)
                If Val(BittDV) <> 0 Then .lblAmount13.Text = Val(BittDV)
                If Val(BittDVV) <> 0 Then .lblCorr13.Text = Val(BittDVV)
                If Val(BittEV) <> 0 Then .lblAmount14.Text = Val(BittEV)
                If Val(BittEVV) <> 0 Then .lblCorr14.Text = Val(BittEVV)
                If Val(BittAV) <> 0 Then .lblAmount15.Text = Val(BittAV)
                If Val(BittAVV) <> 0 Then .lblCorr15.Text = Val(BittAVV)
                If Val(Attrisjon) <> 0 Then .lblAmount16.Text = Val(Attrisjon)
                If Val(AttrisjonV) <> 0 Then .lblCorr16.Text = Val(AttrisjonV)
                If Val(Hypo) <> 0 Then .lblAmount17.Text = Val(Hypo)
                If Val(HypoV) <> 0 Then .lblCorr17.Text = Val(HypoV)
                If Val(Allergi) <> 0 Then .lblAmount18.Text = Val(Allergi)
                If Val(AllergiV) <> 0 Then .lblCorr18.Text = Val(AllergiV)
                If Val(YrkesSkade) <> 0 Then .lblAmount19.Text = Val(YrkesSkade)
                If Val(YrkesSkadeV) <> 0 Then .lblCorr19.Text = Val(YrkesSkadeV)
                If Val(TannskadeA) <> 0 Then .lblAmount20.Text = Val(TannskadeA)
                If Val(TannskadeAV) <> 0 Then .lblCorr20.Text = Val(TannskadeAV)
                If Val(TannskadeB) <> 0 Then .lblAmount21.Text = Val(TannskadeB)
                If Val(TannskadeBV) <> 0 Then .lblCorr21.Text = Val(TannskadeBV)
                If Val(MEvne) <> 0 Then .lblAmount22.Text = Val(MEvne)
                If Val(MEvneV) <> 0 Then .lblCorr22.Text = Val(MEvneV)
                If Val(Krigspensjon) <> 0 Then .lblAmount23.Text = Val(Krigspensjon)
                If Val(KrigspensjonV) <> 0 Then .lblCorr23.Text = Val(KrigspensjonV)
                If Val(ErklYrkesskade) <> 0 Then .lblAmount24.Text = Val(ErklYrkesskade)
                If Val(ErklYrkesskadeV) <> 0 Then .lblCorr24.Text = Val(ErklYrkesskadeV)
                If Val(RøntgenLege) <> 0 Then .lblAmount25.Text = Val(RøntgenLege)
                If Val(RøntgenLegeV) <> 0 Then .lblCorr25.Text = Val(RøntgenLegeV)
                If Val(Tanntap) <> 0 Then .lblAmount26.Text = Val(Tanntap)
                If Val(TanntapV) <> 0 Then .lblCorr26.Text = Val(TanntapV)
                ' The sum label shows the grand total of all counted rows, which can exceed the
                ' sum of the visible rows when some rows matched no bucket.
                If Val(RegType17Sum) <> 0 Then .lblSumAmount.Text = Val(RegType17Sum)

                If FaktID > 0 Then
                    .lblProviderAccount.Text = WkrPrint.KtoNr
                    If WkrPrint.PostNo <> "" Then
                        ' Looks up the municipality name for the provider's postcode, doubling
                        ' single quotes so a quote in PostNo cannot break the SQL literal. An
                        ' unknown postcode leaves an empty name.
                        Dim rPC As String = DataKonv.IkkeNull(modODBC.sqlGet("SELECT KommuneNavn FROM Postadresseregister WHERE postnr = '" & Replace(WkrPrint.PostNo, "'", "''") & "'", True, Nothing))
                        .lblProviderTaxMunicipality.Text = rPC
                    End If
                End If
                ' Set even for the blank template, where it reads just "ID: ".
                .lblID.Text = "ID: " & FormertAv
                ' The Detail section's Tag carries the grand total as text, e.g. ", kr 1250" for
                ' RegType17Sum = 1250.
                CType(FaktArkRpt.Detail, DataDynamics.ActiveReports.Section).Tag = ", kr " & RegType17Sum

                ' Bookmark uses the invoice ID so the page can be found by ID in the report's
                ' table of contents.
                CType(FaktArkRpt.Detail, DataDynamics.ActiveReports.Section).AddBookmark(FormertAv)

                ' The report must be run before it is returned or printed. DoEvents lets the UI
                ' process pending messages after the run.
                FaktArkRpt.Run()
                Application.DoEvents()

                SkrivNoSamleregning17 = FaktArkRpt

                If PrintRpt = True Then
                    ' The file name combines the form code with the invoice ID; the print type is
                    ' passed as a fixed enum value.
                    OPUS.UI.General.PrintUI.PrintReport(FaktArkRpt, "NAV05-06.22_ID" & FormertAv, CType(7000, OPUS.UI.General.PrintType))
                End If
            End If
        End With

        ' Only the local reference is cleared; the caller still holds the report through the
        ' function result.
        FaktArkRpt = Nothing

        Application.DoEvents()
        ' Restores the session's own provider context that IniWorker replaced earlier.
        WkrPrint.IniWorker(pubWID, pubCID)

        Exit Function
Feil:
        ' Shows the error under this function's name, then clears the current error state so the
        ' restoring call below runs under Resume Next. The result is whatever the function held
        ' when the error struck.
        ErrMod.VisErr("Norsk.SkrivNoSamleregning17")
        Err.Clear()
        On Error GoTo -1
        On Error Resume Next
        WkrPrint.IniWorker(pubWID, pubCID)
    End Function
End Module
