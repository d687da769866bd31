' Builds and fills the "Samleregning NAV 05-06.22" collective-invoice report for one invoice
' (FaktID), and can also print it. It reads the invoice header to load the worker, and it works
' out the period text from the dates of the invoice lines. It then sums the fee (Hon) of each
' journal line that was not rolled back into per-category totals. Those totals, the line count,
' the overall sum and the worker's details are written to labels on rptNoTSamleregning20, and the
' report is run. WkrPrint is loaded with the invoice's worker while the report is built, and it is
' reset to pubWID/pubCID afterwards, on both the normal path and the error path.
Imports Microsoft.VisualBasic.Compatibility

Partial Public Module Norsk




    ''' <summary>
    ''' Rutine for å skrive ut samleregning NAV 05-06.22
    ''' </summary>
    ''' <param name="FaktID">ID som det skal skrives ut for.</param>
    ''' <param name="PrintRpt">Skal rapporten printes eller kun vises?</param>
    Public Function SkrivNoSamleregning24(ByVal FaktID As Long, ByVal PrintRpt As Boolean, _InsuranceSystem As OpusNInsuranceSystem, Optional TOCnode As String = "") As DataDynamics.ActiveReports.ActiveReport
        ' Any runtime error below jumps to feil. There it is reported and WkrPrint is restored,
        ' and the function returns whatever report it holds at that moment.
        On Error GoTo feil
        ' The result starts as an empty report. Callers therefore get an empty, non-Nothing report
        ' when nothing is filled in: after an error, for a negative FaktID, or for a positive
        ' FaktID with no counted lines.
        SkrivNoSamleregning24 = New DataDynamics.ActiveReports.ActiveReport
        Dim rsF As ADODB.Recordset
        Dim rsL As ADODB.Recordset
        ' B_ID stays empty when FaktID is not positive, so the ID label then shows just "ID: ".
        Dim B_ID As String = ""
        Dim W_ID, C_ID As Long
        ' Each category has an amount/correction pair, and each pair feeds one lblAmountN/lblCorrN
        ' row of the form further down.
        Dim HonSamAmountM As Double
        Dim HonSamCorrM As Double
        Dim HonSamAmountYrkesSkad As Double ' Yrkesskade
        Dim HonSamCorrYrkesSkad As Double
        Dim HonSamAmountKrigspens As Double ' Krigspensjon
        Dim HonSamCorrKrigspens As Double
        Dim HonSamAmountITo As Double
        Dim HonSamCorrITo As Double
        Dim HonSamKreft As Double
        Dim HonSamCorrKreft As Double
        Dim HonSamBittF As Double
        Dim HonSamCorrBittF As Double
        Dim HonSamBitt3 As Double ' Bittskade
        Dim HonSamCorrBitt3 As Double
        Dim HonSamBitt5 As Double ' Bittskade
        Dim HonSamCorrBitt5 As Double
        Dim HonSamBitt2 As Double ' Bittskade
        Dim HonSamCorrBitt2 As Double
        Dim HonSamBitt4 As Double ' Bittskade
        Dim HonSamCorrBitt4 As Double
        Dim HonSamBitt1 As Double ' Bittskade
        Dim HonSamCorrBitt1 As Double
        Dim HonSamT_UF As Double
        Dim HonSamCorrT_UF As Double
        Dim HonSamLKGSpalte As Double
        Dim HonSamCorrLKGSpalte As Double
        Dim HonSamTannskadeB As Double 'Tannskadesaker B
        Dim HonSamCorrTannskadeB As Double
        Dim HonSamAttrisjon As Double  'Attrisjonsbehandling
        Dim HonSamCorrAttrisjon As Double
        Dim HonSamHypo As Double       'Hypodonti
        Dim HonSamCorrHypo As Double
        Dim HonSamAllergi As Double    'Allergi
        Dim HonSamCorrAllergi As Double
        Dim HonSamTannskadeA As Double 'Tannskadesaker A
        Dim HonSamCorrTannskadeA As Double
        Dim HonSamUtvidetU As Double
        Dim HonSamCorrUtvidetU As Double
        Dim HonSamYrkeSkade As Double  'Erklæring om yrkesskade
        Dim HonSamCorrYrkeSkade As Double
        Dim HonSamRontgenLege As Double    'Røntgen og lege
        Dim HonSamCorrRontgenLege As Double
        Dim HonSamTanntap As Double    'Tanntap
        Dim HonSamCorrTanntap As Double
        Dim HonSamPerioA As Double
        Dim HonSamCorrPerioA As Double
        Dim HonSamPerioB As Double
        Dim HonSamCorrPerioB As Double
        Dim HonSamSAMK As Double
        Dim HonSamCorrSAMK As Double
        Dim HonSamFrikort As Double     'Bruk av frikort
        Dim HonSamCorrFrikort As Double     'Beløpskorrigering av frikort
        ' When Korreksjon is True, each line is also added into the matching Corr total and is
        ' left out of TestSum and RP. When it is False, only the amount totals, TestSum and RP
        ' grow.
        Dim Korreksjon As Boolean
        Dim Kvartal As String
        ' RP counts the included lines. It becomes the attachment count, and it decides whether a
        ' positive FaktID produces a filled report at all.
        Dim RP As Long
        Dim TestSum As Double

        ' Only the amount totals are zeroed explicitly here. The Corr totals, TestSum and RP start
        ' at 0 because they are Double/Long locals.
        HonSamAmountM = 0
        HonSamAmountYrkesSkad = 0
        HonSamAmountKrigspens = 0
        HonSamAmountITo = 0
        HonSamKreft = 0
        HonSamBitt3 = 0
        HonSamBitt5 = 0
        HonSamBitt2 = 0
        HonSamBitt4 = 0
        HonSamBitt1 = 0
        HonSamT_UF = 0
        HonSamLKGSpalte = 0
        HonSamTannskadeB = 0
        HonSamAttrisjon = 0
        HonSamHypo = 0
        HonSamAllergi = 0
        HonSamTannskadeA = 0
        HonSamUtvidetU = 0
        HonSamRontgenLege = 0
        HonSamTanntap = 0
        HonSamPerioA = 0
        HonSamPerioB = 0
        HonSamSAMK = 0
        HonSamFrikort = 0
        HonSamCorrFrikort = 0
        ' Kvartal stays empty when FaktID is not positive, so a blank form has no period.
        Kvartal = ""
        ' All database work happens only for a positive FaktID. FaktID = 0 gives a blank form, and
        ' a negative FaktID gives an empty report, because the condition before filling the report
        ' fails.
        If FaktID > 0 Then
            rsF = New ADODB.Recordset
            ' The journal row with Kode 22000 for this invoice supplies the worker (BID), C_ID
            ' (RID) and a fallback date. Only its first row is read.
            rsF.Open("SELECT BID, RID, Dato FROM Journal WHERE Kode = 22000 AND FaktID = " & CStr(FaktID), AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
            If Not rsF.EOF Then
                W_ID = DataKonv.IkkeNullTall(rsF.Fields("BID").Value)
                C_ID = DataKonv.IkkeNullTall(rsF.Fields("RID").Value)
                rsL = New ADODB.Recordset
                ' A self-join finds the journal rows that share a TVRID with this invoice's lines.
                ' They are ordered by Dato and then BehDato, so the first row is the earliest and
                ' the last row is the latest by Dato.
                rsL.Open("SELECT JLinje.Dato, JLinje.BehDato FROM Journal FaktLinje INNER JOIN Journal JLinje ON FaktLinje.TVRID = JLinje.TVRID WHERE (FaktLinje.FaktID = " & FaktID & ") ORDER BY JLinje.Dato, JLinje.BehDato", AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
                If Not rsL.EOF Then
                    ' For each end of the period, BehDato is used when it holds a date, and Dato
                    ' is used otherwise. The result has the form "first - last" in the Short Date
                    ' format of the current culture.
                    If IsDate(rsL.Fields("BehDato").Value) Then
                        Kvartal = Format(mod_Tekniker.BStr(rsL.Fields("BehDato").Value), "Short Date")
                    Else
                        Kvartal = Format(mod_Tekniker.BStr(rsL.Fields("Dato").Value), "Short Date")
                    End If
                    ' MoveLast needs a scrollable cursor, which the keyset cursor opened above
                    ' provides.
                    rsL.MoveLast()
                    If IsDate(rsL.Fields("BehDato").Value) Then
                        Kvartal = Kvartal & " - " & Format(mod_Tekniker.BStr(rsL.Fields("BehDato").Value), "Short Date")
                    Else
                        Kvartal = Kvartal & " - " & Format(mod_Tekniker.BStr(rsL.Fields("Dato").Value), "Short Date")
                    End If
                    rsL.Close()
                Else
                    ' When no lines are found, the period falls back to the header's Dato,
                    ' formatted as month and two-digit year.
                    Kvartal = VB6.Format(rsF.Fields("Dato").Value, "mmyy") 'Passer ikke
                    rsL.Close()
                End If
            Else
                ' When no header row is found, the worker falls back to the session's
                ' pubWID/pubCID and the period falls back to the current month and year.
                W_ID = pubWID
                C_ID = pubCID
                Kvartal = VB6.Format(Date.Today, "mmyy") 'Passer best
            End If
            rsF.Close()
            rsF = Nothing
            'Ini worker
            WkrPrint.IniWorker(W_ID, C_ID)
            rsF = New ADODB.Recordset
            ' The Kode 22000 header row is excluded, so it is never counted as a line. The rows
            ' come sorted by RegningType and then RefusjonOrto.
            rsF.Open("SELECT TKassen.RegningType, TKassen.PasFrikortDato, TKassen.RefusjonOrto, Journal.*  FROM TKassen LEFT JOIN Journal ON Journal.TVRID = TKassen.ID WHERE FaktID = " & FaktID & " AND Kode NOT IN (22000) ORDER BY RegningType, RefusjonOrto", AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
            Dim ok_rec As Boolean
            Do While Not rsF.EOF
                ' Rolled-back rows are skipped completely. They add nothing to any category, to
                ' TestSum or to RP.
                If JOURNAL1.RolledBackRecord(rsF.Fields("ID").Value, Nothing) Then
                    ok_rec = False
                Else
                    ok_rec = True
                End If
                If ok_rec Then
                    ' Lines whose Regningtype matches none of the cases below reach no category
                    ' row. They are still added to TestSum and RP.
                    Select Case rsF.Fields("Regningtype").Value
                        ' For these four types, a non-empty PasFrikortDato sends the fee to the
                        ' frikort total instead of the type's own total.
                        Case OpusNRefType19.PerioA, OpusNRefType19.PerioB, OpusNRefType19.SAMK, OpusNRefType19.BittF
                            If BStr(rsF.Fields("PasFrikortDato").Value) <> "" Then
                                HonSamFrikort = HonSamFrikort + IkkeNullTall(rsF.Fields("Hon").Value)
                                If Korreksjon Then HonSamCorrFrikort = HonSamCorrFrikort + IkkeNullTall(rsF.Fields("Hon").Value)
                            Else
                                ' This inner Select runs only when there is no frikort date, and
                                ' it routes the fee to the matching one of the four totals.
                                Select Case rsF.Fields("Regningtype").Value
                                    Case OpusNRefType19.PerioA
                                        HonSamPerioA = HonSamPerioA + IkkeNullTall(rsF.Fields("Hon").Value)
                                        If Korreksjon Then HonSamCorrPerioA = HonSamCorrPerioA - IkkeNullTall(rsF.Fields("Hon").Value)
                                    Case OpusNRefType19.PerioB
                                        HonSamPerioB = HonSamPerioB + IkkeNullTall(rsF.Fields("Hon").Value)
                                        If Korreksjon Then HonSamCorrPerioB = HonSamCorrPerioB - IkkeNullTall(rsF.Fields("Hon").Value)
                                    Case OpusNRefType19.SAMK
                                        HonSamSAMK = HonSamSAMK + IkkeNullTall(rsF.Fields("Hon").Value)
                                        If Korreksjon Then HonSamCorrSAMK = HonSamCorrSAMK - IkkeNullTall(rsF.Fields("Hon").Value)
                                    Case OpusNRefType19.BittF
                                        HonSamBittF = HonSamBittF + IkkeNullTall(rsF.Fields("Hon").Value)
                                        If Korreksjon Then HonSamCorrBittF = HonSamCorrBittF - IkkeNullTall(rsF.Fields("Hon").Value)
                                End Select
                            End If
                        Case OpusNRefType19.sMT
                            HonSamAmountM = HonSamAmountM + IkkeNullTall(rsF.Fields("Hon").Value)
                            If Korreksjon Then HonSamCorrM = HonSamCorrM - IkkeNullTall(rsF.Fields("Hon").Value)
                        Case OpusNRefType19.YrkesSkade
                            HonSamAmountYrkesSkad = HonSamAmountYrkesSkad + IkkeNullTall(rsF.Fields("Hon").Value)
                            If Korreksjon Then HonSamCorrYrkesSkad = HonSamCorrYrkesSkad - IkkeNullTall(rsF.Fields("Hon").Value)
                        Case OpusNRefType19.Krigspensjon
                            HonSamAmountKrigspens = HonSamAmountKrigspens + IkkeNullTall(rsF.Fields("Hon").Value)
                            If Korreksjon Then HonSamCorrKrigspens = HonSamCorrKrigspens - IkkeNullTall(rsF.Fields("Hon").Value)
                        Case OpusNRefType19.IB
                            HonSamAmountITo = HonSamAmountITo + IkkeNullTall(rsF.Fields("Hon").Value)
                            If Korreksjon Then HonSamCorrITo = HonSamCorrITo - IkkeNullTall(rsF.Fields("Hon").Value)
                        Case OpusNRefType19.Kreft
                            HonSamKreft = HonSamKreft + IkkeNullTall(rsF.Fields("Hon").Value)
                            If Korreksjon Then HonSamCorrKreft = HonSamCorrKreft - IkkeNullTall(rsF.Fields("Hon").Value)
                        Case OpusNRefType19.Bitt
                            ' Bitt lines are split by RefusjonOrto into five totals. A value other
                            ' than 1 to 5 fills no Bitt row but is still counted in TestSum and
                            ' RP.
                            Select Case IkkeNullTall(rsF.Fields("RefusjonOrto").Value)
                                Case 3
                                    HonSamBitt3 = HonSamBitt3 + IkkeNullTall(rsF.Fields("Hon").Value)
                                    If Korreksjon Then HonSamCorrBitt3 = HonSamCorrBitt3 - IkkeNullTall(rsF.Fields("Hon").Value)
                                Case 5
                                    HonSamBitt5 = HonSamBitt5 + IkkeNullTall(rsF.Fields("Hon").Value)
                                    If Korreksjon Then HonSamCorrBitt5 = HonSamCorrBitt5 - IkkeNullTall(rsF.Fields("Hon").Value)
                                Case 2
                                    HonSamBitt2 = HonSamBitt2 + IkkeNullTall(rsF.Fields("Hon").Value)
                                    If Korreksjon Then HonSamCorrBitt2 = HonSamCorrBitt2 - IkkeNullTall(rsF.Fields("Hon").Value)
                                Case 4
                                    HonSamBitt4 = HonSamBitt4 + IkkeNullTall(rsF.Fields("Hon").Value)
                                    If Korreksjon Then HonSamCorrBitt4 = HonSamCorrBitt4 - IkkeNullTall(rsF.Fields("Hon").Value)
                                Case 1
                                    HonSamBitt1 = HonSamBitt1 + IkkeNullTall(rsF.Fields("Hon").Value)
                                    If Korreksjon Then HonSamCorrBitt1 = HonSamCorrBitt1 - IkkeNullTall(rsF.Fields("Hon").Value)
                            End Select
                        Case OpusNRefType19.TUF
                            HonSamT_UF = HonSamT_UF + IkkeNullTall(rsF.Fields("Hon").Value)
                            If Korreksjon Then HonSamCorrT_UF = HonSamCorrT_UF - IkkeNullTall(rsF.Fields("Hon").Value)
                        Case OpusNRefType19.LKGSpalte
                            HonSamLKGSpalte = HonSamLKGSpalte + IkkeNullTall(rsF.Fields("Hon").Value)
                            If Korreksjon Then HonSamCorrLKGSpalte = HonSamCorrLKGSpalte - IkkeNullTall(rsF.Fields("Hon").Value)
                        Case OpusNRefType19.TannskadeB
                            HonSamTannskadeB = HonSamTannskadeB + IkkeNullTall(rsF.Fields("Hon").Value)
                            If Korreksjon Then HonSamCorrTannskadeB = HonSamCorrTannskadeB - IkkeNullTall(rsF.Fields("Hon").Value)
                        Case OpusNRefType19.Attrisjon
                            HonSamAttrisjon = HonSamAttrisjon + IkkeNullTall(rsF.Fields("Hon").Value)
                            If Korreksjon Then HonSamCorrAttrisjon = HonSamCorrAttrisjon - IkkeNullTall(rsF.Fields("Hon").Value)
                        Case OpusNRefType19.Hypo
                            HonSamHypo = HonSamHypo + IkkeNullTall(rsF.Fields("Hon").Value)
                            If Korreksjon Then HonSamCorrHypo = HonSamCorrHypo - IkkeNullTall(rsF.Fields("Hon").Value)
                        Case OpusNRefType19.Allergi
                            HonSamAllergi = HonSamAllergi + IkkeNullTall(rsF.Fields("Hon").Value)
                            If Korreksjon Then HonSamCorrAllergi = HonSamCorrAllergi - IkkeNullTall(rsF.Fields("Hon").Value)
                        Case OpusNRefType19.TannskadeA
                            HonSamTannskadeA = HonSamTannskadeA + IkkeNullTall(rsF.Fields("Hon").Value)
                            If Korreksjon Then HonSamCorrTannskadeA = HonSamCorrTannskadeA - IkkeNullTall(rsF.Fields("Hon").Value)
                        Case OpusNRefType19.MEvne
                            HonSamUtvidetU = HonSamUtvidetU + IkkeNullTall(rsF.Fields("Hon").Value)
                            If Korreksjon Then HonSamCorrUtvidetU = HonSamCorrUtvidetU - IkkeNullTall(rsF.Fields("Hon").Value)
                        Case OpusNRefType19.ErklYrkesskade
                            HonSamYrkeSkade = HonSamYrkeSkade + IkkeNullTall(rsF.Fields("Hon").Value)
                            If Korreksjon Then HonSamCorrYrkeSkade = HonSamCorrYrkeSkade - IkkeNullTall(rsF.Fields("Hon").Value)
                        Case OpusNRefType19.RøntgenLege
                            HonSamRontgenLege = HonSamRontgenLege + IkkeNullTall(rsF.Fields("Hon").Value)
                            If Korreksjon Then HonSamCorrRontgenLege = HonSamCorrRontgenLege - IkkeNullTall(rsF.Fields("Hon").Value)
                        Case OpusNRefType19.Tanntap
                            ' Tanntap fees are converted with BNum, while every other category
                            ' uses IkkeNullTall.
                            HonSamTanntap = HonSamTanntap + BNum(rsF.Fields("Hon").Value)
                            If Korreksjon Then HonSamCorrTanntap = HonSamCorrTanntap - BNum(rsF.Fields("Hon").Value)
                    End Select
                    ' TestSum and RP are updated for every included line, whatever its category.
                    ' Example: three lines of 500, 300 and 200 give TestSum 1000 and RP 3.
                    If Not Korreksjon Then
                        TestSum = TestSum + IkkeNullTall(rsF.Fields("Hon").Value)
                        RP = RP + 1
                    End If
                End If
                rsF.MoveNext()
            Loop ' Linjer
            rsF.Close()
            rsF = Nothing
            ' B_ID is the No of the Betaling row whose ID equals FaktID. It becomes the report ID,
            ' the bookmark and part of the print file name.
            B_ID = IkkeNull(sqlGet("SELECT [No] FROM Betaling WHERE ID = " & FaktID, True, Nothing))
        End If
        Dim rpt As New rptNoTSamleregning20(_InsuranceSystem)
        With rpt
            .Document.Name = "Samleregning NAV 05-06.22"

            ' The report is filled and run for FaktID = 0 (a blank form) or for a positive FaktID
            ' with at least one counted line. Any other case returns the empty report from the
            ' start of the function.
            If FaktID = 0 Or (FaktID > 0 And RP > 0) Then
                If FaktID > 0 Then
                    .ID = B_ID
                    .lblProviderName.Text = WkrPrint.WkrFullName
                    .lblProviderAddress.Text = WkrPrint.Adr1 & " " & WkrPrint.Adr2
                    .lblProviderPostCodeOffice.Text = WkrPrint.PostNo & " " & WkrPrint.PostAdr
                    ' objNet.Utg1 decides what goes in the SSN field. A value of 1 gives the birth
                    ' date as ddMMyy followed by the personal number, and 2 gives the organisation
                    ' number. Any other value leaves the label untouched.
                    If objNet.Utg1 = 1 Then
                        .lblProviderSSN.Text = Format(WkrPrint.WkrFDato, "ddMMyy") & WkrPrint.WkrPersNr
                    ElseIf objNet.Utg1 = 2 Then
                        .lblProviderSSN.Text = WkrPrint.OrgNo
                    End If
                    .lblPeriod.Text = Kvartal
                    .lblHPRdata.Text = WkrPrint.ProviderID
                End If
                'Antall vedlegg
                If RP > 0 Then
                    ' RP is converted to text when it is assigned. With RP = 0 the label keeps its
                    ' designed text.
                    .lblAttachmentCount.Text = RP
                End If
                ' Each label is set only when its total is non-zero, so empty categories stay
                ' blank. The form's row order differs from the declaration order; for example,
                ' frikort is row 1 and the machine-type total is row 2.
                If Val(HonSamFrikort) <> 0 Then
                    .lblAmount1.Text = Val(HonSamFrikort)
                End If
                If Val(HonSamCorrFrikort) <> 0 Then
                    .lblCorr1.Text = Val(HonSamCorrFrikort)
                End If
                If Val(HonSamAmountM) <> 0 Then
                    .lblAmount2.Text = Val(HonSamAmountM)
                End If
                If Val(HonSamCorrM) <> 0 Then
                    .lblCorr2.Text = Val(HonSamCorrM)
                End If
                If Val(HonSamLKGSpalte) <> 0 Then
                    .lblAmount3.Text = Val(HonSamLKGSpalte)
                End If
                If Val(HonSamCorrLKGSpalte) <> 0 Then
                    .lblCorr3.Text = Val(HonSamCorrLKGSpalte)
                End If
                If Val(HonSamKreft) <> 0 Then
                    .lblAmount4.Text = Val(HonSamKreft)
                End If
                If Val(HonSamCorrKreft) <> 0 Then
                    .lblCorr4.Text = Val(HonSamCorrKreft)
                End If
                If Val(HonSamAmountITo) <> 0 Then
                    .lblAmount5.Text = Val(HonSamAmountITo)
                End If
                If Val(HonSamCorrITo) <> 0 Then
                    .lblCorr5.Text = Val(HonSamCorrITo)
                End If
                If Val(HonSamSAMK) <> 0 Then
                    .lblAmount6.Text = Val(HonSamSAMK)
                End If
                If Val(HonSamCorrSAMK) <> 0 Then
                    .lblCorr6.Text = Val(HonSamCorrSAMK)
                End If
                If Val(HonSamPerioA) <> 0 Then
                    .lblAmount7.Text = Val(HonSamPerioA)
                End If
                If Val(HonSamCorrPerioA) <> 0 Then
                    .lblCorr7.Text = Val(HonSamCorrPerioA)
                End If
                If Val(HonSamPerioB) <> 0 Then
                    .lblAmount8.Text = Val(HonSamPerioB)
                End If
                If Val(HonSamCorrPerioB) <> 0 Then
                    .lblCorr8.Text = Val(HonSamCorrPerioB)
                End If
                If Val(HonSamT_UF) <> 0 Then
                    .lblAmount9.Text = Val(HonSamT_UF)
                End If
                If Val(HonSamCorrT_UF) <> 0 Then
                    .lblCorr9.Text = Val(HonSamCorrT_UF)
                End If
                If Val(HonSamBittF) <> 0 Then
                    .lblAmount10.Text = Val(HonSamBittF)
                End If
                If Val(HonSamCorrBittF) <> 0 Then
                    .lblCorr10.Text = Val(HonSamCorrBittF)
                End If
                ' Rows 11 to 15 hold the Bitt totals in RefusjonOrto order 3, 5, 2, 4, 1, so
                ' RefusjonOrto 3 goes to lblAmount11 and RefusjonOrto 1 goes to lblAmount15.
                If Val(HonSamBitt3) <> 0 Then
                    .lblAmount11.Text = Val(HonSamBitt3)
                End If
                If Val(HonSamCorrBitt3) <> 0 Then
                    .lblCorr11.Text = Val(HonSamCorrBitt3)
                End If
                If Val(HonSamBitt5) <> 0 Then
                    .lblAmount12.Text = Val(HonSamBitt5)
                End If
                If Val(HonSamCorrBitt5) <> 0 Then
                    .lblCorr12.Text = Val(HonSamCorrBitt5)
                End If
                If Val(HonSamBitt2) <> 0 Then
                    .lblAmount13.Text = Val(HonSamBitt2)
                End If
                If Val(HonSamCorrBitt2) <> 0 Then
                    .lblCorr13.Text = Val(HonSamCorrBitt2)
                End If
                If Val(HonSamBitt4) <> 0 Then
                    .lblAmount14.Text = Val(HonSamBitt4)
                End If
                If Val(HonSamCorrBitt4) <> 0 Then
                    .lblCorr14.Text = Val(HonSamCorrBitt4)
                End If
                If Val(HonSamBitt1) <> 0 Then
                    .lblAmount15.Text = Val(HonSamBitt1)
                End If
                If Val(HonSamCorrBitt1) <> 0 Then
                    .lblCorr15.Text = Val(HonSamCorrBitt1)
                End If
                If Val(HonSamAttrisjon) <> 0 Then
                    .lblAmount16.Text = Val(HonSamAttrisjon)
                End If
                If Val(HonSamCorrAttrisjon) <> 0 Then
                    .lblCorr16.Text = Val(HonSamCorrAttrisjon)
                End If
                If Val(HonSamHypo) <> 0 Then
                    .lblAmount17.Text = Val(HonSamHypo)
                End If
                If Val(HonSamCorrHypo) <> 0 Then
                    .lblCorr17.Text = Val(HonSamCorrHypo)
                End If
                If Val(HonSamAllergi) <> 0 Then
                    .lblAmount18.Text = Val(HonSamAllergi)
                End If
                If Val(HonSamCorrAllergi) <> 0 Then
                    .lblCorr18.Text = Val(HonSamCorrAllergi)
                End If
                If Val(HonSamAmountYrkesSkad) <> 0 Then
                    .lblAmount19.Text = Val(HonSamAmountYrkesSkad)
                End If
                If Val(HonSamCorrYrkesSkad) <> 0 Then
                    .lblCorr19.Text = Val(HonSamCorrYrkesSkad)
                End If
                If Val(HonSamTannskadeA) <> 0 Then
                    .lblAmount20.Text = Val(HonSamTannskadeA)
                End If
                If Val(HonSamCorrTannskadeA) <> 0 Then
                    .lblCorr20.Text = Val(HonSamCorrTannskadeA)
                End If
                If Val(HonSamTannskadeB) <> 0 Then
                    .lblAmount21.Text = Val(HonSamTannskadeB)
                End If
                If Val(HonSamCorrTannskadeB) <> 0 Then
                    .lblCorr21.Text = Val(HonSamCorrTannskadeB)
                End If
                If Val(HonSamUtvidetU) <> 0 Then
                    .lblAmount22.Text = Val(HonSamUtvidetU)
                End If
                If Val(HonSamCorrUtvidetU) <> 0 Then
                    .lblCorr22.Text = Val(HonSamCorrUtvidetU)
                End If
                If Val(HonSamAmountKrigspens) <> 0 Then
                    .lblAmount23.Text = Val(HonSamAmountKrigspens)
                End If
                If Val(HonSamCorrKrigspens) <> 0 Then
                    .lblCorr23.Text = Val(HonSamCorrKrigspens)
                End If
                If Val(HonSamYrkeSkade) <> 0 Then
                    .lblAmount24.Text = Val(HonSamYrkeSkade)
                End If
                If Val(HonSamCorrYrkeSkade) <> 0 Then
                    .lblCorr24.Text = Val(HonSamCorrYrkeSkade)
                End If
                If Val(HonSamRontgenLege) <> 0 Then
                    .lblAmount25.Text = Val(HonSamRontgenLege)
                End If
                If Val(HonSamCorrRontgenLege) <> 0 Then
                    .lblCorr25.Text = Val(HonSamCorrRontgenLege)
                End If
                If Val(HonSamTanntap) <> 0 Then
                    .lblAmount26.Text = Val(HonSamTanntap)
                End If
                If Val(HonSamCorrTanntap) <> 0 Then
                    .lblCorr26.Text = Val(HonSamCorrTanntap)
                End If
                ' The sum row shows TestSum. This can exceed the sum of the category rows when
                ' some lines matched no category.
                If Val(TestSum) <> 0 Then
                    .lblSumAmount.Text = Val(TestSum)
                End If
                ' The account and municipality come from the worker, so they are filled only for a
                ' real invoice.
                If FaktID > 0 Then
                    .lblProviderAccount.Text = WkrPrint.KtoNr
                    'Behandleradresse, kommune
                    If WkrPrint.PostNo <> "" Then
                        ' The municipality is looked up by the worker's postal code, with any
                        ' apostrophes doubled so the SQL string literal stays intact.
                        Dim kommune As String = IkkeNull(sqlGet("SELECT KommuneNavn FROM Postadresseregister WHERE postnr = '" & Replace(WkrPrint.PostNo, "'", "''") & "'", True, Nothing))
                        .lblProviderTaxMunicipality.Text = kommune
                    End If
                End If
                .lblID.Text = "ID: " & B_ID
                ' The detail section's Tag carries the total, for example ", kr 1000" when TestSum
                ' is 1000.
                CType(.Detail, DataDynamics.ActiveReports.Section).Tag = ", kr " & TestSum
                ' The bookmark uses B_ID, so a blank form gets an empty bookmark.
                CType(.Detail, DataDynamics.ActiveReports.Section).AddBookmark(B_ID)
                ' Run renders the pages, so every label must be set before this call.
                .Run()
                Application.DoEvents()
                ' This is the only place the function result is replaced by the filled report.
                SkrivNoSamleregning24 = rpt
                If PrintRpt Then
                    ' The file name is built from the form name and B_ID, for example
                    ' "NAV05-06.22_ID" followed by the payment number.
                    OPUS.UI.General.PrintUI.PrintReport(rpt, "NAV05-06.22_ID" & B_ID, OPUS.UI.General.PrintType.Download)
                End If
            End If
        End With
        ' Only the local variable is cleared here. The function result still refers to the same
        ' report.
        rpt = Nothing
        Application.DoEvents()
        ' WkrPrint is restored to the session worker, so code that runs after this function does
        ' not see the invoice's worker.
        WkrPrint.IniWorker(pubWID, pubCID)
        Exit Function
' The error path reports the error under this function's name and then restores the worker, just
' as the normal path does.
feil:
        ErrMod.VisErr("Norsk.SkrivNoSamleregning24")
        Err.Clear()
        ' The active error is cleared so that a new handler can be installed. Resume Next keeps a
        ' failure in IniWorker from jumping back into this handler.
        On Error GoTo -1
        On Error Resume Next
        WkrPrint.IniWorker(pubWID, pubCID)
        ' The caller receives whatever report was assigned by this point: the empty one from the
        ' start, or the filled rpt if the error came after it was assigned.
        Exit Function
    End Function

End Module
