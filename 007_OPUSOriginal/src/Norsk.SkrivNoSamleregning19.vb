' Builds the collective claim form report for one invoice ID. It reads the invoice's journal
' lines, sums their fee amounts into one total per refund category, and writes those totals and
' the provider details into an rptNoTSamleregning19 report. Control runs from a reference journal
' row (code 22000), which supplies the ids for loading the provider and the billing period,
' through a loop over the remaining lines, to filling labels, running the report and optionally
' printing it. UpgradeSupport.WkrPrint is shared module state: it is switched to the invoice's
' provider for the header and set back to the session ids on both the normal exit and the error
' exit. With FaktID 0 the same form is produced without header data or amounts.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Partial Public Module Norsk


    ''' <summary>
    ''' Returns the run report when a form was built. Otherwise it returns the empty ActiveReport
    ''' assigned at the start, so callers always get an object and not Nothing. When PrintRpt is
    ''' True, the finished report is also passed to the print layer.
    ''' </summary>
    Function SkrivNoSamleregning19(ByVal FaktID As Long, ByVal PrintRpt As Boolean, _
                                 ByVal _InsuranceSystem As OpusNInsuranceSystem, _
                                 Optional ByVal TOCnode As String = "") As DataDynamics.ActiveReports.ActiveReport

        ' Any failure jumps to ErrorHandler. The handler reports the error, closes rstRef if it is
        ' open and restores WkrPrint. The caller then gets whatever the return value held at that
        ' moment.
        On Error GoTo ErrorHandler

        Dim rstRef, rstFirstLastDate As ADODB.Recordset
        Dim WID, CID As Long

        ' Each refund category has a running total and a Korr companion that feeds the correction
        ' column of the same form row. Doubles start at 0, so a category with no lines stays 0 and
        ' its labels are left untouched.
        Dim SamleFritak, KorrFritak As Double
        Dim PerioA, KorrPerioA, PerioB, KorrPerioB, SAMK, KorrSAMK, BittF, KorrBittF As Double
        Dim sMT, KorrsMT, YrkesSkade, KorrYrkesSkade, Krigspensjon, KorrKrigspensjon As Double
        Dim IB, KorrIB, Kreft, KorrKreft As Double
        Dim Bitt1, KorrBitt1, Bitt2, KorrBitt2, Bitt3, KorrBitt3, Bitt4, KorrBitt4, Bitt5, KorrBitt5 As Double
        Dim TUF, KorrTUF, LKGSpalte, KorrLKGSpalte, TannskadeA, KorrTannskadeA, TannskadeB, KorrTannskadeB As Double
        Dim Attrisjon, KorrAttrisjon, Hypo, KorrHypo, Allergi, KorrAllergi, MEvne, KorrMEvne As Double
        Dim ErklYrkesskade, KorrErklYrkesskade, RontgenLege, KorrRontgenLege, Tanntap, KorrTanntap As Double
        ' lngFaktCount and LngFaktSum cover every line that is not excluded as rolled back. This
        ' includes lines whose RegningType matches no category, so LngFaktSum can exceed the sum
        ' of the category totals.
        Dim lngFaktCount As Long
        Dim LngFaktSum As Double
        Dim strFaktID As String = ""
        Dim strPeriode As String = ""
        ' The default return value is set before any database work. An early error or an invoice
        ' with no usable lines therefore still returns a non-null, empty report.
        SkrivNoSamleregning19 = New DataDynamics.ActiveReports.ActiveReport
        Dim rptReport As rptNoTSamleregning19

        If FaktID > 0 Then
            rstRef = New ADODB.Recordset
            ' The code 22000 row for the invoice is the reference entry. Its BID and RID become
            ' the ids passed to IniWorker, and its Dato is the fallback for the period text.
            rstRef.Open("SELECT BID, RID, Dato FROM Journal" & _
                        " WHERE Kode = 22000 AND FaktID = " & FaktID, AdoCon, _
                        ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)

            If rstRef.EOF = False Then
                WID = DataKonv.IkkeNullTall(rstRef.Fields("BID").Value)
                CID = DataKonv.IkkeNullTall(rstRef.Fields("RID").Value)

                rstFirstLastDate = New ADODB.Recordset
                ' Joins the invoice's journal rows to all journal rows sharing the same TVRID and
                ' sorts them by Dato, then BehDato. The first row then gives the start of the
                ' period and the last row gives the end. The keyset cursor is what allows the
                ' MoveLast below.
                rstFirstLastDate.Open("SELECT JLinje.Dato, JLinje.BehDato FROM Journal" & _
                    " FaktLinje INNER JOIN Journal JLinje ON FaktLinje.TVRID = JLinje.TVRID" & _
                    " WHERE (FaktLinje.FaktID = " & FaktID & ")" & _
                    " ORDER BY JLinje.Dato, JLinje.BehDato", AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)

                If rstFirstLastDate.EOF = False Then
                    ' Each end of the period prefers BehDato when it holds a valid date and falls
                    ' back to Dato otherwise. For example, a first row with BehDato set and a last
                    ' row with an empty BehDato give "start BehDato - last Dato", both in short
                    ' date format.
                    If IsDate(rstFirstLastDate.Fields("BehDato").Value) Then
                        strPeriode = VB.Format(BStr(rstFirstLastDate.Fields("BehDato").Value), "Short Date")
                    Else
                        strPeriode = VB.Format(BStr(rstFirstLastDate.Fields("Dato").Value), "Short Date")
                    End If
                    rstFirstLastDate.MoveLast()
                    If IsDate(rstFirstLastDate.Fields("BehDato").Value) Then
                        strPeriode = strPeriode & " - " & VB.Format(BStr(rstFirstLastDate.Fields("BehDato").Value), "Short Date")
                    Else
                        strPeriode = strPeriode & " - " & VB.Format(BStr(rstFirstLastDate.Fields("Dato").Value), "Short Date")
                    End If
                    rstFirstLastDate.Close()
                Else
                    ' With no joined rows, the period shrinks to the reference row's month and
                    ' two-digit year instead of a date range.
                    strPeriode = VB.Format(rstRef.Fields("Dato").Value, "MMyy")
                    rstFirstLastDate.Close()
                End If
            Else
                ' Without a reference row, the header falls back to the session's ids and the
                ' current month as the period.
                WID = UpgradeSupport.pubWID
                CID = UpgradeSupport.pubCID
                strPeriode = VB6.Format(Date.Today, "mmyy")
            End If
            ' rstRef is reused for the line query below, so it must be closed and released here
            ' first.
            rstRef.Close()
            rstRef = Nothing

            ' Loads the provider that WkrPrint exposes for the header fields below. It is reset to
            ' the session worker before the function returns.
            UpgradeSupport.WkrPrint.IniWorker(WID, CID)

            rstRef = New ADODB.Recordset
            ' Fetches every journal line of the invoice except the 22000 reference row, together
            ' with its TKassen category, free-card date and RefusjonOrto level. The sort by
            ' RegningType and RefusjonOrto only orders the iteration. The totals do not depend on
            ' it.
            rstRef.Open("SELECT TKassen.RegningType, TKassen.PasFrikortDato, TKassen.RefusjonOrto, Journal.* " & _
                        " FROM TKassen LEFT JOIN Journal ON Journal.TVRID = TKassen.ID WHERE FaktID = " & FaktID & _
                        " AND Kode NOT IN (22000)" & _
                        " ORDER BY RegningType, RefusjonOrto", AdoCon, _
                         ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)


            Do While Not rstRef.EOF
                Dim visLinje As Boolean
                Dim retALTTegnet As Boolean
                'For journallinjer som er rullet tilbake og da rettet og deretter utskrevet
                'skal ikke linjen med feil ta del i dette nye bilaget, hvis samlebilag (selvrullering).
                If JOURNAL1.RolledBackRecord(rstRef.Fields("ID").Value, Nothing) Then visLinje = False Else visLinje = True
                ' A line skipped as rolled back adds nothing to any total, to LngFaktSum or to
                ' lngFaktCount.
                If visLinje Then
                    ' HENTER REGNINGSTYPE
                    Dim CaseRegType As Object = rstRef.Fields("Regningtype").Value
                    ' Each line's Hon amount (null counts as 0) goes into exactly one category
                    ' total, chosen by RegningType. A RegningType not listed in any Case leaves
                    ' every category total unchanged.
                    Select Case CaseRegType

                        Case OpusNRefType19.PerioA, OpusNRefType19.PerioB, OpusNRefType19.SAMK, OpusNRefType19.BittF
                            ' For these four types, a non-empty PasFrikortDato overrides the type:
                            ' the amount goes into SamleFritak instead of its own category. For
                            ' example, PerioA lines of 500 with a free-card date and 300 without
                            ' give SamleFritak 500 and PerioA 300.
                            If BStr(rstRef.Fields("PasFrikortDato").Value) <> "" Then
                                SamleFritak += DataKonv.IkkeNullTall(rstRef.Fields("Hon").Value)
                                If retALTTegnet Then KorrFritak += DataKonv.IkkeNullTall(rstRef.Fields("Hon").Value)
                            Else
                                Select Case rstRef.Fields("Regningtype").Value
                                    Case OpusNRefType19.PerioA
                                        PerioA += DataKonv.IkkeNullTall(rstRef.Fields("Hon").Value)
                                        ' The Korr companions change only while retALTTegnet is
                                        ' True. In that case the same Hon amount is subtracted
                                        ' into the correction total of the row it was added to.
                                        If retALTTegnet Then KorrPerioA -= DataKonv.IkkeNullTall(rstRef.Fields("Hon").Value)
                                    Case OpusNRefType19.PerioB
                                        PerioB += DataKonv.IkkeNullTall(rstRef.Fields("Hon").Value)
                                        If retALTTegnet Then KorrPerioB -= DataKonv.IkkeNullTall(rstRef.Fields("Hon").Value)
                                    Case OpusNRefType19.SAMK
                                        SAMK += DataKonv.IkkeNullTall(rstRef.Fields("Hon").Value)
                                        If retALTTegnet Then KorrSAMK -= DataKonv.IkkeNullTall(rstRef.Fields("Hon").Value)
                                    Case OpusNRefType19.BittF
                                        BittF += DataKonv.IkkeNullTall(rstRef.Fields("Hon").Value)
                                        If retALTTegnet Then KorrBittF -= DataKonv.IkkeNullTall(rstRef.Fields("Hon").Value)
                                End Select
                            End If

                        Case OpusNRefType19.sMT
                            sMT = sMT + DataKonv.IkkeNullTall(rstRef.Fields("Hon").Value)
                            If retALTTegnet Then KorrsMT = KorrsMT - DataKonv.IkkeNullTall(rstRef.Fields("Hon").Value)

                        Case OpusNRefType19.YrkesSkade
                            YrkesSkade = YrkesSkade + DataKonv.IkkeNullTall(rstRef.Fields("Hon").Value)
                            If retALTTegnet Then KorrYrkesSkade = KorrYrkesSkade - DataKonv.IkkeNullTall(rstRef.Fields("Hon").Value)

                        Case OpusNRefType19.Krigspensjon
                            Krigspensjon = Krigspensjon + DataKonv.IkkeNullTall(rstRef.Fields("Hon").Value)
                            If retALTTegnet Then KorrKrigspensjon = KorrKrigspensjon - DataKonv.IkkeNullTall(rstRef.Fields("Hon").Value)

                        Case OpusNRefType19.IB
                            IB = IB + DataKonv.IkkeNullTall(rstRef.Fields("Hon").Value)
                            If retALTTegnet Then KorrIB = KorrIB - DataKonv.IkkeNullTall(rstRef.Fields("Hon").Value)

                        Case OpusNRefType19.Kreft
                            Kreft = Kreft + DataKonv.IkkeNullTall(rstRef.Fields("Hon").Value)
                            If retALTTegnet Then KorrKreft = KorrKreft - DataKonv.IkkeNullTall(rstRef.Fields("Hon").Value)

                        Case OpusNRefType19.Bitt
                            ' Bitt lines are split by RefusjonOrto into five totals, one per value
                            ' 1 to 5. Any other value, including a null that becomes 0, goes into
                            ' no Bitt total but is still counted in LngFaktSum.
                            Select Case DataKonv.IkkeNullTall(rstRef.Fields("RefusjonOrto").Value)
                                Case 3
                                    Bitt3 += DataKonv.IkkeNullTall(rstRef.Fields("Hon").Value)
                                    If retALTTegnet Then KorrBitt3 -= DataKonv.IkkeNullTall(rstRef.Fields("Hon").Value)
                                Case 5
                                    Bitt5 += DataKonv.IkkeNullTall(rstRef.Fields("Hon").Value)
                                    If retALTTegnet Then KorrBitt5 -= DataKonv.IkkeNullTall(rstRef.Fields("Hon").Value)
                                Case 2
                                    Bitt2 += DataKonv.IkkeNullTall(rstRef.Fields("Hon").Value)
                                    If retALTTegnet Then KorrBitt2 -= DataKonv.IkkeNullTall(rstRef.Fields("Hon").Value)
                                Case 4
                                    Bitt4 += DataKonv.IkkeNullTall(rstRef.Fields("Hon").Value)
                                    If retALTTegnet Then KorrBitt4 -= DataKonv.IkkeNullTall(rstRef.Fields("Hon").Value)
                                Case 1
                                    Bitt1 += DataKonv.IkkeNullTall(rstRef.Fields("Hon").Value)
                                    If retALTTegnet Then KorrBitt1 -= DataKonv.IkkeNullTall(rstRef.Fields("Hon").Value)
                            End Select

                        Case OpusNRefType19.TUF
                            TUF = TUF + DataKonv.IkkeNullTall(rstRef.Fields("Hon").Value)
                            If retALTTegnet Then KorrTUF = KorrTUF - DataKonv.IkkeNullTall(rstRef.Fields("Hon").Value)

                        Case OpusNRefType19.LKGSpalte
                            LKGSpalte = LKGSpalte + DataKonv.IkkeNullTall(rstRef.Fields("Hon").Value)
                            If retALTTegnet Then KorrLKGSpalte = KorrLKGSpalte - DataKonv.IkkeNullTall(rstRef.Fields("Hon").Value)

                        Case OpusNRefType19.TannskadeB
                            TannskadeB = TannskadeB + DataKonv.IkkeNullTall(rstRef.Fields("Hon").Value)
                            If retALTTegnet Then KorrTannskadeB = KorrTannskadeB - DataKonv.IkkeNullTall(rstRef.Fields("Hon").Value)

                        Case OpusNRefType19.Attrisjon
                            Attrisjon = Attrisjon + DataKonv.IkkeNullTall(rstRef.Fields("Hon").Value)
                            If retALTTegnet Then KorrAttrisjon = KorrAttrisjon - DataKonv.IkkeNullTall(rstRef.Fields("Hon").Value)

                        Case OpusNRefType19.Hypo
                            Hypo = Hypo + DataKonv.IkkeNullTall(rstRef.Fields("Hon").Value)
                            If retALTTegnet Then KorrHypo = KorrHypo - DataKonv.IkkeNullTall(rstRef.Fields("Hon").Value)

                        Case OpusNRefType19.Allergi
                            Allergi = Allergi + DataKonv.IkkeNullTall(rstRef.Fields("Hon").Value)
                            If retALTTegnet Then KorrAllergi = KorrAllergi - DataKonv.IkkeNullTall(rstRef.Fields("Hon").Value)

                        Case OpusNRefType19.TannskadeA
                            TannskadeA = TannskadeA + DataKonv.IkkeNullTall(rstRef.Fields("Hon").Value)
                            If retALTTegnet Then KorrTannskadeA = KorrTannskadeA - DataKonv.IkkeNullTall(rstRef.Fields("Hon").Value)

                        Case OpusNRefType19.MEvne
                            MEvne += DataKonv.IkkeNullTall(rstRef.Fields("Hon").Value)
                            If retALTTegnet Then KorrMEvne -= DataKonv.IkkeNullTall(rstRef.Fields("Hon").Value)

                        Case OpusNRefType19.ErklYrkesskade
                            ErklYrkesskade += DataKonv.IkkeNullTall(rstRef.Fields("Hon").Value)
                            If retALTTegnet Then KorrErklYrkesskade -= DataKonv.IkkeNullTall(rstRef.Fields("Hon").Value)

                        Case OpusNRefType19.RøntgenLege
                            RontgenLege += DataKonv.IkkeNullTall(rstRef.Fields("Hon").Value)
                            If retALTTegnet Then KorrRontgenLege -= DataKonv.IkkeNullTall(rstRef.Fields("Hon").Value)

                        Case OpusNRefType19.Tanntap
                            ' Tanntap reads Hon through BNum, while the other categories use
                            ' DataKonv.IkkeNullTall.
                            Tanntap += BNum(rstRef.Fields("Hon").Value)
                            If retALTTegnet Then KorrTanntap -= BNum(rstRef.Fields("Hon").Value)

                    End Select

                    ' Only lines that pass this test add to the attachment count and the overall
                    ' sum shown at the bottom of the form. In the free-card example above, the two
                    ' lines give lngFaktCount 2 and LngFaktSum 800.
                    If Not retALTTegnet Then
                        LngFaktSum = LngFaktSum + DataKonv.IkkeNullTall(rstRef.Fields("Hon").Value)
                        lngFaktCount = lngFaktCount + 1
                    End If

                End If
                rstRef.MoveNext()
            Loop

            rstRef.Close()
            rstRef = Nothing
            ' The Betaling.No value becomes the visible ID. It is reused in the header, the ID
            ' label, the bookmark and the printed file name. It stays empty when FaktID is 0.
            strFaktID = DataKonv.IkkeNull(sqlGet("SELECT [No] FROM Betaling WHERE ID = " & FaktID, True, Nothing))

        End If

        rptReport = New rptNoTSamleregning19(_InsuranceSystem)
        With rptReport
            .Document.Name = "Samleregning NAV 05-06.22"
            ' A form is built for FaktID 0, or for a real invoice with at least one counted line.
            ' A real invoice whose lines were all skipped falls through, leaving the empty default
            ' report as the result.
            If FaktID = 0 Or (FaktID > 0 And lngFaktCount > 0) Then
                ' Fyll ut header
                If FaktID > 0 Then
                    .ID = strFaktID
                    .lblProviderName.Text = UpgradeSupport.WkrPrint.WkrFullName ' Leverandør 
                    .lblProviderAddress.Text = UpgradeSupport.WkrPrint.Adr1 & " " & UpgradeSupport.WkrPrint.Adr2 ' Adresse
                    .lblProviderPostCodeOffice.Text = UpgradeSupport.WkrPrint.PostNo & " " & UpgradeSupport.WkrPrint.PostAdr ' Postnummer/sted
                    ' The provider identifier depends on Utg1. A value of 1 gives birth date as
                    ' ddMMyy followed by the personal number, and 2 gives the organisation number.
                    ' Any other value leaves the label at its design default.
                    If UpgradeSupport.objNet.Utg1 = 1 Then
                        .lblProviderSSN.Text = VB.Format(UpgradeSupport.WkrPrint.WkrFDato, "ddMMyy") & UpgradeSupport.WkrPrint.WkrPersNr 'Personnummer
                    ElseIf UpgradeSupport.objNet.Utg1 = 2 Then
                        .lblProviderSSN.Text = UpgradeSupport.WkrPrint.OrgNo 'Orgnummer
                    End If
                    .lblPeriod.Text = strPeriode 'Periode
                    .lblHPRdata.Text = UpgradeSupport.WkrPrint.ProviderID 'HPR nummer
                End If
                If lngFaktCount > 0 Then
                    .lblAttachmentCount.Text = lngFaktCount ' Antall vedlegg (Journallinjer) totalt
                End If
                ' Fyll ut detail
                If Val(SamleFritak) <> 0 Then .lblAmount1.Text = Val(SamleFritak)
                If Val(KorrFritak) <> 0 Then .lblCorr1.Text = Val(KorrFritak)
                If Val(sMT) <> 0 Then .lblAmount2.Text = Val(sMT)
                If Val(KorrsMT) <> 0 Then .lblCorr2.Text = Val(KorrsMT)
                If Val(LKGSpalte) <> 0 Then .lblAmount3.Text = Val(LKGSpalte)
                If Val(KorrLKGSpalte) <> 0 Then .lblCorr3.Text = Val(KorrLKGSpalte)
                If Val(Kreft) <> 0 Then .lblAmount4.Text = Val(Kreft)
                If Val(KorrKreft) <> 0 Then .lblCorr4.Text = Val(KorrKreft)
                If Val(IB) <> 0 Then .lblAmount5.Text = Val(IB)
                If Val(KorrIB) <> 0 Then .lblCorr5.Text = Val(KorrIB)
                If Val(SAMK) <> 0 Then .lblAmount6.Text = Val(SAMK)
                If Val(KorrSAMK) <> 0 Then .lblCorr6.Text = Val(KorrSAMK)
                If Val(PerioA) <> 0 Then .lblAmount7.Text = Val(PerioA)
                If Val(KorrPerioA) <> 0 Then .lblCorr7.Text = Val(KorrPerioA)
                If Val(PerioB) <> 0 Then .lblAmount8.Text = Val(PerioB)
                If Val(KorrPerioB) <> 0 Then .lblCorr8.Text = Val(KorrPerioB)
                If Val(TUF) <> 0 Then .lblAmount9.Text = Val(TUF)
                If Val(KorrTUF) <> 0 Then .lblCorr9.Text = Val(KorrTUF)
                If Val(BittF) <> 0 Then .lblAmount10.Text = Val(BittF)
                If Val(KorrBittF) <> 0 Then .lblCorr10.Text = Val(KorrBittF)
                If Val(Bitt3) <> 0 Then .lblAmount11.Text = Val(Bitt3)
                If Val(KorrBitt3) <> 0 Then .lblCorr11.Text = Val(KorrBitt3)
                If Val(Bitt5) <> 0 Then .lblAmount12.Text = Val(Bitt5)
                If Val(KorrBitt5) <> 0 Then .lblCorr12.Text = Val(KorrBitt5)
                If Val(Bitt2) <> 0 Then .lblAmount13.Text = Val(Bitt2)
                If Val(KorrBitt2) <> 0 Then .lblCorr13.Text = Val(KorrBitt2)
                If Val(Bitt4) <> 0 Then .lblAmount14.Text = Val(Bitt4)
                If Val(KorrBitt4) <> 0 Then .lblCorr14.Text = Val(KorrBitt4)
                If Val(Bitt1) <> 0 Then .lblAmount15.Text = Val(Bitt1)
                If Val(KorrBitt1) <> 0 Then .lblCorr15.Text = Val(KorrBitt1)
                If Val(Attrisjon) <> 0 Then .lblAmount16.Text = Val(Attrisjon)
                If Val(KorrAttrisjon) <> 0 Then .lblCorr16.Text = Val(KorrAttrisjon)
                If Val(Hypo) <> 0 Then .lblAmount17.Text = Val(Hypo)
                If Val(KorrHypo) <> 0 Then .lblCorr17.Text = Val(KorrHypo)
                If Val(Allergi) <> 0 Then .lblAmount18.Text = Val(Allergi)
                If Val(KorrAllergi) <> 0 Then .lblCorr18.Text = Val(KorrAllergi)
                If Val(YrkesSkade) <> 0 Then .lblAmount19.Text = Val(YrkesSkade)
                If Val(KorrYrkesSkade) <> 0 Then .lblCorr19.Text = Val(KorrYrkesSkade)
                If Val(TannskadeA) <> 0 Then .lblAmount20.Text = Val(TannskadeA)
                If Val(KorrTannskadeA) <> 0 Then .lblCorr20.Text = Val(KorrTannskadeA)
                If Val(TannskadeB) <> 0 Then .lblAmount21.Text = Val(TannskadeB)
                If Val(KorrTannskadeB) <> 0 Then .lblCorr21.Text = Val(KorrTannskadeB)
                If Val(MEvne) <> 0 Then .lblAmount22.Text = Val(MEvne)
                If Val(KorrMEvne) <> 0 Then .lblCorr22.Text = Val(KorrMEvne)
                If Val(Krigspensjon) <> 0 Then .lblAmount23.Text = Val(Krigspensjon)
                If Val(KorrKrigspensjon) <> 0 Then .lblCorr23.Text = Val(KorrKrigspensjon)
                If Val(ErklYrkesskade) <> 0 Then .lblAmount24.Text = Val(ErklYrkesskade)
                If Val(KorrErklYrkesskade) <> 0 Then .lblCorr24.Text = Val(KorrErklYrkesskade)
                If Val(RontgenLege) <> 0 Then .lblAmount25.Text = Val(RontgenLege)
                If Val(KorrRontgenLege) <> 0 Then .lblCorr25.Text = Val(KorrRontgenLege)
                If Val(Tanntap) <> 0 Then .lblAmount26.Text = Val(Tanntap)
                If Val(KorrTanntap) <> 0 Then .lblCorr26.Text = Val(KorrTanntap)
                ' The sum label uses the same nonzero rule. An invoice whose counted lines all
                ' have Hon 0 or null therefore shows the attachment count but no sum.
                If Val(LngFaktSum) <> 0 Then .lblSumAmount.Text = Val(LngFaktSum)
                If FaktID > 0 Then
                    .lblProviderAccount.Text = UpgradeSupport.WkrPrint.KtoNr
                    If UpgradeSupport.WkrPrint.PostNo <> "" Then
                        ' Looks up the municipality name for the provider's postcode. Single
                        ' quotes in the postcode are doubled so the value stays inside the SQL
                        ' string literal. An unknown postcode yields an empty label.
                        Dim postnumerEtablert As String = DataKonv.IkkeNull(sqlGet("SELECT KommuneNavn FROM Postadresseregister WHERE postnr = '" & Replace(UpgradeSupport.WkrPrint.PostNo, "'", "''") & "'", True, Nothing))
                        .lblProviderTaxMunicipality.Text = postnumerEtablert
                    End If
                End If

                .lblID.Text = "ID: " & strFaktID

                ' The Detail section carries the sum as ", kr <amount>" in its Tag and a bookmark
                ' named by the invoice number. Both are set before Run so they are part of the
                ' generated document.
                DirectCast(.Detail, DataDynamics.ActiveReports.Section).Tag = ", kr " & CStr(LngFaktSum)
                DirectCast(.Detail, DataDynamics.ActiveReports.Section).AddBookmark(strFaktID)
                ' Run generates the pages. DoEvents then lets pending window messages be processed
                ' before the finished report is returned or printed.
                .Run()

                System.Windows.Forms.Application.DoEvents()
                SkrivNoSamleregning19 = rptReport

                If PrintRpt Then
                    ' The output name combines the form name with the invoice number, for example
                    ' NAV05-06.22_ID plus the Betaling number.
                    OPUS.UI.General.PrintUI.PrintReport(rptReport, "NAV05-06.22_ID" & strFaktID, OPUS.UI.General.PrintType.FileAndAutomation)
                End If
            End If
        End With
        ' Only the local reference is cleared. When a form was built, the return value still holds
        ' the report.
        rptReport = Nothing
        System.Windows.Forms.Application.DoEvents()

        ' Restores WkrPrint to the session's ids. Later code reading WkrPrint then sees the
        ' logged-in context again instead of this invoice's provider.
        UpgradeSupport.WkrPrint.IniWorker(UpgradeSupport.pubWID, UpgradeSupport.pubCID)
        Exit Function

ErrorHandler:
        ' Reports the error under this function's name, then clears it.
        Call ErrMod.VisErr("Norsk.SkrivNoSamleregning19")
        Err.Clear()
        ' GoTo -1 resets the active error, so that the Resume Next that follows governs the
        ' cleanup. A failure while closing the recordset or resetting WkrPrint then cannot raise
        ' again.
        On Error GoTo -1
        On Error Resume Next
        ' Only rstRef is checked here. Whichever query it held at the time of the error, it is
        ' closed only if still open.
        If Not rstRef Is Nothing Then
            If rstRef.State = ADODB.ObjectStateEnum.adStateOpen Then rstRef.Close()
        End If
        ' WkrPrint is reset on the error path too, so a failed build never leaves the invoice's
        ' provider loaded for other code.
        UpgradeSupport.WkrPrint.IniWorker(UpgradeSupport.pubWID, UpgradeSupport.pubCID)

        Exit Function
    End Function

End Module
