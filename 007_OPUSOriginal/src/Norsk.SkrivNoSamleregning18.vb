Option Strict Off
Option Explicit On

Imports OPUS.Original.mod_Tekniker
Imports System.Data.SqlClient
Imports OPUS.Base

Imports OPUS.UI.General
Imports OPUS.BO
Imports UpgradeSupport
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Public Module Norsk



    ''' <summary>
    ''' Builds the collective claim form for one invoice and returns it as an ActiveReports report,
    ''' printing it as well when PrintRpt is True. For FaktID &gt; 0 it reads the invoice's header
    ''' row and treatment period, then sums each line's Hon into the category that its RegningType
    ''' (and for Bitt, its RefusjonOrto) selects. It fills the form's labels, runs the report and
    ''' restores the session worker. FaktID = 0 gives an unfilled form. A negative FaktID, or an
    ''' invoice with no counted line, returns the bare report created at the start.
    ''' </summary>
    Public Function SkrivNoSamleregning18(ByVal FaktID As Long, ByVal PrintRpt As Boolean, _InsuranceSystem As OpusNInsuranceSystem, Optional ByVal TOCnode As String = "") As DataDynamics.ActiveReports.ActiveReport
        ' Any runtime error from here on jumps to ErrPt, which shows it, closes open recordsets
        ' and restores the session worker.
        On Error GoTo ErrPt
        ' Worker and clinic IDs of the invoice's provider. They are handed to WkrPrint so its
        ' name, address and account describe that provider rather than the logged-in user.
        Dim mWID As Long, mCID As Long
        ' Number of invoice lines counted into SumBelop. It is printed as the attachment count and
        ' decides whether a FaktID > 0 form is filled at all.
        Dim siF As Long
        '26.04.2006/2006.09.04
        Dim sID As String, sPeriode As String
        ' Holds the municipality name looked up from the provider's postal code.
        Dim sBet As String

        ' One running sum of Hon per reimbursement category. Each starts at 0, and a category with
        ' no lines stays 0 and prints blank.
        Dim SMT As Double, YRK As Double, KRP As Double, PerioA As Double
        Dim PerioB As Double, SAMK As Double, IB As Double, Kreft As Double
        Dim BittF As Double, Bitt As Double, TUF As Double, LKG As Double
        Dim BittInv As Double, Bitt10 As Double, BittD As Double, BittRehab As Double
        '01.04.2008/2008.04.11
        Dim TA As Double, MEvne As Double, ErklYrkesskade As Double
        '2009.04.08 - Add RöntgenLege.
        Dim RontgenLege As Double
        ' When True, each line's fee is also booked into the matching Korr field, and the line is
        ' kept out of SumBelop and siF.
        Dim RefTo As Boolean
        ' RefSamleTotal collects frikort-dated lines of the four collective types and is printed
        ' in field 1. SumBelop is the grand total of counted lines.
        Dim RefSamleTotal As Double, RefSamleKorr As Double, SumBelop As Double
        Dim Tanntap As Double
        '2015.11.26
        Dim Attrisjon As Double, Hypo As Double, Allergi As Double
        Dim Tannskade As Double

        ' Korreksjoner per refusjonstype
        Dim SMTKorr As Double, YRKKorr As Double, KRPKorr As Double, PerioAKorr As Double
        ' Each Korr field only changes when RefTo is True, and then it runs negative. For example,
        ' two PerioA lines of 500 and 300 give PerioAKorr -800. RefSamleKorr instead grows
        ' positive.
        Dim PerioBKorr As Double, SAMKKorr As Double, IBKorr As Double, KreftKorr As Double
        Dim BittKorr As Double, BittInvKorr As Double, Bitt10Korr As Double, BittDKorr As Double
        Dim BittRehabKorr As Double, BittFKorr As Double, TUFKorr As Double, LKGKorr As Double
        Dim TAKorr As Double, MEvneKorr As Double, ErklYrkesskadeKorr As Double, RontgenLegeKorr As Double
        Dim TanntapKorr As Double, AttrisjonKorr As Double, HypoKorr As Double, AllergiKorr As Double
        Dim TannskadeKorr As Double

        ' Used only to derive the treatment period text, and closed on both branches that open it.
        Dim rsJ1 As ADODB.Recordset
        ' False for journal rows that RolledBackRecord reports as rolled back. Such rows add to no
        ' sum and no count.
        Dim bBehandle As Boolean

        ' Both start empty, so a blank form (FaktID = 0) prints "ID: " with nothing after it and
        ' no period.
        sID = ""
        sPeriode = ""
        ' Preset result. It is what the caller receives when the form is not filled, or when an
        ' error happens before the filled report is assigned.
        SkrivNoSamleregning18 = New DataDynamics.ActiveReports.ActiveReport
        Dim rsBet As ADODB.Recordset

        ' Zero or negative IDs skip every database read, so WkrPrint is not switched and no sums
        ' are built.
        If FaktID > 0 Then
            rsBet = New ADODB.Recordset
            ' The Kode 22000 row of the invoice supplies the worker, the clinic and a fallback
            ' date. The fee query below excludes the same code, so this row is never summed as
            ' a fee.
            rsBet.Open("SELECT BID, RID, Dato FROM Journal WHERE Kode = 22000 AND FaktID = " & CStr(FaktID), AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
            ' EOF means the invoice has no Kode 22000 row, and the session worker takes its place.
            If Not rsBet.EOF Then
                '2008.03.28
                mWID = DataKonv.IkkeNullTall(rsBet.Fields("BID").Value)
                ' The clinic ID comes from RID in the same header row as the worker's BID.
                mCID = DataKonv.IkkeNullTall(rsBet.Fields("RID").Value)
                '2009.09.18
                rsJ1 = New ADODB.Recordset
                ' Treatment period from the journal lines sharing a TVRID with the invoice
                ' lines, sorted by date. The first row gives the start and the last row the
                ' end, with BehDato preferred over Dato. One row gives the same date on both
                ' sides of " - ".
                rsJ1.Open("SELECT JLinje.Dato, JLinje.BehDato" & _
                          " FROM Journal FaktLinje" & _
                          " INNER JOIN Journal JLinje" & _
                                  " ON FaktLinje.TVRID = JLinje.TVRID" & _
                          " WHERE (FaktLinje.FaktID = " & FaktID & ")" & _
                          " ORDER BY JLinje.Dato, JLinje.BehDato", _
                          AdoCon, _
                          ADODB.CursorTypeEnum.adOpenKeyset, _
                          ADODB.LockTypeEnum.adLockOptimistic)
                ' The query is sorted by date, so the first row holds the earliest treatment and
                ' the last row the latest.
                If Not rsJ1.EOF Then
                    ' A null or non-date BehDato fails IsDate, so the plain journal Dato is used
                    ' for that end of the period.
                    If IsDate(rsJ1.Fields("BehDato").Value) Then
                        sPeriode = Format(BStr(rsJ1.Fields("BehDato").Value), "Short Date")
                    Else
                        sPeriode = Format(BStr(rsJ1.Fields("Dato").Value), "Short Date")
                    End If
                    ' Requires a cursor that can move backwards. The keyset cursor opened above
                    ' allows it.
                    rsJ1.MoveLast()
                    If IsDate(rsJ1.Fields("BehDato").Value) Then
                        sPeriode = sPeriode & " - " & Format(BStr(rsJ1.Fields("BehDato").Value), "Short Date")
                    Else
                        sPeriode = sPeriode & " - " & Format(BStr(rsJ1.Fields("Dato").Value), "Short Date")
                    End If
                    rsJ1.Close()
                Else
                    ' With no matching journal lines, the period falls back to month and
                    ' two-digit year of the header date.
                    sPeriode = Format(rsBet.Fields("Dato").Value, "MMyy")
                    ' The recordset is closed on this branch too, so no journal query stays open
                    ' during the fee loop.
                    rsJ1.Close()
                End If
            Else
                ' Without a header row, the logged-in worker and clinic and the current month
                ' are used instead.
                mWID = pubWID
                ' pubWID and pubCID are the session's own worker and clinic. The same pair is
                ' restored when the function ends.
                mCID = pubCID
                ' This gives the same four-digit month-and-year shape as the header-date fallback,
                ' taken from the current date.
                sPeriode = VB6.Format(Today, "mmyy")
            End If
            ' The header recordset is closed and released before rsBet is reused for the fee
            ' query.
            rsBet.Close()
            rsBet = Nothing

            ' Loads the provider into the shared WkrPrint object that the label code reads below.
            ' Every exit path must call IniWorker with pubWID/pubCID again, or later code would
            ' keep seeing this provider.
            WkrPrint.IniWorker(mWID, mCID)

            ' The same variable now holds the fee lines. The error handler closes whichever query
            ' it holds at the time.
            rsBet = New ADODB.Recordset
            ' Rows come sorted by RegningType and RefusjonOrto. The sums do not depend on that
            ' order.
            rsBet.Open("SELECT TKassen.RegningType, TKassen.PasFrikortDato, TKassen.RefusjonOrto," & _
                " Journal.* " & _
                " FROM TKassen" & _
                " LEFT JOIN Journal" & _
                " ON Journal.TVRID = TKassen.ID" & _
                " WHERE FaktID = " & FaktID & _
                " AND Kode NOT IN (22000)" & _
                " ORDER BY RegningType, RefusjonOrto", _
            AdoCon, _
            ADODB.CursorTypeEnum.adOpenKeyset, _
            ADODB.LockTypeEnum.adLockOptimistic)
            ' One pass over every non-header line of the invoice. Each line adds to at most one
            ' category sum.
            Do While Not rsBet.EOF
                '2015.02.13
                If JOURNAL1.RolledBackRecord(CInt(rsBet.Fields("ID").Value), Nothing) Then
                    bBehandle = False
                Else
                    bBehandle = True
                End If
                ' Skipped lines affect neither the category sums nor SumBelop nor the attachment
                ' count.
                If bBehandle Then
                    ' A RegningType matched by no case here adds to no category. Such a line still
                    ' reaches SumBelop and siF, like an unmatched Bitt line.
                    Select Case rsBet.Fields("Regningtype").Value
                        ' For these four types, a line with PasFrikortDato filled goes to the
                        ' collective total in field 1 instead of its own category. Example:
                        ' PerioA lines of 500 and 300 plus one of 200 with a frikort date give
                        ' RefSamleTotal 200, PerioA 800, SumBelop 1000 and siF 3.
                        Case Is = OpusNRefType15.PerioA, OpusNRefType15.PerioB, OpusNRefType15.SAMK, OpusNRefType15.BittF
                            ' BStr turns the date field into text. Any non-empty value, not just a
                            ' valid date, sends the line to the collective total.
                            If BStr(rsBet.Fields("PasFrikortDato").Value) <> "" Then
                                '2015.01.11
                                RefSamleTotal += DataKonv.IkkeNullTall(rsBet.Fields("Hon").Value)
                                ' When RefTo is True, the fee is also booked as a correction.
                                ' Here it is added to RefSamleKorr, while every category below
                                ' subtracts it.
                                If RefTo Then
                                    RefSamleKorr += DataKonv.IkkeNullTall(rsBet.Fields("Hon").Value)
                                End If
                            Else
                                ' The type is checked a second time here to choose among the four
                                ' separate sums for lines without a frikort date.
                                Select Case rsBet.Fields("Regningtype").Value
                                    Case Is = OpusNRefType15.PerioA
                                        PerioA = PerioA + DataKonv.IkkeNullTall(rsBet.Fields("Hon").Value)
                                        If RefTo Then
                                            PerioAKorr = PerioAKorr - DataKonv.IkkeNullTall(rsBet.Fields("Hon").Value)
                                        End If
                                    Case Is = OpusNRefType15.PerioB
                                        PerioB = PerioB + DataKonv.IkkeNullTall(rsBet.Fields("Hon").Value)
                                        If RefTo Then
                                            PerioBKorr = PerioBKorr - DataKonv.IkkeNullTall(rsBet.Fields("Hon").Value)
                                        End If
                                    Case Is = OpusNRefType15.SAMK
                                        SAMK = SAMK + DataKonv.IkkeNullTall(rsBet.Fields("Hon").Value)
                                        If RefTo Then
                                            SAMKKorr = SAMKKorr - DataKonv.IkkeNullTall(rsBet.Fields("Hon").Value)
                                        End If
                                    Case Is = OpusNRefType15.BittF
                                        BittF = BittF + DataKonv.IkkeNullTall(rsBet.Fields("Hon").Value)
                                        If RefTo Then
                                            BittFKorr = BittFKorr - DataKonv.IkkeNullTall(rsBet.Fields("Hon").Value)
                                        End If
                                End Select
                            End If
                        ' Each single-category case below follows the same pattern: Hon is added
                        ' to its sum and, with RefTo set, subtracted from its Korr field.
                        Case Is = OpusNRefType15.sMT
                            SMT = SMT + DataKonv.IkkeNullTall(rsBet.Fields("Hon").Value)
                            If RefTo Then
                                SMTKorr = SMTKorr - DataKonv.IkkeNullTall(rsBet.Fields("Hon").Value)
                            End If
                        Case Is = OpusNRefType15.YrkesSkade
                            YRK = YRK + DataKonv.IkkeNullTall(rsBet.Fields("Hon").Value)
                            If RefTo Then
                                YRKKorr = YRKKorr - DataKonv.IkkeNullTall(rsBet.Fields("Hon").Value)
                            End If
                        Case Is = OpusNRefType15.Krigspensjon
                            KRP = KRP + DataKonv.IkkeNullTall(rsBet.Fields("Hon").Value)
                            If RefTo Then
                                KRPKorr = KRPKorr - DataKonv.IkkeNullTall(rsBet.Fields("Hon").Value)
                            End If
                        Case Is = OpusNRefType15.IB
                            IB = IB + DataKonv.IkkeNullTall(rsBet.Fields("Hon").Value)
                            If RefTo Then
                                IBKorr = IBKorr - DataKonv.IkkeNullTall(rsBet.Fields("Hon").Value)
                            End If
                        Case Is = OpusNRefType15.Kreft
                            Kreft = Kreft + DataKonv.IkkeNullTall(rsBet.Fields("Hon").Value)
                            If RefTo Then
                                KreftKorr = KreftKorr - DataKonv.IkkeNullTall(rsBet.Fields("Hon").Value)
                            End If
                        Case Is = OpusNRefType15.Bitt
                            ' Bitt lines are split again by RefusjonOrto into five rate
                            ' groups. Any other value, including null read as 0, is summed
                            ' into no Bitt field.
                            Select Case CDbl(DataKonv.IkkeNullTall(rsBet.Fields("RefusjonOrto").Value))
                                ' The RefusjonOrto values are distinct, so the order of these
                                ' cases has no effect on the sums.
                                Case Is = 3 'Bitt/Trenger hjelp: 20%-sats.
                                    Bitt = Bitt + DataKonv.IkkeNullTall(rsBet.Fields("Hon").Value)
                                    If RefTo Then
                                        BittKorr = BittKorr - DataKonv.IkkeNullTall(rsBet.Fields("Hon").Value)
                                    End If
                                Case Is = 5 'Bitt/Inv.stønad: 15%-sats.
                                    BittInv = BittInv + DataKonv.IkkeNullTall(rsBet.Fields("Hon").Value)
                                    If RefTo Then
                                        BittInvKorr = BittInvKorr - DataKonv.IkkeNullTall(rsBet.Fields("Hon").Value)
                                    End If
                                Case Is = 2 'Bitt: 10%-sats.
                                    Bitt10 += DataKonv.IkkeNullTall(rsBet.Fields("Hon").Value)
                                    If RefTo Then
                                        Bitt10Korr -= DataKonv.IkkeNullTall(rsBet.Fields("Hon").Value)
                                    End If
                                Case Is = 4 'BittD: 10%-sats.
                                    BittD += DataKonv.IkkeNullTall(rsBet.Fields("Hon").Value)
                                    If RefTo Then
                                        BittDKorr -= DataKonv.IkkeNullTall(rsBet.Fields("Hon").Value)
                                    End If
                                Case Is = 1 'Bitt/Rehab.stønad: 20%-sats.
                                    BittRehab += DataKonv.IkkeNullTall(rsBet.Fields("Hon").Value)
                                    If RefTo Then
                                        BittRehabKorr -= DataKonv.IkkeNullTall(rsBet.Fields("Hon").Value)
                                    End If
                            End Select
                        Case Is = OpusNRefType15.TUF
                            TUF = TUF + DataKonv.IkkeNullTall(rsBet.Fields("Hon").Value)
                            If RefTo Then
                                TUFKorr = TUFKorr - DataKonv.IkkeNullTall(rsBet.Fields("Hon").Value)
                            End If
                        Case Is = OpusNRefType15.LKGSpalte
                            LKG = LKG + DataKonv.IkkeNullTall(rsBet.Fields("Hon").Value)
                            If RefTo Then
                                LKGKorr = LKGKorr - DataKonv.IkkeNullTall(rsBet.Fields("Hon").Value)
                            End If
                        '2008.04.05
                        Case Is = OpusNRefType15.TannskadeB
                            ' TannskadeB is summed into TA, which prints in field 21, while
                            ' TannskadeA goes to Tannskade in field 20.
                            TA = TA + DataKonv.IkkeNullTall(rsBet.Fields("Hon").Value)
                            If RefTo Then
                                TAKorr = TAKorr - DataKonv.IkkeNullTall(rsBet.Fields("Hon").Value)
                            End If
                        '2015.11.26
                        Case Is = OpusNRefType15.Attrisjon
                            ' Attrisjon, Hypo and Allergi print in fields 16 to 18.
                            Attrisjon = Attrisjon + DataKonv.IkkeNullTall(rsBet.Fields("Hon").Value)
                            If RefTo Then
                                AttrisjonKorr = AttrisjonKorr - DataKonv.IkkeNullTall(rsBet.Fields("Hon").Value)
                            End If
                        '2015.12.01
                        Case Is = OpusNRefType15.Hypo
                            Hypo = Hypo + DataKonv.IkkeNullTall(rsBet.Fields("Hon").Value)
                            If RefTo Then
                                HypoKorr = HypoKorr - DataKonv.IkkeNullTall(rsBet.Fields("Hon").Value)
                            End If
                        Case Is = OpusNRefType15.Allergi
                            Allergi = Allergi + DataKonv.IkkeNullTall(rsBet.Fields("Hon").Value)
                            If RefTo Then
                                AllergiKorr = AllergiKorr - DataKonv.IkkeNullTall(rsBet.Fields("Hon").Value)
                            End If
                        Case Is = OpusNRefType15.TannskadeA
                            Tannskade = Tannskade + DataKonv.IkkeNullTall(rsBet.Fields("Hon").Value)
                            If RefTo Then
                                TannskadeKorr = TannskadeKorr - DataKonv.IkkeNullTall(rsBet.Fields("Hon").Value)
                            End If
                        '2022.03.21
                        Case Is = OpusNRefType15.MEvne
                            ' MEvne prints in field 22, and ErklYrkesskade prints in field 24.
                            MEvne = MEvne + DataKonv.IkkeNullTall(rsBet.Fields("Hon").Value)
                            If RefTo Then
                                MEvneKorr = MEvneKorr - DataKonv.IkkeNullTall(rsBet.Fields("Hon").Value)
                            End If
                        Case Is = OpusNRefType15.ErklYrkesskade
                            ErklYrkesskade = ErklYrkesskade + DataKonv.IkkeNullTall(rsBet.Fields("Hon").Value)
                            If RefTo Then
                                ErklYrkesskadeKorr = ErklYrkesskadeKorr - DataKonv.IkkeNullTall(rsBet.Fields("Hon").Value)
                            End If
                        '2009.04.08
                        Case Is = OpusNRefType15.RøntgenLege
                            ' RøntgenLege prints in field 25.
                            RontgenLege = RontgenLege + DataKonv.IkkeNullTall(rsBet.Fields("Hon").Value)
                            If RefTo Then
                                RontgenLegeKorr = RontgenLegeKorr - DataKonv.IkkeNullTall(rsBet.Fields("Hon").Value)
                            End If
                        '2011.04.10
                        Case Is = OpusNRefType15.RøntgenLege
                            RontgenLege = RontgenLege + BNum(rsBet.Fields("Hon").Value)
                            If RefTo Then
                                RontgenLegeKorr = RontgenLegeKorr - BNum(rsBet.Fields("Hon").Value)
                            End If
                        '2011.06.27
                        Case Is = OpusNRefType15.Tanntap
                            ' Tanntap reads Hon through BNum rather than IkkeNullTall and prints
                            ' in field 26.
                            Tanntap = Tanntap + BNum(rsBet.Fields("Hon").Value)
                            If RefTo Then
                                TanntapKorr = TanntapKorr - BNum(rsBet.Fields("Hon").Value)
                            End If
                    End Select
                    ' Every treated line counts here, including a Bitt line whose RefusjonOrto
                    ' matches none of 1–5. Such a line adds to SumBelop and the attachment
                    ' count but to no category field, so the form's sum can exceed its rows.
                    ' With RefTo set, a line is left out of both.
                    If Not RefTo Then
                        ' SumBelop is the sum printed as the form total and as the amount in the
                        ' detail tag.
                        SumBelop = SumBelop + DataKonv.IkkeNullTall(rsBet.Fields("Hon").Value)
                        siF = siF + 1
                    End If
                End If
                ' Moving forward after every row, skipped or not, keeps the loop from repeating a
                ' row.
                rsBet.MoveNext()
            Loop
            ' The fee query is closed before the invoice number is fetched from Betaling. sID
            ' stays empty when no Betaling row has that ID.
            rsBet.Close()
            rsBet = Nothing
            '2008.03.28
            sID = DataKonv.IkkeNull(sqlGet("SELECT [No] FROM Betaling WHERE ID = " & CStr(FaktID), True, Nothing))
        End If

        ' 10.11.2023 
        ' Changed from rptNoSamleregning18 to rptNoTSamleregning18 (T)
        Dim rptT As rptNoTSamleregning18 = New rptNoTSamleregning18(_InsuranceSystem)
        ' The report object is created for the given insurance system and filled through the With
        ' block. It becomes the result only after it has run.
        With rptT
            ' Sets the document name that the report carries.
            .Document.Name = "Samleregning NAV 05-06.22"
            '2008.06.11
            If FaktID = 0 Or (FaktID > 0 And siF > 0) Then
                ' The outer test lets a blank form through for FaktID = 0 and a filled one only
                ' when at least one line was counted. This inner test keeps provider details off
                ' the blank form.
                If FaktID > 0 Then
                    .ID = sID
                    ' The name, address and numbers below all come from the provider that
                    ' IniWorker loaded.
                    .lblProviderName.Text = WkrPrint.WkrFullName
                    ' Address lines are joined with one space, and an empty Adr2 leaves a
                    ' trailing space.
                    .lblProviderAddress.Text = WkrPrint.Adr1 & " " & WkrPrint.Adr2
                    .lblProviderPostCodeOffice.Text = WkrPrint.PostNo & " " & WkrPrint.PostAdr
                    ' Utg1 = 1 prints birth date as ddMMyy followed by the personal number,
                    ' and Utg1 = 2 prints the organisation number. Any other value leaves the
                    ' field blank.
                    If objNet.Utg1 = 1 Then
                        ' The birth date is formatted as six digits and the personal number is
                        ' appended with no separator.
                        .lblProviderSSN.Text = Format(WkrPrint.WkrFDato, "ddMMyy") & WkrPrint.WkrPersNr
                    ElseIf objNet.Utg1 = 2 Then
                        .lblProviderSSN.Text = WkrPrint.OrgNo
                    End If
                    ' This is either a "start - end" range of short dates or a four-digit
                    ' month-and-year value from a fallback.
                    .lblPeriod.Text = sPeriode
                    ' Printed in the HPR label.
                    .lblHPRdata.Text = WkrPrint.ProviderID
                End If
                ' The attachment count is the number of counted invoice lines, not the number
                ' of categories.
                If siF > 0 Then
                    .lblAttachmentCount.Text = CStr(siF)
                End If
                ' A zero amount leaves its field blank rather than printing 0. Each
                ' Amount/Corr label pair shares a number, so a new category needs both labels
                ' on the report.
                If Val(RefSamleTotal) <> 0 Then .lblAmount1.Text = CStr(Val(RefSamleTotal))
                If Val(RefSamleKorr) <> 0 Then .lblCorr1.Text = CStr(Val(RefSamleKorr))
                ' The label numbers follow the form's layout, not the order of the variables. For
                ' example, SMT is field 2, LKG is field 3 and KRP is field 23.
                If Val(SMT) <> 0 Then .lblAmount2.Text = CStr(Val(SMT))
                If Val(SMTKorr) <> 0 Then .lblCorr2.Text = CStr(Val(SMTKorr))
                If Val(LKG) <> 0 Then .lblAmount3.Text = CStr(Val(LKG))
                If Val(LKGKorr) <> 0 Then .lblCorr3.Text = CStr(Val(LKGKorr))
                If Val(Kreft) <> 0 Then .lblAmount4.Text = CStr(Val(Kreft))
                If Val(KreftKorr) <> 0 Then .lblCorr4.Text = CStr(Val(KreftKorr))
                If Val(IB) <> 0 Then .lblAmount5.Text = CStr(Val(IB))
                If Val(IBKorr) <> 0 Then .lblCorr5.Text = CStr(Val(IBKorr))
                If Val(SAMK) <> 0 Then .lblAmount6.Text = CStr(Val(SAMK))
                If Val(SAMKKorr) <> 0 Then .lblCorr6.Text = CStr(Val(SAMKKorr))
                If Val(PerioA) <> 0 Then .lblAmount7.Text = CStr(Val(PerioA))
                If Val(PerioAKorr) <> 0 Then .lblCorr7.Text = CStr(Val(PerioAKorr))
                If Val(PerioB) <> 0 Then .lblAmount8.Text = CStr(Val(PerioB))
                If Val(PerioBKorr) <> 0 Then .lblCorr8.Text = CStr(Val(PerioBKorr))
                If Val(TUF) <> 0 Then .lblAmount9.Text = CStr(Val(TUF))
                If Val(TUFKorr) <> 0 Then .lblCorr9.Text = CStr(Val(TUFKorr))
                If Val(BittF) <> 0 Then .lblAmount10.Text = CStr(Val(BittF))
                If Val(BittFKorr) <> 0 Then .lblCorr10.Text = CStr(Val(BittFKorr))
                If Val(Bitt) <> 0 Then .lblAmount11.Text = CStr(Val(Bitt))
                If Val(BittKorr) <> 0 Then .lblCorr11.Text = CStr(Val(BittKorr))
                If Val(BittInv) <> 0 Then .lblAmount12.Text = CStr(Val(BittInv))
                If Val(BittInvKorr) <> 0 Then .lblCorr12.Text = CStr(Val(BittInvKorr))
                If Val(Bitt10) <> 0 Then .lblAmount13.Text = CStr(Val(Bitt10))
                If Val(Bitt10Korr) <> 0 Then .lblCorr13.Text = CStr(Val(Bitt10Korr))
                If Val(BittD) <> 0 Then .lblAmount14.Text = CStr(Val(BittD))
                If Val(BittDKorr) <> 0 Then .lblCorr14.Text = CStr(Val(BittDKorr))
                If Val(BittRehab) <> 0 Then .lblAmount15.Text = CStr(Val(BittRehab))
                If Val(BittRehabKorr) <> 0 Then .lblCorr15.Text = CStr(Val(BittRehabKorr))
                If Val(Attrisjon) <> 0 Then .lblAmount16.Text = CStr(Val(Attrisjon))
                If Val(AttrisjonKorr) <> 0 Then .lblCorr16.Text = CStr(Val(AttrisjonKorr))
                If Val(Hypo) <> 0 Then .lblAmount17.Text = CStr(Val(Hypo))
                If Val(HypoKorr) <> 0 Then .lblCorr17.Text = CStr(Val(HypoKorr))
                If Val(Allergi) <> 0 Then .lblAmount18.Text = CStr(Val(Allergi))
                If Val(AllergiKorr) <> 0 Then .lblCorr18.Text = CStr(Val(AllergiKorr))
                If Val(YRK) <> 0 Then .lblAmount19.Text = CStr(Val(YRK))
                If Val(YRKKorr) <> 0 Then .lblCorr19.Text = CStr(Val(YRKKorr))
                If Val(Tannskade) <> 0 Then .lblAmount20.Text = CStr(Val(Tannskade))
                If Val(TannskadeKorr) <> 0 Then .lblCorr20.Text = CStr(Val(TannskadeKorr))
                If Val(TA) <> 0 Then .lblAmount21.Text = CStr(Val(TA))
                If Val(TAKorr) <> 0 Then .lblCorr21.Text = CStr(Val(TAKorr))
                If Val(MEvne) <> 0 Then .lblAmount22.Text = CStr(Val(MEvne)) '2022.03.21
                If Val(MEvneKorr) <> 0 Then .lblCorr22.Text = CStr(Val(MEvneKorr))
                If Val(KRP) <> 0 Then .lblAmount23.Text = CStr(Val(KRP))
                If Val(KRPKorr) <> 0 Then .lblCorr23.Text = CStr(Val(KRPKorr))
                If Val(ErklYrkesskade) <> 0 Then .lblAmount24.Text = CStr(Val(ErklYrkesskade))
                If Val(ErklYrkesskadeKorr) <> 0 Then .lblCorr24.Text = CStr(Val(ErklYrkesskadeKorr))
                If Val(RontgenLege) <> 0 Then .lblAmount25.Text = CStr(Val(RontgenLege))
                If Val(RontgenLegeKorr) <> 0 Then .lblCorr25.Text = CStr(Val(RontgenLegeKorr))
                '2011.08.27
                If Val(Tanntap) <> 0 Then .lblAmount26.Text = CStr(Val(Tanntap))
                If Val(TanntapKorr) <> 0 Then .lblCorr26.Text = CStr(Val(TanntapKorr))
                ' The total is printed only when it is non-zero. It can differ from the sum of the
                ' printed category fields.
                If Val(SumBelop) <> 0 Then .lblSumAmount.Text = CStr(Val(SumBelop))

                If FaktID > 0 Then
                    ' The provider's account number is printed only on a real invoice.
                    .lblProviderAccount.Text = WkrPrint.KtoNr
                    ' The municipality is looked up by postal code with quotes doubled. An
                    ' empty code, or a code not in Postadresseregister, leaves the field
                    ' empty.
                    If WkrPrint.PostNo <> "" Then
                        ' The postal code's quotes are doubled before it is placed in the SQL
                        ' literal, so a code containing an apostrophe still forms a valid query.
                        sBet = DataKonv.IkkeNull(sqlGet("SELECT KommuneNavn FROM Postadresseregister WHERE postnr = '" & Replace(WkrPrint.PostNo, "'", "''") & "'", True, Nothing))
                        '2013.03.08
                        .lblProviderTaxMunicipality.Text = sBet
                    End If
                End If
                ' 12.10.2023
                .lblID.Text = "ID: " & sID
                ' The tag carries the claim sum. For example, SumBelop 1000 gives ", kr 1000".
                .Detail.Tag = ", kr " & CStr(SumBelop)
                ' A bookmark named after the invoice number is added to the detail section.
                .Detail.AddBookmark(sID)
                ' The report is run before it is returned or printed, so the caller always
                ' gets generated pages.
                .Run()
                ' Lets pending window messages run after generating the report and before it is
                ' returned or printed.
                Application.DoEvents()
                '2008.03.11
                SkrivNoSamleregning18 = rptT
                ' The print job name combines the form name and the invoice number, so with an
                ' empty sID it ends in "_ID".
                If PrintRpt Then
                    PrintUI.PrintReport(rptT, "NAV05-06.22_ID" & sID, PrintType.Samleregning)
                End If
            End If
        End With
        ' Only the local variable is cleared. The report stays referenced by the function
        ' result.
        rptT = Nothing

        ' Processes pending UI messages again before the session worker is restored.
        Application.DoEvents()

        ' Restores the session worker so later code sees pubWID/pubCID again, not the
        ' invoice's provider.
        WkrPrint.IniWorker(pubWID, pubCID)
        ' Leaves before the handler, so it runs only when an error occurs.
        Exit Function

ErrPt:
        ' Errors are shown to the user and swallowed. The caller gets whatever result was set
        ' at that point and no exception.
        VisErr("Norsk.SkrivNoSamleregning18")
        ' The error is cleared after VisErr has reported it, so it does not reach the caller.
        Err.Clear()
        ' Each recordset is checked for Nothing and open state first, because the error may have
        ' come before it was created or after it was closed.
        If Not rsBet Is Nothing AndAlso rsBet.State = ADODB.ObjectStateEnum.adStateOpen Then rsBet.Close()
        If Not rsJ1 Is Nothing AndAlso rsJ1.State = ADODB.ObjectStateEnum.adStateOpen Then rsJ1.Close()
        ' Ends the active error-handling state so the new On Error mode below takes effect inside
        ' the handler.
        On Error GoTo -1
        ' From here, a failure while restoring the worker is ignored instead of re-entering the
        ' handler.
        On Error Resume Next
        ' Restores the session worker on the error path as well, matching the normal exit.
        WkrPrint.IniWorker(pubWID, pubCID)
        Exit Function
    End Function

End Module
