' Builds and optionally prints a collective claim form for one invoice (FaktID), filling one
' amount label per claim category from the invoice's journal lines. The function reads the
' invoice's code 22000 journal row to choose the worker pair and the claim period. It loads that
' worker into WkrPrint, then sums each non-rolled-back line's Hon into a category bucket picked by
' RegningType, and for Bitt also by RefusjonOrto. It writes non-zero buckets, the header and the
' total into an rptNoTSamleregning13 and runs it. On the normal path and in the error handler it
' sets WkrPrint back to pubWID/pubCID.
Option Strict Off
Option Explicit On

Imports Rallavik.BusinessLogic
Imports System.Security.Cryptography
Imports OPUS.Builders
Imports OPUS.Rules
Imports OPUS.UI.General
Imports OpusGlobal.Utilities
Imports OPUS.BedriftsData
Imports Rallavik.ERecept
Imports DataDynamics.ActiveReports
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Public Module Norsk

#Region "Samleregning Rpts VB6 July 2012"


#End Region


    ''' <summary>
    ''' Returns the finished report when FaktID is 0, or when FaktID is positive and at least one
    ''' line counted; otherwise it returns the empty ActiveReport created at the start. FaktID 0
    ''' gives a blank form with no header and no amounts, and a negative FaktID is never run.
    ''' PrintRpt only decides whether the run report is also sent to PrintUI.
    ''' </summary>
    Public Function SkrivNoSamleregning13(ByVal FaktID As Long, ByVal PrintRpt As Boolean, ByVal _InsuranceSystem As OpusNInsuranceSystem, Optional ByVal TOCnode As String = "") As ActiveReport

        ' Any runtime error jumps to errorhandler, which reports it and still restores the default
        ' worker and returns whatever rpt holds at that moment.
        On Error GoTo errorhandler

        'Entries
        Dim RptConTAmount As Double
        Dim RptConTCorr As Double

        Dim SMTAmount As Double 'SMT=1
        Dim SMTCorr As Double

        Dim YrkesskadeAmount As Double 'YRA TUP(YRB) UYR=2
        Dim YrkesskadeCorr As Double

        Dim KrigspensjonAmount As Double 'P_KDS=3
        Dim KrigspensjonCorr As Double

        ' Collects Hon from PerioA, PerioB, SAMK and BittF lines that have a PasFrikortDato, and
        ' prints in row 1. Such lines never reach their own category buckets (rows 7, 8, 6 and
        ' 10).
        Dim RptConE1End120Amount As Double
        Dim RptConE1End120Corr As Double

        ' The five Bitt buckets are filled by the RefusjonOrto value of a Bitt line: 3, 5, 2, 4
        ' and 1 go to the buckets suffixed _3, _5, _2, _4 and _1, which print in rows 11 to 15.
        Dim BittAmount1112_3 As Double
        Dim BittAmount15_5 As Double
        Dim BittAmount16_2 As Double
        Dim BittAmount18_4 As Double
        Dim BittAmount19_1 As Double

        Dim BittAmount1112_3Corr As Double
        Dim BittAmount15_5Corr As Double
        Dim BittAmount16_2Corr As Double
        Dim BittAmount18_4Corr As Double
        Dim BittAmount19_1Corr As Double

        Dim TUFAmount As Double
        Dim TUFCorr As Double

        'ALLE for DCR
        Dim IBAmount As Double 'IB=4
        Dim IBCorr As Double
        Dim KreftAmount As Double 'KRB=5
        Dim KreftCorr As Double
        Dim LKGSpalteAmount As Double 'LKGS=9
        Dim LKGSpalteCorr As Double
        Dim RøntgenLegeAmount As Double 'RTL=13
        Dim RøntgenLegeCorr As Double
        Dim RoentgenLegeUS75AAmount As Double
        Dim US75AAmount As Double 'A_US=18
        Dim US75AACorr As Double
        Dim TannskadeBAmount As Double 'TNSB=7
        Dim TannskadeBCorr As Double
        Dim TannskadeAAAmount As Double 'TNSA=19
        Dim TannskadeAACorr As Double
        Dim AttrisjonAmount As Double 'P_ATT=16
        Dim AttrisjonCorr As Double
        Dim HypothermiAmount As Double 'P_HYP=17
        Dim HypothermiCorr As Double
        Dim AllergiAmount As Double 'V_ALG=20
        Dim AllergiCorr As Double
        Dim PerioAAmount As Double 'P_PRA
        Dim PerioACorr As Double
        Dim PerioBAmount As Double 'P_PRB=11
        Dim PerioBCorr As Double
        Dim BittFAmount As Double 'B_BRF=21
        Dim BittFCorr As Double
        Dim MEvneAmount As Double 'M_EVA=26
        Dim MEvneCorr As Double
        Dim ErklYrkesskadeAmount As Double 'N_YKS=27
        Dim ErklYrkesskadeCorr As Double
        'End ALLE DCR

        Dim TotAmount As Double
        ' Holds Betaling.No for the invoice and is reused in the ID label, the PDF bookmark and
        ' the print job name, so it stays empty when FaktID is not positive.
        Dim ID As String = ""
        ' Becomes either a "start - end" date range from the invoice lines or a
        ' month-plus-two-digit-year code when no range can be built.
        Dim PeriodeStr As String = ""
        Dim OrgNoCust As String
        Dim FN As String
        Dim BIL As String

        Dim BankGiroNo As String

        ' Stays an empty, never-run report unless the fill block below assigns Rpt1 to it, so
        ' callers can get an empty report back and not Nothing.
        Dim rpt As New ActiveReport

        Dim pFNReg As String
        Dim RecTest As Integer
        Dim CorrID As Boolean
        Dim RegCountCorr As Long

        ' Counts lines that passed the rollback check and gates the whole fill block for a
        ' positive FaktID.
        Dim RecCount As Long
        Dim CorrTotAmount As Double

        Dim RS0 As ADODB.Recordset
        Dim RSHode As ADODB.Recordset


        ' Worker pair handed to WkrPrint.IniWorker, which then supplies the provider fields
        ' printed in the header.
        Dim Bid As Long
        Dim CorrBid As Long

        Dim CheckAMOUNT As Boolean

        ' With FaktID of 0 or less no query runs, so every bucket, TotAmount and RecCount stay 0
        ' and the worker is not switched.
        If FaktID > 0 Then
            RS0 = New ADODB.Recordset
            With RS0
                'Henter korrigert hode Id for samlereg.
                .Open("SELECT BID, RID, Dato FROM Journal WHERE Kode = 22000 AND FaktID = " & FaktID, AdoCon, 1, 3)
                'Korrigert hode funnet?
                If Not .EOF Then

                    ' BID and RID of the invoice's code 22000 row become the worker pair, with
                    ' null values turned into numbers by DataKonv.IkkeNullTall.
                    Bid = DataKonv.IkkeNullTall(.Fields("BID").Value)
                    CorrBid = DataKonv.IkkeNullTall(.Fields("RID").Value)

                    ''Henter korrigert hode for å finne hode dato og sammen med FActLinje korrigerte set.
                    RSHode = New ADODB.Recordset
                    ' Joins each invoice line to the journal rows sharing its TVRID to get their
                    ' dates. Cursor type 1 (keyset) is used so MoveLast below can reach the last
                    ' row. Rows are ordered by Dato first, so the range ends come from the
                    ' earliest and latest Dato even though BehDato is preferred for display.
                    RSHode.Open("SELECT JLinje.Dato, JLinje.BehDato FROM Journal FaktLinje " & _
                    "INNER JOIN Journal JLinje ON FaktLinje.TVRID = JLinje.TVRID " & _
                    "WHERE (FaktLinje.FaktID = " & FaktID & ") ORDER BY JLinje.Dato, JLinje.BehDato", AdoCon, 1, 3)

                    If Not RSHode.EOF Then
                        'Dette er begynnelse dato for samlereg.
                        If IsDate(RSHode.Fields("BehDato").Value) Then
                            ' For each end of the range, BehDato is used when it holds a date and
                            ' Dato otherwise, each formatted with the Short Date named format.
                            PeriodeStr = Format(BStr(RSHode.Fields("BehDato").Value), "Short Date")
                        Else
                            PeriodeStr = Format(BStr(RSHode.Fields("Dato").Value), "Short Date")
                        End If
                        'Dette er slutt dato - siste hode.
                        RSHode.MoveLast()
                        ' After MoveLast this reads the last row in Dato, BehDato order as the
                        ' period's end, joined to the start with " - ".
                        If IsDate(RSHode.Fields("BehDato").Value) Then
                            PeriodeStr = PeriodeStr & " - " & Format(BStr(RSHode.Fields("BehDato").Value), "Short Date")
                        Else
                            PeriodeStr = PeriodeStr & " - " & Format(BStr(RSHode.Fields("Dato").Value), "Short Date")
                        End If
                        RSHode.Close()

                    Else
                        ' With no joined lines the period falls back to the month and two-digit
                        ' year of the code 22000 row's Dato, not a range.
                        PeriodeStr = Format(RS0.Fields("Dato").Value, "MMyy")
                        RSHode.Close()
                    End If
                Else
                    'Kunne ikke finne korrigert hode som relaterer til samlereg.
                    Bid = pubWID
                    CorrBid = pubCID
                    PeriodeStr = VB6.Format(Today, "mmyy")
                End If
            End With
            RS0.Close()
            RS0 = Nothing

            ' This must run before any WkrPrint field is read below. The worker is set back to
            ' pubWID/pubCID at the end of the function.
            WkrPrint.IniWorker(Bid, CorrBid)

            RS0 = New ADODB.Recordset
            With RS0

                ' Loads every line of the invoice except the code 22000 row, sorted by RegningType
                ' and then RefusjonOrto. The sort only affects the order in which rows are read,
                ' since every bucket is a plain sum.
                .Open("SELECT TKassen.RegningType, TKassen.PasFrikortDato, TKassen.RefusjonOrto, Journal.*  FROM TKassen LEFT JOIN Journal ON Journal.TVRID = TKassen.ID WHERE FaktID = " & FaktID & " AND Kode NOT IN (22000) ORDER BY RegningType, RefusjonOrto", AdoCon, 1, 3)
                While Not .EOF
                    ' A line that RolledBackRecord reports as rolled back is left out of every
                    ' bucket, TotAmount and RecCount.
                    If RolledBackRecord(.Fields("ID").Value, Nothing) Then
                        CheckAMOUNT = False
                    Else
                        CheckAMOUNT = True
                    End If
                    If CheckAMOUNT = True Then
                        ' Routes each line's Hon by RegningType. A type with no matching Case adds
                        ' to no printed row but still counts in TotAmount and RecCount below.
                        Select Case .Fields("Regningtype").Value
                            Case OpusNRefType09.PerioA, OpusNRefType09.PerioB, OpusNRefType09.SAMK, OpusNRefType09.BittF
                                ' A non-empty PasFrikortDato moves a PerioA, PerioB, SAMK or BittF
                                ' line into row 1. Otherwise the inner Select sorts it into its
                                ' own type's bucket.
                                If BStr(.Fields("PasFrikortDato").Value) <> "" Then
                                    RptConE1End120Amount += DataKonv.IkkeNullTall(.Fields("Hon").Value)
                                    If CorrID Then
                                        RptConE1End120Corr += DataKonv.IkkeNullTall(.Fields("Hon").Value)
                                    End If
                                Else
                                    Select Case .Fields("Regningtype").Value
                                        Case OpusNRefType09.PerioA
                                            PerioAAmount += DataKonv.IkkeNullTall(.Fields("Hon").Value)
                                            If CorrID Then
                                                PerioACorr -= DataKonv.IkkeNullTall(.Fields("Hon").Value)
                                            End If
                                        Case OpusNRefType09.PerioB
                                            PerioBAmount += DataKonv.IkkeNullTall(.Fields("Hon").Value)
                                            If CorrID Then
                                                PerioBCorr -= DataKonv.IkkeNullTall(.Fields("Hon").Value)
                                            End If
                                        Case OpusNRefType09.SAMK
                                            RptConTAmount += DataKonv.IkkeNullTall(.Fields("Hon").Value)
                                            If CorrID Then
                                                RptConTCorr -= DataKonv.IkkeNullTall(.Fields("Hon").Value)
                                            End If
                                        Case OpusNRefType09.BittF
                                            BittFAmount += DataKonv.IkkeNullTall(.Fields("Hon").Value)
                                            If CorrID Then
                                                BittFCorr -= DataKonv.IkkeNullTall(.Fields("Hon").Value)
                                            End If
                                    End Select
                                End If
                            Case OpusNRefType09.SMT
                                SMTAmount += DataKonv.IkkeNullTall(.Fields("Hon").Value)
                                If CorrID Then
                                    SMTCorr -= DataKonv.IkkeNullTall(.Fields("Hon").Value)
                                End If
                            Case OpusNRefType09.Yrkesskade
                                YrkesskadeAmount += DataKonv.IkkeNullTall(.Fields("Hon").Value)
                                If CorrID Then
                                    YrkesskadeCorr -= DataKonv.IkkeNullTall(.Fields("Hon").Value)
                                End If
                            Case OpusNRefType09.Krigspensjon
                                KrigspensjonAmount += DataKonv.IkkeNullTall(.Fields("Hon").Value)
                                If CorrID Then
                                    KrigspensjonCorr -= DataKonv.IkkeNullTall(.Fields("Hon").Value)
                                End If
                            Case OpusNRefType09.IB
                                IBAmount += DataKonv.IkkeNullTall(.Fields("Hon").Value)
                                If CorrID Then
                                    IBCorr -= DataKonv.IkkeNullTall(.Fields("Hon").Value)
                                End If
                            Case OpusNRefType09.Kreft
                                KreftAmount += DataKonv.IkkeNullTall(.Fields("Hon").Value)
                                If CorrID Then
                                    KreftCorr -= DataKonv.IkkeNullTall(.Fields("Hon").Value)
                                End If
                            Case OpusNRefType09.Bitt
                                ' A Bitt line whose RefusjonOrto is not 1 to 5 lands in no Bitt
                                ' bucket. For example, Bitt lines with RefusjonOrto 2 and Hon 500
                                ' and RefusjonOrto 7 and Hon 300 give row 13 = 500 but TotAmount =
                                ' 800 and RecCount = 2.
                                Select Case DataKonv.IkkeNullTall(.Fields("RefusjonOrto").Value)
                                    Case 3
                                        BittAmount1112_3 += DataKonv.IkkeNullTall(.Fields("Hon").Value)
                                        If CorrID Then
                                            BittAmount1112_3Corr -= DataKonv.IkkeNullTall(.Fields("Hon").Value)
                                        End If
                                    Case 5
                                        BittAmount15_5 += DataKonv.IkkeNullTall(.Fields("Hon").Value)
                                        If CorrID Then
                                            BittAmount15_5Corr -= DataKonv.IkkeNullTall(.Fields("Hon").Value)
                                        End If
                                    Case 2
                                        BittAmount16_2 += DataKonv.IkkeNullTall(.Fields("Hon").Value)
                                        If CorrID Then
                                            BittAmount16_2Corr -= DataKonv.IkkeNullTall(.Fields("Hon").Value)
                                        End If
                                    Case 4
                                        BittAmount18_4 += DataKonv.IkkeNullTall(.Fields("Hon").Value)
                                        If CorrID Then
                                            BittAmount18_4Corr -= DataKonv.IkkeNullTall(.Fields("Hon").Value)
                                        End If
                                    Case 1
                                        BittAmount19_1 += DataKonv.IkkeNullTall(.Fields("Hon").Value)
                                        If CorrID Then
                                            BittAmount19_1Corr -= DataKonv.IkkeNullTall(.Fields("Hon").Value)
                                        End If
                                End Select
                            Case OpusNRefType09.TUF
                                TUFAmount += DataKonv.IkkeNullTall(.Fields("Hon").Value)
                                If CorrID Then
                                    TUFCorr -= DataKonv.IkkeNullTall(.Fields("Hon").Value)
                                End If

                                'DCR
                            Case OpusNRefType09.LKGSpalte
                                LKGSpalteAmount += DataKonv.IkkeNullTall(.Fields("Hon").Value)
                                If CorrID Then
                                    LKGSpalteCorr -= DataKonv.IkkeNullTall(.Fields("Hon").Value)
                                End If
                                'End DCR
                            Case OpusNRefType09.TannskadeB
                                TannskadeBAmount += DataKonv.IkkeNullTall(.Fields("Hon").Value)
                                If CorrID Then
                                    TannskadeBCorr -= DataKonv.IkkeNullTall(.Fields("Hon").Value)
                                End If
                            Case OpusNRefType09.Attrisjon
                                AttrisjonAmount += DataKonv.IkkeNullTall(.Fields("Hon").Value)
                                If CorrID Then
                                    AttrisjonCorr -= DataKonv.IkkeNullTall(.Fields("Hon").Value)
                                End If
                            Case OpusNRefType09.Hypo
                                HypothermiAmount += DataKonv.IkkeNullTall(.Fields("Hon").Value)
                                If CorrID Then
                                    HypothermiCorr -= DataKonv.IkkeNullTall(.Fields("Hon").Value)
                                End If
                            Case OpusNRefType09.Allergi
                                AllergiAmount += DataKonv.IkkeNullTall(.Fields("Hon").Value)
                                If CorrID Then
                                    AllergiCorr -= DataKonv.IkkeNullTall(.Fields("Hon").Value)
                                End If
                            Case OpusNRefType09.TannskadeA
                                TannskadeAAAmount += DataKonv.IkkeNullTall(.Fields("Hon").Value)
                                If CorrID Then
                                    TannskadeAACorr -= DataKonv.IkkeNullTall(.Fields("Hon").Value)
                                End If
                            Case OpusNRefType09.MEvne
                                MEvneAmount += DataKonv.IkkeNullTall(.Fields("Hon").Value)
                                If CorrID Then
                                    MEvneCorr -= DataKonv.IkkeNullTall(.Fields("Hon").Value)
                                End If
                            Case OpusNRefType09.ErklYrkesskade
                                ErklYrkesskadeAmount += DataKonv.IkkeNullTall(.Fields("Hon").Value)
                                If CorrID Then
                                    ErklYrkesskadeCorr -= DataKonv.IkkeNullTall(.Fields("Hon").Value)
                                End If

                            Case OpusNRefType09.RøntgenLege
                                RøntgenLegeAmount += DataKonv.IkkeNullTall(.Fields("Hon").Value)
                                If CorrID Then
                                    RøntgenLegeCorr -= DataKonv.IkkeNullTall(.Fields("Hon").Value)
                                End If

                            ' RegningType values from OpusNRefType13 are matched here too.
                            ' RøntgenLege from either enum feeds the same row 25 bucket, and
                            ' Select Case takes the first Case that matches.
                            Case OpusNRefType13.RøntgenLege
                                RøntgenLegeAmount += BNum(.Fields("Hon").Value)
                                If CorrID Then
                                    RøntgenLegeCorr -= BNum(.Fields("Hon").Value)
                                End If

                            ' US75år lines print in row 26, separately from the other RøntgenLege
                            ' amounts.
                            Case OpusNRefType13.US75år
                                RoentgenLegeUS75AAmount += BNum(.Fields("Hon").Value)
                                If CorrID Then
                                    US75AACorr -= BNum(.Fields("Hon").Value)
                                End If
                        End Select

                        ' TotAmount and RecCount are built from every counted line whatever its
                        ' category, so the printed sum can exceed the total of the visible rows
                        ' when a type or RefusjonOrto matched no bucket.
                        If CorrID = False Then
                            TotAmount += DataKonv.IkkeNullTall(.Fields("Hon").Value)
                            RecCount += 1
                        End If
                    End If

                    .MoveNext()
                End While
            End With
            RS0.Close()
            RS0 = Nothing


            ' Fetches the invoice's visible number from Betaling, with null turned into a string
            ' by DataKonv.IkkeNull.
            ID = DataKonv.IkkeNull(sqlGet("SELECT [No] FROM Betaling WHERE ID = " & FaktID, True, Nothing))

        End If
        ' The report object is created even when the fill block is skipped, but only assigned to
        ' rpt and run inside it.
        Dim Rpt1 = New rptNoTSamleregning13(_InsuranceSystem)

        With Rpt1
            .Document.Name = "Samleregning NAV 05-06.22"
            ' VB Or/And evaluate both sides here, which is harmless because both only compare
            ' numbers. FaktID 0 prints a blank form, and a positive FaktID with no counted lines
            ' yields no run report.
            If FaktID = 0 Or (FaktID > 0 And RecCount > 0) Then


                ' Header fields read WkrPrint, which only holds the invoice's worker after
                ' IniWorker ran above, so they are filled only for a real invoice.
                If FaktID > 0 Then
                    'Header
                    .ID = ID
                    .lblProviderName.Text = WkrPrint.WkrFullName
                    .lblProviderAddress.Text = WkrPrint.Adr1 & " " & WkrPrint.Adr2
                    .lblProviderPostCodeOffice.Text = WkrPrint.PostNo & " " & WkrPrint.PostAdr

                    ' objNet.Utg1 picks the provider identifier: 1 prints birth date as ddMMyy
                    ' followed by the personal number, 2 prints the organisation number, and any
                    ' other value leaves the label blank.
                    If objNet.Utg1 = 1 Then
                        .lblProviderSSN.Text = Format(WkrPrint.WkrFDato, "ddMMyy") & WkrPrint.WkrPersNr
                    ElseIf objNet.Utg1 = 2 Then
                        .lblProviderSSN.Text = WkrPrint.OrgNo
                    End If

                    .lblPeriod.Text = PeriodeStr
                    .lblHPRdata.Text = WkrPrint.ProviderID
                End If

                ' The attachment count is the number of counted lines, left blank when none were
                ' counted.
                If RecCount > 0 Then
                    .lblAttachmentCount.Text = RecCount
                End If

                ' Each bucket pair fills a numbered Amount/Corr label pair, and only non-zero
                ' values are written, so empty categories stay blank on the form. Label numbers
                ' follow the form's row order, not the order of the Select Case above.
                If Val(RptConE1End120Amount) <> 0 Then
                    .lblAmount1.Text = Val(RptConE1End120Amount)
                End If

                If Val(RptConE1End120Corr) <> 0 Then
                    .lblCorr1.Text = Val(RptConE1End120Corr)
                End If

                If Val(SMTAmount) <> 0 Then
                    .lblAmount2.Text = Val(SMTAmount)
                End If

                If Val(SMTCorr) <> 0 Then
                    .lblCorr2.Text = Val(SMTCorr)
                End If

                ' Row 3 is LKGSpalte, row 4 Kreft, row 5 IB and row 6 the non-frikort SAMK lines
                ' kept in RptConTAmount.
                If Val(LKGSpalteAmount) <> 0 Then
                    .lblAmount3.Text = Val(LKGSpalteAmount)
                End If

                If Val(LKGSpalteCorr) <> 0 Then
                    .lblCorr3.Text = Val(LKGSpalteCorr)
                End If

                If Val(KreftAmount) <> 0 Then
                    .lblAmount4.Text = Val(KreftAmount)
                End If

                If Val(KreftCorr) <> 0 Then
                    .lblCorr4.Text = Val(KreftCorr)
                End If

                If Val(IBAmount) <> 0 Then
                    .lblAmount5.Text = Val(IBAmount)
                End If

                If Val(IBCorr) <> 0 Then
                    .lblCorr5.Text = Val(IBCorr)
                End If

                '----------
                If Val(RptConTAmount) <> 0 Then
                    .lblAmount6.Text = Val(RptConTAmount)
                End If

                If Val(RptConTCorr) <> 0 Then
                    .lblCorr6.Text = Val(RptConTCorr)
                End If

                'DCR
                If Val(PerioAAmount) <> 0 Then
                    .lblAmount7.Text = Val(PerioAAmount)
                End If

                If Val(PerioACorr) <> 0 Then
                    .lblCorr7.Text = Val(PerioACorr)
                End If

                If Val(PerioBAmount) <> 0 Then
                    .lblAmount8.Text = Val(PerioBAmount)
                End If

                If Val(PerioBCorr) <> 0 Then
                    .lblCorr8.Text = Val(PerioBCorr)
                End If

                If Val(TUFAmount) <> 0 Then
                    .lblAmount9.Text = Val(TUFAmount)
                End If

                If Val(TUFCorr) <> 0 Then
                    .lblCorr9.Text = Val(TUFCorr)
                End If

                If Val(BittFAmount) <> 0 Then
                    .lblAmount10.Text = Val(BittFAmount)
                End If

                If Val(BittFCorr) <> 0 Then
                    .lblCorr10.Text = Val(BittFCorr)
                End If

                ' Rows 11 to 15 take the Bitt buckets for RefusjonOrto 3, 5, 2, 4 and 1 in that
                ' order.
                If Val(BittAmount1112_3) <> 0 Then
                    .lblAmount11.Text = Val(BittAmount1112_3)
                End If

                If Val(BittAmount1112_3Corr) <> 0 Then
                    .lblCorr11.Text = Val(BittAmount1112_3Corr)
                End If

                If Val(BittAmount15_5) <> 0 Then
                    .lblAmount12.Text = Val(BittAmount15_5)
                End If

                If Val(BittAmount15_5Corr) <> 0 Then
                    .lblCorr12.Text = Val(BittAmount15_5Corr)
                End If

                If Val(BittAmount16_2) <> 0 Then
                    .lblAmount13.Text = Val(BittAmount16_2)
                End If

                If Val(BittAmount16_2Corr) <> 0 Then
                    .lblCorr13.Text = Val(BittAmount16_2Corr)
                End If

                If Val(BittAmount18_4) <> 0 Then
                    .lblAmount14.Text = Val(BittAmount18_4)
                End If

                If Val(BittAmount18_4Corr) <> 0 Then
                    .lblCorr14.Text = Val(BittAmount18_4Corr)
                End If

                If Val(BittAmount19_1) <> 0 Then
                    .lblAmount15.Text = Val(BittAmount19_1)
                End If

                If Val(BittAmount19_1Corr) <> 0 Then
                    .lblCorr15.Text = Val(BittAmount19_1Corr)
                End If

                '----------
                If Val(AttrisjonAmount) <> 0 Then
                    .lblAmount16.Text = Val(AttrisjonAmount)
                End If

                If Val(AttrisjonCorr) <> 0 Then
                    .lblCorr16.Text = Val(AttrisjonCorr)
                End If

                If Val(HypothermiAmount) <> 0 Then
                    .lblAmount17.Text = Val(HypothermiAmount)
                End If

                If Val(HypothermiCorr) <> 0 Then
                    .lblCorr17.Text = Val(HypothermiCorr)
                End If

                '----------
                If Val(AllergiAmount) <> 0 Then
                    .lblAmount18.Text = Val(AllergiAmount)
                End If

                If Val(AllergiCorr) <> 0 Then
                    .lblCorr18.Text = Val(AllergiCorr)
                End If

                If Val(YrkesskadeAmount) <> 0 Then
                    .lblAmount19.Text = Val(YrkesskadeAmount)
                End If

                If Val(YrkesskadeCorr) <> 0 Then
                    .lblCorr19.Text = Val(YrkesskadeCorr)
                End If

                '----------
                If Val(TannskadeAAAmount) <> 0 Then
                    .lblAmount20.Text = Val(TannskadeAAAmount)
                End If

                If Val(TannskadeAACorr) <> 0 Then
                    .lblCorr20.Text = Val(TannskadeAACorr)
                End If

                If Val(TannskadeBAmount) <> 0 Then
                    .lblAmount21.Text = Val(TannskadeBAmount)
                End If

                If Val(TannskadeBCorr) <> 0 Then
                    .lblCorr21.Text = Val(TannskadeBCorr)
                End If

                If Val(MEvneAmount) <> 0 Then
                    .lblAmount22.Text = Val(MEvneAmount)
                End If

                If Val(MEvneCorr) <> 0 Then
                    .lblCorr22.Text = Val(MEvneCorr)
                End If

                If Val(KrigspensjonAmount) <> 0 Then
                    .lblAmount23.Text = Val(KrigspensjonAmount)
                End If

                If Val(KrigspensjonCorr) <> 0 Then
                    .lblCorr23.Text = Val(KrigspensjonCorr)
                End If

                If Val(ErklYrkesskadeAmount) <> 0 Then
                    .lblAmount24.Text = Val(ErklYrkesskadeAmount)
                End If

                If Val(ErklYrkesskadeCorr) <> 0 Then
                    .lblCorr24.Text = Val(ErklYrkesskadeCorr)
                End If

                ' Row 25 combines RøntgenLege from both enum sets, and row 26 holds the US75år
                ' lines.
                If Val(RøntgenLegeAmount) <> 0 Then
                    .lblAmount25.Text = Val(RøntgenLegeAmount)
                End If

                If Val(RøntgenLegeCorr) <> 0 Then
                    .lblCorr25.Text = Val(RøntgenLegeCorr)
                End If

                If Val(RoentgenLegeUS75AAmount) <> 0 Then
                    .lblAmount26.Text = Val(RoentgenLegeUS75AAmount)
                End If

                If Val(US75AACorr) <> 0 Then
                    .lblCorr26.Text = Val(US75AACorr)
                End If


                'Sum
                If Val(TotAmount) <> 0 Then
                    ' The sum label shows TotAmount, the total of all counted lines, not the sum
                    ' of rows 1 to 26.
                    .lblSumAmount.Text = Val(TotAmount)
                End If

                If FaktID > 0 Then
                    .lblProviderAccount.Text = WkrPrint.KtoNr

                    ' The tax municipality is looked up by postal number, with single quotes
                    ' doubled so the value stays inside the SQL literal. When no row matches,
                    ' IkkeNull turns the result into a string and the label gets that value.
                    If WkrPrint.PostNo <> "" Then
                        FN = DataKonv.IkkeNull(sqlGet("SELECT KommuneNavn FROM Postadresseregister WHERE postnr = '" & Replace(WkrPrint.PostNo, "'", "''") & "'", True, Nothing))
                        .lblProviderTaxMunicipality.Text = FN
                    End If
                End If


                .lblID.Text = "ID: " & ID


                'Create bookmark for rpt in PDF
                CType(.Detail, DataDynamics.ActiveReports.Section).Tag = ", kr " & TotAmount
                ' The Detail section's Tag carries ", kr " plus the total, and the bookmark uses
                ' the invoice ID, so a merged PDF gets one entry per invoice.
                .Detail.AddBookmark(ID)

                ' Run must come before printing or returning, since the caller receives the
                ' already rendered document.
                .Run()

                ' Lets the Windows Forms message loop process pending events after the long
                ' render.
                System.Windows.Forms.Application.DoEvents()


                'Return
                rpt = Rpt1
                'Print or not
                If PrintRpt Then
                    ' Prints the rendered report under a job name that ends with the invoice ID.
                    PrintUI.PrintReport(Rpt1, "NAV05-06.22_ID" & ID, PrintType.Report)

                End If
            End If
        End With


        ' Only the local reference is dropped. rpt still points to the same report when it was
        ' assigned, so the returned object stays usable.
        Rpt1 = Nothing

        System.Windows.Forms.Application.DoEvents()

        ' Puts the default worker back so later code that reads WkrPrint does not keep this
        ' invoice's provider.
        WkrPrint.IniWorker(pubWID, pubCID)

        ' Returns either the filled report or the empty ActiveReport from the start.
        SkrivNoSamleregning13 = rpt
        Exit Function

errorhandler:
        ' Shows the error with this function's name as its source, then clears it.
        Call ErrMod.VisErr("Norsk.SkrivNoSamleregning13")
        Err.Clear()
        ' Resets the active error so a new On Error mode can take effect inside this handler.
        ' Resume Next then keeps the cleanup below from raising again.
        On Error GoTo -1
        On Error Resume Next
        ' Restores the default worker on the error path too, even if the error struck before the
        ' invoice's worker was loaded.
        WkrPrint.IniWorker(pubWID, pubCID)
        ' Returns rpt as it stood when the error occurred, which is the run report if the failure
        ' came during printing, and otherwise the empty initial report.
        SkrivNoSamleregning13 = rpt
    End Function
End Module
