' Builds the filled-in NAV collective invoice form for one invoice ID. It first reads the
' invoice's header journal line to find the provider and the treatment period. It then sums the
' fee (Hon) of each journal line that has not been rolled back into one of 26 form rows, chosen by
' RegningType and, for bite lines, by RefusjonOrto. Finally it fills the report's amount,
' correction and provider labels. The shared WkrPrint worker is pointed at the invoice's provider
' while its fields are read and reset to pubWID/pubCID before the function returns, both normally
' and from the error handler. The report is run, returned and, on request, printed and exported.
Imports OPUS.Original
Imports System.Runtime.InteropServices
Imports ADODB
Imports DataDynamics.ActiveReports.Export.Pdf
Imports Microsoft.VisualBasic.Compatibility
Imports RALLAVIK.KasseImportering
Imports OPUS.UI.General
Imports OPUS.UI.Main
Imports RALLAVIK.BusinessLogicLayer
Imports OPUS.GalbemexLink
Imports OPUS.Original.Components
Imports OPUS.Kassa
Imports Rallavik.ERecept

Namespace Global.OPUS.Original
    Partial Public Module Norsk



        ''' <summary>
        ''' The return value starts as an empty ActiveReport and is replaced by the filled report
        ''' only when the label-filling block runs. A negative FaktID, or a positive one whose lines
        ''' are all rolled back, therefore returns the empty report. On an error the caller gets
        ''' whatever was assigned before the failure.
        ''' </summary>
        Public Function SkrivNoSamleregning15(ByVal FaktID As Int64, ByVal PrintRpt As Boolean, ByVal _InsuranceSystem As OpusNInsuranceSystem, Optional ByVal TOCnode As String = "") As DataDynamics.ActiveReports.ActiveReport
            On Error GoTo Err_
            Dim datTmp As ADODB.Recordset
            Dim datJournal As ADODB.Recordset
            Dim strTekst As String
            Dim lngUnit As Int64
            Dim lngTpa As Int64
            Dim Skriv As Boolean

            Dim regtype As Object

            ' medbetaling collects co-payment lines of patients with a frikort date, whatever
            ' their type. medbetalingA, medbetalingB and medbetalingC hold PerioA, PerioB and SAMK
            ' lines of patients without one.
            Dim medbetaling As Double
            Dim medbetalingA As Double
            Dim medbetalingB As Double
            Dim medbetalingC As Double
            Dim medbetalingHelp1 As Object

            ' All six are Double. xA to xBr hold Bitt lines split by RefusjonOrto, and xBittF
            ' holds BittF co-payment lines without a frikort date.
            Dim xA, xB, xBc, xbitt, xBr, xBittF As Double

            ' Per-category fee totals, each printed on its own lblAmountN row of the form.
            Dim xSmåMaskin As Double
            Dim xYrkesygdom As Double
            Dim xKrigspensjon As Double
            Dim xIndustrieelSkade As Double
            Dim xKreft As Double

            Dim xTransport As Double
            Dim xLkgSpalte As Double
            Dim xTannskadeB As Double
            Dim xAttrisjon As Double
            Dim xHypoglossus As Double
            Dim xAllergi As Double
            Dim xTannskadeA As Double
            Dim xMEvne As Double
            Dim xErklYrkesSkade As Double
            Dim xRøntgenLege As Double
            Dim xTanntap As Double
            Dim SumAmount As Double

            ' LonganPriceN is the correction column for form row N (lblCorrN). It is only ever
            ' decremented, by the same fee that goes into row N, and only while AttachmentCount is
            ' True.
            Dim LonganPrice2 As Double
            Dim LonganPrice3 As Double
            Dim LonganPrice4 As Double
            Dim LonganPrice5 As Double
            Dim LonganPrice6 As Double
            Dim LonganPrice7 As Double
            Dim LonganPrice8 As Double
            Dim LonganPrice9 As Double
            Dim LonganPrice10 As Double
            Dim LonganPrice11 As Double
            Dim LonganPrice12 As Double
            Dim LonganPrice13 As Double
            Dim LonganPrice14 As Double
            Dim LonganPrice15 As Double
            Dim LonganPrice16 As Double
            Dim LonganPrice17 As Double
            Dim LonganPrice18 As Double
            Dim LonganPrice19 As Double
            Dim LonganPrice20 As Double
            Dim LonganPrice21 As Double
            Dim LonganPrice22 As Double
            Dim LonganPrice23 As Double
            Dim LonganPrice24 As Double
            Dim LonganPrice25 As Double
            Dim LonganPrice26 As Double
            ' lngAttachmentCount counts the lines that make up SumAmount. AttachmentCount switches
            ' the loop between totalling and correction mode.
            Dim lngAttachmentCount As Int64, AttachmentCount As Boolean
            Dim dblAttachmentSum As Double

            Dim strKID As String = ""
            Dim strPeriode As String = ""

            SkrivNoSamleregning15 = New DataDynamics.ActiveReports.ActiveReport
            Dim objRpt As rptNoTSamleregning15

            ' FaktID = 0 skips all database work and produces a blank form with only the "ID: "
            ' label filled. Negative IDs skip everything, including the report.
            If FaktID > 0 Then
                datTmp = New ADODB.Recordset
                ' The line with Kode 22000 is the invoice header. Its BID and RID identify the
                ' provider whose details go on the form, and its Dato is the fallback period.
                datTmp.Open("SELECT BID, RID, Dato FROM Journal WHERE Kode = 22000 AND FaktID = " & CStr(FaktID), _
                            AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
                If Not datTmp.EOF Then
                    lngUnit = DataKonv.IkkeNullTall(datTmp.Fields("BID").Value)
                    lngTpa = DataKonv.IkkeNullTall(datTmp.Fields("RID").Value)
                    datJournal = New ADODB.Recordset
                    ' Joins the invoice's lines to all journal rows sharing their TVRID, sorted by
                    ' Dato then BehDato. The first and last rows therefore give the start and end
                    ' of the period.
                    datJournal.Open("SELECT JLinje.Dato, JLinje.BehDato FROM Journal FaktLinje INNER JOIN Journal JLinje ON FaktLinje.TVRID = JLinje.TVRID WHERE (FaktLinje.FaktID = " & CStr(FaktID) & ") ORDER BY JLinje.Dato, JLinje.BehDato", _
                                    AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
                    If Not datJournal.EOF Then
                        ' Each end of the period prefers the treatment date BehDato and falls back
                        ' to Dato when BehDato is not a date. The result has the form "start -
                        ' end", both in the short date format.
                        If IsDate(datJournal.Fields("BehDato").Value) Then
                            strPeriode = Format(BStr(datJournal.Fields("BehDato").Value), "Short Date")
                        Else
                            strPeriode = Format(BStr(datJournal.Fields("Dato").Value), "Short Date")
                        End If
                        datJournal.MoveLast()
                        If IsDate(datJournal.Fields("BehDato").Value) Then
                            strPeriode = strPeriode & " - " & Format(BStr(datJournal.Fields("BehDato").Value), "Short Date")
                        Else
                            strPeriode = strPeriode & " - " & Format(BStr(datJournal.Fields("Dato").Value), "Short Date")
                        End If
                        datJournal.Close()
                    Else
                        ' With no linked journal rows the period collapses to the header's month,
                        ' as four digits: two for the month, then two for the year.
                        strPeriode = VB6.Format(datTmp.Fields("Dato").Value, "mmyy")
                        datJournal.Close()
                    End If
                Else
                    ' No header line found: the form is attributed to the current worker and
                    ' clinic, and the period is the current month in the same four-digit form.
                    lngUnit = pubWID
                    lngTpa = pubCID
                    strPeriode = VB6.Format(Today, "mmyy")
                End If
                datTmp.Close()
                datTmp = Nothing
                ' Switches the worker to the invoice's BID/RID before any WkrPrint field is read
                ' below. The call after the report switches it back to pubWID/pubCID.
                WkrPrint.IniWorker(lngUnit, lngTpa)
                datTmp = New ADODB.Recordset
                ' Excludes the header code 22000 so only billable lines are summed. Journal.*
                ' supplies the Hon fee and the ID used for the rollback check.
                datTmp.Open("SELECT TKassen.RegningType, TKassen.PasFrikortDato, TKassen.RefusjonOrto, Journal.*  FROM TKassen LEFT JOIN Journal ON Journal.TVRID = TKassen.ID WHERE FaktID = " & CStr(FaktID) & " AND Kode NOT IN (22000) ORDER BY RegningType, RefusjonOrto", _
                            AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
                While Not datTmp.EOF
                    ' Rolled-back lines are skipped entirely. They add to no category, to
                    ' SumAmount, or to the attachment count.
                    If JOURNAL1.RolledBackRecord(datTmp.Fields("ID").Value, Nothing) Then
                        Skriv = False
                    Else
                        Skriv = True
                    End If
                    If Skriv Then
                        regtype = datTmp.Fields("Regningtype").Value
                        ' These four types are co-payment items. They are first split by whether
                        ' the patient has a frikort date.
                        If regtype = OpusNRefType15.PerioA _
                            OrElse regtype = OpusNRefType15.PerioB _
                            OrElse regtype = OpusNRefType15.SAMK _
                            OrElse regtype = OpusNRefType15.BittF Then
                            ' A non-empty PasFrikortDato sends the fee to row 1 regardless of
                            ' type. For example, a PerioA line of 500 goes to medbetaling (row 1)
                            ' with a frikort date, and to medbetalingA (row 7) without one.
                            If BStr(datTmp.Fields("PasFrikortDato").Value) <> "" Then
                                medbetaling = medbetaling + DataKonv.IkkeNullTall(datTmp.Fields("Hon").Value)
                                If AttachmentCount Then
                                    dblAttachmentSum = dblAttachmentSum + DataKonv.IkkeNullTall(datTmp.Fields("Hon").Value)
                                End If

                            Else
                                ' The type is read again from the same field, so it matches
                                ' regtype. It picks the row for patients without a frikort date:
                                ' PerioA goes to row 7, PerioB to row 8, SAMK to row 6 and BittF
                                ' to row 10.
                                medbetalingHelp1 = datTmp.Fields("Regningtype").Value
                                If medbetalingHelp1 = OpusNRefType15.PerioA Then
                                    medbetalingA = medbetalingA + DataKonv.IkkeNullTall(datTmp.Fields("Hon").Value)
                                    If AttachmentCount Then
                                        LonganPrice7 = LonganPrice7 - DataKonv.IkkeNullTall(datTmp.Fields("Hon").Value)
                                    End If
                                ElseIf medbetalingHelp1 = OpusNRefType15.PerioB Then
                                    medbetalingB = medbetalingB + DataKonv.IkkeNullTall(datTmp.Fields("Hon").Value)
                                    If AttachmentCount Then
                                        LonganPrice8 = LonganPrice8 - DataKonv.IkkeNullTall(datTmp.Fields("Hon").Value)
                                    End If
                                ElseIf medbetalingHelp1 = OpusNRefType15.SAMK Then
                                    medbetalingC = medbetalingC + DataKonv.IkkeNullTall(datTmp.Fields("Hon").Value)
                                    If AttachmentCount Then
                                        LonganPrice6 = LonganPrice6 - DataKonv.IkkeNullTall(datTmp.Fields("Hon").Value)
                                    End If
                                ElseIf medbetalingHelp1 = OpusNRefType15.BittF Then
                                    xBittF = xBittF + DataKonv.IkkeNullTall(datTmp.Fields("Hon").Value)
                                    If AttachmentCount Then
                                        LonganPrice10 = LonganPrice10 - DataKonv.IkkeNullTall(datTmp.Fields("Hon").Value)
                                    End If
                                End If
                            End If
                        Else
                            ' Each remaining type maps to one fixed form row, for example sMT to
                            ' row 2, Kreft to row 4 and Tanntap to row 26. A type not listed here
                            ' adds to no row but is still counted in SumAmount below.
                            If regtype = OpusNRefType15.sMT Then
                                xSmåMaskin = xSmåMaskin + DataKonv.IkkeNullTall(datTmp.Fields("Hon").Value)
                                If AttachmentCount Then
                                    LonganPrice2 = LonganPrice2 - DataKonv.IkkeNullTall(datTmp.Fields("Hon").Value)
                                End If
                            ElseIf regtype = OpusNRefType15.YrkesSkade Then
                                xYrkesygdom = xYrkesygdom + DataKonv.IkkeNullTall(datTmp.Fields("Hon").Value)
                                If AttachmentCount Then
                                    LonganPrice19 = LonganPrice19 - DataKonv.IkkeNullTall(datTmp.Fields("Hon").Value)
                                End If
                            ElseIf regtype = OpusNRefType15.Krigspensjon Then
                                xKrigspensjon = xKrigspensjon + DataKonv.IkkeNullTall(datTmp.Fields("Hon").Value)
                                If AttachmentCount Then
                                    LonganPrice23 = LonganPrice23 - DataKonv.IkkeNullTall(datTmp.Fields("Hon").Value)
                                End If
                            ElseIf regtype = OpusNRefType15.IB Then 'Industielskade
                                xIndustrieelSkade = xIndustrieelSkade + DataKonv.IkkeNullTall(datTmp.Fields("Hon").Value)
                                If AttachmentCount Then
                                    LonganPrice5 = LonganPrice5 - DataKonv.IkkeNullTall(datTmp.Fields("Hon").Value)
                                End If
                            ElseIf regtype = OpusNRefType15.Kreft Then 'Kreft
                                xKreft = xKreft + DataKonv.IkkeNullTall(datTmp.Fields("Hon").Value)
                                If AttachmentCount Then
                                    LonganPrice4 = LonganPrice4 - DataKonv.IkkeNullTall(datTmp.Fields("Hon").Value)
                                End If
                            ElseIf regtype = OpusNRefType15.Bitt Then 'Bitt
                                ' RefusjonOrto picks the bite row: 3 goes to row 11, 5 to row 12,
                                ' 2 to row 13, 4 to row 14 and 1 to row 15. Any other value,
                                ' including a null read as 0, leaves the fee out of every bite row
                                ' while it still counts toward SumAmount.
                                Select Case DataKonv.IkkeNullTall(datTmp.Fields("RefusjonOrto").Value)
                                    Case 3
                                        xA = xA + DataKonv.IkkeNullTall(datTmp.Fields("Hon").Value)
                                        If AttachmentCount Then
                                            LonganPrice11 = LonganPrice11 - DataKonv.IkkeNullTall(datTmp.Fields("Hon").Value)
                                        End If
                                    Case 5
                                        xB = xB + DataKonv.IkkeNullTall(datTmp.Fields("Hon").Value)
                                        If AttachmentCount Then
                                            LonganPrice12 = LonganPrice12 - DataKonv.IkkeNullTall(datTmp.Fields("Hon").Value)
                                        End If
                                    Case 2
                                        xBc = xBc + DataKonv.IkkeNullTall(datTmp.Fields("Hon").Value)
                                        If AttachmentCount Then
                                            LonganPrice13 = LonganPrice13 - DataKonv.IkkeNullTall(datTmp.Fields("Hon").Value)
                                        End If
                                    Case 4
                                        xbitt = xbitt + DataKonv.IkkeNullTall(datTmp.Fields("Hon").Value)
                                        If AttachmentCount Then
                                            LonganPrice14 = LonganPrice14 - DataKonv.IkkeNullTall(datTmp.Fields("Hon").Value)
                                        End If
                                    Case 1
                                        xBr = xBr + DataKonv.IkkeNullTall(datTmp.Fields("Hon").Value)
                                        If AttachmentCount Then
                                            LonganPrice15 = LonganPrice15 - DataKonv.IkkeNullTall(datTmp.Fields("Hon").Value)
                                        End If
                                End Select
                            ElseIf regtype = OpusNRefType15.TUF Then

                                xTransport = xTransport + DataKonv.IkkeNullTall(datTmp.Fields("Hon").Value) 'Transport/Oppholdsutgifter
                                If AttachmentCount Then
                                    LonganPrice9 = LonganPrice9 - DataKonv.IkkeNullTall(datTmp.Fields("Hon").Value)
                                End If
                            ElseIf regtype = OpusNRefType15.LKGSpalte Then

                                xLkgSpalte = xLkgSpalte + DataKonv.IkkeNullTall(datTmp.Fields("Hon").Value)
                                If AttachmentCount Then
                                    LonganPrice3 = LonganPrice3 - DataKonv.IkkeNullTall(datTmp.Fields("Hon").Value)
                                End If
                            ElseIf regtype = OpusNRefType15.TannskadeB Then
                                xTannskadeB = xTannskadeB + DataKonv.IkkeNullTall(datTmp.Fields("Hon").Value)
                                If AttachmentCount Then
                                    LonganPrice21 = LonganPrice21 - DataKonv.IkkeNullTall(datTmp.Fields("Hon").Value)
                                End If
                            ElseIf regtype = OpusNRefType15.Attrisjon Then
                                xAttrisjon = xAttrisjon + DataKonv.IkkeNullTall(datTmp.Fields("Hon").Value)
                                If AttachmentCount Then
                                    LonganPrice16 = LonganPrice16 - DataKonv.IkkeNullTall(datTmp.Fields("Hon").Value)
                                End If
                            ElseIf regtype = OpusNRefType15.Hypo Then
                                xHypoglossus = xHypoglossus + DataKonv.IkkeNullTall(datTmp.Fields("Hon").Value)
                                If AttachmentCount Then
                                    LonganPrice17 = LonganPrice17 - DataKonv.IkkeNullTall(datTmp.Fields("Hon").Value)
                                End If
                            ElseIf regtype = OpusNRefType15.Allergi Then
                                xAllergi = xAllergi + DataKonv.IkkeNullTall(datTmp.Fields("Hon").Value)
                                If AttachmentCount Then
                                    LonganPrice18 = LonganPrice18 - DataKonv.IkkeNullTall(datTmp.Fields("Hon").Value)
                                End If
                            ElseIf regtype = OpusNRefType15.TannskadeA Then
                                xTannskadeA = xTannskadeA + DataKonv.IkkeNullTall(datTmp.Fields("Hon").Value)
                                If AttachmentCount Then
                                    LonganPrice20 = LonganPrice20 - DataKonv.IkkeNullTall(datTmp.Fields("Hon").Value)
                                End If
                            ElseIf regtype = OpusNRefType15.MEvne Then
                                xMEvne = xMEvne + DataKonv.IkkeNullTall(datTmp.Fields("Hon").Value)
                                If AttachmentCount Then
                                    LonganPrice22 = LonganPrice22 - DataKonv.IkkeNullTall(datTmp.Fields("Hon").Value)
                                End If
                            ElseIf regtype = OpusNRefType15.ErklYrkesskade Then
                                xErklYrkesSkade = xErklYrkesSkade + DataKonv.IkkeNullTall(datTmp.Fields("Hon").Value)
                                If AttachmentCount Then
                                    LonganPrice24 = LonganPrice24 - DataKonv.IkkeNullTall(datTmp.Fields("Hon").Value)
                                End If
                            ElseIf regtype = OpusNRefType15.RøntgenLege Then
                                xRøntgenLege = xRøntgenLege + DataKonv.IkkeNullTall(datTmp.Fields("Hon").Value)
                                If AttachmentCount Then
                                    LonganPrice25 = LonganPrice25 - DataKonv.IkkeNullTall(datTmp.Fields("Hon").Value)
                                End If
                            ElseIf regtype = OpusNRefType15.RøntgenLege Then
                                ' The last two branches read Hon through BNum rather than
                                ' DataKonv.IkkeNullTall.
                                xRøntgenLege = xRøntgenLege + BNum(datTmp.Fields("Hon").Value)
                                If AttachmentCount Then
                                    LonganPrice25 = LonganPrice25 - BNum(datTmp.Fields("Hon").Value)
                                End If
                            ElseIf regtype = OpusNRefType15.Tanntap Then
                                xTanntap = xTanntap + BNum(datTmp.Fields("Hon").Value)
                                If AttachmentCount Then
                                    LonganPrice26 = LonganPrice26 - BNum(datTmp.Fields("Hon").Value)
                                End If
                            End If 'regtype
                        End If 'medbetalingsposter eller ikke
                        ' In totalling mode each line that was not rolled back adds to the grand
                        ' total and the attachment count, whether or not it matched a category.
                        ' With three lines of 200, 300 and 500, SumAmount is 1000 and the count is
                        ' 3.
                        If AttachmentCount = False Then
                            SumAmount = SumAmount + DataKonv.IkkeNullTall(datTmp.Fields("Hon").Value)
                            lngAttachmentCount = lngAttachmentCount + 1
                        End If
                    End If  'Skriv
                    datTmp.MoveNext()
                End While
                datTmp.Close()
                datTmp = Nothing
                ' The value in Betaling.No for this invoice becomes the KID. It is shown as the
                ' form ID, used as the report bookmark and placed in the print job name.
                strKID = DataKonv.IkkeNull(modODBC.sqlGet("SELECT [No] FROM Betaling WHERE ID = " & CStr(FaktID), True, Nothing))
            End If ' FaktID > 0

            ' The report object is created for the insurance system passed in by the caller.
            objRpt = New rptNoTSamleregning15(_InsuranceSystem) '05.04.2022 interface
            With objRpt
                ' The document name is fixed; the per-invoice name is given only to the print job
                ' below.
                .Document.Name = "Samleregning NAV 05-06.22"
                ' And binds tighter than Or, so this reads FaktID = 0 Or (FaktID > 0 And
                ' lngAttachmentCount > 0). A real invoice is only filled when at least one line
                ' was counted; FaktID = 0 always fills a blank form.
                If FaktID = 0 Or FaktID > 0 And lngAttachmentCount > 0 Then
                    If FaktID > 0 Then
                        ' The form ID is the numeric KID from Betaling. Provider fields are read
                        ' from WkrPrint, which now holds the invoice's BID/RID.
                        .ID = CLng(strKID)
                        .lblProviderName.Text = WkrPrint.WkrFullName
                        .lblProviderAddress.Text = WkrPrint.Adr1 & " " & WkrPrint.Adr2
                        .lblProviderPostCodeOffice.Text = WkrPrint.PostNo & " " & WkrPrint.PostAdr
                        ' Utg1 picks the provider identifier. A value of 1 gives the birth date as
                        ' ddMMyy followed by the personal number, and 2 gives the organisation
                        ' number. Any other value leaves the label blank.
                        If objNet.Utg1 = 1 Then
                            .lblProviderSSN.Text = Format(WkrPrint.WkrFDato, "ddMMyy") & WkrPrint.WkrPersNr
                        ElseIf objNet.Utg1 = 2 Then
                            .lblProviderSSN.Text = WkrPrint.OrgNo
                        End If
                        .lblPeriod.Text = strPeriode
                        .lblHPRdata.Text = WkrPrint.ProviderID
                    End If
                    If lngAttachmentCount > 0 Then
                        .lblAttachmentCount.Text = CStr(lngAttachmentCount)
                    End If
                    ' Every amount and correction label is set only when its total is non-zero.
                    ' Unused rows stay blank rather than showing 0, and a blank form from FaktID =
                    ' 0 shows no amounts at all.
                    If Val(medbetaling) <> 0 Then
                        .lblAmount1.Text = CStr(Val(medbetaling))
                    End If
                    ' Row 1's correction comes from dblAttachmentSum rather than a LonganPrice
                    ' variable. It grows only for frikort co-payment lines read in correction
                    ' mode.
                    If Val(dblAttachmentSum) <> 0 Then
                        .lblCorr1.Text = CStr(Val(dblAttachmentSum))
                    End If
                    If Val(xSmåMaskin) <> 0 Then
                        .lblAmount2.Text = CStr(Val(xSmåMaskin))
                    End If
                    If Val(LonganPrice2) <> 0 Then
                        .lblCorr2.Text = CStr(Val(LonganPrice2))
                    End If
                    If Val(xLkgSpalte) <> 0 Then
                        .lblAmount3.Text = CStr(Val(xLkgSpalte))
                    End If
                    If Val(LonganPrice3) <> 0 Then
                        .lblCorr3.Text = CStr(Val(LonganPrice3))
                    End If
                    If Val(xKreft) <> 0 Then
                        .lblAmount4.Text = CStr(Val(xKreft))
                    End If
                    If Val(LonganPrice4) <> 0 Then
                        .lblCorr4.Text = CStr(Val(LonganPrice4))
                    End If
                    If Val(xIndustrieelSkade) <> 0 Then
                        .lblAmount5.Text = CStr(Val(xIndustrieelSkade))
                    End If
                    If Val(LonganPrice5) <> 0 Then
                        .lblCorr5.Text = CStr(Val(LonganPrice5))
                    End If
                    ' Rows 6, 7 and 8 are fed by SAMK, PerioA and PerioB, in that order. The row
                    ' numbers do not follow the order of the medbetaling variable names.
                    If Val(medbetalingC) <> 0 Then
                        .lblAmount6.Text = CStr(Val(medbetalingC))
                    End If
                    If Val(LonganPrice6) <> 0 Then
                        .lblCorr6.Text = CStr(Val(LonganPrice6))
                    End If
                    If Val(medbetalingA) <> 0 Then
                        .lblAmount7.Text = CStr(Val(medbetalingA))
                    End If
                    If Val(LonganPrice7) <> 0 Then
                        .lblCorr7.Text = CStr(Val(LonganPrice7))
                    End If
                    If Val(medbetalingB) <> 0 Then
                        .lblAmount8.Text = CStr(Val(medbetalingB))
                    End If
                    If Val(LonganPrice8) <> 0 Then
                        .lblCorr8.Text = CStr(Val(LonganPrice8))
                    End If
                    If Val(xTransport) <> 0 Then
                        .lblAmount9.Text = CStr(Val(xTransport))
                    End If
                    If Val(LonganPrice9) <> 0 Then
                        .lblCorr9.Text = CStr(Val(LonganPrice9))
                    End If
                    If Val(xBittF) <> 0 Then 'bittp
                        .lblAmount10.Text = CStr(Val(xBittF))
                    End If
                    If Val(LonganPrice10) <> 0 Then 'bittp
                        .lblCorr10.Text = CStr(Val(LonganPrice10))
                    End If
                    If Val(xA) <> 0 Then
                        .lblAmount11.Text = CStr(Val(xA))
                    End If
                    If Val(LonganPrice11) <> 0 Then
                        .lblCorr11.Text = CStr(Val(LonganPrice11))
                    End If
                    If Val(xB) <> 0 Then
                        .lblAmount12.Text = CStr(Val(xB))
                    End If
                    If Val(LonganPrice12) <> 0 Then
                        .lblCorr12.Text = CStr(Val(LonganPrice12))
                    End If
                    If Val(xBc) <> 0 Then
                        .lblAmount13.Text = CStr(Val(xBc))
                    End If
                    If Val(LonganPrice13) <> 0 Then
                        .lblCorr13.Text = CStr(Val(LonganPrice13))
                    End If
                    If Val(xbitt) <> 0 Then
                        .lblAmount14.Text = CStr(Val(xbitt))
                    End If
                    If Val(LonganPrice14) <> 0 Then
                        .lblCorr14.Text = CStr(Val(LonganPrice14))
                    End If
                    If Val(xBr) <> 0 Then
                        .lblAmount15.Text = CStr(Val(xBr))
                    End If
                    If Val(LonganPrice15) <> 0 Then
                        .lblCorr15.Text = CStr(Val(LonganPrice15))
                    End If
                    If Val(xAttrisjon) <> 0 Then
                        .lblAmount16.Text = CStr(Val(xAttrisjon))
                    End If
                    If Val(LonganPrice16) <> 0 Then
                        .lblCorr16.Text = CStr(Val(LonganPrice16))
                    End If
                    If Val(xHypoglossus) <> 0 Then
                        .lblAmount17.Text = CStr(Val(xHypoglossus))
                    End If
                    If Val(LonganPrice17) <> 0 Then
                        .lblCorr17.Text = CStr(Val(LonganPrice17))
                    End If
                    If Val(xAllergi) <> 0 Then
                        .lblAmount18.Text = CStr(Val(xAllergi))
                    End If
                    If Val(LonganPrice18) <> 0 Then
                        .lblCorr18.Text = CStr(Val(LonganPrice18))
                    End If
                    If Val(xYrkesygdom) <> 0 Then
                        .lblAmount19.Text = CStr(Val(xYrkesygdom))
                    End If
                    If Val(LonganPrice19) <> 0 Then
                        .lblCorr19.Text = CStr(Val(LonganPrice19))
                    End If
                    If Val(xTannskadeA) <> 0 Then
                        .lblAmount20.Text = CStr(Val(xTannskadeA))
                    End If
                    If Val(LonganPrice20) <> 0 Then
                        .lblCorr20.Text = CStr(Val(LonganPrice20))
                    End If
                    If Val(xTannskadeB) <> 0 Then
                        .lblAmount21.Text = CStr(Val(xTannskadeB))
                    End If
                    If Val(LonganPrice21) <> 0 Then
                        .lblCorr21.Text = CStr(Val(LonganPrice21))
                    End If
                    If Val(xMEvne) <> 0 Then
                        .lblAmount22.Text = CStr(Val(xMEvne))
                    End If
                    If Val(LonganPrice22) <> 0 Then
                        .lblCorr22.Text = CStr(Val(LonganPrice22))
                    End If
                    If Val(xKrigspensjon) <> 0 Then
                        .lblAmount23.Text = CStr(Val(xKrigspensjon))
                    End If
                    If Val(LonganPrice23) <> 0 Then
                        .lblCorr23.Text = CStr(Val(LonganPrice23))
                    End If 'xKrigspensjon
                    If Val(xErklYrkesSkade) <> 0 Then
                        .lblAmount24.Text = CStr(Val(xErklYrkesSkade))
                    End If
                    If Val(LonganPrice24) <> 0 Then
                        .lblCorr24.Text = CStr(Val(LonganPrice24))
                    End If
                    If Val(xRøntgenLege) <> 0 Then
                        .lblAmount25.Text = CStr(Val(xRøntgenLege))
                    End If
                    If Val(LonganPrice25) <> 0 Then
                        .lblCorr25.Text = CStr(Val(LonganPrice25))
                    End If
                    If Val(xTanntap) <> 0 Then
                        .lblAmount26.Text = CStr(Val(xTanntap))
                    End If
                    If Val(LonganPrice26) <> 0 Then
                        .lblCorr26.Text = CStr(Val(LonganPrice26))
                    End If
                    ' The grand total includes lines that matched no category, so it can exceed
                    ' the sum of rows 1 to 26.
                    If Val(SumAmount) <> 0 Then
                        .lblSumAmount.Text = CStr(Val(SumAmount))
                    End If
                    If FaktID > 0 Then
                        ' Våre opplysninger i Bunntekst
                        .lblProviderAccount.Text = WkrPrint.KtoNr
                        ' The provider's municipality is looked up by postcode. Apostrophes are
                        ' doubled so the postcode stays a valid SQL string literal.
                        If WkrPrint.PostNo <> "" Then
                            strTekst = DataKonv.IkkeNull(modODBC.sqlGet("SELECT KommuneNavn FROM Postadresseregister WHERE postnr = '" & Replace(WkrPrint.PostNo, "'", "''") & "'", True, Nothing))
                            .lblProviderTaxMunicipality.Text = strTekst
                        End If
                    End If

                    ' With FaktID = 0 strKID stays empty, so the label reads just "ID: ".
                    .lblID.Text = "ID: " & strKID

                    ' The detail section's Tag carries the total as ", kr " plus SumAmount, and
                    ' its bookmark is the KID.
                    .Detail.Tag = ", kr " & SumAmount
                    .Detail.AddBookmark(strKID)

                    ' The report is run before it is returned or printed, so callers receive an
                    ' already generated document. DoEvents lets the UI handle pending messages
                    ' after the run.
                    .Run()
                    System.Windows.Forms.Application.DoEvents()
                    SkrivNoSamleregning15 = objRpt
                    If PrintRpt Then
                        ' The job name combines the form code with the KID, for example
                        ' "NAV05-06.22_ID" followed by the KID digits. Print and export happen
                        ' together.
                        PrintUI.PrintReport(objRpt, "NAV05-06.22_ID" & strKID, UI.General.PrintType.ExportAndPrint)
                    End If
                End If
            End With

            objRpt = Nothing
            System.Windows.Forms.Application.DoEvents()
            ' Points WkrPrint back at the current worker and clinic. Later reports would otherwise
            ' read the invoice provider's details.
            WkrPrint.IniWorker(pubWID, pubCID)
            Exit Function

Err_:
            ' The error is shown by name, then cleared. The active exception is reset so Resume
            ' Next can take over, letting the cleanup steps run without raising again.
            ErrMod.VisErr("Norsk.SkrivNoSamleregning15")
            Err.Clear()
            On Error GoTo -1
            On Error Resume Next
            ' Either recordset may already be closed, or never opened, depending on where the
            ' failure happened. Each is closed only while still open.
            If Not datTmp Is Nothing AndAlso datTmp.State = ADODB.ObjectStateEnum.adStateOpen Then datTmp.Close()
            If Not datJournal Is Nothing AndAlso datJournal.State = ADODB.ObjectStateEnum.adStateOpen Then datJournal.Close()
            ' The worker is restored here as well, so a failure after the switch to the invoice's
            ' provider does not leave it in place.
            WkrPrint.IniWorker(pubWID, pubCID)

        End Function

    End Module
End Namespace
