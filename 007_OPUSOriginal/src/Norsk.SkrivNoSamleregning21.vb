' Builds a collective invoice report for one invoice ID. It reads the invoice's Kode 22000 journal
' row to choose the provider and the period. It then sums the fee (Hon) of each journal line that
' is not rolled back into a bucket chosen by the line's bill type, and for Bitt lines also by
' RefusjonOrto. Those bucket totals, the line count, the grand sum and the provider details are
' written onto a rptNoTSamleregning20 report, which is run and optionally printed. The shared
' UpgradeSupport.WkrPrint worker is switched to the invoice's provider with IniWorker and set back
' to pubWID/pubCID at the end and in the error handler.
Imports Microsoft.VisualBasic.Compatibility

Partial Public Module Norsk

    ''' <summary>
    ''' Returns the run report when it was built, otherwise the blank ActiveReport created below.
    ''' FaktID 0 gives a form with no provider data and no amounts. A negative FaktID, or a positive
    ''' one with no counted lines, returns the blank report without running or printing anything.
    ''' </summary>
    Public Function SkrivNoSamleregning21(ByVal FaktID As Long, ByVal PrintRpt As Boolean, ByVal _InsuranceSystem As OpusNInsuranceSystem, Optional ByVal TOCnode As String = "") As DataDynamics.ActiveReports.ActiveReport
        ' Any runtime error jumps to ErrorHandler, which reports it and restores the worker. The
        ' function then returns whatever result had been assigned by that point, either the blank
        ' report or rptba.
        On Error GoTo ErrorHandler
        Dim rsRec As ADODB.Recordset
        Dim sCCD As String = ""
        Dim bEkstraNummer As Boolean
        Dim dblSumCC15 As Double

        ' Fee buckets, one per bill type (or Bitt RefusjonOrto code). Their numbers do not follow
        ' the report's label numbers; the mapping is made where the labels are filled, e.g.
        ' sngAmount13 feeds lblAmount3.
        Dim sngAmount1 As Double
        Dim sngAmount2 As Double
        Dim sngAmount3 As Double
        Dim sngAmount4 As Double
        Dim sngAmount5 As Double
        Dim sngAmount6 As Double
        Dim sngAmount7 As Double
        Dim sngAmount8 As Double
        Dim sngAmount9 As Double
        Dim sngAmount10 As Double
        Dim sngAmount11 As Double
        Dim sngAmount12 As Double
        Dim sngAmount13 As Double
        Dim sngAmount14 As Double
        Dim sngAmount15 As Double
        Dim sngAmount16 As Double
        Dim sngAmount17 As Double
        Dim sngAmount18 As Double
        Dim sngAmount19 As Double
        Dim sngAmount20 As Double
        Dim sngAmount21 As Double
        Dim sngAmount22 As Double
        Dim sngAmount24 As Double
        Dim sngAmount25 As Double
        Dim sngAmount26 As Double

        Dim strPeriode As String = ""
        SkrivNoSamleregning21 = New DataDynamics.ActiveReports.ActiveReport
        Dim rsPer As ADODB.Recordset
        Dim intBID As Long
        Dim intRID As Long

        Dim rptba As rptNoTSamleregning20
        Dim dblRefOrto1 As Double
        Dim lngAntallVedlegg As Long
        Dim sngSumAmount As Double

        Dim dblSamletBelop As Double
        Dim strPostnr As String
        ' Each dblNegAmount mirrors the sngAmount with the same number and is written to the
        ' matching lblCorr label, kept as a negative running total.
        Dim dblNegAmount1 As Double
        Dim dblNegAmount2 As Double
        Dim dblNegAmount3 As Double
        Dim dblNegAmount4 As Double
        Dim dblNegAmount5 As Double
        Dim dblNegAmount6 As Double
        Dim dblNegAmount7 As Double
        Dim dblNegAmount8 As Double
        Dim dblNegAmount9 As Double
        Dim dblNegAmount10 As Double
        Dim dblNegAmount11 As Double
        Dim dblNegAmount12 As Double
        Dim dblNegAmount13 As Double
        Dim dblNegAmount14 As Double
        Dim dblNegAmount15 As Double
        Dim dblNegAmount16 As Double
        Dim dblNegAmount17 As Double
        Dim dblNegAmount18 As Double
        Dim dblNegAmount19 As Double
        Dim dblNegAmount20 As Double
        Dim dblNegAmount21 As Double
        Dim dblNegAmount22 As Double
        Dim dblNegAmount24 As Double
        Dim dblNegAmount25 As Double
        Dim dblNegAmount26 As Double

        ' Only a positive FaktID reads any data. Zero or negative leaves every total at zero and
        ' the worker unswitched.
        If FaktID > 0 Then
            rsRec = New ADODB.Recordset
            ' The Kode 22000 journal row for the invoice supplies the BID/RID handed to IniWorker
            ' and a fallback date for the period.
            rsRec.Open("SELECT BID, RID, Dato FROM Journal WHERE Kode = 22000 AND FaktID = " & FaktID, UpgradeSupport.AdoCon,
                        ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)

            If Not rsRec.EOF Then
                intBID = DataKonv.IkkeNullTall(rsRec.Fields("BID").Value)
                intRID = DataKonv.IkkeNullTall(rsRec.Fields("RID").Value)
                rsPer = New ADODB.Recordset
                ' The self-join on TVRID collects every journal line sharing a TVRID with the
                ' invoice's lines. Sorting by Dato then BehDato makes the first row the earliest
                ' and the last row the latest, so the two ends give the period.
                rsPer.Open("SELECT JLinje.Dato, JLinje.BehDato " _
                            & "FROM Journal FaktLinje " _
                            & "INNER JOIN Journal JLinje ON FaktLinje.TVRID = JLinje.TVRID " _
                            & "WHERE (FaktLinje.FaktID = " & FaktID & ") " _
                            & "ORDER BY JLinje.Dato, JLinje.BehDato", UpgradeSupport.AdoCon,
                            ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
                If Not rsPer.EOF Then
                    ' BehDato is used when it holds a valid date, otherwise Dato. Example: first
                    ' row BehDato 03.01 and last row with empty BehDato but Dato 28.02 gives
                    ' "03.01.yyyy - 28.02.yyyy" in the machine's short date format.
                    If IsDate(rsPer.Fields("BehDato").Value) Then
                        strPeriode = Format(BStr(rsPer.Fields("BehDato").Value), "Short Date")
                    Else
                        strPeriode = Format(BStr(rsPer.Fields("Dato").Value), "Short Date")
                    End If
                    ' MoveLast needs a scrollable cursor, which is why this recordset is opened as
                    ' a keyset cursor rather than forward-only.
                    rsPer.MoveLast()
                    If IsDate(rsPer.Fields("BehDato").Value) Then
                        strPeriode = strPeriode & " - " & Format(BStr(rsPer.Fields("BehDato").Value), "Short Date")
                    Else
                        strPeriode = strPeriode & " - " & Format(BStr(rsPer.Fields("Dato").Value), "Short Date")
                    End If
                    rsPer.Close()
                Else
                    ' With no joined lines the period is just the header's month and year, e.g. a
                    ' Dato in March 2023 gives "0323".
                    strPeriode = Format(rsRec.Fields("Dato").Value, "MMyy")
                    rsPer.Close()
                End If
            Else
                ' Without a header row the invoice is printed for the currently selected worker,
                ' with the current month and year as the period.
                intBID = UpgradeSupport.pubWID
                intRID = UpgradeSupport.pubCID
                strPeriode = VB6.Format(Today, "mmyy")
            End If

            rsRec.Close()
            rsRec = Nothing
            ' Switches the shared worker to the invoice's provider. This must happen before the
            ' WkrPrint fields are read for the form, and it is undone by the IniWorker call near
            ' the end.
            UpgradeSupport.WkrPrint.IniWorker(intBID, intRID)

            rsRec = New ADODB.Recordset
            Dim bSkriv As Boolean
            ' The header row is excluded by Kode NOT IN (22000). Because FaktID and Kode are
            ' Journal columns in the WHERE clause, TKassen rows without a matching journal line
            ' drop out despite the LEFT JOIN.
            rsRec.Open("SELECT TKassen.RegningType, TKassen.PasFrikortDato, TKassen.RefusjonOrto, Journal.*  " _
             & "FROM TKassen LEFT JOIN Journal ON Journal.TVRID = TKassen.ID " _
                        & "WHERE FaktID = " & FaktID _
                        & " AND Kode NOT IN (22000) " _
                        & "ORDER BY RegningType, RefusjonOrto", UpgradeSupport.AdoCon,
                        ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
            Do While Not rsRec.EOF
                ' A line that RolledBackRecord reports as rolled back is skipped entirely: it adds
                ' to no bucket, count or sum.
                If JOURNAL1.RolledBackRecord(CInt(rsRec.Fields("ID").Value), Nothing) = False Then
                    bSkriv = True
                Else
                    bSkriv = False
                End If
                If bSkriv = True Then
                    ' A bill type not listed here adds to no bucket. Such a line still adds to the
                    ' line count and the grand sum below, so lblSumAmount can exceed the sum of
                    ' the visible buckets.
                    Select Case rsRec.Fields("Regningtype").Value
                        Case OpusNRefType19.PerioA, OpusNRefType19.PerioB, OpusNRefType19.SAMK, OpusNRefType19.BittF
                            ' For PerioA, PerioB, SAMK and BittF, a non-empty PasFrikortDato sends
                            ' the fee to the shared dblSamletBelop (lblAmount1) instead of the
                            ' type's own bucket. Example: a PerioA line with Hon 500 adds 500 to
                            ' dblSamletBelop when the date is set, otherwise it adds 500 to
                            ' sngAmount7 (lblAmount7).
                            If BStr(rsRec.Fields("PasFrikortDato").Value) <> "" Then
                                dblSamletBelop = dblSamletBelop + DataKonv.IkkeNullTall(rsRec.Fields("Hon").Value)
                                If bEkstraNummer = True Then
                                    dblSumCC15 = dblSumCC15 + DataKonv.IkkeNullTall(rsRec.Fields("Hon").Value) 'CC15 En annen enn Bitt
                                End If
                            Else
                                ' Same field read again to pick which of the four types owns the
                                ' line when no PasFrikortDato is set.
                                Select Case rsRec.Fields("Regningtype").Value
                                    Case OpusNRefType19.PerioA
                                        sngAmount7 = sngAmount7 + DataKonv.IkkeNullTall(rsRec.Fields("Hon").Value)
                                        If bEkstraNummer = True Then
                                            dblNegAmount7 = dblNegAmount7 - DataKonv.IkkeNullTall(rsRec.Fields("Hon").Value)
                                        End If
                                    Case OpusNRefType19.PerioB
                                        sngAmount8 = sngAmount8 + DataKonv.IkkeNullTall(rsRec.Fields("Hon").Value)
                                        If bEkstraNummer = True Then
                                            dblNegAmount8 = dblNegAmount8 - DataKonv.IkkeNullTall(rsRec.Fields("Hon").Value)
                                        End If
                                    Case OpusNRefType19.SAMK
                                        sngAmount6 = sngAmount6 + DataKonv.IkkeNullTall(rsRec.Fields("Hon").Value)
                                        If bEkstraNummer = True Then
                                            dblNegAmount6 = dblNegAmount6 - DataKonv.IkkeNullTall(rsRec.Fields("Hon").Value)
                                        End If
                                    Case OpusNRefType19.BittF
                                        sngAmount19 = sngAmount19 + DataKonv.IkkeNullTall(rsRec.Fields("Hon").Value)
                                        If bEkstraNummer = True Then
                                            dblNegAmount19 = dblNegAmount19 - DataKonv.IkkeNullTall(rsRec.Fields("Hon").Value)
                                        End If
                                End Select
                            End If
                        Case OpusNRefType19.sMT
                            sngAmount1 = sngAmount1 + DataKonv.IkkeNullTall(rsRec.Fields("Hon").Value)
                            If bEkstraNummer = True Then
                                dblNegAmount1 = dblNegAmount1 - DataKonv.IkkeNullTall(rsRec.Fields("Hon").Value)
                            End If
                        Case OpusNRefType19.YrkesSkade
                            sngAmount2 = sngAmount2 + DataKonv.IkkeNullTall(rsRec.Fields("Hon").Value)
                            If bEkstraNummer = True Then
                                dblNegAmount2 = dblNegAmount2 - DataKonv.IkkeNullTall(rsRec.Fields("Hon").Value)
                            End If
                        Case OpusNRefType19.Krigspensjon
                            sngAmount3 = sngAmount3 + DataKonv.IkkeNullTall(rsRec.Fields("Hon").Value)
                            If bEkstraNummer = True Then
                                dblNegAmount3 = dblNegAmount3 - DataKonv.IkkeNullTall(rsRec.Fields("Hon").Value)
                            End If
                        Case OpusNRefType19.IB
                            sngAmount5 = sngAmount5 + DataKonv.IkkeNullTall(rsRec.Fields("Hon").Value)
                            If bEkstraNummer = True Then
                                dblNegAmount5 = dblNegAmount5 - DataKonv.IkkeNullTall(rsRec.Fields("Hon").Value)
                            End If
                        Case OpusNRefType19.Kreft
                            sngAmount4 = sngAmount4 + DataKonv.IkkeNullTall(rsRec.Fields("Hon").Value)
                            If bEkstraNummer = True Then
                                dblNegAmount4 = dblNegAmount4 - DataKonv.IkkeNullTall(rsRec.Fields("Hon").Value)
                            End If
                        Case OpusNRefType19.Bitt
                            ' Bitt lines are split by RefusjonOrto: 1 goes to sngAmount15, 2 to
                            ' sngAmount12, 3 to sngAmount9, 4 to sngAmount14 and 5 to sngAmount11.
                            ' Any other value lands in no bucket but is still counted below.
                            dblRefOrto1 = DataKonv.IkkeNullTall(rsRec.Fields("RefusjonOrto").Value)
                            If dblRefOrto1 = 3 Then
                                sngAmount9 = sngAmount9 + DataKonv.IkkeNullTall(rsRec.Fields("Hon").Value)
                                If bEkstraNummer = True Then
                                    dblNegAmount9 = dblNegAmount9 - DataKonv.IkkeNullTall(rsRec.Fields("Hon").Value)
                                End If
                            ElseIf dblRefOrto1 = 5 Then
                                sngAmount11 = sngAmount11 + DataKonv.IkkeNullTall(rsRec.Fields("Hon").Value)
                                If bEkstraNummer = True Then
                                    dblNegAmount11 = dblNegAmount11 - DataKonv.IkkeNullTall(rsRec.Fields("Hon").Value)
                                End If
                            ElseIf dblRefOrto1 = 2 Then
                                sngAmount12 = sngAmount12 + DataKonv.IkkeNullTall(rsRec.Fields("Hon").Value)
                                If bEkstraNummer = True Then
                                    dblNegAmount12 = dblNegAmount12 - DataKonv.IkkeNullTall(rsRec.Fields("Hon").Value)
                                End If
                            ElseIf dblRefOrto1 = 4 Then
                                sngAmount14 = sngAmount14 + DataKonv.IkkeNullTall(rsRec.Fields("Hon").Value)
                                If bEkstraNummer = True Then
                                    dblNegAmount14 = dblNegAmount14 - DataKonv.IkkeNullTall(rsRec.Fields("Hon").Value)
                                End If
                            ElseIf dblRefOrto1 = 1 Then
                                sngAmount15 = sngAmount15 + DataKonv.IkkeNullTall(rsRec.Fields("Hon").Value)
                                If bEkstraNummer = True Then
                                    dblNegAmount15 = dblNegAmount15 - DataKonv.IkkeNullTall(rsRec.Fields("Hon").Value)
                                End If
                            End If
                        Case OpusNRefType19.TUF
                            sngAmount10 = sngAmount10 + DataKonv.IkkeNullTall(rsRec.Fields("Hon").Value)
                            If bEkstraNummer = True Then
                                dblNegAmount10 = dblNegAmount10 - DataKonv.IkkeNullTall(rsRec.Fields("Hon").Value)
                            End If
                        Case OpusNRefType19.LKGSpalte
                            sngAmount13 = sngAmount13 + DataKonv.IkkeNullTall(rsRec.Fields("Hon").Value)
                            If bEkstraNummer = True Then
                                dblNegAmount13 = dblNegAmount13 - DataKonv.IkkeNullTall(rsRec.Fields("Hon").Value)
                            End If
                        Case OpusNRefType19.TannskadeB
                            sngAmount21 = sngAmount21 + DataKonv.IkkeNullTall(rsRec.Fields("Hon").Value)
                            If bEkstraNummer = True Then
                                dblNegAmount21 = dblNegAmount21 - DataKonv.IkkeNullTall(rsRec.Fields("Hon").Value)
                            End If
                        Case OpusNRefType19.Attrisjon
                            sngAmount16 = sngAmount16 + DataKonv.IkkeNullTall(rsRec.Fields("Hon").Value)
                            If bEkstraNummer = True Then
                                dblNegAmount16 = dblNegAmount16 - DataKonv.IkkeNullTall(rsRec.Fields("Hon").Value)
                            End If
                        Case OpusNRefType19.Hypo
                            sngAmount17 = sngAmount17 + DataKonv.IkkeNullTall(rsRec.Fields("Hon").Value)
                            If bEkstraNummer = True Then
                                dblNegAmount17 = dblNegAmount17 - DataKonv.IkkeNullTall(rsRec.Fields("Hon").Value)
                            End If
                        Case OpusNRefType19.Allergi
                            sngAmount18 = sngAmount18 + DataKonv.IkkeNullTall(rsRec.Fields("Hon").Value)
                            If bEkstraNummer = True Then
                                dblNegAmount18 = dblNegAmount18 - DataKonv.IkkeNullTall(rsRec.Fields("Hon").Value)
                            End If
                        Case OpusNRefType19.TannskadeA
                            sngAmount20 = sngAmount20 + DataKonv.IkkeNullTall(rsRec.Fields("Hon").Value)
                            If bEkstraNummer = True Then
                                dblNegAmount20 = dblNegAmount20 - DataKonv.IkkeNullTall(rsRec.Fields("Hon").Value)
                            End If
                        Case OpusNRefType19.MEvne
                            sngAmount22 = sngAmount22 + DataKonv.IkkeNullTall(rsRec.Fields("Hon").Value)
                            If bEkstraNummer = True Then
                                dblNegAmount22 = dblNegAmount22 - DataKonv.IkkeNullTall(rsRec.Fields("Hon").Value)
                            End If
                        Case OpusNRefType19.ErklYrkesskade
                            sngAmount24 = sngAmount24 + DataKonv.IkkeNullTall(rsRec.Fields("Hon").Value)
                            If bEkstraNummer = True Then
                                dblNegAmount24 = dblNegAmount24 - DataKonv.IkkeNullTall(rsRec.Fields("Hon").Value)
                            End If
                        Case OpusNRefType19.RøntgenLege
                            sngAmount25 = sngAmount25 + DataKonv.IkkeNullTall(rsRec.Fields("Hon").Value)
                            If bEkstraNummer = True Then
                                dblNegAmount25 = dblNegAmount25 - DataKonv.IkkeNullTall(rsRec.Fields("Hon").Value)
                            End If
                        Case OpusNRefType19.Tanntap
                            ' Tanntap fees are converted with BNum, unlike the other cases, before
                            ' going into sngAmount26.
                            sngAmount26 = sngAmount26 + BNum(rsRec.Fields("Hon").Value)
                            If bEkstraNummer = True Then
                                dblNegAmount26 = dblNegAmount26 - BNum(rsRec.Fields("Hon").Value)
                            End If
                    End Select
                    ' The count and the grand sum are taken over every line that passed the
                    ' rollback check, whatever its bill type. The count decides later whether a
                    ' report for a positive FaktID is built at all.
                    If Not bEkstraNummer Then
                        sngSumAmount = sngSumAmount + DataKonv.IkkeNullTall(rsRec.Fields("Hon").Value)
                        lngAntallVedlegg = lngAntallVedlegg + 1
                    End If
                End If
                ' Advancing here for every row, rolled back or not, keeps the loop moving.
                ' Removing it would loop forever on the first row.
                rsRec.MoveNext()
            Loop

            rsRec.Close()
            rsRec = Nothing
            ' The No column of the Betaling row with ID = FaktID becomes the form ID, the bookmark
            ' and part of the print name.
            sCCD = DataKonv.IkkeNull(sqlGet("SELECT [No] FROM Betaling WHERE ID = " & FaktID, True, Nothing))
        End If

        'ny-20-03-23 ok skjema 
        rptba = New rptNoTSamleregning20(_InsuranceSystem)
        ' The report is created on every path, but it is only filled and run inside the condition
        ' below.
        With rptba
            .Document.Name = "Samleregning NAV 05-06.22"
            ' Example: FaktID 0 passes, giving an empty form. FaktID 15 with 3 counted lines
            ' passes. FaktID 15 with 0 counted lines, or any negative FaktID, skips everything and
            ' leaves the blank report as the result.
            If FaktID = 0 Or (FaktID > 0 And lngAntallVedlegg > 0) Then

                ' Provider header fields come from WkrPrint only when an invoice was read, since
                ' only then was the worker switched and sCCD looked up.
                If FaktID > 0 Then
                    '01
                    .ID = sCCD
                    'Sende part
                    '02
                    .lblProviderName.Text = UpgradeSupport.WkrPrint.WkrFullName
                    '03
                    .lblProviderAddress.Text = UpgradeSupport.WkrPrint.Adr1 & " " & UpgradeSupport.WkrPrint.Adr2
                    '04
                    .lblProviderPostCodeOffice.Text = UpgradeSupport.WkrPrint.PostNo & " " & UpgradeSupport.WkrPrint.PostAdr
                    '05
                    If UpgradeSupport.objNet.Utg1 = 1 Then
                        ' When Utg1 is 1 the provider is identified by birth date as ddMMyy
                        ' followed by the personal number. When it is 2 the organisation number is
                        ' used. Any other value leaves the label empty.
                        .lblProviderSSN.Text = Format(UpgradeSupport.WkrPrint.WkrFDato, "ddMMyy") & UpgradeSupport.WkrPrint.WkrPersNr
                    ElseIf UpgradeSupport.objNet.Utg1 = 2 Then
                        .lblProviderSSN.Text = UpgradeSupport.WkrPrint.OrgNo
                    End If
                    '06
                    .lblPeriod.Text = strPeriode
                    '07
                    .lblHPRdata.Text = UpgradeSupport.WkrPrint.ProviderID
                End If

                ' The attachment count label stays blank when no lines were counted, as for FaktID
                ' 0.
                If lngAntallVedlegg > 0 Then
                    .lblAttachmentCount.Text = lngAntallVedlegg
                End If
                ' Every total is written only when nonzero, so empty buckets leave blank fields on
                ' the form instead of zeros.
                If Val(dblSamletBelop) <> 0 Then .lblAmount1.Text = Val(dblSamletBelop)
                If Val(dblSumCC15) <> 0 Then .lblCorr1.Text = Val(dblSumCC15)
                ' Buckets map to labels out of numeric order: sngAmount1 goes to row 2,
                ' sngAmount13 to row 3, sngAmount10 to row 9, sngAmount19 to row 10, sngAmount9 to
                ' row 11, sngAmount2 to row 19 and sngAmount3 to row 23. Keep each bucket and its
                ' correction on the same row when changing this.
                If Val(sngAmount1) <> 0 Then .lblAmount2.Text = Val(sngAmount1)
                If Val(dblNegAmount1) <> 0 Then .lblCorr2.Text = Val(dblNegAmount1)
                If Val(sngAmount13) <> 0 Then .lblAmount3.Text = Val(sngAmount13)
                If Val(dblNegAmount13) <> 0 Then .lblCorr3.Text = Val(dblNegAmount13)
                If Val(sngAmount4) <> 0 Then .lblAmount4.Text = Val(sngAmount4)
                If Val(dblNegAmount4) <> 0 Then .lblCorr4.Text = Val(dblNegAmount4)
                If Val(sngAmount5) <> 0 Then .lblAmount5.Text = Val(sngAmount5)
                If Val(dblNegAmount5) <> 0 Then .lblCorr5.Text = Val(dblNegAmount5)
                If Val(sngAmount6) <> 0 Then .lblAmount6.Text = Val(sngAmount6)
                If Val(dblNegAmount6) <> 0 Then .lblCorr6.Text = Val(dblNegAmount6)
                If Val(sngAmount7) <> 0 Then .lblAmount7.Text = Val(sngAmount7)
                If Val(dblNegAmount7) <> 0 Then .lblCorr7.Text = Val(dblNegAmount7)
                If Val(sngAmount8) <> 0 Then .lblAmount8.Text = Val(sngAmount8)
                If Val(dblNegAmount8) <> 0 Then .lblCorr8.Text = Val(dblNegAmount8)
                If Val(sngAmount10) <> 0 Then .lblAmount9.Text = Val(sngAmount10)
                If Val(dblNegAmount10) <> 0 Then .lblCorr9.Text = Val(dblNegAmount10)
                If Val(sngAmount19) <> 0 Then .lblAmount10.Text = Val(sngAmount19)
                If Val(dblNegAmount19) <> 0 Then .lblCorr10.Text = Val(dblNegAmount19)
                If Val(sngAmount9) <> 0 Then .lblAmount11.Text = Val(sngAmount9)
                If Val(dblNegAmount9) <> 0 Then .lblCorr11.Text = Val(dblNegAmount9)
                If Val(sngAmount11) <> 0 Then .lblAmount12.Text = Val(sngAmount11)
                If Val(dblNegAmount11) <> 0 Then .lblCorr12.Text = Val(dblNegAmount11)
                If Val(sngAmount12) <> 0 Then .lblAmount13.Text = Val(sngAmount12)
                If Val(dblNegAmount12) <> 0 Then .lblCorr13.Text = Val(dblNegAmount12)
                If Val(sngAmount14) <> 0 Then .lblAmount14.Text = Val(sngAmount14)
                If Val(dblNegAmount14) <> 0 Then .lblCorr14.Text = Val(dblNegAmount14)
                If Val(sngAmount15) <> 0 Then .lblAmount15.Text = Val(sngAmount15)
                If Val(dblNegAmount15) <> 0 Then .lblCorr15.Text = Val(dblNegAmount15)
                If Val(sngAmount16) <> 0 Then .lblAmount16.Text = Val(sngAmount16)
                If Val(dblNegAmount16) <> 0 Then .lblCorr16.Text = Val(dblNegAmount16)
                If Val(sngAmount17) <> 0 Then .lblAmount17.Text = Val(sngAmount17)
                If Val(dblNegAmount17) <> 0 Then .lblCorr17.Text = Val(dblNegAmount17)
                If Val(sngAmount18) <> 0 Then .lblAmount18.Text = Val(sngAmount18)
                If Val(dblNegAmount18) <> 0 Then .lblCorr18.Text = Val(dblNegAmount18)
                If Val(sngAmount2) <> 0 Then .lblAmount19.Text = Val(sngAmount2)
                If Val(dblNegAmount2) <> 0 Then .lblCorr19.Text = Val(dblNegAmount2)
                If Val(sngAmount20) <> 0 Then .lblAmount20.Text = Val(sngAmount20)
                If Val(dblNegAmount20) <> 0 Then .lblCorr20.Text = Val(dblNegAmount20)
                If Val(sngAmount21) <> 0 Then .lblAmount21.Text = Val(sngAmount21)
                If Val(dblNegAmount21) <> 0 Then .lblCorr21.Text = Val(dblNegAmount21)
                If Val(sngAmount22) <> 0 Then .lblAmount22.Text = Val(sngAmount22)
                If Val(dblNegAmount22) <> 0 Then .lblCorr22.Text = Val(dblNegAmount22)
                If Val(sngAmount3) <> 0 Then .lblAmount23.Text = Val(sngAmount3)
                If Val(dblNegAmount3) <> 0 Then .lblCorr23.Text = Val(dblNegAmount3)
                If Val(sngAmount24) <> 0 Then .lblAmount24.Text = Val(sngAmount24)
                If Val(dblNegAmount24) <> 0 Then .lblCorr24.Text = Val(dblNegAmount24)
                If Val(sngAmount25) <> 0 Then .lblAmount25.Text = Val(sngAmount25)
                If Val(dblNegAmount25) <> 0 Then .lblCorr25.Text = Val(dblNegAmount25)
                If Val(sngAmount26) <> 0 Then .lblAmount26.Text = Val(sngAmount26)
                If Val(dblNegAmount26) <> 0 Then .lblCorr26.Text = Val(dblNegAmount26)

                ' The grand sum includes lines of bill types that filled no bucket.
                If Val(sngSumAmount) <> 0 Then
                    .lblSumAmount.Text = Val(sngSumAmount)
                End If

                If FaktID > 0 Then
                    'Kontonummer
                    .lblProviderAccount.Text = UpgradeSupport.WkrPrint.KtoNr

                    ' The municipality is looked up by postcode only when one is set. Doubling
                    ' apostrophes keeps the postcode inside the SQL string literal.
                    If UpgradeSupport.WkrPrint.PostNo <> "" Then
                        strPostnr = DataKonv.IkkeNull(sqlGet("SELECT KommuneNavn FROM Postadresseregister WHERE postnr = '" & Replace(UpgradeSupport.WkrPrint.PostNo, "'", "''") & "'", True, Nothing))
                        .lblProviderTaxMunicipality.Text = strPostnr
                    End If
                End If

                ' sCCD is reused as the visible ID, as the bookmark text and in the Tag string.
                ' For a sum of 1250 the Tag becomes ", kr 1250".
                .lblID.Text = "ID: " & sCCD
                .Detail.Tag = ", kr " & sngSumAmount
                .Detail.AddBookmark(sCCD)
                ' Run lays out the report with the label values set above, so every label must be
                ' assigned before this call.
                .Run()

                System.Windows.Forms.Application.DoEvents()
                ' The result is set only after a successful Run, so an error earlier leaves the
                ' blank report as the return value.
                SkrivNoSamleregning21 = rptba
                If PrintRpt Then
                    ' The print name is built from sCCD, e.g. an sCCD of 123 gives
                    ' "NAV05-06.22_ID123".
                    OPUS.UI.General.PrintUI.PrintReport(rptba, "NAV05-06.22_ID" & sCCD, CType(7000, OPUS.UI.General.PrintType))
                End If
            End If
        End With

        ' Clearing the local reference does not affect the report already assigned to the function
        ' result.
        rptba = Nothing
        System.Windows.Forms.Application.DoEvents()
        ' Puts the shared worker back to the current pubWID/pubCID. This also runs on the FaktID 0
        ' or negative path, where it was never switched.
        UpgradeSupport.WkrPrint.IniWorker(UpgradeSupport.pubWID, UpgradeSupport.pubCID)

        ' Stops normal flow from falling into the error handler below.
        Exit Function
ErrorHandler:
        ' Reports the error with this method's name as its source.
        ErrMod.VisErr("Norsk.SkrivNoSamleregning21")
        Err.Clear()
        ' Clearing the active error state lets the new Resume Next take effect, so restoring the
        ' worker continues even if that call itself fails.
        On Error GoTo -1
        On Error Resume Next
        UpgradeSupport.WkrPrint.IniWorker(UpgradeSupport.pubWID, UpgradeSupport.pubCID)

    End Function
End Module
