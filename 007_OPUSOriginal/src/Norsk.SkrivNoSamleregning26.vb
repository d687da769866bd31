' Builds the collective claim report for one bill: it reads the bill's journal rows, sums each
' active row's fee into a total for its refund category, fills the numbered amount and correction
' columns of the report, and then runs the report and prints it if asked. The shared print worker
' WkrPrint is switched to the bill's provider while the report is built, and both exit paths set
' it back to pubWID/pubCID. A FaktID of 0 skips all database reads and produces a blank form. The
' order is fixed: the provider is loaded, then the sums are collected, then the labels are filled,
' and only then is the report run.
Imports OPUS.Filer
Imports OPUS.UI.General
Imports vb = Microsoft.VisualBasic
Imports ado = ADODB
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Imports System.Math
Imports DataDynamics.ActiveReports
Imports OPUS.Original.Norsk

Partial Public Module Norsk



    ''' <summary>
    ''' Returns the run report. A negative FaktID, or a positive FaktID whose rows are all rolled
    ''' back or missing, returns only the empty report created below, which has never been run.
    ''' TOCnode is accepted but not read here.
    ''' </summary>
    Public Function SkrivNoSamleregning26(ByVal FaktID As Long, ByVal PrintRpt As Boolean, ByVal _InsuranceSystem As OpusNInsuranceSystem, Optional ByVal TOCnode As String = "") As DataDynamics.ActiveReports.ActiveReport
        ' Any runtime error jumps to ErrorHandler, which also puts the print worker back to this
        ' clinic's provider.
        On Error GoTo ErrorHandler

        ' This default result is what callers get when no report is built or when an error occurs
        ' before the result is replaced.
        SkrivNoSamleregning26 = New ActiveReport
        Dim VK As String
        Dim WID, CID As Long
        Dim rsFaktNr As ADODB.Recordset
        Dim rsFakt As ADODB.Recordset
        Dim FaktNr As String = ""
        Dim Dato As String = ""
        Dim JournalActive As Boolean

        ' ******************************************************************************
        ' *** Funksjonen henter alle journalposter på pasienter som har fakt id 'X'  ***
        ' *** og lister de ut på en rute på samleregningsreportet. Kummulerer også   ***
        ' *** summene av takstene for kolonnene.                                     ***
        ' ******************************************************************************
        Dim PerioA, PerioB, UFDsum, YrkesSkade, Krigspensjon, SAMK, IB, Kreft, Bitt, TUF, LKGSpalte As Double
        ' The variables without a K suffix are the plain per-category fee totals shown in the
        ' amount columns. Each K twin holds the matching correction total.
        Dim Attrisjon, Hypo, Allergi, TannskadeB, FriskVk As Double
        Dim TannskadeA, MEvne, NorradorLg, ErklYrkesskade, Tanntap As Double
        Dim SMT, BittF, Bitt1, Bitt2, Bitt4, Bitt5 As Double
        ' The correction totals only change while TaxCorrFound is True, and each one is built by
        ' subtracting fees.
        Dim PerioAK, PerioBK, YrkesSkadeK, KrigspensjonK, SAMKK, IBK, KreftK, BittK, TUFK, LKGSpalteK, AttrisjonK, HypoK, AllergiK, TannskadeBK As Double
        Dim TannskadeAK, MEvneK, NorradorLgK, ErklYrkesskadeK, TanntapK As Double
        Dim SMTK, BittFK, Bitt1K, Bitt2K, Bitt4K, Bitt5K As Double
        Dim FriskVKHK As Double
        Dim SumCount As Long ' Counts the records added to the sum
        ' Selects how each row is counted. While it is False, every active row adds to UFDsum and
        ' SumCount. While it is True, fees go into the K correction totals instead.
        Dim TaxCorrFound As Boolean

        ' When FaktID is zero or negative, the bill lookup is skipped, and FaktNr and Dato stay
        ' empty strings.
        If FaktID > 0 Then
            rsFaktNr = New ADODB.Recordset
            ' The Kode 22000 journal row is the bill's own record. It supplies the provider
            ' (BID/RID) and a fallback date, and it is left out of the fee query further down.
            rsFaktNr.Open("SELECT BID, RID, Dato FROM Journal WHERE Kode = 22000 AND FaktID = " & FaktID, AdoCon, ado.CursorTypeEnum.adOpenKeyset, ado.LockTypeEnum.adLockOptimistic)
            If Not rsFaktNr.EOF Then
                WID = DataKonv.IkkeNullTall(rsFaktNr.Fields("BID").Value)
                CID = DataKonv.IkkeNullTall(rsFaktNr.Fields("RID").Value)
                Dim rs As ADODB.Recordset
                rs = New ADODB.Recordset
                ' The period comes from the treatment lines linked to the bill through TVRID.
                ' Sorting by Dato puts the earliest row first and the latest row last.
                rs.Open("SELECT JLinje.Dato, JLinje.BehDato FROM Journal FaktLinje INNER JOIN Journal JLinje ON FaktLinje.TVRID = JLinje.TVRID WHERE (FaktLinje.FaktID = " & FaktID & ") ORDER BY JLinje.Dato, JLinje.BehDato", AdoCon, ado.CursorTypeEnum.adOpenKeyset, ado.LockTypeEnum.adLockOptimistic)
                If Not rs.EOF Then
                    ' BehDato is preferred over Dato for the start of the period, but the row is
                    ' picked by Dato. The start shown is therefore the BehDato of the row with the
                    ' earliest Dato, which may not be the earliest BehDato.
                    If IsDate(rs.Fields("BehDato").Value) Then
                        Dato = Format(BStr(rs.Fields("BehDato").Value), "Short Date")
                    Else
                        Dato = Format(BStr(rs.Fields("Dato").Value), "Short Date")
                    End If
                    ' The end of the period is taken from the last sorted row. With a single row,
                    ' the start and end show the same day.
                    rs.MoveLast()
                    If IsDate(rs.Fields("BehDato").Value) Then
                        Dato = Dato & " - " & Format(BStr(rs.Fields("BehDato").Value), "Short Date")
                    Else
                        Dato = Dato & " - " & Format(BStr(rs.Fields("Dato").Value), "Short Date")
                    End If
                    rs.Close()
                Else
                    ' With no linked lines, the period falls back to the bill row's date, shown as
                    ' month plus two-digit year.
                    Dato = VB6.Format(rsFaktNr.Fields("Dato").Value, "mmyy")
                    rs.Close()
                End If
            Else
                ' This bill is missing from the journal
                WID = pubWID
                CID = pubCID
                ' With no bill row, the current clinic's provider and today's month/year are used
                ' instead.
                Dato = VB6.Format(Today, "mmyy")
            End If
            rsFaktNr.Close()
            rsFaktNr = Nothing

            ' This loads the bill's provider into the print worker (WkrPrint) read by the
            ' header and footer. It is set back to pubWID/pubCID before the function returns, so
            ' the current clinic's values are restored.
            WkrPrint.IniWorker(WID, CID)

            rsFakt = New ADODB.Recordset
            ' The left join keeps TKassen rows that have no journal match. Sorting by RegningType
            ' and then RefusjonOrto keeps rows of the same category together.
            rsFakt.Open("SELECT TKassen.RegningType, TKassen.PasFrikortDato, TKassen.RefusjonOrto, Journal.* " &
                " FROM TKassen LEFT JOIN Journal ON Journal.TVRID = TKassen.ID " &
                "WHERE FaktID = " & FaktID & " AND Kode NOT IN (22000) " &
                "ORDER BY RegningType, RefusjonOrto", AdoCon, ado.CursorTypeEnum.adOpenKeyset, ado.LockTypeEnum.adLockOptimistic)
            Do While Not rsFakt.EOF
                ' Check if journalpost is active
                If JOURNAL1.RolledBackRecord(rsFakt.Fields("ID").Value, Nothing) Then
                    JournalActive = False
                Else
                    JournalActive = True
                End If
                If JournalActive Then
                    Select Case rsFakt.Fields("Regningtype").Value
                        ' For these four categories, a row for a patient with an exemption card
                        ' date goes to the frikort column (column 1) and not to its own category
                        ' column.
                        Case OpusNRefType19.PerioA, OpusNRefType19.PerioB, OpusNRefType19.SAMK, OpusNRefType19.BittF
                            If BStr(rsFakt.Fields("PasFrikortDato").Value) <> "" Then
                                ' Pasienten har frikort
                                FriskVk += DataKonv.IkkeNullTall(rsFakt.Fields("Hon").Value)
                                If TaxCorrFound Then
                                    FriskVKHK += DataKonv.IkkeNullTall(rsFakt.Fields("Hon").Value)
                                End If
                            Else
                                Select Case rsFakt.Fields("Regningtype").Value
                                    Case OpusNRefType19.PerioA
                                        PerioA += DataKonv.IkkeNullTall(rsFakt.Fields("Hon").Value)
                                        ' The correction is built by subtraction. For example, a
                                        ' fee of 300 adds +300 to PerioA and, while TaxCorrFound
                                        ' is True, -300 to PerioAK.
                                        If TaxCorrFound Then
                                            ' Note the negativ added difference
                                            PerioAK -= DataKonv.IkkeNullTall(rsFakt.Fields("Hon").Value)      ' *** This is the corr summary
                                        End If

                                    Case OpusNRefType19.PerioB
                                        PerioB += DataKonv.IkkeNullTall(rsFakt.Fields("Hon").Value)
                                        If TaxCorrFound Then
                                            ' *** This is the corr summary
                                            PerioBK -= DataKonv.IkkeNullTall(rsFakt.Fields("Hon").Value)
                                        End If

                                    Case OpusNRefType19.SAMK
                                        SAMK += DataKonv.IkkeNullTall(rsFakt.Fields("Hon").Value)
                                        If TaxCorrFound Then
                                            ' *** This is the corr summary
                                            SAMKK -= DataKonv.IkkeNullTall(rsFakt.Fields("Hon").Value)
                                        End If

                                    Case OpusNRefType19.BittF
                                        BittF += DataKonv.IkkeNullTall(rsFakt.Fields("Hon").Value)
                                        If TaxCorrFound Then
                                            ' *** This is the corr summary
                                            BittFK -= DataKonv.IkkeNullTall(rsFakt.Fields("Hon").Value)
                                        End If
                                End Select
                            End If
                        Case OpusNRefType19.sMT
                            SMT += DataKonv.IkkeNullTall(rsFakt.Fields("Hon").Value)
                            If TaxCorrFound Then
                                ' *** This is the corr summary
                                SMTK -= DataKonv.IkkeNullTall(rsFakt.Fields("Hon").Value)
                            End If

                        Case OpusNRefType19.YrkesSkade
                            YrkesSkade += DataKonv.IkkeNullTall(rsFakt.Fields("Hon").Value)
                            If TaxCorrFound Then
                                ' *** This is the corr summary
                                YrkesSkadeK -= DataKonv.IkkeNullTall(rsFakt.Fields("Hon").Value)
                            End If

                        Case OpusNRefType19.Krigspensjon
                            Krigspensjon += DataKonv.IkkeNullTall(rsFakt.Fields("Hon").Value)
                            If TaxCorrFound Then
                                ' *** This is the corr summary
                                KrigspensjonK -= DataKonv.IkkeNullTall(rsFakt.Fields("Hon").Value)
                            End If

                        Case OpusNRefType19.IB
                            IB += DataKonv.IkkeNullTall(rsFakt.Fields("Hon").Value)
                            If TaxCorrFound Then
                                ' *** This is the corr summary
                                IBK -= DataKonv.IkkeNullTall(rsFakt.Fields("Hon").Value)
                            End If

                        Case OpusNRefType19.Kreft
                            Kreft += DataKonv.IkkeNullTall(rsFakt.Fields("Hon").Value)
                            If TaxCorrFound Then
                                ' *** This is the corr summary
                                KreftK -= DataKonv.IkkeNullTall(rsFakt.Fields("Hon").Value)
                            End If

                        ' RefusjonOrto picks which bite-instance column receives the fee. A value
                        ' outside 1 to 5 adds to no column, yet the fee still reaches UFDsum
                        ' below.
                        Case OpusNRefType19.Bitt
                            ' Spesifisere Bittinstanser
                            Select Case DataKonv.IkkeNullTall(rsFakt.Fields("RefusjonOrto").Value)
                                Case 3 ' Bittinstans 3
                                    Bitt += DataKonv.IkkeNullTall(rsFakt.Fields("Hon").Value)
                                    If TaxCorrFound Then
                                        ' *** This is the corr summary
                                        BittK -= DataKonv.IkkeNullTall(rsFakt.Fields("Hon").Value)
                                    End If
                                Case 5 ' Bittinstans 5
                                    Bitt5 += DataKonv.IkkeNullTall(rsFakt.Fields("Hon").Value)
                                    If TaxCorrFound Then
                                        ' *** This is the corr summary
                                        Bitt5K -= DataKonv.IkkeNullTall(rsFakt.Fields("Hon").Value)
                                    End If
                                Case 2 ' Bittinstans 2
                                    Bitt2 += DataKonv.IkkeNullTall(rsFakt.Fields("Hon").Value)
                                    If TaxCorrFound Then
                                        ' *** This is the corr summary
                                        Bitt2K -= DataKonv.IkkeNullTall(rsFakt.Fields("Hon").Value)
                                    End If
                                Case 4 ' Bittinstans 4
                                    Bitt4 += DataKonv.IkkeNullTall(rsFakt.Fields("Hon").Value)
                                    If TaxCorrFound Then
                                        Bitt4K -= DataKonv.IkkeNullTall(rsFakt.Fields("Hon").Value)
                                    End If
                                Case 1 ' Bittinstans 1
                                    Bitt1 += DataKonv.IkkeNullTall(rsFakt.Fields("Hon").Value)
                                    If TaxCorrFound Then
                                        ' *** This is the corr summary
                                        Bitt1K -= DataKonv.IkkeNullTall(rsFakt.Fields("Hon").Value)
                                    End If
                            End Select

                        Case OpusNRefType19.TUF
                            TUF += DataKonv.IkkeNullTall(rsFakt.Fields("Hon").Value)
                            If TaxCorrFound Then
                                ' *** This is the corr summary
                                TUFK -= DataKonv.IkkeNullTall(rsFakt.Fields("Hon").Value)
                            End If

                        Case OpusNRefType19.LKGSpalte
                            LKGSpalte += DataKonv.IkkeNullTall(rsFakt.Fields("Hon").Value)
                            If TaxCorrFound Then
                                ' *** This is the corr summary
                                LKGSpalteK -= DataKonv.IkkeNullTall(rsFakt.Fields("Hon").Value)
                            End If

                        Case OpusNRefType19.TannskadeB
                            TannskadeB += DataKonv.IkkeNullTall(rsFakt.Fields("Hon").Value)
                            If TaxCorrFound Then
                                ' *** This is the corr summary
                                TannskadeBK -= DataKonv.IkkeNullTall(rsFakt.Fields("Hon").Value)
                            End If

                        Case OpusNRefType19.Attrisjon
                            Attrisjon += DataKonv.IkkeNullTall(rsFakt.Fields("Hon").Value)
                            If TaxCorrFound Then
                                ' *** This is the corr summary
                                AttrisjonK -= DataKonv.IkkeNullTall(rsFakt.Fields("Hon").Value)
                            End If

                        Case OpusNRefType19.Hypo
                            Hypo += DataKonv.IkkeNullTall(rsFakt.Fields("Hon").Value)
                            If TaxCorrFound Then
                                ' *** This is the corr summary
                                HypoK -= DataKonv.IkkeNullTall(rsFakt.Fields("Hon").Value)
                            End If

                        Case OpusNRefType19.Allergi
                            Allergi += DataKonv.IkkeNullTall(rsFakt.Fields("Hon").Value)
                            If TaxCorrFound Then
                                ' *** This is the corr summary
                                AllergiK -= DataKonv.IkkeNullTall(rsFakt.Fields("Hon").Value)
                            End If

                        Case OpusNRefType19.TannskadeA
                            TannskadeA += DataKonv.IkkeNullTall(rsFakt.Fields("Hon").Value)
                            If TaxCorrFound Then
                                ' *** This is the corr summary
                                TannskadeAK -= DataKonv.IkkeNullTall(rsFakt.Fields("Hon").Value)
                            End If

                        Case OpusNRefType19.MEvne
                            MEvne += DataKonv.IkkeNullTall(rsFakt.Fields("Hon").Value)
                            If TaxCorrFound Then
                                ' *** This is the corr summary
                                MEvneK -= DataKonv.IkkeNullTall(rsFakt.Fields("Hon").Value)
                            End If

                        Case OpusNRefType19.ErklYrkesskade
                            ErklYrkesskade += DataKonv.IkkeNullTall(rsFakt.Fields("Hon").Value)
                            If TaxCorrFound Then
                                ' *** This is the corr summary
                                ErklYrkesskadeK -= DataKonv.IkkeNullTall(rsFakt.Fields("Hon").Value)
                            End If

                        Case OpusNRefType19.RøntgenLege
                            ' *** Tilskudd til røntgen
                            NorradorLg += DataKonv.IkkeNullTall(rsFakt.Fields("Hon").Value)
                            If TaxCorrFound Then
                                ' *** This is the corr summary
                                NorradorLgK -= DataKonv.IkkeNullTall(rsFakt.Fields("Hon").Value)
                            End If

                        Case OpusNRefType19.Tanntap
                            ' This branch reads the fee with BNum, while the other branches use
                            ' DataKonv.IkkeNullTall.
                            Tanntap += BNum(rsFakt.Fields("Hon").Value)
                            If TaxCorrFound Then
                                ' *** This is the corr summary
                                TanntapK -= BNum(rsFakt.Fields("Hon").Value)
                            End If
                    End Select

                    ' The total and the count include every active row, even rows whose
                    ' RegningType or instance matched no column. For example, frikort PerioA 500,
                    ' plain PerioA 300 and Bitt instance 3 at 200 give FriskVk 500, PerioA 300,
                    ' Bitt 200, UFDsum 1000 and SumCount 3.
                    If Not TaxCorrFound Then
                        UFDsum += DataKonv.IkkeNullTall(rsFakt.Fields("Hon").Value) ' *** Accumulation to tax-print
                        SumCount += 1
                    End If
                End If

                rsFakt.MoveNext()

            Loop
            rsFakt.Close()
            rsFakt = Nothing

            ' The printed bill number comes from the Betaling row. It is used for the header ID,
            ' the bookmark and the print job name.
            FaktNr = DataKonv.IkkeNull(sqlGet("SELECT [No] FROM Betaling WHERE ID = " & FaktID, True, Nothing))
        End If

        ' The report is given the insurance system passed in. rptI refers to the same object and
        ' is used only for the Detail section calls further down.
        Dim rpt As rptNoTSamleregning20 = New rptNoTSamleregning20(_InsuranceSystem)
        Dim rptI As rptNoTSamleregning20 = rpt

        rpt.Document.Name = "Samleregning NAV 05-06.22"

        ' The form is built either blank (FaktID 0) or for a bill that has at least one counted
        ' row. A negative FaktID, or a bill with nothing counted, skips the whole block.
        If (FaktID = 0) Or (FaktID > 0 And SumCount > 0) Then
            If FaktID > 0 Then
                'Header
                rpt.ID = FaktNr
                rpt.lblProviderName.Text = WkrPrint.WkrFullName
                rpt.lblProviderAddress.Text = WkrPrint.Adr1 & " " & WkrPrint.Adr2
                rpt.lblProviderPostCodeOffice.Text = WkrPrint.PostNo & " " & WkrPrint.PostAdr
                ' Utg1 chooses the provider identifier. A value of 1 gives the birth date as
                ' ddMMyy followed by the personal number, 2 gives the organisation number, and any
                ' other value leaves the label blank.
                If objNet.Utg1 = 1 Then
                    rpt.lblProviderSSN.Text = Format(WkrPrint.WkrFDato, "ddMMyy") & WkrPrint.WkrPersNr
                ElseIf objNet.Utg1 = 2 Then
                    rpt.lblProviderSSN.Text = WkrPrint.OrgNo
                End If
                rpt.lblPeriod.Text = Dato
                rpt.lblHPRdata.Text = WkrPrint.ProviderID
            End If
            If SumCount > 0 Then
                ' The attachment count is the number of rows added to the sum. The label stays
                ' blank when it is zero.
                rpt.lblAttachmentCount.Text = SumCount ' Number of attachments
            End If

            ' Fyll ut kolonner i detail
            If Val(FriskVk) <> 0 Then rpt.lblAmount1.Text = Val(FriskVk)
            If Val(FriskVKHK) <> 0 Then rpt.lblCorr1.Text = Val(FriskVKHK)
            ' Each column number n has an amount label and a correction label. A label is written
            ' only when its sum is non-zero, so empty categories print blank rather than 0.
            If Val(SMT) <> 0 Then rpt.lblAmount2.Text = Val(SMT)
            If Val(SMTK) <> 0 Then rpt.lblCorr2.Text = Val(SMTK)
            If Val(LKGSpalte) <> 0 Then rpt.lblAmount3.Text = Val(LKGSpalte)
            If Val(LKGSpalteK) <> 0 Then rpt.lblCorr3.Text = Val(LKGSpalteK)
            If Val(Kreft) <> 0 Then rpt.lblAmount4.Text = Val(Kreft)
            If Val(KreftK) <> 0 Then rpt.lblCorr4.Text = Val(KreftK)
            If Val(IB) <> 0 Then rpt.lblAmount5.Text = Val(IB)
            If Val(IBK) <> 0 Then rpt.lblCorr5.Text = Val(IBK)
            If Val(SAMK) <> 0 Then rpt.lblAmount6.Text = Val(SAMK)
            If Val(SAMKK) <> 0 Then rpt.lblCorr6.Text = Val(SAMKK)
            If Val(PerioA) <> 0 Then rpt.lblAmount7.Text = Val(PerioA)
            If Val(PerioAK) <> 0 Then rpt.lblCorr7.Text = Val(PerioAK)
            If Val(PerioB) <> 0 Then rpt.lblAmount8.Text = Val(PerioB)
            If Val(PerioBK) <> 0 Then rpt.lblCorr8.Text = Val(PerioBK)
            If Val(TUF) <> 0 Then rpt.lblAmount9.Text = Val(TUF)
            If Val(TUFK) <> 0 Then rpt.lblCorr9.Text = Val(TUFK)
            If Val(BittF) <> 0 Then rpt.lblAmount10.Text = Val(BittF)
            If Val(BittFK) <> 0 Then rpt.lblCorr10.Text = Val(BittFK)
            ' The bite-instance columns run 11 to 15 in the instance order 3, 5, 2, 4, 1, not in
            ' numeric order.
            If Val(Bitt) <> 0 Then rpt.lblAmount11.Text = Val(Bitt)
            If Val(BittK) <> 0 Then rpt.lblCorr11.Text = Val(BittK)
            If Val(Bitt5) <> 0 Then rpt.lblAmount12.Text = Val(Bitt5)
            If Val(Bitt5K) <> 0 Then rpt.lblCorr12.Text = Val(Bitt5K)
            If Val(Bitt2) <> 0 Then rpt.lblAmount13.Text = Val(Bitt2)
            If Val(Bitt2K) <> 0 Then rpt.lblCorr13.Text = Val(Bitt2K)
            If Val(Bitt4) <> 0 Then rpt.lblAmount14.Text = Val(Bitt4)
            If Val(Bitt4K) <> 0 Then rpt.lblCorr14.Text = Val(Bitt4K)
            If Val(Bitt1) <> 0 Then rpt.lblAmount15.Text = Val(Bitt1)
            If Val(Bitt1K) <> 0 Then rpt.lblCorr15.Text = Val(Bitt1K)
            If Val(Attrisjon) <> 0 Then rpt.lblAmount16.Text = Val(Attrisjon)
            If Val(AttrisjonK) <> 0 Then rpt.lblCorr16.Text = Val(AttrisjonK)
            If Val(Hypo) <> 0 Then rpt.lblAmount17.Text = Val(Hypo)
            If Val(HypoK) <> 0 Then rpt.lblCorr17.Text = Val(HypoK)
            If Val(Allergi) <> 0 Then rpt.lblAmount18.Text = Val(Allergi)
            If Val(AllergiK) <> 0 Then rpt.lblCorr18.Text = Val(AllergiK)
            If Val(YrkesSkade) <> 0 Then rpt.lblAmount19.Text = Val(YrkesSkade)
            If Val(YrkesSkadeK) <> 0 Then rpt.lblCorr19.Text = Val(YrkesSkadeK)
            If Val(TannskadeA) <> 0 Then rpt.lblAmount20.Text = Val(TannskadeA)
            If Val(TannskadeAK) <> 0 Then rpt.lblCorr20.Text = Val(TannskadeAK)
            If Val(TannskadeB) <> 0 Then rpt.lblAmount21.Text = Val(TannskadeB)
            If Val(TannskadeBK) <> 0 Then rpt.lblCorr21.Text = Val(TannskadeBK)
            If Val(MEvne) <> 0 Then rpt.lblAmount22.Text = Val(MEvne)
            If Val(MEvneK) <> 0 Then rpt.lblCorr22.Text = Val(MEvneK)
            If Val(Krigspensjon) <> 0 Then rpt.lblAmount23.Text = Val(Krigspensjon)
            If Val(KrigspensjonK) <> 0 Then rpt.lblCorr23.Text = Val(KrigspensjonK)
            If Val(ErklYrkesskade) <> 0 Then rpt.lblAmount24.Text = Val(ErklYrkesskade)
            If Val(ErklYrkesskadeK) <> 0 Then rpt.lblCorr24.Text = Val(ErklYrkesskadeK)
            If Val(NorradorLg) <> 0 Then rpt.lblAmount25.Text = Val(NorradorLg)
            If Val(NorradorLgK) <> 0 Then rpt.lblCorr25.Text = Val(NorradorLgK)
            If Val(Tanntap) <> 0 Then rpt.lblAmount26.Text = Val(Tanntap)
            If Val(TanntapK) <> 0 Then rpt.lblCorr26.Text = Val(TanntapK)
            ' The sum label shows the total of all counted rows, so it can exceed the sum of the
            ' columns when some rows matched no column.
            If Val(UFDsum) <> 0 Then rpt.lblSumAmount.Text = Val(UFDsum)

            'Footer
            If FaktID > 0 Then
                rpt.lblProviderAccount.Text = WkrPrint.KtoNr
                ' The tax municipality is looked up by the provider's postcode. Single quotes are
                ' doubled so the value fits inside the SQL string literal.
                If WkrPrint.PostNo <> "" Then
                    VK = DataKonv.IkkeNull(sqlGet("SELECT KommuneNavn FROM Postadresseregister WHERE postnr = '" & Replace(WkrPrint.PostNo, "'", "''") & "'", True, Nothing))
                    rpt.lblProviderTaxMunicipality.Text = VK
                End If
            End If
            ' For a blank form, FaktNr is empty, so this shows only "ID: ".
            rpt.lblID.Text = "ID: " & FaktNr
            ' The Detail tag carries the bill total, and the bookmark carries the bill number.
            ' Both are read from the report object after it has run.
            rptI.Detail.Tag = ", kr " & UFDsum
            rptI.Detail.AddBookmark(FaktNr)
            ' The labels must be filled before Run, because Run builds the pages from their
            ' current text.
            rpt.Run()
            Application.DoEvents()

            SkrivNoSamleregning26 = rpt

            ' The print job name combines the form name with the bill number.
            If PrintRpt Then PrintUI.PrintReport(rpt, "NAV05-06.22_ID" & FaktNr, PrintType.RapportPrint)
        End If

        ' Only the local references are cleared. The function result still refers to the report,
        ' so the caller receives it.
        rpt = Nothing
        rptI = Nothing
        Application.DoEvents()
        ' This runs even when no report was built, so the clinic's own provider is always restored
        ' on the normal exit.
        WkrPrint.IniWorker(pubWID, pubCID) ' Setter tilbake denne klinikks verdier.
        Exit Function

ErrorHandler:
        ' VisErr shows the error, tagged with this function's name.
        VisErr("Norsk.SkrivNoSamleregning26")
        Err.Clear()
        ' GoTo -1 clears the active error state so that a new handler can be set. Resume Next then
        ' stops a failure in the restore call from raising a second error.
        On Error GoTo -1
        On Error Resume Next
        ' The provider is restored here as well. The function then returns whatever result was set
        ' before the error, either the empty report or the run report.
        WkrPrint.IniWorker(pubWID, pubCID)
    End Function

End Module
