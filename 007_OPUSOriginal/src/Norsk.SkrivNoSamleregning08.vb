Option Strict Off
Option Explicit On

Imports ADODB
Imports System.Windows.Forms
Imports DataDynamics.ActiveReports
Imports DataDynamics.ActiveReports.Document
Imports OPUS.UI.General
Imports Rallavik.BusinessLogic
Imports Microsoft.VisualBasic.Compatibility

Partial Public Module Norsk

    ''-------------------------------------------------------------------------------
    ''' <summary>
    ''' Samleregning NAV 05.22
    ''' </summary>
    ''' <param name="FaktID">ID for samleregning som skal skrives ut</param>
    ''' <param name="PrintRpt">True hvis utskrift skal settes i gang</param>
    ''' <param name="TOCnode">True hvis det skal kobles opp mot en TOC</param>
    ''' <returns>Rapportobjektet som er generert</returns>
    ''' <remarks>
    ''' Brukere: MAL SKRIVREGNING
    ''' </remarks>
    ''-------------------------------------------------------------------------------


    Function SkrivNoSamleregning08( _
            ByVal FaktID As Long, _
            ByVal PrintRpt As Boolean, _
            Optional ByVal TOCnode As String = "" _
        ) As DataDynamics.ActiveReports.ActiveReport
        ' ----------------------------------------------
        ' Dette gir samleskjemaet
        ' ----------------------------------------------
        Dim rsFakt As ADODB.Recordset
        ' RsJpost holds the journal lines joined through TVRID that give the period's first and
        ' last dates. It is only opened for a positive FaktID that has a Kode 22000 row, and the
        ' error handler closes it if it is still open.
        Dim RsJpost As ADODB.Recordset
        ' SQL is reused several times. It holds the totals query, then the provider's formatted
        ' birth date, then the personal number and finally the municipality name, and each use
        ' overwrites the one before.
        Dim SQL As String
        ' Info for trygdekassen
        Dim LKGSpalte As Double
        ' Each category total sums Hon over the counted rows of one reimbursement type and prints
        ' on its own form row: SMT on row 2, Yrkesskade on 19, Krigspensjon on 23, TUF on 9 and IB
        ' on 5.
        Dim SMT As Double
        Dim Yrkesskade As Double
        Dim Krigspensjon As Double
        Dim TUF As Double
        Dim IB As Double
        ' PerioA (row 7), PerioB (row 8), SAMK (row 6) and BittF (row 10) collect only rows
        ' without a free-card date. Rows of these types that have one go to Frikort instead.
        Dim PerioA As Double
        Dim PerioB As Double
        Dim SAMK As Double
        Dim BittF As Double
        Dim BittB As Double
        ' Attrisjon prints on row 16, Allergi on 18, Hypo on 17, Kreft on 4, TannskadeA on 20,
        ' TannskadeB on 21 and MEvne on 22.
        Dim Attrisjon As Double
        Dim Allergi As Double
        Dim Hypo As Double
        Dim Kreft As Double
        Dim TannskadeA As Double
        Dim TannskadeB As Double
        Dim MEvne As Double
        ' Bitt, BittAllergi, BittB, BittAttrisjon and BittTUF are filled only from Bitt-type rows,
        ' chosen by RefusjonOrto 3, 5, 2, 4 and 1. They print on rows 11 to 15 in that order.
        Dim Bitt As Double
        Dim BittAllergi As Double
        Dim BittAttrisjon As Double
        Dim BittTUF As Double
        ' Korreksjoner
        Dim LKGSpalteKorr As Double
        ' Each correction mirrors the total of the same name and prints in the matching lblCorr
        ' row. It changes only while blnCreditNote is True.
        Dim SMTKorr As Double
        Dim YrkesskadeKorr As Double
        Dim KrigspensjonKorr As Double
        Dim TUFKorr As Double
        Dim IBKorr As Double
        Dim PerioAKorr As Double
        Dim PerioBKorr As Double
        Dim SAMKKorr As Double
        Dim BittFKorr As Double
        Dim BittBKorr As Double
        Dim AttrisjonKorr As Double
        Dim AllergiKorr As Double
        Dim HypoKorr As Double
        Dim KreftKorr As Double
        Dim TannskadeAKorr As Double
        Dim TannskadeBKorr As Double
        Dim MEvneKorr As Double
        Dim BittKorr As Double
        Dim BittAllergiKorr As Double
        Dim BittAttrisjonKorr As Double
        Dim BittTUFKorr As Double
        ' ----------------------------------------------
        Dim Frikort As Double
        ' Frikort gathers Hon from PerioA, PerioB, SAMK and BittF rows that carry a free-card
        ' date, whatever their type, and prints on row 1.
        Dim FrikortKorr As Double
        '
        Dim wBID As Long
        ' wBID and wCID choose the worker whose name, address, birth date and account go on the
        ' form. They come from the Kode 22000 row or fall back to pubWID/pubCID.
        Dim wCID As Long
        '
        Dim blnCopy As Boolean
        ' blnCreditNote chooses the path per row. While it is False, every counted row adds to
        ' dblAmount and lngLines. While it is True, the corrections are filled instead.
        Dim blnCreditNote As Boolean
        ' dblAmount sums Hon over every counted row, including rows whose type or RefusjonOrto
        ' matches no category, so it can exceed the printed category rows. It feeds lblSumAmount
        ' and the Detail tag.
        Dim dblAmount As Double
        ' lngLines counts journal rows, not patients. A positive FaktID whose count stays 0 gets
        ' no filled form.
        Dim lngLines As Long
        '
        ' Løkkevariabler er dimensjonert i starten av funksjonen.
        ' ----------------------------------------------
        On Error GoTo Err_SkrivNoSamleregning05
        ' ----------------------------------------------
        Dim Regningsnr As String = ""
        ' PeriodeTekst is a "first - last" date range when journal lines exist, otherwise a
        ' four-character month-year text. It reaches the form only for a positive FaktID.
        Dim PeriodeTekst As String = ""
        '
        '
        SkrivNoSamleregning08 = New DataDynamics.ActiveReports.ActiveReport
        '
        ' Finn regningsnr for samleregningen
        ' ----------------------------------
        If FaktID > 0 Then
            ' rsFakt is used twice: first for the Kode 22000 row, then, after being closed and
            ' cleared, for the totals query.
            rsFakt = New ADODB.Recordset
            '
            rsFakt.Open("SELECT BID, RID, Dato FROM Journal WHERE Kode = 22000 AND FaktID = " & FaktID, AdoCon, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
            ' The Kode 22000 row for this FaktID supplies BID and RID, which become wBID and wCID.
            If Not rsFakt.EOF Then
                ' These are read while rsFakt is still on the Kode 22000 row, whose Dato also
                ' serves as the fallback period below.
                wBID = IkkeNullTall(rsFakt.Fields("BID").Value)
                wCID = IkkeNullTall(rsFakt.Fields("RID").Value)
                '
                RsJpost = New ADODB.Recordset
                ' Each line on this invoice is joined to every journal row sharing its TVRID, so
                ' the period spans all those rows, not only the invoice lines.
                RsJpost.Open("" _
                    & "SELECT JLinje.Dato, JLinje.BehDato " _
                    & "FROM Journal FaktLinje INNER JOIN Journal JLinje ON FaktLinje.TVRID = JLinje.TVRID " _
                    & "WHERE (FaktLinje.FaktID = " & FaktID & ") " _
                    & "ORDER BY JLinje.Dato, JLinje.BehDato" _
                    , AdoCon, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
                ' With no journal lines found, the period becomes the two-digit month and
                ' two-digit year of the invoice row's Dato, four characters in all.
                If Not RsJpost.EOF Then
                    '
                    ' Periodetekst
                    ' -----------------
                    If IsDate(RsJpost.Fields("BehDato").Value) Then
                        ' Because of the ORDER BY, the first row has the earliest Dato. Its
                        ' BehDato is used when it is a date, else its Dato. For example, an empty
                        ' BehDato with Dato 3 March starts the period on 3 March.
                        PeriodeTekst = Format(BStr(RsJpost.Fields("BehDato").Value), "Short Date")
                    Else
                        PeriodeTekst = Format(BStr(RsJpost.Fields("Dato").Value), "Short Date")
                    End If
                    ' Smart i å gå for slutten
                    RsJpost.MoveLast()
                    ' MoveLast needs a scrollable cursor, which is why RsJpost was opened as
                    ' keyset. The last row has the latest Dato and, among rows with equal Dato,
                    ' the latest BehDato.
                    If IsDate(RsJpost.Fields("BehDato").Value) Then
                        ' Example: two lines dated 1 March and 20 March, both without BehDato,
                        ' give a range from 1 March to 20 March in the short date format.
                        PeriodeTekst = PeriodeTekst & " - " & Format(BStr(RsJpost.Fields("BehDato").Value), "Short Date")
                    Else
                        PeriodeTekst = PeriodeTekst & " - " & Format(BStr(RsJpost.Fields("Dato").Value), "Short Date")
                    End If
                    RsJpost.Close()
                Else
                    ' Finner ikke bakover så bruk månedsprefiks på laveste regningsnr
                    PeriodeTekst = Format(rsFakt.Fields("Dato").Value, "MMyy")
                    ' RsJpost is closed on both branches, so it is never left open once the period
                    ' text is set.
                    RsJpost.Close()
                End If
            Else
                ' Without a Kode 22000 row for this FaktID, the current worker and clinic are used
                ' and the period is this month's month-year text.
                wBID = pubWID
                ' pubWID and pubCID are the same pair restored into WkrPrint at the end, so this
                ' form uses the current worker.
                wCID = pubCID
                '
                PeriodeTekst = VB6.Format(Today, "mmyy")
            End If
            ' rsFakt is closed before it is reused. If the next Open fails, the handler's State
            ' check covers the new, unopened instance.
            rsFakt.Close()
            rsFakt = Nothing
            '
            ' Send stiftelseskode til printworker
            ' -----------------------------------
            Call WkrPrint.IniWorker(wBID, wCID)
            '
            rsFakt = New ADODB.Recordset
            '
            SQL = "" _
                & "SELECT " _
                & "TKassen.RegningType, " _
                & "TKassen.PasFrikortDato, " _
                & "TKassen.RefusjonOrto, " _
                & "Journal.* " _
                & " FROM TKassen " _
                & "LEFT JOIN Journal ON Journal.TVRID = TKassen.ID " _
                & "WHERE FaktID = " & FaktID & " " _
                & "AND Kode NOT IN (22000) " _
                & "ORDER BY RegningType, RefusjonOrto"
            ' The ORDER BY does not affect any total. Journal.* supplies the ID and Hon fields
            ' that the loop reads.
            rsFakt.Open(SQL, AdoCon, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
            '
            While rsFakt.EOF = False
                ' ht takes the row's RegningType and is tested against the branches in order, so
                ' at most one branch runs for each row.
                Dim ht As Object
                '
                ' Ikke benytt slettede (rullbackRecord) records
                ' ---------------------------------------------
                If RolledBackRecord(rsFakt.Fields("ID").Value, Nothing) Then
                    ' RolledBackRecord is asked about each journal ID. A rolled-back row adds to
                    ' no total, correction, dblAmount or lngLines.
                    blnCopy = False
                Else
                    blnCopy = True
                End If
                '
                If blnCopy Then
                    ' ht is an Object, so these comparisons are late bound under Option Strict
                    ' Off.
                    ht = rsFakt.Fields("Regningtype").Value
                    '
                    If ht = OpusNRefType08.PerioA OrElse _
                        ht = OpusNRefType08.PerioB OrElse _
                        ht = OpusNRefType08.SAMK OrElse _
                        ht = OpusNRefType08.BittF Then
                        '
                        '
                        ' --------------------------------
                        ' Sjekker på frikort fra kassen
                        '---------------------------------
                        If BStr(rsFakt.Fields("PasFrikortDato").Value) <> "" Then
                            ' With a free-card date the four types share one total. For example, a
                            ' PerioA row of 700 and a SAMK row of 300, both with free-card dates,
                            ' give Frikort 1000 and leave PerioA and SAMK at 0.
                            Frikort = Frikort + IkkeNullTall(rsFakt.Fields("Hon").Value)
                            If blnCreditNote Then
                                FrikortKorr = FrikortKorr + IkkeNullTall(rsFakt.Fields("Hon").Value)
                            End If
                        Else
                            ' Only the four types tested above reach this Select, so each case
                            ' matches exactly one of them.
                            Select Case rsFakt.Fields("Regningtype").Value
                                Case OpusNRefType08.PerioA
                                    PerioA = PerioA + IkkeNullTall(rsFakt.Fields("Hon").Value)
                                    If blnCreditNote Then
                                        ' Under blnCreditNote the total still grows by Hon while
                                        ' the correction falls by the same amount. For example,
                                        ' Hon 200 gives PerioA +200 and PerioAKorr -200.
                                        PerioAKorr = PerioAKorr - IkkeNullTall(rsFakt.Fields("Hon").Value)
                                    End If
                                Case OpusNRefType08.PerioB
                                    PerioB = PerioB + IkkeNullTall(rsFakt.Fields("Hon").Value) '
                                    If blnCreditNote Then
                                        PerioBKorr = PerioBKorr - IkkeNullTall(rsFakt.Fields("Hon").Value)
                                    End If
                                    '
                                Case OpusNRefType08.SAMK
                                    SAMK = SAMK + IkkeNullTall(rsFakt.Fields("Hon").Value)
                                    If blnCreditNote Then
                                        SAMKKorr = SAMKKorr - IkkeNullTall(rsFakt.Fields("Hon").Value)
                                    End If
                                    '
                                Case OpusNRefType08.BittF
                                    BittF = BittF + IkkeNullTall(rsFakt.Fields("Hon").Value)
                                    If blnCreditNote Then
                                        BittFKorr = BittFKorr - IkkeNullTall(rsFakt.Fields("Hon").Value)
                                    End If
                            End Select
                        End If
                        '
                    ElseIf ht = OpusNRefType08.SMT Then
                        ' The branches below take Hon the same way. A type matching none of them
                        ' adds to no category total but still reaches the dblAmount and lngLines
                        ' step.
                        SMT = SMT + IkkeNullTall(rsFakt.Fields("Hon").Value)
                        If blnCreditNote Then
                            SMTKorr = SMTKorr - IkkeNullTall(rsFakt.Fields("Hon").Value)
                        End If
                        '
                    ElseIf ht = OpusNRefType08.Yrkesskade Then
                        Yrkesskade = Yrkesskade + IkkeNullTall(rsFakt.Fields("Hon").Value)
                        If blnCreditNote Then
                            YrkesskadeKorr = YrkesskadeKorr - IkkeNullTall(rsFakt.Fields("Hon").Value)
                        End If
                        '
                    ElseIf ht = OpusNRefType08.Krigspensjon Then
                        Krigspensjon = Krigspensjon + IkkeNullTall(rsFakt.Fields("Hon").Value)
                        If blnCreditNote Then
                            KrigspensjonKorr = KrigspensjonKorr - IkkeNullTall(rsFakt.Fields("Hon").Value)
                        End If
                        '
                    ElseIf ht = OpusNRefType08.IB Then
                        IB = IB + IkkeNullTall(rsFakt.Fields("Hon").Value)
                        If blnCreditNote Then
                            IBKorr = IBKorr - IkkeNullTall(rsFakt.Fields("Hon").Value)
                        End If
                        '
                    ElseIf ht = OpusNRefType08.Kreft Then
                        Kreft = Kreft + IkkeNullTall(rsFakt.Fields("Hon").Value)
                        If blnCreditNote Then
                            KreftKorr = KreftKorr - IkkeNullTall(rsFakt.Fields("Hon").Value)
                        End If
                        '
                    ElseIf ht = OpusNRefType08.Bitt Then
                        ' Bitt rows are split into five columns by RefusjonOrto. Any other value
                        ' adds to no Bitt column.
                        Select Case IkkeNullTall(rsFakt.Fields("RefusjonOrto").Value)
                            ' RefusjonOrto 3 fills plain Bitt, which prints on row 11.
                            Case 3
                                Bitt = Bitt + IkkeNullTall(rsFakt.Fields("Hon").Value)
                                If blnCreditNote Then
                                    BittKorr = BittKorr - IkkeNullTall(rsFakt.Fields("Hon").Value)
                                End If
                            Case 5
                                BittAllergi = BittAllergi + IkkeNullTall(rsFakt.Fields("Hon").Value)
                                If blnCreditNote Then
                                    BittAllergiKorr = BittAllergiKorr - IkkeNullTall(rsFakt.Fields("Hon").Value)
                                End If
                            Case 2
                                BittB = BittB + IkkeNullTall(rsFakt.Fields("Hon").Value)
                                If blnCreditNote Then
                                    BittBKorr = BittBKorr - IkkeNullTall(rsFakt.Fields("Hon").Value)
                                End If
                            Case 4
                                BittAttrisjon = BittAttrisjon + IkkeNullTall(rsFakt.Fields("Hon").Value)
                                If blnCreditNote Then
                                    BittAttrisjonKorr = BittAttrisjonKorr - IkkeNullTall(rsFakt.Fields("Hon").Value)
                                End If
                            Case 1
                                BittTUF = BittTUF + IkkeNullTall(rsFakt.Fields("Hon").Value)
                                If blnCreditNote Then
                                    BittTUFKorr = BittTUFKorr - IkkeNullTall(rsFakt.Fields("Hon").Value)
                                End If
                        End Select
                        '
                    ElseIf ht = OpusNRefType08.TUF Then
                        TUF = TUF + IkkeNullTall(rsFakt.Fields("Hon").Value)
                        If blnCreditNote Then
                            TUFKorr = TUFKorr - IkkeNullTall(rsFakt.Fields("Hon").Value)
                        End If
                        '
                    ElseIf ht = OpusNRefType08.LKGSpalte Then
                        LKGSpalte = LKGSpalte + IkkeNullTall(rsFakt.Fields("Hon").Value)
                        If blnCreditNote Then
                            LKGSpalteKorr = LKGSpalteKorr - IkkeNullTall(rsFakt.Fields("Hon").Value)
                        End If
                        '
                    ElseIf ht = OpusNRefType08.TannskadeB Then
                        TannskadeB = TannskadeB + IkkeNullTall(rsFakt.Fields("Hon").Value)
                        If blnCreditNote Then
                            TannskadeBKorr = TannskadeBKorr - IkkeNullTall(rsFakt.Fields("Hon").Value)
                        End If
                        '
                    ElseIf ht = OpusNRefType08.Attrisjon Then
                        Attrisjon = Attrisjon + IkkeNullTall(rsFakt.Fields("Hon").Value)
                        If blnCreditNote Then
                            AttrisjonKorr = AttrisjonKorr - IkkeNullTall(rsFakt.Fields("Hon").Value)
                        End If
                    ElseIf ht = OpusNRefType08.Hypo Then
                        Hypo = Hypo + IkkeNullTall(rsFakt.Fields("Hon").Value)
                        If blnCreditNote Then
                            HypoKorr = HypoKorr - IkkeNullTall(rsFakt.Fields("Hon").Value)
                        End If
                        '
                    ElseIf ht = OpusNRefType08.Allergi Then
                        Allergi = Allergi + IkkeNullTall(rsFakt.Fields("Hon").Value)
                        If blnCreditNote Then
                            AllergiKorr = AllergiKorr - IkkeNullTall(rsFakt.Fields("Hon").Value)
                        End If
                        '
                    ElseIf ht = OpusNRefType08.TannskadeA Then
                        TannskadeA = TannskadeA + IkkeNullTall(rsFakt.Fields("Hon").Value)
                        If blnCreditNote Then
                            TannskadeAKorr = TannskadeAKorr - IkkeNullTall(rsFakt.Fields("Hon").Value)
                        End If
                        '
                    ElseIf ht = OpusNRefType08.MEvne Then
                        MEvne = MEvne + IkkeNullTall(rsFakt.Fields("Hon").Value)
                        If blnCreditNote Then
                            MEvneKorr = MEvneKorr - IkkeNullTall(rsFakt.Fields("Hon").Value)
                        End If
                        '
                    End If
                    '
                    If Not blnCreditNote Then
                        ' Example: a PerioA row of 400, a Bitt row of 250 with RefusjonOrto 6 and
                        ' a rolled-back row of 100 give dblAmount 650 and lngLines 2. Only 400
                        ' appears on a category row.
                        dblAmount = dblAmount + IkkeNullTall(rsFakt.Fields("Hon").Value)
                        lngLines = lngLines + 1
                    End If
                End If
                rsFakt.MoveNext()
            End While
            rsFakt.Close()
            rsFakt = Nothing
            '
            ' Les inn info til fakturaen
            ' ----------------------------------------
            Regningsnr = DataKonv.IkkeNull(modODBC.sqlGet("SELECT [No] FROM Betaling WHERE ID = " & FaktID, True, Nothing))
            '
        End If
        ' ----------------------------------------------
        Dim rsNoTSamleregning08e As New rptNoTSamleregning08
        '
        With rsNoTSamleregning08e
            ' The name is set before the check below. If the check fails, this report is dropped
            ' and the empty report from the start is returned instead.
            .Document.Name = "Samleregning NAV 05-06.22"
            ' ----------------------------------
            ' Sjekker om vi har en verdig delta-
            ' ker i samleregningen
            ' ----------------------------------
            If FaktID = 0 Or (FaktID > 0 And lngLines > 0) Then
                ' FaktID 0 passes the check with every total at zero and Regningsnr empty, giving
                ' a blank form whose provider fields keep their design text and whose ID reads
                ' only "ID: ".
                If FaktID > 0 Then
                    ' Info fra journal/tkassen
                    ' ----------------------------
                    .ID = Regningsnr
                    ' Info fra rekvirent
                    ' ----------------------------------------
                    .lblProviderName.Text = DataKonv.IkkeNull(modODBC.sqlGet("SELECT (Pasient.Fornavn + ' ' + Pasient.Navn) AS Tannlege FROM Worker LEFT JOIN Pasient ON Pasient.ID = Worker.IDArkiv WHERE Worker.ID = " & wBID, True, Nothing))
                    ' Two spaces separate the address lines on the form.
                    .lblProviderAddress.Text = WkrPrint.Adr1 & "  " & WkrPrint.Adr2
                    ' These WkrPrint fields belong to the worker loaded by IniWorker(wBID, wCID)
                    ' above, not to pubWID.
                    .lblProviderPostCodeOffice.Text = WkrPrint.PostNo & " " & WkrPrint.PostAdr
                    ' Tannlegens kontoinfo
                    ' ---------------------------
                    SQL = Format(DataKonv.IkkeNull(modODBC.sqlGet("SELECT Pasient.Fdato FROM Worker LEFT JOIN Pasient ON Pasient.ID = Worker.IDArkiv WHERE Worker.ID = " & wBID, True, Nothing)), "Short Date")
                    ' The birth date is shown in the short date format. Only when that text is
                    ' non-empty is the personal number looked up and appended after a space.
                    If SQL <> "" Then
                        .lblProviderSSN.Text = SQL
                        ' This query uses the same Worker-to-Pasient join as the birth date query,
                        ' so both values come from one person.
                        SQL = DataKonv.IkkeNull(modODBC.sqlGet("SELECT Pasient.Persnr FROM Worker LEFT JOIN Pasient ON Pasient.ID = Worker.IDArkiv WHERE Worker.ID = " & wBID, True, Nothing))
                        If SQL <> "" Then .lblProviderSSN.Text = .lblProviderSSN.Text & " " & SQL
                    End If
                    .lblPeriod.Text = PeriodeTekst
                End If
                ' info fra trygdekontoret
                If lngLines > 0 Then
                    ' The Long is turned into label text by implicit conversion.
                    .lblAttachmentCount.Text = lngLines
                End If
                ' ------------------------
                If Val(Frikort) <> 0 Then
                    ' Each amount and correction is written only when it is non-zero, so an empty
                    ' category keeps the report's design text instead of showing 0.
                    .lblAmount1.Text = Val(Frikort)
                End If
                If Val(FrikortKorr) <> 0 Then
                    .lblCorr1.Text = Val(FrikortKorr)
                End If
                If Val(SMT) <> 0 Then
                    .lblAmount2.Text = Val(SMT)
                End If
                If Val(SMTKorr) <> 0 Then
                    .lblCorr2.Text = Val(SMTKorr)
                End If
                If Val(LKGSpalte) <> 0 Then
                    .lblAmount3.Text = Val(LKGSpalte)
                End If
                If Val(LKGSpalteKorr) <> 0 Then
                    .lblCorr3.Text = Val(LKGSpalteKorr)
                End If
                If Val(Kreft) <> 0 Then
                    .lblAmount4.Text = Val(Kreft)
                End If
                If Val(KreftKorr) <> 0 Then
                    .lblCorr4.Text = Val(KreftKorr)
                End If
                If Val(IB) <> 0 Then
                    .lblAmount5.Text = Val(IB)
                End If
                If Val(IBKorr) <> 0 Then
                    .lblCorr5.Text = Val(IBKorr)
                End If
                If Val(SAMK) <> 0 Then
                    .lblAmount6.Text = Val(SAMK)
                End If
                If Val(SAMKKorr) <> 0 Then
                    .lblCorr6.Text = Val(SAMKKorr)
                End If
                If Val(PerioA) <> 0 Then
                    .lblAmount7.Text = Val(PerioA)
                End If
                If Val(PerioAKorr) <> 0 Then
                    .lblCorr7.Text = Val(PerioAKorr)
                End If
                If Val(PerioB) <> 0 Then
                    .lblAmount8.Text = Val(PerioB)
                End If
                If Val(PerioBKorr) <> 0 Then
                    .lblCorr8.Text = Val(PerioBKorr)
                End If
                If Val(TUF) <> 0 Then
                    .lblAmount9.Text = Val(TUF)
                End If
                If Val(TUFKorr) <> 0 Then
                    .lblCorr9.Text = Val(TUFKorr)
                End If
                If Val(BittF) <> 0 Then
                    .lblAmount10.Text = Val(BittF)
                End If
                If Val(BittFKorr) <> 0 Then
                    .lblCorr10.Text = Val(BittFKorr)
                End If
                If Val(Bitt) <> 0 Then
                    .lblAmount11.Text = Val(Bitt)
                End If
                If Val(BittKorr) <> 0 Then
                    .lblCorr11.Text = Val(BittKorr)
                End If
                If Val(BittAllergi) <> 0 Then
                    .lblAmount12.Text = Val(BittAllergi)
                End If
                If Val(BittAllergiKorr) <> 0 Then
                    .lblCorr12.Text = Val(BittAllergiKorr)
                End If
                If Val(BittB) <> 0 Then
                    .lblAmount13.Text = Val(BittB)
                End If
                If Val(BittBKorr) <> 0 Then
                    .lblCorr13.Text = Val(BittBKorr)
                End If
                If Val(BittAttrisjon) <> 0 Then
                    .lblAmount14.Text = Val(BittAttrisjon)
                End If
                If Val(BittAttrisjonKorr) <> 0 Then
                    .lblCorr14.Text = Val(BittAttrisjonKorr)
                End If
                If Val(BittTUF) <> 0 Then
                    .lblAmount15.Text = Val(BittTUF)
                End If
                If Val(BittTUFKorr) <> 0 Then
                    .lblCorr15.Text = Val(BittTUFKorr)
                End If
                If Val(Attrisjon) <> 0 Then
                    .lblAmount16.Text = Val(Attrisjon)
                End If
                If Val(AttrisjonKorr) <> 0 Then
                    .lblCorr16.Text = Val(AttrisjonKorr)
                End If
                If Val(Hypo) <> 0 Then
                    .lblAmount17.Text = Val(Hypo)
                End If
                If Val(HypoKorr) <> 0 Then
                    .lblCorr17.Text = Val(HypoKorr)
                End If
                If Val(Allergi) <> 0 Then
                    .lblAmount18.Text = Val(Allergi)
                End If
                If Val(AllergiKorr) <> 0 Then
                    .lblCorr18.Text = Val(AllergiKorr)
                End If
                If Val(Yrkesskade) <> 0 Then
                    .lblAmount19.Text = Val(Yrkesskade)
                End If
                If Val(YrkesskadeKorr) <> 0 Then
                    .lblCorr19.Text = Val(YrkesskadeKorr)
                End If
                If Val(TannskadeA) <> 0 Then
                    .lblAmount20.Text = Val(TannskadeA)
                End If
                If Val(TannskadeAKorr) <> 0 Then
                    .lblCorr20.Text = Val(TannskadeAKorr)
                End If
                If Val(TannskadeB) <> 0 Then
                    .lblAmount21.Text = Val(TannskadeB)
                End If
                If Val(TannskadeBKorr) <> 0 Then
                    .lblCorr21.Text = Val(TannskadeBKorr)
                End If
                If Val(MEvne) <> 0 Then
                    .lblAmount22.Text = Val(MEvne)
                End If
                If Val(MEvneKorr) <> 0 Then
                    .lblCorr22.Text = Val(MEvneKorr)
                End If
                If Val(Krigspensjon) <> 0 Then
                    .lblAmount23.Text = Val(Krigspensjon)
                End If
                If Val(KrigspensjonKorr) <> 0 Then
                    .lblCorr23.Text = Val(KrigspensjonKorr)
                End If
                If Val(dblAmount) <> 0 Then
                    ' The sum row shows dblAmount. Because that also covers rows outside every
                    ' category, it need not equal the sum of rows 1 to 23.
                    .lblSumAmount.Text = Val(dblAmount)
                End If
                '
                If FaktID > 0 Then
                    ' Oppgi tannlegens egen KtoNr på rekvisisjonen.
                    .lblProviderAccount.Text = WkrPrint.KtoNr
                    ' The municipality lookup runs only when the worker has a postcode. Otherwise
                    ' the tax municipality label keeps its design text.
                    If WkrPrint.PostNo <> "" Then
                        ' Single quotes in the postcode are doubled so they stay inside the SQL
                        ' string literal.
                        SQL = DataKonv.IkkeNull(modODBC.sqlGet("SELECT KommuneNavn FROM Postadresseregister WHERE postnr = '" & Replace(WkrPrint.PostNo, "'", "''") & "'", True, Nothing))
                        .lblProviderTaxMunicipality.Text = SQL
                    End If
                End If
                '
                .lblID.Text = "ID: " & Regningsnr
                '
                .Detail.Tag = ", kr " & dblAmount
                '
                .Detail.AddBookmark(Regningsnr)
                '
                ' Skriv ut rapporten
                ' ------------------
                .Run()
                ' DoEvents lets pending window messages run after the report is generated and
                ' before it is returned or exported.
                Application.DoEvents()
                '
                SkrivNoSamleregning08 = rsNoTSamleregning08e
                ' The report has already been assigned as the return value, so it is returned
                ' whether or not PrintRpt is set.
                If PrintRpt Then
                    ' PrintRpt only triggers a PDF export. For example, Regningsnr "1234" gives
                    ' the name "NAV05-06.22_ID1234".
                    Call PrintUI.PrintReport(rsNoTSamleregning08e, "NAV05-06.22_ID" & Regningsnr, PrintType.ptPDFexport)
                End If
            End If
        End With
        ' Clearing the local does not affect the reference already handed back as the return
        ' value.
        rsNoTSamleregning08e = Nothing
        ' ---------------------------------
        Application.DoEvents()
        ' This puts WkrPrint back to the current worker and clinic after the form used the
        ' invoice's own worker.
        Call WkrPrint.IniWorker(pubWID, pubCID)
        '
        Exit Function
        ' ----------------------------------------------
Err_SkrivNoSamleregning05:
        ' The error is shown and cleared. The function then returns whatever report was assigned
        ' so far: the empty one from the start unless the form had already been run.
        Call ErrMod.VisErr("Norsk.SkrivNoSamleregning08")
        ' Err.Clear resets the error object before the cleanup steps below run.
        Err.Clear()
        ' RsJpost may never have been created, and closing a recordset that is not open raises an
        ' error, hence both checks. The same holds for rsFakt below.
        If Not RsJpost Is Nothing Then
            If RsJpost.State = ObjectStateEnum.adStateOpen Then RsJpost.Close()
        End If
        If Not rsFakt Is Nothing Then
            If rsFakt.State = ObjectStateEnum.adStateOpen Then rsFakt.Close()
        End If
        ' On Error GoTo -1 ends the active error handler so that On Error Resume Next takes
        ' effect. Without it, an error in IniWorker here would go straight to the caller.
        On Error GoTo -1
        On Error Resume Next
        ' The worker is restored on the error path as well, and any failure of this call is
        ' ignored.
        Call WkrPrint.IniWorker(pubWID, pubCID)
        '
    End Function

End Module
