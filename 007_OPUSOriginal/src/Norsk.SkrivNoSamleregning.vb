' Builds the collective claim report for one invoice and returns it, printing it too when asked. A
' header journal row with code 22000 supplies the worker and the period; otherwise the current
' worker and today's month are used. The worker's details are then loaded into WkrPrint, and every
' other journal line on the invoice is summed into one bucket per refund type. Those sums fill the
' amount and correction labels of rptNoTSamleregning07, and provider details are filled from
' WkrPrint and Pasient lookups. WkrPrint is reset to pubWID/pubCID at the end, because the
' function switches it to the invoice's worker.
Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic.Compatibility
Imports ADODB
Imports DataDynamics.ActiveReports
Imports DataDynamics.ActiveReports.Export.Pdf
Imports OPUS.UI.General

Partial Public Module Norsk
    


    Function SkrivNoSamleregning(ByVal FaktID As Integer, ByVal PrintRpt As Boolean) As DataDynamics.ActiveReports.ActiveReport
        
        ' Default result: an empty report that is never run. It is returned unchanged when the
        ' report below is not filled, for a negative FaktID or for an invoice with no counted
        ' lines.
        SkrivNoSamleregning = New DataDynamics.ActiveReports.ActiveReport
        
        Dim SamleregningSsn As String = ""
        Dim RS2 As ADODB.Recordset
        Dim RS As ADODB.Recordset
        
        Dim WrkID As Integer
        Dim WrkCID As Integer
        
        Dim Kons As Double
        Dim TAK As Double
        Dim Tak2Perio As Double
        Dim Tak2Kirurgi As Double
        Dim PerioRehab As Double
        Dim PerioRehabIm As Double
        Dim forebyggende As Double
        Dim kreft As Double
        Dim sMT As Double
        Dim OrtoEski As Double
        Dim OrtoCorr As Double
        Dim OrtoTonnlegg As Double
        Dim OrtoFast As Double
        
        Dim KrigspensjonVerdi As Double
        Dim YrkesskadeSum As Double
        Dim Implantat As Double
        Dim Orto As Double
        
        
        ' When true, a line's honorarium also goes to the matching Korr* correction total, and the
        ' line is left out of SumFor6 and SumAntPas.
        Dim Regel24Pasient As Boolean
        
        Dim KorrInfeksjonsforebyggende As Double
        Dim KorrKonservering As Double
        Dim KorrTAK As Double
        Dim KorrTak2Perio As Double
        Dim KorrTak2Kirurgi As Double
        Dim KorrPerioRehab As Double
        Dim KorrPerioRehabIm As Double
        Dim KorrKreft As Double
        Dim KorrYrkesskade As Double
        Dim KorrKrigsskadde As Double
        Dim KorrImplantat As Double
        Dim KorrOrtoEski As Double
        Dim KorrOrtoCorr As Double
        Dim KorrOrtoTonn As Double
        Dim KorrOrtoFast As Double
        Dim KorrRotBeh As Double
        Dim KorrSops As Double
        ' SumAntPas counts journal rows, not distinct patients. SumFor6 is the grand total of
        ' every counted row, whatever its refund type.
        Dim SumAntPas As Integer
        Dim SumFor6 As Double
        Dim strNo As String = ""
        Dim strPeriode As String = ""

        
        ' For FaktID 0 no database work is done and every sum stays zero, so a blank form is
        ' produced below.
        If FaktID > 0 Then
            RS = New RecordsetClass
            ' The code-22000 row of the invoice gives the worker (BID), the RID passed to
            ' IniWorker and a fallback date.
            RS.Open("SELECT BID, RID, Dato FROM Journal WHERE Kode = 22000 AND faktid = " & FaktID, AdoCon)
            
            If Not RS.EOF Then
                WrkID = DataKonv.IkkeNullTall(RS.Fields("BID").Value)
                WrkCID = DataKonv.IkkeNullTall(RS.Fields("RID").Value)
                RS2 = New RecordsetClass
                ' Self-join on TVRID gathers the dates of all journal lines tied to the invoice.
                ' The keyset cursor lets the code jump to the last row with MoveLast, so the first
                ' and last rows give the two ends of the period.
                RS2.Open("SELECT JLinje.Dato, JLinje.BehDato FROM Journal FaktLinje INNER JOIN Journal JLinje ON FaktLinje.TVRID = JLinje.TVRID WHERE (FaktLinje.FaktID = " & FaktID & ") ORDER BY JLinje.Dato, JLinje.BehDato", AdoCon, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
                
                If Not RS2.EOF Then
                    ' Each end of the period prefers BehDato when it holds a date and falls back
                    ' to Dato otherwise, giving "start - end" in short date form.
                    If IsDate(RS2.Fields("BehDato").Value) Then
                        strPeriode = Format(BStr(RS2.Fields("BehDato").Value), "Short Date")
                    Else
                        strPeriode = Format(BStr(RS2.Fields("Dato").Value), "Short Date")
                    End If
                    RS2.MoveLast()
                    If IsDate(RS2.Fields("BehDato").Value) Then
                        strPeriode = strPeriode & " - " & Format(BStr(RS2.Fields("BehDato").Value), "Short Date")
                    Else
                        strPeriode = strPeriode & " - " & Format(BStr(RS2.Fields("Dato").Value), "Short Date")
                    End If
                    RS2.Close()

                Else
                    ' With no linked lines, the period is only the header row's month and year in
                    ' four digits.
                    strPeriode = VB6.Format(RS.Fields("Dato").Value, "mmyy")
                    RS2.Close()
                End If

                
            Else
                ' With no header row, the report uses the logged-in worker and the current month
                ' and year.
                WrkID = pubWID
                WrkCID = pubCID
                strPeriode = VB6.Format(Today, "mmyy")
            End If
            
            RS.Close()
            RS = Nothing
            ' Must run before the report is filled, since the address, postcode and account number
            ' are read from WkrPrint afterwards.
            WkrPrint.IniWorker(WrkID, WrkCID)
            RS = New RecordsetClass
            ' Takes every non-header journal line on the invoice with its TKassen refund type. The
            ' ORDER BY only groups rows, because all totals are plain sums.
            RS.Open("SELECT TKassen.RegningType, TKassen.PasFrikortDato, TKassen.RefusjonOrto, Journal.*  FROM TKassen LEFT JOIN Journal ON Journal.TVRID = TKassen.ID WHERE FaktID = " & FaktID & " AND Kode NOT IN (22000) ORDER BY RegningType, RefusjonOrto", AdoCon)
            
            Do While Not RS.EOF
                Dim IkkeTilbaketrukket As Boolean
                ' Rolled-back lines are skipped entirely: they add to no bucket, to SumFor6 or to
                ' SumAntPas.
                If JOURNAL1.RolledBackRecord(RS.Fields("ID").Value, Nothing) Then
                    IkkeTilbaketrukket = False
                Else
                    IkkeTilbaketrukket = True
                End If

                If IkkeTilbaketrukket Then
                    Select Case RS.Fields("Regningtype").Value
                        Case OpusNRefType.Tak2, OpusNRefType.Tak2Perio, OpusNRefType.Tak2Kirurgi, OpusNRefType.PerioRehab, OpusNRefType.PerioRehabImplantat
                            '***Egne Pasienter
                            If DataKonv.IkkeNull(RS.Fields("PasFrikortDato").Value) <> "" Then
                                ' Any line of the Tak2 family that has a PasFrikortDato goes to
                                ' TAK, whatever its subtype. For example, a Tak2Perio line with a
                                ' frikort date and Hon 500 adds 500 to TAK, not to Tak2Perio.
                                TAK = TAK + DataKonv.IkkeNullTall(RS.Fields("Hon").Value)
                                If Regel24Pasient Then
                                    KorrTAK = KorrTAK + DataKonv.IkkeNullTall(RS.Fields("Hon").Value)
                                End If
                                '***Naye Pasienter
                            Else
                                ' Lines without a frikort date are split by subtype. Plain Tak2 is
                                ' merged into Kons, the same bucket as Stonad lines.
                                Select Case RS.Fields("Regningtype").Value
                                    Case OpusNRefType.Tak2
                                        Kons = Kons + DataKonv.IkkeNullTall(RS.Fields("Hon").Value)
                                        If Regel24Pasient Then
                                            KorrKonservering = KorrKonservering - DataKonv.IkkeNullTall(RS.Fields("Hon").Value)
                                        End If
                                    Case OpusNRefType.Tak2Perio
                                        Tak2Perio = Tak2Perio + DataKonv.IkkeNullTall(RS.Fields("Hon").Value)
                                        If Regel24Pasient Then
                                            KorrTak2Perio = KorrTak2Perio - DataKonv.IkkeNullTall(RS.Fields("Hon").Value)
                                        End If
                                    Case OpusNRefType.Tak2Kirurgi
                                        Tak2Kirurgi = Tak2Kirurgi + DataKonv.IkkeNullTall(RS.Fields("Hon").Value)
                                        If Regel24Pasient Then
                                            KorrTak2Kirurgi = KorrTak2Kirurgi - DataKonv.IkkeNullTall(RS.Fields("Hon").Value)
                                        End If
                                    Case OpusNRefType.PerioRehab
                                        PerioRehab = PerioRehab + DataKonv.IkkeNullTall(RS.Fields("Hon").Value)
                                        If Regel24Pasient Then
                                            KorrPerioRehab = KorrPerioRehab - DataKonv.IkkeNullTall(RS.Fields("Hon").Value)
                                        End If
                                    Case OpusNRefType.PerioRehabImplantat
                                        PerioRehabIm = PerioRehabIm + DataKonv.IkkeNullTall(RS.Fields("Hon").Value)
                                        If Regel24Pasient Then
                                            KorrPerioRehabIm = KorrPerioRehabIm - DataKonv.IkkeNullTall(RS.Fields("Hon").Value)
                                        End If

                                End Select
                            End If
                        Case OpusNRefType.Stonad, OpusNRefType.StonadUbet
                            Kons = Kons + DataKonv.IkkeNullTall(RS.Fields("Hon").Value)
                            If Regel24Pasient Then
                                KorrKonservering = KorrKonservering - DataKonv.IkkeNullTall(RS.Fields("Hon").Value)
                            End If
                        Case OpusNRefType.sMT
                            sMT = sMT + DataKonv.IkkeNullTall(RS.Fields("Hon").Value)
                            If Regel24Pasient Then
                                KorrSops = KorrSops - DataKonv.IkkeNullTall(RS.Fields("Hon").Value)
                            End If
                        Case OpusNRefType.Infeksjonsforebyggende
                            forebyggende = forebyggende + DataKonv.IkkeNullTall(RS.Fields("Hon").Value)
                            If Regel24Pasient Then
                                KorrInfeksjonsforebyggende = KorrInfeksjonsforebyggende - DataKonv.IkkeNullTall(RS.Fields("Hon").Value)
                            End If
                        Case OpusNRefType.Kreft
                            kreft = kreft + DataKonv.IkkeNullTall(RS.Fields("Hon").Value)
                            If Regel24Pasient Then
                                KorrKreft = KorrKreft - DataKonv.IkkeNullTall(RS.Fields("Hon").Value)
                            End If
                        Case OpusNRefType.YrkesSkade
                            YrkesskadeSum = YrkesskadeSum + DataKonv.IkkeNullTall(RS.Fields("Hon").Value)
                            If Regel24Pasient Then
                                KorrYrkesskade = KorrYrkesskade - DataKonv.IkkeNullTall(RS.Fields("Hon").Value)
                            End If
                        Case OpusNRefType.Krigspensjon
                            KrigspensjonVerdi = KrigspensjonVerdi + DataKonv.IkkeNullTall(RS.Fields("Hon").Value)
                            If Regel24Pasient Then
                                KorrKrigsskadde = KorrKrigsskadde - DataKonv.IkkeNullTall(RS.Fields("Hon").Value)
                            End If
                        Case OpusNRefType.Implantat
                            Implantat = Implantat + DataKonv.IkkeNullTall(RS.Fields("Hon").Value)
                            If Regel24Pasient Then
                                KorrImplantat = KorrImplantat - DataKonv.IkkeNullTall(RS.Fields("Hon").Value)
                            End If
                        Case OpusNRefType.Orto
                            ' Orthodontic lines are split by RefusjonOrto codes 1 to 5. A line
                            ' with any other code is added to no bucket but still counts in
                            ' SumFor6 below.
                            Select Case DataKonv.IkkeNullTall(RS.Fields("RefusjonOrto").Value)
                                Case 3
                                    OrtoEski = OrtoEski + DataKonv.IkkeNullTall(RS.Fields("Hon").Value)
                                    If Regel24Pasient Then
                                        KorrOrtoEski = KorrOrtoEski - DataKonv.IkkeNullTall(RS.Fields("Hon").Value)
                                    End If
                                Case 5
                                    OrtoCorr = OrtoCorr + DataKonv.IkkeNullTall(RS.Fields("Hon").Value)
                                    If Regel24Pasient Then
                                        KorrOrtoCorr = KorrOrtoCorr - DataKonv.IkkeNullTall(RS.Fields("Hon").Value)
                                    End If
                                Case 2
                                    OrtoTonnlegg = OrtoTonnlegg + DataKonv.IkkeNullTall(RS.Fields("Hon").Value)
                                    If Regel24Pasient Then
                                        KorrOrtoTonn = KorrOrtoTonn - DataKonv.IkkeNullTall(RS.Fields("Hon").Value)
                                    End If
                                Case 4
                                    OrtoFast = OrtoFast + DataKonv.IkkeNullTall(RS.Fields("Hon").Value)
                                    If Regel24Pasient Then
                                        KorrOrtoFast = KorrOrtoFast - DataKonv.IkkeNullTall(RS.Fields("Hon").Value)
                                    End If
                                Case 1
                                    Orto = Orto + DataKonv.IkkeNullTall(RS.Fields("Hon").Value)
                                    If Regel24Pasient Then
                                        KorrRotBeh = KorrRotBeh - DataKonv.IkkeNullTall(RS.Fields("Hon").Value)
                                    End If
                            End Select
                    End Select
                    ' Outside the Select, so lines with an unmatched refund type still raise the
                    ' grand total. For example, rows of 400 (Kreft) and 100 (an unlisted type)
                    ' give kreft 400 but SumFor6 500.
                    If Not Regel24Pasient Then
                        'Hvis ikke noen krav
                        SumFor6 = SumFor6 + DataKonv.IkkeNullTall(RS.Fields("Hon").Value)
                        SumAntPas = SumAntPas + 1
                    End If
                End If
                RS.MoveNext()

            Loop
            
            RS.Close()
            RS = Nothing
            ' The Betaling number becomes the report ID, the ID label and part of the printed
            ' document name.
            strNo = DataKonv.IkkeNull(modODBC.sqlGet("SELECT [No] FROM Betaling WHERE ID = " & FaktID, True, Nothing))

        End If
        
        Dim rptSamleregning As New rptNoTSamleregning07
        
        With rptSamleregning
            ' Fills and runs the report only for a blank form (FaktID 0) or for an invoice with at
            ' least one counted line. An invoice whose lines were all rolled back returns the
            ' empty report from the start.
            If FaktID = 0 Or (FaktID > 0 And SumAntPas > 0) Then
                
                If FaktID > 0 Then
                    .ID = strNo
                    
                    ' Provider name and birth data come from the Pasient row linked through
                    ' Worker.IDArkiv, not from WkrPrint.
                    .lblProviderName.Text = DataKonv.IkkeNull(sqlGet("SELECT (Pasient.Fornavn + ' ' + Pasient.Navn) AS Tannlege FROM Worker LEFT JOIN Pasient ON Pasient.ID = Worker.IDArkiv WHERE Worker.ID = " & WrkID, True, Nothing))
                    .lblProviderAddress.Text = WkrPrint.Adr1 & "  " & WkrPrint.Adr2
                    .lblProviderPostCodeOffice.Text = WkrPrint.PostNo & " " & WkrPrint.PostAdr

                    
                    ' Birth date is formatted as ddmmyy, and Persnr is appended after a space only
                    ' when a birth date exists. Without a birth date the label is left unset, even
                    ' if Persnr is present.
                    SamleregningSsn = VB6.Format(DataKonv.IkkeNull(sqlGet("SELECT Pasient.Fdato FROM Worker LEFT JOIN Pasient ON Pasient.ID = Worker.IDArkiv WHERE Worker.ID = " & WrkID, True, Nothing)), "ddmmyy")
                    
                    If SamleregningSsn <> "" Then
                        .lblProviderSSN.Text = SamleregningSsn

                        SamleregningSsn = DataKonv.IkkeNull(sqlGet("SELECT Pasient.Persnr FROM Worker LEFT JOIN Pasient ON Pasient.ID = Worker.IDArkiv WHERE Worker.ID = " & WrkID, True, Nothing))
                        If SamleregningSsn <> "" Then .lblProviderSSN.Text = .lblProviderSSN.Text & " " & SamleregningSsn
                    End If

                    .lblPeriod.Text = strPeriode

                End If

                ' Each label is set only when its value is non-zero, so empty categories print
                ' blank rather than 0.
                If SumAntPas > 0 Then .lblAttachmentCount.Text = SumAntPas
                
                If TAK <> 0 Then .lblAmount1.Text = TAK
                If KorrTAK <> 0 Then .lblCorr1.Text = KorrTAK
                If Tak2Perio <> 0 Then .lblAmount2.Text = Tak2Perio
                If KorrTak2Perio <> 0 Then .lblCorr2.Text = KorrTak2Perio
                If PerioRehabIm <> 0 Then .lblAmount3.Text = PerioRehabIm
                If KorrPerioRehabIm <> 0 Then .lblCorr3.Text = KorrPerioRehabIm
                If PerioRehab <> 0 Then .lblAmount3.Text = PerioRehab + PerioRehabIm
                If KorrPerioRehab <> 0 Then .lblCorr3.Text = KorrPerioRehab + KorrPerioRehabIm
                If Tak2Kirurgi <> 0 Then .lblAmount4.Text = Tak2Kirurgi
                If KorrTak2Kirurgi <> 0 Then .lblCorr4.Text = KorrTak2Kirurgi
                If sMT <> 0 Then .lblAmount5.Text = sMT
                If KorrSops <> 0 Then .lblCorr5.Text = KorrSops
                If OrtoEski <> 0 Then .lblAmount6.Text = OrtoEski
                If KorrOrtoEski <> 0 Then .lblCorr6.Text = KorrOrtoEski
                If OrtoCorr <> 0 Then .lblAmount7.Text = OrtoCorr
                If KorrOrtoCorr <> 0 Then .lblCorr7.Text = KorrOrtoCorr
                If OrtoTonnlegg <> 0 Then .lblAmount8.Text = OrtoTonnlegg
                If KorrOrtoTonn <> 0 Then .lblCorr8.Text = KorrOrtoTonn
                If OrtoFast <> 0 Then .lblAmount9.Text = OrtoFast
                If KorrOrtoFast <> 0 Then .lblCorr9.Text = KorrOrtoFast
                If Orto <> 0 Then .lblAmount10.Text = Orto
                If KorrRotBeh <> 0 Then .lblCorr10.Text = KorrRotBeh
                If Implantat <> 0 Then .lblAmount11.Text = Implantat
                If KorrImplantat <> 0 Then .lblCorr11.Text = KorrImplantat
                If forebyggende <> 0 Then .lblAmount12.Text = forebyggende
                If KorrInfeksjonsforebyggende <> 0 Then .lblCorr12.Text = KorrInfeksjonsforebyggende
                If kreft <> 0 Then .lblAmount13.Text = kreft
                If KorrKreft <> 0 Then .lblCorr13.Text = KorrKreft
                If Kons <> 0 Then .lblAmount14.Text = Kons
                If KorrKonservering <> 0 Then .lblCorr14.Text = KorrKonservering
                If YrkesskadeSum <> 0 Then .lblAmount15.Text = YrkesskadeSum
                If KorrYrkesskade <> 0 Then .lblCorr15.Text = KorrYrkesskade
                If KrigspensjonVerdi <> 0 Then .lblAmount16.Text = KrigspensjonVerdi
                If KorrKrigsskadde <> 0 Then .lblCorr16.Text = KorrKrigsskadde

                ' Sum of all counted lines, including ones that matched no category label.
                If SumFor6 <> 0 Then .lblSumAmount.Text = SumFor6

                If FaktID > 0 Then
                    .lblProviderAccount.Text = WkrPrint.KtoNr

                    If WkrPrint.PostNo <> "" Then
                        ' SamleregningSsn is reused here to hold the municipality name. Single
                        ' quotes in the postcode are doubled so the literal stays valid SQL.
                        SamleregningSsn = DataKonv.IkkeNull(sqlGet("SELECT KommuneNavn FROM Postadresseregister WHERE postnr = '" & Replace(WkrPrint.PostNo, "'", "''") & "'", True, Nothing))
                        .lblProviderTaxMunicipality.Text = SamleregningSsn
                    End If
                End If

                
                'Legger inn No referansen.
                .lblID.Text = "ID: " & strNo
                ' Places the total on the Detail section's Tag as text. For example, SumFor6 1250
                ' gives ", kr 1250".
                CType(rptSamleregning.Detail, DataDynamics.ActiveReports.Section).Tag = ", kr " & SumFor6
                ' Run renders the pages, so every label must be set before this call.
                rptSamleregning.Run()

                Application.DoEvents()

                SkrivNoSamleregning = rptSamleregning
                ' Prints under a document name built from the fixed prefix and the Betaling
                ' number.
                If PrintRpt Then PrintUI.PrintReport(rptSamleregning, "NAV05-06.18_ID" + strNo, PrintType.SamleregningAuto)
                
            End If
        End With
        
        rptSamleregning = Nothing

        Application.DoEvents()
        WkrPrint.IniWorker(pubWID, pubCID)
        
        
    End Function

End Module
