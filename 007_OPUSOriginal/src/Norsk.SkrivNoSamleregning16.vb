' Builds the NAV 05-06.22 summary invoice form for one invoice (FaktID), filling in the rendered
' report and optionally printing it. It first reads the invoice's header journal row to pick the
' worker (BID/RID) and the treatment period, and loads that worker into WkrPrint. Then it walks
' the invoice's TKassen rows, skipping rolled-back ones, and adds each fee (Hon) to one of 26
' totals chosen by RegningType. It also keeps a running sum and count of the rows. Those totals,
' the worker details and the invoice number are written into numbered labels on
' rptNoTSamleregning16. WkrPrint is always switched back to pubWID/pubCID at the end, on both the
' normal path and the error path.
Option Strict Off
Option Explicit On

Imports DataDynamics.ActiveReports
Imports DataDynamics.ActiveReports.Document
Imports System.Drawing.Printing
Imports OPUS.UI.General.PrintUI
Imports OPUS.UI.General
Imports System.Windows.Forms
Imports vb = Microsoft.VisualBasic
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Module Norsk



    ''' <summary>
    ''' Returns the rendered report, or a blank ActiveReport when FaktID is negative, when no
    ''' counted rows exist for a positive FaktID, or when an error occurs first. FaktID = 0 produces
    ''' an empty form with no provider data.
    ''' </summary>
    Public Function SkrivNoSamleregning16(ByVal FaktID As Long, _
                                          ByVal PrintRpt As Boolean, _
                                          ByVal _InsuranceSystem As Norsk.OpusNInsuranceSystem, _
                                          Optional ByVal TOCnode As String = "") As ActiveReport
        ' Any failure jumps to ErrHandler, which shows the error and returns whatever the function
        ' value held at that moment. That path also resets the worker to pubWID/pubCID.
        On Error GoTo ErrHandler

        Dim rptF2k As rptNoTSamleregning16
        Dim objRs As ADODB.Recordset
        Dim objRs2 As ADODB.Recordset
        Dim tmpBID As Long
        Dim tmpRID As Long

        ' One running total for each of the 26 form lines; the order they are declared in differs
        ' from the label numbering used at 333–384.
        Dim sFrikort As Double
        Dim sPre As Double
        Dim s99 As Double
        Dim sKrig As Double
        Dim sKrigsp As Double
        Dim sYHelp As Double
        Dim sTrygd As Double
        Dim sAFP As Double
        Dim sSAMK As Double
        Dim sTAN1 As Double
        Dim sTRE As Double
        Dim sGen As Double
        Dim sHjem As Double
        Dim sBitt As Double
        Dim sBitt5 As Double
        Dim sOva As Double
        Dim sLabU As Double
        Dim sLabB As Double
        Dim sBitt14 As Double
        Dim sKort As Double
        Dim sKjop As Double
        Dim sTann As Double
        Dim sKorr As Double
        Dim sSAP As Double
        Dim sAvtale As Double
        Dim sAlle As Double
        ' Correction totals paired with the totals above. They change only while TVRPeriode is
        ' true and feed the lblCorr labels.
        Dim sFrikort2 As Double
        Dim sPre2 As Double
        Dim s99_2 As Double
        Dim sKrig2 As Double
        Dim sKrigsp2 As Double
        Dim sYHelp2 As Double
        Dim sTrygd2 As Double
        Dim sAFP2 As Double
        Dim sSAMK2 As Double
        Dim sTAN1_2 As Double
        Dim sTRE2 As Double
        Dim sGen2 As Double
        Dim sHjem2 As Double
        Dim sBitt2 As Double
        Dim sBitt5_2 As Double
        Dim sOva2 As Double
        Dim sLabU2 As Double
        Dim sLabB2 As Double
        Dim sBitt14_2 As Double
        Dim sKort2 As Double
        Dim sKjop2 As Double
        Dim sTann2 As Double
        Dim sKorr2 As Double
        Dim sSAP2 As Double
        Dim sAvtale2 As Double
        Dim sAlle2 As Double
        Dim strPeriod As String
        Dim ID As String
        Dim OrgNr As String
        ' Declared as Object, so with Option Strict Off the comparisons against OpusNRefType15
        ' members below are late-bound.
        Dim fType As Object
        Dim gType As Double
        ' Selects where each row goes. When true, a row feeds the correction totals and is left
        ' out of fPeriodeSum/fPeriodeAntall. When false, a row counts toward the period sum and
        ' attachment count.
        Dim TVRPeriode As Boolean
        ' Sum and count of every counted row, whatever its type. This includes rows whose
        ' RegningType matches no branch, so the sum can exceed the sum of the 26 amounts shown.
        Dim fPeriodeSum As Double
        Dim fPeriodeAntall As Long
        ' True when the current row is not rolled back; only such rows are summed.
        Dim kopiment As Boolean

        ID = ""
        strPeriod = ""
        ' Gives the function a non-Nothing value up front, so every early exit and the error path
        ' return a usable report object.
        SkrivNoSamleregning16 = New ActiveReport

        ' For FaktID of zero or below, no data is loaded and every total stays 0.
        If FaktID > 0 Then

            objRs = New ADODB.Recordset
            ' The header journal row (Kode 22000) for this invoice supplies the worker/clinic IDs
            ' and the fallback period date.
            objRs.Open("SELECT BID, RID, Dato FROM Journal WHERE Kode = 22000 AND FaktID = " & FaktID, AdoCon, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
            If Not objRs.EOF Then
                tmpBID = DataKonv.IkkeNullTall(objRs.Fields("BID").Value)
                tmpRID = DataKonv.IkkeNullTall(objRs.Fields("RID").Value)

                objRs2 = New ADODB.Recordset
                ' Finds every journal line tied through TVRID to the invoice's lines. Sorting by
                ' Dato, BehDato makes the first and last records the start and end of the period.
                objRs2.Open("SELECT JLinje.Dato, JLinje.BehDato FROM Journal FaktLinje INNER JOIN Journal JLinje ON FaktLinje.TVRID = JLinje.TVRID WHERE (FaktLinje.FaktID = " & FaktID & ") ORDER BY JLinje.Dato, JLinje.BehDato", AdoCon, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)

                If Not objRs2.EOF Then
                    'Må sjekke for å se om BehDato er utfylt i journalen
                    If IsDate(objRs2.Fields("BehDato").Value) Then
                        ' BehDato wins over Dato when it holds a date, checked separately for the
                        ' first and last record. A single matching line yields the same date on
                        ' both sides of the dash.
                        strPeriod = Format(BStr(objRs2.Fields("BehDato").Value), "Short Date")
                    Else
                        strPeriod = Format(BStr(objRs2.Fields("Dato").Value), "Short Date")
                    End If
                    ' The static cursor opened above allows jumping to the last record.
                    objRs2.MoveLast()
                    If IsDate(objRs2.Fields("BehDato").Value) Then
                        strPeriod = strPeriod & " - " & Format(BStr(objRs2.Fields("BehDato").Value), "Short Date")
                    Else
                        strPeriod = strPeriod & " - " & Format(BStr(objRs2.Fields("Dato").Value), "Short Date")
                    End If
                    objRs2.Close()
                Else
                    ' With no linked lines, the period is shown as the header date's month and
                    ' two-digit year instead of a range.
                    strPeriod = Format(objRs.Fields("Dato").Value, "MMyy")
                    objRs2.Close()
                End If
            Else
                ' No header row for this invoice: the current worker/clinic are used, and the
                ' period becomes this month in VB6 "mmyy" form.
                tmpBID = pubWID
                tmpRID = pubCID
                strPeriod = VB6.Format(Date.Today, "mmyy")
            End If
            objRs.Close()
            objRs = Nothing
            ' Called with the chosen BID/RID before any WkrPrint field is read further down. 407
            ' switches back to pubWID/pubCID.
            WkrPrint.IniWorker(tmpBID, tmpRID)

            'Henter fra TKassen først
            objRs = New ADODB.Recordset
            ' The conditions on Journal columns in WHERE drop TKassen rows that have no matching
            ' journal row. Journal lines with Kode 22000 are excluded so the header row is never
            ' summed. The rows are ordered by RegningType, then RefusjonOrto.
            objRs.Open("SELECT TKassen.RegningType, TKassen.PasFrikortDato, TKassen.RefusjonOrto, Journal.*  FROM TKassen LEFT JOIN Journal ON Journal.TVRID = TKassen.ID WHERE FaktID = " & FaktID & " AND Kode NOT IN (22000) ORDER BY RegningType, RefusjonOrto", AdoCon, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
            Do While Not objRs.EOF
                ' Rolled-back rows are skipped entirely: they reach neither the totals nor
                ' fPeriodeSum/fPeriodeAntall.
                If JOURNAL1.RolledBackRecord(objRs.Fields("ID").Value, Nothing) Then
                    kopiment = False
                Else
                    kopiment = True
                End If
                If kopiment = True Then

                    fType = objRs.Fields("Regningtype").Value
                    ' These four types share one rule: a row with a free-card date goes to the
                    ' free-card total instead of its own line.
                    If fType = OpusNRefType15.PerioA OrElse _
                            fType = OpusNRefType15.PerioB OrElse _
                            fType = OpusNRefType15.SAMK OrElse _
                            fType = OpusNRefType15.BittF Then

                        ' Example: a PerioA row with PasFrikortDato set and Hon 400 adds 400 to
                        ' sFrikort, not to sPre. It still adds 400 to fPeriodeSum.
                        If BStr(objRs.Fields("PasFrikortDato").Value) <> "" Then
                            sFrikort = sFrikort + DataKonv.IkkeNullTall(objRs.Fields("Hon").Value)
                            If TVRPeriode Then
                                sFrikort2 = sFrikort2 + DataKonv.IkkeNullTall(objRs.Fields("Hon").Value)
                            End If
                        Else
                            ' Each branch from here on follows one pattern: Hon is added to the
                            ' line's main total and, while TVRPeriode is true, subtracted from its
                            ' paired correction total.
                            Select Case objRs.Fields("Regningtype").Value
                                Case OpusNRefType15.PerioA
                                    sPre = sPre + DataKonv.IkkeNullTall(objRs.Fields("Hon").Value)
                                    If TVRPeriode Then
                                        sPre2 = sPre2 - DataKonv.IkkeNullTall(objRs.Fields("Hon").Value)
                                    End If
                                Case OpusNRefType15.PerioB
                                    s99 = s99 + DataKonv.IkkeNullTall(objRs.Fields("Hon").Value)
                                    If TVRPeriode Then
                                        s99_2 = s99_2 - DataKonv.IkkeNullTall(objRs.Fields("Hon").Value)
                                    End If
                                Case OpusNRefType15.SAMK
                                    sSAMK = sSAMK + DataKonv.IkkeNullTall(objRs.Fields("Hon").Value)
                                    If TVRPeriode Then
                                        sSAMK2 = sSAMK2 - DataKonv.IkkeNullTall(objRs.Fields("Hon").Value)
                                    End If
                                Case OpusNRefType15.BittF
                                    sKjop = sKjop + DataKonv.IkkeNullTall(objRs.Fields("Hon").Value)
                                    If TVRPeriode Then
                                        sKjop2 = sKjop2 - DataKonv.IkkeNullTall(objRs.Fields("Hon").Value)
                                    End If
                            End Select
                        End If
                    ElseIf fType = OpusNRefType15.sMT Then
                        sGen = sGen + DataKonv.IkkeNullTall(objRs.Fields("Hon").Value)
                        If TVRPeriode Then
                            sGen2 = sGen2 - DataKonv.IkkeNullTall(objRs.Fields("Hon").Value)
                        End If
                    ElseIf fType = OpusNRefType15.YrkesSkade Then
                        sTrygd = sTrygd + DataKonv.IkkeNullTall(objRs.Fields("Hon").Value)
                        If TVRPeriode Then
                            sTrygd2 = sTrygd2 - DataKonv.IkkeNullTall(objRs.Fields("Hon").Value)
                        End If
                    ElseIf fType = OpusNRefType15.Krigspensjon Then
                        sKrigsp = sKrigsp + DataKonv.IkkeNullTall(objRs.Fields("Hon").Value)
                        If TVRPeriode Then
                            sKrigsp2 = sKrigsp2 - DataKonv.IkkeNullTall(objRs.Fields("Hon").Value)
                        End If
                    ElseIf fType = OpusNRefType15.IB Then
                        sAFP = sAFP + DataKonv.IkkeNullTall(objRs.Fields("Hon").Value)
                        If TVRPeriode Then
                            sAFP2 = sAFP2 - DataKonv.IkkeNullTall(objRs.Fields("Hon").Value)
                        End If
                    ElseIf fType = OpusNRefType15.Kreft Then
                        sOva = sOva + DataKonv.IkkeNullTall(objRs.Fields("Hon").Value)
                        If TVRPeriode Then
                            sOva2 = sOva2 - DataKonv.IkkeNullTall(objRs.Fields("Hon").Value)
                        End If
                    ElseIf fType = OpusNRefType15.Bitt Then
                        ' For the Bitt type, RefusjonOrto picks the total. Values 3, 5, 2, 4 and 1
                        ' go to sBitt, sBitt5, sLabU, sLabB and sBitt14 in that order. Any other
                        ' value adds to none of them, but the row still counts in fPeriodeSum.
                        ' Example: RefusjonOrto 3 with Hon 250 adds 250 to sBitt.
                        gType = DataKonv.IkkeNullTall(objRs.Fields("RefusjonOrto").Value)
                        If gType = 3 Then
                            sBitt = sBitt + DataKonv.IkkeNullTall(objRs.Fields("Hon").Value)
                            If TVRPeriode Then
                                sBitt2 = sBitt2 - DataKonv.IkkeNullTall(objRs.Fields("Hon").Value)
                            End If
                        ElseIf gType = 5 Then
                            sBitt5 = sBitt5 + DataKonv.IkkeNullTall(objRs.Fields("Hon").Value)
                            If TVRPeriode Then
                                sBitt5_2 = sBitt5_2 - DataKonv.IkkeNullTall(objRs.Fields("Hon").Value)
                            End If
                        ElseIf gType = 2 Then
                            sLabU = sLabU + DataKonv.IkkeNullTall(objRs.Fields("Hon").Value)
                            If TVRPeriode Then
                                sLabU2 = sLabU2 - DataKonv.IkkeNullTall(objRs.Fields("Hon").Value)
                            End If
                        ElseIf gType = 4 Then
                            sLabB = sLabB + DataKonv.IkkeNullTall(objRs.Fields("Hon").Value)
                            If TVRPeriode Then
                                sLabB2 = sLabB2 - DataKonv.IkkeNullTall(objRs.Fields("Hon").Value)
                            End If
                        ElseIf gType = 1 Then
                            sBitt14 = sBitt14 + DataKonv.IkkeNullTall(objRs.Fields("Hon").Value)
                            If TVRPeriode Then
                                sBitt14_2 = sBitt14_2 - DataKonv.IkkeNullTall(objRs.Fields("Hon").Value)
                            End If
                        End If
                    ElseIf fType = OpusNRefType15.TUF Then
                        sHjem = sHjem + DataKonv.IkkeNullTall(objRs.Fields("Hon").Value)
                        If TVRPeriode Then
                            sHjem2 = sHjem2 - DataKonv.IkkeNullTall(objRs.Fields("Hon").Value)
                        End If
                    ElseIf fType = OpusNRefType15.LKGSpalte Then
                        sYHelp = sYHelp + DataKonv.IkkeNullTall(objRs.Fields("Hon").Value)
                        If TVRPeriode Then
                            sYHelp2 = sYHelp2 - DataKonv.IkkeNullTall(objRs.Fields("Hon").Value)
                        End If
                    ElseIf fType = OpusNRefType15.TannskadeB Then
                        sTann = sTann + DataKonv.IkkeNullTall(objRs.Fields("Hon").Value)
                        If TVRPeriode Then
                            sTann2 = sTann2 - DataKonv.IkkeNullTall(objRs.Fields("Hon").Value)
                        End If
                    ElseIf fType = OpusNRefType15.Attrisjon Then
                        sTAN1 = sTAN1 + DataKonv.IkkeNullTall(objRs.Fields("Hon").Value)
                        If TVRPeriode Then
                            sTAN1_2 = sTAN1_2 - DataKonv.IkkeNullTall(objRs.Fields("Hon").Value)
                        End If
                    ElseIf fType = OpusNRefType15.Hypo Then
                        sKort = sKort + DataKonv.IkkeNullTall(objRs.Fields("Hon").Value)
                        If TVRPeriode Then
                            sKort2 = sKort2 - DataKonv.IkkeNullTall(objRs.Fields("Hon").Value)
                        End If
                    ElseIf fType = OpusNRefType15.Allergi Then
                        sKorr = sKorr + DataKonv.IkkeNullTall(objRs.Fields("Hon").Value)
                        If TVRPeriode Then
                            sKorr2 = sKorr2 - DataKonv.IkkeNullTall(objRs.Fields("Hon").Value)
                        End If
                    ElseIf fType = OpusNRefType15.TannskadeA Then
                        sKrig = sKrig + DataKonv.IkkeNullTall(objRs.Fields("Hon").Value)
                        If TVRPeriode Then
                            sKrig2 = sKrig2 - DataKonv.IkkeNullTall(objRs.Fields("Hon").Value)
                        End If
                    ElseIf fType = OpusNRefType15.MEvne Then
                        sSAP = sSAP + DataKonv.IkkeNullTall(objRs.Fields("Hon").Value)
                        If TVRPeriode Then
                            sSAP2 = sSAP2 - DataKonv.IkkeNullTall(objRs.Fields("Hon").Value)
                        End If
                    ElseIf fType = OpusNRefType15.ErklYrkesskade Then
                        sAvtale = sAvtale + DataKonv.IkkeNullTall(objRs.Fields("Hon").Value)
                        If TVRPeriode Then
                            sAvtale2 = sAvtale2 - DataKonv.IkkeNullTall(objRs.Fields("Hon").Value)
                        End If
                    ElseIf fType = OpusNRefType15.RøntgenLege Then
                        sTRE = sTRE + DataKonv.IkkeNullTall(objRs.Fields("Hon").Value)
                        If TVRPeriode Then
                            sTRE2 = sTRE2 - DataKonv.IkkeNullTall(objRs.Fields("Hon").Value)
                        End If
                    ElseIf fType = OpusNRefType15.RøntgenLege Then
                        sTRE = sTRE + BNum(objRs.Fields("Hon").Value)
                        If TVRPeriode Then
                            sTRE2 = sTRE2 - BNum(objRs.Fields("Hon").Value)
                        End If
                    ElseIf fType = OpusNRefType15.Tanntap Then
                        ' Tanntap amounts are read through BNum rather than DataKonv.IkkeNullTall.
                        sAlle = sAlle + BNum(objRs.Fields("Hon").Value)
                        If TVRPeriode Then
                            sAlle2 = sAlle2 - BNum(objRs.Fields("Hon").Value)
                        End If
                    End If
                    ' Runs for every row that was not skipped, after the type branches. Example:
                    ' three counted rows of 100, 200 and 50 give fPeriodeSum 350 and
                    ' fPeriodeAntall 3.
                    If Not TVRPeriode Then
                        fPeriodeSum = fPeriodeSum + DataKonv.IkkeNullTall(objRs.Fields("Hon").Value)
                        fPeriodeAntall = fPeriodeAntall + 1
                    End If
                End If
                objRs.MoveNext()
            Loop
            objRs.Close()
            objRs = Nothing
            ' The printed invoice ID is the No column of the Betaling row whose ID is FaktID.
            ID = DataKonv.IkkeNull(sqlGet("SELECT [No] FROM Betaling WHERE ID = " & FaktID, True, Nothing))
        End If

        ' The insurance system passed in is handed to the report's constructor.
        rptF2k = New rptNoTSamleregning16(_InsuranceSystem)
        With rptF2k
            .Document.Name = "Samleregning NAV 05-06.22"
            ' With a positive FaktID and no counted rows, nothing is filled or run, and the caller
            ' gets the blank report set at 96.
            If (FaktID = 0 Or (FaktID > 0 And fPeriodeAntall > 0)) Then

                If FaktID > 0 Then
                    .ID = ID
                    ' WkrPrint holds the worker loaded by IniWorker above, so these fields
                    ' describe the invoice's worker, not the current user.
                    .lblProviderName.Text = WkrPrint.WkrFullName
                    .lblProviderAddress.Text = WkrPrint.Adr1 + " " + WkrPrint.Adr2
                    .lblProviderPostCodeOffice.Text = WkrPrint.PostNo + " " + WkrPrint.PostAdr

                    ' objNet.Utg1 picks the identifier: 1 gives birth date (ddMMyy) followed by
                    ' the personal number, and 2 gives the organisation number. Any other value
                    ' leaves the label unset.
                    If (objNet.Utg1 = 1) Then
                        .lblProviderSSN.Text = Format(WkrPrint.WkrFDato, "ddMMyy") + WkrPrint.WkrPersNr
                    ElseIf (objNet.Utg1 = 2) Then
                        .lblProviderSSN.Text = WkrPrint.OrgNo
                    End If

                    .lblPeriod.Text = strPeriod
                    .lblHPRdata.Text = WkrPrint.ProviderID
                End If
                If fPeriodeAntall > 0 Then
                    ' Assigned as a number; with Option Strict Off it is converted to text
                    ' implicitly.
                    .lblAttachmentCount.Text = fPeriodeAntall
                End If
                ' A total of zero leaves its label as designed, so empty lines stay blank. Amount
                ' label n and correction label n always come from the same pair of totals.
                If Val(sFrikort) <> 0 Then .lblAmount1.Text = Val(sFrikort)
                If Val(sFrikort2) <> 0 Then .lblCorr1.Text = Val(sFrikort2)
                If Val(sGen) <> 0 Then .lblAmount2.Text = Val(sGen)
                If Val(sGen2) <> 0 Then .lblCorr2.Text = Val(sGen2)
                If Val(sYHelp) <> 0 Then .lblAmount3.Text = Val(sYHelp)
                If Val(sYHelp2) <> 0 Then .lblCorr3.Text = Val(sYHelp2)
                If Val(sOva) <> 0 Then .lblAmount4.Text = Val(sOva)
                If Val(sOva2) <> 0 Then .lblCorr4.Text = Val(sOva2)
                If Val(sAFP) <> 0 Then .lblAmount5.Text = Val(sAFP)
                If Val(sAFP2) <> 0 Then .lblCorr5.Text = Val(sAFP2)
                If Val(sSAMK) <> 0 Then .lblAmount6.Text = Val(sSAMK)
                If Val(sSAMK2) <> 0 Then .lblCorr6.Text = Val(sSAMK2)
                If Val(sPre) <> 0 Then .lblAmount7.Text = Val(sPre)
                If Val(sPre2) <> 0 Then .lblCorr7.Text = Val(sPre2)
                If Val(s99) <> 0 Then .lblAmount8.Text = Val(s99)
                If Val(s99_2) <> 0 Then .lblCorr8.Text = Val(s99_2)
                If Val(sHjem) <> 0 Then .lblAmount9.Text = Val(sHjem)
                If Val(sHjem2) <> 0 Then .lblCorr9.Text = Val(sHjem2)
                If Val(sKjop) <> 0 Then .lblAmount10.Text = Val(sKjop)
                If Val(sKjop2) <> 0 Then .lblCorr10.Text = Val(sKjop2)
                If Val(sBitt) <> 0 Then .lblAmount11.Text = Val(sBitt)
                If Val(sBitt2) <> 0 Then .lblCorr11.Text = Val(sBitt2)
                If Val(sBitt5) <> 0 Then .lblAmount12.Text = Val(sBitt5)
                If Val(sBitt5_2) <> 0 Then .lblCorr12.Text = Val(sBitt5_2)
                If Val(sLabU) <> 0 Then .lblAmount13.Text = Val(sLabU)
                If Val(sLabU2) <> 0 Then .lblCorr13.Text = Val(sLabU2)
                If Val(sLabB) <> 0 Then .lblAmount14.Text = Val(sLabB)
                If Val(sLabB2) <> 0 Then .lblCorr14.Text = Val(sLabB2)
                If Val(sBitt14) <> 0 Then .lblAmount15.Text = Val(sBitt14)
                If Val(sBitt14_2) <> 0 Then .lblCorr15.Text = Val(sBitt14_2)
                If Val(sTAN1) <> 0 Then .lblAmount16.Text = Val(sTAN1)
                If Val(sTAN1_2) <> 0 Then .lblCorr16.Text = Val(sTAN1_2)
                If Val(sKort) <> 0 Then .lblAmount17.Text = Val(sKort)
                If Val(sKort2) <> 0 Then .lblCorr17.Text = Val(sKort2)
                If Val(sKorr) <> 0 Then .lblAmount18.Text = Val(sKorr)
                If Val(sKorr2) <> 0 Then .lblCorr18.Text = Val(sKorr2)
                If Val(sTrygd) <> 0 Then .lblAmount19.Text = Val(sTrygd)
                If Val(sTrygd2) <> 0 Then .lblCorr19.Text = Val(sTrygd2)
                If Val(sKrig) <> 0 Then .lblAmount20.Text = Val(sKrig)
                If Val(sKrig2) <> 0 Then .lblCorr20.Text = Val(sKrig2)
                If Val(sTann) <> 0 Then .lblAmount21.Text = Val(sTann)
                If Val(sTann2) <> 0 Then .lblCorr21.Text = Val(sTann2)
                If Val(sSAP) <> 0 Then .lblAmount22.Text = Val(sSAP)
                If Val(sSAP2) <> 0 Then .lblCorr22.Text = Val(sSAP2)
                If Val(sKrigsp) <> 0 Then .lblAmount23.Text = Val(sKrigsp)
                If Val(sKrigsp2) <> 0 Then .lblCorr23.Text = Val(sKrigsp2)
                If Val(sAvtale) <> 0 Then .lblAmount24.Text = Val(sAvtale)
                If Val(sAvtale2) <> 0 Then .lblCorr24.Text = Val(sAvtale2)
                If Val(sTRE) <> 0 Then .lblAmount25.Text = Val(sTRE)
                If Val(sTRE2) <> 0 Then .lblCorr25.Text = Val(sTRE2)
                If Val(sAlle) <> 0 Then .lblAmount26.Text = Val(sAlle)
                If Val(sAlle2) <> 0 Then .lblCorr26.Text = Val(sAlle2)

                ' The sum label shows fPeriodeSum, not the sum of the 26 line amounts.
                If Val(fPeriodeSum) <> 0 Then .lblSumAmount.Text = Val(fPeriodeSum)
                If FaktID > 0 Then
                    .lblProviderAccount.Text = WkrPrint.KtoNr

                    If Not WkrPrint.PostNo = "" Then
                        ' Apostrophes in the postal code are doubled before it goes into the SQL
                        ' literal. The value stored is the municipality name for that code.
                        OrgNr = DataKonv.IkkeNull(sqlGet("SELECT KommuneNavn FROM Postadresseregister WHERE postnr = '" & Replace(WkrPrint.PostNo, "'", "''") & "'", True, Nothing))
                        .lblProviderTaxMunicipality.Text = OrgNr
                    End If
                End If
                ' With FaktID 0 the ID is empty, so the label reads just "ID: ".
                .lblID.Text = "ID: " + ID

                ' Concatenating a Double converts it with the current culture's number format.
                .Detail.Tag = ", kr " & fPeriodeSum

                ' Bookmarks the detail section under the invoice ID.
                .Detail.AddBookmark(ID)
                ' The report must be run, producing its pages, before it is returned or printed.
                .Run()
                System.Windows.Forms.Application.DoEvents()
                ' The return value is replaced only after Run succeeds; if Run fails, ErrHandler
                ' returns the blank report from 96.
                SkrivNoSamleregning16 = rptF2k

                If PrintRpt Then
                    ' The print job is named from the form code plus the invoice ID.
                    PrintUI.PrintReport(rptF2k, "NAV05-06.22_ID" + ID, PrintType.Main)
                End If
            End If
        End With
        ' Only the local reference is cleared; the caller still holds the report through the
        ' function value.
        rptF2k = Nothing
        System.Windows.Forms.Application.DoEvents()

        ' The normal path resets here; ErrHandler does the same before it returns.
        WkrPrint.IniWorker(pubWID, pubCID)
        ' Prevents the normal path from falling into ErrHandler.
        Exit Function

ErrHandler:
        ' Reports the failure, naming this routine as the location.
        Call ErrMod.VisErr("Norsk.SkrivNoSamleregning16")
        Call Err.Clear()
        ' Clears the active exception so a new handler can be installed. Resume Next then keeps a
        ' failure in the reset call below from raising again.
        On Error GoTo -1
        On Error Resume Next
        WkrPrint.IniWorker(pubWID, pubCID)
    End Function

End Module
