' Builds a payment claim for one invoice by reading its journal lines from the database and
' summing their fees. The invoice's own line with Kode 22000 supplies the practitioner and clinic
' IDs, and its linked journal lines supply the first and last treatment dates. Every other line
' that has not been rolled back is sorted by RegningType into per-category fee totals, while a
' running count and grand total gather all of them. Only the count and grand total reach
' BehandlerKrav, which is first created with the bank account and then given one claim in NOK. Any
' runtime error jumps to a cleanup label that closes both recordsets and swallows the error.
Namespace OPUS.Helfo
Partial Public Class cls_HELFO

#Region "Helfo kravskjema"
    ''' <param name="BehandlerKrav">Tomme klasse</param>
    ''' <param name="FaktID">ID som finnes i betaling tabellen.</param>
    Function SkrivNoSamleregning18(ByVal BehandlerKrav As BehandlerKravHandler, ByVal FaktID As Long, ByVal InsuranceSystem As OpusNInsuranceSystem, ByVal PrintRpt As Boolean, Optional ByVal TOCnode As String = "", Optional ByVal EDI As Boolean = False) As BehandlerKravHandler
        'Mars 2018, oppdatert som krevd fra Helfo (brev 1. feb 2018)

        ' Endret desember 2020 for å ta høyde for at det finnes flere Helfo typer.
        Dim rs As ADODB.Recordset, rsDatoer As ADODB.Recordset
        ' tBID and tRID come from the invoice's Kode 22000 line, or from pubWID and pubCID when
        ' that line is missing.
        Dim tBID As Long, tRID As Long, FakturaDato As String

        ' Each category has a total and a Cancel partner. The Cancel partner changes only while
        ' BehandlingsDatoer is True.
        Dim HonoS As Double, HonoSCancel As Double
        Dim HonoYrkesskade As Double, HonoYrkesskadeCancel As Double
        Dim HonoKrigspensjon As Double, HonoKrigspensjonCancel As Double
        Dim PerioA As Double, PerioACancel As Double
        Dim PerioB As Double, PerioBCancel As Double
        Dim HonoSamBred As Double, HonoSamBredCancel As Double
        Dim HonoNavOmsorg As Double, HonoNavOmsorgCancel As Double
        Dim HonoKreft As Double, HonoKreftCancel As Double
        Dim HonoBitreP As Double, HonoBitrePCancel As Double
        Dim HonoBittB As Double, HonoBittBCancel As Double
        Dim HonoBittC As Double, HonoBittCCancel As Double
        Dim HonoBittD As Double, HonoBittDCancel As Double
        Dim HonoBittE As Double, HonoBittECancel As Double
        Dim HonoBittF As Double, HonoBittFCancel As Double
        Dim HonoTUF As Double, HonoTUFCancel As Double
        Dim HonoLKGSpalte As Double, HonoLKGSpalteCancel As Double
        Dim HonoTeknLab As Double, HonoTeknLabCancel As Double
        Dim HonoDiverse As Double, HonoDiverseCancel As Double
        Dim HonoAllergi As Double, HonoAllergiCancel As Double
        Dim HonoTanntap As Double, HonoTanntapCancel As Double
        Dim HonoAt As Double, HonoAtCancel As Double
        Dim HonoBasis As Double, HonoBasisCancel As Double
        Dim HonoRefPsy As Double, HonoRefPsyCancel As Double
        Dim HonoRefMT As Double, HonoRefMTCancel As Double
        Dim HonoRefSSH As Double, HonoRefSSHCancel As Double
        Dim HonoPas As Double, HonoPasCancel As Double

        ' BehandlingsDatoer starts as False. In that state each row adds to TotaltBelop and
        ' AntallBehandlinger, and every Cancel sum stays at zero.
        Dim BehandlingsDatoer As Boolean
        Dim AntallBehandlinger As Long, TotaltBelop As Double, rsNo As String

        ' Errors from this point on skip to Oops, which falls through to End Function, so the
        ' function returns Nothing instead of BehandlerKrav.
        On Error GoTo Oops

        ' When FaktID is zero or negative no query runs, and the claim below is created with a
        ' count of 0 and a total of 0.
        If FaktID > 0 Then
            rs = New ADODB.Recordset
            ' The invoice's own journal line has Kode 22000; only its first row is read.
            rs.Open("SELECT BID, RID, Dato FROM Journal WHERE Kode = 22000 AND FaktID = " & FaktID, Con, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
            If Not rs.EOF Then
                tBID = BNum(rs.Fields("BID").Value)
                tRID = BNum(rs.Fields("RID").Value)
                rsDatoer = New ADODB.Recordset
                ' A self-join on TVRID collects every journal line that shares a TVRID with this
                ' invoice's lines. The sort is by Dato first, so BehDato only orders rows that
                ' share the same Dato.
                rsDatoer.Open("SELECT JLinje.Dato, JLinje.BehDato FROM Journal FaktLinje INNER JOIN Journal JLinje ON FaktLinje.TVRID = JLinje.TVRID WHERE (FaktLinje.FaktID = " & FaktID & ") ORDER BY JLinje.Dato, JLinje.BehDato", Con, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
                If Not rsDatoer.EOF Then
                    ' The first row gives FraDato. A BehDato that is not a date becomes
                    ' Date.MinValue.
                    If IsDate(rsDatoer.Fields("BehDato").Value) Then FraDato = rsDatoer.Fields("BehDato").Value Else FraDato = Date.MinValue
                    ' MoveLast jumps to the row that sorts last, whose BehDato becomes TilDato.
                    rsDatoer.MoveLast()
                    ' FraDato and TilDato are not declared in this function, so the values remain
                    ' after it returns.
                    If IsDate(rsDatoer.Fields("BehDato").Value) Then TilDato = rsDatoer.Fields("BehDato").Value Else TilDato = Date.MinValue
                Else
                    ' FakturaDato is only set when the self-join returns no rows.
                    FakturaDato = Format(rs.Fields("Dato").Value, "mmyy")
                End If
                rsDatoer.Close()
            Else
                ' With no Kode 22000 line, the IDs fall back to pubWID and pubCID, and FakturaDato
                ' uses today's date.
                tBID = pubWID
                tRID = pubCID
                FakturaDato = Format(Date.Today, "mmyy")
            End If

            ' The first recordset must be closed before rs is reused for the fee lines.
            rs.Close()
            rs = New ADODB.Recordset
            ' Kode 22000 is excluded so the invoice line itself is not counted as a treatment.
            ' Rows come grouped by RegningType, then RefusjonOrto.
            rs.Open("SELECT TKassen.RegningType, TKassen.PasFrikortDato, TKassen.RefusjonOrto, Journal.*  FROM TKassen LEFT JOIN Journal ON Journal.TVRID = TKassen.ID WHERE FaktID = " & FaktID & " AND Kode NOT IN (22000) ORDER BY RegningType, RefusjonOrto", Con, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
            Do While Not rs.EOF
                ' Rolled-back records are skipped entirely, so they count in neither the category
                ' sums nor the total.
                If Not RolledBackRecord(rs.Fields("ID").Value, Nothing) Then
                    Select Case rs.Fields("Regningtype").Value
                        ' For these four types, a non-empty PasFrikortDato sends the fee to
                        ' HonoPas instead of the type's own sum. For example, a PerioA row with
                        ' Hon 500 and a PasFrikortDato adds 500 to HonoPas and leaves PerioA
                        ' unchanged.
                        Case OpusNRefType15.PerioA, OpusNRefType15.PerioB, OpusNRefType15.SAMK, OpusNRefType15.BittF
                            'PerioA er et tillegg til kostnader ved poliklinisk behandling(spesialistgrupp 04.xx).
                            'PerioB er et tillegg til kostnader ved poliklinisk behandling (spesialistgrupp 04.xx).
                            If BStr(rs.Fields("PasFrikortDato").Value) <> "" Then
                                HonoPas = HonoPas + BNum(rs.Fields("Hon").Value)
                                If BehandlingsDatoer Then HonoPasCancel = HonoPasCancel + BNum(rs.Fields("Hon").Value)
                            Else
                                ' Without a PasFrikortDato, the fee goes to the sum for its own
                                ' type.
                                Select Case rs.Fields("Regningtype").Value
                                    Case OpusNRefType15.PerioA '"04.11"
                                        PerioA = PerioA + BNum(rs.Fields("Hon").Value)
                                        If BehandlingsDatoer Then PerioACancel = PerioACancel - BNum(rs.Fields("Hon").Value)
                                    Case OpusNRefType15.PerioB '"04.21"
                                        PerioB = PerioB + BNum(rs.Fields("Hon").Value)
                                        If BehandlingsDatoer Then PerioBCancel = PerioBCancel - BNum(rs.Fields("Hon").Value)
                                    Case OpusNRefType15.SAMK '"04.32"
                                        HonoSamBred = HonoSamBred + BNum(rs.Fields("Hon").Value)
                                        If BehandlingsDatoer Then HonoSamBredCancel = HonoSamBredCancel - BNum(rs.Fields("Hon").Value)
                                    Case OpusNRefType15.BittF '"04.42"
                                        HonoBittF = HonoBittF + BNum(rs.Fields("Hon").Value)
                                        If BehandlingsDatoer Then HonoBittFCancel = HonoBittFCancel - BNum(rs.Fields("Hon").Value)
                                End Select
                            End If
                        Case OpusNRefType15.sMT '"05.44"
                            HonoS = HonoS + BNum(rs.Fields("Hon").Value)
                            If BehandlingsDatoer Then HonoSCancel = HonoSCancel - BNum(rs.Fields("Hon").Value)
                        Case OpusNRefType15.YrkesSkade '"06"
                            HonoYrkesskade = HonoYrkesskade + BNum(rs.Fields("Hon").Value)
                            If BehandlingsDatoer Then HonoYrkesskadeCancel = HonoYrkesskadeCancel - BNum(rs.Fields("Hon").Value)
                        Case OpusNRefType15.Krigspensjon
                            '08.01
                            HonoKrigspensjon = HonoKrigspensjon + BNum(rs.Fields("Hon").Value)
                            If BehandlingsDatoer Then HonoKrigspensjonCancel = HonoKrigspensjonCancel - BNum(rs.Fields("Hon").Value)
                        Case OpusNRefType15.IB '"08.12"
                            HonoNavOmsorg = HonoNavOmsorg + BNum(rs.Fields("Hon").Value)
                            If BehandlingsDatoer Then HonoNavOmsorgCancel = HonoNavOmsorgCancel - BNum(rs.Fields("Hon").Value)
                        Case OpusNRefType15.Kreft '"08.13"
                            HonoKreft = HonoKreft + BNum(rs.Fields("Hon").Value)
                            If BehandlingsDatoer Then HonoKreftCancel = HonoKreftCancel - BNum(rs.Fields("Hon").Value)
                        Case OpusNRefType15.Bitt
                            ' Bitt rows are split further by RefusjonOrto values 1 to 5. Any other
                            ' value adds to no category sum, but the row still counts in
                            ' TotaltBelop below.
                            Select Case BNum(rs.Fields("RefusjonOrto").Value)
                                Case 3 '"08.20"
                                    HonoBitreP = HonoBitreP + BNum(rs.Fields("Hon").Value)
                                    If BehandlingsDatoer Then HonoBitrePCancel = HonoBitrePCancel - BNum(rs.Fields("Hon").Value)
                                Case 5 '"08.30"
                                    HonoBittB = HonoBittB + BNum(rs.Fields("Hon").Value)
                                    If BehandlingsDatoer Then HonoBittBCancel = HonoBittBCancel - BNum(rs.Fields("Hon").Value)
                                Case 2 '"08.40"
                                    HonoBittC = HonoBittC + BNum(rs.Fields("Hon").Value)
                                    If BehandlingsDatoer Then HonoBittCCancel = HonoBittCCancel - BNum(rs.Fields("Hon").Value)
                                Case 4 '"08.50"
                                    HonoBittD = HonoBittD + BNum(rs.Fields("Hon").Value)
                                    If BehandlingsDatoer Then HonoBittDCancel = HonoBittDCancel - BNum(rs.Fields("Hon").Value)
                                Case 1 ' "08.60"
                                    HonoBittE = HonoBittE + BNum(rs.Fields("Hon").Value)
                                    If BehandlingsDatoer Then HonoBittECancel = HonoBittECancel - BNum(rs.Fields("Hon").Value)
                            End Select
                        Case OpusNRefType15.TUF
                            HonoTUF = HonoTUF + BNum(rs.Fields("Hon").Value)
                            If BehandlingsDatoer Then HonoTUFCancel = HonoTUFCancel - BNum(rs.Fields("Hon").Value)
                        Case OpusNRefType15.LKGSpalte
                            HonoLKGSpalte = HonoLKGSpalte + BNum(rs.Fields("Hon").Value)
                            If BehandlingsDatoer Then HonoLKGSpalteCancel = HonoLKGSpalteCancel - BNum(rs.Fields("Hon").Value)
                        Case OpusNRefType15.TannskadeB
                            HonoAt = HonoAt + BNum(rs.Fields("Hon").Value)
                            If BehandlingsDatoer Then HonoAtCancel = HonoAtCancel - BNum(rs.Fields("Hon").Value)
                        Case OpusNRefType15.Attrisjon
                            HonoTeknLab = HonoTeknLab + BNum(rs.Fields("Hon").Value)
                            If BehandlingsDatoer Then HonoTeknLabCancel = HonoTeknLabCancel - BNum(rs.Fields("Hon").Value)
                        Case OpusNRefType15.Hypo
                            HonoDiverse = HonoDiverse + BNum(rs.Fields("Hon").Value)
                            If BehandlingsDatoer Then HonoDiverseCancel = HonoDiverseCancel - BNum(rs.Fields("Hon").Value)
                        Case OpusNRefType15.Allergi
                            HonoAllergi = HonoAllergi + BNum(rs.Fields("Hon").Value)
                            If BehandlingsDatoer Then HonoAllergiCancel = HonoAllergiCancel - BNum(rs.Fields("Hon").Value)
                        Case OpusNRefType15.TannskadeA
                            HonoTanntap = HonoTanntap + BNum(rs.Fields("Hon").Value)
                            If BehandlingsDatoer Then HonoTanntapCancel = HonoTanntapCancel - BNum(rs.Fields("Hon").Value)
                        Case OpusNRefType15.MEvne
                            HonoBasis = HonoBasis + BNum(rs.Fields("Hon").Value)
                            If BehandlingsDatoer Then HonoBasisCancel = HonoBasisCancel - BNum(rs.Fields("Hon").Value)
                        Case OpusNRefType15.ErklYrkesskade
                            HonoRefPsy = HonoRefPsy + BNum(rs.Fields("Hon").Value)
                            If BehandlingsDatoer Then HonoRefPsyCancel = HonoRefPsyCancel - BNum(rs.Fields("Hon").Value)
                        Case OpusNRefType15.RøntgenLege '"RM"
                            HonoRefMT = HonoRefMT + BNum(rs.Fields("Hon").Value)
                            If BehandlingsDatoer Then HonoRefMTCancel = HonoRefMTCancel - BNum(rs.Fields("Hon").Value)
                        Case OpusNRefType15.Tanntap
                            HonoRefSSH = HonoRefSSH + BNum(rs.Fields("Hon").Value)
                            If BehandlingsDatoer Then HonoRefSSHCancel = HonoRefSSHCancel - BNum(rs.Fields("Hon").Value)
                    End Select
                    ' The count and total are updated for every row that was not rolled back,
                    ' whether or not a Case above matched. For example, rows with Hon 300, 450 and
                    ' 0 give AntallBehandlinger 3 and TotaltBelop 750.
                    If Not BehandlingsDatoer Then
                        TotaltBelop = TotaltBelop + BNum(rs.Fields("Hon").Value)
                        AntallBehandlinger = AntallBehandlinger + 1
                    End If
                End If
                ' Without MoveNext the loop would never reach EOF.
                rs.MoveNext()
            Loop
            rs.Close()
            ' rs is set to Nothing so the cleanup at Oops is handed an empty reference, not a
            ' closed recordset.
            rs = Nothing
            ' The invoice's number is read from Betaling using the same FaktID.
            rsNo = BStr(sqlGet("SELECT [No] FROM Betaling WHERE ID = " & FaktID, True, Nothing))
        End If

        ' DoEvents lets the form process pending messages before the claim is built.
        System.Windows.Forms.Application.DoEvents()
        ' The claim must be created before AddKrav is called. bankAccount is not a local of this
        ' function.
        Call BehandlerKrav.CreateBehandlerKrav("", bankAccount)
        ' Only the row count and the grand total are passed on, with the currency fixed as NOK.
        Call BehandlerKrav.AddKrav(AntallBehandlinger, TotaltBelop, "NOK")

        ' The same object the caller passed in is returned once it has been filled. This Return
        ' keeps the normal path from running into Oops.
        Return BehandlerKrav
Oops:
        ' Both recordsets are closed here because an error can occur while either one is still
        ' open.
        LukkRecordset(rsDatoer)
        LukkRecordset(rs)
        ' Err.Clear discards the error, so the caller gets only a Nothing return value.
        Err.Clear()

    End Function

#End Region

End Class
End Namespace
