' Builds one claim's entry in a BehandlerKravHandler message from the database. It finds the
' TKassen row linked to journal entry jrID and adds a single-invoice target. For a credit
' (_kredit) it stops there. Otherwise it goes on to add the patient, a treatment target with
' totals, an optional diagnosis, one tariff entry per priced journal row, and the teeth or jaw
' regions gathered from those rows. Journal rows are first priced into string arrays kept in
' alLinjer, and the sums from that pass feed AddBehandlingTarget before the lines are emitted. The
' handler is passed in and returned, or Nothing when any exception is raised.
Imports ADODB
Imports Opus.DataAccess
Imports Opus.Core
Imports Opus.EDI
Imports System.Xml
Imports OPUS.Resources
Imports Rallavik.BusinessLogic
Imports OPUS.UI.General
Imports Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.BehandlerKrav
Imports Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Common
Imports Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Viderehenvisning

Namespace GalbemexLink
Partial Public Class cls_HELFO

    ''' <summary>
    ''' Adds to the handler passed in and returns that same handler. With jrID of zero or less
    ''' nothing is read and the handler comes back unchanged. With _kredit set, only the credit
    ''' target is written. InsuranceSystem affects only how teeth and jaw regions are emitted at the
    ''' end.
    ''' </summary>
    Public Function SkrivNoTrygdSkjema23(ByVal BehandlerKrav As BehandlerKravHandler,
                ByVal jrID As Integer, ByVal PrintRpt As Boolean,
                ByVal InsuranceSystem As OpusNInsuranceSystem,
                Optional ByVal bForce As Boolean = False, Optional ByVal _kredit As Boolean = False) As BehandlerKravHandler
        ' Holds the TKassen ID of the claim. It is the TVRID key for every later Journal query and
        ' stays 0 when the first lookup finds no row.
        Dim lID As Long
        Dim nDebetTakst As Decimal
        Dim bDirekteOppgjor As Boolean
        Dim bPasFriKort As Boolean
        Dim eRefType As OpusNRefType15
        Dim nRef As Integer
        Dim Ref(30) As String
        Dim RefKr(30) As String
        Dim RefHg(30) As String
        Dim RefHon(30) As String
        Dim sSQL As String
        Dim rs As Recordset
        ' TKHon and TKPas are filled only for TUFKjort rows, indexed by line number. They grow
        ' past their initial 31 slots by ReDim Preserve.
        Dim TKHon(30) As String
        Dim TKPas(30) As String
        Dim TKTrygd(30) As String
        Dim TKEgen(30) As String
        Dim sReText As String = ""
        ' Receives one behT array per priced journal row. It is read back after the totals are
        ' built, so each row's amounts are fixed before any tariff is emitted.
        Dim alLinjer As New ArrayList
        ' Collects four-element arrays (index, then the three parts of one region entry) from
        ' every journal row. Duplicates across rows are not merged.
        Dim Tann1 As New ArrayList
        Dim sReg As New ArrayList
        Dim sTmp1 As String
        Dim sTmp2 As String
        Dim dDate As DateTime
        Dim sGender As String
        Dim rsPatient As Recordset
        Dim rsPattron As Recordset
        ' Starts from the patient record and may be replaced by the claim's own RefusjonOrto when
        ' the claim type is Bitt.
        Dim bIsPatientOrtho2010 As Boolean = False
        Dim nOrthoRefunds2010 As Short = 0
        ' Earliest treatment date over all journal rows of the claim. It falls back to the claim's
        ' Dato and is passed through CDate to the invoice target.
        Dim sBehDato As String = Nothing
        Dim sUDato As String = Nothing

        Try
            ' Guards every database read. A non-positive journal ID yields no output at all.
            If jrID > 0 Then
                rs = New Recordset
                ' Only ID and Dato are used from this row. The claim is reached through the
                ' journal row, not by its own key.
                sSQL = "SELECT TKassen.*, Journal.BID, Journal.RID, Journal.Dato, Journal.BehDato FROM TKassen " &
                        "LEFT JOIN Journal ON TKassen.ID = Journal.TVRID " &
                        "WHERE Journal.ID = " & jrID
                rs.Open(sSQL, Con, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)

                If Not rs.EOF Then
                    lID = BNum(rs.Fields("ID").Value)
                    sUDato = EDIDato(rs.Fields("Dato").Value)
                End If

                LukkRecordset(rs)
                rs = New Recordset
                ' MIN over an empty set still returns one row, holding DBNull. Example: a claim
                ' whose journal rows all lack BehDato takes sUDato instead.
                sSQL = "SELECT MIN(BehDato) AS Behdato FROM Journal WHERE (TVRID = " & lID & ")"
                rs.Open(sSQL, Con, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)

                If Not rs.EOF Then
                    If Not IsDBNull(rs.Fields("BehDato").Value) Then
                        sBehDato = CStr(rs.Fields("BehDato").Value)
                    Else
                        sBehDato = sUDato
                    End If
                End If

                rsPattron = New Recordset
                sSQL = "Select * From TKassen Where ID=" & lID
                ' rsPattron stays open until the Finally block. Later steps read
                ' Sykdomslistepunkt, HPR, PasICD10 and ID from it after the journal recordsets
                ' have been closed.
                rsPattron.Open(sSQL, Con, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)

                If Not rsPattron.EOF Then
                    ' Credit path: uses KredittGuid and closes the invoice level at once. No
                    ' patient, treatment, diagnosis, tariff or tooth data is added for a credit.
                    If _kredit Then
                        BehandlerKrav.AddEnkeltregningTarget(CheckGuid(CStr(rsPattron.Fields("KredittGuid").Value)), CBool(BBoolToStr(_kredit)), CStr(rsPattron.Fields("ID").Value), CDate(sBehDato), BStr(rsPattron.Fields("Merknad").Value))
                        BehandlerKrav.StepOut()
                    Else
                        ' Invoice path: uses RegningGuid. Everything from here to the last StepOut
                        ' is nested under this invoice target.
                        BehandlerKrav.AddEnkeltregningTarget(CheckGuid(CStr(rsPattron.Fields("RegningGuid").Value)), CBool(BBoolToStr(_kredit)), CStr(rsPattron.Fields("ID").Value), CDate(sBehDato), BStr(rsPattron.Fields("Merknad").Value))
                        BehandlerKrav.AddBetaltEgenandel(False, True)

                        rsPatient = New Recordset
                        rsPatient.Open("Select * From Patient Where ActorID=" & rsPattron.Fields("PID").Value, Con, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
                        If Not rsPatient.EOF Then
                            ' Ortho status and its refund value come from the patient first. The
                            ' claim may override them below when its type is Bitt.
                            If rsPatient.Fields("OrthoRecord").Value = True Then
                                bIsPatientOrtho2010 = True
                                nOrthoRefunds2010 = CShort(BNum(rsPatient.Fields("OrthoRefund").Value))
                            End If

                            ' Sex is read as a number. A value of 0 is replaced by "9" before it
                            ' is passed on.
                            sGender = CStr(BNum(rsPatient.Fields("Sex").Value))
                            If CDbl(sGender) = 0 Then
                                sGender = 9
                            End If

                            ' HasDNumber decides whether the identifier is typed DNR or FNR. The
                            ' number itself is built only when PersonalNo is exactly five
                            ' characters, and is otherwise left Nothing with the type still set.
                            ' Without a valid birth date both type and number are Nothing.
                            If rsPatient.Fields("HasDNumber").Value <> 0 Then
                                If IsDate(rsPatient.Fields("BirthDate").Value) Then
                                    dDate = CDate(EDIDato(rsPatient.Fields("BirthDate").Value))
                                    If Len(BStr(rsPatient.Fields("PersonalNo").Value)) = 5 Then
                                        sTmp1 = "DNR"
                                        ' The leading part for a D number comes from BuildDNumber
                                        ' rather than from the plain date format used in the FNR
                                        ' branch.
                                        sTmp2 = BuildDNumber(rsPatient.Fields("BirthDate").Value) & BStr(rsPatient.Fields("PersonalNo").Value)
                                    Else
                                        sTmp1 = "DNR"
                                        sTmp2 = Nothing
                                    End If
                                Else
                                    dDate = Nothing
                                    sTmp1 = Nothing
                                    sTmp2 = Nothing
                                End If

                            Else
                                If IsDate(rsPatient.Fields("BirthDate").Value) Then
                                    dDate = CDate(EDIDato(rsPatient.Fields("BirthDate").Value))
                                    If Len(BStr(rsPatient.Fields("PersonalNo").Value)) = 5 Then
                                        sTmp1 = "FNR"
                                        ' Example: birth date 1 May 1990 with PersonalNo "12345"
                                        ' gives "010590" & "12345" = "01059012345".
                                        sTmp2 = Format(rsPatient.Fields("BirthDate").Value, "ddMMyy") & BStr(rsPatient.Fields("PersonalNo").Value)
                                    Else
                                        sTmp1 = "FNR"
                                        sTmp2 = Nothing
                                    End If
                                Else
                                    dDate = Nothing
                                    sTmp1 = Nothing
                                    sTmp2 = Nothing
                                End If
                            End If
                            ' sTmp2 is passed as the identifier and sTmp1 as its type, with dDate
                            ' as the birth date.
                            BehandlerKrav.AddPatientTarget(LTStrTrim(rsPatient.Fields("LastName").Value), Nothing, LTStrTrim(rsPatient.Fields("FirstName").Value), sGender, "NO", sTmp2, sTmp1, "8116", dDate, "1", Nothing)
                        Else
                            ' With no Patient row, fixed literal values are sent for every patient
                            ' field instead of record values.
                            BehandlerKrav.AddPatientTarget("family", "middle", "given", "0", "NO", "00000000000", "XXX", "8116", DateTime.Parse("1990-05-01"), "1", Nothing)
                        End If
                        ' Closes the level opened by AddPatientTarget, so the treatment target
                        ' below sits beside the patient under the invoice.
                        BehandlerKrav.StepOut()

                        Dim sTVRType As String = Nothing
                        Dim sCaseCode As String = Nothing
                        Dim sCaseText As String = Nothing
                        Dim sFormCode As String = Nothing
                        Dim sFormText As String = Nothing

                        ' Regningtype 5 maps to "K" and 4 to "Y". Any other value leaves sTVRType
                        ' Nothing unless the check below sets "F".
                        If rsPattron.Fields("Regningtype").Value = 5 Then
                            sTVRType = "K"
                        ElseIf rsPattron.Fields("Regningtype").Value = 4 Then
                            sTVRType = "Y"
                        End If

                        ' A valid PasFrikortDato overrides the Regningtype mapping, so a free-card
                        ' claim of type 5 is sent as "F".
                        If IsDate(rsPattron.Fields("PasFrikortDato").Value) Then
                            sTVRType = "F"
                        End If

                        ' Case code "S" is set only for ortho patients whose refund value is 4 or
                        ' 5.
                        If bIsPatientOrtho2010 AndAlso (nOrthoRefunds2010 = 4 Or nOrthoRefunds2010 = 5) Then
                            sCaseCode = "S"
                            sCaseText = "Søskenmoderasjon"
                        End If

                        ' The form text is looked up from the trimmed code. A DBNull BehForm
                        ' leaves both code and text Nothing.
                        If Not IsDBNull(rsPattron.Fields("BehForm").Value) Then
                            sFormCode = Trim(BStr(rsPattron.Fields("BehForm").Value))
                            sFormText = GetBehFormTekstFraKode(sFormCode)
                        End If

                        Dim sDato As String
                        Dim sPasDiagnose As String
                        Dim sPasICD10 As String
                        Dim bNyPatient As Boolean
                        Dim sPasForrigeTannlege As String
                        Dim sPasFrikortTrygdekontor As String
                        Dim bRettighet As Boolean
                        Dim bDirekteGiro As Boolean
                        Dim sHPR As String
                        Dim sOppgjorNr As String

                        LukkRecordset(rs)
                        rs = New Recordset
                        ' Re-reads the same claim row through jrID. lID is refreshed from it
                        ' before the journal rows are queried by TVRID.
                        sSQL = "SELECT TKassen.*, Journal.BID, Journal.RID, Journal.Dato FROM TKassen " &
                                "LEFT JOIN Journal ON TKassen.ID = Journal.TVRID " &
                                "WHERE Journal.ID = " & jrID
                        rs.Open(sSQL, Con, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)

                        If Not rs.EOF Then
                            lID = BNum(rs.Fields("ID").Value)
                            sDato = Format(BStr(rs.Fields("Dato").Value), "Short Date")

                            sPasDiagnose = BStr(rs.Fields("PasDiagnose").Value)
                            sPasICD10 = BStr(rs.Fields("PasICD10").Value)

                            bNyPatient = CBool(rs.Fields("NyPasient").Value)
                            sPasForrigeTannlege = BStr(rs.Fields("PasForrigeTannlege").Value)
                            ' bPasFriKort tests PasFrikortDato for a non-empty string, while
                            ' sTVRType above tests it with IsDate. A non-date text therefore sets
                            ' the flag without setting "F".
                            If BStr(rs.Fields("PasFrikortDato").Value) <> "" Then
                                bPasFriKort = True
                            End If
                            sPasFrikortTrygdekontor = BStr(rs.Fields("PasFrikortTrygdekontor").Value)
                            ' bDirekteOppgjor chooses between the FKHon and FKHon1 columns
                            ' throughout the pricing below.
                            bDirekteOppgjor = CBool(rs.Fields("DirekteOppgjor").Value)
                            sReText = NoRefTypeLangTekst09(CType(BNum(rs.Fields("Regningtype").Value), OpusNRefType09))
                            bRettighet = CBool(rs.Fields("Rettighet").Value)

                            ' The claim-level type. It is copied into eRefTypeOppgj before the
                            ' loop and restored from it after, because rows can switch it to
                            ' TUFKjort.
                            eRefType = CType(BNum(rs.Fields("Regningtype").Value), OpusNRefType15)
                            nRef = BNum(rs.Fields("RefusjonOrto").Value)

                            ' For Bitt claims, a positive RefusjonOrto makes a non-ortho patient
                            ' count as ortho with that refund value. For every other type the
                            ' ortho state is reset to none.
                            If eRefType = OpusNRefType15.Bitt Then
                                If Not bIsPatientOrtho2010 And nRef > 0 Then
                                    bIsPatientOrtho2010 = True
                                    nOrthoRefunds2010 = nRef
                                    If nOrthoRefunds2010 = 4 Or nOrthoRefunds2010 = 5 Then
                                        sCaseCode = "S"
                                        sCaseText = "Søskenmoderasjon"
                                    End If

                                End If
                                ' When the patient counts as ortho and nRef is 4 or 5, nRef
                                ' replaces the stored refund value and the case code becomes "S".
                                If bIsPatientOrtho2010 AndAlso (Not (nOrthoRefunds2010 = 4) Or Not (nOrthoRefunds2010 = 5)) Then
                                    If nRef = 4 Or nRef = 5 Then
                                        nOrthoRefunds2010 = nRef
                                        If nOrthoRefunds2010 = 4 Or nOrthoRefunds2010 = 5 Then
                                            sCaseCode = "S"
                                            sCaseText = "Søskenmoderasjon"
                                        End If
                                    End If
                                End If
                            Else
                                bIsPatientOrtho2010 = False
                                nOrthoRefunds2010 = 0
                            End If

                            If eRefType = OpusNRefType15.Bitt Then
                                sReText = sReText & " - " & SettRefProsent(CType(BNum(rs.Fields("RefusjonOrto").Value), OpusNRefusion)) & "%"
                            End If

                            bDirekteGiro = CBool(rs.Fields("DirekteGiro").Value)
                            sHPR = BStr(rs.Fields("HPR").Value)

                            If BNum(rs.Fields("DelOppgjorNr").Value) > 0 Then
                                sOppgjorNr = BStr(rs.Fields("DelOppgjorNr").Value)
                            End If
                        End If

                        LukkRecordset(rs)
                        rs = New Recordset
                        ' Journal rows with the three listed Kode values are left out of pricing,
                        ' totals and tooth collection.
                        sSQL = "SELECT * FROM Journal WHERE Journal.TVRID = " & lID & " AND Kode NOT IN (32000,32001,22400)"
                        rs.Open(sSQL, Con, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)

                        Dim nEgenanTakst As Decimal = 0
                        Dim nEgenanBeh As Decimal = 0

                        ' Row layout: 0 line number, 1 date, 4 TakstIDRef, 5 amount summed into
                        ' nDebetTakst, 6 amount summed into nEgenanTakst, 7 amount summed into
                        ' nEgenanBeh, 8 count, 11 Refusjon for code 501. Slots 2, 3, 9 and 10 stay
                        ' empty.
                        Dim behT(11) As String
                        Dim byr(2) As String

                        Dim Linje As Long
                        Dim yr() As String
                        Dim x As Integer
                        Dim nReg As Integer
                        Dim sDec As String
                        Dim cls_FagSystem As String

                        Dim nOffTrl As Double = 0

                        Linje = 1
                        Dim eRefTypeOppgj As OpusNRefType15 = eRefType
                        Do Until rs.EOF
                            ' A fresh array is needed for each row. alLinjer stores the array
                            ' reference, so reusing one array would make every stored line equal
                            ' the last row.
                            ReDim behT(11)

                            ' A row with Refusjon 75 or above is priced as TUFKjort. The next
                            ' row and the totals checks after the loop use the claim's type
                            ' again.
                            If BNum(rs.Fields("Refusjon").Value) >= 75 Then
                                x = CInt(rs.Fields("Refusjon").Value - 75)
                                eRefType = OpusNRefType15.TUFKjort
                            Else
                                eRefType = eRefTypeOppgj
                            End If

                            behT(0) = CStr(Linje)
                            ' The row's own treatment date is preferred. Dato is used when BehDato
                            ' is DBNull.
                            If Not IsDBNull(rs.Fields("BehDato").Value) Then
                                behT(1) = Format(BStr(rs.Fields("BehDato").Value), "Short Date")
                            Else
                                behT(1) = Format(BStr(rs.Fields("Dato").Value), "Short Date")
                            End If

                            ' A positive Tann sends the tooth and its surface flags through
                            ' Flater. Only entries whose first element is positive are kept, each
                            ' tagged with its position in the Flater result.
                            If BNum(rs.Fields("Tann").Value) > 0 Then
                                sReg = Flater(rs.Fields("Tann").Value, rs.Fields("FL1").Value, rs.Fields("FL2").Value, rs.Fields("FL3").Value, rs.Fields("FL4").Value, rs.Fields("FL5").Value, 0, 0)
                                For nReg = 0 To sReg.Count - 1
                                    yr = CType(sReg.Item(nReg), String())
                                    If CDbl(yr(0)) > 0 Then
                                        byr = New String() {CStr(nReg), yr(0), yr(1), yr(2)}
                                        Tann1.Add(byr)
                                    End If
                                Next
                            ElseIf Not IsDBNull(rs.Fields("Jaw").Value) AndAlso IsNumeric(rs.Fields("Jaw").Value) Then
                                sReg = Region(rs.Fields("Jaw").Value)
                                For nReg = 0 To sReg.Count - 1
                                    yr = CType(sReg.Item(nReg), String())
                                    If yr(2) = "J" Then
                                        byr = New String() {CStr(0), yr(0), yr(1), yr(2)}
                                        Tann1.Add(byr)
                                    End If
                                Next
                            End If

                            behT(4) = BStr(rs.Fields("TakstIDRef").Value)

                            ' The count is CodeX only for codes where RateUsesNoOf is true and
                            ' CodeX exceeds 1. Every other row counts as 1.
                            If RateUsesNoOf(CInt(BNum(rs.Fields("Kode").Value))) And BNum(rs.Fields("CodeX").Value) > 1 Then
                                behT(8) = rs.Fields("CodeX").Value
                            Else
                                behT(8) = 1
                            End If

                            ' Bitt, and BittF with nRef 100, fill column 5 from FKHon or FKHon1
                            ' and set nothing in column 6 here.
                            If eRefType = OpusNRefType15.Bitt Then
                                If bDirekteOppgjor Then
                                    behT(5) = BNum(rs.Fields("FKHon").Value)
                                Else
                                    behT(5) = BNum(rs.Fields("FKHon1").Value)
                                End If

                            ElseIf eRefType = OpusNRefType15.BittF And nRef = 100 Then
                                If bDirekteOppgjor Then
                                    behT(5) = BNum(rs.Fields("FKHon").Value)
                                Else
                                    behT(5) = BNum(rs.Fields("FKHon1").Value)
                                End If

                            ElseIf eRefType = OpusNRefType15.BittF And Not nRef = 100 Then
                                behT(5) = BNum(rs.Fields("FKHon2").Value)

                                If bDirekteOppgjor Then
                                    If bPasFriKort Then
                                        If BNum(behT(5)) <
                                            BNum(rs.Fields("RefHon").Value) Then
                                            If rs.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
                                                behT(6) = BNum(rs.Fields("FKHon").Value)
                                            Else
                                                behT(6) = BNum(rs.Fields("FKHon").Value)
                                            End If

                                        Else
                                            If rs.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
                                                behT(6) = BNum(rs.Fields("RefHon").Value) * BNum(behT(8)) / 2
                                            Else
                                                behT(6) = BNum(rs.Fields("RefHon").Value) * BNum(behT(8))
                                            End If
                                        End If
                                    Else
                                        behT(6) = BNum(rs.Fields("FKHon").Value)
                                    End If
                                Else
                                    behT(6) = BNum(rs.Fields("FKHon1").Value)
                                End If

                            Else
                                Select Case eRefType
                                    ' This group takes column 5 from FKHon2. Column 6 comes from
                                    ' FKHon, FKHon2 or RefHon, depending on settlement, free card
                                    ' and whether column 5 is below RefHon. Ref50 results are
                                    ' floored. Example: RefHon 333, count 1, Ref50 gives
                                    ' Floor(166.5) = 166.
                                    Case OpusNRefType15.PerioA, OpusNRefType15.PerioC, OpusNRefType15.PerioB,
                                         OpusNRefType15.Attrisjon, OpusNRefType15.Hypo, OpusNRefType15.Allergi,
                                         OpusNRefType15.TannskadeA, OpusNRefType15.RøntgenLege
                                        If rs.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
                                            behT(7) = BNum(rs.Fields("FKHon2").Value) - Decimal.Round(CDec(BNum(rs.Fields("FKHon2").Value)))
                                            behT(5) = BNum(rs.Fields("FKHon2").Value)
                                        Else
                                            behT(5) = BNum(rs.Fields("FKHon2").Value)
                                        End If

                                        If bDirekteOppgjor Then
                                            If bPasFriKort Then
                                                If BNum(behT(5)) < BNum(rs.Fields("RefHon").Value) Then
                                                    If rs.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
                                                        behT(6) = Decimal.Floor(CDec(BNum(rs.Fields("FKHon").Value) * BNum(behT(8))))
                                                    Else
                                                        behT(6) = BNum(rs.Fields("FKHon").Value) * BNum(behT(8))
                                                    End If
                                                Else
                                                    If rs.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
                                                        behT(6) = Decimal.Floor(CDec(BNum(rs.Fields("FKHon2").Value) * BNum(behT(8))))
                                                    Else
                                                        behT(6) = BNum(rs.Fields("FKHon2").Value) * BNum(behT(8))
                                                    End If
                                                End If
                                            Else
                                                If BNum(behT(5)) < BNum(rs.Fields("RefHon").Value) Then
                                                    If rs.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
                                                        behT(6) = Decimal.Floor(CDec(BNum(rs.Fields("RefHon").Value) * BNum(behT(8)) / 2))
                                                    Else
                                                        behT(6) = BNum(rs.Fields("FKHon").Value)
                                                    End If
                                                Else
                                                    If rs.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
                                                        behT(6) = Decimal.Floor(CDec(BNum(rs.Fields("RefHon").Value) * BNum(behT(8)) / 2))
                                                    Else
                                                        behT(6) = BNum(rs.Fields("RefHon").Value) * BNum(behT(8))
                                                    End If
                                                End If
                                            End If
                                        Else
                                            If rs.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
                                                behT(6) = Decimal.Floor(CDec(BNum(rs.Fields("RefHon").Value) * BNum(behT(8)) / 2))
                                            Else
                                                If CDbl(behT(5)) < BNum(rs.Fields("RefHon").Value) Then
                                                    behT(6) = BNum(rs.Fields("FKHon1").Value)
                                                Else
                                                    behT(6) = BNum(rs.Fields("RefHon").Value) * BNum(behT(8))
                                                End If
                                            End If
                                        End If

                                    ' Rows priced as TUFKjort carry no amount in column 6, so they
                                    ' add nothing to nEgenanTakst.
                                    Case OpusNRefType15.TUFKjort
                                        ' Line numbers start at 1 and can pass the initial upper
                                        ' bound of 30. The arrays are grown before the indexed
                                        ' write so it cannot run out of range.
                                        If Linje > UBound(TKHon) Then
                                            ReDim Preserve TKHon(Linje)
                                            ReDim Preserve TKPas(Linje)
                                        End If
                                        If bDirekteOppgjor Then
                                            TKHon(Linje) = BNum(rs.Fields("FKHon").Value)
                                            behT(5) = BNum(rs.Fields("FKHon").Value)
                                        Else
                                            TKHon(Linje) = BNum(rs.Fields("FKHon1").Value)
                                            behT(5) = BNum(rs.Fields("FKHon1").Value)
                                        End If
                                        TKPas(Linje) = 0
                                        behT(6) = 0

                                    ' All other types send FKHon2 rounded to a whole number in
                                    ' column 5. Decimal.Round rounds halves to even, so 812.5
                                    ' becomes 812.
                                    Case Else
                                        behT(5) = Decimal.Round(CDec(BNum(rs.Fields("FKHon2").Value)))

                                        If bDirekteOppgjor Then
                                            behT(6) = BNum(rs.Fields("FKHon").Value)
                                        Else
                                            behT(6) = BNum(rs.Fields("FKHon1").Value)
                                        End If
                                End Select
                            End If

                            ' Keeps column 6 within column 5 and puts the remainder in column 7.
                            ' Example: 5 = 812.5 and 6 = 500 give 7 = 312.5, or 812 − 500 = 312
                            ' for Ref50, where both are rounded first. Example: 5 = 300 and 6 =
                            ' 450 cut column 6 to 300 with 7 = 0. When both are negative, 7 is
                            ' their plain difference.
                            If BNum(behT(5)) < 0 And BNum(behT(6)) < 0 Then
                                behT(7) = BNum(behT(5)) - BNum(behT(6))
                            Else
                                If BNum(behT(5)) < BNum(behT(6)) Then
                                    behT(6) = BNum(behT(5))
                                    behT(7) = 0
                                Else
                                    If rs.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
                                        behT(7) = CDec(Decimal.Round(CDec(BNum(behT(5)))) - Decimal.Round(CDec(BNum(behT(6)))))
                                    Else
                                        behT(7) = BNum(behT(5)) - BNum(behT(6))
                                    End If
                                End If
                            End If

                            ' Codes 423 and 504 replace the amounts set above. For IsRefTakst17
                            ' types the result is either an 80/20 split of FKHon2 or, on a direct
                            ' free-card claim, the full FKHon2 in column 5. Other types use FKHon
                            ' or FKHon1 with zero shares, or FKHon2 for free-card types.
                            If behT(4) = "423" Or behT(4) = "504" Then
                                If IsRefTakst17(eRefType) Then
                                    If IsFrikortRef15(eRefType, "") Then
                                        If bPasFriKort Then
                                            behT(5) = 0
                                            If bDirekteOppgjor Then

                                                If eRefType = OpusNRefType15.PerioB Then
                                                    ' FKHon2 minus its rounded value leaves only the
                                                    ' fractional part. Example: 812.5 gives 0.5 under
                                                    ' round-half-to-even.
                                                    behT(7) = BNum(rs.Fields("FKHon2").Value) - Decimal.Round(CDec(BNum(rs.Fields("FKHon2").Value)))
                                                Else
                                                    behT(7) = BNum(rs.Fields("FKHon2").Value) - Decimal.Round(CDec(BNum(rs.Fields("FKHon2").Value)))
                                                End If

                                                behT(5) = BNum(rs.Fields("FKHon2").Value)
                                            Else
                                                ' Column 6 takes 80 percent rounded down and column
                                                ' 7 takes 20 percent rounded up, so the two always
                                                ' add up to FKHon2 for whole-krone amounts. Example:
                                                ' FKHon2 1234 gives Floor(987.2) = 987 and
                                                ' Ceiling(246.8) = 247, totalling 1234.
                                                behT(6) = Math.Floor(BNum(rs.Fields("FKHon2").Value) / 100 * 80)
                                                If eRefType = OpusNRefType15.PerioB Then
                                                    behT(7) = Math.Ceiling(BNum(rs.Fields("FKHon2").Value) / 100 * 20)
                                                Else
                                                    behT(7) = Math.Ceiling(BNum(rs.Fields("FKHon2").Value) / 100 * 20)
                                                End If
                                            End If
                                        Else
                                            behT(5) = 0
                                            behT(6) = Math.Floor(BNum(rs.Fields("FKHon2").Value) / 100 * 80)
                                            If eRefType = OpusNRefType15.PerioB Then
                                                behT(7) = Math.Ceiling(BNum(rs.Fields("FKHon2").Value) / 100 * 20)
                                            Else
                                                behT(7) = Math.Ceiling(BNum(rs.Fields("FKHon2").Value) / 100 * 20)
                                            End If
                                        End If

                                    Else
                                        behT(5) = 0
                                        behT(6) = Math.Floor(BNum(rs.Fields("FKHon2").Value) / 100 * 80)
                                        If eRefType = OpusNRefType15.PerioB Then
                                            behT(7) = Math.Ceiling(BNum(rs.Fields("FKHon2").Value) / 100 * 20)
                                        Else
                                            behT(7) = Math.Ceiling(BNum(rs.Fields("FKHon2").Value) / 100 * 20)
                                        End If
                                    End If
                                Else
                                    If IsFrikortRef15(eRefType, "") Then
                                        If bPasFriKort Then
                                            If eRefType = OpusNRefType15.PerioB Then
                                                behT(7) = BNum(rs.Fields("FKHon2").Value) - Decimal.Round(CDec(BNum(rs.Fields("FKHon2").Value)))
                                            Else
                                                behT(7) = BNum(rs.Fields("FKHon2").Value) - Decimal.Round(CDec(BNum(rs.Fields("FKHon2").Value)))
                                            End If
                                            behT(5) = BNum(rs.Fields("FKHon2").Value)
                                        Else
                                            behT(5) = BNum(rs.Fields("FKHon").Value)
                                            ' Columns 6 and 7 are set to empty strings rather than
                                            ' 0 here. The loop's sums and the emit step read them
                                            ' through BNum.
                                            behT(6) = ""
                                            behT(7) = ""
                                        End If

                                    Else
                                        ' For types outside both groups, codes 423 and 504 carry
                                        ' only the settlement-dependent amount in column 5.
                                        ' Columns 6 and 7 are both zero.
                                        If bDirekteOppgjor Then
                                            If eRefType = OpusNRefType15.TUF OrElse eRefType = OpusNRefType15.TUFKjort Then
                                                behT(6) = 0
                                                behT(5) = BNum(rs.Fields("FKHon").Value)
                                            Else
                                                behT(5) = BNum(rs.Fields("FKHon").Value)
                                                behT(6) = 0
                                            End If
                                        Else
                                            If eRefType = OpusNRefType15.TUF OrElse eRefType = OpusNRefType15.TUFKjort Then
                                                behT(6) = 0
                                                behT(5) = BNum(rs.Fields("FKHon1").Value)
                                            Else
                                                behT(5) = BNum(rs.Fields("FKHon1").Value)
                                                behT(6) = 0
                                            End If

                                        End If

                                        behT(7) = 0

                                    End If
                                End If
                            End If


                            ' These adjustments run after the column 5 and 6 clamp above, so a
                            ' value set here is not limited by column 5.
                            Select Case eRefType
                                ' For the Krone A and B types, the listed codes always take FKHon
                                ' in column 6, whatever the earlier rules produced.
                                Case OpusNRefType15.KroneA, OpusNRefType15.KroneB

                                    Select Case behT(4)
                                        Case "201", "202", "203",
                                         "204",
                                         "210",
                                         "211",
                                         "212",
                                         "301", "302", "303", "304", "306"
                                            behT(6) = BNum(rs.Fields("FKHon").Value)
                                    End Select

                                Case OpusNRefType15.PerioA, OpusNRefType15.PerioB

                                    Select Case behT(4)
                                        Case "423"
                                        ' Codes 705 to 707 clear column 7 only for PerioA. For
                                        ' PerioB, and for code 423, column 7 is left as set above.
                                        Case "705", "706", "707"
                                            If eRefType = OpusNRefType15.PerioA Then
                                                behT(7) = 0
                                            End If

                                        Case Else
                                            Select Case eRefType
                                                Case OpusNRefType15.PerioA, OpusNRefType15.PerioB

                                                Case Else
                                                    behT(7) = 0
                                            End Select
                                    End Select

                                    ' Code 501 with Refusjon 10 stores the refund in column 11 so
                                    ' the line is still emitted even when column 6 is zero.
                                    ' Without a free card, all three amounts are zeroed.
                                    If behT(4) = "501" And rs.Fields("Refusjon").Value = 10 Then
                                        If bPasFriKort Then
                                            behT(5) = BNum(rs.Fields("FKHon2").Value)
                                            behT(7) = 0
                                            behT(11) = rs.Fields("Refusjon").Value
                                        Else
                                            behT(5) = 0
                                            behT(6) = 0
                                            behT(7) = 0
                                            behT(11) = rs.Fields("Refusjon").Value
                                        End If
                                    End If

                                ' For SAMK, codes 705 to 707 clear column 7. Every other code
                                ' keeps its earlier value.
                                Case OpusNRefType15.SAMK
                                    Select Case behT(4)
                                        Case "705", "706", "707"
                                            behT(7) = 0
                                    End Select
                            End Select

                            ' Totals use the row's effective type, so TUFKjort rows are summed
                            ' under TUFKjort rules even on a claim of another type.
                            nEgenanTakst += BNum(behT(6))
                            nEgenanBeh += BNum(behT(7))
                            nDebetTakst += BNum(behT(5))
                            ' nOffTrl adds column 5 for free-card claims, non-IsRefTakst17 types
                            ' and BittF with nRef 100. Otherwise it adds column 6.
                            If IsRefTakst17(eRefType) Then
                                If bPasFriKort Then
                                    nOffTrl += BNum(behT(5))
                                Else
                                    If eRefType = OpusNRefType15.BittF And nRef = 100 Then
                                        nOffTrl += BNum(behT(5))
                                    ElseIf eRefType = OpusNRefType15.BittF And Not nRef = 100 Then
                                        nOffTrl += BNum(behT(6))
                                    Else
                                        nOffTrl += BNum(behT(6))
                                    End If
                                End If
                            Else
                                nOffTrl += BNum(behT(5))
                            End If

                            ' Free-card claims also add column 7 to nOffTrl, except on BittF rows.
                            If bPasFriKort AndAlso Not eRefType = OpusNRefType15.BittF Then
                                nOffTrl += BNum(behT(7))
                            End If


                            alLinjer.Add(behT)
                            Linje += 1
                            rs.MoveNext()
                        Loop
                        LukkRecordset(rs)
                        rs = Nothing
                        ' Restores the claim-level type, so the zeroing rules below never see the
                        ' per-row TUFKjort.
                        eRefType = eRefTypeOppgj

                        ' These checks use the claim's type. The rules leave nEgenanBeh non-zero
                        ' only for IsRefTakst17 types other than the Krone types, RøntgenLege and
                        ' BittF.
                        If Not IsRefTakst17(eRefType) Then
                            nEgenanBeh = 0
                        End If

                        If eRefType = OpusNRefType15.KroneA Or eRefType = OpusNRefType15.KroneB Or eRefType = OpusNRefType15.KroneC Or eRefType = OpusNRefType15.KroneD Or eRefType = OpusNRefType15.RøntgenLege Then
                            nEgenanBeh = 0
                        End If

                        If eRefType = OpusNRefType15.BittF Then
                            nEgenanBeh = 0
                        End If

                        ' For free-card claims nEgenanBeh is cleared, so the treatment target
                        ' always reports 0 for it.
                        If bPasFriKort Then
                            sDec = CStr(nEgenanTakst + nEgenanBeh)
                            nEgenanBeh = 0
                        Else
                            sDec = CStr(nEgenanTakst)
                        End If


                        cls_FagSystem = CStr(lID)

                        ' The treatment target receives nEgenanBeh and nOffTrl in NOK, together
                        ' with the type, case and form codes. Its HPR and Sykdomslistepunkt come
                        ' from the TKassen row.
                        BehandlerKrav.AddBehandlingTarget(sTVRType, "1", Trim(BStr(rsPattron.Fields("Sykdomslistepunkt").Value)), Nothing, Nothing, Nothing, Nothing, Trim(BStr(rsPattron.Fields("HPR").Value)), sCaseCode, sCaseText, sFormCode, sFormText, CDbl(nEgenanBeh), "NOK", nOffTrl, "NOK")

                        If BStr(rsPattron.Fields("PasICD10").Value) <> "" Then
                            Try
                                ' A diagnosis the handler rejects does not stop the claim. The
                                ' error is shown to the user and the message continues without a
                                ' diagnosis.
                                BehandlerKrav.AddDiagnose(BStr(rsPattron.Fields("PasICD10").Value), "7110")
                            Catch ex As Exception
                                UserMessage.ShowError("Oppgjør " & rsPattron.Fields("ID").Value & ", pas. " & If(rsPatient.EOF, "", CStr(rsPatient.Fields("CustomerNo").Value & " " & rsPatient.Fields("Displayedname").Value)) & vbCrLf & "Feil i diagnose - vanligste feil er at kapittel er valgt som diagnose." & "Diagnose blir ikke skrevet til xml." & vbCrLf & ex.Message)
                                HasError = False
                            End Try
                        End If


                        Dim sLinje() As String
                        For Linje = 0 To alLinjer.Count - 1
                            sLinje = CType(alLinjer.Item(Linje), String())
                            ' And binds tighter than Or, so this reads: column 6 non-zero, or
                            ' (code 501 and column 11 equal to 10). Lines where both columns 5 and
                            ' 6 are zero are skipped.
                            If BNum(sLinje(6)) <> 0 Or sLinje(4) = "501" And BNum(sLinje(11)) = 10 Then

                                ' With a count above 1 the unit price is the line amount divided
                                ' by the count. Example: column 6 = 900 and count 3 give
                                ' AddTakst(300, "NOK", code, 3).
                                If CDbl(sLinje(8)) > 1 Then

                                    ' Free-card claims price the tariff from column 5 instead of
                                    ' column 6.
                                    If bPasFriKort Then
                                        BehandlerKrav.AddTakst(CDbl(sLinje(5)) / CDbl(sLinje(8)), "NOK", sLinje(4), CInt(sLinje(8)))

                                    Else
                                        BehandlerKrav.AddTakst(CDbl(sLinje(6)) / CDbl(sLinje(8)), "NOK", sLinje(4), CInt(sLinje(8)))
                                    End If
                                Else
                                    If bPasFriKort Then
                                        BehandlerKrav.AddTakst(CDbl(sLinje(5)), "NOK", sLinje(4), CInt(sLinje(8)))
                                    Else
                                        BehandlerKrav.AddTakst(CDbl(sLinje(6)), "NOK", sLinje(4), CInt(sLinje(8)))
                                    End If
                                End If
                            Else
                                ' Lines without a column 6 amount are sent with column 5 when it
                                ' is non-zero, divided by the count when the count is above 1.
                                If BNum(sLinje(5)) <> 0 Then
                                    If CDbl(sLinje(8)) > 1 Then
                                        BehandlerKrav.AddTakst(CDbl(sLinje(5)) / CDbl(sLinje(8)), "NOK", sLinje(4), CInt(sLinje(8)))
                                    Else
                                        BehandlerKrav.AddTakst(CDbl(sLinje(5)), "NOK", sLinje(4), CInt(sLinje(8)))
                                    End If
                                End If
                            End If

                            BNum(nEgenanBeh)

                        Next

                        ' Under IS2023, a claim with no tooth or jaw data from any row gets the
                        ' jaw entries of Region(0) instead. Other systems send no region at all in
                        ' that case.
                        If Tann1.Count = 0 Then
                            Select Case InsuranceSystem
                                Case OpusNInsuranceSystem.IS2023
                                    sReg = Region(0)
                                    For Linje = 0 To sReg.Count - 1
                                        yr = CType(sReg.Item(Linje), String())

                                        If yr(2) = "J" Then
                                            byr = New String() {CStr(0), yr(0), yr(1), yr(2)}
                                            Tann1.Add(byr)
                                        End If
                                    Next
                            End Select
                        End If

                        ' Under IS2023, tooth entries send the second and third elements joined
                        ' plus the fourth, while jaw entries send the second and third elements
                        ' separately. Other systems send only entries with a positive second
                        ' element, in the joined form.
                        For Linje = 0 To Tann1.Count - 1
                            Select Case InsuranceSystem
                                Case OpusNInsuranceSystem.IS2023
                                    Dim sTann() As String = CType(Tann1.Item(Linje), String())
                                    If CDbl(sTann(1)) > 0 And sTann(3) <> "J" Then
                                        BehandlerKrav.AddTann(sTann(1) & sTann(2), sTann(3))
                                    Else
                                        BehandlerKrav.AddTann(sTann(1), sTann(2))
                                    End If

                                Case Else
                                    Dim sTann() As String = CType(Tann1.Item(Linje), String())
                                    If CDbl(sTann(1)) > 0 Then
                                        BehandlerKrav.AddTann(sTann(1) & sTann(2), sTann(3))
                                    End If
                            End Select

                        Next
                        ' Closes the treatment level opened by AddBehandlingTarget.
                        BehandlerKrav.StepOut()

                        ' Closes the invoice level opened by AddEnkeltregningTarget. This matches
                        ' the single StepOut on the credit path.
                        BehandlerKrav.StepOut()
                    End If
                End If
            End If
        Catch ex As Exception
            ' Any failure discards the handler. Callers receive Nothing and must check for it
            ' before using the result.
            BehandlerKrav = Nothing
        Finally
            ' All three recordsets are closed on every path, including the credit path and the
            ' exception path.
            LukkRecordset(rs)
            LukkRecordset(rsPattron)
            LukkRecordset(rsPatient)
        End Try

        Return BehandlerKrav
    End Function

End Class
End Namespace
