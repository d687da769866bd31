' Builds a treatment-provider claim for one collected bill. It reads the bill's journal rows and
' adds each line's fee into totals per refund type, plus a grand total and a line count. The line
' count and grand total then go to the BehandlerKrav handler passed in, and that same handler is
' returned. The work runs in one pass: header lookup, optional treatment period, summing loop,
' then claim creation. CreateBehandlerKrav runs before AddKrav on the handler. Option Strict Off
' lets the late-bound recordset field values be compared with enum members and converted without
' explicit casts.
Option Strict Off
Option Explicit On

Imports Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages

Namespace GalbemexLink
Partial Public Class cls_HELFO

    ''' <summary>
    ''' Returns the same handler object it receives, after creating a claim on it and adding one
    ''' amount line in NOK. The function returns Nothing if any runtime error occurs.
    ''' </summary>
    Public Function SkrivNoSamleregning23(ByVal BehandlerKrav As BehandlerKrav.BehandlerKravHandler,
                                          ByVal FaktID As Long, ByVal InsuranceSystem As OpusNInsuranceSystem,
                                          ByVal PrintRpt As Boolean,
                                          Optional ByVal TOCnode As String = "", Optional ByVal EDI As Boolean = False) As BehandlerKrav.BehandlerKravHandler
        ' Any runtime error jumps to Feil, which clears it. Feil ends without a Return, so the
        ' function then yields Nothing instead of the handler, and callers must check for Nothing.
        On Error GoTo Feil

        Dim i As Long, ErTilleggsregning As Boolean
        ' Each category has a Sum variable and a matching Tillegg variable declared below. A
        ' Tillegg only changes when ErTilleggsregning is True, and then it moves opposite to the
        ' Sum for every type except the frikort total.
        Dim sMTSum As Double, yrkesskadeSum As Double, KrigspensjonSum As Double, PerioASum As Double, PerioBSum As Double, SAMKSum As Double
        Dim IBSum As Double, KreftSum As Double, BittSum As Double, BittSumA As Double, BittSumB As Double, BittSumC As Double
        Dim BittSumD As Double, BittFSum As Double, TUFSum As Double, LKGSpalteSum As Double
        Dim TannSumB As Double, AttrisjonSum As Double, HypoSum As Double, AllergiSum As Double, tannSumA As Double, MEvneSum As Double
        Dim ErklYrkesSkadeSum As Double, RøntgenSum As Double, TanntapSum As Double, TotSum As Double, FrikortSum As Double, FrikortTillegg As Double
        Dim sMTTillegg As Double, YrkesskadeTillegg As Double, KrigspensjonTillegg As Double, PerioATillegg As Double, PerioBTillegg As Double, SAMKTillegg As Double
        Dim IBTillegg As Double, KreftTillegg As Double, BittTillegg As Double, BittTilleggA As Double, BittTilleggB As Double, BittTilleggC As Double
        Dim BittTilleggD As Double, BittFTillegg As Double, TUFTillegg As Double, LKGSpalteTillegg As Double
        Dim TannTilleggB As Double, AttrisjonTillegg As Double, HypoTillegg As Double, AllergiTillegg As Double, TannTilleggA As Double, MEvneTillegg As Double
        Dim ErklYrkesSkadeTillegg As Double, RøntgenTillegg As Double, TanntapTillegg As Double

        Dim affect As Long, TotLinjeCount As Long
        Dim BeregnetFraDato As Date, BeregnetTilDato As Date
        Dim FraDatoSatt As String, TilDatoSatt As String, VisPeriode As String
        Dim RegnString As String, rsJ As ADODB.Recordset, rsL As ADODB.Recordset, rsW As ADODB.Recordset
        Dim SQLorder As String, Forskudd As Double, SkrittNår As String, strEpost As String, strTlf As String
        Dim BID As Long, RID As Long

        ' A FaktID of zero or below skips every lookup, so the claim is created with 0 lines and a
        ' total of 0 NOK.
        If FaktID > 0 Then
            rsL = New ADODB.Recordset
            ' The row with Kode 22000 acts as the bill's header: its BID, RID and Dato describe
            ' the whole bill. Its own fee is excluded from the sums by the second query.
            rsL.Open("SELECT BID, RID, Dato FROM Journal WHERE Kode = 22000 AND FaktID = " & FaktID, Con, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
            If Not rsL.EOF Then
                BID = BNum(rsL.Fields("BID").Value)
                RID = BNum(rsL.Fields("RID").Value)
                rsJ = New ADODB.Recordset
                ' The self-join on TVRID collects every journal row that shares a TVRID with this
                ' bill's rows. Ordering by Dato then BehDato puts the earliest treatment first and
                ' the latest last.
                rsJ.Open("SELECT JLinje.Dato, JLinje.BehDato " &
                         "FROM Journal FaktLinje INNER JOIN Journal JLinje ON FaktLinje.TVRID = JLinje.TVRID " &
                         "WHERE (FaktLinje.FaktID = " & FaktID & ") " &
                         "ORDER BY JLinje.Dato, JLinje.BehDato", Con, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
                If Not rsJ.EOF Then
                    '---Periode
                    If IsDate(rsJ.Fields("BehDato").Value) Then FraDato = rsJ.Fields("BehDato").Value Else FraDato = #12:00:00 AM#
                    ' The first row gives FraDato and the last row gives TilDato. A BehDato that
                    ' is not a date gives the zero Date value instead. Both names are not locals,
                    ' so the period outlives this call.
                    rsJ.MoveLast()
                    If IsDate(rsJ.Fields("BehDato").Value) Then TilDato = rsJ.Fields("BehDato").Value Else TilDato = #12:00:00 AM#
                    rsJ.Close()
                Else
                    rsJ.Close()
                    ' With no linked lines there is no period, so RegnString is taken from the
                    ' header's Dato using the "mmyy" pattern.
                    RegnString = Format(rsL.Fields("Dato").Value, "mmyy")
                End If
            Else
                ' Without a header row, BID and RID fall back to pubWID and pubCID, and RegnString
                ' uses today's date.
                BID = pubWID
                RID = pubCID
                RegnString = Format(DateTime.Today, "mmyy")
            End If
            '---Tidligere sumert!---
            rsL.Close()
            rsL = New ADODB.Recordset
            ' Kode NOT IN (22000) keeps the header row out of the totals. Ordering by RegningType
            ' and RefusjonOrto groups rows of the same category together.
            rsL.Open("SELECT TKassen.RegningType, TKassen.PasFrikortDato, TKassen.RefusjonOrto, Journal.* " &
                     " FROM TKassen LEFT JOIN Journal ON Journal.TVRID = TKassen.ID" &
                     " WHERE FaktID = " & FaktID & " AND Kode NOT IN (22000)" &
                     " ORDER BY RegningType, RefusjonOrto", Con, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
            Do While Not rsL.EOF
                ' Rows reported as rolled back are skipped completely: they add to no category, to
                ' TotSum or to TotLinjeCount.
                If RolledBackRecord(rsL.Fields("ID").Value, Nothing) = False Then
                    Select Case rsL.Fields("Regningtype").Value
                        ' For these four types, a row with any PasFrikortDato text goes to
                        ' FrikortSum instead of its own category. Only rows with an empty date
                        ' reach the inner Select.
                        Case OpusNRefType15.PerioA, OpusNRefType15.PerioB, OpusNRefType15.SAMK, OpusNRefType15.BittF
                            If BStr(rsL.Fields("PasFrikortDato").Value) <> "" Then
                                FrikortSum = FrikortSum + BNum(rsL.Fields("Hon").Value)
                                If ErTilleggsregning = True Then FrikortTillegg = FrikortTillegg + BNum(rsL.Fields("Hon").Value)
                            Else
                                Select Case rsL.Fields("Regningtype").Value
                                    Case OpusNRefType15.PerioA 'N1
                                        PerioASum = PerioASum + BNum(rsL.Fields("Hon").Value)
                                        If ErTilleggsregning = True Then PerioATillegg = PerioATillegg - BNum(rsL.Fields("Hon").Value)
                                    Case OpusNRefType15.PerioB 'N2
                                        PerioBSum = PerioBSum + BNum(rsL.Fields("Hon").Value)
                                        If ErTilleggsregning = True Then PerioBTillegg = PerioBTillegg - BNum(rsL.Fields("Hon").Value)
                                    Case OpusNRefType15.SAMK
                                        SAMKSum = SAMKSum + BNum(rsL.Fields("Hon").Value)
                                        If ErTilleggsregning = True Then SAMKTillegg = SAMKTillegg - BNum(rsL.Fields("Hon").Value)
                                    Case OpusNRefType15.BittF
                                        BittFSum = BittFSum + BNum(rsL.Fields("Hon").Value)
                                        If ErTilleggsregning = True Then BittFTillegg = BittFTillegg - BNum(rsL.Fields("Hon").Value)
                                End Select
                            End If
                        Case OpusNRefType15.sMT 'F101
                            sMTSum = sMTSum + BNum(rsL.Fields("Hon").Value)
                            If ErTilleggsregning = True Then sMTTillegg = sMTTillegg - BNum(rsL.Fields("Hon").Value)
                        Case OpusNRefType15.YrkesSkade 'M11
                            yrkesskadeSum = yrkesskadeSum + BNum(rsL.Fields("Hon").Value)
                            If ErTilleggsregning = True Then YrkesskadeTillegg = YrkesskadeTillegg - BNum(rsL.Fields("Hon").Value)
                        Case OpusNRefType15.Krigspensjon
                            KrigspensjonSum = KrigspensjonSum + BNum(rsL.Fields("Hon").Value)
                            If ErTilleggsregning = True Then KrigspensjonTillegg = KrigspensjonTillegg - BNum(rsL.Fields("Hon").Value)

                        Case OpusNRefType15.IB
                            IBSum = IBSum + BNum(rsL.Fields("Hon").Value)
                            If ErTilleggsregning = True Then IBTillegg = IBTillegg - BNum(rsL.Fields("Hon").Value)
                        Case OpusNRefType15.Kreft
                            KreftSum = KreftSum + BNum(rsL.Fields("Hon").Value)
                            If ErTilleggsregning = True Then KreftTillegg = KreftTillegg - BNum(rsL.Fields("Hon").Value)

                        Case OpusNRefType15.Bitt 'Ortodonti
                            ' Bitt rows are split by RefusjonOrto: 3, 5, 2, 4 and 1 map to
                            ' BittSum, BittSumA, BittSumB, BittSumC and BittSumD. Any other value
                            ' changes no Bitt sum, but the row still counts in TotSum below.
                            Select Case BNum(rsL.Fields("RefusjonOrto").Value)
                                Case 3
                                    BittSum = BittSum + BNum(rsL.Fields("Hon").Value)
                                    If ErTilleggsregning = True Then BittTillegg = BittTillegg - BNum(rsL.Fields("Hon").Value)
                                Case 5
                                    BittSumA = BittSumA + BNum(rsL.Fields("Hon").Value)
                                    If ErTilleggsregning = True Then BittTilleggA = BittTilleggA - BNum(rsL.Fields("Hon").Value)
                                Case 2
                                    BittSumB = BittSumB + BNum(rsL.Fields("Hon").Value)
                                    If ErTilleggsregning = True Then BittTilleggB = BittTilleggB - BNum(rsL.Fields("Hon").Value)
                                Case 4
                                    BittSumC = BittSumC + BNum(rsL.Fields("Hon").Value)
                                    If ErTilleggsregning = True Then BittTilleggC = BittTilleggC - BNum(rsL.Fields("Hon").Value)
                                Case 1
                                    BittSumD = BittSumD + BNum(rsL.Fields("Hon").Value)
                                    If ErTilleggsregning = True Then BittTilleggD = BittTilleggD - BNum(rsL.Fields("Hon").Value)
                            End Select
                        Case OpusNRefType15.TUF 'N4
                            TUFSum = TUFSum + BNum(rsL.Fields("Hon").Value)
                            If ErTilleggsregning = True Then TUFTillegg = TUFTillegg - BNum(rsL.Fields("Hon").Value)
                        Case OpusNRefType15.LKGSpalte
                            LKGSpalteSum = LKGSpalteSum + BNum(rsL.Fields("Hon").Value)
                            If ErTilleggsregning = True Then LKGSpalteTillegg = LKGSpalteTillegg - BNum(rsL.Fields("Hon").Value)
                        Case OpusNRefType15.TannskadeB
                            TannSumB = TannSumB + BNum(rsL.Fields("Hon").Value)
                            If ErTilleggsregning = True Then TannTilleggB = TannTilleggB - BNum(rsL.Fields("Hon").Value)
                        Case OpusNRefType15.Attrisjon
                            AttrisjonSum = AttrisjonSum + BNum(rsL.Fields("Hon").Value)
                            If ErTilleggsregning = True Then AttrisjonTillegg = AttrisjonTillegg - BNum(rsL.Fields("Hon").Value)
                        Case OpusNRefType15.Hypo
                            HypoSum = HypoSum + BNum(rsL.Fields("Hon").Value)
                            If ErTilleggsregning = True Then HypoTillegg = HypoTillegg - BNum(rsL.Fields("Hon").Value)
                        Case OpusNRefType15.Allergi
                            AllergiSum = AllergiSum + BNum(rsL.Fields("Hon").Value)
                            If ErTilleggsregning = True Then AllergiTillegg = AllergiTillegg - BNum(rsL.Fields("Hon").Value)
                        Case OpusNRefType15.TannskadeA
                            tannSumA = tannSumA + BNum(rsL.Fields("Hon").Value)
                            If ErTilleggsregning = True Then TannTilleggA = TannTilleggA - BNum(rsL.Fields("Hon").Value)
                        Case OpusNRefType15.MEvne
                            MEvneSum = MEvneSum + BNum(rsL.Fields("Hon").Value)
                            If ErTilleggsregning = True Then MEvneTillegg = MEvneTillegg - BNum(rsL.Fields("Hon").Value)
                        Case OpusNRefType15.ErklYrkesskade 'N11
                            ErklYrkesSkadeSum = ErklYrkesSkadeSum + BNum(rsL.Fields("Hon").Value)
                            If ErTilleggsregning = True Then ErklYrkesSkadeTillegg = ErklYrkesSkadeTillegg - BNum(rsL.Fields("Hon").Value)
                        Case OpusNRefType15.RøntgenLege 'F200
                            RøntgenSum = RøntgenSum + BNum(rsL.Fields("Hon").Value)
                            If ErTilleggsregning = True Then RøntgenTillegg = RøntgenTillegg - BNum(rsL.Fields("Hon").Value)
                        Case OpusNRefType15.Tanntap 'N100
                            TanntapSum = TanntapSum + BNum(rsL.Fields("Hon").Value)
                            If ErTilleggsregning = True Then TanntapTillegg = TanntapTillegg - BNum(rsL.Fields("Hon").Value)
                    End Select

                    ' TotSum counts every row that is not rolled back, including rows whose
                    ' RegningType matches no Case. Example: a PerioA row of 500 with no frikort
                    ' date gives PerioASum 500. A PerioA row of 300 with a frikort date gives
                    ' FrikortSum 300. A Bitt row of 200 with RefusjonOrto 5 gives BittSumA 200.
                    ' Together they give TotSum 1000 and TotLinjeCount 3.
                    If ErTilleggsregning = False Then
                        TotSum = TotSum + BNum(rsL.Fields("Hon").Value)
                        TotLinjeCount = TotLinjeCount + 1
                    End If
                End If
                rsL.MoveNext()
            Loop
            rsL.Close()
            rsL = Nothing
            ' Reads the No column of the Betaling row whose ID equals FaktID, passed through BStr.
            strEpost = BStr(sqlGet("SELECT [No] FROM Betaling WHERE ID = " & FaktID, True, Nothing))
        End If

        ' Processes pending window messages so the user interface can repaint after the database
        ' work and before the claim is built.
        System.Windows.Forms.Application.DoEvents()

        ' Starts the claim with an empty first argument and bankAccount, taking the sender name
        ' and version from the running application's product name and version.
        BehandlerKrav.CreateBehandlerKrav("", bankAccount, System.Windows.Forms.Application.ProductName.ToString, System.Windows.Forms.Application.ProductVersion.ToString)

        ' Only the line count and grand total reach the claim. The per-category sums, period and
        ' RegnString computed above are not passed to the handler in this method.
        BehandlerKrav.AddKrav(TotLinjeCount, TotSum, "NOK")
        Return BehandlerKrav

Feil:
        ' Clearing the error discards its details. Execution then falls out of the function
        ' without a Return, so the caller receives Nothing.
        Err.Clear()
    End Function

End Class

End Namespace
