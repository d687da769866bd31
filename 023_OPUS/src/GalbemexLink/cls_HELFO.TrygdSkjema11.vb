' Builds one individual bill in a BehandlerKrav message from a TKassen settlement and its Journal
' lines, starting from the ID of one journal row. The journal row leads to the settlement ID
' (TVRID) and the latest treatment date. A credit request adds only the bill target and returns at
' once. Otherwise the code adds the patient, works out an amount set per journal line, sums the
' totals, and then writes the treatment, an optional diagnosis, the rate lines and the teeth.
' StepOut calls close each nested level. Any exception turns the result into Nothing, and a
' Finally block closes all three recordsets.
Namespace GalbemexLink
Partial Public Class cls_HELFO

    ''' <summary>
    ''' Returns the handler it was given, with entries added, or Nothing if any exception is raised.
    ''' When jrID is 0 or less, or no TKassen row matches, the handler comes back unchanged.
    ''' InsuranceSystem only decides how jaw and tooth entries are written: IS2011 adds jaw regions,
    ''' and every other value writes only numbered teeth.
    ''' </summary>
    Public Function SkrivNoTrygdSkjema11(ByVal BehandlerKrav As Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.BehandlerKrav.BehandlerKravHandler, ByVal jrID As Integer, ByVal PrintRpt As Boolean, ByVal InsuranceSystem As OpusNInsuranceSystem, Optional ByVal bForce As Boolean = False, Optional ByVal _kredit As Boolean = False) As Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.BehandlerKrav.BehandlerKravHandler
        Dim SQLS As String
        Dim TVRID As Long
        Dim Rs1 As ADODB.Recordset
        Dim Rs2 As ADODB.Recordset
        Dim rsPat As ADODB.Recordset
        Dim FKHonorar As Decimal
        Dim RefHonorar As Decimal
        Dim Periode(30) As String               'Periode 1 = start-dato 2=slutt-dato
        Dim Takst(30) As String
        Dim Flate(30) As String
        ' The per-rate arrays start with indexes 0 to 30 and are indexed by the line counter,
        ' which starts at 1. The TUFKjort branch grows FradragPerTakst and RefBelTakst with ReDim
        ' Preserve once a claim has more lines than that.
        Dim FradragPerTakst(30) As String       'Fradrag per takst
        Dim RefBelTakst(30) As String           'Refusjon per takst
        Dim TannTakst(30) As String
        Dim AntallPerTakst(30) As String
        Dim TXT31 As String
        Dim Txt14 As String
        Dim Txt15 As String
        Dim arrTann As New ArrayList
        Dim arrTakst As New ArrayList
        Dim arrTmp As New ArrayList
        Dim SvarHPR As String                   'Hprnummeret til behandleren
        Dim ErOrtoAvtale As Boolean             'Pasienten har orto-avtale med Helfo
        Dim OrtoRefund As Short                 'Orto-refusjon (4=25%, 5=50%)
        Dim ModType As String
        Dim ModText As String                   'Moderasjonstekst til xml

        'HELFO
        Dim SvarDirekteOppgjor As Boolean       'Henvendelsen gjelder direkte oppgjør - Ja/Nei
        Dim VerdiFradrag As Double
        Dim Info() As String

        Dim SvarBehandling As String

        Dim SvarDelOppgjorNr As String

        Dim Rettighet As Boolean
        Dim Utbetaling As Boolean
        ' Sum of column 5 of every line. After the loop it is added to TotalRefusjon only for a
        ' BittF claim with RefusjonOrto 100.
        Dim VerdiGiro As Decimal
        Dim Refusjon As Integer                 'Type refusjon

        Dim DiagnoseKode As String

        Dim InnsetTkassenDato As Boolean
        Dim TempPatientGender As String             'Kjønnskode på pasienten
        Dim TempPatientBirthDate As Date
        Dim TempPatientIDType As String
        Dim TempPatientID As String
        Dim TempDato As String
        Dim TempBehdato As String
        Dim RegType As OpusNRefType09
        Dim Faktor As Integer
        ' Total sent with the treatment target. Each line adds its column 6 for a refund rate
        ' type, or its column 5 otherwise, plus its column 7 when ErYrkesskade is set.
        Dim TotalRefusjon As Double
        Dim BehFormKode As String
        Dim BehFormTekst As String
        ' Set when any PerioB line carries rate code 1 to 4. It is the one condition under which a
        ' PerioB claim keeps RefHonorar after the loop.
        Dim AttestPerio As Boolean
        Dim RefBelTakstPerio(30) As String
        ' Set from the settlement's PasFrikortDato further down. It changes which column feeds
        ' several amounts, the totals and the rate lines.
        Dim ErYrkesskade As Boolean
        Dim HonorarTekst As String
        Dim TVRIDTekst As String

        ' On any exception the Catch replaces the handler with Nothing. The Finally block still
        ' closes the recordsets on every path, including the early return for credit.
        Try
            If jrID > 0 Then

                Rs2 = New ADODB.Recordset
                ' Joins the given journal row to its settlement to get the settlement ID and the
                ' registration date. If no row matches, TVRID stays 0 and the later queries find
                ' nothing.
                SQLS = "SELECT TKassen.*, Journal.BID, Journal.RID, Journal.Dato, Journal.BehDato " & _
                    "FROM TKassen LEFT JOIN Journal ON TKassen.ID = Journal.TVRID " & _
                    "WHERE Journal.ID = " & jrID

                Rs2.Open(SQLS, Con, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
                If Not Rs2.EOF Then
                    TVRID = CLng(BNum(Rs2.Fields("ID").Value))
                    ' TempDato is kept only as the fallback when no journal line of the settlement
                    ' has a BehDato.
                    TempDato = EDIDato(Rs2.Fields("Dato").Value)
                End If


                'hvis det er gjort foreløpige endringer så vis den nyeste
                LukkRecordset(Rs2)
                Rs2 = New ADODB.Recordset
                ' An aggregate query always returns one row, so EOF is not the empty case here. A
                ' NULL maximum means none of the settlement's lines has a BehDato, and the
                ' registration date is used instead.
                SQLS = "SELECT MAX(BehDato) AS Behdato FROM Journal " & _
                    "WHERE (TVRID = " & TVRID & ")"

                Rs2.Open(SQLS, Con, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
                If Not Rs2.EOF Then
                    If Not IsDBNull(Rs2.Fields("BehDato").Value) Then
                        TempBehdato = CStr(Rs2.Fields("BehDato").Value)
                    Else
                        TempBehdato = TempDato
                    End If
                End If

                Rs1 = New ADODB.Recordset
                ' Rs1 stays open to the end of the method, because Sykdomslistepunkt, HPR,
                ' PasICD10 and ID are still read from it after the journal loop.
                SQLS = "Select * From TKassen Where ID=" & TVRID
                Rs1.Open(SQLS, Con, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
                If Not Rs1.EOF Then
                    ' Credit path: adds a bill target keyed by KredittGuid with the latest
                    ' treatment date and steps out of it. It then returns at once, so no patient,
                    ' treatment, rate or tooth data is written for a credit.
                    If _kredit Then
                        BehandlerKrav.AddEnkeltregningTarget(mod_Misc.CheckGuid(CStr(Rs1.Fields("KredittGuid").Value)), CBool(mod_Misc.BBoolToStr(_kredit)), CStr(Rs1.Fields("ID").Value), CDate(TempBehdato))
                        BehandlerKrav.StepOut()
                        Return BehandlerKrav
                    Else
                        ' Normal bill target, keyed by RegningGuid. Unlike the credit path, it is
                        ' left open here and closed by one of the two StepOut calls at the very
                        ' end.
                        BehandlerKrav.AddEnkeltregningTarget(mod_Misc.CheckGuid(CStr(Rs1.Fields("RegningGuid").Value)), CBool(mod_Misc.BBoolToStr(_kredit)), CStr(Rs1.Fields("ID").Value), CDate(TempBehdato))

                        rsPat = New ADODB.Recordset
                        ' If the settlement's PID matches no patient, a fixed placeholder patient
                        ' is added instead. The StepOut after this block closes the patient level
                        ' in both branches.
                        rsPat.Open("Select * From Patient Where ActorID=" & Rs1.Fields("PID").Value, Con, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
                        If Not rsPat.EOF Then
                            If rsPat.Fields("OrthoRecord").Value = True Then
                                ErOrtoAvtale = True
                                OrtoRefund = BNum(rsPat.Fields("OrthoRefund").Value)                       'Returnerer orto-refusjon (4=25%, 5=50%)
                            End If

                            TempPatientGender = CStr(BNum(rsPat.Fields("Sex").Value))
                            ' A Sex value that converts to 0 is sent as gender code 9. The string
                            ' is compared with a number through implicit conversion, so "0"
                            ' matches.
                            If TempPatientGender = 0 Then
                                TempPatientGender = 9
                            End If
                            ' A patient with HasDNumber set gets ID type DNR, built by
                            ' BuildDNumber from the birth date plus the personal number. Any other
                            ' patient gets type FNR, made of the birth date as ddMMyy plus the
                            ' personal number; for example 1 May 1990 and "12345" give
                            ' "01059012345". A personal number that is not 5 characters long keeps
                            ' the type but sends an empty ID. An invalid birth date clears the
                            ' type, the ID and the birth date.
                            If rsPat.Fields("HasDNumber").Value <> 0 Then
                                If IsDate(rsPat.Fields("BirthDate").Value) Then
                                    TempPatientBirthDate = EDIDato(rsPat.Fields("BirthDate").Value)
                                    If Len(BStr(rsPat.Fields("PersonalNo").Value)) = 5 Then
                                        TempPatientIDType = "DNR"
                                        TempPatientID = BuildDNumber(rsPat.Fields("BirthDate").Value) & BStr(rsPat.Fields("PersonalNo").Value)
                                    Else
                                        TempPatientIDType = "DNR"
                                        TempPatientID = vbNullString
                                    End If
                                Else
                                    TempPatientBirthDate = Nothing
                                    TempPatientIDType = vbNullString
                                    TempPatientID = vbNullString
                                End If
                            Else
                                If IsDate(rsPat.Fields("BirthDate").Value) Then
                                    TempPatientBirthDate = EDIDato(rsPat.Fields("BirthDate").Value)
                                    If Len(BStr(rsPat.Fields("PersonalNo").Value)) = 5 Then
                                        TempPatientIDType = "FNR"
                                        TempPatientID = Format(rsPat.Fields("BirthDate").Value, "ddMMyy") & BStr(rsPat.Fields("PersonalNo").Value)
                                    Else
                                        TempPatientIDType = "FNR"
                                        TempPatientID = vbNullString
                                    End If
                                Else
                                    TempPatientBirthDate = Nothing
                                    TempPatientIDType = vbNullString
                                    TempPatientID = vbNullString
                                End If
                            End If

                            BehandlerKrav.AddPatientTarget(BStr(rsPat.Fields("LastName").Value), Nothing, BStr(rsPat.Fields("FirstName").Value), TempPatientGender, "NO", TempPatientID, TempPatientIDType, "8116", TempPatientBirthDate, "1")
                        Else
                            BehandlerKrav.AddPatientTarget("family", "middle", "given", "0", "NO", "00000000000", "XXX", "8116", DateTime.Parse("1990-05-01"), "1")
                        End If
                        BehandlerKrav.StepOut()

                        ' Regningtype 5 gives "K", 4 gives "Y", and any other value leaves TXT31
                        ' empty. A valid PasFrikortDato then overrides either of them with "F".
                        ' TXT31 becomes the first argument of the treatment target.
                        If Rs1.Fields("Regningtype").Value = 5 Then
                            TXT31 = "K"
                        ElseIf Rs1.Fields("Regningtype").Value = 4 Then
                            TXT31 = "Y"
                        End If
                        If IsDate(Rs1.Fields("PasFrikortDato").Value) Then TXT31 = "F" 'Frikort

                        ' The discount type and text are set only for a patient with an ortho
                        ' agreement whose refund code is 4 or 5. For everyone else they stay
                        ' Nothing.
                        If ErOrtoAvtale AndAlso (OrtoRefund = 4 Or OrtoRefund = 5) Then ' Sjekker om behandligen er omfattet av ortoavtalen.
                            ModType = "S"
                            ModText = "Søskenmoderasjon"
                        End If

                        If Not IsDBNull(Rs1.Fields("BehForm").Value) Then
                            BehFormKode = Trim(BStr(Rs1.Fields("BehForm").Value))
                            BehFormTekst = GetBehFormTekstFraKode(BehFormKode)
                        End If


                        ' Reads the same journal and settlement join again, this time for the
                        ' claim-level fields that drive the line loop. TVRID comes from the same
                        ' join, so its value does not change.
                        LukkRecordset(Rs2)
                        Rs2 = New ADODB.Recordset
                        SQLS = "SELECT TKassen.*, Journal.BID, Journal.RID, Journal.Dato " & _
                            "FROM TKassen LEFT JOIN Journal ON TKassen.ID = Journal.TVRID " & _
                            "WHERE Journal.ID = " & jrID

                        Rs2.Open(SQLS, Con, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
                        If Not Rs2.EOF Then
                            TVRID = CLng(BNum(Rs2.Fields("ID").Value))
                            TempDato = BStr(Rs2.Fields("Dato").Value)
                            TempDato = Format(TempDato, "Short Date")
                            DiagnoseKode = BStr(Rs2.Fields("PasDiagnose").Value)
                            DiagnoseKode = BStr(Rs2.Fields("PasICD10").Value)


                            InnsetTkassenDato = Rs2.Fields("NyPasient").Value
                            Txt14 = BStr(Rs2.Fields("PasForrigeTannlege").Value)

                            ' Any non-empty PasFrikortDato sets ErYrkesskade. That flag later adds
                            ' column 7 to the totals and makes rate lines use column 5.
                            If BStr(Rs2.Fields("PasFrikortDato").Value) <> vbNullString Then
                                ErYrkesskade = True
                            End If
                            Txt15 = BStr(Rs2.Fields("PasFrikortTrygdekontor").Value)

                            ' Direct settlement picks the FKHon column, and otherwise the FKHon1
                            ' column, in most of the per-line branches below.
                            SvarDirekteOppgjor = Rs2.Fields("DirekteOppgjor").Value

                            SvarBehandling = NoRefTypeLangTekst09(BNum(Rs2.Fields("Regningtype").Value))

                            Rettighet = Rs2.Fields("Rettighet").Value

                            ' Refusjon holds the claim-level RefusjonOrto and is only compared
                            ' with 100 for BittF. The per-line "Refusjon" field read inside the
                            ' loop is a different value.
                            RegType = BNum(Rs2.Fields("Regningtype").Value)
                            Refusjon = BNum(Rs2.Fields("RefusjonOrto").Value)
                            If RegType = cls_HELFO.OpusNRefType09.Bitt Then
                                SvarBehandling = SvarBehandling & " - " & SettRefProsent(BNum(Rs2.Fields("RefusjonOrto").Value)) & "%"
                            End If

                            Utbetaling = Rs2.Fields("DirekteGiro").Value

                            SvarHPR = BStr(Rs2.Fields("HPR").Value)

                            ' The part-settlement number is kept only when it is positive;
                            ' otherwise it stays Nothing.
                            If BNum(Rs2.Fields("DelOppgjorNr").Value) > 0 Then
                                SvarDelOppgjorNr = BStr(Rs2.Fields("DelOppgjorNr").Value)
                            End If

                        End If


                    End If


                    ' Only the non-credit path reaches this point, because credit has already
                    ' returned. Journal lines with codes 32000, 32001 and 22400 are left out of
                    ' the rate lines and totals.
                    LukkRecordset(Rs2)
                    Rs2 = New ADODB.Recordset
                    SQLS = "SELECT * FROM Journal WHERE Journal.TVRID = " & TVRID & " AND Kode NOT IN (32000,32001,22400)"

                    Rs2.Open(SQLS, Con, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
                    FKHonorar = 0
                    RefHonorar = 0
                    ' Each line array holds: 0 the line number from 1, 1 the date, 4 the rate code
                    ' (TakstIDRef), 5 the amount summed into VerdiGiro, 6 the amount summed into
                    ' FKHonorar, 7 the amount summed into RefHonorar, and 8 the count. Indexes 2
                    ' and 3 are not set.
                    Dim TmpInfo(8) As String
                    Dim InfoTann(2) As String
                    Dim Tann As Integer
                    Dim TakstID As Long
                    Dim FlateID As Integer
                    TakstID = 1
                    ' RegType is overwritten for each line, so the claim's own type is kept here
                    ' and restored after the loop.
                    Dim RegTypeOppgj As OpusNRefType09 = RegType

                    Do While Not Rs2.EOF
                        ' A new array is needed for every line because arrTakst stores the
                        ' reference. Reusing a single array would leave every stored entry
                        ' pointing at the last line's values.
                        TmpInfo = New String(10) {}
                        If BNum(Rs2.Fields("Refusjon").Value) >= 75 Then
                            Faktor = Rs2.Fields("Refusjon").Value - 75
                            ' A line with Refusjon 75 or more is worked out as TUFKjort; the next
                            ' line and the totals after the loop use the claim's type again.
                            ' Faktor is the excess over 75, e.g. 80 gives 5.
                            RegType = OpusNRefType09.TUFKjort 'Tufkjort
                        Else
                            RegType = RegTypeOppgj
                        End If

                        TmpInfo(0) = CStr(TakstID)

                        'Setter 'Sluttdatoen' på Start behandlingsoppgjøret lik BehDato i Journalen.
                        If Not IsDBNull(Rs2.Fields("BehDato").Value) Then
                            TmpInfo(1) = Format(BStr(Rs2.Fields("BehDato").Value), "Short Date")
                        Else
                            TmpInfo(1) = Format(BStr(Rs2.Fields("Dato").Value), "Short Date")
                        End If


                        ' A positive tooth number adds each surface entry from Flater whose first
                        ' value is positive, stored as the surface index followed by its three
                        ' values. Without a tooth but with a Jaw value, IS2011 adds only the
                        ' Region entries marked "J", with index 0. InfoTann is recreated each time
                        ' for the same reason as TmpInfo.
                        If BNum(Rs2.Fields("Tann").Value) > 0 Then
                            arrTmp = Flater(Rs2.Fields("Tann").Value, Rs2.Fields("FL1").Value, Rs2.Fields("FL2").Value, Rs2.Fields("FL3").Value, Rs2.Fields("FL4").Value, Rs2.Fields("FL5").Value, 0, 0)
                            For FlateID = 0 To arrTmp.Count - 1
                                Info = arrTmp(FlateID)
                                If CDbl(Info(0)) > 0 Then
                                    InfoTann = New String(3) {}
                                    InfoTann(0) = CStr(FlateID)
                                    InfoTann(1) = Info(0)
                                    InfoTann(2) = Info(1)
                                    InfoTann(3) = Info(2)
                                    arrTann.Add(InfoTann)
                                End If
                            Next
                        ElseIf Not IsDBNull(Rs2.Fields("Jaw").Value) Then 'Sjekker statusen på Jaw feltet og avgjør om et tenn eller helkjeve er tiltenkt.
                            Select Case InsuranceSystem
                                Case OpusNInsuranceSystem.IS2011

                                    Tann = CInt(BNum(Rs2.Fields("Jaw").Value))
                                    If IsNumeric(Tann) Then
                                        arrTmp = Region(Tann)
                                        For FlateID = 0 To arrTmp.Count - 1
                                            Info = arrTmp(FlateID)
                                            If Info(2) = "J" Then
                                                InfoTann = New String(3) {}
                                                InfoTann(0) = CStr(0)
                                                InfoTann(1) = Info(0)
                                                InfoTann(2) = Info(1)
                                                InfoTann(3) = Info(2)
                                                arrTann.Add(InfoTann)
                                            End If
                                        Next
                                    End If
                            End Select
                        End If

                        TmpInfo(4) = BStr(Rs2.Fields("TakstIDRef").Value)

                        ' AttestPerio is set only for PerioB lines. In the amount rules below,
                        ' PerioB lines with a rate code other than 1 to 4 never get column 7
                        ' written.
                        If RegType = OpusNRefType09.PerioB Then
                            Select Case TmpInfo(4)
                                Case "1", "2", "3", "4"
                                    AttestPerio = True
                            End Select
                        End If

                        ' The count comes from CodeX only when RateUsesNoOf accepts the code and
                        ' CodeX is above 1; otherwise it is 1. The rate-line loop later divides by
                        ' this count to send a unit amount.
                        If RateUsesNoOf(BNum(Rs2.Fields("Kode").Value)) And BNum(Rs2.Fields("CodeX").Value) > 1 Then
                            TmpInfo(8) = Rs2.Fields("CodeX").Value
                        Else
                            TmpInfo(8) = 1
                        End If

                        ' Bitt, and BittF with claim refund 100, set only column 5, from FKHon or
                        ' FKHon1. Other BittF claims take column 5 from FKHon2 and pick column 6
                        ' from FKHon, RefHon or FKHon1. For example, with ErYrkesskade set and
                        ' direct settlement, a Ref50 line with FKHon2 600, RefHon 500 and count 2
                        ' gets 500 * 2 / 2 = 500.
                        If RegType = OpusNRefType09.Bitt Then
                            If SvarDirekteOppgjor Then
                                TmpInfo(5) = CStr(BNum(Rs2.Fields("FKHon").Value))
                            Else
                                TmpInfo(5) = CStr(BNum(Rs2.Fields("FKHon1").Value))
                            End If


                        ElseIf RegType = OpusNRefType09.BittF And Refusjon = 100 Then
                            If SvarDirekteOppgjor Then
                                TmpInfo(5) = CStr(BNum(Rs2.Fields("FKHon").Value))
                            Else
                                TmpInfo(5) = CStr(BNum(Rs2.Fields("FKHon1").Value))
                            End If

                        ElseIf RegType = OpusNRefType09.BittF And Not Refusjon = 100 Then
                            TmpInfo(5) = CStr(BNum(Rs2.Fields("FKHon2").Value))
                            If SvarDirekteOppgjor Then
                                If ErYrkesskade Then
                                    If BNum(TmpInfo(5)) < BNum(Rs2.Fields("RefHon").Value) Then
                                        If Rs2.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
                                            TmpInfo(6) = CStr(BNum(Rs2.Fields("FKHon").Value))
                                        Else
                                            TmpInfo(6) = CStr(BNum(Rs2.Fields("FKHon").Value))
                                        End If
                                    Else
                                        If Rs2.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
                                            TmpInfo(6) = CStr(BNum(Rs2.Fields("RefHon").Value) * BNum(TmpInfo(8)) / 2)
                                        Else
                                            TmpInfo(6) = CStr(BNum(Rs2.Fields("RefHon").Value) * BNum(TmpInfo(8)))
                                        End If
                                    End If
                                Else
                                    TmpInfo(6) = CStr(BNum(Rs2.Fields("FKHon").Value))

                                End If
                            Else
                                TmpInfo(6) = CStr(BNum(Rs2.Fields("FKHon1").Value))

                            End If

                        Else
                            Select Case RegType
                                Case OpusNRefType09.TUFKjort
                                    If TakstID > UBound(FradragPerTakst) Then
                                        ReDim Preserve FradragPerTakst(CInt(TakstID))
                                        ReDim Preserve RefBelTakst(CInt(TakstID))
                                    End If
                                    If SvarDirekteOppgjor Then
                                        FradragPerTakst(TakstID) = CStr(BNum(Rs2.Fields("FKHon").Value))
                                        TmpInfo(5) = CStr(BNum(Rs2.Fields("FKHon").Value))
                                    Else
                                        FradragPerTakst(TakstID) = CStr(BNum(Rs2.Fields("FKHon1").Value))
                                        TmpInfo(5) = CStr(BNum(Rs2.Fields("FKHon1").Value))
                                    End If
                                    RefBelTakst(TakstID) = CStr(0)
                                    TmpInfo(6) = CStr(0)

                                ' For Ref50 lines, column 7 first gets the fractional part of
                                ' FKHon2; for example 123.40 minus Decimal.Round(123.40) = 123
                                ' gives 0.40. For PerioB this applies only to rate codes 1 to 4.
                                ' Column 5 is FKHon2 in both branches.
                                Case OpusNRefType09.Attrisjon, OpusNRefType09.PerioB, OpusNRefType09.PerioA, OpusNRefType09.SAMK, OpusNRefType09.Hypo, OpusNRefType09.Allergi, OpusNRefType09.TannskadeA, OpusNRefType09.MEvne, OpusNRefType09.RøntgenLege
                                    If Rs2.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then

                                        If RegType = OpusNRefType09.PerioB Then
                                            Select Case TmpInfo(4)
                                                Case "1", "2", "3", "4"
                                                    TmpInfo(7) = CStr(BNum(Rs2.Fields("FKHon2").Value) - Decimal.Round(CDec(BNum(Rs2.Fields("FKHon2").Value))))
                                            End Select
                                        Else
                                            TmpInfo(7) = CStr(BNum(Rs2.Fields("FKHon2").Value) - Decimal.Round(CDec(BNum(Rs2.Fields("FKHon2").Value))))
                                        End If

                                        TmpInfo(5) = CStr(BNum(Rs2.Fields("FKHon2").Value))
                                    Else
                                        TmpInfo(5) = CStr(BNum(Rs2.Fields("FKHon2").Value))
                                    End If


                                    ' Column 6 depends on direct settlement, ErYrkesskade, the
                                    ' line's refund rate and how column 5 compares with RefHon.
                                    ' Ref50 halves the amount times the count and rounds it with
                                    ' Decimal.Round's default to-even rule; for example, without
                                    ' direct settlement, RefHon 401 with count 1 gives 200.5,
                                    ' which becomes 200.
                                    If SvarDirekteOppgjor Then
                                        If ErYrkesskade Then
                                            If BNum(TmpInfo(5)) < BNum(Rs2.Fields("RefHon").Value) Then
                                                If Rs2.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
                                                    TmpInfo(6) = CStr(Decimal.Round(CDec(BNum(Rs2.Fields("RefBel").Value) * BNum(TmpInfo(8)) / 2)))
                                                Else
                                                    TmpInfo(6) = CStr(BNum(Rs2.Fields("FKHon2").Value) * BNum(TmpInfo(8)))
                                                End If
                                            Else
                                                If Rs2.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
                                                    TmpInfo(6) = CStr(Decimal.Round(CDec(BNum(Rs2.Fields("FKHon2").Value) * BNum(TmpInfo(8)) / 2)))
                                                Else
                                                    TmpInfo(6) = CStr(BNum(Rs2.Fields("FKHon2").Value) * BNum(TmpInfo(8)))
                                                End If
                                            End If
                                        Else
                                            If BNum(TmpInfo(5)) < BNum(Rs2.Fields("RefHon").Value) Then
                                                If Rs2.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
                                                    TmpInfo(6) = CStr(Decimal.Round(CDec(BNum(Rs2.Fields("RefHon").Value) * BNum(TmpInfo(8)) / 2)))
                                                Else
                                                    TmpInfo(6) = CStr(BNum(Rs2.Fields("FKHon").Value))
                                                End If
                                            Else
                                                If Rs2.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
                                                    TmpInfo(6) = CStr(Decimal.Round(CDec(BNum(Rs2.Fields("RefHon").Value) * BNum(TmpInfo(8)) / 2)))
                                                Else
                                                    TmpInfo(6) = CStr(BNum(Rs2.Fields("RefHon").Value) * BNum(TmpInfo(8)))
                                                End If

                                            End If
                                        End If

                                    Else
                                        If Rs2.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
                                            TmpInfo(6) = CStr(Decimal.Round(CDec(BNum(Rs2.Fields("RefHon").Value) * BNum(TmpInfo(8)) / 2)))
                                        Else
                                            If CDbl(TmpInfo(5)) < BNum(Rs2.Fields("RefHon").Value) Then
                                                TmpInfo(6) = CStr(BNum(Rs2.Fields("FKHon1").Value))
                                            Else
                                                TmpInfo(6) = CStr(BNum(Rs2.Fields("RefHon").Value) * BNum(TmpInfo(8)))
                                            End If

                                        End If
                                    End If

                                Case Else
                                    ' Any other type rounds FKHon2 to whole kroner for column 5
                                    ' and takes column 6 from FKHon or FKHon1.
                                    TmpInfo(5) = CStr(Decimal.Round(CDec(BNum(Rs2.Fields("FKHon2").Value))))
                                    If SvarDirekteOppgjor Then
                                        TmpInfo(6) = CStr(BNum(Rs2.Fields("FKHon").Value))
                                    Else
                                        TmpInfo(6) = CStr(BNum(Rs2.Fields("FKHon1").Value))
                                    End If

                            End Select

                        End If

                        ' These final rules set column 7 for every branch. When both amounts are
                        ' negative, column 7 is their difference; -100 and -80 give -20. When
                        ' column 5 is below column 6, column 6 is capped to column 5 and column 7
                        ' is 0; 200 and 350 give 200 and 0. Otherwise column 7 is the difference,
                        ' and for Ref50 each amount is rounded first; 300.6 and 150.3 give 301 -
                        ' 150 = 151.
                        If BNum(TmpInfo(5)) < 0 And BNum(TmpInfo(6)) < 0 Then
                            If RegType = OpusNRefType09.PerioB Then
                                Select Case TmpInfo(4)
                                    Case "1", "2", "3", "4"
                                        TmpInfo(7) = CStr(BNum(TmpInfo(5)) - BNum(TmpInfo(6)))
                                End Select
                            Else
                                TmpInfo(7) = CStr(BNum(TmpInfo(5)) - BNum(TmpInfo(6)))
                            End If
                        ElseIf BNum(TmpInfo(5)) < BNum(TmpInfo(6)) Then
                            TmpInfo(6) = CStr(BNum(TmpInfo(5)))
                            TmpInfo(7) = CStr(0)
                        Else
                            If Rs2.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then

                                If RegType = OpusNRefType09.PerioB Then
                                    Select Case TmpInfo(4)
                                        Case "1", "2", "3", "4"
                                            TmpInfo(7) = CStr(Decimal.Round(CDec(BNum(TmpInfo(5)))) - Decimal.Round(CDec(BNum(TmpInfo(6)))))

                                    End Select
                                Else
                                    TmpInfo(7) = CStr(Decimal.Round(CDec(BNum(TmpInfo(5)))) - Decimal.Round(CDec(BNum(TmpInfo(6)))))

                                End If
                            Else

                                If RegType = OpusNRefType09.PerioB Then
                                    Select Case TmpInfo(4)
                                        Case "1", "2", "3", "4"
                                            TmpInfo(7) = CStr(BNum(TmpInfo(5)) - BNum(TmpInfo(6)))
                                    End Select
                                Else
                                    TmpInfo(7) = CStr(BNum(TmpInfo(5)) - BNum(TmpInfo(6)))
                                End If
                            End If
                        End If

                        ' Rate code 424 overrides the line. For a refund rate type, column 5 is 0
                        ' and FKHon2 is split 80/20 into columns 6 and 7; FKHon2 1000 gives 800
                        ' and 200. Frikort types without ErYrkesskade send FKHon in column 5 and
                        ' empty strings in 6 and 7. All other types put FKHon or FKHon1 in column
                        ' 5 and zero in 6 and 7.
                        If TmpInfo(4) = "424" Then
                            If IsRefTakst09(RegType) Then
                                If IsFrikortRef09(RegType, "") Then
                                    If ErYrkesskade Then
                                        TmpInfo(5) = CStr(0)
                                        If SvarDirekteOppgjor = True Then
                                            TmpInfo(6) = CStr(BNum(Rs2.Fields("FKHon2").Value) / 100 * 80)
                                            If RegType = OpusNRefType09.PerioB Then
                                                Select Case TmpInfo(4)
                                                    Case "1", "2", "3", "4"
                                                        TmpInfo(7) = CStr(BNum(Rs2.Fields("FKHon2").Value) / 100 * 20)
                                                End Select
                                            Else
                                                TmpInfo(7) = CStr(BNum(Rs2.Fields("FKHon2").Value) / 100 * 20)

                                            End If
                                        Else
                                            TmpInfo(6) = CStr(BNum(Rs2.Fields("FKHon2").Value) / 100 * 80)
                                            TmpInfo(6) = CStr(BNum(Rs2.Fields("FKHon2").Value) / 100 * 80)
                                            If RegType = OpusNRefType09.PerioB Then
                                                Select Case TmpInfo(4)
                                                    Case "1", "2", "3", "4"
                                                        TmpInfo(7) = CStr(BNum(Rs2.Fields("FKHon2").Value) / 100 * 20)
                                                End Select
                                            Else
                                                TmpInfo(7) = CStr(BNum(Rs2.Fields("FKHon2").Value) / 100 * 20)

                                            End If
                                        End If
                                    Else
                                        TmpInfo(5) = CStr(0)
                                        TmpInfo(6) = CStr(BNum(Rs2.Fields("FKHon2").Value) / 100 * 80)
                                        If RegType = OpusNRefType09.PerioB Then
                                            Select Case TmpInfo(4)
                                                Case "1", "2", "3", "4"
                                                    TmpInfo(7) = CStr(BNum(Rs2.Fields("FKHon2").Value) / 100 * 20)
                                            End Select
                                        Else
                                            TmpInfo(7) = CStr(BNum(Rs2.Fields("FKHon2").Value) / 100 * 20)

                                        End If

                                    End If
                                Else
                                    TmpInfo(5) = CStr(0)
                                    TmpInfo(6) = CStr(BNum(Rs2.Fields("FKHon2").Value) / 100 * 80)
                                    If RegType = OpusNRefType09.PerioB Then
                                        Select Case TmpInfo(4)
                                            Case "1", "2", "3", "4"
                                                TmpInfo(7) = CStr(BNum(Rs2.Fields("FKHon2").Value) / 100 * 20)
                                        End Select
                                    Else
                                        TmpInfo(7) = CStr(BNum(Rs2.Fields("FKHon2").Value) / 100 * 20)
                                    End If
                                End If
                            ElseIf IsFrikortRef09(RegType, "") Then
                                If ErYrkesskade Then
                                    TmpInfo(6) = CStr(BNum(Rs2.Fields("FKHon2").Value) / 100 * 80)
                                    If RegType = OpusNRefType09.PerioB Then
                                        Select Case TmpInfo(4)
                                            Case "1", "2", "3", "4"
                                                TmpInfo(7) = CStr(BNum(Rs2.Fields("FKHon2").Value) / 100 * 20)
                                        End Select
                                    Else
                                        TmpInfo(7) = CStr(BNum(Rs2.Fields("FKHon2").Value) / 100 * 20)
                                    End If
                                Else
                                    TmpInfo(5) = CStr(BNum(Rs2.Fields("FKHon").Value))
                                    TmpInfo(6) = ""
                                    TmpInfo(7) = ""
                                End If
                            Else
                                If SvarDirekteOppgjor Then
                                    If RegType = OpusNRefType09.TUF OrElse RegType = OpusNRefType09.TUFKjort Then
                                        TmpInfo(6) = CStr(0)
                                        TmpInfo(5) = CStr(BNum(Rs2.Fields("FKHon").Value))
                                    Else
                                        TmpInfo(5) = CStr(BNum(Rs2.Fields("FKHon").Value))
                                        TmpInfo(6) = CStr(0)
                                    End If
                                Else
                                    If RegType = OpusNRefType09.TUF OrElse RegType = OpusNRefType09.TUFKjort Then
                                        TmpInfo(6) = CStr(0)
                                        TmpInfo(5) = CStr(BNum(Rs2.Fields("FKHon").Value))
                                    Else

                                        TmpInfo(5) = CStr(BNum(Rs2.Fields("FKHon1").Value))
                                        TmpInfo(6) = CStr(0)
                                    End If
                                End If
                                TmpInfo(7) = CStr(0)
                            End If
                        End If

                        ' For these two RegType values and the listed rate codes, column 6 is
                        ' always FKHon, whatever the rules above gave.
                        If RegType = 19 OrElse RegType = 20 Then
                            Select Case TmpInfo(4)
                                Case "201", "202", "203", "204", "210", "211", "212", "301", "302", "303", "304", "306"
                                    TmpInfo(6) = CStr(BNum(Rs2.Fields("FKHon").Value))
                            End Select
                        End If

                        ' The totals use the line's RegType. A line with Refusjon 75 or more
                        ' therefore counts as TUFKjort here, even when the claim type differs.
                        FKHonorar += BNum(TmpInfo(6))
                        RefHonorar += BNum(TmpInfo(7))
                        VerdiGiro += BNum(TmpInfo(5))

                        If IsRefTakst09(RegType) Then
                            TotalRefusjon += BNum(TmpInfo(6))
                        Else
                            TotalRefusjon += BNum(TmpInfo(5))
                        End If
                        If ErYrkesskade Then
                            TotalRefusjon += BNum(TmpInfo(7))
                        End If


                        arrTakst.Add(TmpInfo)
                        ' TakstID counts the lines from 1 during this loop. The rate-line loop
                        ' below reuses it as a 0-based index.
                        TakstID += 1
                        Rs2.MoveNext()
                    Loop
                    LukkRecordset(Rs2)
                    Rs2 = Nothing
                    ' Restores the claim type, since the last line may have switched RegType to
                    ' TUFKjort. Every rule from here on must see the claim's own type.
                    RegType = RegTypeOppgj


                    ' These rules use the claim's RegType. RefHonorar survives only for refund
                    ' rate types outside the listed group, or for PerioB when a line set
                    ' AttestPerio.
                    If Not IsRefTakst09(RegType) Then
                        If RegType = OpusNRefType09.PerioB Then
                            If Not AttestPerio Then
                                RefHonorar = 0
                            End If
                        Else
                            RefHonorar = 0
                        End If
                    End If

                    ' The listed types clear RefHonorar again, except PerioB when AttestPerio is
                    ' set. TannskadeB, ErklYrkesskade and all other types leave it as the earlier
                    ' rule set it.
                    Select Case RegType
                        Case OpusNRefType09.Attrisjon, OpusNRefType09.PerioB, OpusNRefType09.Hypo, OpusNRefType09.Allergi, OpusNRefType09.TannskadeA, OpusNRefType09.MEvne, OpusNRefType09.RøntgenLege
                            If RegType = OpusNRefType09.PerioB Then
                                If Not AttestPerio Then
                                    RefHonorar = 0
                                End If
                            Else
                                RefHonorar = 0
                            End If

                        Case OpusNRefType09.TannskadeB
                        Case OpusNRefType09.ErklYrkesskade
                    End Select

                    ' A BittF claim with refund 100 drops RefHonorar and adds the column 5 sum to
                    ' the total. For that claim type, the per-line rules set only column 5.
                    If RegType = OpusNRefType09.BittF AndAlso Refusjon = 100 Then
                        RefHonorar = 0
                        TotalRefusjon += VerdiGiro
                    End If

                    ' With ErYrkesskade, RefHonorar is folded into the honorar text and then set
                    ' to 0, so the treatment target receives 0 for it.
                    If ErYrkesskade Then
                        HonorarTekst = CStr(FKHonorar + RefHonorar)
                        RefHonorar = 0
                    Else
                        HonorarTekst = CStr(FKHonorar)
                    End If
                    TVRIDTekst = CStr(TVRID)

                    If RegType = OpusNRefType09.PerioB Then
                        If Not AttestPerio Then
                            RefHonorar = 0
                        End If
                    End If

                    ' RefHonorar and TotalRefusjon are the two NOK amounts of the treatment. The
                    ' bill target is still open at this point; the two StepOut calls at the end
                    ' are the only ones after this call.
                    BehandlerKrav.AddBehandlingTarget(TXT31, "1", Trim(BStr(Rs1.Fields("Sykdomslistepunkt").Value)), Nothing, vbNullString, Nothing, Nothing, Trim(BStr(Rs1.Fields("HPR").Value)), ModType, ModText, BehFormKode, BehFormTekst, RefHonorar, "NOK", TotalRefusjon, "NOK")


                    ' An ICD-10 code is sent with code system "7110". If AddDiagnose throws, the
                    ' user sees a message naming the settlement, and the bill is still built
                    ' without a diagnosis instead of falling into the outer Catch.
                    If BStr(Rs1.Fields("PasICD10").Value) <> vbNullString Then
                        Try
                            BehandlerKrav.AddDiagnose(BStr(Rs1.Fields("PasICD10").Value), "7110")
                        Catch ex As Exception
                            UI.General.UserMessage.ShowError("Oppgjør " & Rs1.Fields("ID").Value & If(rsPat.EOF, "", ", pas. " & rsPat.Fields("CustomerNo").Value & " " & rsPat.Fields("Displayedname").Value) & vbCrLf & _
                                                             "Feil i diagnose - vanligste feil er at kapittel er valgt som diagnose." & _
                                                             "Diagnose blir ikke skrevet til xml." & vbCrLf & ex.Message)
                            HasError = False
                        End Try

                    End If

                    ' A line with a non-zero column 6 is sent, otherwise one with a non-zero
                    ' column 5, and a line with neither is skipped. With a count above 1 the
                    ' amount is divided by the count; for example 600 with count 3 is sent as 200
                    ' with count 3. ErYrkesskade sends column 5 even when column 6 selected the
                    ' line.
                    For TakstID = 0 To arrTakst.Count - 1
                        TmpInfo = arrTakst(CInt(TakstID))

                        If BNum(TmpInfo(6)) <> 0 Then

                            If TmpInfo(8) > 1 Then
                                If ErYrkesskade Then
                                    BehandlerKrav.AddTakst(CDbl(TmpInfo(5)) / TmpInfo(8), "NOK", TmpInfo(4), TmpInfo(8))
                                Else
                                    BehandlerKrav.AddTakst(CDbl(TmpInfo(6)) / TmpInfo(8), "NOK", TmpInfo(4), TmpInfo(8))
                                End If
                            Else
                                If ErYrkesskade Then
                                    BehandlerKrav.AddTakst(CDbl(TmpInfo(5)), "NOK", TmpInfo(4), TmpInfo(8))
                                Else
                                    BehandlerKrav.AddTakst(CDbl(TmpInfo(6)), "NOK", TmpInfo(4), TmpInfo(8))
                                End If

                            End If
                        ElseIf BNum(TmpInfo(5)) <> 0 Then

                            If TmpInfo(8) > 1 Then
                                BehandlerKrav.AddTakst(CDbl(TmpInfo(5)) / TmpInfo(8), "NOK", TmpInfo(4), TmpInfo(8))
                            Else
                                BehandlerKrav.AddTakst(CDbl(TmpInfo(5)), "NOK", TmpInfo(4), TmpInfo(8))
                            End If
                        End If
                        VerdiFradrag = BNum(RefHonorar)

                    Next

                    ' When no line named a tooth or jaw, IS2011 adds the "J" entries of Region(0)
                    ' as a default. Other insurance systems send no teeth at all.
                    If arrTann.Count = 0 Then
                        Select Case InsuranceSystem
                            Case OpusNInsuranceSystem.IS2011

                                arrTmp = Region(0)
                                For TakstID = 0 To arrTmp.Count - 1
                                    Info = arrTmp(CInt(TakstID))
                                    If Info(2) = "J" Then
                                        InfoTann = New String(3) {}
                                        InfoTann(0) = CStr(0)
                                        InfoTann(1) = Info(0)
                                        InfoTann(2) = Info(1)
                                        InfoTann(3) = Info(2)
                                        arrTann.Add(InfoTann)
                                    End If
                                Next
                        End Select
                    End If

                    ' Under IS2011, a positive tooth number that is not a "J" entry is sent as the
                    ' number and surface joined, with the third value. Everything else is sent
                    ' with its first two values. Other systems send only entries with a positive
                    ' tooth number.
                    For TakstID = 0 To arrTann.Count - 1
                        Select Case InsuranceSystem
                            Case OpusNInsuranceSystem.IS2011
                                Info = arrTann(CInt(TakstID))
                                If CDbl(Info(1)) > 0 And Info(3) <> "J" Then

                                    BehandlerKrav.AddTann(Info(1) & Info(2), Info(3))
                                Else
                                    BehandlerKrav.AddTann(Info(1), Info(2))
                                End If
                            Case Else
                                Info = arrTann(CInt(TakstID))
                                If CDbl(Info(1)) > 0 Then
                                    BehandlerKrav.AddTann(Info(1) & Info(2), Info(3))
                                End If
                        End Select
                    Next
                    BehandlerKrav.StepOut()
                    BehandlerKrav.StepOut()

                End If
            End If

        Catch ex As Exception
            'Hvis vi feiler, returner nothing
            BehandlerKrav = Nothing
        Finally
            ' Each recordset is closed whatever path was taken. LukkRecordset skips any that were
            ' never created, such as rsPat on the credit return.
            LukkRecordset(Rs2)
            LukkRecordset(rsPat)
            LukkRecordset(Rs1)
        End Try

        Return BehandlerKrav

    End Function

    ''' <summary>
    ''' Closes a recordset only when it exists and is not already closed. This lets the Finally
    ''' block close all three without knowing how far the method got.
    ''' </summary>
    Private Sub LukkRecordset(ByVal rs As ADODB.Recordset)
        If rs IsNot Nothing AndAlso rs.State <> ADODB.ObjectStateEnum.adStateClosed Then rs.Close()
    End Sub

End Class
End Namespace
