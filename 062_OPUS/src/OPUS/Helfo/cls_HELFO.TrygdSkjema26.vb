Imports System.Data.OleDb
Imports HWND = System.Int32
Imports System.Windows.Forms
Imports VB = Microsoft.VisualBasic

Imports Rallavik.DataAccess
Imports Rallavik.DataAdministration

Imports OPUS.UI.General
Imports ADODB

Imports vl = RALLAVIK.GalbemexLink

Imports Proxy_Segment_040401

Namespace OPUS.Helfo
Partial Public Class cls_HELFO


#Region "Helt nye grep"

    ''' <summary>
    ''' Fills BehandlerKrav with one electronic claim for the bill linked to journal row jrID. A
    ''' jrID of 0 or less returns it unchanged.
    ''' </summary>
    Function SkrivNoTrygdSkjema26(ByVal BehandlerKrav As BehandlerKravHandler, ByVal jrID As Integer, ByVal PrintRpt As Boolean, InsuranceSystem As OpusNInsuranceSystem, Optional bForce As Boolean = False, Optional _kredit As Boolean = False)
        ' The same recordset variable serves four queries in turn. Each query's recordset is
        ' closed through LukkRecordset before a new Recordset is assigned, and the Finally block
        ' closes whatever is left open, including rsTK and rsP.
        Dim rs As ADODB.Recordset
        Dim Regningstypetekst As String = ""
        Dim sSql As String
        ' TVRID is the TKassen ID of the bill that the journal row belongs to, and every later
        ' query keys on it. If the first query finds nothing, it stays 0 and the later lookups use
        ' that value.
        Dim TVRID As Long
        Dim DirekteOppgjorTVR As Boolean
        Dim Refusjon As OpusNRefusion
        Dim RefusjonOrto As Integer
        Dim FKHon As Decimal
        Dim FriKortBrukt As Boolean

        ' RefHon and diffHon are running totals of the refund slot (6) and the difference slot (7)
        ' over all journal rows of the bill. After the loop, diffHon is cleared for several claim
        ' types and becomes the first amount of the sum claim.
        Dim RefHon As Decimal
        Dim diffHon As Decimal

        Dim RefTyp As OpusNRefType15

        Dim TannNr() As String
        Dim sTann() As String
        Dim TannKode(30) As String
        Dim TannFlate(30) As String
        Dim TG20Antall(30) As String
        Dim PEDato(30) As String
        Dim RefusiertBeløp As String
        Dim ArkNr As String
        Dim SpecialHandle As Boolean
        Dim PasForrigeTannlege As String
        Dim PasFrikortTrygdekontor As String
        Dim Rettighet As Boolean
        Dim DirekteGiro As Boolean
        Dim sHPR As String
        Dim sDelOppgjorNr As String
        Dim BehTakst() As String
        Dim BehandlingsTekst(30) As String
        Dim RefHonorarERef(30) As String
        Dim BehHonorar(30) As String
        Dim TotalRefLøpeNr(30) As String
        Dim TotalrefKorLøpeNr(30) As String
        Dim TotalBHon(30) As String
        Dim sStr As String

        Dim i As Long

        ' arrTanNr collects four-string entries (surface index, number, surface and marker) from
        ' every row, and arrBehTakst collects one twelve-slot array per journal row. Both are
        ' emitted only after the loop, once the treatment element has been added.
        Dim arrTanNr As New ArrayList
        Dim arrTann As New ArrayList
        Dim arrBehTakst As New ArrayList

        Dim targetUserString As String
        Dim targetGuidString As String
        Dim targetCreationDate As Date
        Dim targetSex As String
        Dim rsP As ADODB.Recordset
        Dim rsTK As ADODB.Recordset
        Dim bOrthoRecord As Boolean = False
        Dim orthoRefusion As OpusNRefusion
        Dim koreksjonsKode As String = Nothing
        Dim koreksjonsTekst As String = Nothing
        Dim refTypeCode As String = Nothing
        Dim refTypeText As String = Nothing
        Dim behandlerFormCode As String = Nothing
        Dim behandlerFormText As String = Nothing
        Dim dateBehandlet As String = Nothing
        Dim dateEdiPas As String = Nothing
        ' refBasisBeløp starts at 0 and grows by one amount per journal row, with the rules in the
        ' loop picking the fee, the refund or fee plus difference. It is sent as the second amount
        ' of the sum claim.
        Dim refBasisBeløp As Double = 0
        ' dateHenvisning stays Nothing when TKassen has no HenvisningsDato, and is passed on as it
        ' is to AddBehandlingTarget.
        Dim dateHenvisning As Date?

        Try

            If (jrID > 0) Then

                rs = New ADODB.Recordset
                ' jrID is an Integer, so the concatenated text can only hold digits. The WHERE on
                ' Journal.ID means a TKassen row comes back only when the journal row exists and
                ' points at it through TVRID.
                sSql = _
                  "SELECT TKassen.*, Journal.BID, Journal.RID, Journal.Dato, Journal.BehDato " & _
                  "FROM TKassen " & _
                  "LEFT JOIN Journal ON TKassen.ID = Journal.TVRID " & _
                  "WHERE Journal.ID = " & jrID
                rs.Open(sSql, Con, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)

                If (Not rs.EOF) Then
                    ' TKassen.* comes first in the select list, so ID here is the TKassen key, not
                    ' the journal row's key.
                    TVRID = BNum(rs.Fields("ID").Value)
                    ' dateEdiPas holds the journal date, and below it serves only as the fallback
                    ' when no row of the bill has a BehDato.
                    dateEdiPas = EDIDato(CDate(rs.Fields("Dato").Value))
                    If (Not IsDBNull(rs.Fields("HenvisningsDato").Value)) Then dateHenvisning = DirectCast(rs.Fields("HenvisningsDato").Value, Date?)

                End If

                LukkRecordset(rs)
                rs = New ADODB.Recordset
                ' MIN always returns one row. When no journal row of the claim has a BehDato, the
                ' journal date of the first query is used.
                sSql = "SELECT MIN(BehDato) AS Behdato FROM Journal WHERE (TVRID = " & TVRID & ")"
                rs.Open(sSql, Con, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)
                If (Not rs.EOF) Then
                    If Not (IsDBNull(rs.Fields("BehDato").Value)) Then
                        ' CStr turns the date into text in the current culture, and the CDate
                        ' calls that build the bill header parse it back with that same culture.
                        dateBehandlet = CStr(rs.Fields("BehDato").Value)
                    Else
                        dateBehandlet = dateEdiPas
                    End If
                End If

                rsTK = New ADODB.Recordset
                sSql = "Select * From TKassen Where ID=" & TVRID
                ' rsTK stays open to the end because its fields are read again when the treatment
                ' element is built after the loop.
                rsTK.Open(sSql, Con, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)


                ' Without a TKassen row nothing is added, and the builder goes back to the caller
                ' as it came in.
                If Not (rsTK.EOF) Then

                    ' A credit note sends only the bill header with KredittGuid and returns at
                    ' once, with no patient, treatment, teeth or fee lines. Any other bill uses
                    ' RegningGuid.
                    If (_kredit = True) Then
                        BehandlerKrav.AddEnkeltregningTarget17(CheckGuid(CStr(rsTK.Fields("KredittGuid").Value)), CBool(BBoolToStr(_kredit)), CStr(rsTK.Fields("ID").Value), New Date?(CDate(dateBehandlet)), BStr(rsTK.Fields("Merknad").Value), True, False)
                        ' On the credit path rsP is never opened, and the Finally block still runs
                        ' on the way out.
                        BehandlerKrav.StepOut()
                        Return (BehandlerKrav)
                    Else
                        BehandlerKrav.AddEnkeltregningTarget17(CheckGuid(CStr(rsTK.Fields("RegningGuid").Value)), CBool(BBoolToStr(_kredit)), CStr(rsTK.Fields("ID").Value), New Date?(CDate(dateBehandlet)), BStr(rsTK.Fields("Merknad").Value), True, False)
                    End If


                    rsP = New ADODB.Recordset
                    ' PID is taken straight from the bill row, so the patient is the one the bill
                    ' belongs to.
                    rsP.Open("Select * From Patient Where ActorID=" & rsTK.Fields("PID").Value, Con, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
                    If (Not rsP.EOF) Then

                        ' An ortho-flagged patient brings its refund from OrthoRefund, and this
                        ' value can be replaced later by the bill's own RefusjonOrto.
                        If (rsP.Fields("OrthoRecord").Value = True) Then
                            bOrthoRecord = True
                            orthoRefusion = CType(BNum(rsP.Fields("OrthoRefund").Value), OpusNRefusion)
                        End If

                        ' **** KUNDEOPPLYSNINGER  ****
                        targetSex = CStr(BNum(rsP.Fields("Sex").Value))
                        ' A sex value of 0 is sent as "9".
                        If (targetSex = 0) Then targetSex = "9"
                        ' A D-number is built from BuildDNumber on the birth date plus the
                        ' 5-character PersonalNo. An ordinary number is ddMMyy plus PersonalNo, 6
                        ' + 5 = 11 characters. If PersonalNo is not 5 characters, only the
                        ' identifier type is sent.
                        If (rsP.Fields("HasDNumber").Value <> 0) Then
                            If IsDate(rsP.Fields("BirthDate").Value) Then
                                targetCreationDate = EDIDato(CDate(rsP.Fields("BirthDate").Value))
                                If Len(BStr(rsP.Fields("PersonalNo").Value)) = 5 Then
                                    targetUserString = "DNR"
                                    ' targetUserString is set in both inner branches, so a patient
                                    ' with a valid birth date always sends an identifier type,
                                    ' with or without the number.
                                    targetGuidString = BuildDNumber(CDate(rsP.Fields("BirthDate").Value)) & BStr(rsP.Fields("PersonalNo").Value)
                                Else
                                    targetUserString = "DNR"
                                    targetGuidString = Nothing
                                End If

                            Else
                                ' Nothing on a Date gives its default value, so New
                                ' Date?(targetCreationDate) further down carries that value, not
                                ' an empty date.
                                targetCreationDate = Nothing
                                targetUserString = Nothing
                                targetGuidString = Nothing
                            End If
                        Else
                            If IsDate(rsP.Fields("BirthDate").Value) Then
                                targetCreationDate = EDIDato(CDate(rsP.Fields("BirthDate").Value))
                                If Len(BStr(rsP.Fields("PersonalNo").Value)) = 5 Then
                                    targetUserString = "FNR"
                                    targetGuidString = Format(rsP.Fields("BirthDate").Value, "ddMMyy") & BStr(rsP.Fields("PersonalNo").Value)
                                Else
                                    targetUserString = "FNR"
                                    targetGuidString = Nothing
                                End If
                            Else
                                targetCreationDate = Nothing
                                targetUserString = Nothing
                                targetGuidString = Nothing
                            End If
                        End If

                        Dim eeaContent As OPUS.BusinessLogic.Helpers.EeaClaimContent = Nothing
                        ' EEA data is looked up by TVRID. Without an entry the nationality is "NO"
                        ' and no EEA block is added.
                        eeaClaimContents.TryGetValue(TVRID, eeaContent)

                        ' Surname, given name and nationality come from the patient row or the EEA
                        ' entry, and the middle name is always Nothing. The remaining arguments
                        ' are the values worked out above or fixed literals.
                        BehandlerKrav.AddPatientTarget(LTStrTrim(rsP.Fields("LastName").Value), Nothing, LTStrTrim(rsP.Fields("FirstName").Value), targetSex,
                                                       If(eeaContent Is Nothing, "NO", eeaContent.Nationality), targetGuidString,
                                                       targetUserString, "8116", New Date?(targetCreationDate), "1", Nothing)

                        'EEA-dokument
                        If eeaContent IsNot Nothing AndAlso eeaContent.EeaDok IsNot Nothing Then
                            ' The EEA block is added only when both the entry and its EeaDok
                            ' exist, and all its other fields come from that same entry.
                            BehandlerKrav.AddEEA(eeaContent.EeaDok, Nothing, eeaContent.EeaCardId, eeaContent.EeaId, eeaContent.InstitutionName, eeaContent.InstitutionNo, eeaContent.ValidFrom, eeaContent.ValidTo)
                        End If

                    Else
                        ' When no Patient row matches PID, a patient element is still added with
                        ' fixed literal values, so the single StepOut below closes the same level
                        ' on both branches.
                        BehandlerKrav.AddPatientTarget("family", "middle", "given", "0", "NO", "00000000000", "XXX", "8116", New Date?(DateTime.Parse("1990-05-01")), "1", Nothing)
                    End If
                    ' The number of StepOut calls matches the levels opened: one here, two after
                    ' the sum claim, and one on the credit path.
                    BehandlerKrav.StepOut()


                    ' The frikort check runs last, so a frikort date overrides "K" and "Y" with
                    ' "F".
                    If rsTK.Fields("Regningtype").Value = 5 Then
                        ' Any other Regningtype with no frikort date leaves refTypeCode as Nothing
                        ' when it reaches AddBehandlingTarget.
                        refTypeCode = "K"

                    ElseIf rsTK.Fields("Regningtype").Value = 4 Then
                        refTypeCode = "Y"
                    End If

                    If (IsDate(rsTK.Fields("PasFrikortDato").Value)) Then
                        refTypeCode = "F"
                    End If


                    ' Ortho refund Ref60 or Ref90 marks the claim with sibling discount "S".
                    If bOrthoRecord = True Then
                        If orthoRefusion = OpusNRefusion.Ref60 Or orthoRefusion = OpusNRefusion.Ref90 Then
                            koreksjonsKode = "S"
                            koreksjonsTekst = "Søskenmoderasjon"
                        End If
                    End If


                    If Not IsDBNull(rsTK.Fields("BehForm").Value) Then
                        ' Both behandlerForm values stay Nothing when BehForm is null. Otherwise
                        ' the trimmed code is looked up to get its text.
                        behandlerFormCode = Trim(BStr(rsTK.Fields("BehForm").Value))
                        behandlerFormText = GetBehFormTekstFraKode(behandlerFormCode)
                    End If

                    LukkRecordset(rs)
                    rs = New ADODB.Recordset
                    ' This query reads the bill row again, now for the settlement and frikort
                    ' fields that drive the amount rules in the loop.
                    sSql =
                      "SELECT TKassen.*, Journal.BID, Journal.RID, Journal.Dato " &
                      "FROM TKassen " &
                      "LEFT JOIN Journal ON TKassen.ID = Journal.TVRID " &
                      "WHERE Journal.ID = " & jrID
                    rs.Open(sSql, Con, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)

                    If (Not rs.EOF) Then
                        TVRID = BNum(rs.Fields("ID").Value)
                        dateEdiPas = Format(mod_Misc.BStr(rs.Fields("Dato").Value), "Short Date")
                        ArkNr = mod_Misc.BStr(rs.Fields("PasDiagnose").Value)
                        ArkNr = mod_Misc.BStr(rs.Fields("PasICD10").Value)
                        ' CBool on a null NyPasient, DirekteOppgjor, Rettighet or DirekteGiro
                        ' field throws, and that exception ends in the Catch, which returns
                        ' Nothing.
                        SpecialHandle = CBool(rs.Fields("NyPasient").Value)
                        PasForrigeTannlege = mod_Misc.BStr(rs.Fields("PasForrigeTannlege").Value)

                        'frikort as boolean
                        FriKortBrukt = False
                        ' Any non-empty PasFrikortDato counts as frikort used.
                        sStr = BStr(rs.Fields("PasFrikortDato").Value)
                        If sStr <> "" Then
                            FriKortBrukt = True
                        End If
                        PasFrikortTrygdekontor = mod_Misc.BStr(rs.Fields("PasFrikortTrygdekontor").Value)
                        ' In most rules below, DirekteOppgjorTVR decides whether a row's amount is
                        ' read from FKHon or from FKHon1.
                        DirekteOppgjorTVR = CBool(rs.Fields("DirekteOppgjor").Value)

                        Regningstypetekst = NoRefTypeLangTekst15(CType(BNum(rs.Fields("Regningtype").Value), OpusNRefType15))
                        Rettighet = CBool(rs.Fields("Rettighet").Value)
                        RefTyp = CType(BNum(rs.Fields("Regningtype").Value), OpusNRefType15)
                        ' RefusjonOrto serves two roles below. It is a refund value for ortho
                        ' claims, and when it equals 100 it makes BittF rows take their fee from
                        ' FKHon or FKHon1 like Bitt rows.
                        RefusjonOrto = CInt(BNum(rs.Fields("RefusjonOrto").Value))
                        If RefTyp = OpusNRefType15.Bitt Then
                            ' A Bitt bill for a patient without the ortho flag becomes an ortho
                            ' claim when its own RefusjonOrto is above 0, and that value becomes
                            ' the refund.
                            If Not bOrthoRecord And RefusjonOrto > 0 Then
                                bOrthoRecord = True
                                orthoRefusion = CType(RefusjonOrto, OpusNRefusion)
                                If orthoRefusion = OpusNRefusion.Ref60 Or orthoRefusion = OpusNRefusion.Ref90 Then
                                    koreksjonsKode = "S"
                                    koreksjonsTekst = "Søskenmoderasjon"
                                End If
                            End If
                            ' For an ortho claim, a RefusjonOrto of 4 or 5 on the claim replaces
                            ' the refund taken from the patient record, and may set the sibling
                            ' correction.
                            If bOrthoRecord AndAlso (Not orthoRefusion = OpusNRefusion.Ref60 Or Not orthoRefusion = OpusNRefusion.Ref90) AndAlso (RefusjonOrto = 4 Or RefusjonOrto = 5) Then
                                orthoRefusion = CType(RefusjonOrto, OpusNRefusion)
                                If orthoRefusion = OpusNRefusion.Ref60 Or orthoRefusion = OpusNRefusion.Ref90 Then
                                    koreksjonsKode = "S"
                                    koreksjonsTekst = "Søskenmoderasjon"
                                End If
                            End If
                        Else
                            ' Resetting here does not clear a koreksjonsKode that was already set
                            ' from the patient record.
                            bOrthoRecord = False
                            orthoRefusion = OpusNRefusion.Ref0
                        End If
                        ' store Refusjonproscent in a Bitt-omsorg-claim
                        If RefTyp = OpusNRefType15.Bitt Then
                            ' Regningstypetekst gets the refund percentage from SettRefProsent
                            ' appended: the type name, a dash, the percentage and a percent sign.
                            Regningstypetekst &= " - " & SettRefProsent(CType(BNum(rs.Fields("RefusjonOrto").Value), OpusNRefusion)) & "%"
                        End If
                        DirekteGiro = CBool(rs.Fields("DirekteGiro").Value)
                        sHPR = BStr(rs.Fields("HPR").Value)
                        ' sDelOppgjorNr stays Nothing unless DelOppgjorNr is above 0.
                        If BNum(rs.Fields("DelOppgjorNr").Value) > 0 Then
                            sDelOppgjorNr = BStr(rs.Fields("DelOppgjorNr").Value)
                        End If
                    End If


                    LukkRecordset(rs)
                    rs = New ADODB.Recordset
                    sSql =
                      "SELECT * FROM Journal " &
                      "WHERE Journal.TVRID = " & TVRID & " AND Kode NOT IN (32000,32001,22400)"

                    rs.Open(sSql, Con, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)

                    RefHon = 0
                    diffHon = 0

                    ' The slots used are: 0 running number, 1 date, 4 fee code, 5 fee, 6 refund, 7
                    ' difference, 8 count, and 11 the Refusjon kept for code 501.
                    ReDim BehTakst(11)
                    ReDim TannNr(2)
                    ' i starts at 1 and serves both as the running number in slot 0 and as the
                    ' index into BehandlingsTekst and RefHonorarERef.
                    i = 1
                    ' RefTypOppgj keeps the claim's type, because RefTyp is overwritten per row
                    ' and must be restored for rows with a Refusjon below 75 and after the loop.
                    Dim RefTypOppgj As OpusNRefType15 = RefTyp

                    While (Not rs.EOF)

                        ' Each row needs a fresh array. arrBehTakst stores a reference, so reusing
                        ' one array would leave every stored row pointing at the values of the
                        ' last row.
                        ReDim BehTakst(11)

                        ' A Refusjon of 75 or more marks the row as TUFKjort, and the refund type
                        ' becomes the value minus 75 (85 gives 10). The other rows and the
                        ' claim-level checks after the loop keep the claim's RefTyp.
                        If (BNum(rs.Fields("Refusjon").Value)) >= 75 Then
                            Refusjon = CType(CInt(rs.Fields("Refusjon").Value - 75), OpusNRefusion)
                            RefTyp = OpusNRefType15.TUFKjort
                        Else
                            RefTyp = RefTypOppgj
                        End If
                        ' Slot 1 holds the row's BehDato, or its journal Dato when BehDato is
                        ' null.
                        BehTakst(0) = CStr(i)
                        If Not IsDBNull(rs.Fields("BehDato").Value) Then
                            BehTakst(1) = Format(BStr(rs.Fields("BehDato").Value), "Short Date")
                        Else
                            BehTakst(1) = Format(BStr(rs.Fields("Dato").Value), "Short Date")
                        End If

                        If BNum(rs.Fields("Tann").Value) > 0 Then
                            ' Only surfaces whose first field is above 0 are kept. A row with no
                            ' tooth number falls back to a numeric Jaw region.
                            arrTann = mod_Misc.Flater(CType(rs.Fields("Tann").Value, Int16), CBool(rs.Fields("FL1").Value), CBool(rs.Fields("FL2").Value), CBool(rs.Fields("FL3").Value), CBool(rs.Fields("FL4").Value), CBool(rs.Fields("FL5").Value), 0, 0)
                            For iFlate As Integer = 0 To arrTann.Count - 1
                                sTann = CType(arrTann(iFlate), String())
                                If sTann(0) > 0 Then
                                    ' Each kept surface gets its own new array, for the same
                                    ' reason as BehTakst, since arrTanNr holds references. The
                                    ' entry stores the surface index, then the three strings
                                    ' Flater returned, which the tooth loop at the end reads as
                                    ' number, surface and marker.
                                    ReDim TannNr(3)
                                    TannNr(0) = CStr(iFlate)
                                    TannNr(1) = sTann(0)
                                    TannNr(2) = sTann(1)
                                    TannNr(3) = sTann(2)
                                    arrTanNr.Add(TannNr)
                                End If
                            Next
                        ElseIf (Not IsDBNull(rs.Fields("Jaw").Value)) AndAlso IsNumeric(rs.Fields("Jaw").Value) Then
                            ' Only Region entries whose third string is J are kept, and their
                            ' surface index is stored as 0.
                            arrTann = mod_Misc.Region(CType(rs.Fields("Jaw").Value, Integer))
                            For iFlate As Integer = 0 To arrTann.Count - 1
                                sTann = CType(arrTann(iFlate), String())
                                If sTann(2) = "J" Then
                                    ReDim TannNr(3)
                                    TannNr(0) = CStr(0)
                                    TannNr(1) = sTann(0)
                                    TannNr(2) = sTann(1)
                                    TannNr(3) = sTann(2)
                                    arrTanNr.Add(TannNr)
                                End If
                            Next
                        End If

                        ' Slot 4 holds the fee code as text, and every later code check, such as
                        ' 423, 504, 501 and 705, compares against this string.
                        BehTakst(4) = BStr(rs.Fields("TakstIDRef").Value)
                        ' The count comes from CodeX only when RateUsesNoOf accepts the code and
                        ' CodeX is above 1. Every other row counts as 1, and that count is later
                        ' used as a divisor.
                        If RateUsesNoOf(CInt(BNum(rs.Fields("Kode").Value))) And BNum(rs.Fields("CodeX").Value) > 1 Then
                            BehTakst(8) = CStr(rs.Fields("CodeX").Value)
                        Else
                            BehTakst(8) = CStr(1)
                        End If

                        ' Bitt rows set only the fee in slot 5, from FKHon with direct settlement
                        ' and from FKHon1 without it. The refund slot is left unset until the
                        ' reconciliation below.
                        If RefTyp = OpusNRefType15.Bitt Then
                            If DirekteOppgjorTVR = True Then
                                BehTakst(5) = CStr(BNum(rs.Fields("FKHon").Value))
                            Else
                                BehTakst(5) = CStr(BNum(rs.Fields("FKHon1").Value))
                            End If
                        ElseIf RefTyp = OpusNRefType15.BittF And RefusjonOrto = 100 Then
                            If DirekteOppgjorTVR = True Then
                                BehTakst(5) = CStr(BNum(rs.Fields("FKHon").Value))
                            Else
                                BehTakst(5) = CStr(BNum(rs.Fields("FKHon1").Value))
                            End If
                        ElseIf RefTyp = OpusNRefType15.BittF And Not RefusjonOrto = 100 Then
                            ' For BittF without 100 the fee is always FKHon2, and the refund
                            ' depends on direct settlement and frikort. With frikort and a fee not
                            ' below RefHon, the refund is RefHon times the count.
                            BehTakst(5) = CStr(BNum(rs.Fields("FKHon2").Value))
                            If DirekteOppgjorTVR = True Then
                                If (FriKortBrukt = True) Then
                                    ' With frikort, a fee below RefHon refunds FKHon, whatever
                                    ' Refusjon holds.
                                    If (BNum(BehTakst(5)) < BNum(rs.Fields("RefHon").Value)) Then
                                        If rs.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
                                            BehTakst(6) = CStr(BNum(rs.Fields("FKHon").Value))
                                        Else
                                            BehTakst(6) = CStr(BNum(rs.Fields("FKHon").Value))
                                        End If
                                    Else
                                        If rs.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
                                            ' Ref50 refunds half of RefHon times the count, so
                                            ' RefHon 400 with count 2 gives 400.
                                            BehTakst(6) = CStr(BNum(rs.Fields("RefHon").Value) * BNum(BehTakst(8)) / 2)
                                        Else
                                            BehTakst(6) = CStr(BNum(rs.Fields("RefHon").Value) * BNum(BehTakst(8)))
                                        End If
                                    End If
                                Else
                                    BehTakst(6) = CStr(BNum(rs.Fields("FKHon").Value))
                                End If
                            Else
                                ' Without direct settlement a BittF row refunds FKHon1, with no
                                ' frikort or RefHon check.
                                BehTakst(6) = CStr(BNum(rs.Fields("FKHon1").Value))
                            End If
                        Else
                            Select Case RefTyp
                                Case OpusNRefType15.PerioB, OpusNRefType15.Bitt, OpusNRefType15.BittF,
                                     OpusNRefType15.Attrisjon, OpusNRefType15.Hypo, OpusNRefType15.Allergi,
                                     OpusNRefType15.TannskadeA, OpusNRefType15.RøntgenLege
                                    If (RefTyp = OpusNRefType15.PerioB) Then
                                        BehTakst(7) = CStr(BNum(rs.Fields("FKHon2").Value) - Decimal.Round(CDec(BNum(rs.Fields("FKHon2").Value))))
                                    Else
                                        BehTakst(7) = CStr(BNum(rs.Fields("FKHon2").Value) - Decimal.Round(CDec(BNum(rs.Fields("FKHon2").Value))))
                                    End If
                                    ' In this group the fee is FKHon2 with its øre kept. The
                                    ' refund rules below then compare it with RefHon to choose
                                    ' where the refund comes from.
                                    BehTakst(5) = CStr(BNum(rs.Fields("FKHon2").Value))
                                    If DirekteOppgjorTVR = True Then
                                        If (FriKortBrukt = True) Then
                                            If (BNum(BehTakst(5)) < BNum(rs.Fields("RefHon").Value)) Then
                                                If rs.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
                                                    ' Decimal.Floor drops the øre on half refunds.
                                                    ' RefHon 455 with count 1 gives 227.
                                                    BehTakst(6) = CStr(Decimal.Floor(CDec(BNum(rs.Fields("FKHon").Value) * BNum(BehTakst(8)))))
                                                Else
                                                    BehTakst(6) = CStr(BNum(rs.Fields("FKHon").Value) * BNum(BehTakst(8)))
                                                End If
                                            Else
                                                If rs.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
                                                    BehTakst(6) = CStr(Decimal.Floor(CDec(BNum(rs.Fields("FKHon2").Value) * BNum(BehTakst(8)))))
                                                Else
                                                    BehTakst(6) = CStr(BNum(rs.Fields("FKHon2").Value) * BNum(BehTakst(8)))
                                                End If
                                            End If
                                        Else
                                            ' With direct settlement and no frikort, Ref50 refunds
                                            ' half of RefHon times the count, rounded down,
                                            ' whichever way the fee compares. RefHon 301 with
                                            ' count 3 gives 903 / 2 = 451.5, so 451.
                                            If (BNum(BehTakst(5)) < BNum(rs.Fields("RefHon").Value)) Then
                                                If rs.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
                                                    BehTakst(6) = CStr(Decimal.Floor(CDec(BNum(rs.Fields("RefHon").Value) * BNum(BehTakst(8)) / 2)))
                                                Else
                                                    BehTakst(6) = CStr(BNum(rs.Fields("FKHon").Value))
                                                End If
                                            Else
                                                If rs.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
                                                    BehTakst(6) = CStr(Decimal.Floor(CDec(BNum(rs.Fields("RefHon").Value) * BNum(BehTakst(8)) / 2)))
                                                Else
                                                    BehTakst(6) = CStr(BNum(rs.Fields("RefHon").Value) * BNum(BehTakst(8)))
                                                End If
                                            End If
                                        End If
                                    Else
                                        ' Without direct settlement Ref50 is checked before the
                                        ' fee comparison, so a half refund never falls back to
                                        ' FKHon1.
                                        If rs.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
                                            BehTakst(6) = CStr(Decimal.Floor(CDec(BNum(rs.Fields("RefHon").Value) * BNum(BehTakst(8)) / 2)))
                                        ElseIf CDbl(BehTakst(5)) < BNum(rs.Fields("RefHon").Value) Then
                                            BehTakst(6) = CStr(BNum(rs.Fields("FKHon1").Value))
                                        Else
                                            BehTakst(6) = CStr(BNum(rs.Fields("RefHon").Value) * BNum(BehTakst(8)))
                                        End If
                                    End If

                                ' TUFKjort rows never carry a refund. Only the fee is reported,
                                ' from FKHon with direct settlement and from FKHon1 without it.
                                Case OpusNRefType15.TUFKjort
                                    ' Both arrays start with bounds 0 to 30. Once i passes 30 they
                                    ' are grown to i, so the indexed writes below stay in range
                                    ' for bills with more rows.
                                    If i > UBound(BehandlingsTekst) Then ReDim Preserve BehandlingsTekst(CInt(i)), RefHonorarERef(CInt(i))
                                    If DirekteOppgjorTVR = True Then
                                        BehandlingsTekst(i) = CStr(BNum(rs.Fields("FKHon").Value))
                                        BehTakst(5) = CStr(BNum(rs.Fields("FKHon").Value))
                                    Else
                                        BehandlingsTekst(i) = CStr(BNum(rs.Fields("FKHon1").Value))
                                        BehTakst(5) = CStr(BNum(rs.Fields("FKHon1").Value))
                                    End If
                                    RefHonorarERef(i) = CStr(0)
                                    BehTakst(6) = CStr(0)

                                Case Else
                                    ' NPE1 keeps its øre. Every other code's fee is rounded with
                                    ' banker's rounding.
                                    If BehTakst(4).ToString().ToUpper() = "NPE1".ToUpper() Then
                                        BehTakst(5) = CStr(BNum(rs.Fields("FKHon2").Value))
                                    Else
                                        BehTakst(5) = CStr(Decimal.Round(CDec(BNum(rs.Fields("FKHon2").Value))))
                                    End If
                                    ' For every type not named above, the refund is FKHon or
                                    ' FKHon1, chosen by direct settlement, with no RefHon or Ref50
                                    ' rule.
                                    If (DirekteOppgjorTVR = True) Then
                                        BehTakst(6) = CStr(BNum(rs.Fields("FKHon").Value))
                                    Else
                                        BehTakst(6) = CStr(BNum(rs.Fields("FKHon1").Value))
                                    End If
                            End Select
                        End If

                        ' This reconciles slot 5 (summed into FKHon), slot 6 (summed into RefHon)
                        ' and slot 7 (summed into diffHon). When both amounts are negative, as on
                        ' correction rows, the difference is taken as is. A refund above the fee
                        ' is capped at the fee with no difference: fee 500 and refund 620 give 500
                        ' and 0.
                        If (BNum(BehTakst(5)) < 0) And (BNum(BehTakst(6)) < 0) Then
                            BehTakst(7) = CStr(BNum(BehTakst(5)) - BNum(BehTakst(6)))
                        Else
                            If (BNum(BehTakst(5)) < BNum(BehTakst(6))) Then
                                BehTakst(6) = CStr(BNum(BehTakst(5)))
                                BehTakst(7) = CStr(0)
                            Else
                                If (rs.Fields("Refusjon").Value = OpusNRefusion.Ref50) Then
                                    ' For Ref50 both amounts are rounded before subtracting, and
                                    ' Decimal.Round uses banker's rounding. A fee of 812.50
                                    ' becomes 812, so with a refund of 406 the difference is 406.
                                    BehTakst(7) = CStr(Decimal.Round(CDec(BNum(BehTakst(5)))) - Decimal.Round(CDec(BNum(BehTakst(6)))))
                                Else
                                    BehTakst(7) = CStr(BNum(BehTakst(5)) - BNum(BehTakst(6)))
                                End If
                            End If
                        End If

                        ' Codes 423 and 504 are acute rates and replace the amounts worked out
                        ' above. Outside the frikort-with-direct-settlement path they split FKHon2
                        ' into 80 % refund rounded down and 20 % difference rounded up, so the two
                        ' parts always add back to the fee. For example, 1237 splits into 989 and
                        ' 248.
                        If (BehTakst(4) = "423") Or (BehTakst(4) = "504") Then
                            ' IsRefTakst17 and IsFrikortRef15 take mod_Misc's own enum, so RefTyp
                            ' is converted to it before each call.
                            If mod_Misc.IsRefTakst17(CType(RefTyp, mod_Misc.OpusNRefType15)) Then
                                ' Akuttakst
                                If mod_Misc.IsFrikortRef15(CType(RefTyp, mod_Misc.OpusNRefType15), "") Then
                                    If (FriKortBrukt = True) Then
                                        ' The fee is first set to 0, and only the
                                        ' direct-settlement branch below puts FKHon2 back.
                                        BehTakst(5) = CStr(0)
                                        ' With frikort and direct settlement the fee becomes
                                        ' FKHon2, and slot 6 keeps whatever value the earlier
                                        ' rules gave it.
                                        If DirekteOppgjorTVR Then
                                            If (RefTyp = OpusNRefType15.PerioB) Then
                                                BehTakst(7) = CStr(BNum(rs.Fields("FKHon2").Value) - Decimal.Round(CDec(BNum(rs.Fields("FKHon2").Value))))
                                            Else
                                                BehTakst(7) = CStr(BNum(rs.Fields("FKHon2").Value) - Decimal.Round(CDec(BNum(rs.Fields("FKHon2").Value))))
                                            End If
                                            BehTakst(5) = CStr(BNum(rs.Fields("FKHon2").Value))
                                        Else
                                            BehTakst(6) = CStr(Math.Floor(BNum(rs.Fields("FKHon2").Value) / 100 * 80))
                                            If (RefTyp = OpusNRefType15.PerioB) Then
                                                BehTakst(7) = CStr(Math.Ceiling(BNum(rs.Fields("FKHon2").Value) / 100 * 20))
                                            Else
                                                BehTakst(7) = CStr(Math.Ceiling(BNum(rs.Fields("FKHon2").Value) / 100 * 20))
                                            End If
                                        End If
                                    Else
                                        BehTakst(5) = CStr(0)
                                        BehTakst(6) = CStr(Math.Floor(BNum(rs.Fields("FKHon2").Value) / 100 * 80))
                                        If (RefTyp = OpusNRefType15.PerioB) Then
                                            BehTakst(7) = CStr(Math.Ceiling(BNum(rs.Fields("FKHon2").Value) / 100 * 20))
                                        Else
                                            BehTakst(7) = CStr(Math.Ceiling(BNum(rs.Fields("FKHon2").Value) / 100 * 20))
                                        End If
                                    End If
                                Else
                                    BehTakst(5) = CStr(0)
                                    BehTakst(6) = CStr(Math.Floor(BNum(rs.Fields("FKHon2").Value) / 100 * 80))
                                    If (RefTyp = OpusNRefType15.PerioB) Then
                                        BehTakst(7) = CStr(Math.Ceiling(BNum(rs.Fields("FKHon2").Value) / 100 * 20))
                                    Else
                                        BehTakst(7) = CStr(Math.Ceiling(BNum(rs.Fields("FKHon2").Value) / 100 * 20))
                                    End If
                                End If

                            ElseIf mod_Misc.IsFrikortRef15(CType(RefTyp, mod_Misc.OpusNRefType15), "") Then
                                If FriKortBrukt Then
                                    If (RefTyp = OpusNRefType15.PerioB) Then
                                        BehTakst(7) = CStr(BNum(rs.Fields("FKHon2").Value) - Decimal.Round(CDec(BNum(rs.Fields("FKHon2").Value))))
                                    Else
                                        BehTakst(7) = CStr(BNum(rs.Fields("FKHon2").Value) - Decimal.Round(CDec(BNum(rs.Fields("FKHon2").Value))))
                                    End If
                                    BehTakst(5) = CStr(BNum(rs.Fields("FKHon2").Value))
                                Else
                                    BehTakst(5) = CStr(BNum(rs.Fields("FKHon").Value))
                                    BehTakst(6) = ""
                                    BehTakst(7) = ""
                                End If
                            Else
                                ' Vanlig takst
                                If (DirekteOppgjorTVR = True) Then
                                    If (RefTyp = OpusNRefType15.TUF) OrElse (RefTyp = OpusNRefType15.TUFKjort) Then
                                        BehTakst(6) = CStr(0)
                                        BehTakst(5) = CStr(BNum(rs.Fields("FKHon").Value))

                                    Else
                                        BehTakst(5) = CStr(BNum(rs.Fields("FKHon").Value))
                                        BehTakst(6) = CStr(0)
                                    End If
                                Else
                                    If (RefTyp = OpusNRefType15.TUF) OrElse (RefTyp = OpusNRefType15.TUFKjort) Then
                                        BehTakst(6) = CStr(0)
                                        BehTakst(5) = CStr(BNum(rs.Fields("FKHon1").Value))
                                    Else
                                        BehTakst(5) = CStr(BNum(rs.Fields("FKHon1").Value))
                                        BehTakst(6) = CStr(0)
                                    End If
                                End If
                                BehTakst(7) = CStr(0)
                            End If

                        End If

                        ' Attrisjon and Hypo refund the full FKHon for the listed codes,
                        ' overriding the refund set above.
                        Select Case RefTyp
                            Case OpusNRefType15.Attrisjon, OpusNRefType15.Hypo

                                Select Case BehTakst(4)
                                    Case "201", "202", "203", "204", "210", "211", "212", "301", "302", "303", "304", "306"
                                        BehTakst(6) = CStr(BNum(rs.Fields("FKHon").Value))
                                End Select

                            Case OpusNRefType15.PerioB, OpusNRefType15.PerioA

                                Select Case BehTakst(4)

                                    Case "423"
                                    ' For 705, 706 and 707 only PerioA clears the difference,
                                    ' while PerioB keeps it. Code 423 keeps it for both types.
                                    Case "705", "706", "707"
                                        If (RefTyp = OpusNRefType15.PerioA) Then
                                            BehTakst(7) = CStr(0)
                                        End If

                                    Case Else
                                        Select Case RefTyp
                                            Case OpusNRefType15.PerioB, OpusNRefType15.PerioA
                                            Case Else
                                                BehTakst(7) = CStr(0)
                                        End Select
                                End Select

                                ' Slot 11 keeps Refusjon 10 so that the emission check further
                                ' down still sends this 501 row. Without frikort all of its
                                ' amounts are zero.
                                If (BehTakst(4) = "501") And (rs.Fields("Refusjon").Value = 10) Then

                                    ' With frikort, the 501 row takes FKHon2 as its fee, and its
                                    ' refund stays as set earlier.
                                    If (FriKortBrukt = True) Then
                                        BehTakst(5) = CStr(BNum(rs.Fields("FKHon2").Value))
                                        BehTakst(7) = CStr(0)
                                        BehTakst(11) = CStr(rs.Fields("Refusjon").Value)
                                    Else
                                        BehTakst(5) = CStr(0)
                                        BehTakst(6) = CStr(0)
                                        BehTakst(7) = CStr(0)
                                        BehTakst(11) = CStr(rs.Fields("Refusjon").Value)
                                    End If
                                End If
                            Case 10

                            ' SAMK clears the difference for 705, 706 and 707 only, and other SAMK
                            ' rows keep it.
                            Case OpusNRefType15.SAMK
                                Select Case BehTakst(4)
                                    Case "705", "706", "707"
                                        BehTakst(7) = CStr(0)
                                End Select
                        End Select

                        ' Every row adds its final slot values after all the overrides above, so
                        ' these totals match the arrays stored in arrBehTakst.
                        RefHon = RefHon + BNum(BehTakst(6))
                        diffHon = diffHon + BNum(BehTakst(7))
                        FKHon = FKHon + BNum(BehTakst(5))

                        ' refBasisBeløp is the second amount of the sum claim. For IsRefTakst17
                        ' types it adds the fee when frikort is used or the claim is BittF at 100;
                        ' otherwise it adds the refund. All other types add the fee.
                        If mod_Misc.IsRefTakst17(CType(RefTyp, mod_Misc.OpusNRefType15)) Then
                            If FriKortBrukt Then
                                refBasisBeløp = refBasisBeløp + BNum(BehTakst(5))
                            ElseIf RefTyp = OpusNRefType15.BittF And RefusjonOrto = 100 Then
                                refBasisBeløp = refBasisBeløp + BNum(BehTakst(5))
                            ElseIf RefTyp = OpusNRefType15.BittF And Not RefusjonOrto = 100 Then
                                refBasisBeløp = refBasisBeløp + BNum(BehTakst(6))
                            Else
                                refBasisBeløp = refBasisBeløp + BNum(BehTakst(6))
                            End If
                        Else
                            refBasisBeløp = refBasisBeløp + BNum(BehTakst(5))
                        End If
                        ' With frikort, every type except BittF also adds the difference. A fee of
                        ' 300 with a difference of 20 then adds 320.
                        If FriKortBrukt AndAlso RefTyp <> OpusNRefType15.BittF Then
                            refBasisBeløp = refBasisBeløp + BNum(BehTakst(7))
                        End If

                        ' The array is stored by reference, and the ReDim at the top of the next
                        ' pass is what keeps this row's values intact.
                        arrBehTakst.Add(BehTakst)
                        i = i + 1
                        rs.MoveNext()
                    End While

                    LukkRecordset(rs)
                    rs = Nothing
                    ' After the loop, RefTyp may still hold TUFKjort from the last row, so the
                    ' claim's type is restored before the claim-level checks.
                    RefTyp = RefTypOppgj

                    ' These checks use the claim's RefTyp.
                    If mod_Misc.IsRefTakst17(CType(RefTyp, mod_Misc.OpusNRefType15)) = False Then
                        ' Only IsRefTakst17 claim types can keep a difference, and the types
                        ' listed below clear it even then.
                        diffHon = 0
                    End If

                    If RefTyp = OpusNRefType15.Hypo Or RefTyp = OpusNRefType15.Attrisjon Or _
                      RefTyp = OpusNRefType15.Allergi Then diffHon = 0

                    If RefTyp = OpusNRefType15.TannskadeA Then diffHon = 0
                    If RefTyp = OpusNRefType15.RøntgenLege Then diffHon = 0
                    If RefTyp = OpusNRefType15.BittF Then diffHon = 0

                    ' With frikort the difference is folded into the refunded amount and diffHon
                    ' is cleared. AddEnkeltregningSumKrav then receives 0 as its first amount.
                    If (FriKortBrukt = True) Then

                        RefusiertBeløp = CStr(RefHon + diffHon)
                        diffHon = 0

                    Else
                        RefusiertBeløp = CStr(RefHon)

                    End If


                    sStr = CStr(TVRID)

                    ' The diagnosis, sykdomsliste point and HPR come from rsTK, which was opened
                    ' earlier. The reference date, refTypeCode, correction and treatment form are
                    ' the values worked out above. The tooth and fee elements are added after this
                    ' call.
                    BehandlerKrav.AddBehandlingTarget(BStr(rsTK.Fields("PasICD10").Value), "7110", refTypeCode, "1", Trim(mod_Misc.BStr(rsTK.Fields("Sykdomslistepunkt").Value)), dateHenvisning, Nothing, Nothing, 0, Trim(BStr(rsTK.Fields("HPR").Value)), koreksjonsKode, koreksjonsTekst, behandlerFormCode, behandlerFormText)

                    ' Under IS2026 a claim with no teeth gets the jaw entries of Region(0). Other
                    ' systems send no tooth element in that case.
                    If arrTanNr.Count = 0 Then
                        Select Case InsuranceSystem
                            Case OpusNInsuranceSystem.IS2026
                                arrTann = mod_Misc.Region(0)
                                ' i is reused here, because its value from the journal loop is no
                                ' longer needed.
                                For i = 0 To arrTann.Count - 1
                                    sTann = CType(arrTann(i), String())
                                    If sTann(2) = "J" Then
                                        ReDim TannNr(3)
                                        TannNr(0) = CStr(0)
                                        TannNr(1) = sTann(0)
                                        TannNr(2) = sTann(1)
                                        TannNr(3) = sTann(2)
                                        arrTanNr.Add(TannNr)
                                    End If
                                Next
                        End Select

                    End If


                    ' Entries are sent in the order they were collected: per journal row, then per
                    ' surface or jaw region.
                    For i = 0 To arrTanNr.Count - 1
                        TannNr = CType(arrTanNr(i), String())
                        Select Case InsuranceSystem

                            Case OpusNInsuranceSystem.IS2026
                                ' Under IS2026 a tooth number is joined with its surface, and jaw
                                ' entries are sent as number and marker. Other systems skip
                                ' entries whose number is not above 0.
                                If CDbl(TannNr(1)) > 0 And TannNr(3) <> "J" Then
                                    BehandlerKrav.AddTann((TannNr(1) & TannNr(2)), TannNr(3))
                                Else
                                    BehandlerKrav.AddTann(TannNr(1), TannNr(2))
                                End If

                            Case Else
                                If CDbl(TannNr(1)) > 0 Then _
                                    BehandlerKrav.AddTann((TannNr(1) & TannNr(2)), TannNr(3))
                        End Select
                    Next

                    For i = 0 To arrBehTakst.Count - 1
                        BehTakst = CType(arrBehTakst(i), String())
                        ' Visual Basic evaluates And before Or, so a fee line is sent when the
                        ' refund in slot 6 is non-zero, or when the code is 501 and slot 11 holds
                        ' 10. That second case is how a 501 periodontal row with a zero refund
                        ' still reaches the claim.
                        If Not (BNum(BehTakst(6)) = 0) Or BehTakst(4) = "501" And _
                          BNum(BehTakst(11)) = 10 Then
                            ' When the count is above 1 the amount is sent per unit, for example a
                            ' refund of 900 with count 3 is sent as 300 each. With frikort the fee
                            ' in slot 5 is sent instead of the refund.
                            If CDbl(BehTakst(8)) > 1 Then
                                If FriKortBrukt Then
                                    ' With frikort and a count of 4, a fee of 1200 goes out as 300
                                    ' per unit, with the count passed separately as CInt of slot
                                    ' 8.
                                    BehandlerKrav.AddTakst(CDbl(BehTakst(5)) / CDbl(BehTakst(8)), "NOK", BehTakst(4), CInt(BehTakst(8)))
                                Else
                                    BehandlerKrav.AddTakst(CDbl(BehTakst(6)) / CDbl(BehTakst(8)), "NOK", BehTakst(4), CInt(BehTakst(8)))
                                End If
                            Else
                                If FriKortBrukt Then
                                    BehandlerKrav.AddTakst(CDbl(BehTakst(5)), "NOK", BehTakst(4), CInt(BehTakst(8)))
                                Else
                                    BehandlerKrav.AddTakst(CDbl(BehTakst(6)), "NOK", BehTakst(4), CInt(BehTakst(8)))
                                End If
                            End If
                        Else
                            ' Rows with no refund produce a fee line only when the fee is
                            ' non-zero, so rows where both are zero are left out.
                            If BNum(BehTakst(5)) <> 0 Then
                                If CDbl(BehTakst(8)) > 1 Then
                                    BehandlerKrav.AddTakst(CDbl(BehTakst(5)) / CDbl(BehTakst(8)), "NOK", BehTakst(4), CInt(BehTakst(8)))
                                Else
                                    BehandlerKrav.AddTakst(CDbl(BehTakst(5)), "NOK", BehTakst(4), CInt(BehTakst(8)))
                                End If
                            End If
                        End If
                        BNum(diffHon)
                    Next
                    ' Take two rows, one with fee 500, refund 400 and difference 100, the other
                    ' with fee 300, refund 240 and difference 60. On an IsRefTakst17 type without
                    ' frikort that is neither BittF nor a cleared type, diffHon is 160 and
                    ' refBasisBeløp sums the refunds to 640.
                    BehandlerKrav.AddEnkeltregningSumKrav(CDbl(diffHon), "NOK", refBasisBeløp, "NOK")

                    BehandlerKrav.StepOut()
                    BehandlerKrav.StepOut()
                End If

            End If

        Catch
            ' Any exception, including a failed field conversion, returns Nothing instead of a
            ' partly filled claim, so callers must check for Nothing.
            BehandlerKrav = Nothing
        Finally
            ' Finally runs on the normal, credit and exception paths alike. rs was already set to
            ' Nothing after the loop, and rsP is still Nothing on the credit path.
            LukkRecordset(rs)
            LukkRecordset(rsTK)
            LukkRecordset(rsP)
        End Try
        ' The caller gets back the builder it passed in, with elements added, or Nothing after an
        ' exception. A bill with no TKassen row comes back with nothing added.
        Return (BehandlerKrav)

    End Function

#End Region

End Class
End Namespace
