' Builds a HELFO collective claim (settlement format 1.5) for one invoice and hands the approved
' line count and amount to a BehandlerKravHandler. The invoice's 22000 journal line supplies the
' BID and RID values and the treatment period. The invoice's other journal lines, joined to
' TKassen, are then totalled per bill type and per RefusjonOrto value. The method writes FraDato
' and TilDato, which are not declared in it, so those values outlive the call. Any runtime error
' jumps to the feil label, which closes the recordsets and returns Nothing instead of the handler.
Namespace OPUS.Helfo
    Partial Public Class cls_HELFO

        ' Journal og faktura

#Region " SxPurringer (Samleregning oppgjør 1.5) "

        ''' <summary>
        ''' Returns the handler it was given after one claim has been created on it. When FaktID is
        ''' zero or negative, no query runs and the claim carries 0 lines and 0 NOK. PrintRpt,
        ''' TOCnode, EDI and InsuranceSystem are not read here.
        ''' </summary>
        Public Function SkrivNoSamleregning15(BehandlerKrav As BehandlerKravHandler, FaktID As Long, InsuranceSystem As OpusNInsuranceSystem, _
                                              PrintRpt As Boolean, Optional TOCnode As String = "",
                                              Optional EDI As Boolean = False) As BehandlerKravHandler
            ' Running totals that feed the single AddKrav call at the end. Only rows counted while
            ' Wild is False add to them.
            Dim GodkjentBelop As Double
            Dim GodkjentAntall As Long
            ' Credit flag that selects the "Trans" branches. When it is True, each amount is
            ' subtracted into the matching Trans total and is left out of the approved count and
            ' amount.
            Dim Wild As Boolean
            Dim rs2 As New ADODB.Recordset
            Dim rsFeil As New ADODB.Recordset
            ' From here on, any error skips claim creation. Control lands at feil, and the
            ' function then returns Nothing.
            On Error GoTo feil

            ' The invoice ID must be positive before any SQL is built from it.
            If FaktID > 0 Then
                Dim BID, RID, bhID, fhID As Long
                Dim behDato As Date
                Dim tilPeriode As String
                ' The 22000 journal line is the invoice header. Its BID, RID and Dato give the
                ' claim's identity and its fallback period.
                rs2.Open("SELECT BID, RID, Dato FROM Journal WHERE Kode = 22000 AND FaktID = " & FaktID, Con, 1, 3)
                If Not rs2.EOF Then
                    BID = BNum(rs2.Fields("BID").Value)
                    RID = BNum(rs2.Fields("RID").Value)
                    ' Self-join on TVRID that finds every journal line sharing a TVRID with the
                    ' invoice's lines. The ORDER BY puts the earliest Dato first and the latest
                    ' last, so the first and last rows bound the period.
                    rsFeil.Open("SELECT JLinje.Dato, JLinje.BehDato FROM Journal FaktLinje INNER JOIN Journal JLinje ON FaktLinje.TVRID = JLinje.TVRID " & _
                                    "WHERE (FaktLinje.FaktID = " & FaktID & ") " & _
                                    "ORDER BY JLinje.Dato, JLinje.BehDato", Con, 1, 3)
                    If Not rsFeil.EOF Then
                        ' A first BehDato that is not a valid date gives Date.MinValue instead of
                        ' raising an error that would abort the claim.
                        If IsDate(rsFeil.Fields("BehDato").Value) Then
                            FraDato = rsFeil.Fields("BehDato").Value
                        Else
                            FraDato = Date.MinValue
                        End If
                        ' The period end is the last row's BehDato. Because the sort is by Dato
                        ' first, this is not always the largest BehDato. For example, rows (Dato
                        ' 5, BehDato 9) and (Dato 7, BehDato 6) give TilDato = 6.
                        rsFeil.MoveLast()
                        If IsDate(rsFeil.Fields("BehDato").Value) Then
                            TilDato = rsFeil.Fields("BehDato").Value
                        Else
                            TilDato = Date.MinValue
                        End If
                    Else
                        ' With no linked lines, only the header's Dato can supply a period,
                        ' formatted with the "mmyy" pattern.
                        tilPeriode = Format(rs2.Fields("Dato").Value, "mmyy")
                    End If
                    rsFeil.Close()
                Else
                    ' Without a header line, the IDs come from the pubWID and pubCID globals and
                    ' the period from today's date.
                    bhID = pubWID
                    fhID = pubCID
                    behDato = Date.Today
                    tilPeriode = Format(behDato, "mmyy")
                End If

                ' Alle linjer som har samme REgningstype og RefusjonOrto summeres
                rs2.Close()
                rs2 = New ADODB.Recordset
                ' Every non-header line of the invoice, with its TKassen bill type and orthodontic
                ' refund code. Sorting by RegningType and RefusjonOrto keeps lines of the same
                ' category next to each other.
                rs2.Open("SELECT TKassen.RegningType, TKassen.PasFrikortDato, TKassen.RefusjonOrto, Journal.*  FROM TKassen LEFT JOIN Journal ON Journal.TVRID = TKassen.ID WHERE FaktID = " & FaktID & " AND Kode NOT IN (22000) ORDER BY RegningType, RefusjonOrto", Con, 1, 3)

                ' One accumulator per category, plus a matching Trans total. The Trans total only
                ' moves under Wild, and then by the negated amount.
                Dim SMSTrans, PerioATrans, PerioBTrans, SAMKTrans, YrkesSkadeTrans As Double
                Dim SMS, PerioA, PerioB, SAMK, Komp, YrkesSkade, IB, Kreft As Double
                Dim Orto, Kron, TUF, Attrisjon, Hypo, Allergi, LKGSpalte, TannskadeA, TannskadeB, MEvne As Double
                Dim Refr, RefrKron, RefrUt, BittFace As Double
                Dim KompTrans, IBTrans, KreftTrans As Double
                Dim OrtoTrans, KronTrans, TUFTrans, AttrisjonTrans, HypoTrans, AllergiTrans, LKGSpalteTrans, TannskadeATrans, TannskadeBTrans, MEvneTrans As Double
                Dim RefrTrans, RefrKronTrans, RefrUtTrans, BittFaceTrans As Double
                Dim ErklYrkesskade, ErklYrkesskadeTrans As Double
                Dim Röntgen, RöntgenTrans As Double
                Dim Tanntap, TanntapTrans As Double

                ' Hon of lines in the PerioA, PerioB, SAMK and BittF group that carry a
                ' PasFrikortDato. Such lines are kept out of those four buckets.
                Dim PasFri, PasFriRefr As Double

                ' Each pass reads the current row and calls MoveNext, whether or not the row is
                ' summed.
                Do Until rs2.EOF

                    Dim slettet As Boolean
                    ' RolledBackRecord returning True marks the row as not slettet, so it is
                    ' skipped entirely. Only rows for which it returns False reach the totals.
                    If RolledBackRecord(rs2.Fields("ID").Value, Nothing) Then
                        slettet = False
                    Else
                        slettet = True
                    End If

                    If slettet Then
                        ' Each category adds the line's Hon value to its own bucket. Bill types
                        ' not listed here go into no bucket but still count toward the approved
                        ' totals below.
                        Select Case rs2.Fields("Regningtype").Value
                            Case _
                            cls_HELFO.OpusNRefType15.PerioA, _
                            cls_HELFO.OpusNRefType15.PerioB, _
                            cls_HELFO.OpusNRefType15.SAMK, _
                            cls_HELFO.OpusNRefType15.BittF

                                ' A non-empty PasFrikortDato sends the amount to PasFri. For
                                ' example, a PerioA line with Hon 300 and a PasFrikortDato raises
                                ' PasFri by 300, leaves PerioA unchanged and still adds 300 to
                                ' GodkjentBelop.
                                If BStr(rs2.Fields("PasFrikortDato").Value) <> "" Then
                                    PasFri = PasFri + BNum(rs2.Fields("Hon").Value)
                                    ' Hvis kreditering ...
                                    If Wild Then
                                        PasFriRefr = PasFriRefr + BNum(rs2.Fields("Hon").Value)
                                    End If
                                Else
                                    ' Tannregningen oppdelt i PerioA, PerioB og SAMK
                                    Select Case rs2.Fields("Regningtype").Value
                                        Case cls_HELFO.OpusNRefType15.PerioA
                                            PerioA = PerioA + BNum(rs2.Fields("Hon").Value)
                                            ' Hvis kreditering ...
                                            If Wild Then
                                                PerioATrans = PerioATrans - BNum(rs2.Fields("Hon").Value)
                                            End If
                                        Case cls_HELFO.OpusNRefType15.PerioB
                                            PerioB = PerioB + BNum(rs2.Fields("Hon").Value)
                                            ' Hvis kreditering ...
                                            If Wild Then
                                                PerioBTrans = PerioBTrans - BNum(rs2.Fields("Hon").Value)
                                            End If
                                        Case cls_HELFO.OpusNRefType15.SAMK
                                            SAMK = SAMK + BNum(rs2.Fields("Hon").Value)
                                            ' Hvis kreditering ...
                                            If Wild Then
                                                SAMKTrans = SAMKTrans - BNum(rs2.Fields("Hon").Value)
                                            End If
                                        Case cls_HELFO.OpusNRefType15.BittF
                                            BittFace = BittFace + BNum(rs2.Fields("Hon").Value)
                                            ' Hvis kreditering ...
                                            If Wild Then
                                                BittFaceTrans = BittFaceTrans - BNum(rs2.Fields("Hon").Value)
                                            End If
                                    End Select

                                End If
                            Case cls_HELFO.OpusNRefType15.sMT
                                SMS = SMS + BNum(rs2.Fields("Hon").Value)
                                ' Hvis kreditering ...
                                If Wild Then
                                    SMSTrans = SMSTrans - BNum(rs2.Fields("Hon").Value)
                                End If
                            Case cls_HELFO.OpusNRefType15.YrkesSkade
                                YrkesSkade = YrkesSkade + BNum(rs2.Fields("Hon").Value)
                                ' Hvis kreditering ...
                                If Wild Then
                                    YrkesSkadeTrans = YrkesSkadeTrans - BNum(rs2.Fields("Hon").Value)
                                End If
                            Case cls_HELFO.OpusNRefType15.Krigspensjon
                                Komp = Komp + BNum(rs2.Fields("Hon").Value)
                                ' Hvis kreditering ...
                                If Wild Then
                                    KompTrans = KompTrans - BNum(rs2.Fields("Hon").Value)
                                End If
                            Case cls_HELFO.OpusNRefType15.IB
                                IB = IB + BNum(rs2.Fields("Hon").Value)
                                ' Hvis kreditering ...
                                If Wild Then
                                    IBTrans = IBTrans - BNum(rs2.Fields("Hon").Value)
                                End If
                            Case cls_HELFO.OpusNRefType15.Kreft
                                Kreft = Kreft + BNum(rs2.Fields("Hon").Value)
                                ' Hvis kreditering ...
                                If Wild Then
                                    KreftTrans = KreftTrans - BNum(rs2.Fields("Hon").Value)
                                End If
                            Case cls_HELFO.OpusNRefType15.Bitt
                                ' Bitt lines are split by RefusjonOrto: 3 to Orto, 5 to Kron, 2 to
                                ' Refr, 4 to RefrKron and 1 to RefrUt. Any other value, including
                                ' a null that BNum turns into a number outside 1 to 5, lands in no
                                ' bucket.
                                Select Case BNum(rs2.Fields("RefusjonOrto").Value)
                                    Case 3
                                        Orto = Orto + BNum(rs2.Fields("Hon").Value)
                                        ' Hvis kreditering ...
                                        If Wild Then
                                            OrtoTrans = OrtoTrans - BNum(rs2.Fields("Hon").Value)
                                        End If
                                    Case 5
                                        Kron = Kron + BNum(rs2.Fields("Hon").Value)
                                        ' Hvis kreditering ...
                                        If Wild Then
                                            KronTrans = KronTrans - BNum(rs2.Fields("Hon").Value)
                                        End If
                                    Case 2
                                        Refr = Refr + BNum(rs2.Fields("Hon").Value)
                                        ' Hvis kreditering ...
                                        If Wild Then
                                            RefrTrans = RefrTrans - BNum(rs2.Fields("Hon").Value)
                                        End If
                                    Case 4
                                        RefrKron = RefrKron + BNum(rs2.Fields("Hon").Value)
                                        ' Hvis kreditering ...
                                        If Wild Then
                                            RefrKronTrans = RefrKronTrans - BNum(rs2.Fields("Hon").Value)
                                        End If
                                    Case 1
                                        RefrUt = RefrUt + BNum(rs2.Fields("Hon").Value)
                                        ' Hvis kreditering ...
                                        If Wild Then
                                            RefrUtTrans = RefrUtTrans - BNum(rs2.Fields("Hon").Value)
                                        End If
                                End Select
                            Case cls_HELFO.OpusNRefType15.TUF
                                TUF = TUF + BNum(rs2.Fields("Hon").Value)
                                ' Hvis kreditering ...
                                If Wild Then
                                    TUFTrans = TUFTrans - BNum(rs2.Fields("Hon").Value)
                                End If
                            Case cls_HELFO.OpusNRefType15.LKGSpalte
                                LKGSpalte = LKGSpalte + BNum(rs2.Fields("Hon").Value)
                                ' Hvis kreditering ...
                                If Wild Then
                                    LKGSpalteTrans = LKGSpalteTrans - BNum(rs2.Fields("Hon").Value)
                                End If
                            Case cls_HELFO.OpusNRefType15.TannskadeB
                                TannskadeB = TannskadeB + BNum(rs2.Fields("Hon").Value)
                                ' Hvis kreditering ...
                                If Wild Then
                                    TannskadeBTrans = TannskadeBTrans - BNum(rs2.Fields("Hon").Value)
                                End If
                            Case cls_HELFO.OpusNRefType15.Attrisjon
                                Attrisjon = Attrisjon + BNum(rs2.Fields("Hon").Value)
                                ' Hvis kreditering ...
                                If Wild Then
                                    AttrisjonTrans = AttrisjonTrans - BNum(rs2.Fields("Hon").Value)
                                End If
                            Case cls_HELFO.OpusNRefType15.Hypo
                                Hypo = Hypo + BNum(rs2.Fields("Hon").Value)
                                ' Hvis kreditering ...
                                If Wild Then
                                    HypoTrans = HypoTrans - BNum(rs2.Fields("Hon").Value)
                                End If
                            Case cls_HELFO.OpusNRefType15.Allergi
                                Allergi = Allergi + BNum(rs2.Fields("Hon").Value)
                                ' Hvis kreditering ...
                                If Wild Then
                                    AllergiTrans = AllergiTrans - BNum(rs2.Fields("Hon").Value)
                                End If
                            Case cls_HELFO.OpusNRefType15.TannskadeA
                                TannskadeA = TannskadeA + BNum(rs2.Fields("Hon").Value)
                                ' Hvis kreditering ...
                                If Wild Then
                                    TannskadeATrans = TannskadeATrans - BNum(rs2.Fields("Hon").Value)
                                End If
                            Case cls_HELFO.OpusNRefType15.MEvne
                                MEvne = MEvne + BNum(rs2.Fields("Hon").Value)
                                ' Hvis kreditering ...
                                If Wild Then
                                    MEvneTrans = MEvneTrans - BNum(rs2.Fields("Hon").Value)
                                End If
                            Case cls_HELFO.OpusNRefType15.ErklYrkesskade
                                ErklYrkesskade = ErklYrkesskade + BNum(rs2.Fields("Hon").Value)
                                ' Hvis kreditering ...
                                If Wild Then
                                    ErklYrkesskadeTrans = ErklYrkesskadeTrans - BNum(rs2.Fields("Hon").Value)
                                End If
                            Case cls_HELFO.OpusNRefType15.RøntgenLege
                                Röntgen = Röntgen + BNum(rs2.Fields("Hon").Value)
                                ' Hvis kreditering ...
                                If Wild Then
                                    RöntgenTrans = RöntgenTrans - BNum(rs2.Fields("Hon").Value)
                                End If
                            Case cls_HELFO.OpusNRefType15.Tanntap
                                Tanntap = Tanntap + BNum(rs2.Fields("Hon").Value)
                                ' Hvis kreditering ...
                                If Wild Then
                                    TanntapTrans = TanntapTrans - BNum(rs2.Fields("Hon").Value)
                                End If
                        End Select

                        ' Summer antall og beløp
                        If Not Wild Then
                            ' Every summed row counts here whatever its category. For example, a
                            ' Bitt line with RefusjonOrto 5 and Hon 400 plus a TUF line with Hon
                            ' 250 give GodkjentBelop 650 and GodkjentAntall 2.
                            GodkjentBelop = GodkjentBelop + BNum(rs2.Fields("Hon").Value)
                            GodkjentAntall = GodkjentAntall + 1
                        End If
                    End If
                    rs2.MoveNext()
                Loop
                ' Closing rs2 here and setting it to Nothing means LukkRecordset in feil gets
                ' Nothing for it if a later step fails.
                rs2.Close()
                rs2 = Nothing

                ' Looks up the payment number stored under the same ID as the invoice.
                Dim BetalingNo As String = BStr(sqlGet("SELECT [No] FROM Betaling WHERE ID = " & FaktID, 1, Nothing))

            End If

            ' Lets pending window messages run before the claim is built, so the UI keeps
            ' responding after the database work.
            System.Windows.Forms.Application.DoEvents()

            ' The claim is created with an empty first argument and the bankAccount value visible
            ' to this class. It has to exist before AddKrav adds the totals to it.
            BehandlerKrav.CreateBehandlerKrav("", bankAccount)
            ' CInt narrows the Long count. A count above the Integer range raises an overflow,
            ' which jumps to feil so that no handler is returned.
            BehandlerKrav.AddKrav(CInt(GodkjentAntall), GodkjentBelop, "NOK")

            ' The normal path returns here, so the cleanup at feil runs only after an error.
            Return BehandlerKrav

' Error exit. Clearing the error stops it from reaching the caller, so a failure shows up only as
' a Nothing return value.
feil:
            Call Err.Clear()
            ' Both recordsets are handed to LukkRecordset, because either one may still be open,
            ' closed or never opened, depending on where the error happened.
            LukkRecordset(rsFeil)
            LukkRecordset(rs2)
        End Function

#End Region
    End Class
End Namespace
