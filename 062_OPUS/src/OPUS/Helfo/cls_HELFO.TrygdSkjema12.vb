' Builds one individual bill claim in a BehandlerKravHandler from a journal entry and the TKassen
' bill row it belongs to. The handler is filled in a fixed order: the bill target, then the
' patient target, then the treatment target, the teeth, one rate line per journal row and finally
' the sum claim. StepOut calls sit between these sections, so the order of the Add and StepOut
' calls must be kept. Each journal row is first turned into a string array whose amount slots feed
' running totals. Those totals decide the closing sum. A credit run stops after the bill target,
' and any exception makes the function return Nothing.
Imports System.ServiceModel
Imports System.Security
Imports OpusBLL
Imports OPUS.UI
Imports System.Xml
Imports System.Data.SqlClient
Imports MessageTools
Imports OPUS.OpusNg.MessageTools
Imports OPUS.Localization
Imports OpusGlobal.Klinikk
Imports ADODB
Imports System.Xml.Schema
Imports ActiveReports6
Imports ActiveReports6.Export.Pdf
Imports OPUS.UI.OpusIcons

Namespace OPUS.Helfo

    Partial Public Class cls_HELFO

#Region "SAK_BEH"

        ''' <summary>
        ''' Returns the same handler it was given, filled in, or Nothing if anything throws. If jrID
        ''' is 0 or negative, nothing is read and the handler comes back unchanged. With _kredit
        ''' set, only the bill target, keyed by the credit GUID, is added. Otherwise the whole claim
        ''' is built.
        ''' </summary>
        Public Function SkrivNoTrygdSkjema12(ByVal BehandlerKrav As BehandlerKravHandler _
                                             , ByVal jrID As Integer, ByVal PrintRpt As Boolean _
                                             , ByVal InsuranceSystem As OpusNInsuranceSystem _
                                             , Optional ByVal bForce As Boolean = False, Optional ByVal _kredit As Boolean = False) As Object

            ' Basert på rutine SkrivTrygd10
            ' Lagt til kredittreskontro

            Dim tvrRs As ADODB.Recordset, tvrID As Long
            Dim bvrRs As ADODB.Recordset, sSql As String
            Dim i As Integer

            Dim aManuellTakst As New ArrayList

            ' Running total of amount slot 5 across all rate rows. It is added to the second sum
            ' amount only for BittF bills whose RefusjonOrto is 100.
            Dim TotEget As Decimal

            ' These arrays have 31 slots (0 to 30) and are indexed by the row counter i, which
            ' starts at 1. Only TUFKjort rows write to sBet and sHon, and those two arrays grow on
            ' demand.
            Dim sHon(30) As String, sBet(30) As String, sSats(30) As String
            Dim sNetto(30) As String

            Dim RefSum As Object

            Dim dBirthDate As DateTime
            Dim BehandlerFødselsnummer As String, PersonalNo As String
            Dim Sex As String
            Dim rsPat As ADODB.Recordset
            Dim patRsTmp As ADODB.Recordset = Nothing
            Dim OKMoms As String
            Dim applSenderTypeCode As String = Nothing, applCommentCode As String = Nothing
            Dim applComment As String = Nothing, bFritekst As String = Nothing
            Dim BehFormTekst As String = Nothing, behandlingsdato As String = Nothing
            ' Second amount passed to AddEnkeltregningSumKrav. It collects, per row, either the
            ' refund amount or the own amount, depending on the row's type, plus the patient share
            ' when there is a frikort date.
            Dim dTotSumEgenandelSkalV2 As Double = 0

            Try
                If jrID > 0 Then
                    tvrRs = New ADODB.Recordset
                    ' Finds the bill through the journal row. The first match supplies tvrID, the
                    ' TKassen ID used by every later query. jrID is an Integer, so the
                    ' concatenation always yields a bare number in the SQL.
                    sSql = "SELECT TKassen.*, Journal.BID, Journal.RID, Journal.Dato, Journal.BehDato FROM TKassen LEFT JOIN Journal ON TKassen.ID = Journal.TVRID WHERE Journal.ID = " & jrID
                    tvrRs.Open(sSql, Con, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)

                    If Not tvrRs.EOF Then
                        tvrID = BNum(tvrRs.Fields("ID").Value)
                        ' BehandlerFødselsnummer holds the journal date text from EDIDato for now.
                        ' It is only the fallback for behandlingsdato below, and is later
                        ' overwritten with "DNR", "FNR" or Nothing for the patient target.
                        BehandlerFødselsnummer = EDIDato(CType(tvrRs.Fields("Dato").Value, Date))
                    End If

                    LukkRecordset(tvrRs)
                    tvrRs = New ADODB.Recordset
                    ' Takes the latest treatment date over all journal rows of the bill. If the
                    ' first query found no row, tvrID is still 0 and this query looks up TVRID =
                    ' 0.
                    sSql = "SELECT MAX(BehDato) AS Behdato FROM Journal WHERE (TVRID = " & tvrID & ")"
                    tvrRs.Open(sSql, Con, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)
                    If Not tvrRs.EOF Then
                        If Not IsDBNull(tvrRs.Fields("BehDato").Value) Then
                            ' behandlingsdato is later passed through CDate into the bill target.
                            ' It therefore has to hold a date-shaped text: either this maximum or
                            ' the journal date kept above.
                            behandlingsdato = CStr(tvrRs.Fields("BehDato").Value)
                        Else
                            behandlingsdato = BehandlerFødselsnummer
                        End If
                    End If

                    bvrRs = New ADODB.Recordset
                    sSql = "Select * From TKassen Where ID=" & tvrID
                    ' This keyset recordset stays open until the Finally block. Bill-level fields
                    ' such as Regningtype, PasFrikortDato, BehForm, PID, PasICD10,
                    ' Sykdomslistepunkt and HPR are read from it throughout the build.
                    bvrRs.Open(sSql, Con, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)

                    If Not bvrRs.EOF Then
                        If _kredit Then
                            ' Credit path: the bill target uses KredittGuid and is closed with
                            ' StepOut, and the handler is returned at once. No patient, treatment,
                            ' teeth or rate data are added. The Finally block still runs and
                            ' closes the recordsets.
                            BehandlerKrav.AddEnkeltregningTarget(CheckGuid(CStr(bvrRs.Fields("KredittGuid").Value)), CBool(BBoolToStr(_kredit)), CStr(bvrRs.Fields("ID").Value), CDate(behandlingsdato), Nothing)
                            BehandlerKrav.StepOut()
                            Return BehandlerKrav
                        Else
                            ' Normal path: the bill target is keyed by RegningGuid. The handler
                            ' stays open so the patient target can be added under it.
                            BehandlerKrav.AddEnkeltregningTarget(CheckGuid(CStr(bvrRs.Fields("RegningGuid").Value)), CBool(BBoolToStr(_kredit)), CStr(bvrRs.Fields("ID").Value), CDate(behandlingsdato), Nothing)
                        End If

                        Dim ortho As Boolean = False
                        Dim orthoRefType As OpusNRefusion

                        '2016 - oppdager her om søsken har ortho
                        patRsTmp = New ADODB.Recordset
                        ' The bill's PID is matched against Patient.ActorID. The row supplies the
                        ' ortho flags as well as the name, sex and identity data for the patient
                        ' target.
                        patRsTmp.Open("Select * From Patient Where ActorID=" & bvrRs.Fields("PID").Value, Con, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
                        If Not patRsTmp.EOF Then
                            ' An ortho record on the patient sets ortho and takes its refund type
                            ' from OrthoRefund. Further down, a Ref60 or Ref90 value adds the
                            ' sibling-discount comment code and text to the treatment target.
                            If patRsTmp.Fields("OrthoRecord").Value = True Then
                                ortho = True
                                '2016
                                orthoRefType = CType(BNum(patRsTmp.Fields("OrthoRefund").Value), OpusNRefusion)
                            End If

                            '*******************************************************************************
                            'Behandling av PatientTarget
                            '*******************************************************************************
                            'Sex
                            Sex = CStr(BNum(patRsTmp.Fields("Sex").Value))
                            ' Sex is a string here. A stored value of 0 is sent as 9, and any
                            ' other code is sent as read.
                            If Sex = 0 Then Sex = 9

                            ' A nonzero HasDNumber selects the D-number branch. Both branches send
                            ' the number type even when the personal part is not exactly 5
                            ' characters, but then without a number.
                            If patRsTmp.Fields("HasDNumber").Value <> 0 Then
                                '************************************
                                'D-nummer
                                If IsDate(patRsTmp.Fields("BirthDate").Value) Then
                                    dBirthDate = CType(EDIDato(CType(patRsTmp.Fields("BirthDate").Value, Date)), Date)
                                    If Len(BStr(patRsTmp.Fields("PersonalNo").Value)) = 5 Then
                                        BehandlerFødselsnummer = "DNR"
                                        ' The D-number is the text that BuildDNumber makes from
                                        ' the birth date, followed by the stored 5-character
                                        ' personal part.
                                        PersonalNo = BuildDNumber(CDate(patRsTmp.Fields("BirthDate").Value)) & BStr(patRsTmp.Fields("PersonalNo").Value)
                                    Else
                                        BehandlerFødselsnummer = "DNR"
                                        PersonalNo = Nothing
                                    End If
                                Else
                                    ' Without a valid birth date, the patient is sent with no
                                    ' number and no number type. Assigning Nothing to a DateTime
                                    ' gives DateTime.MinValue.
                                    dBirthDate = Nothing
                                    BehandlerFødselsnummer = Nothing
                                    PersonalNo = Nothing
                                End If
                            Else
                                '************************************
                                'Vanlig fødselsnummer
                                If IsDate(patRsTmp.Fields("BirthDate").Value) Then
                                    dBirthDate = CType(EDIDato(CType(patRsTmp.Fields("BirthDate").Value, Date)), Date)
                                    If Len(BStr(patRsTmp.Fields("PersonalNo").Value)) = 5 Then
                                        BehandlerFødselsnummer = "FNR"
                                        ' Example: a birth date of 1 May 1990 with the personal
                                        ' part "12345" gives "010590" & "12345" = "01059012345",
                                        ' eleven characters.
                                        PersonalNo = Format(patRsTmp.Fields("BirthDate").Value, "ddMMyy") & BStr(patRsTmp.Fields("PersonalNo").Value)
                                    Else
                                        BehandlerFødselsnummer = "FNR"
                                        PersonalNo = Nothing
                                    End If
                                Else
                                    dBirthDate = Nothing
                                    BehandlerFødselsnummer = Nothing
                                    PersonalNo = Nothing
                                End If
                            End If
                            ' Adds the patient target from the values worked out above. Last and
                            ' first names are passed through LTStrTrim, and the country is sent as
                            ' "NO".
                            BehandlerKrav.AddPatientTarget(LTStrTrim(patRsTmp.Fields("LastName").Value), Nothing, LTStrTrim(patRsTmp.Fields("FirstName").Value), Sex, "NO", PersonalNo, BehandlerFødselsnummer, "8116", dBirthDate, "1", Nothing)
                        Else
                            '
                            ' Tester for forening av søsken....
                            '
                            BehandlerKrav.AddPatientTarget("family", "middle", "given", "0", "NO", "00000000000", "XXX", "8116", CType(CDate("1990-05-01"), Date), "1", Nothing)
                        End If
                        '*******************************************************************************
                        'Behandling av TakstKrav / EnkeltRegningTarget(n)
                        '*******************************************************************************
                        BehandlerKrav.StepOut()

                        ' Regningtype 5 sends sender type "K" and 4 sends "Y". Any other type
                        ' leaves it Nothing, unless the frikort check below applies.
                        If (bvrRs.Fields("Regningtype").Value = 5) Then
                            applSenderTypeCode = "K"
                        ElseIf (bvrRs.Fields("Regningtype").Value = 4) Then
                            applSenderTypeCode = "Y"
                        End If

                        ' A valid frikort date on the bill always overrides the sender type with
                        ' "F", whatever the bill type.
                        If IsDate(bvrRs.Fields("PasFrikortDato").Value) Then
                            applSenderTypeCode = "F"
                        End If

                        If ortho Then
                            ' Only the Ref60 and Ref90 refund types set the sibling-discount code
                            ' and text. Other ortho refund types leave both Nothing.
                            If orthoRefType = OpusNRefusion.Ref60 Or orthoRefType = OpusNRefusion.Ref90 Then
                                applCommentCode = "S" 'Helfo ønsker nå at det settes koder og tekst når det søkes om prisreduksjon
                                applComment = "Søskenmoderasjon"
                            End If

                        End If

                        ' The trimmed BehForm code is sent as free text. The matching description
                        ' from GetBehFormTekstFraKode is sent next to it.
                        If Not IsDBNull(bvrRs.Fields("BehForm").Value) Then
                            bFritekst = Trim(BStr(bvrRs.Fields("BehForm").Value))
                            BehFormTekst = GetBehFormTekstFraKode(bFritekst)
                        End If

                        Dim regtype As OpusNRefType09 = 0
                        Dim direkteOppgjor As Boolean = False
                        Dim bPasFrikortDato As Boolean = False
                        Dim refusjonOrto As OpusNRefusion = 0

                        LukkRecordset(tvrRs)
                        tvrRs = New ADODB.Recordset
                        ' Re-reads the bill through the same journal join. This time it picks up
                        ' the settlement, frikort, bill type and RefusjonOrto values that steer
                        ' the per-row amounts.
                        sSql = "SELECT TKassen.*, Journal.BID, Journal.RID, Journal.Dato FROM TKassen LEFT JOIN Journal ON TKassen.ID = Journal.TVRID WHERE Journal.ID = " & jrID
                        tvrRs.Open(sSql, Con, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)

                        If Not tvrRs.EOF Then
                            tvrID = BNum(tvrRs.Fields("ID").Value)

                            Dim datoStr As String = Format(BStr(tvrRs.Fields("Dato").Value), "Short Date")
                            Dim dPasDiagnose As String = BStr(tvrRs.Fields("PasDiagnose").Value)
                            Dim dPasICD10 As String = BStr(tvrRs.Fields("PasICD10").Value)
                            Dim dNyPasient As Boolean = CBool(tvrRs.Fields("NyPasient").Value)
                            Dim dPasForrigeTannlege As String = BStr(tvrRs.Fields("PasForrigeTannlege").Value)
                            Dim dPasFrikortDato As String = BStr(tvrRs.Fields("PasFrikortDato").Value)
                            ' Any non-empty frikort date text sets bPasFrikortDato. That flag
                            ' changes slot 6 choices, the 423/504 split, the patient-share totals,
                            ' the final sum and which amount each rate line sends.
                            If dPasFrikortDato <> "" Then bPasFrikortDato = True
                            Dim dPasFrikortTrygdekontor As String = BStr(tvrRs.Fields("PasFrikortTrygdekontor").Value)

                            ' DirekteOppgjor picks FKHon in most branches of the row loop. Without
                            ' it, FKHon1 is read instead.
                            direkteOppgjor = CBool(tvrRs.Fields("DirekteOppgjor").Value)

                            Dim regtypetext As String = NoRefTypeLangTekst09(CInt(BNum(tvrRs.Fields("Regningtype").Value)))
                            Dim rettighet As Boolean = CBool(tvrRs.Fields("Rettighet").Value)
                            ' Bill-level type. It is copied into regtypeOppgj before the loop,
                            ' because single rows may switch regtype to TUFKjort.
                            regtype = CType(BNum(tvrRs.Fields("Regningtype").Value), OpusNRefType09)

                            'Sjekker her?
                            refusjonOrto = CType(BNum(tvrRs.Fields("RefusjonOrto").Value), OpusNRefusion)
                            ' On Bitt bills, a nonzero RefusjonOrto on the bill turns ortho on
                            ' even without an ortho record on the patient. Its value then becomes
                            ' orthoRefType, so the sibling comment can come from the bill alone.
                            If regtype = OpusNRefType09.Bitt Then
                                If Not ortho And refusjonOrto > 0 Then
                                    ortho = True
                                    orthoRefType = refusjonOrto
                                    If orthoRefType = OpusNRefusion.Ref60 Or orthoRefType = OpusNRefusion.Ref90 Then
                                        applCommentCode = "S"
                                        applComment = "Søskenmoderasjon"
                                    End If
                                End If
                                If ortho Then
                                    If Not (orthoRefType = OpusNRefusion.Ref60) Or Not (orthoRefType = OpusNRefusion.Ref90) Then
                                        ' When the bill's RefusjonOrto is 4 or 5, it replaces the
                                        ' refund type taken from the patient record. The sibling
                                        ' comment is set again only if that value equals Ref60 or
                                        ' Ref90.
                                        If refusjonOrto = 4 Or refusjonOrto = 5 Then
                                            orthoRefType = refusjonOrto
                                            If orthoRefType = OpusNRefusion.Ref60 Or orthoRefType = OpusNRefusion.Ref90 Then
                                                applCommentCode = "S"
                                                applComment = "Søskenmoderasjon"
                                            End If
                                        End If
                                    End If
                                End If
                            Else
                                ' For every bill type other than Bitt, the ortho state is reset to
                                ' no ortho with refund Ref0.
                                ortho = False
                                orthoRefType = OpusNRefusion.Ref0
                            End If

                            Select Case regtype
                                Case OpusNRefType09.Bitt
                                    '"7150-xx"
                                    regtypetext = regtypetext & " - " & CStr(SettRefProsent(BNum(tvrRs.Fields("RefusjonOrto").Value))) & "%"
                            End Select


                            Dim direkteOverføringTrygd As Boolean = CBool(tvrRs.Fields("DirekteGiro").Value)

                            Dim dHPR As String = BStr(tvrRs.Fields("HPR").Value)
                            Dim OpplysningMerknad As String
                            If BNum(tvrRs.Fields("DelOppgjorNr").Value) > 0 Then
                                OpplysningMerknad = BStr(tvrRs.Fields("DelOppgjorNr").Value)
                            Else
                                OpplysningMerknad = Nothing
                            End If


                        End If

                        rsPat = New ADODB.Recordset
                        ' Rate rows are all journal rows of the bill except the codes 32000, 32001
                        ' and 22400. The order is whatever the database returns, and it sets the
                        ' row numbers and the order of the rate lines.
                        sSql = "SELECT * FROM Journal WHERE Journal.TVRID = " & tvrID & " AND Kode NOT IN (32000,32001,22400)"
                        rsPat.Open(sSql, Con, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)
                        Dim TotSumHon_Manuell As Decimal = 0
                        Dim TotSumEgenandel_Maunell As Decimal = 0
                        ' Per-row layout: 0 row number, 1 date, 4 rate ID, 5 own amount, 6 refund
                        ' amount, 7 patient share, 8 count, 11 refund code (501 only). Slots 5, 6
                        ' and 7 feed TotEget, TotSumHon_Manuell and TotSumEgenandel_Maunell.
                        Dim sTakstManuell(11) As String
                        Dim sTannManuell(2) As String
                        Dim iTann As Integer
                        ' i counts rows from 1. It fills slot 0 and indexes sBet and sHon. After
                        ' the loop it is reused as a plain loop counter.
                        i = 1
                        Dim aTann As New ArrayList
                        Dim aFlater As New ArrayList
                        Dim nRef As Integer
                        ' Keeps the bill's type so that each row can start from it again and the
                        ' totals after the loop use it, not the last row's type.
                        Dim regtypeOppgj As OpusNRefType09 = regtype

                        While Not rsPat.EOF
                            ' A fresh array is needed on every pass because aManuellTakst stores
                            ' the array reference itself. Reusing one array would make every
                            ' stored row equal to the last one.
                            ReDim sTakstManuell(11)
                            ' A refund code of 75 or more treats this row as TUFKjort. Other rows
                            ' and the totals after the loop keep the bill's type.
                            If BNum(rsPat.Fields("Refusjon").Value) >= 75 Then
                                ' Example: a refund code of 78 gives nRef = 3. Any code of 75 or
                                ' more switches this row to the TUFKjort branch.
                                nRef = CInt(rsPat.Fields("Refusjon").Value - 75)
                                regtype = OpusNRefType09.TUFKjort
                            Else
                                regtype = regtypeOppgj
                            End If

                            sTakstManuell(0) = CStr(i)
                            If Not IsDBNull(rsPat.Fields("BehDato").Value) Then
                                ' The row's own treatment date is used when present. Otherwise the
                                ' journal date is used, formatted as a short date.
                                sTakstManuell(1) = Format(BStr(rsPat.Fields("BehDato").Value), "Short Date")
                            Else
                                sTakstManuell(1) = Format(BStr(rsPat.Fields("Dato").Value), "Short Date")
                            End If
                            If BNum(rsPat.Fields("Tann").Value) > 0 Then
                                ' A row with a tooth number expands it through Flater into
                                ' entries. Each entry whose first element is greater than 0 is
                                ' kept as [position in list, element 0, element 1, element 2].
                                aFlater = Flater(rsPat.Fields("Tann").Value, rsPat.Fields("FL1").Value, rsPat.Fields("FL2").Value, rsPat.Fields("FL3").Value, rsPat.Fields("FL4").Value, rsPat.Fields("FL5").Value, 0, 0)
                                For iFlate As Integer = 0 To aFlater.Count - 1
                                    Dim sTann As String() = aFlater(iFlate)
                                    If BNum(sTann(0)) > 0 Then
                                        ' Redimensioned to four slots and newly allocated for each
                                        ' tooth, because aTann keeps the array reference and the
                                        ' declaration holds only three slots.
                                        ReDim sTannManuell(3)
                                        sTannManuell(0) = CStr(iFlate)
                                        sTannManuell(1) = sTann(0)
                                        sTannManuell(2) = sTann(1)
                                        sTannManuell(3) = sTann(2)
                                        aTann.Add(sTannManuell)
                                    End If
                                Next iFlate
                            ElseIf Not IsDBNull(rsPat.Fields("Jaw").Value) Then
                                ' Only when the row has no tooth, its Jaw value is expanded
                                ' through mod_Misc.Region, and only under IS2011 or IS2012. Only
                                ' entries whose third element is "J" are kept, with position 0.
                                Select Case InsuranceSystem
                                    Case OpusNInsuranceSystem.IS2011, OpusNInsuranceSystem.IS2012
                                        iTann = CInt(BNum(rsPat.Fields("Jaw").Value))
                                        If IsNumeric(iTann) Then
                                            aFlater = mod_Misc.Region(iTann)
                                            For iFlate As Integer = 0 To aFlater.Count - 1
                                                Dim sTann As String() = aFlater(iFlate)
                                                If sTann(2) = "J" Then
                                                    ReDim sTannManuell(3)
                                                    sTannManuell(0) = CStr(0)
                                                    sTannManuell(1) = sTann(0)
                                                    sTannManuell(2) = sTann(1)
                                                    sTannManuell(3) = sTann(2)
                                                    aTann.Add(sTannManuell)
                                                End If
                                            Next iFlate
                                        End If
                                End Select
                            End If

                            sTakstManuell(4) = BStr(rsPat.Fields("TakstIDRef").Value)
                            ' The count is CodeX only when RateUsesNoOf accepts the rate code and
                            ' CodeX is above 1. Otherwise it is 1. Rate lines later divide by this
                            ' count to send a unit price.
                            If RateUsesNoOf(BNum(rsPat.Fields("Kode").Value)) And BNum(rsPat.Fields("CodeX").Value) > 1 Then
                                sTakstManuell(8) = CStr(rsPat.Fields("CodeX").Value)
                            Else
                                sTakstManuell(8) = CStr(1)
                            End If

                            If regtype = OpusNRefType09.Bitt Then
                                '2010 I Opus 7.1 vil man aldri komme via denne grenen da
                                'trygdetakst i enkeltregning er "7001xx", og bitt er "7150"
                                '
                                If direkteOppgjor Then
                                    ' On Bitt rows only slot 5 is set here. Slot 6 stays unset
                                    ' until the 423/504, type-specific or patient-share steps
                                    ' below.
                                    sTakstManuell(5) = CStr(BNum(rsPat.Fields("FKHon").Value))
                                Else
                                    sTakstManuell(5) = CStr(BNum(rsPat.Fields("FKHon1").Value))
                                End If
                            ElseIf regtype = OpusNRefType09.BittF And refusjonOrto = 100 Then
                                If direkteOppgjor Then
                                    sTakstManuell(5) = CStr(BNum(rsPat.Fields("FKHon").Value))
                                Else
                                    sTakstManuell(5) = CStr(BNum(rsPat.Fields("FKHon1").Value))
                                End If

                            ElseIf regtype = OpusNRefType09.BittF And Not refusjonOrto = 100 Then
                                sTakstManuell(5) = CStr(BNum(rsPat.Fields("FKHon2").Value))
                                If direkteOppgjor Then
                                    If bPasFrikortDato Then
                                        ' With direct settlement and a frikort date: if FKHon2 is
                                        ' below RefHon, the refund is FKHon. Otherwise it is
                                        ' RefHon times the count, halved for Ref50. Example:
                                        ' RefHon 400, count 2, Ref50 gives 400 × 2 / 2 = 400.
                                        If BNum(sTakstManuell(5)) < BNum(rsPat.Fields("RefHon").Value) Then
                                            '
                                            'Her kom vi inn ift egenandel godkjent for Trygden, IKKE samarbeidsfrikort.
                                            '
                                            If rsPat.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
                                                sTakstManuell(6) = CStr(BNum(rsPat.Fields("FKHon").Value))
                                            Else
                                                sTakstManuell(6) = CStr(BNum(rsPat.Fields("FKHon").Value))
                                            End If
                                        Else
                                            If rsPat.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
                                                sTakstManuell(6) = CStr(BNum(rsPat.Fields("RefHon").Value) * BNum(sTakstManuell(8)) / 2)
                                            Else
                                                sTakstManuell(6) = CStr(BNum(rsPat.Fields("RefHon").Value) * BNum(sTakstManuell(8)))
                                            End If
                                        End If
                                    Else
                                        sTakstManuell(6) = CStr(BNum(rsPat.Fields("FKHon").Value))
                                    End If
                                Else
                                    sTakstManuell(6) = CStr(BNum(rsPat.Fields("FKHon1").Value))
                                End If

                            Else
                                Select Case regtype
                                    Case OpusNRefType09.TUFKjort
                                        ' sHon and sBet are grown when i goes past 30.
                                        If i > UBound(sBet) Then ReDim Preserve sBet(i), sHon(i)
                                        If direkteOppgjor Then
                                            ' For TUFKjort, the whole fee goes into slot 5 and
                                            ' sBet, and the refund is 0. The patient-share step
                                            ' below then gives the full amount as share, unless
                                            ' the amount is negative.
                                            sBet(i) = CStr(BNum(rsPat.Fields("FKHon").Value))
                                            sTakstManuell(5) = CStr(BNum(rsPat.Fields("FKHon").Value))
                                        Else
                                            sBet(i) = CStr(BNum(rsPat.Fields("FKHon1").Value))
                                            sTakstManuell(5) = CStr(BNum(rsPat.Fields("FKHon1").Value))
                                        End If
                                        sHon(i) = CStr(0)
                                        sTakstManuell(6) = CStr(0)

                                    Case OpusNRefType09.PerioB, OpusNRefType09.PerioA, OpusNRefType09.SAMK, OpusNRefType09.Attrisjon, OpusNRefType09.Hypo, OpusNRefType09.Allergi, OpusNRefType09.TannskadeA, OpusNRefType09.MEvne, OpusNRefType09.RøntgenLege
                                        If rsPat.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
                                            ' Ref50 keeps the fraction lost by rounding FKHon2 in
                                            ' slot 7. Example: 250.75 − 251 = −0.25. Math.Round on
                                            ' Decimal rounds halves to even, so 250.50 gives 0.50.
                                            sTakstManuell(7) = CStr(BNum(rsPat.Fields("FKHon2").Value) - Math.Round(CDec(BNum(rsPat.Fields("FKHon2").Value))))
                                            sTakstManuell(5) = CStr(BNum(rsPat.Fields("FKHon2").Value))
                                        Else
                                            sTakstManuell(5) = CStr(BNum(rsPat.Fields("FKHon2").Value))
                                        End If
                                        If direkteOppgjor Then
                                            If bPasFrikortDato Then
                                                If BNum(sTakstManuell(5)) < BNum(rsPat.Fields("RefHon").Value) Then
                                                    '
                                                    ' Egentlig er disse to kodene, altså 222 og 223 (Perioperativt legetillegg, henvisende lege/tannlege)
                                                    ' av typen 10 - Refusjon etter tannlegeforsikringsloven / Bitt, altså, refusjon 9100-11
                                                    ' og 34 - Trygd kapittel 4, tannbehandlinger, kode 3 bitt, takst 7150-01, pr. bitt,
                                                    ' (og 35 ) - Regionale tenner ikke egen kobling (Eller skal 30-39 kobles til KOE-5,
                                                    ' og ikke til bittxx.
                                                    '
                                                    If rsPat.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
                                                        ' Ref50 here halves RefBel times the count and
                                                        ' rounds to an even half. Example: RefBel 301, count
                                                        ' 1 gives 150.5, which rounds to 150. Other refund
                                                        ' codes take FKHon2 times the count.
                                                        sTakstManuell(6) = CStr(Math.Round(CDec(BNum(rsPat.Fields("RefBel").Value) * BNum(sTakstManuell(8)) / 2)))
                                                    Else
                                                        sTakstManuell(6) = CStr(BNum(rsPat.Fields("FKHon2").Value) * BNum(sTakstManuell(8)))
                                                    End If
                                                Else
                                                    '
                                                    ' Denne er linket til: takstIDRef 211, eller : 
                                                    ' 222    Perioperatif legetillegg, Henvisende lege/tannlege, pr. 15 min
                                                    ' 223	Perioperatif legetillegg, Henvisende lege/tannlege, pr. halvtime
                                                    ' Ecco: Refusjonskode 20 eller 10
                                                    '
                                                    If rsPat.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
                                                        ' Same halving as above, but based on FKHon2.
                                                        ' Example: FKHon2 300, count 1 gives 150. Other
                                                        ' refund codes take the full FKHon2 times the count.
                                                        sTakstManuell(6) = CStr(Math.Round(CDec(BNum(rsPat.Fields("FKHon2").Value) * BNum(sTakstManuell(8)) / 2)))
                                                    Else
                                                        sTakstManuell(6) = CStr(BNum(rsPat.Fields("FKHon2").Value) * BNum(sTakstManuell(8)))
                                                    End If
                                                End If
                                            Else
                                                '
                                                ' Når brukeren har byttet ut value på refusjon fordi det ikke er frikort
                                                ' (normalt regtype 10 Bitt, og typiske takstkoder 222 eller 223, og ikke regtype 11 og kocode xx23
                                                '
                                                If BNum(sTakstManuell(5)) < BNum(rsPat.Fields("RefHon").Value) Then
                                                    If rsPat.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
                                                        sTakstManuell(6) = CStr(Math.Round(CDec(BNum(rsPat.Fields("RefHon").Value) * BNum(sTakstManuell(8)) / 2)))
                                                    Else
                                                        sTakstManuell(6) = CStr(BNum(rsPat.Fields("FKHon").Value))
                                                    End If
                                                Else
                                                    If rsPat.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
                                                        sTakstManuell(6) = CStr(Math.Round(CDec(BNum(rsPat.Fields("RefHon").Value) * BNum(sTakstManuell(8)) / 2)))
                                                    Else
                                                        sTakstManuell(6) = CStr(BNum(rsPat.Fields("RefHon").Value) * BNum(sTakstManuell(8)))
                                                    End If
                                                End If
                                            End If
                                        Else
                                            ' Without direct settlement: Ref50 takes half of
                                            ' RefHon times the count, rounded. Otherwise the
                                            ' refund is FKHon1 when FKHon2 is below RefHon, and
                                            ' RefHon times the count when it is not.
                                            If rsPat.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
                                                sTakstManuell(6) = CStr(Math.Round(CDec(BNum(rsPat.Fields("RefHon").Value) * BNum(sTakstManuell(8)) / 2)))
                                            Else
                                                If CDbl(sTakstManuell(5)) < BNum(rsPat.Fields("RefHon").Value) Then
                                                    sTakstManuell(6) = CStr(BNum(rsPat.Fields("FKHon1").Value))
                                                Else
                                                    sTakstManuell(6) = CStr(BNum(rsPat.Fields("RefHon").Value) * BNum(sTakstManuell(8)))
                                                End If
                                            End If
                                        End If
                                    Case Else
                                        ' Every other type sends the rounded FKHon2 as own amount,
                                        ' and FKHon or FKHon1, by settlement, as refund.
                                        sTakstManuell(5) = CStr(Math.Round(CDec(BNum(rsPat.Fields("FKHon2").Value))))
                                        If direkteOppgjor Then
                                            sTakstManuell(6) = CStr(BNum(rsPat.Fields("FKHon").Value))
                                        Else
                                            sTakstManuell(6) = CStr(BNum(rsPat.Fields("FKHon1").Value))
                                        End If

                                End Select
                            End If
                            ' Patient share is worked out after the branches. Both negative: −500
                            ' and −350 give −150. Refund above own amount: 300 and 350 cap the
                            ' refund at 300 with share 0. Ref50 subtracts rounded values.
                            ' Otherwise 500 − 350 = 150.
                            If BNum(sTakstManuell(5)) < 0 And BNum(sTakstManuell(6)) < 0 Then
                                sTakstManuell(7) = CStr(BNum(sTakstManuell(5)) - BNum(sTakstManuell(6)))
                            ElseIf BNum(sTakstManuell(5)) < BNum(sTakstManuell(6)) Then
                                sTakstManuell(6) = CStr(BNum(sTakstManuell(5)))
                                sTakstManuell(7) = CStr(0)
                            ElseIf rsPat.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
                                sTakstManuell(7) = CStr(Math.Round(CDec(BNum(sTakstManuell(5)))) - Math.Round(CDec(BNum(sTakstManuell(6)))))
                            Else
                                sTakstManuell(7) = CStr(BNum(sTakstManuell(5)) - BNum(sTakstManuell(6)))
                            End If

                            ' Rate IDs 423 and 504 override the amounts above. For refund types
                            ' the own amount is 0, and FKHon2 is split 80/20 into refund and
                            ' share, so 1000 gives 800 and 200. With a frikort date and direct
                            ' settlement, FKHon goes into both slots 5 and 6 and the share is 0.
                            If sTakstManuell(4) = "423" Or sTakstManuell(4) = "504" Then
                                If IsRefTakst09(regtype) Then
                                    If IsFrikortRef09(regtype, "") Then
                                        If bPasFrikortDato Then
                                            'overførsel til trygden for K og V bitt
                                            sTakstManuell(5) = CStr(0)
                                            If direkteOppgjor Then
                                                'V bitt
                                                sTakstManuell(5) = CStr(BNum(rsPat.Fields("FKHon").Value))
                                                sTakstManuell(6) = CStr(BNum(rsPat.Fields("FKHon").Value))
                                                sTakstManuell(7) = CStr(0)
                                            Else
                                                'K bitt
                                                sTakstManuell(6) = CStr(BNum(rsPat.Fields("FKHon2").Value) / 100 * 80)
                                                sTakstManuell(7) = CStr(BNum(rsPat.Fields("FKHon2").Value) / 100 * 20)
                                            End If
                                        Else
                                            sTakstManuell(5) = CStr(0)
                                            sTakstManuell(6) = CStr(BNum(rsPat.Fields("FKHon2").Value) / 100 * 80)
                                            sTakstManuell(7) = CStr(BNum(rsPat.Fields("FKHon2").Value) / 100 * 20)
                                        End If
                                    Else
                                        sTakstManuell(5) = CStr(0)
                                        sTakstManuell(6) = CStr(BNum(rsPat.Fields("FKHon2").Value) / 100 * 80)
                                        sTakstManuell(7) = CStr(BNum(rsPat.Fields("FKHon2").Value) / 100 * 20)
                                    End If
                                ElseIf IsFrikortRef09(regtype, "") Then
                                    If bPasFrikortDato Then
                                        sTakstManuell(6) = CStr(BNum(rsPat.Fields("FKHon2").Value) / 100 * 80)
                                        sTakstManuell(7) = CStr(BNum(rsPat.Fields("FKHon2").Value) / 100 * 20)
                                    Else
                                        sTakstManuell(5) = CStr(BNum(rsPat.Fields("FKHon").Value))
                                        sTakstManuell(6) = ""
                                        sTakstManuell(7) = ""
                                    End If
                                Else
                                    ' For all other types, the refund and the share are 0 and the
                                    ' own amount is FKHon or FKHon1. Under direct settlement, both
                                    ' inner branches give the same FKHon result.
                                    If direkteOppgjor Then
                                        If regtype = OpusNRefType09.TUF Or regtype = OpusNRefType09.TUFKjort Then
                                            sTakstManuell(6) = CStr(0)
                                            sTakstManuell(5) = CStr(BNum(rsPat.Fields("FKHon").Value))
                                        Else
                                            sTakstManuell(5) = CStr(BNum(rsPat.Fields("FKHon").Value))
                                            sTakstManuell(6) = CStr(0)
                                        End If
                                    Else
                                        If regtype = OpusNRefType09.TUF Or regtype = OpusNRefType09.TUFKjort Then
                                            sTakstManuell(6) = CStr(0)
                                            sTakstManuell(5) = CStr(BNum(rsPat.Fields("FKHon").Value))
                                        Else
                                            sTakstManuell(5) = CStr(BNum(rsPat.Fields("FKHon1").Value))
                                            sTakstManuell(6) = CStr(0)
                                        End If
                                    End If
                                    sTakstManuell(7) = CStr(0)
                                End If
                            End If

                            Select Case regtype
                                ' The numeric types 19 and 20 set the refund to FKHon for the
                                ' listed rate IDs. This replaces whatever the branches above
                                ' produced.
                                Case 19, 20
                                    Select Case sTakstManuell(4)
                                        Case "201", "202", "203", "204", "210", "211", "212", "301", "302", "303", "304", "306"
                                            sTakstManuell(6) = CStr(BNum(rsPat.Fields("FKHon").Value))
                                    End Select

                                Case OpusNRefType09.PerioB, OpusNRefType09.PerioA
                                    '
                                    ' Som tidligere, bortsett fra sjekken
                                    ' Legg også til:  i householdRefundProductHPRCode verdi fra 10 = Andre offentlige trygdemidler  - istedenfor "0"
                                    'som nå ligger som fast verdi i XML.
                                    '
                                    Select Case sTakstManuell(4)
                                        Case "423", "504"
                                        Case Else
                                            sTakstManuell(7) = CStr(0)
                                    End Select

                                    ' Rate 501 with refund code 10 zeroes all three amounts but
                                    ' stores the code in slot 11. The rate-line loop then sends
                                    ' this row even though its refund is 0.
                                    If sTakstManuell(4) = "501" And rsPat.Fields("Refusjon").Value = 10 Then
                                        sTakstManuell(5) = CStr(0)
                                        sTakstManuell(6) = CStr(0)
                                        sTakstManuell(7) = CStr(0)
                                        sTakstManuell(11) = BStr(rsPat.Fields("Refusjon").Value)
                                    End If

                                Case OpusNRefType09.SAMK
                                    Select Case sTakstManuell(4)
                                        ' On SAMK bills, rate IDs 705 to 707 carry no patient
                                        ' share.
                                        Case "705", "706", "707"
                                            '
                                            ' Særskilt regler??
                                            '
                                            sTakstManuell(7) = CStr(0)
                                    End Select
                            End Select
                            '
                            ' Beregning av manuell faktura
                            '
                            TotSumHon_Manuell += BNum(sTakstManuell(6))
                            ' Each row adds its refund, its share and its own amount to the three
                            ' totals. Rows that end with empty slots reach the totals through
                            ' BNum.
                            TotSumEgenandel_Maunell += BNum(sTakstManuell(7))
                            TotEget += BNum(sTakstManuell(5))

                            ' Example: a refund-type row with refund 800 and share 200 under a
                            ' frikort date adds 800 + 200 = 1000. A non-refund row adds its own
                            ' amount instead of the refund.
                            If IsRefTakst09(regtype) = True Then
                                dTotSumEgenandelSkalV2 = dTotSumEgenandelSkalV2 + BNum(sTakstManuell(6))
                            Else
                                dTotSumEgenandelSkalV2 = dTotSumEgenandelSkalV2 + BNum(sTakstManuell(5))

                            End If
                            If bPasFrikortDato Then dTotSumEgenandelSkalV2 = dTotSumEgenandelSkalV2 + BNum(sTakstManuell(7))

                            ' The list keeps this row's array. It is read again when the rate
                            ' lines are sent.
                            aManuellTakst.Add(sTakstManuell)

                            i = i + 1

                            rsPat.MoveNext()
                        End While ' End Loop Takster (Journalen)

                        LukkRecordset(rsPat)
                        rsPat = Nothing
                        ' From here on, regtype is the bill's type again, even if the last row was
                        ' switched to TUFKjort.
                        regtype = regtypeOppgj

                        ' regtype here is the bill's type again. It decides the bill-wide patient
                        ' share total.
                        If IsRefTakst09(regtype) = False Then
                            ' For any bill type that IsRefTakst09 rejects, the patient-share total
                            ' sent in the sum claim is 0.
                            TotSumEgenandel_Maunell = 0
                        End If

                        Select Case regtype
                            ' These types also clear the share total. TannskadeB and
                            ' ErklYrkesskade have no statements in their case and keep whatever
                            ' the steps above left.
                            Case OpusNRefType09.PerioB, OpusNRefType09.Attrisjon, OpusNRefType09.Hypo, OpusNRefType09.Allergi, OpusNRefType09.TannskadeA, OpusNRefType09.MEvne, OpusNRefType09.RøntgenLege
                                TotSumEgenandel_Maunell = 0
                            Case OpusNRefType09.TannskadeB, OpusNRefType09.ErklYrkesskade

                        End Select
                        ' BittF with a RefusjonOrto of 100 sends no share total and adds the sum
                        ' of all own amounts to the second sum amount.
                        If regtype = OpusNRefType09.BittF And refusjonOrto = 100 Then
                            TotSumEgenandel_Maunell = 0
                            dTotSumEgenandelSkalV2 += TotEget
                        End If

                        ' With a frikort date, the share total is folded into RefSum and then set
                        ' to 0, so the sum claim receives 0 as its first amount.
                        If bPasFrikortDato Then
                            RefSum = CStr(TotSumHon_Manuell + TotSumEgenandel_Maunell)
                            TotSumEgenandel_Maunell = 0
                        Else
                            RefSum = CStr(TotSumHon_Manuell)
                        End If

                        OKMoms = CStr(tvrID)

                        ' Adds the treatment target from the bill's diagnosis, list entry and HPR,
                        ' together with the sender type, comment code, comment text, BehForm free
                        ' text and its description worked out above.
                        BehandlerKrav.AddBehandlingTarget(BStr(bvrRs.Fields("PasICD10").Value),
                                                            "7110",
                                                           applSenderTypeCode, "1", Trim(BStr(bvrRs.Fields("Sykdomslistepunkt").Value)),
                                                                        Nothing,
                                                                        Nothing,
                                                                        Nothing,
                                                                        0,
                                                                        Trim(BStr(bvrRs.Fields("HPR").Value)),
                                                        applCommentCode,
                                                applComment, bFritekst, BehFormTekst)

                        ' When no row produced teeth, IS2011 and IS2012 take the entries from
                        ' mod_Misc.Region(0) whose third element is "J". Other insurance systems
                        ' send no teeth in that case.
                        If aTann.Count = 0 Then
                            Select Case InsuranceSystem
                                Case OpusNInsuranceSystem.IS2011, OpusNInsuranceSystem.IS2012
                                    aFlater = mod_Misc.Region(0)
                                    For i = 0 To aFlater.Count - 1
                                        Dim sTann As String() = aFlater(i)
                                        If sTann(2) = "J" Then
                                            ReDim sTannManuell(3)
                                            sTannManuell(0) = CStr(0)
                                            sTannManuell(1) = sTann(0)
                                            sTannManuell(2) = sTann(1)
                                            sTannManuell(3) = sTann(2)
                                            aTann.Add(sTannManuell)
                                        End If
                                    Next i
                            End Select
                        End If
                        '
                        ' Tennene i renback xml-en
                        '
                        For i = 0 To aTann.Count - 1
                            ' For IS2011 and IS2012, a tooth number above 0 whose status is not
                            ' "J" is sent as number and surface joined, with the status. Otherwise
                            ' elements 1 and 2 are sent as they are.
                            Select Case InsuranceSystem
                                Case OpusNInsuranceSystem.IS2011, OpusNInsuranceSystem.IS2012
                                    Dim sTann As String() = aTann(i)
                                    '
                                    ' Sjekk at bitt-tanns-statusen er satt til J for å fremtvinge bitt
                                    '
                                    If BNum(sTann(1)) > 0 And sTann(3) <> "J" Then
                                        BehandlerKrav.AddTann(sTann(1) & sTann(2), sTann(3))
                                    Else
                                        BehandlerKrav.AddTann(sTann(1), sTann(2))
                                    End If
                                ' Other insurance systems send only entries with a tooth number
                                ' above 0, always in the joined form.
                                Case Else
                                    Dim sTann As String() = aTann(i)
                                    If BNum(sTann(1)) > 0 Then
                                        BehandlerKrav.AddTann(sTann(1) & sTann(2), sTann(3))
                                    End If
                            End Select
                        Next i

                        For i = 0 To aManuellTakst.Count - 1
                            Dim sRad As String() = aManuellTakst(i)
                            ' A row becomes a rate line when its refund is nonzero, or when it is
                            ' rate 501 with code 10. A frikort date makes it send the own amount,
                            ' and otherwise the refund is sent.
                            If BNum(sRad(6)) <> 0 Or (sRad(4) = "501" And BNum(sRad(11)) = 10) Then
                                If BNum(sRad(8)) > 1 Then
                                    If bPasFrikortDato Then
                                        ' With a count above 1, the amount is divided to a unit
                                        ' price and the count is passed along. Example: a refund
                                        ' of 600 with count 3 is sent as 200 NOK × 3.
                                        BehandlerKrav.AddTakst(CDbl(sRad(5)) / CDbl(sRad(8)), "NOK", sRad(4), CInt(sRad(8)))
                                    Else
                                        BehandlerKrav.AddTakst(CDbl(sRad(6)) / CDbl(sRad(8)), "NOK", sRad(4), CInt(sRad(8)))
                                    End If
                                Else
                                    If bPasFrikortDato Then
                                        BehandlerKrav.AddTakst(CDbl(sRad(5)), "NOK", sRad(4), CInt(sRad(8)))
                                    Else
                                        BehandlerKrav.AddTakst(CDbl(sRad(6)), "NOK", sRad(4), CInt(sRad(8)))
                                    End If
                                End If
                            Else
                                ' Rows with no refund are still sent when their own amount is
                                ' nonzero, again as a unit price. Rows with both amounts 0 are
                                ' left out.
                                If BNum(sRad(5)) <> 0 Then
                                    If BNum(sRad(8)) > 1 Then
                                        BehandlerKrav.AddTakst(CDbl(sRad(5)) / CDbl(sRad(8)), "NOK", sRad(4), CInt(sRad(8)))
                                    Else
                                        BehandlerKrav.AddTakst(CDbl(sRad(5)), "NOK", sRad(4), CInt(sRad(8)))

                                    End If
                                End If
                            End If

                            Dim testExtraAmount As Double = BNum(TotSumEgenandel_Maunell)
                        Next i

                        ' The sum claim carries the patient-share total and the second total, both
                        ' in NOK. It comes after all rate lines.
                        BehandlerKrav.AddEnkeltregningSumKrav(CDbl(TotSumEgenandel_Maunell), "NOK", dTotSumEgenandelSkalV2, "NOK")
                        ' The build ends with two StepOut calls after the sum claim. Any new
                        ' section must be added before them.
                        BehandlerKrav.StepOut()

                        BehandlerKrav.StepOut()

                    End If
                End If

            Catch ex As Exception
                ' Any failure in the build, including a bad conversion of a field or amount, drops
                ' the handler. The caller gets Nothing, and the exception is not passed on.
                BehandlerKrav = Nothing
            Finally
                ' Runs after the normal path, the early credit return and the exception path
                ' alike, and closes the four recordsets this function may have opened.
                LukkRecordset(tvrRs)
                LukkRecordset(bvrRs)
                LukkRecordset(patRsTmp)
                LukkRecordset(rsPat)
            End Try

            ' Returns the filled handler, the handler unchanged when jrID is not positive, or
            ' Nothing after an exception.
            Return BehandlerKrav

        End Function

#End Region

    End Class

End Namespace
