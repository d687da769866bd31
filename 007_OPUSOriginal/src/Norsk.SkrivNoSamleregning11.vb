' Builds a claim-form report for one invoice: it reads the invoice's journal rows, adds each row's
' fee (Hon) to one total per refund category, and writes the non-zero totals into the numbered
' amount labels of an rptNoTSamleregning09 report. Control runs in one pass: the invoice's Kode
' 22000 row gives the provider and the period, WkrPrint is reloaded for that provider, the fee
' rows are summed, and then the report is filled, run and, if asked, printed. The shared WkrPrint
' is switched back to pubWID/pubCID at the end, on both the normal and the error path, so later
' callers see the current provider again. With FaktID 0 no database work happens and a blank form
' is produced.
Option Strict Off
Option Explicit On

Imports ADODB
Imports OPUS.UI.General
Imports DataDynamics.ActiveReports.Document
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Public Module Norsk

#Region "No-samleregning - 11.20"
    '/// <summary>
    '/// <para>Name: SkrivNoSamleregning11</para>
    '/// <para>Template: No-samleregning - 11.20</para>
    '/// </summary>

#End Region


    ''' <summary>
    ''' Returns the report built for invoice FaktID, or a bare empty ActiveReport when nothing is
    ''' filled in. That happens when FaktID is negative, when FaktID is positive but no fee row was
    ''' counted, or when an error occurs before the filled report is assigned. PrintRpt sends the
    ''' finished report straight to the printer. _InsuranceSystem is passed to the report's
    ''' constructor.
    ''' </summary>
    Public Function SkrivNoSamleregning11(ByVal FaktID As Long, _
                                          ByVal PrintRpt As Boolean, _
                                          ByVal _InsuranceSystem As OpusNInsuranceSystem, _
                                          Optional ByVal TOCnode As String = "") As DataDynamics.ActiveReports.ActiveReport
        ' Any runtime error jumps to the handler at the end, which also switches the worker back
        ' on that path.
        On Error GoTo ErrorHandler

        'Declare variables
        Dim rs As Recordset
        ' Holds the invoice's lines joined to their journal entries, ordered by date; it is used
        ' only to build the period text.
        Dim RsPeriode As Recordset
        Dim bNotMissing As Boolean
        Dim PeriodTxt As String
        ' Number of fee rows counted into SumAmount. It is shown as the attachment count and also
        ' decides whether an invoice report is filled at all.
        Dim DetailCount As Long
        ' Provider identifiers taken from the invoice's Kode 22000 row. They are passed to
        ' WkrPrint.IniWorker so that the provider labels show the invoice's provider rather than
        ' the current one.
        Dim BID, RID As Long
        Dim Poststeder As String

        ' Invoice number read from Betaling.[No]. It is printed, used as the bookmark and put into
        ' the print job name.
        Dim ID As String
        ID = ""
        PeriodTxt = ""

        'Norwegian report code for A4 printing on A4
        SkrivNoSamleregning11 = New DataDynamics.ActiveReports.ActiveReport
        Dim rpt09 As rptNoTSamleregning09

        ' Per-category fee totals; each one collects the Hon of every kept row whose RegningType
        ' (and, for Bitt, RefusjonOrto) selects it.
        Dim TannhelsetjenesteA As Double
        Dim yrkesskade As Double
        Dim krigspensjon As Double
        Dim TannskadeA As Double
        Dim TannskadeB As Double
        Dim outsidePatients As Double
        Dim pasientreise As Double
        Dim Korrigering As Double

        Dim BITT As Double
        Dim TUF As Double
        Dim BITTF As Double
        Dim TUFRegning As Double
        Dim LKGSpalte As Double
        Dim Attrisjon As Double
        Dim Hypo As Double

        Dim Periokirurgi_D_F As Double
        Dim Periokirurgi_D_N As Double
        Dim KjeveortopediSKGF As Double

        Dim KGSpalte As Double
        Dim Attisjon As Double
        Dim Implantat As Double

        Dim Allergi As Double = 0.0
        Dim MEvne As Double = 0.0
        Dim ErklYrkesskade As Double = 0.0
        Dim RøntgenLege As Double = 0.0

        ' Parallel totals for the Corr labels. The loop changes them only while CountTaxable is
        ' True, and then by subtracting the row's Hon.
        Dim TannhelsetjenesteA_Corr As Double
        Dim yrkesskade_Corr As Double
        Dim krigspensjon_Corr As Double
        Dim TannskadeA_Corr As Double
        Dim TannskadeB_Corr As Double
        Dim outsidePatients_Corr As Double
        Dim pasientreise_Corr As Double
        Dim Korrigering_Corr As Double

        Dim BITT_Corr As Double
        Dim TUF_Corr As Double
        Dim BITTF_Corr As Double
        Dim TUFRegning_Corr As Double
        Dim LKGSpalte_Corr As Double
        Dim Attrisjon_Corr As Double
        Dim Hypo_Corr As Double

        Dim Periokirurgi_D_F_Corr As Double
        Dim Periokirurgi_D_N_Corr As Double
        Dim KjeveortopediSKGF_Corr As Double

        Dim KGSpalte_Corr As Double
        Dim Attisjon_Corr As Double
        Dim Implantat_Corr As Double

        Dim Allergi_Corr As Double = 0.0
        Dim MEvne_Corr As Double = 0.0
        Dim ErklYrkesskade_Corr As Double = 0.0
        Dim RøntgenLege_Corr As Double = 0.0

        ' Sum of Hon over every counted row, whatever its category. It includes rows whose type or
        ' RefusjonOrto matches no category, so it can exceed the sum of the category totals.
        Dim SumAmount As Double

        ' Switches the loop between two modes. When False, each kept row goes into SumAmount and
        ' DetailCount; when True, the _Corr totals move instead.
        Dim CountTaxable As Boolean


        ' Zero skips all database work, so every total stays at zero and the provider blocks
        ' further down are skipped too. Negative values also skip this, and the report is then
        ' never filled.
        If FaktID > 0 Then

            'Utfør lokale operasjoner
            rs = New Recordset
            ' The Kode 22000 row marks the invoice itself. It supplies the provider ids and a
            ' fallback date, and it is left out of the fee query further down.
            rs.Open("SELECT BID, RID, Dato FROM Journal WHERE Kode = 22000 AND FaktID = " & FaktID,
                    AdoCon, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
            If Not rs.EOF Then
                ' ikkeNullTall turns a missing value into a number before CLng, so a null BID or
                ' RID does not raise an error here.
                BID = CLng(ikkeNullTall(rs.Fields("BID").Value))
                RID = CLng(ikkeNullTall(rs.Fields("RID").Value))
                RsPeriode = New Recordset
                ' Joins each line of this invoice to the journal entries that share its TVRID. The
                ' ascending sort on Dato then BehDato means the first row gives the period start
                ' and the last row gives the period end.
                Call RsPeriode.Open("SELECT JLinje.Dato, JLinje.BehDato FROM Journal FaktLinje INNER JOIN Journal JLinje " &
                    "ON FaktLinje.TVRID = JLinje.TVRID WHERE (FaktLinje.FaktID = " & FaktID & ") " &
                    "ORDER BY JLinje.Dato, JLinje.BehDato", AdoCon, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
                ' With at least one joined row, the period is written as "start - end" in the
                ' short date format, using BehDato where it holds a date and Dato otherwise. With
                ' a single row, start and end come from the same row.
                If Not RsPeriode.EOF Then
                    'First
                    If IsDate(RsPeriode.Fields("BehDato").Value) Then
                        PeriodTxt = Format(BStr(RsPeriode.Fields("BehDato").Value), "Short Date")
                    Else
                        PeriodTxt = Format(BStr(RsPeriode.Fields("Dato").Value), "Short Date")
                    End If
                    'Last
                    RsPeriode.MoveLast()
                    If IsDate(RsPeriode.Fields("BehDato").Value) Then
                        PeriodTxt &= " - " & Format(BStr(RsPeriode.Fields("BehDato").Value), "Short Date")
                    Else
                        PeriodTxt &= " - " & Format(BStr(RsPeriode.Fields("Dato").Value), "Short Date")
                    End If
                    Call RsPeriode.Close()
                Else
                    ' When the invoice has no joined lines, the period falls back to the 22000
                    ' row's own Dato, shown as a two-digit month followed by a two-digit year.
                    PeriodTxt = Format(rs.Fields("Dato").Value, "MMyy")
                    Call RsPeriode.Close()
                End If
            Else
                ' Without a 22000 row, the current provider is used and the period becomes today's
                ' month and year in the same four-digit shape.
                BID = pubWID
                RID = pubCID
                PeriodTxt = VB6.Format(DateTime.Today, "mmyy")
            End If
            Call rs.Close()
            rs = Nothing

            ' Loads the invoice's provider into the shared WkrPrint, which the header and footer
            ' labels read later. CInt raises an error for ids beyond the Integer range, and that
            ' jumps to ErrorHandler.
            Call WkrPrint.IniWorker(CInt(BID), CInt(RID))

            rs = New ADODB.Recordset
            ' Fetches every journal row of the invoice except the 22000 row, together with its
            ' TKassen refund type, free-card date and orthodontic refund code. The rows are
            ' ordered by refund type.
            rs.Open("SELECT TKassen.RegningType, TKassen.PasFrikortDato, TKassen.RefusjonOrto, Journal.* " &
                    " FROM TKassen LEFT JOIN Journal ON Journal.TVRID = TKassen.ID WHERE FaktID = " &
                    FaktID & " AND Kode NOT IN (22000)" &
                    " ORDER BY RegningType, RefusjonOrto", AdoCon,
                    CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
            Do While rs.EOF = False
                ' Rows reported as rolled back are skipped completely: they add to no total, to
                ' SumAmount or to DetailCount.
                If RolledBackRecord(CInt(rs.Fields("ID").Value)) = True Then
                    bNotMissing = False
                Else
                    bNotMissing = True
                End If

                If bNotMissing = True Then
                    Select Case rs.Fields("Regningtype").Value
                        ' These four types depend on PasFrikortDato. A non-empty date sends the
                        ' fee to Korrigering; an empty one sends it to the type's own total.
                        ' Example: a PerioA row with Hon 500 adds 500 to Periokirurgi_D_F when the
                        ' date is empty, but adds it to Korrigering when the date is set.
                        Case OpusNRefType09.PerioA, OpusNRefType09.PerioB, OpusNRefType09.SAMK, OpusNRefType09.BittF
                            If BStr(rs.Fields("PasFrikortDato").Value) <> "" Then
                                Korrigering += (ikkeNullTall(rs.Fields("Hon").Value))
                                If CountTaxable = True Then
                                    Korrigering_Corr += (ikkeNullTall(rs.Fields("Hon").Value))
                                End If
                            Else
                                ' The inner Select repeats the outer test to choose which of the
                                ' four totals gets the fee.
                                Select Case rs.Fields("Regningtype").Value
                                    Case OpusNRefType09.PerioA
                                        Periokirurgi_D_F += (ikkeNullTall(rs.Fields("Hon").Value))
                                        If CountTaxable = True Then
                                            Periokirurgi_D_F_Corr -= (ikkeNullTall(rs.Fields("Hon").Value))
                                        End If
                                    Case OpusNRefType09.PerioB
                                        Periokirurgi_D_N += (ikkeNullTall(rs.Fields("Hon").Value))
                                        If CountTaxable = True Then
                                            Periokirurgi_D_N_Corr -= (ikkeNullTall(rs.Fields("Hon").Value))
                                        End If
                                    Case OpusNRefType09.SAMK
                                        KjeveortopediSKGF += (ikkeNullTall(rs.Fields("Hon").Value))
                                        If CountTaxable = True Then
                                            KjeveortopediSKGF_Corr -= (ikkeNullTall(rs.Fields("Hon").Value))
                                        End If
                                    Case OpusNRefType09.BittF
                                        Implantat += (ikkeNullTall(rs.Fields("Hon").Value))
                                        If CountTaxable = True Then
                                            Implantat_Corr -= (ikkeNullTall(rs.Fields("Hon").Value))
                                        End If
                                End Select
                            End If
                        Case OpusNRefType09.SMT
                            pasientreise += (ikkeNullTall(rs.Fields("Hon").Value))
                            If CountTaxable = True Then
                                pasientreise_Corr -= (ikkeNullTall(rs.Fields("Hon").Value))
                            End If
                        Case OpusNRefType09.Yrkesskade
                            yrkesskade += (ikkeNullTall(rs.Fields("Hon").Value))
                            If CountTaxable = True Then
                                yrkesskade_Corr -= (ikkeNullTall(rs.Fields("Hon").Value))
                            End If
                        Case OpusNRefType09.Krigspensjon
                            krigspensjon += (ikkeNullTall(rs.Fields("Hon").Value))
                            If CountTaxable = True Then
                                krigspensjon_Corr -= (ikkeNullTall(rs.Fields("Hon").Value))
                            End If
                        Case OpusNRefType09.IB
                            outsidePatients += (ikkeNullTall(rs.Fields("Hon").Value))
                            If CountTaxable = True Then
                                outsidePatients_Corr -= (ikkeNullTall(rs.Fields("Hon").Value))
                            End If
                        Case OpusNRefType09.Kreft
                            TannhelsetjenesteA += (ikkeNullTall(rs.Fields("Hon").Value))
                            If CountTaxable = True Then
                                TannhelsetjenesteA_Corr -= (ikkeNullTall(rs.Fields("Hon").Value))
                            End If
                        Case OpusNRefType09.Bitt
                            ' Bitt rows are split by RefusjonOrto codes 1 to 5 into five totals. A
                            ' row with any other code, say 0, matches no case here but is still
                            ' counted in SumAmount and DetailCount below.
                            Select Case CDbl(ikkeNullTall(rs.Fields("RefusjonOrto").Value))
                                Case 3
                                    BITT += (ikkeNullTall(rs.Fields("Hon").Value))
                                    If CountTaxable = True Then
                                        BITT_Corr -= (ikkeNullTall(rs.Fields("Hon").Value))
                                    End If
                                Case 5
                                    TUF += (ikkeNullTall(rs.Fields("Hon").Value))
                                    If CountTaxable = True Then
                                        TUF_Corr -= (ikkeNullTall(rs.Fields("Hon").Value))
                                    End If
                                Case 2
                                    KGSpalte += (ikkeNullTall(rs.Fields("Hon").Value))
                                    If CountTaxable = True Then
                                        KGSpalte_Corr -= (ikkeNullTall(rs.Fields("Hon").Value))
                                    End If
                                Case 4
                                    Attisjon += (ikkeNullTall(rs.Fields("Hon").Value))
                                    If CountTaxable = True Then
                                        Attisjon_Corr -= (ikkeNullTall(rs.Fields("Hon").Value))
                                    End If
                                Case 1
                                    BITTF += (ikkeNullTall(rs.Fields("Hon").Value))
                                    If CountTaxable = True Then
                                        BITTF_Corr -= (ikkeNullTall(rs.Fields("Hon").Value))
                                    End If
                            End Select
                        Case OpusNRefType09.TUF
                            TUFRegning += (ikkeNullTall(rs.Fields("Hon").Value))
                            If CountTaxable = True Then
                                TUFRegning_Corr -= (ikkeNullTall(rs.Fields("Hon").Value))
                            End If
                        Case OpusNRefType09.LKGSpalte
                            LKGSpalte += (ikkeNullTall(rs.Fields("Hon").Value))
                            If CountTaxable = True Then
                                LKGSpalte_Corr -= (ikkeNullTall(rs.Fields("Hon").Value))
                            End If
                        Case OpusNRefType09.TannskadeB
                            TannskadeB += (ikkeNullTall(rs.Fields("Hon").Value))
                            If CountTaxable = True Then
                                TannskadeB_Corr -= (ikkeNullTall(rs.Fields("Hon").Value))
                            End If
                        Case OpusNRefType09.Attrisjon
                            Attrisjon += (ikkeNullTall(rs.Fields("Hon").Value))
                            If CountTaxable = True Then
                                Attrisjon_Corr -= (ikkeNullTall(rs.Fields("Hon").Value))
                            End If
                        Case OpusNRefType09.Hypo
                            Hypo += (ikkeNullTall(rs.Fields("Hon").Value))
                            If CountTaxable = True Then
                                Hypo_Corr -= (ikkeNullTall(rs.Fields("Hon").Value))
                            End If
                        Case OpusNRefType09.Allergi
                            Allergi += (ikkeNullTall(rs.Fields("Hon").Value))
                            If CountTaxable = True Then
                                Allergi_Corr -= (ikkeNullTall(rs.Fields("Hon").Value))
                            End If
                        Case OpusNRefType09.TannskadeA
                            TannskadeA += (ikkeNullTall(rs.Fields("Hon").Value))
                            If CountTaxable = True Then
                                TannskadeA_Corr -= (ikkeNullTall(rs.Fields("Hon").Value))
                            End If
                        Case OpusNRefType09.MEvne
                            MEvne += (ikkeNullTall(rs.Fields("Hon").Value))
                            If CountTaxable = True Then
                                MEvne_Corr -= (ikkeNullTall(rs.Fields("Hon").Value))
                            End If
                        Case OpusNRefType09.ErklYrkesskade
                            ErklYrkesskade += (ikkeNullTall(rs.Fields("Hon").Value))
                            If CountTaxable = True Then
                                ErklYrkesskade_Corr -= (ikkeNullTall(rs.Fields("Hon").Value))
                            End If
                        Case OpusNRefType09.RøntgenLege
                            RøntgenLege += (ikkeNullTall(rs.Fields("Hon").Value))
                            If CountTaxable = True Then
                                RøntgenLege_Corr -= (ikkeNullTall(rs.Fields("Hon").Value))
                            End If
                    End Select
                    ' Runs for every kept row, matched or not. Example: three kept rows with Hon
                    ' 200, 300 and 0 give SumAmount 500 and DetailCount 3.
                    If CountTaxable = False Then
                        SumAmount += (ikkeNullTall(rs.Fields("Hon").Value))
                        DetailCount += 1
                    End If
                End If
                Call rs.MoveNext()
            Loop
            Call rs.Close()
            rs = Nothing

            ' Reads the invoice number after the loop. ikkeNull turns a missing value into a
            ' string, but the CLng further down raises an error for a value that is not numeric.
            ID = ikkeNull(sqlGet("SELECT [No] FROM Betaling WHERE ID = " & FaktID, True))

        End If
        '==========================================================================================

        rpt09 = New rptNoTSamleregning09(_InsuranceSystem)
        With rpt09
            .Document.Name = "Samleregning NAV 05-06.22"
            ' The form is filled only for the blank case (FaktID 0) or for an invoice with at
            ' least one counted row. Otherwise the function returns the empty default report.
            If FaktID = 0 Or (FaktID > 0 And DetailCount > 0) Then

                'HP Header
                'Only fill in HP data in invoice print
                'NOT in outlays (divers utlegg).
                If FaktID > 0 Then
                    ' An invoice number that CLng cannot convert makes this line raise an error,
                    ' and the function then returns through ErrorHandler with the empty default
                    ' report.
                    .ID = CLng(ID)
                    .lblProviderName.Text = WkrPrint.WkrFullName
                    .lblProviderAddress.Text = WkrPrint.Adr1 & " " & WkrPrint.Adr2
                    .lblProviderPostCodeOffice.Text = WkrPrint.PostNo & " " & WkrPrint.PostAdr
                    ' The provider's identity number depends on objNet.Utg1: value 1 prints the
                    ' birth date as ddMMyy followed by the personal number, value 2 prints the
                    ' organisation number, and any other value leaves the label as the report
                    ' defines it.
                    If objNet.Utg1 = 1 Then
                        .lblProviderSSN.Text = Format(WkrPrint.WkrFDato, "ddMMyy") & WkrPrint.WkrPersNr
                    ElseIf objNet.Utg1 = 2 Then
                        .lblProviderSSN.Text = WkrPrint.OrgNo
                    End If
                    .lblPeriod.Text = PeriodTxt
                    .lblHPRdata.Text = WkrPrint.ProviderID
                End If

                'Detail footer counters
                If DetailCount > 0 Then
                    ' Label texts are set only for non-zero values, so empty rows of the form stay
                    ' blank instead of showing 0.
                    .lblAttachmentCount.Text = DetailCount
                End If

                'Group footer counters
                If Val(Korrigering) <> 0 Then
                    .lblAmount1.Text = Val(Korrigering)
                End If
                If Val(Korrigering_Corr) <> 0 Then
                    .lblCorr1.Text = Val(Korrigering_Corr)
                End If

                If Val(pasientreise) <> 0 Then
                    .lblAmount2.Text = Val(pasientreise)
                End If
                If Val(pasientreise_Corr) <> 0 Then
                    .lblCorr2.Text = Val(pasientreise_Corr)
                End If

                If Val(LKGSpalte) <> 0 Then
                    .lblAmount3.Text = Val(LKGSpalte)
                End If
                If Val(LKGSpalte_Corr) <> 0 Then
                    .lblCorr3.Text = Val(LKGSpalte_Corr)
                End If

                If Val(TannhelsetjenesteA) <> 0 Then
                    .lblAmount4.Text = Val(TannhelsetjenesteA)
                End If
                If Val(TannhelsetjenesteA_Corr) <> 0 Then
                    .lblCorr4.Text = Val(TannhelsetjenesteA_Corr)
                End If

                If Val(outsidePatients) <> 0 Then
                    .lblAmount5.Text = Val(outsidePatients)
                End If
                If Val(outsidePatients_Corr) <> 0 Then
                    .lblCorr5.Text = Val(outsidePatients_Corr)
                End If

                If Val(KjeveortopediSKGF) <> 0 Then
                    .lblAmount6.Text = Val(KjeveortopediSKGF)
                End If
                If Val(KjeveortopediSKGF_Corr) <> 0 Then
                    .lblCorr6.Text = Val(KjeveortopediSKGF_Corr)
                End If

                If Val(Periokirurgi_D_F) <> 0 Then
                    .lblAmount7.Text = Val(Periokirurgi_D_F)
                End If
                If Val(Periokirurgi_D_F_Corr) <> 0 Then
                    .lblCorr7.Text = Val(Periokirurgi_D_F_Corr)
                End If

                If Val(Periokirurgi_D_N) <> 0 Then
                    .lblAmount8.Text = Val(Periokirurgi_D_N)
                End If
                If Val(Periokirurgi_D_N_Corr) <> 0 Then
                    .lblCorr8.Text = Val(Periokirurgi_D_N_Corr)
                End If

                If Val(TUFRegning) <> 0 Then
                    .lblAmount9.Text = Val(TUFRegning)
                End If
                If Val(TUFRegning_Corr) <> 0 Then
                    .lblCorr9.Text = Val(TUFRegning_Corr)
                End If

                If Val(Implantat) <> 0 Then
                    .lblAmount10.Text = Val(Implantat)
                End If
                If Val(Implantat_Corr) <> 0 Then
                    .lblCorr10.Text = Val(Implantat_Corr)
                End If

                If Val(BITT) <> 0 Then
                    .lblAmount11.Text = Val(BITT)
                End If
                If Val(BITT_Corr) <> 0 Then
                    .lblCorr11.Text = Val(BITT_Corr)
                End If

                If Val(TUF) <> 0 Then
                    .lblAmount12.Text = Val(TUF)
                End If
                If Val(TUF_Corr) <> 0 Then
                    .lblCorr12.Text = Val(TUF_Corr)
                End If

                If Val(KGSpalte) <> 0 Then
                    .lblAmount13.Text = Val(KGSpalte)
                End If
                If Val(KGSpalte_Corr) <> 0 Then
                    .lblCorr13.Text = Val(KGSpalte_Corr)
                End If

                If Val(Attisjon) <> 0 Then
                    .lblAmount14.Text = Val(Attisjon)
                End If
                If Val(Attisjon_Corr) <> 0 Then
                    .lblCorr14.Text = Val(Attisjon_Corr)
                End If

                If Val(BITTF) <> 0 Then
                    .lblAmount15.Text = Val(BITTF)
                End If
                If Val(BITTF_Corr) <> 0 Then
                    .lblCorr15.Text = Val(BITTF_Corr)
                End If

                If Val(Attrisjon) <> 0 Then
                    .lblAmount16.Text = Val(Attrisjon)
                End If
                If Val(Attrisjon_Corr) <> 0 Then
                    .lblCorr16.Text = Val(Attrisjon_Corr)
                End If

                If Val(Hypo) <> 0 Then
                    .lblAmount17.Text = Val(Hypo)
                End If
                If Val(Hypo_Corr) <> 0 Then
                    .lblCorr17.Text = Val(Hypo_Corr)
                End If

                If Val(Allergi) <> 0 Then
                    .lblAmount18.Text = Val(Allergi)
                End If
                If Val(Allergi_Corr) <> 0 Then
                    .lblCorr18.Text = Val(Allergi_Corr)
                End If

                If Val(yrkesskade) <> 0 Then
                    .lblAmount19.Text = Val(yrkesskade)
                End If
                If Val(yrkesskade_Corr) <> 0 Then
                    .lblCorr19.Text = Val(yrkesskade_Corr)
                End If

                If Val(TannskadeA) <> 0 Then
                    .lblAmount20.Text = Val(TannskadeA)
                End If
                If Val(TannskadeA_Corr) <> 0 Then
                    .lblCorr20.Text = Val(TannskadeA_Corr)
                End If

                If Val(TannskadeB) <> 0 Then
                    .lblAmount21.Text = Val(TannskadeB)
                End If
                If Val(TannskadeB_Corr) <> 0 Then
                    .lblCorr21.Text = Val(TannskadeB_Corr)
                End If

                If Val(MEvne) <> 0 Then
                    .lblAmount22.Text = Val(MEvne)
                End If
                If Val(MEvne_Corr) <> 0 Then
                    .lblCorr22.Text = Val(MEvne_Corr)
                End If

                If Val(krigspensjon) <> 0 Then
                    .lblAmount23.Text = Val(krigspensjon)
                End If
                If Val(krigspensjon_Corr) <> 0 Then
                    .lblCorr23.Text = Val(krigspensjon_Corr)
                End If

                If Val(ErklYrkesskade) <> 0 Then
                    .lblAmount24.Text = Val(ErklYrkesskade)
                End If
                If Val(ErklYrkesskade_Corr) <> 0 Then
                    .lblCorr24.Text = Val(ErklYrkesskade_Corr)
                End If

                If Val(RøntgenLege) <> 0 Then
                    .lblAmount25.Text = Val(RøntgenLege)
                End If
                If Val(RøntgenLege_Corr) <> 0 Then
                    .lblCorr25.Text = Val(RøntgenLege_Corr)
                End If

                'Total sum
                If Val(SumAmount) <> 0 Then
                    ' SumAmount is shown here as the grand total, covering also rows that matched
                    ' no category.
                    .lblSumAmount.Text = Val(SumAmount)
                End If


                'HP Footer
                'Only fill in HP data in invoice print
                'NOT in outlays (divers utlegg).
                If FaktID > 0 Then
                    ' Bank account and tax municipality are printed only for a real invoice, using
                    ' the provider that WkrPrint loaded above.
                    .lblProviderAccount.Text = WkrPrint.KtoNr

                    'Beskattingskommune
                    If WkrPrint.PostNo <> "" Then
                        ' The municipality is looked up by postcode. Quotes in the postcode are
                        ' doubled so the value stays inside the SQL string literal. When PostNo is
                        ' empty, the label keeps whatever the report defines.
                        Poststeder = ikkeNull(sqlGet("SELECT KommuneNavn FROM Postadresseregister WHERE postnr = '" & Replace(WkrPrint.PostNo, "'", "''") & "'", True))
                        .lblProviderTaxMunicipality.Text = Poststeder
                    End If

                End If


                'Various details
                .lblID.Text = "ID: " & ID
                ' The section tag carries the total as text for later use. For example, SumAmount
                ' 1250 gives ", kr 1250".
                CType(.Detail, DataDynamics.ActiveReports.Section).Tag = ", kr " & CStr(SumAmount)

                ' The invoice number becomes a bookmark on the detail section, so it appears as an
                ' entry in the document's table of contents.
                CType(.Detail, DataDynamics.ActiveReports.Section).AddBookmark(ID)

                'Run print if satisfied with beforementioned requirements and restrictions.
                .Run()
                System.Windows.Forms.Application.DoEvents()

                'Return the spesialRapport-object to user
                SkrivNoSamleregning11 = rpt09

                'Preview object onscreen or send directly to printer
                If PrintRpt Then
                    ' Prints with the job name "NAV05-06.22_ID" followed by the invoice number,
                    ' for example "NAV05-06.22_ID42". Without PrintRpt the caller gets the report
                    ' for preview.
                    Call PrintUI.PrintReport(rpt09, "NAV05-06.22_ID" & ID, PrintType.pyDirectly)
                End If
            End If
        End With
        ' This clears only the local variable; the report returned to the caller stays alive
        ' through the function's return value.
        rpt09 = Nothing
        System.Windows.Forms.Application.DoEvents()

        'Refresh provider connection
        Call WkrPrint.IniWorker(pubWID, pubCID)

        Exit Function

' Shows the error tagged with this function's name, then clears it. On Error GoTo -1 ends the
' active error state so the Resume Next that follows can take effect. That way a failure while
' restoring WkrPrint cannot raise a second error out of this function.
ErrorHandler:
        'Handles any unexpected errors that occur
        VisErr("Norsk.SkrivNoSamleregning11")
        Err.Clear()
        On Error GoTo -1
        On Error Resume Next
        Call WkrPrint.IniWorker(pubWID, pubCID)
    End Function

End Module
