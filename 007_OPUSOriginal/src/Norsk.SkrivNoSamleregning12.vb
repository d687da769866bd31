' Builds the printed collective bill form for one bill, identified by FaktID, and returns it as an
' ActiveReports report. The journal row with Kode 22000 supplies the provider (BID, RID) and a
' fallback date, and the linked journal lines give the period text. The function points the shared
' WkrPrint object at that provider. It then sums the Hon of every journal row that is not rolled
' back into 25 amount slots chosen by RegningType, and for Bitt also by RefusjonOrto. The slots
' fill the labels of rptNoTSamleregning09, which is run and optionally printed. WkrPrint is set
' back to pubWID and pubCID on both the normal and the error path.
Option Strict Off
Option Explicit On

Imports System.IO.StringWriter
Imports ADODB
Imports DataDynamics.ActiveReports
Imports DataDynamics.ActiveReports.Document
Imports OPUS.UI.General

Imports Opus.kvitteringsutskrift
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Public Module Norsk

#Region "Report Functions"

#End Region


    ''' <summary>
    ''' Returns the run report, or the blank report created at the start when the form is not
    ''' filled. That happens for a negative FaktID, or for a positive FaktID with no counted journal
    ''' rows. With FaktID 0 it returns an empty form that has no provider data or amounts. PrintRpt
    ''' only decides whether the finished report is also sent to the printer.
    ''' </summary>
    Function SkrivNoSamleregning12(ByVal FaktID As Long, ByVal PrintRpt As Boolean, ByVal _InsuranceSystem As OpusNInsuranceSystem, Optional ByVal TOCnode As String = "") As DataDynamics.ActiveReports.ActiveReport
        On Error GoTo ErrorHandler

        ' Starts as a new, never-run report, so every return path, including the error handler,
        ' hands back an object rather than Nothing.
        Dim rpt As New DataDynamics.ActiveReports.ActiveReport
        Dim rsJournal As ADODB.Recordset
        Dim rsJLinje As ADODB.Recordset
        Dim noStr As String
        Dim tmpPeriod As String = ""
        Dim tmpID As String = ""
        Dim BID As Long
        Dim RID As Long
        Dim _RegningType As Object
        Dim _RefusjonOrto As Double
        Dim _bTmp As Boolean
        Dim _bKorreksjon As Boolean
        Dim SumAmount As Double
        Dim AntallVedlegg As Long
        ' In VB.NET the trailing As Double types every name in the list, so all Amount and Corr
        ' slots are Doubles starting at zero. Slot N always ends up in lblAmountN or lblCorrN.
        Dim Amount1, Amount2, Amount3, Amount4, Amount5, Amount6, Amount7, Amount8, Amount9, Amount10, Amount11, Amount12, Amount13 As Double
        Dim Amount14, Amount15, Amount16, Amount17, Amount18, Amount19, Amount20, Amount21, Amount22, Amount23, Amount24, Amount25 As Double
        Dim Corr1, Corr2, Corr3, Corr4, Corr5, Corr6, Corr7, Corr8, Corr9, Corr10, Corr11, Corr12, Corr13 As Double
        Dim Corr14, Corr15, Corr16, Corr17, Corr18, Corr19, Corr20, Corr21, Corr22, Corr23, Corr24, Corr25 As Double

        ' A FaktID of zero or less skips all database work, leaving tmpID and tmpPeriod empty and
        ' every total at zero.
        If FaktID > 0 Then
            rsJournal = New ADODB.Recordset
            ' Only the first Kode 22000 row for the bill is read. Its BID and RID pick the
            ' provider and its Dato is the period fallback.
            rsJournal.Open("SELECT BID, RID, Dato FROM Journal WHERE Kode = 22000 AND FaktID = " & FaktID, AdoCon, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
            If Not rsJournal.EOF Then
                BID = IkkeNullTall(rsJournal.Fields("BID").Value)
                RID = IkkeNullTall(rsJournal.Fields("RID").Value)

                rsJLinje = New ADODB.Recordset
                ' Self-join on TVRID: each journal row of this bill is matched to every journal
                ' row sharing its TVRID. The ordering by Dato then BehDato makes the first row the
                ' earliest and the last row the latest, which gives the two ends of the period.
                rsJLinje.Open("SELECT JLinje.Dato, JLinje.BehDato " & _
                              "FROM Journal FaktLinje INNER JOIN Journal JLinje ON FaktLinje.TVRID = JLinje.TVRID " & _
                              "WHERE (FaktLinje.FaktID = " & FaktID & ") " & _
                              "ORDER BY JLinje.Dato, JLinje.BehDato", AdoCon, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
                If Not rsJLinje.EOF Then
                    ' BehDato is preferred whenever it holds a date, otherwise Dato is used. Each
                    ' end is formatted with the current culture's short date pattern.
                    If IsDate(rsJLinje.Fields("BehDato").Value) Then
                        tmpPeriod = Format(BStr(rsJLinje.Fields("BehDato").Value), "Short Date")
                    Else
                        tmpPeriod = Format(BStr(rsJLinje.Fields("Dato").Value), "Short Date")
                    End If

                    ' MoveLast needs a cursor that can move to the end, which the keyset cursor
                    ' gives. With only one matching row, both halves of the period show the same
                    ' date.
                    rsJLinje.MoveLast()
                    If IsDate(rsJLinje.Fields("BehDato").Value) Then
                        tmpPeriod = tmpPeriod & " - " & Format(BStr(rsJLinje.Fields("BehDato").Value), "Short Date")
                    Else
                        tmpPeriod = tmpPeriod & " - " & Format(BStr(rsJLinje.Fields("Dato").Value), "Short Date")
                    End If

                    rsJLinje.Close()
                Else
                    ' With no linked lines the period is four digits from the Kode 22000 row's
                    ' Dato, two for the month and two for the year, and not a date range.
                    tmpPeriod = VB6.Format(rsJournal.Fields("Dato").Value, "mmyy")
                    rsJLinje.Close()
                End If
            Else
                ' Without a Kode 22000 row, the provider is the current pubWID/pubCID pair and the
                ' period is this month in the same four-digit form.
                BID = pubWID
                RID = pubCID
                tmpPeriod = VB6.Format(Date.Today, "mmyy")
            End If

            ' Closed before the variable is reused for the amount query below.
            rsJournal.Close()
            rsJournal = Nothing

            ' The provider fields read from WkrPrint further down depend on this call. The same call
            ' with pubWID and pubCID comes before the normal return.
            WkrPrint.IniWorker(BID, RID)

            rsJournal = New ADODB.Recordset
            ' TKassen supplies RegningType, PasFrikortDato and RefusjonOrto for each journal row
            ' of the bill. The Kode 22000 row is excluded so it is never summed or counted. The
            ' ordering only affects the order rows are visited, not any total.
            rsJournal.Open("SELECT TKassen.RegningType, TKassen.PasFrikortDato, TKassen.RefusjonOrto, Journal.*  FROM TKassen LEFT JOIN Journal ON Journal.TVRID = TKassen.ID " & _
                    "WHERE FaktID = " & FaktID & " AND Kode NOT IN (22000) ORDER BY RegningType, RefusjonOrto", AdoCon, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
            Do While Not rsJournal.EOF
                ' Rows that JOURNAL1.RolledBackRecord reports as rolled back are skipped
                ' completely: they add to no slot, to SumAmount or to AntallVedlegg.
                If JOURNAL1.RolledBackRecord(rsJournal.Fields("ID").Value, Nothing) Then
                    _bTmp = False
                Else
                    _bTmp = True
                End If

                If _bTmp = True Then
                    ' Held as Object, so the comparisons below against the OpusNRefType09 members
                    ' are late-bound under Option Strict Off.
                    _RegningType = rsJournal.Fields("Regningtype").Value
                    ' PerioA, PerioB, SAMK and BittF share one rule. A non-empty PasFrikortDato
                    ' sends Hon to slot 1 whatever the type. Otherwise the type picks slot 7, 8, 6
                    ' or 10.
                    If _RegningType = Norsk.OpusNRefType09.PerioA OrElse _RegningType = Norsk.OpusNRefType09.PerioB OrElse _RegningType = Norsk.OpusNRefType09.SAMK OrElse _RegningType = Norsk.OpusNRefType09.BittF Then
                        If BStr(rsJournal.Fields("PasFrikortDato").Value) <> "" Then
                            Amount1 += IkkeNullTall(rsJournal.Fields("Hon").Value)
                            If _bKorreksjon = True Then
                                Corr1 += IkkeNullTall(rsJournal.Fields("Hon").Value)
                            End If
                        Else
                            ' Reached only for the four types tested above, so no Case Else is
                            ' needed to keep the sums complete for them.
                            Select Case rsJournal.Fields("Regningtype").Value
                                Case Norsk.OpusNRefType09.PerioA
                                    Amount7 += IkkeNullTall(rsJournal.Fields("Hon").Value)
                                    If _bKorreksjon = True Then
                                        Corr7 -= IkkeNullTall(rsJournal.Fields("Hon").Value)
                                    End If
                                Case Norsk.OpusNRefType09.PerioB
                                    Amount8 += IkkeNullTall(rsJournal.Fields("Hon").Value)
                                    If _bKorreksjon = True Then
                                        Corr8 -= IkkeNullTall(rsJournal.Fields("Hon").Value)
                                    End If
                                Case Norsk.OpusNRefType09.SAMK
                                    Amount6 += IkkeNullTall(rsJournal.Fields("Hon").Value)
                                    If _bKorreksjon = True Then
                                        Corr6 -= IkkeNullTall(rsJournal.Fields("Hon").Value)
                                    End If
                                Case Norsk.OpusNRefType09.BittF
                                    Amount10 += IkkeNullTall(rsJournal.Fields("Hon").Value)
                                    If _bKorreksjon = True Then
                                        Corr10 -= IkkeNullTall(rsJournal.Fields("Hon").Value)
                                    End If
                            End Select
                        End If
                    ElseIf _RegningType = Norsk.OpusNRefType09.SMT Then
                        Amount2 += IkkeNullTall(rsJournal.Fields("Hon").Value)
                        If _bKorreksjon = True Then
                            Corr2 -= IkkeNullTall(rsJournal.Fields("Hon").Value)
                        End If
                    ElseIf _RegningType = Norsk.OpusNRefType09.Yrkesskade Then
                        Amount19 += IkkeNullTall(rsJournal.Fields("Hon").Value)
                        If _bKorreksjon = True Then
                            Corr19 -= IkkeNullTall(rsJournal.Fields("Hon").Value)
                        End If
                    ElseIf _RegningType = Norsk.OpusNRefType09.Krigspensjon Then
                        Amount23 += IkkeNullTall(rsJournal.Fields("Hon").Value)
                        If _bKorreksjon = True Then
                            Corr23 -= IkkeNullTall(rsJournal.Fields("Hon").Value)
                        End If
                    ElseIf _RegningType = Norsk.OpusNRefType09.IB Then
                        Amount5 += IkkeNullTall(rsJournal.Fields("Hon").Value)
                        If _bKorreksjon = True Then
                            Corr5 -= IkkeNullTall(rsJournal.Fields("Hon").Value)
                        End If
                    ElseIf _RegningType = Norsk.OpusNRefType09.Kreft Then
                        Amount4 += IkkeNullTall(rsJournal.Fields("Hon").Value)
                        If _bKorreksjon = True Then
                            Corr4 -= IkkeNullTall(rsJournal.Fields("Hon").Value)
                        End If
                    ElseIf _RegningType = Norsk.OpusNRefType09.Bitt Then
                        ' Bitt rows are split by RefusjonOrto: 3 goes to slot 11, 5 to 12, 2 to
                        ' 13, 4 to 14 and 1 to 15. Any other value, including 0 read from an empty
                        ' field, puts Hon in no slot, but the row still counts toward SumAmount
                        ' and AntallVedlegg below. The same holds for any RegningType not matched
                        ' by this chain, so lblSumAmount can exceed the sum of the shown slots.
                        _RefusjonOrto = IkkeNullTall(rsJournal.Fields("RefusjonOrto").Value)
                        If _RefusjonOrto = 3 Then
                            Amount11 += IkkeNullTall(rsJournal.Fields("Hon").Value)
                            If _bKorreksjon = True Then
                                Corr11 -= IkkeNullTall(rsJournal.Fields("Hon").Value)
                            End If
                        ElseIf _RefusjonOrto = 5 Then
                            Amount12 += IkkeNullTall(rsJournal.Fields("Hon").Value)
                            If _bKorreksjon = True Then
                                Corr12 -= IkkeNullTall(rsJournal.Fields("Hon").Value)
                            End If
                        ElseIf _RefusjonOrto = 2 Then
                            Amount13 += IkkeNullTall(rsJournal.Fields("Hon").Value)
                            If _bKorreksjon = True Then
                                Corr13 -= IkkeNullTall(rsJournal.Fields("Hon").Value)
                            End If
                        ElseIf _RefusjonOrto = 4 Then
                            Amount14 += IkkeNullTall(rsJournal.Fields("Hon").Value)
                            If _bKorreksjon = True Then
                                Corr14 -= IkkeNullTall(rsJournal.Fields("Hon").Value)
                            End If
                        ElseIf _RefusjonOrto = 1 Then
                            Amount15 += IkkeNullTall(rsJournal.Fields("Hon").Value)
                            If _bKorreksjon = True Then
                                Corr15 -= IkkeNullTall(rsJournal.Fields("Hon").Value)
                            End If
                        End If
                    ElseIf _RegningType = Norsk.OpusNRefType09.TUF Then
                        Amount9 += IkkeNullTall(rsJournal.Fields("Hon").Value)
                        If _bKorreksjon = True Then
                            Corr9 -= IkkeNullTall(rsJournal.Fields("Hon").Value)
                        End If
                    ElseIf _RegningType = OpusNRefType09.LKGSpalte Then
                        Amount3 += IkkeNullTall(rsJournal.Fields("Hon").Value)
                        If _bKorreksjon = True Then
                            Corr3 -= IkkeNullTall(rsJournal.Fields("Hon").Value)
                        End If
                    ElseIf _RegningType = Norsk.OpusNRefType09.TannskadeB Then
                        Amount21 += IkkeNullTall(rsJournal.Fields("Hon").Value)
                        If _bKorreksjon = True Then
                            Corr21 -= IkkeNullTall(rsJournal.Fields("Hon").Value)
                        End If
                    ElseIf _RegningType = Norsk.OpusNRefType09.Attrisjon Then
                        Amount16 += IkkeNullTall(rsJournal.Fields("Hon").Value)
                        If _bKorreksjon = True Then
                            Corr16 -= IkkeNullTall(rsJournal.Fields("Hon").Value)
                        End If
                    ElseIf _RegningType = Norsk.OpusNRefType09.Hypo Then
                        Amount17 += IkkeNullTall(rsJournal.Fields("Hon").Value)
                        If _bKorreksjon = True Then
                            Corr17 -= IkkeNullTall(rsJournal.Fields("Hon").Value)
                        End If
                    ElseIf _RegningType = Norsk.OpusNRefType09.Allergi Then
                        Amount18 += IkkeNullTall(rsJournal.Fields("Hon").Value)
                        If _bKorreksjon = True Then
                            Corr18 -= IkkeNullTall(rsJournal.Fields("Hon").Value)
                        End If
                    ElseIf _RegningType = Norsk.OpusNRefType09.TannskadeA Then
                        Amount20 += IkkeNullTall(rsJournal.Fields("Hon").Value)
                        If _bKorreksjon = True Then
                            Corr20 -= IkkeNullTall(rsJournal.Fields("Hon").Value)
                        End If
                    ElseIf _RegningType = Norsk.OpusNRefType09.MEvne Then
                        Amount22 += IkkeNullTall(rsJournal.Fields("Hon").Value)
                        If _bKorreksjon = True Then
                            Corr22 -= IkkeNullTall(rsJournal.Fields("Hon").Value)
                        End If
                    ElseIf _RegningType = Norsk.OpusNRefType09.ErklYrkesskade Then
                        Amount24 += IkkeNullTall(rsJournal.Fields("Hon").Value)
                        If _bKorreksjon = True Then
                            Corr24 -= IkkeNullTall(rsJournal.Fields("Hon").Value)
                        End If
                    ElseIf _RegningType = Norsk.OpusNRefType09.RøntgenLege Then
                        Amount25 += IkkeNullTall(rsJournal.Fields("Hon").Value)
                        If _bKorreksjon = True Then
                            Corr25 -= IkkeNullTall(rsJournal.Fields("Hon").Value)
                        End If
                    End If


                    ' SumAmount and AntallVedlegg cover every counted row, whatever slot it
                    ' reached. Example: an SMT row of 300, a Kreft row of 450 and a rolled-back
                    ' row of 250 give Amount2 = 300, Amount4 = 450, SumAmount = 750 and
                    ' AntallVedlegg = 2.
                    If _bKorreksjon = False Then
                        SumAmount += IkkeNullTall(rsJournal.Fields("Hon").Value)
                        AntallVedlegg += 1
                    End If

                End If

                ' Sits outside the rolled-back test so skipped rows are also stepped past; without
                ' it the loop would never end.
                rsJournal.MoveNext()
            Loop

            rsJournal.Close()
            rsJournal = Nothing

            ' The bill number from Betaling becomes the printed ID, the bookmark text and part of
            ' the print job name.
            tmpID = DataKonv.IkkeNull(sqlGet("SELECT [No] FROM Betaling WHERE ID = " & FaktID, True, Nothing))
        End If

        ' Created for every call, but only run when the condition below holds; otherwise it is
        ' dropped unrun.
        Dim rpts As New rptNoTSamleregning09(_InsuranceSystem)
        With rpts
            .Document.Name = "Samleregning NAV 05-06.22"

            ' FaktID 0 always yields a blank form. A positive FaktID needs at least one counted
            ' row. A negative FaktID meets neither test, so nothing is run and the blank rpt is
            ' returned.
            If FaktID = 0 Or (FaktID > 0 And AntallVedlegg > 0) Then
                If FaktID > 0 Then
                    .ID = tmpID
                    ' These WkrPrint fields reflect the provider loaded by IniWorker(BID, RID)
                    ' earlier in this call.
                    .lblProviderName.Text = WkrPrint.WkrFullName
                    .lblProviderAddress.Text = WkrPrint.Adr1 & " " & WkrPrint.Adr2

                    .lblProviderPostCodeOffice.Text = WkrPrint.PostNo & " " & WkrPrint.PostAdr
                    ' objNet.Utg1 picks the provider identifier: 1 prints WkrFDato as ddMMyy
                    ' followed by WkrPersNr, and 2 prints OrgNo. Any other value leaves the label
                    ' as the report defines it.
                    If objNet.Utg1 = 1 Then
                        .lblProviderSSN.Text = Format(WkrPrint.WkrFDato, "ddMMyy") & WkrPrint.WkrPersNr
                    ElseIf objNet.Utg1 = 2 Then
                        .lblProviderSSN.Text = WkrPrint.OrgNo
                    End If

                    .lblPeriod.Text = tmpPeriod
                    .lblHPRdata.Text = WkrPrint.ProviderID
                End If

                ' The counted-row total appears as the attachment count, so rolled-back rows never
                ' raise it.
                If AntallVedlegg > 0 Then
                    .lblAttachmentCount.Text = CStr(AntallVedlegg)
                End If
                ' Each label is written only for a non-zero total, so empty slots keep the
                ' report's default text. CStr formats with the current culture, so a fractional
                ' amount shows the local decimal separator.
                If Val(Amount1) <> 0 Then
                    .lblAmount1.Text = CStr(Val(Amount1))
                End If
                If Val(Corr1) <> 0 Then
                    .lblCorr1.Text = CStr(Val(Corr1))
                End If
                If Val(Amount2) <> 0 Then
                    .lblAmount2.Text = CStr(Val(Amount2))
                End If
                If Val(Corr2) <> 0 Then
                    .lblCorr2.Text = CStr(Val(Corr2))
                End If
                If Val(Amount3) <> 0 Then
                    .lblAmount3.Text = CStr(Val(Amount3))
                End If
                If Val(Corr3) <> 0 Then
                    .lblCorr3.Text = CStr(Val(Corr3))
                End If
                If Val(Amount4) <> 0 Then
                    .lblAmount4.Text = CStr(Val(Amount4))
                End If
                If Val(Corr4) <> 0 Then
                    .lblCorr4.Text = CStr(Val(Corr4))
                End If
                If Val(Amount5) <> 0 Then
                    .lblAmount5.Text = CStr(Val(Amount5))
                End If
                If Val(Corr5) <> 0 Then
                    .lblCorr5.Text = CStr(Val(Corr5))
                End If
                If Val(Amount6) <> 0 Then
                    .lblAmount6.Text = CStr(Val(Amount6))
                End If
                If Val(Corr6) <> 0 Then
                    .lblCorr6.Text = CStr(Val(Corr6))
                End If
                If Val(Amount7) <> 0 Then
                    .lblAmount7.Text = CStr(Val(Amount7))
                End If
                If Val(Corr7) <> 0 Then
                    .lblCorr7.Text = CStr(Val(Corr7))
                End If
                If Val(Amount8) <> 0 Then
                    .lblAmount8.Text = CStr(Val(Amount8))
                End If
                If Val(Corr8) <> 0 Then
                    .lblCorr8.Text = CStr(Val(Corr8))
                End If
                If Val(Amount9) <> 0 Then
                    .lblAmount9.Text = CStr(Val(Amount9))
                End If
                If Val(Corr9) <> 0 Then
                    .lblCorr9.Text = CStr(Val(Corr9))
                End If
                If Val(Amount10) <> 0 Then
                    .lblAmount10.Text = CStr(Val(Amount10))
                End If
                If Val(Corr10) <> 0 Then
                    .lblCorr10.Text = CStr(Val(Corr10))
                End If
                If Val(Amount11) <> 0 Then
                    .lblAmount11.Text = CStr(Val(Amount11))
                End If
                If Val(Corr11) <> 0 Then
                    .lblCorr11.Text = CStr(Val(Corr11))
                End If
                If Val(Amount12) <> 0 Then
                    .lblAmount12.Text = CStr(Val(Amount12))
                End If
                If Val(Corr12) <> 0 Then
                    .lblCorr12.Text = CStr(Val(Corr12))
                End If
                If Val(Amount13) <> 0 Then
                    .lblAmount13.Text = CStr(Val(Amount13))
                End If
                If Val(Corr13) <> 0 Then
                    .lblCorr13.Text = CStr(Val(Corr13))
                End If
                If Val(Amount14) <> 0 Then
                    .lblAmount14.Text = CStr(Val(Amount14))
                End If
                If Val(Corr14) <> 0 Then
                    .lblCorr14.Text = CStr(Val(Corr14))
                End If
                If Val(Amount15) <> 0 Then
                    .lblAmount15.Text = CStr(Val(Amount15))
                End If
                If Val(Corr15) <> 0 Then
                    .lblCorr15.Text = CStr(Val(Corr15))
                End If
                If Val(Amount16) <> 0 Then
                    .lblAmount16.Text = CStr(Val(Amount16))
                End If
                If Val(Corr16) <> 0 Then
                    .lblCorr16.Text = CStr(Val(Corr16))
                End If
                If Val(Amount17) <> 0 Then
                    .lblAmount17.Text = CStr(Val(Amount17))
                End If
                If Val(Corr17) <> 0 Then
                    .lblCorr17.Text = CStr(Val(Corr17))
                End If
                If Val(Amount18) <> 0 Then
                    .lblAmount18.Text = CStr(Val(Amount18))
                End If
                If Val(Corr18) <> 0 Then
                    .lblCorr18.Text = CStr(Val(Corr18))
                End If
                If Val(Amount19) <> 0 Then
                    .lblAmount19.Text = CStr(Val(Amount19))
                End If
                If Val(Corr19) <> 0 Then
                    .lblCorr19.Text = CStr(Val(Corr19))
                End If
                If Val(Amount20) <> 0 Then
                    .lblAmount20.Text = CStr(Val(Amount20))
                End If
                If Val(Corr20) <> 0 Then
                    .lblCorr20.Text = CStr(Val(Corr20))
                End If
                If Val(Amount21) <> 0 Then
                    .lblAmount21.Text = CStr(Val(Amount21))
                End If
                If Val(Corr21) <> 0 Then
                    .lblCorr21.Text = CStr(Val(Corr21))
                End If
                If Val(Amount22) <> 0 Then
                    .lblAmount22.Text = CStr(Val(Amount22))
                End If
                If Val(Corr22) <> 0 Then
                    .lblCorr22.Text = CStr(Val(Corr22))
                End If
                If Val(Amount23) <> 0 Then
                    .lblAmount23.Text = CStr(Val(Amount23))
                End If
                If Val(Corr23) <> 0 Then
                    .lblCorr23.Text = CStr(Val(Corr23))
                End If
                If Val(Amount24) <> 0 Then
                    .lblAmount24.Text = CStr(Val(Amount24))
                End If
                If Val(Corr24) <> 0 Then
                    .lblCorr24.Text = CStr(Val(Corr24))
                End If
                If Val(Amount25) <> 0 Then
                    .lblAmount25.Text = CStr(Val(Amount25))
                End If
                If Val(Corr25) <> 0 Then
                    .lblCorr25.Text = CStr(Val(Corr25))
                End If
                ' The total of all counted rows, including those that fell into no slot.
                If Val(SumAmount) <> 0 Then
                    .lblSumAmount.Text = CStr(Val(SumAmount))
                End If

                ' Account and tax municipality are only filled for a real bill. The municipality
                ' name is looked up by postal code, with single quotes doubled inside the SQL
                ' literal, and is skipped when PostNo is empty.
                If FaktID > 0 Then
                    .lblProviderAccount.Text = WkrPrint.KtoNr
                    If WkrPrint.PostNo <> "" Then
                        noStr = DataKonv.IkkeNull(sqlGet("SELECT KommuneNavn FROM Postadresseregister WHERE postnr = '" & Replace(WkrPrint.PostNo, "'", "''") & "'", True, Nothing))
                        .lblProviderTaxMunicipality.Text = noStr
                    End If
                End If

                ' Printed for every filled form, so a FaktID 0 form shows the prefix with nothing
                ' after it.
                .lblID.Text = "ID: " & tmpID

                ' Carries the total with a kr prefix on the detail section; a SumAmount of 750
                ' gives ", kr 750".
                .Detail.Tag = ", kr " & CStr(SumAmount)

                ' Adds a bookmark entry under the bill number to the report document.
                .Detail.AddBookmark(tmpID)
                ' Run builds the document pages from the labels set above, so every label must be
                ' assigned before this call.
                .Run()

                ' Lets the Windows Forms message loop process pending messages after the report
                ' run.
                System.Windows.Forms.Application.DoEvents()

                ' rpt now refers to the same run report. Setting rpts to Nothing later only drops
                ' the local variable, not the returned object.
                rpt = rpts

                If PrintRpt = True Then
                    ' Only printed on request; the job name joins a fixed prefix with the bill
                    ' number, for example ID 1234 gives a name ending in _ID1234.
                    PrintUI.PrintReport(rpts, "NAV05-06.22_ID" & tmpID, CType(7000, PrintType))
                End If
            End If

        End With

        rpts = Nothing
        System.Windows.Forms.Application.DoEvents()

        ' Puts WkrPrint back on the current pubWID/pubCID provider so code running after this
        ' function sees that provider's data again.
        WkrPrint.IniWorker(pubWID, pubCID)

        Return rpt


' Errors end here and return rpt, which may still be the new report that was never run. This path
' also calls WkrPrint.IniWorker(pubWID, pubCID), so WkrPrint is set back on pubWID and pubCID.
ErrorHandler:
        ' Shows the error with this function's name as its source, so the failing report can be
        ' identified.
        ErrMod.VisErr("Norsk.SkrivNoSamleregning12")
        Err.Clear()
        ' Clears the active error state so that the On Error Resume Next that follows takes
        ' effect, and a failure inside the IniWorker call below cannot escape the handler.
        On Error GoTo -1
        On Error Resume Next
        WkrPrint.IniWorker(pubWID, pubCID)


        Return rpt
    End Function
End Module
