' Builds the NAV 05-06.22 collective claim report for one invoice. It reads the invoice's journal
' header row (code 22000) to get provider IDs and a period string, then switches the print worker
' to that provider. Next it walks the invoice's claim lines and adds each fee ("Hon") to one of 26
' buckets, chosen by RegningType and, for Bitt, by RefusjonOrto. The totals fill a
' rptNoTSamleregning20 that is run, optionally printed and returned. With FaktID 0 every database
' lookup is skipped and an empty form is produced, and both exits set the worker back to
' pubWID/pubCID.
Option Strict Off
Option Explicit On

Imports DataDynamics.ActiveReports
Imports Microsoft.VisualBasic.Compatibility
Imports OPUS.UI.General

Partial Public Module Norsk



    ''' <summary>
    ''' Returns the filled report when FaktID is 0 or when the invoice has at least one counted
    ''' claim line. Otherwise, and after an error raised before the assignment near the end, the
    ''' caller gets the blank ActiveReport created at the start.
    ''' </summary>
    Public Function SkrivNoSamleregning22(ByVal FaktID As Long, ByVal PrintRpt As Boolean, _
    ByVal _InsuranceSystem As Norsk.OpusNInsuranceSystem, _
    Optional ByVal TOCnode As String = "") As ActiveReport
        ' Any runtime error jumps to ErrorHandler, which reports it, closes whichever recordset is
        ' still open and restores the print worker.
        On Error GoTo ErrorHandler

        ' rs is reused for three queries in turn (header, claim lines, nothing after); rs1 only
        ' serves the period lookup.
        Dim rs As ADODB.Recordset
        Dim rs1 As ADODB.Recordset
        Dim wBID As Long
        Dim wRID As Long
        ' Invoice number from Betaling.[No]; it appears in the ID label, the bookmark and the
        ' print file name, and stays "" when FaktID is 0.
        Dim wID As String = ""
        ' Either "first date - last date" in short date form, or a four-digit month-year when no
        ' dated lines exist.
        Dim wPeriode As String = ""
        SkrivNoSamleregning22 = New ActiveReport

        ' Decides for each line whether its fee also moves a Korr total and whether the line is
        ' left out of TotSumma and wAntElign.
        Dim wKorr As Boolean

        ' Held as Object so it can be compared with the OpusNRefType19 members late-bound under
        ' Option Strict Off.
        Dim wRegningType As Object
        ' RefusjonOrto code that splits Bitt lines into five buckets.
        Dim wRefusjonOrto As Double

        ' BelN feeds lblAmountN on the form; the bucket a line lands in is fixed by the Select
        ' blocks in the loop.
        Dim Bel1 As Double = 0
        Dim Bel2 As Double = 0
        Dim Bel3 As Double = 0
        Dim Bel4 As Double = 0
        Dim Bel5 As Double = 0
        Dim Bel6 As Double = 0
        Dim Bel7 As Double = 0
        Dim Bel8 As Double = 0
        Dim Bel9 As Double = 0
        Dim Bel10 As Double = 0
        Dim Bel11 As Double = 0
        Dim Bel12 As Double = 0
        Dim Bel13 As Double = 0
        Dim Bel14 As Double = 0
        Dim Bel15 As Double = 0
        Dim Bel16 As Double = 0
        Dim Bel17 As Double = 0
        Dim Bel18 As Double = 0
        Dim Bel19 As Double = 0
        Dim Bel20 As Double = 0
        Dim Bel21 As Double = 0
        Dim Bel22 As Double = 0
        Dim Bel23 As Double = 0
        Dim Bel24 As Double = 0
        Dim Bel25 As Double = 0
        Dim Bel26 As Double = 0

        ' KorrN feeds lblCorrN, in the same numbering as the Bel buckets.
        Dim Korr1 As Double = 0
        Dim Korr2 As Double = 0
        Dim Korr3 As Double = 0
        Dim Korr4 As Double = 0
        Dim Korr5 As Double = 0
        Dim Korr6 As Double = 0
        Dim Korr7 As Double = 0
        Dim Korr8 As Double = 0
        Dim Korr9 As Double = 0
        Dim Korr10 As Double = 0
        Dim Korr11 As Double = 0
        Dim Korr12 As Double = 0
        Dim Korr13 As Double = 0
        Dim Korr14 As Double = 0
        Dim Korr15 As Double = 0
        Dim Korr16 As Double = 0
        Dim Korr17 As Double = 0
        Dim Korr18 As Double = 0
        Dim Korr19 As Double = 0
        Dim Korr20 As Double = 0
        Dim Korr21 As Double = 0
        Dim Korr22 As Double = 0
        Dim Korr23 As Double = 0
        Dim Korr24 As Double = 0
        Dim Korr25 As Double = 0
        Dim Korr26 As Double = 0

        ' TotSumma adds every counted fee regardless of bucket; wAntElign counts those lines and,
        ' for FaktID > 0, decides whether the form is filled at all.
        Dim TotSumma As Double = 0
        Dim wAntElign As Long = 0

        ' Kept apart from the function result, which is only pointed at this report once it has
        ' run.
        Dim Rpt20 As rptNoTSamleregning20

        ' A negative FaktID skips this block and also fails the test before the form is filled, so
        ' the caller gets the blank report.
        If FaktID > 0 Then
            rs = New ADODB.Recordset
            ' Only the first header row is read; its BID/RID pick the provider and its Dato is the
            ' fallback period.
            rs.Open("SELECT BID, RID, Dato FROM Journal WHERE Kode = 22000 AND FaktID = " & FaktID, AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)

            If Not rs.EOF Then
                wBID = DataKonv.IkkeNullTall(rs("BID").Value)
                wRID = DataKonv.IkkeNullTall(rs("RID").Value)

                rs1 = New ADODB.Recordset
                ' Self-join on TVRID: collects every journal line that shares a TVRID with a line
                ' of this invoice, sorted by Dato then BehDato, so the first row is the earliest
                ' and the last row is the latest.
                rs1.Open("SELECT JLinje.Dato, JLinje.BehDato " & _
                "FROM Journal FaktLinje INNER JOIN Journal JLinje ON FaktLinje.TVRID = JLinje.TVRID " & _
                "WHERE (FaktLinje.FaktID = " & FaktID & ") ORDER BY JLinje.Dato, JLinje.BehDato", AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)

                If Not rs1.EOF Then
                    ' BehDato is preferred when it holds a date; otherwise Dato is used. Start and
                    ' end are chosen separately, so a range can mix the two columns.
                    If IsDate(rs1("BehDato").Value) Then
                        wPeriode = Format(BStr(rs1("BehDato").Value), "Short Date")
                    Else
                        wPeriode = Format(BStr(rs1("Dato").Value), "Short Date")
                    End If
                    ' MoveLast needs a scrollable cursor, which the keyset cursor opened above
                    ' provides.
                    rs1.MoveLast()
                    If IsDate(rs1("BehDato").Value) Then
                        wPeriode = wPeriode & " - " & Format(BStr(rs1("BehDato").Value), "Short Date")
                    Else
                        wPeriode = wPeriode & " - " & Format(BStr(rs1("Dato").Value), "Short Date")
                    End If
                    rs1.Close()
                Else
                    ' No linked lines: the header's Dato gives month and two-digit year with no
                    ' separator, so the period is four digits rather than a range.
                    wPeriode = Format(rs.Fields("Dato").Value, "MMyy")
                    rs1.Close()
                End If
            Else
                ' No header row for this FaktID: the current worker and clinic are used, and
                ' VB6.Format with "mmyy" gives today's month and year.
                wBID = pubWID
                wRID = pubCID
                wPeriode = VB6.Format(Date.Today, "mmyy")
            End If
            rs.Close()
            rs = Nothing
            ' This switches the print worker to the invoice's BID/RID. The normal exit and the
            ' error handler switch back to pubWID/pubCID.
            WkrPrint.IniWorker(wBID, wRID)

            ' Claim lines of the invoice with their TKassen fields; the header code 22000 is
            ' excluded so it is never counted as a claim. The sort order has no effect on the
            ' sums.
            rs = New ADODB.Recordset
            rs.Open("SELECT TKassen.RegningType, TKassen.PasFrikortDato, TKassen.RefusjonOrto, Journal.*  " & _
            "FROM TKassen LEFT JOIN Journal ON Journal.TVRID = TKassen.ID " & _
            "WHERE FaktID = " & FaktID & " AND Kode NOT IN (22000) " & _
            "ORDER BY RegningType, RefusjonOrto", AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
            Dim wOk As Boolean
            Do While Not rs.EOF
                ' Lines that RolledBackRecord flags are skipped completely: no bucket, no total
                ' and no count.
                If JOURNAL1.RolledBackRecord(rs("ID").Value, Nothing) Then
                    wOk = False
                Else
                    wOk = True
                End If
                If wOk Then

                    wRegningType = rs("Regningtype").Value
                    ' Ortodonti
                    If wRegningType = OpusNRefType19.PerioA _
                    OrElse wRegningType = OpusNRefType19.PerioB _
                    OrElse wRegningType = OpusNRefType19.SAMK OrElse wRegningType = Norsk.OpusNRefType19.BittF Then
                        ' For the four types PerioA, PerioB, SAMK and BittF, a non-empty
                        ' PasFrikortDato puts the fee in Bel1 whatever the type; only lines
                        ' without that date reach their own bucket below.
                        If BStr(rs("PasFrikortDato").Value) <> "" Then
                            Bel1 = Bel1 + DataKonv.IkkeNullTall(rs("Hon").Value)
                            If wKorr Then
                                Korr1 = Korr1 + DataKonv.IkkeNullTall(rs("Hon").Value)
                            End If
                        Else
                            Select Case rs("Regningtype").Value
                                Case OpusNRefType19.PerioA
                                    Bel7 = Bel7 + DataKonv.IkkeNullTall(rs("Hon").Value)
                                    If wKorr Then
                                        Korr7 = Korr7 - DataKonv.IkkeNullTall(rs("Hon").Value)
                                    End If
                                Case OpusNRefType19.PerioB
                                    Bel8 = Bel8 + DataKonv.IkkeNullTall(rs("Hon").Value)
                                    If wKorr Then
                                        Korr8 = Korr8 - DataKonv.IkkeNullTall(rs("Hon").Value)
                                    End If
                                Case OpusNRefType19.SAMK
                                    Bel6 = Bel6 + DataKonv.IkkeNullTall(rs("Hon").Value)
                                    If wKorr Then
                                        Korr6 = Korr6 - DataKonv.IkkeNullTall(rs("Hon").Value)
                                    End If
                                Case OpusNRefType19.BittF
                                    Bel10 = Bel10 + DataKonv.IkkeNullTall(rs("Hon").Value)
                                    If wKorr Then
                                        Korr10 = Korr10 - DataKonv.IkkeNullTall(rs("Hon").Value)
                                    End If
                            End Select
                        End If
                    Else
                        ' Each remaining type adds to exactly one bucket. A type not listed here
                        ' adds to no bucket, but it still counts toward TotSumma and wAntElign
                        ' below, so the sum can exceed the rows shown.
                        Select Case wRegningType
                            Case OpusNRefType19.sMT
                                Bel2 = Bel2 + DataKonv.IkkeNullTall(rs("Hon").Value)
                                If wKorr Then
                                    Korr2 = Korr2 - DataKonv.IkkeNullTall(rs("Hon").Value)
                                End If
                            Case OpusNRefType19.YrkesSkade
                                Bel19 = Bel19 + DataKonv.IkkeNullTall(rs("Hon").Value)
                                If wKorr Then
                                    Korr19 = Korr19 - DataKonv.IkkeNullTall(rs("Hon").Value)
                                End If
                            Case OpusNRefType19.Krigspensjon
                                Bel23 = Bel23 + DataKonv.IkkeNullTall(rs("Hon").Value)
                                If wKorr Then
                                    Korr23 = Korr23 - DataKonv.IkkeNullTall(rs("Hon").Value)
                                End If
                            Case OpusNRefType19.IB
                                Bel5 = Bel5 + DataKonv.IkkeNullTall(rs("Hon").Value)
                                If wKorr Then
                                    Korr5 = Korr5 - DataKonv.IkkeNullTall(rs("Hon").Value)
                                End If
                            Case OpusNRefType19.Kreft
                                Bel4 = Bel4 + DataKonv.IkkeNullTall(rs("Hon").Value)
                                If wKorr Then
                                    Korr4 = Korr4 - DataKonv.IkkeNullTall(rs("Hon").Value)
                                End If
                            Case OpusNRefType19.Bitt
                                ' Bitt lines are split by RefusjonOrto: 1 goes to Bel15, 2 to
                                ' Bel13, 3 to Bel11, 4 to Bel14 and 5 to Bel12. Any other code
                                ' lands in no bucket but is still counted.
                                wRefusjonOrto = DataKonv.IkkeNullTall(rs("RefusjonOrto").Value)
                                Select Case wRefusjonOrto
                                    Case 3 ' 03=      refusjonsordningen i folketrygden
                                        Bel11 = Bel11 + DataKonv.IkkeNullTall(rs("Hon").Value)
                                        If wKorr Then
                                            Korr11 = Korr11 - DataKonv.IkkeNullTall(rs("Hon").Value)
                                        End If
                                    Case 5 ' 05=      inngå i individuell refusjonsbehandling
                                        Bel12 = Bel12 + DataKonv.IkkeNullTall(rs("Hon").Value)
                                        If wKorr Then
                                            Korr12 = Korr12 - DataKonv.IkkeNullTall(rs("Hon").Value)
                                        End If
                                    Case 2 ' 02=      sendes på hvert enkelt tilfelle
                                        Bel13 = Bel13 + DataKonv.IkkeNullTall(rs("Hon").Value)
                                        If wKorr Then
                                            Korr13 = Korr13 - DataKonv.IkkeNullTall(rs("Hon").Value)
                                        End If
                                    Case 4 ' 04=      kun direkteoppgjør
                                        Bel14 = Bel14 + DataKonv.IkkeNullTall(rs("Hon").Value)
                                        If wKorr Then
                                            Korr14 = Korr14 - DataKonv.IkkeNullTall(rs("Hon").Value)
                                        End If
                                    Case 1 ' 01=      normal betalingsplikt
                                        Bel15 = Bel15 + DataKonv.IkkeNullTall(rs("Hon").Value)
                                        If wKorr Then
                                            Korr15 = Korr15 - DataKonv.IkkeNullTall(rs("Hon").Value)
                                        End If
                                End Select

                            Case OpusNRefType19.TUF
                                Bel9 = Bel9 + DataKonv.IkkeNullTall(rs("Hon").Value)
                                If wKorr Then
                                    Korr9 = Korr9 - DataKonv.IkkeNullTall(rs("Hon").Value)
                                End If
                            Case OpusNRefType19.LKGSpalte
                                Bel3 = Bel3 + DataKonv.IkkeNullTall(rs("Hon").Value)
                                If wKorr Then
                                    Korr3 = Korr3 - DataKonv.IkkeNullTall(rs("Hon").Value)
                                End If
                            Case Norsk.OpusNRefType19.TannskadeB
                                Bel21 = Bel21 + DataKonv.IkkeNullTall(rs("Hon").Value)
                                If wKorr Then
                                    Korr21 = Korr21 - DataKonv.IkkeNullTall(rs("Hon").Value)
                                End If
                            Case OpusNRefType19.Attrisjon
                                Bel16 = Bel16 + DataKonv.IkkeNullTall(rs("Hon").Value)
                                If wKorr Then
                                    Korr16 = Korr16 - DataKonv.IkkeNullTall(rs("Hon").Value)
                                End If
                            Case OpusNRefType19.Hypo
                                Bel17 = Bel17 + DataKonv.IkkeNullTall(rs("Hon").Value)
                                If wKorr Then
                                    Korr17 = Korr17 - DataKonv.IkkeNullTall(rs("Hon").Value)
                                End If
                            Case OpusNRefType19.Allergi
                                Bel18 = Bel18 + DataKonv.IkkeNullTall(rs("Hon").Value)
                                If wKorr Then
                                    Korr18 = Korr18 - DataKonv.IkkeNullTall(rs("Hon").Value)
                                End If
                            Case OpusNRefType19.TannskadeA
                                Bel20 = Bel20 + DataKonv.IkkeNullTall(rs("Hon").Value)
                                If wKorr Then
                                    Korr20 = Korr20 - DataKonv.IkkeNullTall(rs("Hon").Value)
                                End If
                            Case OpusNRefType19.MEvne
                                Bel22 = Bel22 + DataKonv.IkkeNullTall(rs("Hon").Value)
                                If wKorr Then
                                    Korr22 = Korr22 - DataKonv.IkkeNullTall(rs("Hon").Value)
                                End If
                            Case OpusNRefType19.ErklYrkesskade
                                Bel24 = Bel24 + DataKonv.IkkeNullTall(rs("Hon").Value)
                                If wKorr Then
                                    Korr24 = Korr24 - DataKonv.IkkeNullTall(rs("Hon").Value)
                                End If
                            Case OpusNRefType19.RøntgenLege
                                Bel25 = Bel25 + DataKonv.IkkeNullTall(rs("Hon").Value)
                                If wKorr Then
                                    Korr25 = Korr25 - DataKonv.IkkeNullTall(rs("Hon").Value)
                                End If
                            Case OpusNRefType19.RøntgenLege
                                Bel25 = Bel25 + BNum(rs("Hon").Value)
                                If wKorr Then
                                    Korr25 = Korr25 - BNum(rs("Hon").Value)
                                End If
                            Case OpusNRefType19.Tanntap
                                Bel26 = Bel26 + BNum(rs("Hon").Value)
                                If wKorr Then
                                    Korr26 = Korr26 - BNum(rs("Hon").Value)
                                End If
                        End Select
                    End If
                    ' Example: three counted lines with Hon 500, 250 and 0 give TotSumma 750 and
                    ' wAntElign 3, even if one of them has an unmapped type.
                    If Not wKorr Then
                        TotSumma = TotSumma + DataKonv.IkkeNullTall(rs("Hon").Value)
                        wAntElign = wAntElign + 1
                    End If
                End If
                rs.MoveNext()
            Loop
            rs.Close()
            rs = Nothing

            ' Looked up by the same FaktID used as Betaling.ID.
            wID = CStr(DataKonv.IkkeNull(sqlGet("SELECT [No] FROM Betaling WHERE ID = " & FaktID, True, Nothing)))
        End If

        ' The insurance system is passed to the report's constructor, so the report can vary its
        ' layout by it.
        Rpt20 = New rptNoTSamleregning20(_InsuranceSystem)
        With Rpt20
            .Document.Name = "Samleregning NAV 05-06.22"
            ' FaktID 0 gives an empty form. A FaktID > 0 with no counted lines leaves the whole
            ' block skipped, Rpt20 unused and the blank ActiveReport as the result.
            If FaktID = 0 Or (FaktID > 0 And wAntElign > 0) Then
                If FaktID > 0 Then
                    .ID = wID
                    ' WkrPrint now holds the invoice's provider because of the IniWorker call
                    ' above.
                    .lblProviderName.Text = WkrPrint.WkrFullName
                    .lblProviderAddress.Text = WkrPrint.Adr1 & " " & WkrPrint.Adr2
                    .lblProviderPostCodeOffice.Text = WkrPrint.PostNo & " " & WkrPrint.PostAdr
                    ' objNet.Utg1 picks the provider identifier: 1 prints birth date as ddMMyy
                    ' followed by the personal number, 2 prints the organisation number, and any
                    ' other value leaves the label empty.
                    If objNet.Utg1 = 1 Then
                        .lblProviderSSN.Text = Format(WkrPrint.WkrFDato, "ddMMyy") & WkrPrint.WkrPersNr
                    ElseIf objNet.Utg1 = 2 Then
                        .lblProviderSSN.Text = WkrPrint.OrgNo
                    End If
                    .lblPeriod.Text = wPeriode
                    .lblHPRdata.Text = WkrPrint.ProviderID
                End If
                If wAntElign > 0 Then
                    ' The Long is converted to text implicitly under Option Strict Off.
                    .lblAttachmentCount.Text = wAntElign
                End If

                ' Each amount and correction label is set only when its total is nonzero, so empty
                ' rows print blank rather than 0; negative totals are shown.
                If Val(Bel1) <> 0 Then
                    .lblAmount1.Text = Val(Bel1)
                End If
                If Val(Korr1) <> 0 Then
                    .lblCorr1.Text = Val(Korr1)
                End If
                If Val(Bel2) <> 0 Then
                    .lblAmount2.Text = Val(Bel2)
                End If
                If Val(Korr2) <> 0 Then
                    .lblCorr2.Text = Val(Korr2)
                End If
                If Val(Bel3) <> 0 Then
                    .lblAmount3.Text = Val(Bel3)
                End If
                If Val(Korr3) <> 0 Then
                    .lblCorr3.Text = Val(Korr3)
                End If
                If Val(Bel4) <> 0 Then
                    .lblAmount4.Text = Val(Bel4)
                End If
                If Val(Korr4) <> 0 Then
                    .lblCorr4.Text = Val(Korr4)
                End If
                If Val(Bel5) <> 0 Then
                    .lblAmount5.Text = Val(Bel5)
                End If
                If Val(Korr5) <> 0 Then
                    .lblCorr5.Text = Val(Korr5)
                End If
                If Val(Bel6) <> 0 Then
                    .lblAmount6.Text = Val(Bel6)
                End If
                If Val(Korr6) <> 0 Then
                    .lblCorr6.Text = Val(Korr6)
                End If
                If Val(Bel7) <> 0 Then
                    .lblAmount7.Text = Val(Bel7)
                End If
                If Val(Korr7) <> 0 Then
                    .lblCorr7.Text = Val(Korr7)
                End If
                If Val(Bel8) <> 0 Then
                    .lblAmount8.Text = Val(Bel8)
                End If
                If Val(Korr8) <> 0 Then
                    .lblCorr8.Text = Val(Korr8)
                End If
                If Val(Bel9) <> 0 Then
                    .lblAmount9.Text = Val(Bel9)
                End If
                If Val(Korr9) <> 0 Then
                    .lblCorr9.Text = Val(Korr9)
                End If
                If Val(Bel10) <> 0 Then
                    .lblAmount10.Text = Val(Bel10)
                End If
                If Val(Korr10) <> 0 Then
                    .lblCorr10.Text = Val(Korr10)
                End If
                If Val(Bel11) <> 0 Then
                    .lblAmount11.Text = Val(Bel11)
                End If
                If Val(Korr11) <> 0 Then
                    .lblCorr11.Text = Val(Korr11)
                End If
                If Val(Bel12) <> 0 Then
                    .lblAmount12.Text = Val(Bel12)
                End If
                If Val(Korr12) <> 0 Then
                    .lblCorr12.Text = Val(Korr12)
                End If
                If Val(Bel13) <> 0 Then
                    .lblAmount13.Text = Val(Bel13)
                End If
                If Val(Korr13) <> 0 Then
                    .lblCorr13.Text = Val(Korr13)
                End If
                If Val(Bel14) <> 0 Then
                    .lblAmount14.Text = Val(Bel14)
                End If
                If Val(Korr14) <> 0 Then
                    .lblCorr14.Text = Val(Korr14)
                End If
                If Val(Bel15) <> 0 Then
                    .lblAmount15.Text = Val(Bel15)
                End If
                If Val(Korr15) <> 0 Then
                    .lblCorr15.Text = Val(Korr15)
                End If
                If Val(Bel16) <> 0 Then
                    .lblAmount16.Text = Val(Bel16)
                End If
                If Val(Korr16) <> 0 Then
                    .lblCorr16.Text = Val(Korr16)
                End If
                If Val(Bel17) <> 0 Then
                    .lblAmount17.Text = Val(Bel17)
                End If
                If Val(Korr17) <> 0 Then
                    .lblCorr17.Text = Val(Korr17)
                End If
                If Val(Bel18) <> 0 Then
                    .lblAmount18.Text = Val(Bel18)
                End If
                If Val(Korr18) <> 0 Then
                    .lblCorr18.Text = Val(Korr18)
                End If
                If Val(Bel19) <> 0 Then
                    .lblAmount19.Text = Val(Bel19)
                End If
                If Val(Korr19) <> 0 Then
                    .lblCorr19.Text = Val(Korr19)
                End If
                If Val(Bel20) <> 0 Then
                    .lblAmount20.Text = Val(Bel20)
                End If
                If Val(Korr20) <> 0 Then
                    .lblCorr20.Text = Val(Korr20)
                End If
                If Val(Bel21) <> 0 Then
                    .lblAmount21.Text = Val(Bel21)
                End If
                If Val(Korr21) <> 0 Then
                    .lblCorr21.Text = Val(Korr21)
                End If
                If Val(Bel22) <> 0 Then
                    .lblAmount22.Text = Val(Bel22)
                End If
                If Val(Korr22) <> 0 Then
                    .lblCorr22.Text = Val(Korr22)
                End If
                If Val(Bel23) <> 0 Then
                    .lblAmount23.Text = Val(Bel23)
                End If
                If Val(Korr23) <> 0 Then
                    .lblCorr23.Text = Val(Korr23)
                End If
                If Val(Bel24) <> 0 Then
                    .lblAmount24.Text = Val(Bel24)
                End If
                If Val(Korr24) <> 0 Then
                    .lblCorr24.Text = Val(Korr24)
                End If
                If Val(Bel25) <> 0 Then
                    .lblAmount25.Text = Val(Bel25)
                End If
                If Val(Korr25) <> 0 Then
                    .lblCorr25.Text = Val(Korr25)
                End If
                If Val(Bel26) <> 0 Then
                    .lblAmount26.Text = Val(Bel26)
                End If
                If Val(Korr26) <> 0 Then
                    .lblCorr26.Text = Val(Korr26)
                End If
                ' The sum label follows the same rule: a zero total leaves it blank.
                If Val(TotSumma) <> 0 Then
                    .lblSumAmount.Text = Val(TotSumma)
                End If

                If FaktID > 0 Then
                    ' The account and tax municipality belong to the invoice's provider, so they
                    ' are left empty on the blank form.
                    .lblProviderAccount.Text = WkrPrint.KtoNr
                    If WkrPrint.PostNo <> "" Then
                        ' The post code is embedded as an SQL literal with apostrophes doubled.
                        ' The lookup is skipped when PostNo is empty, which leaves the
                        ' municipality label blank.
                        Dim Kommune As String = CStr(DataKonv.IkkeNull(sqlGet("SELECT KommuneNavn FROM Postadresseregister WHERE postnr = '" & Replace(WkrPrint.PostNo, "'", "''") & "'", True, Nothing)))
                        .lblProviderTaxMunicipality.Text = Kommune
                    End If
                End If

                ' Printed even on the blank form, where it reads just "ID: ".
                .lblID.Text = "ID: " & wID
                ' Detail.Tag carries the total for use elsewhere; a TotSumma of 750 gives ", kr
                ' 750". The bookmark labels this report's entry by the invoice number.
                .Detail.Tag = ", kr " & CStr(TotSumma)
                .Detail.AddBookmark(wID)

                ' Run builds the pages before the report is returned or printed; DoEvents lets the
                ' UI process pending messages during the long render.
                .Run()
                System.Windows.Forms.Application.DoEvents()

                SkrivNoSamleregning22 = Rpt20
                If PrintRpt Then
                    ' The print job is named after the invoice, e.g. "NAV05-06.22_ID" followed by
                    ' wID.
                    PrintUI.PrintReport(Rpt20, "NAV05-06.22_ID" & wID, PrintType.PrintReport)
                End If
            End If
        End With
        ' Clears only the local reference; the function result still points at the report.
        Rpt20 = Nothing

        System.Windows.Forms.Application.DoEvents()

        ' Sets the worker back to the session's own worker and clinic before the normal exit, so
        ' later printing does not keep the invoice's provider.
        WkrPrint.IniWorker(pubWID, pubCID)
        Exit Function
ErrorHandler:
        ' After reporting, the error state is cleared and On Error GoTo -1 ends the active
        ' handler, so On Error Resume Next covers the cleanup and failures there are ignored. The
        ' result is whatever was last assigned before the error.
        VisErr("Norsk.SkrivNoSamleregning22")
        Err.Clear()
        On Error GoTo -1
        On Error Resume Next
        ' Depending on where the error struck, either recordset may be Nothing, open or already
        ' closed, so each is checked before Close.
        If Not rs Is Nothing AndAlso rs.State = ADODB.ObjectStateEnum.adStateOpen Then rs.Close()
        If Not rs1 Is Nothing AndAlso rs1.State = ADODB.ObjectStateEnum.adStateOpen Then rs1.Close()
        ' The worker is restored even when the error happened before the switch to the invoice's
        ' provider, which just sets the same values again.
        WkrPrint.IniWorker(pubWID, pubCID)
    End Function

End Module
