Option Strict Off
Option Explicit On
Imports adodb
Imports ChilkatDotNet4
Imports System.Math
Imports NewEDI
Imports OPUS.UI.General
Imports PasientSentrisk

Namespace OPUS.Helfo
Partial Public Class cls_HELFO

    ''' <summary>
    ''' Builds the claim on the BehandlerKrav passed in and returns it. A jrID of 0 or less returns
    ''' it untouched, and any exception returns Nothing, so callers must check for Nothing before
    ''' using the result.
    ''' </summary>
    Public Function SkrivNoTrygdSkjema16(ByVal BehandlerKrav As BehandlerKravHandler, _
                                         ByVal jrID As Integer, _
                                         ByVal PrintRpt As Boolean, _
                                         ByVal InsuranceSystem As OpusNInsuranceSystem, _
                                         Optional ByVal bForce As Boolean = False, _
                                         Optional ByVal _kredit As Boolean = False)
        ' TKasseID is the TKassen row that the journal row jrID points to through Journal.TVRID.
        ' Every later query is keyed on it: the latest treatment date, the invoice row, the
        ' invoice's header fields and the journal lines that become claim lines.
        Dim TKasseID As Long
        ' Sum, SumH and SumE add up the fee (slot 5), refund (slot 6) and patient share (slot 7)
        ' of every claim line. Only SumE, after the invoice-type checks that follow the line loop,
        ' is passed to AddEnkeltregningSumKrav.
        Dim Sum As Decimal, SumH As Decimal, SumE As Decimal
        ' DirekteOppgjor chooses between FKHon (direct settlement) and FKHon1 in most fee and
        ' refund branches. FrieBehandlinger decides whether lines are sent with their fee or their
        ' refund, and how dTakst is built.
        Dim DirekteOppgjor As Boolean, FrieBehandlinger As Boolean
        Dim NyPasient As Boolean
        Dim Refusjonsberettiget As Boolean
        Dim DirekteGiro As Boolean
        Dim Behandlingstype As OpusNRefType15
        Dim Refusjons As OpusNRefusion
        Dim ManglerIDkort As Boolean
        Dim RefOrtoProfil As Boolean = False
        Dim FritakKode() As String = New String(30) {}
        Dim sATCKode() As String = New String(30) {}
        Dim Forskrivning() As String = New String(30) {}
        Dim AMBLegeNr() As String = New String(30) {}
        Dim FKHonFK() As String = New String(30) {}
        Dim RefHonFR() As String = New String(30) {}
        Dim tmpPrintRpt As Integer

        Dim j As Long
        Dim tD As String
        Dim strTilDato As String
        ' sparDato is the fallback for DentistBehDato. It is only set when the jrID journal row is
        ' found.
        Dim sparDato As String = Nothing
        Dim SQL As String
        Dim DiagnoseKode, konsultasjon As Integer
        '7110 General
        '7440 - oral rehabiltation
        '7820 Periodontics
        Dim PasNR As String
        Dim PasID As String
        Dim PasDato As Date
        Dim Kjonn As String
        Dim rs, rs1, rs2 As Recordset
        Dim RefTypeTekst As String = ""
        ' Takster gets one String(11) array per journal line, in query order, and the sending loop
        ' near the end reads them back. Tanngrupper gets four-element arrays: a position, then the
        ' three values from mod_Misc.Flater or mod_Misc.Region.
        Dim Takster As New ArrayList
        Dim Tanngrupper As New ArrayList
        Dim Flater As New ArrayList
        ' SKID, refOgsaSøsken, SøskenModerasjon, Refusjonstype and BehandlingsTekst stay Nothing
        ' unless their conditions are met. They are passed to AddBehandlingTarget as they stand.
        Dim SKID As String = Nothing
        Dim refOgsaSøsken As String = Nothing
        Dim SøskenModerasjon As String = Nothing
        Dim Refusjonstype As String = Nothing
        Dim BehandlingsTekst As String = Nothing
        ' dTakst is the claimed total passed as the third argument of AddEnkeltregningSumKrav.
        ' Assigning Nothing to a Double gives 0, so the per-line additions start from zero.
        Dim dTakst As Double = Nothing
        ' DentistBehDato is a String. A Date read from the database is turned into text here, and
        ' CDate turns it back into a Date when the Enkeltregning target is added.
        Dim DentistBehDato As String = Nothing
        Try
            If jrID > 0 Then
                rs = New adodb.Recordset
                ' The select list is TKassen.* plus four named Journal columns and no Journal.ID,
                ' so Fields("ID") below is TKassen.ID. The WHERE on Journal.ID keeps only an
                ' invoice that has this journal row.
                SQL = "SELECT TKassen.*, Journal.BID, Journal.RID, Journal.Dato, Journal.BehDato FROM TKassen LEFT JOIN Journal ON TKassen.ID = Journal.TVRID WHERE Journal.ID = " & jrID
                rs.Open(SQL, Con, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)
                If Not rs.EOF Then
                    ' If jrID has no journal row, TKasseID stays 0 and the later lookups run with
                    ' ID 0.
                    TKasseID = BNum(rs.Fields("ID").Value)
                    sparDato = EDIDato(rs.Fields("Dato").Value)
                End If

                ' rs is closed before the variable is reused, because every query in this method
                ' gets its own new Recordset.
                LukkRecordset(rs)
                rs = New Recordset
                ' Get greatest behdate for the invoice
                SQL = "SELECT MAX(BehDato) AS Behdato FROM Journal WHERE (TVRID = " & TKasseID & ")"
                rs.Open(SQL, Con, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)
                If Not rs.EOF Then
                    If Not IsDBNull(rs.Fields("BehDato").Value) Then
                        DentistBehDato = rs.Fields("BehDato").Value
                    Else
                        DentistBehDato = sparDato
                    End If
                End If

                rs1 = New Recordset
                SQL = "Select * From TKassen Where ID=" & TKasseID
                ' rs1 stays open until the Finally block. AddBehandlingTarget near the end still
                ' reads PasICD10, Sykdomslistepunkt and HPR from it, so closing it earlier would
                ' break that call.
                rs1.Open(SQL, Con, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)

                ' When no TKassen row has this ID, no target is added and BehandlerKrav is
                ' returned unchanged.
                If Not rs1.EOF Then
                    ' The credit path adds only the invoice target with KredittGuid and returns.
                    ' It sends no patient, treatment, tooth or rate lines.
                    If _kredit Then
                        '************************************
                        ' 1 Kreditgiro
                        '************************************
                        BehandlerKrav.AddEnkeltregningTarget( _
                           CheckGuid(rs1.Fields("KredittGuid").Value), _
                            CType(BBoolToStr(_kredit), Boolean), _
                            CStr(rs1.Fields("ID").Value), _
                             CDate(DentistBehDato), Nothing)
                        ' Targets and StepOut calls stay equal in number on every path: one and
                        ' one here, three and three on the invoice path.
                        BehandlerKrav.StepOut()

                        ' Returning from inside Try still runs the Finally block, so the
                        ' recordsets opened so far are closed on this path too.
                        Return BehandlerKrav
                    Else
                        '************************************
                        ' 2 Regning
                        '************************************
                        BehandlerKrav.AddEnkeltregningTarget( _
                           CheckGuid(rs1.Fields("RegningGuid").Value), _
                            CType(BBoolToStr(_kredit), Boolean), _
                            CStr(rs1.Fields("ID").Value), _
                             CDate(DentistBehDato), Nothing)
                    End If

                    rs2 = New Recordset
                    ' The patient row is the one whose ActorID equals the invoice's PID.
                    rs2.Open("Select * From Patient Where ActorID=" & rs1.Fields("PID").Value, Con, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
                    If Not rs2.EOF Then
                        If rs2.Fields("OrthoRecord").Value = True Then
                            RefOrtoProfil = True
                            ' OrthoRefund is converted implicitly into OpusNRefusion. It sets the
                            ' sibling-discount flags below only when it is Ref60 or Ref90.
                            Refusjons = BNum(rs2.Fields("OrthoRefund").Value)
                        End If
                        Kjonn = BNum(rs2.Fields("Sex").Value)
                        ' A sex value of 0 is sent as 9.
                        If Kjonn = 0 Then Kjonn = 9

                        ' An ID is built only from a five-character PersonalNo. Otherwise the
                        ' number type is kept and the ID is Nothing. Without a valid birth date,
                        ' date, type and ID are all Nothing.
                        If rs2.Fields("HasDNumber").Value <> 0 Then
                            If IsDate(rs2.Fields("BirthDate").Value) Then
                                PasDato = EDIDato(rs2.Fields("BirthDate").Value)
                                If Len(BStr(rs2.Fields("PersonalNo").Value)) = 5 Then
                                    PasNR = "DNR"
                                    PasID = BuildDNumber(rs2.Fields("BirthDate").Value) & BStr(rs2.Fields("PersonalNo").Value)
                                Else
                                    PasNR = "DNR"
                                    PasID = Nothing
                                End If
                            Else
                                PasDato = Nothing
                                PasNR = Nothing
                                PasID = Nothing
                            End If
                        Else
                            If IsDate(rs2.Fields("BirthDate").Value) Then
                                PasDato = EDIDato(rs2.Fields("BirthDate").Value)
                                If Len(BStr(rs2.Fields("PersonalNo").Value)) = 5 Then
                                    PasNR = "FNR"
                                    ' The fødselsnummer is the birth date as ddMMyy plus the five
                                    ' digits: 1 May 1990 with 12345 gives 01059012345.
                                    PasID = Format(rs2.Fields("BirthDate").Value, "ddMMyy") & BStr(rs2.Fields("PersonalNo").Value)
                                Else
                                    PasNR = "FNR"
                                    PasID = Nothing
                                End If
                            Else
                                PasDato = Nothing
                                PasNR = Nothing
                                PasID = Nothing
                            End If
                        End If

                        ' When no birth date was read, PasDato holds the Date default value.
                        BehandlerKrav.AddPatientTarget( _
                            LTStrTrim(rs2.Fields("LastName").Value), _
                            Nothing, _
                            LTStrTrim(rs2.Fields("FirstName").Value), _
                            Kjonn, _
                            "NO", _
                            PasID, _
                            PasNR, _
                            "8116", _
                            PasDato, _
                            "1", _
                            Nothing)
                    Else
                        ' With no Patient row for the invoice's PID, fixed literal values are sent
                        ' so the patient level is still added and the StepOut count stays the
                        ' same.
                        BehandlerKrav.AddPatientTarget( _
                            "family", _
                            "middle", _
                            "given", _
                            "0", _
                            "NO", _
                            "00000000000", _
                            "XXX", _
                            "8116", _
                            Date.Parse("1990-05-01"), _
                            "1", _
                            Nothing)
                    End If

                    ' This StepOut closes the level opened by AddPatientTarget, on both the found
                    ' and the missing-patient path. The Behandling target added later therefore
                    ' sits beside the patient level, not inside it.
                    BehandlerKrav.StepOut()

                    ' Refusjonstype
                    If rs1.Fields("Regningtype").Value = 5 Then
                        Refusjonstype = "K"
                    ElseIf rs1.Fields("Regningtype").Value = 4 Then
                        Refusjonstype = "Y"

                    End If

                    ' A valid PasFrikortDato always overrides the K or Y set from Regningtype.
                    If IsDate(rs1.Fields("PasFrikortDato").Value) Then
                        Refusjonstype = "F"
                    End If

                    ' 50% søskenmoderasjon og skjult refusjon fungerer ikke sammen. Fjerner 50% moderasjon.
                    If RefOrtoProfil = True AndAlso (Refusjons = OpusNRefusion.Ref60 Or Refusjons = OpusNRefusion.Ref90) Then
                        refOgsaSøsken = "S"
                        SøskenModerasjon = "Søskenmoderasjon"
                    End If

                    'bug 1290
                    If IsDBNull(rs1.Fields("BehForm").Value) = False Then
                        SKID = Trim(BStr(rs1.Fields("BehForm").Value))
                        BehandlingsTekst = GetBehFormTekstFraKode(SKID)
                    End If


                    ' First use journaLink in order to find all records for the entire session / dentist claim
                    LukkRecordset(rs)
                    rs = New Recordset
                    ' This is the same join as the first query, minus BehDato. It is re-run to
                    ' read the invoice's header fields, such as NyPasient, DirekteOppgjor,
                    ' Regningtype, Rettighet, RefusjonOrto and DirekteGiro, from TKassen.*.
                    SQL = "SELECT TKassen.*, Journal.BID, Journal.RID, Journal.Dato FROM TKassen LEFT JOIN Journal ON TKassen.ID = Journal.TVRID WHERE Journal.ID = " & jrID
                    rs.Open(SQL, Con, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)
                    If Not rs.EOF Then
                        ' The query matches the first one, so TKasseID gets the same value again.
                        TKasseID = BNum(rs.Fields("ID").Value)
                        strTilDato = Format(BStr(rs.Fields("Dato").Value), "Short Date")
                        tD = BStr(rs.Fields("PasDiagnose").Value)

                        ' Get pas ICD-10
                        tD = BStr(rs.Fields("PasICD10").Value)
                        ' CType of a null NyPasient or DirekteOppgjor throws, and the whole claim
                        ' comes back as Nothing.
                        NyPasient = CType(rs.Fields("NyPasient").Value, Boolean)
                        tD = BStr(rs.Fields("PasForrigeTannlege").Value)
                        ' Any non-empty PasFrikortDato counts as free treatment here.
                        ' Refusjonstype "F" above needs a value that parses as a date.
                        If BStr(rs.Fields("PasFrikortDato").Value) <> "" Then FrieBehandlinger = True
                        tD = BStr(rs.Fields("PasFrikortTrygdekontor").Value)
                        DirekteOppgjor = CType(rs.Fields("DirekteOppgjor").Value, Boolean)


                        ' RefTypeTekst is the long text for the invoice's Regningtype. For Bitt,
                        ' the refund percentage is appended to it further down.
                        RefTypeTekst = NoRefTypeLangTekst15(BNum(rs.Fields("Regningtype").Value))
                        Refusjonsberettiget = CType(rs.Fields("Rettighet").Value, Boolean)
                        ' Behandlingstype starts as the invoice's Regningtype. The line loop may
                        ' switch it to TUFKjort for single lines, and it is restored from
                        ' BehandlingstypeOppgj after the loop.
                        Behandlingstype = BNum(rs.Fields("Regningtype").Value)
                        ' tmpPrintRpt holds the invoice's RefusjonOrto, not the PrintRpt argument.
                        ' It is later compared with 100 for BittF.
                        tmpPrintRpt = BNum(rs.Fields("RefusjonOrto").Value)

                        ' For Bitt without an ortho profile on the patient, a positive
                        ' RefusjonOrto on the invoice supplies the profile and the refund level.
                        ' Ref60 or Ref90 then also set the sibling flags.
                        If Behandlingstype = OpusNRefType15.Bitt Then

                            ' Orto-refusjon?
                            If RefOrtoProfil = False And tmpPrintRpt > 0 Then
                                RefOrtoProfil = True
                                Refusjons = tmpPrintRpt

                                If Refusjons = OpusNRefusion.Ref60 Or Refusjons = OpusNRefusion.Ref90 Then
                                    refOgsaSøsken = "S"
                                    SøskenModerasjon = "Søskenmoderasjon"
                                End If
                            End If
                            ' 50% søskenmoderasjon og skjult refusjon fungerer ikke sammen. Fjerner 50% moderasjon.
                            If RefOrtoProfil = True AndAlso (Refusjons <> OpusNRefusion.Ref60 Or Refusjons <> OpusNRefusion.Ref90) Then
                                ' Whenever an ortho profile is set, an invoice RefusjonOrto of 4
                                ' or 5 replaces the refund level that came from the patient
                                ' record. It then re-applies the sibling flags for Ref60 or Ref90.
                                If tmpPrintRpt = 4 Or tmpPrintRpt = 5 Then
                                    Refusjons = tmpPrintRpt

                                    If Refusjons = OpusNRefusion.Ref60 Or Refusjons = OpusNRefusion.Ref90 Then
                                        refOgsaSøsken = "S"
                                        SøskenModerasjon = "Søskenmoderasjon"
                                    End If
                                End If
                            End If
                        Else
                            ' For any type other than Bitt the ortho refund is dropped, so
                            ' OrthoRefund from the patient record only counts for Bitt.
                            RefOrtoProfil = False
                            Refusjons = OpusNRefusion.Ref0
                        End If


                        If Behandlingstype = OpusNRefType15.Bitt Then
                            ' SettRefProsent turns RefusjonOrto into the percentage shown after
                            ' the type text, as in "<type text> - <percent>%".
                            RefTypeTekst = RefTypeTekst & " - " & SettRefProsent(BNum(rs.Fields("RefusjonOrto").Value)) & "%"
                        End If

                        DirekteGiro = CType(rs.Fields("DirekteGiro").Value, Boolean)
                        tD = BStr(rs.Fields("HPR").Value)

                        ' Set ref org given by this session ...
                        If BNum(rs.Fields("DelOppgjorNr").Value) > 0 Then
                            tD = BStr(rs.Fields("DelOppgjorNr").Value)
                        End If

                    End If

                    ' Now append all matching journal records for the entire claim, given that TVRID = TKassen.ID
                    LukkRecordset(rs)
                    rs = New Recordset
                    ' Journal lines with Kode 32000, 32001 or 22400 never become claim lines and
                    ' add nothing to the sums.
                    SQL = "SELECT * FROM Journal WHERE Journal.TVRID = " & TKasseID & " AND Kode NOT IN (32000,32001,22400)"
                    rs.Open(SQL, Con, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)

                    ' SumH and SumE are reset here. Sum has no reset and relies on its declared
                    ' default of 0.
                    SumH = 0
                    SumE = 0
                    ' Slot layout of Takst: 0 running number, 1 treatment date, 4 rate code, 5
                    ' fee, 6 refund, 7 patient share, 8 count, 11 Refusjon for code 501. Slots 2,
                    ' 3, 9 and 10 are never filled.
                    Dim Takst() As String = New String(11) {}
                    ' aLong is declared with three elements, but every use below replaces it with
                    ' a fresh four-element array before it is filled.
                    Dim aLong() As String = New String(2) {}
                    Dim Flatetakst() As String
                    ' j is the running line number written to slot 0, and it is the index into
                    ' FKHonFK and RefHonFR. The later loops reuse j from 0 as a plain index.
                    j = 1
                    ' BehandlingstypeOppgj keeps the invoice's type. Lines with Refusjon below 75
                    ' return to it after a TUFKjort line, and the post-loop checks use it again.
                    Dim BehandlingstypeOppgj As OpusNRefType15 = Behandlingstype
                    Do While Not rs.EOF
                        ' Each row needs its own array. Takster stores a reference, so reusing one
                        ' array would make every entry show the last row.
                        Takst = New String(11) {}

                        ' bug 1432
                        If BNum(rs.Fields("Refusjon").Value) >= 75 Then
                            ' A line with Refusjon 75 or more is handled as TUFKjort. Other lines
                            ' and the SumE checks after the loop keep the invoice's Regningtype.
                            ' Example: Refusjon 78 gives DiagnoseKode 3.
                            DiagnoseKode = CInt(rs.Fields("Refusjon").Value - 75)
                            Behandlingstype = OpusNRefType15.TUFKjort
                        Else
                            Behandlingstype = BehandlingstypeOppgj
                        End If

                        ' Løpenummer på oppgavelinje
                        Takst(0) = j
                        ' Behandlingsdato/Fraogmed/Tildato
                        If Not IsDBNull(rs.Fields("BehDato").Value) Then
                            ' Without a BehDato the line uses its Dato.
                            Takst(1) = Format(BStr(rs.Fields("BehDato").Value), "Short Date")
                        Else
                            ' Slot 1 is formatted from the text of BehDato or Dato with the "Short
                            ' Date" style.
                            Takst(1) = Format(BStr(rs.Fields("Dato").Value), "Short Date")
                        End If

                        ' Flatetakst
                        If BNum(rs.Fields("Tann").Value) > 0 Then
                            ' CType to Boolean of a null FL1 to FL5 value, or of a null Tann,
                            ' throws. The whole method then returns Nothing through the Catch
                            ' block.
                            Flater = mod_Misc.Flater(CType(rs.Fields("Tann").Value, Short), _
                                            CType(rs.Fields("FL1").Value, Boolean), _
                                            CType(rs.Fields("FL2").Value, Boolean), _
                                            CType(rs.Fields("FL3").Value, Boolean), _
                                            CType(rs.Fields("FL4").Value, Boolean), _
                                            CType(rs.Fields("FL5").Value, Boolean), _
                                            0, _
                                            0)
                            For iFlate As Integer = 0 To Flater.Count - 1
                                Flatetakst = CType(Flater(iFlate), String())

                                ' Flater returns strings, and under Option Strict Off this
                                ' compares them as numbers.
                                If Flatetakst(0) > 0 Then
                                    ' A new array is made for each entry because Tanngrupper holds
                                    ' references. Slot 0 is the surface position iFlate, and slots
                                    ' 1 to 3 copy the three Flater values in order.
                                    aLong = New String(3) {}
                                    aLong(0) = iFlate
                                    aLong(1) = Flatetakst(0)
                                    aLong(2) = Flatetakst(1)
                                    aLong(3) = Flatetakst(2)

                                    Tanngrupper.Add(aLong)
                                End If
                            Next

                        ElseIf Not IsDBNull(rs.Fields("Jaw").Value) Then
                            If IsNumeric(rs.Fields("Jaw").Value) Then
                                ' Only Region entries whose third value is "J" are kept, and their
                                ' position is stored as 0.
                                Flater = mod_Misc.Region(rs.Fields("Jaw").Value)

                                For iFlate As Integer = 0 To Flater.Count - 1
                                    Flatetakst = CType(Flater(iFlate), String())
                                    If Flatetakst(2) = "J" Then
                                        aLong = New String(3) {}
                                        aLong(0) = 0
                                        aLong(1) = Flatetakst(0)
                                        aLong(2) = Flatetakst(1)
                                        aLong(3) = Flatetakst(2)

                                        Tanngrupper.Add(aLong)

                                    End If
                                Next
                            End If
                        End If

                        ' Takstkode
                        Takst(4) = BStr(rs.Fields("TakstIDRef").Value)

                        ' Antall flater/ syssel x
                        If RateUsesNoOf(BNum(rs.Fields("Kode").Value)) And BNum(rs.Fields("CodeX").Value) > 1 Then
                            Takst(8) = CStr(rs.Fields("CodeX").Value)
                        Else
                            Takst(8) = 1
                        End If

                        ' Bitt, and BittF with RefusjonOrto 100, only set the fee here: FKHon for
                        ' direct settlement, FKHon1 otherwise. The refund slot stays Nothing, so
                        ' the general settlement below works from the fee alone.
                        If Behandlingstype = OpusNRefType15.Bitt Then
                            ' Krever FLERE tanngrupper!!!
                            If DirekteOppgjor = True Then
                                Takst(5) = BNum(rs.Fields("FKHon").Value)
                            Else
                                Takst(5) = BNum(rs.Fields("FKHon1").Value)
                            End If
                        ElseIf Behandlingstype = OpusNRefType15.BittF And tmpPrintRpt = 100 Then
                            If DirekteOppgjor = True Then
                                Takst(5) = BNum(rs.Fields("FKHon").Value)
                            Else
                                Takst(5) = BNum(rs.Fields("FKHon1").Value)
                            End If
                        ElseIf Behandlingstype = OpusNRefType15.BittF And tmpPrintRpt <> 100 Then
                            ' BittF with RefusjonOrto other than 100 takes FKHon2 as the fee. The
                            ' refund depends on direct settlement, the free card and RefHon, and
                            ' the settlement step below can still cut it.
                            Takst(5) = BNum(rs.Fields("FKHon2").Value)
                            If DirekteOppgjor Then
                                '  **** Kreditgiro '***
                                If FrieBehandlinger = True Then
                                    ' When the fee FKHon2 is below RefHon, the refund is FKHon
                                    ' whether or not the line is Ref50. Only the branch with fee
                                    ' at or above RefHon multiplies RefHon by the count.
                                    If (BNum(Takst(5)) < BNum(rs.Fields("RefHon").Value)) Then
                                        If rs.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
                                            Takst(6) = BNum(rs.Fields("FKHon").Value)
                                        Else
                                            Takst(6) = BNum(rs.Fields("FKHon").Value)
                                        End If
                                    Else
                                        If rs.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
                                            ' Ref50 halves the refund per unit times count: RefHon
                                            ' 300 with count 2 gives 300.
                                            Takst(6) = BNum(rs.Fields("RefHon").Value) * BNum(Takst(8)) / 2
                                        Else
                                            Takst(6) = BNum(rs.Fields("RefHon").Value) * BNum(Takst(8))
                                        End If
                                    End If
                                Else
                                    Takst(6) = BNum(rs.Fields("FKHon").Value)
                                End If
                            Else
                                ' ******************   Regning **************************
                                Takst(6) = BNum(rs.Fields("FKHon1").Value)
                            End If
                        Else
                            ' This group covers the listed types plus types 11 and 12. They share
                            ' one fee rule, FKHon2, and refund rules that depend on direct
                            ' settlement, the free card and how the fee compares with RefHon.
                            Select Case Behandlingstype
                                Case OpusNRefType15.PerioB, 11, 12, OpusNRefType15.Attrisjon, OpusNRefType15.Hypo, OpusNRefType15.Allergi, OpusNRefType15.TannskadeA, OpusNRefType15.RøntgenLege
                                    If Behandlingstype = OpusNRefType15.PerioB Then
                                        Takst(7) = 0
                                    Else
                                        ' For types other than PerioB, the share here is the
                                        ' rounding remainder of FKHon2, computed the same way as
                                        ' in the 423/504 override below.
                                        Takst(7) = BNum(rs.Fields("FKHon2").Value) - Round(CDec(BNum(rs.Fields("FKHon2").Value)))
                                    End If
                                    Takst(5) = BNum(rs.Fields("FKHon2").Value)
                                    If DirekteOppgjor = True Then
                                        ' With direct settlement and a free card, the refund is
                                        ' FKHon times the count when the fee is below RefHon, and
                                        ' FKHon2 times the count otherwise. Ref50 only rounds the
                                        ' product: FKHon 120.25 with count 2 gives 240.5, and
                                        ' Round to even makes it 240.
                                        If FrieBehandlinger = True Then    ' Kreditgiro


                                            If (BNum(Takst(5)) < BNum(rs.Fields("RefHon").Value)) Then
                                                If rs.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then

                                                    Takst(6) = Round(CDec(BNum(rs.Fields("FKHon").Value) * BNum(Takst(8))))
                                                Else
                                                    Takst(6) = BNum(rs.Fields("FKHon").Value) * BNum(Takst(8))
                                                End If
                                            Else
                                                If rs.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
                                                    Takst(6) = Round(CDec(BNum(rs.Fields("FKHon2").Value) * BNum(Takst(8))))
                                                Else
                                                    Takst(6) = BNum(rs.Fields("FKHon2").Value) * BNum(Takst(8))
                                                End If
                                            End If
                                        Else
                                            ' With direct settlement and no free card, Ref50
                                            ' always takes half of RefHon times the count,
                                            ' rounded. RefHon 301 with count 1 gives 150.5, which
                                            ' rounds to 150. Otherwise a fee below RefHon gives
                                            ' FKHon, which is not multiplied by the count, and a
                                            ' fee at or above RefHon gives RefHon times the count.
                                            If (BNum(Takst(5)) < BNum(rs.Fields("RefHon").Value)) Then
                                                ' prisfastsatt
                                                If rs.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
                                                    Takst(6) = Round(CDec(BNum(rs.Fields("RefHon").Value) * BNum(Takst(8)) / 2))
                                                Else
                                                    Takst(6) = BNum(rs.Fields("FKHon").Value)
                                                End If
                                            Else
                                                If rs.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
                                                    Takst(6) = Round(CDec(BNum(rs.Fields("RefHon").Value) * BNum(Takst(8)) / 2))
                                                Else
                                                    Takst(6) = BNum(rs.Fields("RefHon").Value) * BNum(Takst(8))
                                                End If
                                            End If
                                        End If

                                    Else

                                        ' ******************   Regning **************************
                                        If rs.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
                                            ' On the invoice path, Ref50 takes half of RefHon
                                            ' times the count, rounded. Other levels take FKHon1
                                            ' when the fee is below RefHon and RefHon times the
                                            ' count otherwise. The comparison treats the string
                                            ' slot as a number.
                                            Takst(6) = Round(CDec(BNum(rs.Fields("RefHon").Value) * BNum(Takst(8)) / 2))
                                        Else
                                            If Takst(5) < BNum(rs.Fields("RefHon").Value) Then
                                                Takst(6) = BNum(rs.Fields("FKHon1").Value)

                                            Else
                                                Takst(6) = BNum(rs.Fields("RefHon").Value) * BNum(Takst(8))
                                            End If

                                        End If

                                    End If
                                ' TUFKjort lines, including those switched by Refusjon 75 or more,
                                ' claim no refund. The fee is FKHon or FKHon1 and is also kept in
                                ' FKHonFK under the line number.
                                Case OpusNRefType15.TUFKjort

                                    ' FKHonFK and RefHonFR are grown when j goes past 30.
                                    If j > UBound(FKHonFK) Then ReDim Preserve FKHonFK(CInt(j)), RefHonFR(CInt(j))
                                    If DirekteOppgjor = True Then
                                        FKHonFK(j) = BNum(rs.Fields("FKHon").Value)
                                        Takst(5) = BNum(rs.Fields("FKHon").Value)
                                    Else
                                        FKHonFK(j) = BNum(rs.Fields("FKHon1").Value)
                                        Takst(5) = BNum(rs.Fields("FKHon1").Value)
                                    End If

                                    RefHonFR(j) = 0
                                    Takst(6) = 0
                                Case Else
                                    ' For all other types the fee is FKHon2 rounded to whole
                                    ' kroner, while the refund FKHon or FKHon1 is left unrounded.
                                    ' Settlement below then cuts the refund if it is above that
                                    ' rounded fee.
                                    Takst(5) = Round(CDec(BNum(rs.Fields("FKHon2").Value)))
                                    If DirekteOppgjor = True Then
                                        Takst(6) = BNum(rs.Fields("FKHon").Value)
                                    Else
                                        Takst(6) = BNum(rs.Fields("FKHon1").Value)
                                    End If
                            End Select
                        End If

                        ' This step settles fee (5), refund (6) and patient share (7) for every
                        ' line before any code-specific override. With both fee and refund
                        ' negative, the share is their difference. A refund above the fee is cut
                        ' to the fee with no share: fee 500 and refund 620 gives refund 500 and
                        ' share 0. Otherwise share is fee minus refund. For Ref50 both are rounded
                        ' first: fee 500 and refund 320.40 gives 500 - 320 = 180.
                        If BNum(Takst(5)) < 0 And BNum(Takst(6)) < 0 Then
                            Takst(7) = BNum(Takst(5)) - BNum(Takst(6))
                        ElseIf BNum(Takst(5)) < BNum(Takst(6)) Then
                            Takst(6) = BNum(Takst(5))
                            Takst(7) = 0
                        Else
                            If rs.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
                                Takst(7) = Round(CDec(BNum(Takst(5)))) - Round(CDec(BNum(Takst(6))))
                            Else
                                Takst(7) = BNum(Takst(5)) - BNum(Takst(6))
                            End If
                        End If
                        ' Overstyrer refusjon for enkelte takser
                        If Takst(4) = "423" Or Takst(4) = "504" Then
                            ' The 423/504 override runs after settlement, so its refund and share
                            ' values are not checked against the fee. For a refund type without a
                            ' frikort match, or without a free card, the fee becomes 0, the refund
                            ' 80% of FKHon2 and the share 20%: FKHon2 500 gives 400 and 100.
                            ' PerioB gets share 0.
                            If IsRefTakst16(CType(Behandlingstype, mod_Misc.OpusNRefType15)) Then
                                If IsFrikortRef15(CType(Behandlingstype, mod_Misc.OpusNRefType15), "") = True Then
                                    If FrieBehandlinger = True Then
                                        Takst(5) = 0
                                        ' With direct settlement and a free card, the refund slot
                                        ' keeps the value settled earlier. Only the fee, FKHon2,
                                        ' and the share, the rounding remainder or 0 for PerioB,
                                        ' are replaced.
                                        If DirekteOppgjor = True Then    ' Kreditgiro

                                            If Behandlingstype = OpusNRefType15.PerioB Then
                                                Takst(7) = 0
                                            Else
                                                Takst(7) = BNum(rs.Fields("FKHon2").Value) - Round(CDec(BNum(rs.Fields("FKHon2").Value)))
                                            End If
                                            Takst(5) = BNum(rs.Fields("FKHon2").Value)
                                        Else   ' Regning
                                            ' On the invoice path with a free card the fee stays 0
                                            ' from above. The refund and share are the 80% and 20%
                                            ' parts of FKHon2.
                                            Takst(6) = BNum(rs.Fields("FKHon2").Value) / 100 * 80
                                            If Behandlingstype = OpusNRefType15.PerioB Then
                                                Takst(7) = 0
                                            Else
                                                Takst(7) = BNum(rs.Fields("FKHon2").Value) / 100 * 20
                                            End If
                                        End If
                                    Else
                                        Takst(5) = 0
                                        Takst(6) = BNum(rs.Fields("FKHon2").Value) / 100 * 80
                                        If Behandlingstype = OpusNRefType15.PerioB Then
                                            Takst(7) = 0
                                        Else
                                            Takst(7) = BNum(rs.Fields("FKHon2").Value) / 100 * 20
                                        End If

                                    End If
                                Else
                                    Takst(5) = 0
                                    Takst(6) = BNum(rs.Fields("FKHon2").Value) / 100 * 80
                                    If Behandlingstype = OpusNRefType15.PerioB Then
                                        Takst(7) = 0
                                    Else
                                        Takst(7) = BNum(rs.Fields("FKHon2").Value) / 100 * 20
                                    End If
                                End If
                            Else
                                If IsFrikortRef15(CType(Behandlingstype, mod_Misc.OpusNRefType15), "") = True Then
                                    If FrieBehandlinger = True Then
                                        If Behandlingstype = OpusNRefType15.PerioB Then
                                            Takst(7) = 0
                                        Else
                                            ' This share is only the rounding remainder of FKHon2.
                                            ' Math.Round on Decimal rounds halves to even: 412.40
                                            ' leaves 0.40, 412.50 rounds to 412 and leaves 0.50,
                                            ' and 413.50 rounds to 414 and leaves -0.50.
                                            Takst(7) = BNum(rs.Fields("FKHon2").Value) - Round(CDec(BNum(rs.Fields("FKHon2").Value)))
                                        End If
                                        Takst(5) = BNum(rs.Fields("FKHon2").Value)
                                    Else
                                        ' For a frikort type without a free card, the refund and
                                        ' share slots become empty strings and only the fee FKHon
                                        ' is kept.
                                        Takst(5) = BNum(rs.Fields("FKHon").Value)
                                        Takst(6) = ""
                                        Takst(7) = ""
                                    End If
                                Else
                                    ' For types that are neither refund nor frikort types, 423 and
                                    ' 504 lines claim no refund and no share. The fee is FKHon
                                    ' with direct settlement and FKHon1 otherwise, with the same
                                    ' result for TUF, TUFKjort and every other type.
                                    If DirekteOppgjor = True Then
                                        If Behandlingstype = OpusNRefType15.TUF OrElse Behandlingstype = OpusNRefType15.TUFKjort Then
                                            Takst(6) = 0
                                            Takst(5) = BNum(rs.Fields("FKHon").Value)
                                        Else
                                            Takst(5) = BNum(rs.Fields("FKHon").Value)
                                            Takst(6) = 0
                                        End If
                                    Else
                                        If Behandlingstype = OpusNRefType15.TUF OrElse Behandlingstype = OpusNRefType15.TUFKjort Then
                                            Takst(6) = 0
                                            Takst(5) = BNum(rs.Fields("FKHon1").Value)
                                        Else
                                            Takst(5) = BNum(rs.Fields("FKHon1").Value)
                                            Takst(6) = 0
                                        End If
                                    End If
                                    Takst(7) = 0
                                End If
                            End If
                        End If
                        ' These per-type rules run after the general settlement and after the
                        ' 423/504 override, so they decide the final values of each line.
                        Select Case Behandlingstype
                            Case OpusNRefType15.PerioB, OpusNRefType15.PerioA
                                ' For PerioB and PerioA, code 423 keeps its values. Codes 705 to
                                ' 707 clear the share only for PerioA, and every other code clears
                                ' it only for PerioB.
                                Select Case Takst(4)
                                    Case "423"
                                    Case "705", "706", "707"
                                        'Samarbeidsvansker i allmenntannhelsetjenesten
                                        If Behandlingstype = OpusNRefType15.PerioA Then
                                            Takst(7) = 0
                                        End If
                                    Case Else
                                        If Behandlingstype <> OpusNRefType15.PerioA Then
                                            Takst(7) = 0
                                        End If
                                End Select

                                ' A 501 line with Refusjon 10 keeps Refusjon in slot 11. The
                                ' sending loop uses that slot to send the line even when its
                                ' refund is 0.
                                If Takst(4) = "501" And rs.Fields("Refusjon").Value = 10 Then
                                    ' With a free card the 501 line keeps its refund, and its fee
                                    ' becomes FKHon2 with no share. Without one, fee, refund and
                                    ' share are all 0, and the line is still sent because of slot
                                    ' 11.
                                    If FrieBehandlinger = True Then
                                        Takst(5) = BNum(rs.Fields("FKHon2").Value)
                                        Takst(7) = 0
                                        Takst(11) = CStr(rs.Fields("Refusjon").Value)
                                    Else
                                        Takst(5) = 0
                                        Takst(6) = 0
                                        Takst(7) = 0
                                        Takst(11) = CStr(rs.Fields("Refusjon").Value)
                                    End If
                                End If

                            Case OpusNRefType15.SAMK
                                Select Case Takst(4)

                                    ' SAMK lines with codes 705 to 707 carry no patient share.
                                    ' Other SAMK codes keep the settled values.
                                    Case "705", "706", "707"
                                        Takst(7) = 0

                                End Select
                            ' Type 10 matches here and so leaves every line's settled values
                            ' unchanged.
                            Case 10
                            Case 19, 20
                                Select Case Takst(4)
                                    Case "201", "202", "203", "204", "210", "211", "212", "301", "302", "303", "304", "306"
                                        ' For types 19 and 20, the listed codes get FKHon as the
                                        ' refund after settlement, so their refund is no longer
                                        ' tied to fee minus share.
                                        Takst(6) = BNum(rs.Fields("FKHon").Value)
                                End Select
                        End Select
                        ' The sums are taken only after all overrides, so they match the values
                        ' stored in Takster.
                        SumH = SumH + BNum(Takst(6))
                        SumE = SumE + BNum(Takst(7))
                        Sum = Sum + BNum(Takst(5))

                        '*************************************************
                        '*************************************************

                        If IsRefTakst16(CType(Behandlingstype, mod_Misc.OpusNRefType15)) Then

                            ' Endring 2012 med funksjonshemmede
                            If FrieBehandlinger = True Then
                                dTakst = dTakst + BNum(Takst(5))
                            Else
                                ' Endring 2012 med funksjonshemmede
                                If Behandlingstype = OpusNRefType15.BittF And tmpPrintRpt = 100 Then
                                    dTakst = dTakst + BNum(Takst(5))
                                ElseIf Behandlingstype = OpusNRefType15.BittF And tmpPrintRpt <> 100 Then
                                    dTakst = dTakst + BNum(Takst(6))
                                Else
                                    dTakst = dTakst + BNum(Takst(6))
                                End If
                            End If
                        Else
                            dTakst = dTakst + BNum(Takst(5))
                        End If

                        ' Postere kun egenandel ved direkteoppgjør
                        If FrieBehandlinger = True Then
                            ' Endring 2012 med funksjonshemmede
                            If Behandlingstype = OpusNRefType15.BittF Then
                            Else
                                dTakst = dTakst + BNum(Takst(7))
                            End If
                        End If
                        ' The array is stored only after all overrides, so the sending loop sees
                        ' the same values that went into the sums.
                        Takster.Add(Takst)

                        j += 1
                        rs.MoveNext()
                    Loop
                    LukkRecordset(rs)
                    rs = Nothing
                    ' The last journal line may have left Behandlingstype as TUFKjort, so the
                    ' invoice's type is put back before the totals are adjusted and the Behandling
                    ' target is built.
                    Behandlingstype = BehandlingstypeOppgj

                    ' These checks use the invoice's Regningtype.
                    If IsRefTakst16(CType(Behandlingstype, mod_Misc.OpusNRefType15)) = False Then
                        ' Types that are not refund types send a patient-share total of 0,
                        ' whatever the lines held.
                        SumE = 0
                    End If
                    ' PerioB, types 19 to 22 and RøntgenLege also send no patient-share total.
                    If (Behandlingstype = OpusNRefType15.PerioB _
                   OrElse (Behandlingstype >= 19 And Behandlingstype <= 22) _
                   OrElse Behandlingstype = OpusNRefType15.RøntgenLege) Then

                        SumE = 0
                    End If
                    If Behandlingstype = OpusNRefType15.BittF Then SumE = 0
                    ' With a free card the patient-share total sent below is always 0.
                    If FrieBehandlinger = True Then
                        tD = SumH + SumE
                        SumE = 0
                    Else
                        tD = SumH
                    End If

                    tD = CStr(TKasseID)
                    ' The Behandling target takes the ICD-10 code, Sykdomslistepunkt and HPR from
                    ' the invoice row in rs1, along with the fixed code "7110". It also gets the
                    ' Refusjonstype, sibling flags and treatment-form code and text worked out
                    ' above, any of which may be Nothing.
                    BehandlerKrav.AddBehandlingTarget( _
                        BStr(rs1.Fields("PasICD10").Value), _
                        "7110", _
                        Refusjonstype, _
                        "1", _
                        Trim(BStr(rs1.Fields("Sykdomslistepunkt").Value)), _
                        Nothing, _
                        Nothing, _
                        Nothing, _
                        0, _
                        Trim(BStr(rs1.Fields("HPR").Value)), _
                        refOgsaSøsken, _
                        SøskenModerasjon, SKID, BehandlingsTekst)

                    ' Iterate teeth

                    If Tanngrupper.Count = 0 Then
                        Select Case InsuranceSystem
                            Case OpusNInsuranceSystem.IS2016
                                Flater = mod_Misc.Region(0)
                                For j = 0 To Flater.Count - 1
                                    Flatetakst = CType(Flater(j), String())
                                    If Flatetakst(2) = "J" Then
                                        aLong = New String(3) {}

                                        aLong(0) = 0
                                        aLong(1) = Flatetakst(0)
                                        aLong(2) = Flatetakst(1)
                                        aLong(3) = Flatetakst(2)

                                        Tanngrupper.Add(aLong)
                                    End If
                                Next

                        End Select
                    End If


                    For j = 0 To Tanngrupper.Count - 1
                        Select Case InsuranceSystem
                            Case OpusNInsuranceSystem.IS2016
                                Dim T() As String = CType(Tanngrupper(j), String())

                                ' Under IS2016, tooth entries send tooth plus surface with the
                                ' third value, and jaw entries send only the first two values.
                                ' Under other systems only entries with a number above 0 are sent.
                                If T(1) > 0 And T(3) <> "J" Then
                                    BehandlerKrav.AddTann( _
                                        T(1) & _
                                        T(2), _
                                        T(3))
                                Else
                                    BehandlerKrav.AddTann( _
                                        T(1), _
                                        T(2))
                                End If

                            Case Else
                                Dim T() As String = CType(Tanngrupper(j), String())
                                If T(1) > 0 Then
                                    BehandlerKrav.AddTann( _
                                        T(1) & _
                                        T(2), _
                                        T(3))
                                End If

                        End Select

                    Next
                    ' Lines are sent in the order the journal query returned them. Lines with
                    ' neither a refund nor a fee, other than a 501 line with Refusjon 10, are not
                    ' sent.
                    For j = 0 To Takster.Count - 1
                        Dim TakstRad() As String = CType(Takster(j), String())
                        ' A line is sent when it has a refund, or when it is a 501 line with
                        ' Refusjon 10. With a free card the fee is sent, otherwise the refund.
                        ' With a count above 1 the amount is sent per unit along with the count:
                        ' refund 900 with count 3 is sent as 300 and 3.
                        If BNum(TakstRad(6)) <> 0 Or (TakstRad(4) = "501" And BNum(TakstRad(11)) = 10) Then
                            ' Slot 8 is text, and "1" is not above 1, so single-unit lines go to
                            ' the else branch. The division of two strings gives a Double that is
                            ' not rounded: refund 250 with count 3 is sent as 83.333… and 3.
                            If TakstRad(8) > 1 Then
                                If FrieBehandlinger = True Then
                                    BehandlerKrav.AddTakst( _
                                        TakstRad(5) / TakstRad(8), _
                                        "NOK", _
                                        TakstRad(4), _
                                        TakstRad(8))
                                Else
                                    BehandlerKrav.AddTakst(TakstRad(6) / TakstRad(8), "NOK", TakstRad(4), TakstRad(8))
                                End If

                            Else
                                If FrieBehandlinger = True Then
                                    BehandlerKrav.AddTakst( _
                                        TakstRad(5), _
                                        "NOK", _
                                        TakstRad(4), _
                                        TakstRad(8))
                                Else
                                    BehandlerKrav.AddTakst( _
                                        TakstRad(6), _
                                        "NOK", _
                                        TakstRad(4), _
                                        TakstRad(8))
                                End If
                            End If
                        ElseIf BNum(TakstRad(5)) <> 0 Then
                            If TakstRad(8) > 1 Then
                                BehandlerKrav.AddTakst( _
                                    TakstRad(5) / TakstRad(8), _
                                    "NOK", _
                                    TakstRad(4), _
                                    TakstRad(8))
                            Else
                                BehandlerKrav.AddTakst( _
                                    TakstRad(5), _
                                    "NOK", _
                                    TakstRad(4), _
                                    TakstRad(8))
                            End If
                        End If

                    Next


                    ' SumE is the patient-share total after the type and free-card adjustments,
                    ' and dTakst is the claimed total built line by line. The two StepOut calls
                    ' then close the Behandling level and the Enkeltregning level, in that order.
                    BehandlerKrav.AddEnkeltregningSumKrav(SumE, "NOK", dTakst, "NOK")
                    BehandlerKrav.StepOut()
                    BehandlerKrav.StepOut()

                End If


            End If
        Catch ex As Exception
            ' Setting the ByVal parameter to Nothing only changes the value returned. The caller's
            ' own reference still points to the partly built claim.
            BehandlerKrav = Nothing
        Finally
            ' All three recordsets are closed here on every exit, including the early return on
            ' the credit path and any exception.
            LukkRecordset(rs)
            LukkRecordset(rs1)
            LukkRecordset(rs2)
        End Try
        ' The result is the same object the caller passed in, now holding the added targets. It is
        ' Nothing only when an exception was caught.
        Return BehandlerKrav
    End Function
End Class
End Namespace
