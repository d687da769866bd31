' Builds a collective claim for one invoice by reading its payment postings from the database,
' totalling their fee amounts, and handing a posting count and net sum to the caller's claim
' handler. The method first takes BID, RID and the treatment period from the Journal table. It
' then walks the TKassen postings linked to the invoice and sorts each Hon amount into a
' per-category running total, with a parallel total kept for electronic or EDIFACT insurance
' systems. Last, it reads the voucher number, initialises the handler and adds one claim line to
' it. BID, RID, FraDato, TilDato, bankAccount and Con are not declared here, so they are state set
' or read outside the method.
Imports System.Windows.Forms
Imports Microsoft.VisualBasic
Imports Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1
Imports OPUS.GardaRio
Imports OPUS.UI.General.MiscFunc
Imports ActiveReports

Namespace GalbemexLink
Partial Public Class cls_HELFO

    ''' <summary>
    ''' Returns the handler it was given after CreateBehandlerKrav and AddKrav have been called on
    ''' it, or Nothing if a runtime error jumps to ErrorHandler. With a FaktID of zero or below, all
    ''' database work is skipped and the handler still gets a claim with count 0 and amount 0.
    ''' </summary>
    Public Function SkrivNoSamleregning13(ByVal BehandlerKrav As Messages.BehandlerKrav.BehandlerKravHandler,
                                          ByVal FaktID As Long,
                                          ByVal InsuranceSystem As OpusNInsuranceSystem,
                                          ByVal PrintRpt As Boolean, Optional ByVal TOCnode As String = "",
                                          Optional ByVal EDI As Boolean = False) As Messages.BehandlerKrav.BehandlerKravHandler

        ' Each Double total below starts at zero on every call and sums the Hon field of one
        ' refund category. The EDI-suffixed and Elektr totals are second copies. Because
        ' InsuranceSystem is fixed for the call, each copy ends equal to its main total when its
        ' condition holds, and stays zero otherwise.
        Dim varHelOGrunnlagsbelop As Double
        Dim varHelOYrkesskadetrygdGrunnlagsbelop As Double
        Dim varHelOKrigspensjonsGrunnlagsbeløp As Double
        Dim varHelOPerioH3RefusjonEgenandeler As Double
        Dim varHelOPerioH4RefusjonEgenandeler As Double
        Dim varHelOPerioH5RefusjonEgenandeler As Double
        Dim varHelOGOttespillRefusjon As Double
        Dim varHelOKreftutgifterRefusjon As Double
        Dim varHelOBittF1OkklusjonsGrunnlag As Double
        Dim varHelOBittF2TilleggsbehandlingRefusjon As Double
        Dim varHelOBittF3GrunnbehandlingReglerebehandling As Double
        Dim varHelOBittF4kontrollundersokelseTilleggsbehandlingRefusjon As Double
        Dim varHelOBittF5kontrollundersokelseReglerebehandlingRefusjon As Double
        Dim varHelOPerioH14RefusjonEgenandeler As Double
        Dim varHelOTUFGrunnlagsbelop As Double
        Dim varHelOLKGGrunnlagsbelop As Double
        Dim varHelOAttrisjonsbehandling As Double
        Dim varHelOHypoterapiRefusjon As Double
        Dim varHelOAllergiRefusjon As Double
        Dim varHelOTannskadeBehandlingTRKF As Double
        Dim varHelOTannskadebehandlingRefusjon As Double
        Dim varHelOMEvneArbeid As Double
        Dim varHelOErklaeringYrkesskade As Double
        Dim varHelORøntgenLege As Double
        Dim varHelOULøpendeU75år As Double
        Dim varHelOElektrU12MT As Double
        Dim varHelOElektrU12Yrkesskade As Double
        Dim varHelOElektrU1Krigspensjon As Double
        Dim varHelOPerioH1EDIRefusjonEgenandeler As Double
        Dim varHelOPerioH2RefusjonEgenandeler As Double
        Dim varHelOPerioH3EDIRefusjonEgenandeler As Double
        Dim varHelOGOttespillRefusjonEDI As Double
        Dim varHelOKreftutgifterRefusjonEDI As Double
        Dim varHelOBittElektrU12OkklusjonEDI As Double
        Dim varHelOBittU12TilleggsbehandlingEDI As Double
        Dim varHelOBittU12GrunnbehandlingEDI As Double
        Dim varHelOBittU12KontrollTilleggsbehandlingEDI As Double
        Dim varHelOBittU12KontrollGrunnbehandlingEDI As Double
        Dim varHelOPerioHBittFortTRefusjonsEgenandelerEDI As Double
        Dim varHelOElektrU20TUF As Double
        Dim varHelOElektrU20LKG As Double
        Dim varHelOAttrisjonsbehandlingEDI As Double
        Dim varHelOHypoterapiRefusjonEDI As Double
        Dim varHelOAllergiRefusjonEDI As Double
        Dim varHelOTannskadeBehandlingTRKFEDI As Double
        Dim varHelOTannskadebehandlingRefusjonEDI As Double
        Dim varHelOMEvneArbeidEDI As Double
        Dim varHelOErklaeringYrkesskadeEDI As Double
        Dim varHelORøntgenLegeEDI As Double
        Dim varHelOULøpendeU75årEDI As Double
        Dim varHelOPerioH15RefFrikortRefusjon As Double
        Dim varHelOPerioH35EDIFrikortRefusjon As Double
        ' Number of postings not rolled back; it is incremented only in the Not EDI branch, so it
        ' stays 0 when EDI is True.
        Dim varHelORefusjonsposteringer As Long
        ' Sum of Hon over the same postings as the count; this and the count are the only totals
        ' passed to AddKrav.
        Dim varHelONettobeløp As Double
        ' Rs serves two queries in turn and Rs2 only the date range; after a failure both are
        ' closed in ErrorHandler.
        Dim Rs As New ADODB.Recordset
        Dim Rs2 As New ADODB.Recordset

        ' Any runtime error from here on jumps to ErrorHandler with no Resume, so work on the
        ' invoice stops at the first failure.
        On Error GoTo ErrorHandler

        If FaktID > 0 Then
          
            Dim VoucherNo As String = ""


            'Henter BID og RID
            Rs.Open("SELECT BID, RID, Dato FROM Journal WHERE Kode = 22000 AND FaktID = " & FaktID, Me.Con, 3, 3)
            ' The Kode 22000 row for this FaktID supplies BID and RID; when no such row exists,
            ' pubWID and pubCID are used instead and no date range is read.
            If Not Rs.EOF Then

                BID = BNum(Rs.Fields("BID").Value)
                RID = BNum(Rs.Fields("RID").Value)

                'Henter første og siste dag som det kreves for
                Rs2.Open("SELECT JLinje.Dato, JLinje.BehDato FROM Journal FaktLinje INNER JOIN " & _
                          "Journal JLinje ON FaktLinje.TVRID = JLinje.TVRID " & _
                          "WHERE (FaktLinje.FaktID = " & FaktID & ") ORDER BY JLinje.Dato, JLinje.BehDato", Me.Con, 3, 3)
                ' The self-join finds the Journal lines whose TVRID matches a line of this
                ' invoice, sorted by Dato and then BehDato, so the first and last rows bound the
                ' period.
                If Not Rs2.EOF Then

                    ' FraDato is the BehDato of the first row in Dato order, which need not be the
                    ' smallest BehDato. For example, rows (Dato 1 Mar, BehDato 5 Mar) and (Dato 2
                    ' Mar, BehDato 1 Mar) give FraDato 5 Mar and TilDato 1 Mar. A value that is
                    ' not a date leaves the field Nothing.
                    If IsDate(Rs2.Fields("BehDato").Value) Then FraDato = Rs2.Fields("BehDato").Value Else FraDato = Nothing
                    ' Cursor type 3 in the Open call is the ADO static cursor, which supports
                    ' jumping to the last row here.
                    Rs2.MoveLast()
                    If IsDate(Rs2.Fields("BehDato").Value) Then TilDato = Rs2.Fields("BehDato").Value Else TilDato = Nothing

                    ' Rs2 is closed on both branches, so only Rs is still open when the postings
                    ' query is prepared.
                    Rs2.Close()

                Else

                    Dim Dato As String

                    Dato = Format(Rs.Fields("Dato").Value, "mmyy")

                    Rs2.Close()

                End If

            Else

                Dim Dato As String

                BID = pubWID
                RID = pubCID
                Dato = Format(Date.Today, "mmyy")

            End If


            'Henter posteringer som betal av faktura
            Rs.Close()
            ' On both branches Rs holds the open Kode 22000 lookup, so it is closed and replaced
            ' by a new Recordset before the postings query.
            Rs = New ADODB.Recordset
            ' Kode 22000 rows are left out here because they carry the invoice's BID and RID
            ' rather than a posting. Sorting by RegningType and RefusjonOrto groups postings of
            ' one category together; the totals are plain sums, so the order does not change them.
            Rs.Open("SELECT TKassen.RegningType, TKassen.PasFrikortDato, TKassen.RefusjonOrto, Journal.* " & _
                    " FROM TKassen LEFT JOIN Journal ON Journal.TVRID = TKassen.ID WHERE FaktID = " & FaktID & " AND Kode NOT IN (22000) ORDER BY RegningType, RefusjonOrto", Me.Con, 3, 3)

            While Not Rs.EOF

                ' A posting for which RolledBackRecord returns True adds to no total at all. For
                ' example, postings with Hon 500, 300 and 200, where the 300 one is rolled back
                ' and EDI is False, give a count of 2 and a net of 700.
                If RolledBackRecord(Rs.Fields("ID").Value, Nothing) = False Then

                    ' A RegningType that matches no Case adds to no category total but still
                    ' reaches the net sum and the count below.
                    Select Case Rs.Fields("Regningtype").Value

                        ' For these four types, a non-empty PasFrikortDato sends the fee to the
                        ' frikort total instead of the type's own total, so each such posting
                        ' lands in exactly one of the two.
                        Case OpusNRefType13.PerioA, _
                                OpusNRefType13.PerioB, _
                                OpusNRefType13.SAMK, _
                                OpusNRefType13.BittF

                            If BStr(Rs.Fields("PasFrikortDato").Value) <> "" Then

                                varHelOPerioH15RefFrikortRefusjon = varHelOPerioH15RefFrikortRefusjon + BNum(Rs.Fields("Hon").Value)
                                ' The EDIFACT copies in this branch grow only for
                                ' OpusNInsuranceSystem.EDIFact, while the main totals grow for
                                ' every insurance system.
                                If InsuranceSystem = OpusNInsuranceSystem.EDIFact Then varHelOPerioH35EDIFrikortRefusjon = varHelOPerioH35EDIFrikortRefusjon + BNum(Rs.Fields("Hon").Value)

                            Else

                                Select Case Rs.Fields("Regningtype").Value

                                    Case OpusNRefType13.PerioA
                                        varHelOPerioH3RefusjonEgenandeler = varHelOPerioH3RefusjonEgenandeler + BNum(Rs.Fields("Hon").Value)
                                        If InsuranceSystem = OpusNInsuranceSystem.EDIFact Then varHelOPerioH1EDIRefusjonEgenandeler = varHelOPerioH1EDIRefusjonEgenandeler + BNum(Rs.Fields("Hon").Value)

                                    Case OpusNRefType13.PerioB
                                        varHelOPerioH4RefusjonEgenandeler = varHelOPerioH4RefusjonEgenandeler + BNum(Rs.Fields("Hon").Value)
                                        If InsuranceSystem = OpusNInsuranceSystem.EDIFact Then varHelOPerioH2RefusjonEgenandeler = varHelOPerioH2RefusjonEgenandeler + BNum(Rs.Fields("Hon").Value)

                                    Case OpusNRefType13.SAMK
                                        varHelOPerioH5RefusjonEgenandeler = varHelOPerioH5RefusjonEgenandeler + BNum(Rs.Fields("Hon").Value)
                                        If InsuranceSystem = OpusNInsuranceSystem.EDIFact Then varHelOPerioH3EDIRefusjonEgenandeler = varHelOPerioH3EDIRefusjonEgenandeler + BNum(Rs.Fields("Hon").Value)

                                    Case OpusNRefType13.BittF
                                        varHelOPerioH14RefusjonEgenandeler = varHelOPerioH14RefusjonEgenandeler + BNum(Rs.Fields("Hon").Value)
                                        If InsuranceSystem = OpusNInsuranceSystem.EDIFact Then varHelOPerioHBittFortTRefusjonsEgenandelerEDI = varHelOPerioHBittFortTRefusjonsEgenandelerEDI + BNum(Rs.Fields("Hon").Value)

                                End Select
                            End If


                        Case OpusNRefType13.sMT
                            varHelOGrunnlagsbelop = varHelOGrunnlagsbelop + BNum(Rs.Fields("Hon").Value)
                            ' Unlike the other categories, sMT, YrkesSkade and Krigspensjon also
                            ' fill their copy for OpusNInsuranceSystem.Electronic, not only for
                            ' EDIFact.
                            If InsuranceSystem = OpusNInsuranceSystem.Electronic Or InsuranceSystem = OpusNInsuranceSystem.EDIFact Then varHelOElektrU12MT = varHelOElektrU12MT + BNum(Rs.Fields("Hon").Value)

                        Case OpusNRefType13.YrkesSkade
                            varHelOYrkesskadetrygdGrunnlagsbelop = varHelOYrkesskadetrygdGrunnlagsbelop + BNum(Rs.Fields("Hon").Value)
                            If InsuranceSystem = OpusNInsuranceSystem.Electronic Or InsuranceSystem = OpusNInsuranceSystem.EDIFact Then varHelOElektrU12Yrkesskade = varHelOElektrU12Yrkesskade + BNum(Rs.Fields("Hon").Value)

                        Case OpusNRefType13.Krigspensjon
                            varHelOKrigspensjonsGrunnlagsbeløp = varHelOKrigspensjonsGrunnlagsbeløp + BNum(Rs.Fields("Hon").Value)
                            If InsuranceSystem = OpusNInsuranceSystem.Electronic Or InsuranceSystem = OpusNInsuranceSystem.EDIFact Then varHelOElektrU1Krigspensjon = varHelOElektrU1Krigspensjon + BNum(Rs.Fields("Hon").Value)

                        Case OpusNRefType13.IB
                            varHelOGOttespillRefusjon = varHelOGOttespillRefusjon + BNum(Rs.Fields("Hon").Value)
                            If InsuranceSystem = OpusNInsuranceSystem.EDIFact Then varHelOGOttespillRefusjonEDI = varHelOGOttespillRefusjonEDI + BNum(Rs.Fields("Hon").Value)

                        Case OpusNRefType13.Kreft
                            varHelOKreftutgifterRefusjon = varHelOKreftutgifterRefusjon + BNum(Rs.Fields("Hon").Value)
                            If InsuranceSystem = OpusNInsuranceSystem.EDIFact Then varHelOKreftutgifterRefusjonEDI = varHelOKreftutgifterRefusjonEDI + BNum(Rs.Fields("Hon").Value)

                        Case OpusNRefType13.Bitt

                            ' Bitt postings are split again by RefusjonOrto into five totals; a
                            ' RefusjonOrto that matches none of the five constants adds to no Bitt
                            ' total, but the posting still counts toward the net below.
                            Select Case BNum(Rs.Fields("RefusjonOrto").Value)

                                Case OpusNRefTypeRefusjonsart.BITTOkkGRUnnlag
                                    varHelOBittF1OkklusjonsGrunnlag = varHelOBittF1OkklusjonsGrunnlag + BNum(Rs.Fields("Hon").Value)
                                    If InsuranceSystem = OpusNInsuranceSystem.EDIFact Then varHelOBittElektrU12OkklusjonEDI = varHelOBittElektrU12OkklusjonEDI + BNum(Rs.Fields("Hon").Value)

                                Case OpusNRefTypeRefusjonsart.BITTExtTT
                                    varHelOBittF2TilleggsbehandlingRefusjon = varHelOBittF2TilleggsbehandlingRefusjon + BNum(Rs.Fields("Hon").Value)
                                    If InsuranceSystem = OpusNInsuranceSystem.EDIFact Then varHelOBittU12TilleggsbehandlingEDI = varHelOBittU12TilleggsbehandlingEDI + BNum(Rs.Fields("Hon").Value)

                                Case OpusNRefTypeRefusjonsart.BITTRE
                                    varHelOBittF3GrunnbehandlingReglerebehandling = varHelOBittF3GrunnbehandlingReglerebehandling + BNum(Rs.Fields("Hon").Value)
                                    If InsuranceSystem = OpusNInsuranceSystem.EDIFact Then varHelOBittU12GrunnbehandlingEDI = varHelOBittU12GrunnbehandlingEDI + BNum(Rs.Fields("Hon").Value)

                                Case OpusNRefTypeRefusjonsart.BITTKonTT
                                    varHelOBittF4kontrollundersokelseTilleggsbehandlingRefusjon = varHelOBittF4kontrollundersokelseTilleggsbehandlingRefusjon + BNum(Rs.Fields("Hon").Value)
                                    If InsuranceSystem = OpusNInsuranceSystem.EDIFact Then varHelOBittU12KontrollTilleggsbehandlingEDI = varHelOBittU12KontrollTilleggsbehandlingEDI + BNum(Rs.Fields("Hon").Value)

                                Case OpusNRefTypeRefusjonsart.BITTKonRE
                                    varHelOBittF5kontrollundersokelseReglerebehandlingRefusjon = varHelOBittF5kontrollundersokelseReglerebehandlingRefusjon + BNum(Rs.Fields("Hon").Value)
                                    If InsuranceSystem = OpusNInsuranceSystem.EDIFact Then varHelOBittU12KontrollGrunnbehandlingEDI = varHelOBittU12KontrollGrunnbehandlingEDI + BNum(Rs.Fields("Hon").Value)

                            End Select

                        Case OpusNRefType13.TUF
                            varHelOTUFGrunnlagsbelop = varHelOTUFGrunnlagsbelop + BNum(Rs.Fields("Hon").Value)
                            If InsuranceSystem = OpusNInsuranceSystem.EDIFact Then varHelOElektrU20TUF = varHelOElektrU20TUF + BNum(Rs.Fields("Hon").Value)

                        Case OpusNRefType13.LKGSpalte
                            varHelOLKGGrunnlagsbelop = varHelOLKGGrunnlagsbelop + BNum(Rs.Fields("Hon").Value)
                            If InsuranceSystem = OpusNInsuranceSystem.EDIFact Then varHelOElektrU20LKG = varHelOElektrU20LKG + BNum(Rs.Fields("Hon").Value)

                        Case OpusNRefType13.TannskadeB
                            varHelOTannskadebehandlingRefusjon = varHelOTannskadebehandlingRefusjon + BNum(Rs.Fields("Hon").Value)
                            If InsuranceSystem = OpusNInsuranceSystem.EDIFact Then varHelOTannskadebehandlingRefusjonEDI = varHelOTannskadebehandlingRefusjonEDI + BNum(Rs.Fields("Hon").Value)

                        Case OpusNRefType13.Attrisjon
                            varHelOAttrisjonsbehandling = varHelOAttrisjonsbehandling + BNum(Rs.Fields("Hon").Value)
                            If InsuranceSystem = OpusNInsuranceSystem.EDIFact Then varHelOAttrisjonsbehandlingEDI = varHelOAttrisjonsbehandlingEDI + BNum(Rs.Fields("Hon").Value)

                        Case OpusNRefType13.Hypo
                            varHelOHypoterapiRefusjon = varHelOHypoterapiRefusjon + BNum(Rs.Fields("Hon").Value)
                            If InsuranceSystem = OpusNInsuranceSystem.EDIFact Then varHelOHypoterapiRefusjonEDI = varHelOHypoterapiRefusjonEDI + BNum(Rs.Fields("Hon").Value)

                        Case OpusNRefType13.Allergi
                            varHelOAllergiRefusjon = varHelOAllergiRefusjon + BNum(Rs.Fields("Hon").Value)
                            If InsuranceSystem = OpusNInsuranceSystem.EDIFact Then varHelOAllergiRefusjonEDI = varHelOAllergiRefusjonEDI + BNum(Rs.Fields("Hon").Value)

                        Case OpusNRefType13.TannskadeA
                            varHelOTannskadeBehandlingTRKF = varHelOTannskadeBehandlingTRKF + BNum(Rs.Fields("Hon").Value)
                            If InsuranceSystem = OpusNInsuranceSystem.EDIFact Then varHelOTannskadeBehandlingTRKFEDI = varHelOTannskadeBehandlingTRKFEDI + BNum(Rs.Fields("Hon").Value)

                        Case OpusNRefType13.MEvne
                            varHelOMEvneArbeid = varHelOMEvneArbeid + BNum(Rs.Fields("Hon").Value)
                            If InsuranceSystem = OpusNInsuranceSystem.EDIFact Then varHelOMEvneArbeidEDI = varHelOMEvneArbeidEDI + BNum(Rs.Fields("Hon").Value)

                        Case OpusNRefType13.ErklYrkesskade
                            varHelOErklaeringYrkesskade = varHelOErklaeringYrkesskade + BNum(Rs.Fields("Hon").Value)
                            If InsuranceSystem = OpusNInsuranceSystem.EDIFact Then varHelOErklaeringYrkesskadeEDI = varHelOErklaeringYrkesskadeEDI + BNum(Rs.Fields("Hon").Value)

                        Case OpusNRefType13.RøntgenLege
                            varHelORøntgenLege = varHelORøntgenLege + BNum(Rs.Fields("Hon").Value)
                            If InsuranceSystem = OpusNInsuranceSystem.EDIFact Then varHelORøntgenLegeEDI = varHelORøntgenLegeEDI + BNum(Rs.Fields("Hon").Value)

                        Case OpusNRefType13.US75år
                            varHelOULøpendeU75år = varHelOULøpendeU75år + BNum(Rs.Fields("Hon").Value)
                            If InsuranceSystem = OpusNInsuranceSystem.EDIFact Then varHelOULøpendeU75årEDI = varHelOULøpendeU75årEDI + BNum(Rs.Fields("Hon").Value)

                    End Select

                    ' The EDI parameter, not InsuranceSystem, decides whether postings reach the
                    ' claim. With EDI True the loop still fills the category totals, but AddKrav
                    ' receives a count and net of 0.
                    If Not EDI Then
                        varHelONettobeløp = varHelONettobeløp + BNum(Rs.Fields("Hon").Value)
                        varHelORefusjonsposteringer = varHelORefusjonsposteringer + 1
                    End If


                End If

                ' MoveNext also runs for rolled-back postings; without it the loop would stay on
                ' the same row forever.
                Rs.MoveNext()
            End While

            ' Rs is closed and released once the postings are summed, before the voucher lookup
            ' runs on its own query.
            Rs.Close()
            Rs = Nothing
            VoucherNo = BStr(sqlGet("SELECT [No] FROM Betaling WHERE ID = " & FaktID, True, Nothing))
        
        End If

        ' DoEvents lets the Windows Forms message queue run after the database loop and before the
        ' claim is built.
        Application.DoEvents()

        ' The handler is initialised with an empty first argument, the bankAccount value and the
        ' product name and version reported by Application for the running program.
        BehandlerKrav.CreateBehandlerKrav("", bankAccount, Application.ProductName.ToString, Application.ProductVersion.ToString)
        ' One claim line is added with the posting count, the net sum and the currency NOK. Both
        ' numbers are 0 when FaktID is zero or below or when EDI is True.
        BehandlerKrav.AddKrav(varHelORefusjonsposteringer, varHelONettobeløp, "NOK")

        ' The normal path returns here, so the cleanup below runs only after an error.
        Return BehandlerKrav

' Reached only through the On Error jump. Both recordsets are closed via LukkRecordset, and Err is
' cleared so the caller sees no pending error state. The function then ends without a Return, so
' the caller receives Nothing instead of the handler.
ErrorHandler:
        LukkRecordset(Rs)
        LukkRecordset(Rs2)
        Err.Clear()

    End Function

End Class

End Namespace
