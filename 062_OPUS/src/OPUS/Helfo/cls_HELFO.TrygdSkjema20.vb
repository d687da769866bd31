' Builds one HELFO claim entry (an "Enkeltregning") on a BehandlerKravHandler from the invoice
' that journal row jrID belongs to. The method first finds the invoice ID in TKassen and the
' latest treatment date. In credit mode it adds only the invoice target, using the credit GUID.
' Otherwise it adds the invoice target, the patient target, the treatment target, the teeth or
' regions, one rate line per journal row and the summed claim. Each Add...Target opens a level
' that StepOut closes, so the calls must stay in this nesting order. The same handler is returned,
' or Nothing if any exception is thrown.
Option Explicit On

Imports OPUS.TwainDotNet
Imports Opus.DocImports
Imports ADODB
Imports ActiveReports
Imports ActiveReports.Document
Imports OpusConfig

Namespace OPUS.Helfo
Partial Public Class cls_HELFO

    ''' <summary>
    ''' PrintRpt and bForce are accepted but never read. InsuranceSystem only changes how teeth are
    ''' emitted. With _kredit True the handler gets just the invoice target, built from KredittGuid.
    ''' </summary>
    Public Function SkrivNoTrygdSkjema20(ByVal BehandlerKrav As BehandlerKravHandler, ByVal jrID As Integer, ByVal PrintRpt As Boolean, ByVal InsuranceSystem As cls_HELFO.OpusNInsuranceSystem, Optional ByVal bForce As Boolean = False, Optional _kredit As Boolean = False)

        Dim jT As Decimal
        Dim sumFK11 As Decimal = 0.0
        Dim strRefusjonsp(30) As String
        Dim strResSP(30) As String
        Dim JournalRS As ADODB.Recordset
        Dim strSQL As String
        Dim ID As Long
        Dim sumHon As Decimal
        Dim EgetHon As Decimal
        Dim strRefHon(30) As String
        Dim strResHon(30) As String
        Dim strTann(30) As String
        Dim strResTann(30) As String
        Dim strRefFK(30) As String
        Dim strResTakst(30) As String
        Dim RefusjonText As String = ""
        Dim Egenandel As String
        Dim Annet As Double = 0
        ' Holds one behh_inp array per billable journal row. Slot 4 is the rate code, slot 5 is
        ' summed into SumRegninger, slot 6 into sumHon, slot 7 into EgetHon, slot 8 is the count,
        ' and slot 11 marks the special 501 case.
        Dim GjeldendeTakstArrayList As New ArrayList
        ' Holds 4-element string arrays: a position index, then the three values returned by
        ' Flater or Region for a tooth surface or jaw region. Entries build up across all journal
        ' rows and are never deduplicated.
        Dim GjeldendeTaannArrayList As New ArrayList
        Dim GjeldendeRegionsArrayList As New ArrayList
        Dim PasientRS As ADODB.Recordset

        Dim EtFB As String = Nothing
        Dim Hovedsikring As String = Nothing
        Dim EtfPrBB As String = Nothing

        ' Takes "K" for Regningtype 5 or "Y" for 4, is overridden to "F" by a free-card date, and
        ' otherwise stays Nothing. It is sent as the treatment target's type.
        Dim GjeldendeRefTypeNotaXML As String = Nothing

        Dim behh_vina As Boolean = False
        Dim behh_tta As Otta
        Dim behhsarttype As String
        Dim behhsart As String
        Dim behh_stta As String
        Dim behh_klinikk As String
        Dim mD As String

        Dim feilmelding As String
        Dim MsgA As String
        Dim MsgB As String

        Dim Kodeverk As String
        Dim Kodeverdi As String
        Dim Enhet As String
        Dim Maaletall As String

        Dim Opplysning As String
        Dim PrisBeregning As String

        ' Set when the invoice row has a non-empty PasFrikortDato. It switches many amount choices
        ' below to the free-card variant.
        Dim flag_frikortOK As Boolean = False
        Dim FrikortType As cls_HELFO.OpusNRefType15
        Dim VarOrto As cls_HELFO.OpusNRefusion

        Dim GjlRefType As cls_HELFO.OpusNRefType15
        Dim GjlRefProsent As cls_HELFO.OpusNRefusion
        ' Taken from DirekteOppgjor. In most branches it decides whether FKHon (True) or FKHon1
        ' (False) supplies an amount.
        Dim bolineDekk As Boolean
        Dim GjlPasientForm As String
        Dim GjlPasientSex As String

        Dim malptr As Long

        Dim behh_k1 As String
        Dim behh_k2 As String
        Dim behh_k3 As String
        Dim behh_k4 As String

        Dim KID, eKID As String : Dim KText As String

        Dim sted As String = ""
        Dim dato As Date
        Dim behh_hpr As String

        Dim FK10 As Integer
        Dim mRefusjon As Integer
        Dim bIsFrikort As Boolean
        Dim bNyPasient As Boolean
        Dim bDirekteGiro As Boolean
        Dim SumRegninger As Decimal

        Dim Kroppsregion As String
        Dim Refusjonsgrunnlag As String
        Dim GjeldendeLegeHon As Double
        Dim GjeldendeEgenandel As Double

        Dim mInfo As String
        Dim RegionInfo As ArrayList
        Dim NotaRS As ADODB.Recordset = Nothing
        Dim oRS As Recordset = Nothing


        Try

            ' For a jrID of zero or less nothing is added, and the handler comes back unchanged.
            If jrID > 0 Then

                'Denne skal være felles for de statiske teksters del
                'Ivrig til å sette den inn på et sted.

                JournalRS = New ADODB.Recordset
                ' Filtering on Journal.ID keeps only the TKassen row tied to this journal row.
                ' Journal.ID itself is not selected, so Fields("ID") below reads TKassen.ID.
                strSQL = "SELECT TKassen.*, Journal.BID, Journal.RID, Journal.Dato, Journal.BehDato FROM TKassen LEFT JOIN Journal ON TKassen.ID = Journal.TVRID WHERE Journal.ID = " & jrID
                JournalRS.Open(strSQL, Con, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)

                If JournalRS.EOF = False Then
                    ' If no row matches, ID stays 0, the later TKassen lookup finds nothing, and
                    ' the handler is returned without additions.
                    ID = CLng(BNum(JournalRS.Fields("ID").Value))
                    ' Despite its name, behh_hpr holds the journal row's Dato as an EDI date
                    ' string. It only serves as the fallback value for mD.
                    behh_hpr = EDIDato(CDate(JournalRS.Fields("Dato").Value))
                End If

                LukkRecordset(JournalRS)
                JournalRS = New ADODB.Recordset
                ' MAX over all journal rows of the invoice gives the latest treatment date, which
                ' becomes the date on the invoice target.
                strSQL = "SELECT MAX(BehDato) AS Behdato FROM Journal WHERE (TVRID = " & ID & ")"
                JournalRS.Open(strSQL, Con, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)

                sted = ""
                If JournalRS.EOF = False Then
                    If IsDBNull(JournalRS.Fields("BehDato").Value) = False Then
                        ' The date is turned into a string with the current culture's CStr
                        ' formatting. A NULL maximum (no BehDato on any row) falls back to the
                        ' journal row's date.
                        mD = CStr(JournalRS.Fields("BehDato").Value)
                    Else
                        mD = behh_hpr
                    End If
                End If
                '--- Tar ID ut fra journalradien
                LukkRecordset(JournalRS)

                NotaRS = New ADODB.Recordset
                strSQL = "Select * From TKassen Where ID=" & ID
                ' The invoice row stays open until the Finally block, because the patient,
                ' treatment and Behandling calls below all read from it.
                NotaRS.Open(strSQL, Con, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)

                If NotaRS.EOF = False Then

                    If _kredit = True Then
                        ' Credit path: the credit GUID is used, StepOut closes the Enkeltregning
                        ' level at once, and no patient, treatment or rates are added. The Finally
                        ' block still closes the recordsets after this Return.
                        BehandlerKrav.AddEnkeltregningTarget17(CheckGuid(NotaRS.Fields("KredittGuid").Value), BBoolToStr(_kredit), NotaRS.Fields("ID").Value, mD, BStr(NotaRS.Fields("Merknad").Value), True, False)
                        BehandlerKrav.StepOut()
                        Return BehandlerKrav
                    Else

                        ' The Enkeltregning level opened here stays open through the patient and
                        ' treatment levels and is closed by the last StepOut at the end.
                        BehandlerKrav.AddEnkeltregningTarget17(CheckGuid(NotaRS.Fields("RegningGuid").Value), BBoolToStr(_kredit), NotaRS.Fields("ID").Value, mD, BStr(NotaRS.Fields("Merknad").Value), True, False)

                        oRS = New ADODB.Recordset
                        oRS.Open("Select * From Patient Where ActorID=" & CLng(NotaRS.Fields("PID").Value), Con, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
                        If oRS.EOF = False Then
                            ' An orthodontic patient sets behh_vina, and OrthoRefund becomes
                            ' VarOrto. The invoice's RefusjonOrto may change both again further
                            ' down.
                            If oRS.Fields("OrthoRecord").Value = True Then
                                behh_vina = True
                                VarOrto = BNum(oRS.Fields("OrthoRefund").Value)
                            End If

                            GjlPasientSex = BNum(oRS.Fields("Sex").Value)
                            ' A sex value of 0 is sent as 9. For example, a stored 0 goes out as
                            ' "9", and 1 or 2 pass through unchanged.
                            If GjlPasientSex = 0 Then GjlPasientSex = 9
                            Dim idType As String
                            Dim fdato As Date

                            ' A non-zero HasDNumber selects the "DNR" identifier type, built by
                            ' BuildDNumber from the birth date. Otherwise "FNR" is used, built
                            ' directly from the birth date.
                            If oRS.Fields("HasDNumber").Value <> 0 Then

                                If IsDate(oRS.Fields("BirthDate").Value) Then
                                    fdato = EDIDato(CDate(oRS.Fields("BirthDate").Value))
                                    ' An identifier is only assembled when PersonalNo is exactly 5
                                    ' characters. With any other length the type is still sent,
                                    ' but the identifier is Nothing.
                                    If Len(BStr(oRS.Fields("PersonalNo").Value)) = 5 Then
                                        idType = "DNR"
                                        mInfo = BuildDNumber(CDate(oRS.Fields("BirthDate").Value)) & BStr(oRS.Fields("PersonalNo").Value)
                                    Else
                                        idType = "DNR"
                                        mInfo = Nothing
                                    End If
                                Else
                                    ' Without a valid birth date, no birth date, identifier type
                                    ' or identifier is sent.
                                    fdato = Nothing
                                    idType = Nothing
                                    mInfo = Nothing
                                End If
                            Else
                                If IsDate(oRS.Fields("BirthDate").Value) Then
                                    fdato = EDIDato(CDate(oRS.Fields("BirthDate").Value))
                                    If Len(BStr(oRS.Fields("PersonalNo").Value)) = 5 Then
                                        idType = "FNR"
                                        ' FNR is the birth date as ddMMyy followed by the
                                        ' 5-character PersonalNo. For example, born 1 May 1990
                                        ' with PersonalNo "12345" gives "010590" & "12345", an
                                        ' 11-character identifier.
                                        mInfo = Format(oRS.Fields("BirthDate").Value, "ddMMyy") & BStr(oRS.Fields("PersonalNo").Value)
                                    Else
                                        idType = "FNR"
                                        mInfo = Nothing
                                    End If
                                Else
                                    fdato = Nothing
                                    idType = Nothing
                                    mInfo = Nothing
                                End If
                            End If
                            ' Names are trimmed and no middle name is given. The remaining literal
                            ' arguments are passed as they stand.
                            BehandlerKrav.AddPatientTarget(LTStrTrim(oRS.Fields("LastName").Value), Nothing, LTStrTrim(oRS.Fields("FirstName").Value), GjlPasientSex, "NO", mInfo, idType, "8116", fdato, "1", Nothing)
                        Else
                            ' When no Patient row matches PID, a patient target with fixed
                            ' placeholder values is added so the structure stays complete.
                            BehandlerKrav.AddPatientTarget("family", "middle", "given", "0", "NO", "00000000000", "XXX", "8116", DateTime.Parse("1990-05-01"), "1", Nothing)
                        End If

                        ' Closes the patient level and returns to the Enkeltregning level before
                        ' the treatment target is added.
                        BehandlerKrav.StepOut()

                        If NotaRS.Fields("Regningtype").Value = 5 Then
                            GjeldendeRefTypeNotaXML = "K"
                        ElseIf NotaRS.Fields("Regningtype").Value = 4 Then
                            GjeldendeRefTypeNotaXML = "Y"
                        End If

                        ' A valid free-card date always overrides the "K"/"Y" choice above,
                        ' whatever the Regningtype is.
                        If IsDate(NotaRS.Fields("PasFrikortDato").Value) = True Then
                            GjeldendeRefTypeNotaXML = "F"
                        End If

                        ' The sibling-discount codes S/"Søskenmoderasjon" go into the treatment
                        ' target when the patient's ortho refund is Ref60 or Ref90.
                        If behh_vina = True AndAlso (VarOrto = OpusNRefusion.Ref60 Or VarOrto = OpusNRefusion.Ref90) Then
                            behh_k1 = "S"
                            behh_k2 = "Søskenmoderasjon"
                        End If

                        ' BehForm is trimmed and its text is looked up. Both are sent as the last
                        ' two treatment-target fields.
                        If IsDBNull(NotaRS.Fields("BehForm").Value) = False Then
                            behh_k3 = Trim(BStr(NotaRS.Fields("BehForm").Value))
                            behh_k4 = GetBehFormTekstFraKode(behh_k3)
                        End If


                        ' Reads the same invoice row again through the journal join, this time for
                        ' its invoice-level fields such as free card, direct settlement,
                        ' Regningtype and RefusjonOrto.
                        JournalRS = New ADODB.Recordset
                        strSQL = "SELECT TKassen.*, Journal.BID, Journal.RID, Journal.Dato FROM TKassen LEFT JOIN Journal ON TKassen.ID = Journal.TVRID WHERE Journal.ID = " & jrID
                        JournalRS.Open(strSQL, Con, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)

                        If JournalRS.EOF = False Then
                            ID = CLng(BNum(JournalRS.Fields("ID").Value))
                            sted = Format(BStr(JournalRS.Fields("Dato").Value), "Short Date")
                            sted = BStr(JournalRS.Fields("PasDiagnose").Value)
                            sted = BStr(JournalRS.Fields("PasICD10").Value)
                            bNyPasient = CBool(JournalRS.Fields("NyPasient").Value)
                            sted = BStr(JournalRS.Fields("PasForrigeTannlege").Value)
                            ' A non-empty free-card date string is enough to treat the free card
                            ' as valid for the rest of the method.
                            If BStr(JournalRS.Fields("PasFrikortDato").Value) <> "" Then
                                flag_frikortOK = True
                            End If
                            sted = BStr(JournalRS.Fields("PasFrikortTrygdekontor").Value)
                            bolineDekk = CBool(JournalRS.Fields("DirekteOppgjor").Value)
                            ' RefusjonText gets the long text for the invoice type, plus a
                            ' percentage suffix for Bitt further down.
                            RefusjonText = NoRefTypeLangTekst15(CType(BNum(JournalRS.Fields("Regningtype").Value), OpusNRefType15))
                            bIsFrikort = CBool(JournalRS.Fields("Rettighet").Value)
                            ' GjlRefType is the invoice-level type that the row loop starts from.
                            ' FK10 is the raw RefusjonOrto value, which is also compared with 100
                            ' and with 4 or 5.
                            GjlRefType = CType(BNum(JournalRS.Fields("Regningtype").Value), OpusNRefType15)
                            FK10 = BNum(JournalRS.Fields("RefusjonOrto").Value)
                            ' Only a Bitt invoice keeps ortho state. If the patient record did not
                            ' mark ortho but FK10 is positive, the invoice's value turns it on.
                            If GjlRefType = OpusNRefType15.Bitt Then
                                If behh_vina = False And FK10 > 0 Then
                                    behh_vina = True
                                    VarOrto = FK10
                                    If VarOrto = OpusNRefusion.Ref60 Or VarOrto = OpusNRefusion.Ref90 Then
                                        behh_k1 = "S"
                                        behh_k2 = "Søskenmoderasjon"
                                    End If
                                End If
                                ' With ortho active and FK10 equal to 4 or 5, the invoice's value
                                ' replaces the patient's OrthoRefund, and the sibling codes are
                                ' set again for Ref60/Ref90.
                                If behh_vina = True AndAlso (VarOrto <> OpusNRefusion.Ref60 Or VarOrto <> OpusNRefusion.Ref90) AndAlso (FK10 = 4 Or FK10 = 5) Then
                                    VarOrto = FK10
                                    If VarOrto = OpusNRefusion.Ref60 Or VarOrto = OpusNRefusion.Ref90 Then
                                        behh_k1 = "S"
                                        behh_k2 = "Søskenmoderasjon"
                                    End If
                                End If
                            Else
                                ' For any non-Bitt invoice, ortho is cleared and VarOrto is set to
                                ' Ref0. Sibling codes already set from the patient record are not
                                ' reset here.
                                behh_vina = False
                                VarOrto = OpusNRefusion.Ref0
                            End If

                            If GjlRefType = OpusNRefType15.Bitt Then
                                ' SettRefProsent turns the RefusjonOrto value into a percentage,
                                ' so RefusjonText ends with something like " - <percent>%".
                                RefusjonText &= " - " & SettRefProsent(CType(BNum(JournalRS.Fields("RefusjonOrto").Value), OpusNRefusion)) & "%"
                            End If

                            bDirekteGiro = CBool(JournalRS.Fields("DirekteGiro").Value)
                            sted = BStr(JournalRS.Fields("HPR").Value)

                            If BNum(JournalRS.Fields("DelOppgjorNr").Value) > 0 Then
                                sted = BStr(JournalRS.Fields("DelOppgjorNr").Value)
                            End If

                        End If
                        LukkRecordset(JournalRS)
                        JournalRS = New ADODB.Recordset
                        ' Every journal row of the invoice becomes a rate line, except the three
                        ' listed Kode values.
                        strSQL = "SELECT * FROM Journal WHERE Journal.TVRID = " & ID & " AND Kode NOT IN (32000,32001,22400)"
                        JournalRS.Open(strSQL, Con, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
                        Dim i As Long

                        sumHon = 0.0
                        EgetHon = 0.0

                        ' behh_inp is re-created for each row. RegionArr receives the 3-element
                        ' arrays that Flater and Region return.
                        Dim behh_inp(11) As String
                        Dim RegionArr(2) As String
                        i = 1
                        ' Keeps the invoice-level type, because a row may switch GjlRefType to
                        ' TUFKjort. The saved type is restored for every other row and after the
                        ' loop.
                        Dim GjlRefTypeOppgj As cls_HELFO.OpusNRefType15 = GjlRefType

                        Do While JournalRS.EOF = False
                            ' ReDim allocates a new array for each row. Without it, every list
                            ' entry would be the same array and would hold only the last row's
                            ' values.
                            ReDim behh_inp(11)
                            ' A Refusjon of 75 or more carries a free-card type offset by 75, so
                            ' 78 gives type 3. GjlRefType is switched to TUFKjort for this row
                            ' only. Other rows and the checks after the loop keep the invoice's
                            ' type.
                            If BNum(JournalRS.Fields("Refusjon").Value) >= 75 Then
                                FrikortType = CType(JournalRS.Fields("Refusjon").Value - 75, cls_HELFO.OpusNRefType15)
                                GjlRefType = cls_HELFO.OpusNRefType15.TUFKjort
                            Else
                                GjlRefType = GjlRefTypeOppgj
                            End If

                            ' Slot 0 is the 1-based row number. Slot 1 is the treatment date,
                            ' falling back to the journal date when BehDato is NULL.
                            behh_inp(0) = i
                            If IsDBNull(JournalRS.Fields("BehDato").Value) = False Then
                                behh_inp(1) = Format(BStr(JournalRS.Fields("BehDato").Value), "Short Date")
                            Else
                                behh_inp(1) = Format(BStr(JournalRS.Fields("Dato").Value), "Short Date")
                            End If

                            ' A tooth number makes Flater expand it with the five surface flags.
                            ' Only entries whose first value is positive are kept, and each is
                            ' stored with its position in the Flater result.
                            If BNum(JournalRS.Fields("Tann").Value) > 0 Then
                                GjeldendeRegionsArrayList = Flater(CShort(JournalRS.Fields("Tann").Value), CBool(JournalRS.Fields("FL1").Value), CBool(JournalRS.Fields("FL2").Value), CBool(JournalRS.Fields("FL3").Value), CBool(JournalRS.Fields("FL4").Value), CBool(JournalRS.Fields("FL5").Value), 0, 0)
                                For iTann As Integer = 0 To GjeldendeRegionsArrayList.Count - 1
                                    RegionArr = CType(GjeldendeRegionsArrayList.Item(iTann), String())
                                    If CDbl(RegionArr(0)) > 0 Then
                                        ReDim strTann(3)
                                        strTann(0) = iTann
                                        strTann(1) = RegionArr(0)
                                        strTann(2) = RegionArr(1)
                                        strTann(3) = RegionArr(2)
                                        GjeldendeTaannArrayList.Add(strTann)
                                    End If
                                Next
                            ElseIf IsDBNull(JournalRS.Fields("Jaw").Value) = False AndAlso IsNumeric(JournalRS.Fields("Jaw").Value) Then

                                ' Without a tooth, a numeric Jaw value is expanded by Region, and
                                ' only entries marked "J" are kept, with position "0".
                                GjeldendeRegionsArrayList = Region(CInt(JournalRS.Fields("Jaw").Value))
                                For iTann As Integer = 0 To GjeldendeRegionsArrayList.Count - 1
                                    RegionArr = CType(GjeldendeRegionsArrayList.Item(iTann), String())
                                    If RegionArr(2) = "J" Then
                                        ReDim strTann(3)
                                        strTann(0) = CStr(0)
                                        strTann(1) = RegionArr(0)
                                        strTann(2) = RegionArr(1)
                                        strTann(3) = RegionArr(2)
                                        GjeldendeTaannArrayList.Add(strTann)
                                    End If
                                Next
                            End If

                            behh_inp(4) = BStr(JournalRS.Fields("TakstIDRef").Value)
                            ' The count goes into slot 8. It comes from CodeX only when
                            ' RateUsesNoOf accepts the Kode and CodeX is above 1; otherwise it is
                            ' 1. For example, CodeX 3 on such a code gives 3, and CodeX 1 gives 1.
                            If RateUsesNoOf(BNum(JournalRS.Fields("Kode").Value)) And BNum(JournalRS.Fields("CodeX").Value) > 1 Then
                                behh_inp(8) = CStr(JournalRS.Fields("CodeX").Value)
                            Else
                                behh_inp(8) = CStr(1)
                            End If

                            ' For Bitt, and for BittF with FK10 = 100, only slot 5 is set here:
                            ' FKHon with direct settlement, FKHon1 without.
                            If GjlRefType = OpusNRefType15.Bitt Then

                                If bolineDekk Then 'Her blir det lineDekk 
                                    behh_inp(5) = BNum(JournalRS.Fields("FKHon").Value)
                                Else
                                    behh_inp(5) = BNum(JournalRS.Fields("FKHon1").Value) 'Differansen OPP
                                End If

                            ElseIf GjlRefType = cls_HELFO.OpusNRefType15.BittF And FK10 = 100 Then
                                If bolineDekk Then
                                    behh_inp(5) = BNum(JournalRS.Fields("FKHon").Value)
                                Else
                                    behh_inp(5) = BNum(JournalRS.Fields("FKHon1").Value)
                                End If

                            ElseIf GjlRefType = cls_HELFO.OpusNRefType15.BittF And FK10 <> 100 Then   'Dette er en Orto
                                behh_inp(5) = BNum(JournalRS.Fields("FKHon2").Value)
                                If bolineDekk Then
                                    If flag_frikortOK Then

                                        If BNum(behh_inp(5)) < BNum(JournalRS.Fields("RefHon").Value) Then
                                            If JournalRS.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
                                                behh_inp(6) = BNum(JournalRS.Fields("FKHon").Value)
                                            Else
                                                behh_inp(6) = BNum(JournalRS.Fields("FKHon").Value)
                                            End If
                                        Else
                                            If JournalRS.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
                                                ' Ref50 halves the RefHon-based value. For example,
                                                ' RefHon 300 with count 2 gives 300 * 2 / 2 = 300,
                                                ' and without Ref50 it would be 600.
                                                behh_inp(6) = BNum(JournalRS.Fields("RefHon").Value) * BNum(behh_inp(8)) / 2
                                            Else
                                                behh_inp(6) = BNum(JournalRS.Fields("RefHon").Value) * BNum(behh_inp(8))
                                            End If
                                        End If
                                    Else
                                        behh_inp(6) = BNum(JournalRS.Fields("FKHon").Value)
                                    End If
                                Else
                                    behh_inp(6) = BNum(JournalRS.Fields("FKHon1").Value)
                                End If

                            Else
                                ' For these types, slot 7 starts as the rounding remainder of
                                ' FKHon2 (0 for PerioB). For example, FKHon2 412.40 gives 412.40 -
                                ' 412 = 0.40. Math.Round rounds half to even, so 412.50 also gives
                                ' 0.50.
                                Select Case GjlRefType
                                    Case OpusNRefType15.PerioB, OpusNRefType15.PerioA, OpusNRefType15.H12, OpusNRefType15.Attrisjon, OpusNRefType15.Hypo, OpusNRefType15.Allergi, OpusNRefType15.TannskadeA, OpusNRefType15.RøntgenLege
                                        If GjlRefType = OpusNRefType15.PerioB Then
                                            behh_inp(7) = 0
                                        Else
                                            behh_inp(7) = BNum(JournalRS.Fields("FKHon2").Value) - Math.Round(CDec(BNum(JournalRS.Fields("FKHon2").Value)))
                                        End If
                                        behh_inp(5) = BNum(JournalRS.Fields("FKHon2").Value)
                                        If bolineDekk Then
                                            If flag_frikortOK Then
                                                If BNum(behh_inp(5)) < BNum(JournalRS.Fields("RefHon").Value) Then
                                                    If JournalRS.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
                                                        'UFB - Plutselig. 
                                                        behh_inp(6) = Math.Floor(CDec(BNum(JournalRS.Fields("FKHon").Value) * BNum(behh_inp(8))))
                                                    Else
                                                        'UFB - Plutselig.
                                                        behh_inp(6) = BNum(JournalRS.Fields("FKHon").Value) * BNum(behh_inp(8))
                                                    End If
                                                Else
                                                    If JournalRS.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
                                                        behh_inp(6) = Math.Floor(CDec(BNum(JournalRS.Fields("FKHon2").Value) * BNum(behh_inp(8))))
                                                    Else
                                                        'UFB - Plutselig
                                                        behh_inp(6) = BNum(JournalRS.Fields("FKHon2").Value) * BNum(behh_inp(8))
                                                    End If
                                                End If
                                            Else
                                                If BNum(behh_inp(5)) < BNum(JournalRS.Fields("RefHon").Value) Then
                                                    If JournalRS.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
                                                        ' Half of RefHon times the count, floored. For
                                                        ' example, RefHon 315 with count 1 gives 157.5,
                                                        ' floored to 157.
                                                        behh_inp(6) = Math.Floor(CDec(BNum(JournalRS.Fields("RefHon").Value) * BNum(behh_inp(8)) / 2))
                                                    Else
                                                        behh_inp(6) = BNum(JournalRS.Fields("FKHon").Value)
                                                    End If
                                                Else
                                                    If JournalRS.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
                                                        behh_inp(6) = Math.Floor(CDec(BNum(JournalRS.Fields("RefHon").Value) * BNum(behh_inp(8)) / 2))
                                                    Else

                                                        behh_inp(6) = BNum(JournalRS.Fields("RefHon").Value) * BNum(behh_inp(8))

                                                    End If
                                                End If
                                            End If
                                        Else
                                            If JournalRS.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
                                                behh_inp(6) = Math.Floor(CDec(BNum(JournalRS.Fields("RefHon").Value) * BNum(behh_inp(8)) / 2))
                                            Else
                                                'Skal man utbetale egen pasientandel?
                                                If CDbl(behh_inp(5)) < BNum(JournalRS.Fields("RefHon").Value) Then
                                                    behh_inp(6) = BNum(JournalRS.Fields("FKHon1").Value)
                                                Else
                                                    behh_inp(6) = BNum(JournalRS.Fields("RefHon").Value) * BNum(behh_inp(8))
                                                End If
                                            End If
                                        End If

                                    Case OpusNRefType15.TUFKjort
                                        ' strRefHon and strResHon start with 31 slots. ReDim
                                        ' Preserve grows them when the row number goes past 30, so
                                        ' row 31 or later does not overflow.
                                        If i > UBound(strRefHon) Then
                                            ReDim Preserve strRefHon(CInt(i))
                                            ReDim Preserve strResHon(CInt(i))
                                        End If
                                        ' A free-card-type row (TUFKjort) sends its whole amount
                                        ' in slot 5, FKHon or FKHon1 depending on direct
                                        ' settlement. Slot 6 is 0.
                                        If bolineDekk Then
                                            strRefHon(i) = BNum(JournalRS.Fields("FKHon").Value)
                                            behh_inp(5) = BNum(JournalRS.Fields("FKHon").Value)
                                        Else
                                            strRefHon(i) = BNum(JournalRS.Fields("FKHon1").Value)
                                            behh_inp(5) = BNum(JournalRS.Fields("FKHon1").Value)
                                        End If
                                        strResHon(i) = 0
                                        behh_inp(6) = 0

                                    Case Else
                                        ' Every other type takes slot 5 as FKHon2 rounded to whole
                                        ' kroner. Slot 6 is FKHon or FKHon1 depending on direct
                                        ' settlement.
                                        behh_inp(5) = Math.Round(CDec(BNum(JournalRS.Fields("FKHon2").Value)))
                                        If bolineDekk Then
                                            behh_inp(6) = BNum(JournalRS.Fields("FKHon").Value)
                                        Else
                                            behh_inp(6) = BNum(JournalRS.Fields("FKHon1").Value)
                                        End If
                                End Select
                            End If

                            ' Reconciles slots 5 to 7. If both amounts are negative, slot 7 is
                            ' their difference. If slot 6 exceeds slot 5, slot 6 is capped at slot
                            ' 5 and slot 7 becomes 0; for example, 300 and 350 give 300 and 0.
                            ' Otherwise slot 7 = slot 5 - slot 6; for example, 500 and 400 give
                            ' 100.
                            If BNum(behh_inp(5)) < 0 And BNum(behh_inp(6)) < 0 Then
                                behh_inp(7) = BNum(behh_inp(5)) - BNum(behh_inp(6))
                            ElseIf BNum(behh_inp(5)) < BNum(behh_inp(6)) Then
                                behh_inp(6) = BNum(behh_inp(5))
                                behh_inp(7) = 0
                            Else
                                If JournalRS.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
                                    ' With Ref50, both amounts are rounded first. For example,
                                    ' 500.60 and 400.20 give 501 - 400 = 101.
                                    behh_inp(7) = CStr(Math.Round(CDec(BNum(behh_inp(5)))) - Math.Round(CDec(BNum(behh_inp(6)))))
                                Else
                                    behh_inp(7) = BNum(behh_inp(5)) - BNum(behh_inp(6))
                                End If
                            End If
                            ' Rate codes "423" and "504" replace the amounts worked out above.
                            ' Outside the free-card paths they are an 80/20 split of FKHon2: for
                            ' example, FKHon2 1000 gives slot 6 = 800 and slot 7 = 200, or 0 for
                            ' PerioB, with slot 5 = 0.
                            If behh_inp(4) = "423" Or behh_inp(4) = "504" Then
                                If IsRefTakst17(CType(GjlRefType, mod_Misc.OpusNRefType15)) Then
                                    If IsFrikortRef15(CType(GjlRefType, mod_Misc.OpusNRefType15), "") Then
                                        If flag_frikortOK Then
                                            ' With a valid free card and direct settlement, slot 5
                                            ' is reset to FKHon2, slot 6 keeps its earlier value,
                                            ' and slot 7 is only the rounding remainder.
                                            behh_inp(5) = 0

                                            If bolineDekk Then
                                                If GjlRefType = OpusNRefType15.PerioB Then
                                                    behh_inp(7) = 0
                                                Else
                                                    behh_inp(7) = BNum(JournalRS.Fields("FKHon2").Value) - Math.Round(CDec(BNum(JournalRS.Fields("FKHon2").Value)))
                                                End If
                                                behh_inp(5) = BNum(JournalRS.Fields("FKHon2").Value)
                                            Else
                                                behh_inp(6) = BNum(JournalRS.Fields("FKHon2").Value) / 100 * 80
                                                If GjlRefType = OpusNRefType15.PerioB Then
                                                    behh_inp(7) = 0
                                                Else
                                                    behh_inp(7) = BNum(JournalRS.Fields("FKHon2").Value) / 100 * 20
                                                End If
                                            End If
                                        Else
                                            behh_inp(5) = 0
                                            behh_inp(6) = BNum(JournalRS.Fields("FKHon2").Value) / 100 * 80
                                            If GjlRefType = OpusNRefType15.PerioB Then
                                                behh_inp(7) = 0
                                            Else
                                                behh_inp(7) = BNum(JournalRS.Fields("FKHon2").Value) / 100 * 20
                                            End If
                                        End If
                                    Else
                                        behh_inp(5) = 0
                                        behh_inp(6) = BNum(JournalRS.Fields("FKHon2").Value) / 100 * 80
                                        If GjlRefType = OpusNRefType15.PerioB Then
                                            behh_inp(7) = 0
                                        Else
                                            behh_inp(7) = BNum(JournalRS.Fields("FKHon2").Value) / 100 * 20
                                        End If
                                    End If
                                Else
                                    ' For other rates under a free-card-type invoice without a
                                    ' valid free card, slots 6 and 7 become empty strings, and
                                    ' only FKHon goes in slot 5.
                                    If IsFrikortRef15(CType(GjlRefType, mod_Misc.OpusNRefType15), "") Then
                                        If flag_frikortOK Then
                                            If GjlRefType = OpusNRefType15.PerioB Then
                                                behh_inp(7) = 0
                                            Else
                                                behh_inp(7) = BNum(JournalRS.Fields("FKHon2").Value) - Math.Round(CDec(BNum(JournalRS.Fields("FKHon2").Value)))
                                            End If
                                            behh_inp(5) = BNum(JournalRS.Fields("FKHon2").Value)

                                        Else
                                            behh_inp(5) = BNum(JournalRS.Fields("FKHon").Value)
                                            behh_inp(6) = ""
                                            behh_inp(7) = ""
                                        End If
                                    Else
                                        'Gir ingenting? Her blir feil? 
                                        If bolineDekk Then
                                            If GjlRefType = OpusNRefType15.TUF OrElse GjlRefType = OpusNRefType15.TUFKjort Then
                                                behh_inp(6) = 0
                                                behh_inp(5) = BNum(JournalRS.Fields("FKHon").Value)
                                            Else
                                                behh_inp(5) = BNum(JournalRS.Fields("FKHon").Value)
                                                behh_inp(6) = 0
                                            End If
                                        Else
                                            If GjlRefType = OpusNRefType15.TUF OrElse GjlRefType = OpusNRefType15.TUFKjort Then
                                                behh_inp(6) = 0
                                                behh_inp(5) = BNum(JournalRS.Fields("FKHon1").Value)
                                            Else
                                                behh_inp(5) = BNum(JournalRS.Fields("FKHon1").Value)
                                                behh_inp(6) = 0
                                            End If
                                        End If
                                        behh_inp(7) = 0
                                    End If
                                End If
                            End If

                            ' Type-specific adjustments run after the general amounts are set.
                            ' BittF rows are left as they are.
                            Select Case GjlRefType
                                Case cls_HELFO.OpusNRefType15.BittF

                                Case cls_HELFO.OpusNRefType15.PerioB, cls_HELFO.OpusNRefType15.PerioA
                                    ' For prescription rates 705-707 only PerioA loses its share,
                                    ' 423 is left as it is, and every other rate zeroes the share
                                    ' for PerioB.
                                    Select Case behh_inp(4)
                                        Case "705", "706", "707" 'Takster for Resept som ikke skal ha egenandel
                                            If GjlRefType = OpusNRefType15.PerioA Then behh_inp(7) = 0
                                        Case "423"
                                            'No Operation
                                        Case Else
                                            If GjlRefType <> OpusNRefType15.PerioA Then behh_inp(7) = 0

                                    End Select

                                    ' Rate 501 with Refusjon 10 records 10 in slot 11, so the row
                                    ' is still emitted later even if slot 6 is 0. Without a valid
                                    ' free card, all three amounts are zeroed.
                                    If behh_inp(4) = "501" And JournalRS.Fields("Refusjon").Value = 10 Then 'Tester for 501.
                                        If flag_frikortOK Then
                                            behh_inp(5) = BNum(JournalRS.Fields("FKHon2").Value) ' RefNotaHon nesten 0, men egenandelen er full av SkPro og rest pga. ROTT. Får da 0 ! ?? 
                                            behh_inp(7) = 0
                                            behh_inp(11) = JournalRS.Fields("Refusjon").Value
                                        Else
                                            behh_inp(5) = 0
                                            behh_inp(6) = 0
                                            behh_inp(7) = 0
                                            behh_inp(11) = JournalRS.Fields("Refusjon").Value
                                        End If
                                    End If

                                Case cls_HELFO.OpusNRefType15.SAMK 'Kreftbehanling
                                    Select Case behh_inp(4)
                                        Case "705", "706", "707" 'Takster for Resept som ikke skal ha egenandel
                                            behh_inp(7) = 0
                                    End Select

                                ' For Hypo and Allergi, the listed rate codes always take slot 6
                                ' from FKHon and override the earlier choice.
                                Case cls_HELFO.OpusNRefType15.Hypo, cls_HELFO.OpusNRefType15.Allergi
                                    Select Case behh_inp(4)
                                        Case "201", "202", "203", "204", "210", "211", "212", "301", "302", "303", "304", "306"
                                            behh_inp(6) = BNum(JournalRS.Fields("FKHon").Value)
                                    End Select

                            End Select
                            ' The running totals use BNum, so empty strings from the branches
                            ' above are counted through BNum and not through CDbl.
                            sumHon += BNum(behh_inp(6))
                            EgetHon += BNum(behh_inp(7))
                            SumRegninger += BNum(behh_inp(5))

                            ' Annet collects the amount sent as the second sum. For reimbursable
                            ' types it takes slot 5 under a free card, or for BittF with FK10 =
                            ' 100, and slot 6 otherwise. For all other types it takes slot 5.
                            If IsRefTakst17(CType(GjlRefType, mod_Misc.OpusNRefType15)) Then
                                If flag_frikortOK Then
                                    Annet += BNum(behh_inp(5))
                                Else
                                    If GjlRefType = OpusNRefType15.BittF And FK10 = 100 Then
                                        Annet += BNum(behh_inp(5))
                                    ElseIf GjlRefType = OpusNRefType15.BittF And FK10 <> 100 Then
                                        Annet += BNum(behh_inp(6))
                                    Else
                                        Annet += BNum(behh_inp(6))
                                    End If
                                End If
                            Else
                                Annet += BNum(behh_inp(5))
                            End If
                            ' Under a valid free card the patient share is added to Annet too,
                            ' except for BittF rows.
                            If flag_frikortOK AndAlso Not GjlRefType = OpusNRefType15.BittF Then Annet += BNum(behh_inp(7))

                            GjeldendeTakstArrayList.Add(behh_inp)

                            i += 1
                            JournalRS.MoveNext()
                        Loop
                        LukkRecordset(JournalRS)
                        JournalRS = Nothing
                        ' The last row may have switched the type to TUFKjort, so the
                        ' invoice-level type is restored before the total checks below.
                        GjlRefType = GjlRefTypeOppgj

                        ' EgetHon, the summed patient share, is only kept for reimbursable types
                        ' other than PerioB, other than the Hypo..RøntgenLege range and other than
                        ' BittF.
                        If IsRefTakst17(CType(GjlRefType, mod_Misc.OpusNRefType15)) = False Then
                            EgetHon = 0
                        End If

                        ' AndAlso binds tighter than OrElse, so this reads as PerioB, or any type
                        ' from Hypo to RøntgenLege. The range depends on the enum's numeric order.
                        If GjlRefType = OpusNRefType15.PerioB OrElse GjlRefType >= OpusNRefType15.Hypo AndAlso GjlRefType <= OpusNRefType15.RøntgenLege Then
                            EgetHon = 0
                        End If

                        If GjlRefType = OpusNRefType15.BittF Then
                            EgetHon = 0
                        End If

                        ' Under a valid free card, the patient share is folded into Egenandel and
                        ' EgetHon is zeroed, so the sum claim sends 0 as its first amount.
                        If flag_frikortOK Then
                            Egenandel = CStr(sumHon + EgetHon)
                            EgetHon = 0
                        Else
                            Egenandel = CStr(sumHon)
                        End If

                        Dim RefNR As String = ID
                        Dim TekstL5 As String
                        Dim mList As String
                        Dim mLt As String = ""

                        ' Opens the Behandling level inside the Enkeltregning. It carries the
                        ' invoice's ICD-10 code, the reference type chosen above, the HPR and the
                        ' sibling and BehForm codes.
                        BehandlerKrav.AddBehandlingTarget(BStr((NotaRS.Fields("PasICD10").Value)), "7110", GjeldendeRefTypeNotaXML, "1", Trim(BStr(NotaRS.Fields("Sykdomslistepunkt").Value)), Nothing, Nothing, Nothing, 0, Trim(BStr(NotaRS.Fields("HPR").Value)), behh_k1, behh_k2, behh_k3, behh_k4)

                        ' When no row gave a tooth or region and the system is IS2020, all "J"
                        ' entries from Region(0) are used, so the treatment still carries regions.
                        If GjeldendeTaannArrayList.Count = 0 Then
                            Select Case InsuranceSystem
                                'Fyll ut med hele?
                                Case cls_HELFO.OpusNInsuranceSystem.IS2020
                                    GjeldendeRegionsArrayList = Region(0)
                                    ' The loop reuses i, which now counts from 0 over list
                                    ' positions instead of from 1 over journal rows.
                                    For i = 0 To GjeldendeRegionsArrayList.Count - 1
                                        RegionArr = CType(GjeldendeRegionsArrayList.Item(CInt(i)), String())
                                        If RegionArr(2) = "J" Then
                                            ReDim strTann(3)
                                            strTann(0) = CStr(0)
                                            strTann(1) = RegionArr(0)
                                            strTann(2) = RegionArr(1)
                                            strTann(3) = RegionArr(2)
                                            GjeldendeTaannArrayList.Add(strTann)
                                        End If
                                    Next
                            End Select
                        End If

                        For i = 0 To GjeldendeTaannArrayList.Count - 1
                            Select Case InsuranceSystem
                                Case OpusNInsuranceSystem.IS2020
                                    strTann = CType(GjeldendeTaannArrayList.Item(CInt(i)), String())
                                    ' For IS2020, a positive non-jaw entry is sent as its first
                                    ' two values joined, followed by the third. Jaw entries, and
                                    ' entries whose first value is not positive, are sent as their
                                    ' first and second values.
                                    If CDbl(strTann(1)) > 0 And Not strTann(3) = "J" Then
                                        Dim kr As String = strTann(1)
                                        Dim Regtall As String = strTann(2)
                                        BehandlerKrav.AddTann(kr & Regtall, strTann(3))
                                    Else
                                        BehandlerKrav.AddTann(strTann(1), strTann(2))
                                    End If
                                Case Else
                                    strTann = CType(GjeldendeTaannArrayList.Item(CInt(i)), String())
                                    ' For other systems, only entries with a positive first value
                                    ' are sent. Nothing is emitted for the rest.
                                    If CDbl(strTann(1)) > 0 Then
                                        Dim kr As String = strTann(1)
                                        Dim Regtall As String = strTann(2)
                                        BehandlerKrav.AddTann(kr & Regtall, strTann(3))
                                    End If
                            End Select
                        Next

                        For i = 0 To GjeldendeTakstArrayList.Count - 1
                            Dim mArr As String() = CType(GjeldendeTakstArrayList.Item(CInt(i)), String())

                            ' And binds tighter than Or, so a row is emitted when slot 6 is
                            ' non-zero, or when it is the 501/Refusjon 10 row. Slot 6 values of ""
                            ' would make CDbl throw, which sends the method into the Catch.
                            If Not (BNum(mArr(6)) = 0) Or mArr(4) = "501" And BNum(mArr(11)) = 10 Then
                                ' AddTakst gets a unit price and the count. For example, slot 6 =
                                ' 600 with count 3 gives 200 x 3. Under a valid free card, slot 5
                                ' is divided instead.
                                If CDbl(mArr(8)) > 1 Then
                                    If flag_frikortOK Then
                                        BehandlerKrav.AddTakst(CDbl(mArr(5)) / CDbl(mArr(8)), "NOK", mArr(4), CInt(mArr(8))) ' dette kom ut feil for forholdsmessig oppdeling
                                    Else
                                        BehandlerKrav.AddTakst(CDbl(mArr(6)) / CDbl(mArr(8)), "NOK", mArr(4), CInt(mArr(8))) ' dette kom ut feil for forholdsmessig oppdeling
                                    End If
                                Else
                                    If flag_frikortOK Then
                                        BehandlerKrav.AddTakst(CDbl(mArr(5)), "NOK", mArr(4), CInt(mArr(8))) ' dette kom ut feil for forholdsmessig oppdeling
                                    Else
                                        BehandlerKrav.AddTakst(CDbl(mArr(6)), "NOK", mArr(4), CInt(mArr(8))) ' dette kom ut feil for forholdsmessig oppdeling
                                    End If
                                End If
                            ElseIf BNum(mArr(5)) <> 0 Then
                                If CDbl(mArr(8)) > 1 Then
                                    BehandlerKrav.AddTakst(CDbl(mArr(5)) / CDbl(mArr(8)), "NOK", mArr(4), CInt(mArr(8)))
                                Else
                                    BehandlerKrav.AddTakst(CDbl(mArr(5)), "NOK", mArr(4), CInt(mArr(8)))
                                End If
                            End If

                            BNum(EgetHon)

                        Next

                        ' Closes the Behandling with the totals: EgetHon (0 under a valid free
                        ' card or the excluded types) and Annet.
                        BehandlerKrav.AddEnkeltregningSumKrav(CDbl(EgetHon), "NOK", Annet, "NOK")

                        ' The two StepOut calls close the levels opened by AddBehandlingTarget and
                        ' AddEnkeltregningTarget17, in reverse order.
                        BehandlerKrav.StepOut() 'Behandling
                        BehandlerKrav.StepOut() 'Enkeltregning
                    End If
                End If
            End If

        Catch ex As Exception
            ' Any exception, including conversion errors on row values, makes the method return
            ' Nothing. Callers must check for it before using the handler.
            BehandlerKrav = Nothing
        Finally
            ' Runs on every path, including the credit-mode early Return, and closes all three
            ' recordsets.
            LukkRecordset(JournalRS)
            LukkRecordset(NotaRS)
            LukkRecordset(oRS)
        End Try

        Return BehandlerKrav
    End Function
End Class

End Namespace
