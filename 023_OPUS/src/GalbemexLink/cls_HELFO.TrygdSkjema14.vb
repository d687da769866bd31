' Turns one journal entry into a claim inside a BehandlerKrav message. It finds the settlement
' (TKassen row) that the entry belongs to and adds a bill target, which is a credit target that
' ends the call at once when _kredit is set. Otherwise it adds the patient, then reads each
' journal line of that settlement into a string array of fee, refund and discount columns, summing
' them as it goes. From those sums and arrays it adds the treatment target, an optional diagnosis,
' the rate lines and the teeth or regions, in that order. The Add and StepOut calls on the builder
' come in a fixed order, and the recordsets share the class's connection Con.
Option Strict Off
Option Explicit On

Imports System.Runtime.CompilerServices
Imports System.Windows.Forms
Imports ADODB
Imports System.Xml.Serialization
Imports System.Text
Imports Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1
Imports Galbemex.Unique.Common.Libraries.Samhandling
Imports OPUS.Types
Imports OPUS.UI.General

Namespace GalbemexLink
Partial Public Class cls_HELFO

    ''' <summary>
    ''' Returns the same BehandlerKrav it was given, filled in. It is returned unchanged when jrID
    ''' is 0 or less or no settlement row is found, and Nothing if any exception escapes.
    ''' InsuranceSystem only changes how teeth and regions are written at the end; _kredit switches
    ''' to the credit-only path.
    ''' </summary>
    Function SkrivNoTrygdSkjema14(ByVal BehandlerKrav As Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.BehandlerKrav.BehandlerKravHandler, ByVal jrID As Integer, ByVal PrintRpt As Boolean, ByVal InsuranceSystem As OpusNInsuranceSystem, Optional ByVal bForce As Boolean = False, Optional ByVal _kredit As Boolean = False) As Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.BehandlerKrav.BehandlerKravHandler
        Dim TVRFile As ADODB.Recordset
        Dim TVRID As Long
        Dim rsTKassen As ADODB.Recordset
        Dim rsPatient As Recordset = Nothing
        Dim Filnavn As String
        Dim Total As Decimal
        Dim TotalRabatt As Decimal
        Dim Utfort(30) As String
        Dim Kol4(30) As String
        Dim Kol6(30) As String
        Dim Kol7(30) As String
        Dim Totalox(30) As String
        Dim Rabatt(30) As String
        Dim Antall(30) As String
        Dim Takst(30) As String
        Dim Hjelp As String
        Dim r As Long
        ' HonBeloep sums the fee column (slot 5) of every line, so that the BittF case at 100 %
        ' can add it to Ofs after the loop.
        Dim lcol5 As Decimal, lcol6 As Decimal, lcol7 As Decimal, HonBeloep As Decimal
        Dim strSQL As String
        Dim RefAvregnetTekst As String
        Dim RefLabTekst As String
        Dim OrtoTekst As String
        Dim pasFrikortTeks As String
        ' arrX holds one 12-slot string array per journal line, built in the read loop and
        ' consumed in the rate-line loop; arrTann collects 4-slot tooth/region arrays across all
        ' lines of the settlement.
        Dim arrX As New ArrayList
        Dim arrTann As New ArrayList
        Dim arrFlate As New ArrayList
        Dim rsJournal As ADODB.Recordset
        Dim dtmPasFodt As String
        Dim strDNummer As String
        Dim lngDNUmmer As Date
        Dim strKjonn As String
        Dim rsPas As ADODB.Recordset
        Dim refType As OpusNRefType14
        Dim refOrtoPct As Integer

        Dim OrtoPasient As Boolean
        Dim RefusjonOrtoPasientHenvist As Short
        Dim OrtoFritakRemove As String
        Dim OrtoFritak As String
        Dim OrtoFritakReason As String
        Dim BehandlingFormTekst As String
        Dim BehandlingType As String
        Dim TotalTakst As String
        Dim ScrambleKey As String

        Dim strTVRFrikortDato As String, strTVROrtoRefType As String, strPasOrtoMode As String, oldbehDato As String
        Dim blnTVRDirekteOppgjor As Boolean, strTVRFrikortTrygdekontor As String, intTVRRefOrto As Integer
        Dim lngTVRReferanseNR As Long, strHastesak As String
        Dim strOrtoFarge As String

        Dim blnWriteExtraFrikortLine As Boolean
        Dim blnTVRDirekteGiro As Boolean, strTVRHPR As String, intTVRDelOppgjorNr As Integer
        Dim blnTVRRettighet As Boolean, blnTVRFriKort As Boolean

        Dim strPasOrto As String
        Dim strOrtoLink As String, bolOrto As Boolean, shtRef As Short
        Dim strOrtoTelleMaate As String
        Dim strKontraktGuid As String
        Dim ortoStartDate As Object
        Dim classHER As String
        Dim uxTreatedDate As String
        ' Ofs is the running amount sent as the second NOK value of the treatment target; how much
        ' each line adds depends on the claim type and the frikort flag.
        Dim Ofs As Double
        Dim HenvisendeType As String
        Dim strOppgjørsXML As String
        Dim xpDetails As Long
        Dim hpr As String
        Dim strHprGuid As String
        Dim DelOppgjorNr As String
        Dim hpr2 As String
        Dim hprGuid As String
        Dim refAdresseGuid As String
        Dim arrIndex As String

        Dim arrTakst As ArrayList
        Dim arrSK As ArrayList

        Dim bID As String
        Dim RID As String

        Dim behDato As String
        Dim lngDelEksportID As Long
        Dim strLand As String
        Dim tmpJournalID As Long
        Dim TVRdato As String
        Dim BrukBruksmerke As Boolean
        Dim TannLege As String

        Dim IsHenvist As Boolean

        Dim IsPatreturn As Boolean
        Dim tempTKassenID As String

        Dim MidlertidigOpphørt As Boolean
        Dim MAXperiode As Date
        Dim Behfm As String
        Dim NotatKomm As String
        Dim BehandlerTannLege As String
        Dim dtFirstDateIS2014 As Object
        Dim dtFirstDateISold As Object

        Dim ferdigvaksinertperiode As Date

        Try
            If jrID > 0 Then

                TVRFile = New ADODB.Recordset
                ' Looks up the settlement ID and date through the journal entry jrID. If nothing
                ' matches, TVRID stays 0, and the TKassen query below then finds no row, so
                ' nothing is added.
                strSQL = "SELECT TKassen.*, Journal.BID, Journal.RID, Journal.Dato, Journal.BehDato FROM TKassen LEFT JOIN Journal ON TKassen.ID = Journal.TVRID WHERE Journal.ID = " & jrID
                TVRFile.Open(strSQL, Con, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)
                If TVRFile.EOF = False Then
                    TVRID = BNum(TVRFile.Fields("ID").Value)
                    TVRdato = EDIDato(TVRFile.Fields("Dato").Value)
                End If

                TVRFile.Close()
                TVRFile = New ADODB.Recordset
                ' Takes the latest treatment date over all journal lines of the settlement. MAX
                ' always returns one row, so this branch is reached; a null result (no line has
                ' BehDato) falls back to the journal date read above.
                strSQL = "SELECT MAX(BehDato) AS Behdato FROM Journal WHERE (TVRID = " & TVRID & ")"
                TVRFile.Open(strSQL, Con, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)
                If TVRFile.EOF = False Then
                    If IsDBNull(TVRFile.Fields("BehDato").Value) = False Then
                        oldbehDato = TVRFile.Fields("BehDato").Value
                    Else
                        oldbehDato = TVRdato
                    End If
                End If
                rsTKassen = New ADODB.Recordset
                strSQL = "Select * From TKassen Where ID=" & TVRID

                ' Opens with a keyset cursor because the Finally block and later code read fields
                ' from this row many times, well after the other recordsets have moved on.
                rsTKassen.Open(strSQL, Con, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
                If rsTKassen.EOF = False Then

                    If _kredit Then
                        ' The credit path uses KredittGuid and the last treatment date, closes the
                        ' target with StepOut and returns. The Finally block still runs on this
                        ' Return and closes the open recordsets. No patient, lines or teeth are
                        ' written for a credit.
                        BehandlerKrav.AddEnkeltregningTarget(CheckGuid(rsTKassen.Fields("KredittGuid").Value), BBoolToStr(_kredit), rsTKassen.Fields("ID").Value, oldbehDato, Nothing)
                        BehandlerKrav.StepOut()
                        Return BehandlerKrav
                    Else
                        ' The regular bill target is left open here. It is closed by one of the
                        ' two StepOut calls after the teeth are written, so everything below is
                        ' added under it.
                        BehandlerKrav.AddEnkeltregningTarget(CheckGuid(rsTKassen.Fields("RegningGuid").Value), BBoolToStr(_kredit), rsTKassen.Fields("ID").Value, oldbehDato, Nothing)
                    End If

                    'Create pasient
                    rsPatient = New Recordset
                    ' The patient is matched on ActorID against the settlement's PID.
                    rsPatient.Open("Select * From Patient Where ActorID=" & rsTKassen.Fields("PID").Value, Con, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
                    If rsPatient.EOF = False Then
                        ' The patient's own orto flag and refund code are taken first; the
                        ' settlement data read further down may still change or clear them.
                        If rsPatient.Fields("OrthoRecord").Value = True Then
                            OrtoPasient = True
                            RefusjonOrtoPasientHenvist = BNum(rsPatient.Fields("OrthoRefund").Value)
                        End If

                        ' A stored sex of 0 is sent as 9; any other value is passed as stored.
                        Dim pasSex As String = BNum(rsPatient.Fields("Sex").Value)
                        If pasSex = 0 Then
                            pasSex = 9
                        End If
                        Dim dtmFodt As Date
                        Dim PatientNumberType As String
                        Dim PatientNumber As String
                        ' HasDNumber chooses the number type: nonzero gives "DNR", zero gives
                        ' "FNR". A number is built only when BirthDate is a date and PersonalNo is
                        ' exactly 5 characters. Otherwise the number is Nothing but the type is
                        ' kept; a missing birth date leaves type, number and birth date all
                        ' Nothing.
                        If rsPatient.Fields("HasDNumber").Value <> 0 Then
                            If IsDate(rsPatient.Fields("BirthDate").Value) Then
                                dtmFodt = EDIDato(rsPatient.Fields("BirthDate").Value)
                                If Len(BStr(rsPatient.Fields("PersonalNo").Value)) = 5 Then
                                    PatientNumberType = "DNR"
                                    PatientNumber = BuildDNumber(rsPatient.Fields("BirthDate").Value) & BStr(rsPatient.Fields("PersonalNo").Value)
                                Else
                                    'Annet nummer..
                                    PatientNumberType = "DNR"
                                    PatientNumber = Nothing
                                End If
                            Else
                                'Mangler fødselsdato..
                                dtmFodt = Nothing
                                PatientNumberType = Nothing
                                PatientNumber = Nothing
                            End If
                        Else
                            If IsDate(rsPatient.Fields("BirthDate").Value) Then
                                dtmFodt = EDIDato(rsPatient.Fields("BirthDate").Value)
                                If Len(BStr(rsPatient.Fields("PersonalNo").Value)) = 5 Then
                                    'FNR
                                    PatientNumberType = "FNR"
                                    ' Example: birth date 3 April 1985 and PersonalNo "12345" give
                                    ' "030485" & "12345" = "03048512345", 11 characters.
                                    PatientNumber = Format(rsPatient.Fields("BirthDate").Value, "ddMMyy") & BStr(rsPatient.Fields("PersonalNo").Value)
                                Else
                                    'Annet nummer..
                                    PatientNumberType = "FNR"
                                    PatientNumber = Nothing
                                End If
                            Else
                                'Mangler fødselsdato..
                                dtmFodt = Nothing
                                PatientNumberType = Nothing
                                PatientNumber = Nothing
                            End If
                        End If
                        ' Names are trimmed, the middle name is left out, and the fixed codes are
                        ' passed as they stand.
                        BehandlerKrav.AddPatientTarget(LTStrTrim(rsPatient.Fields("LastName").Value), Nothing, LTStrTrim(rsPatient.Fields("FirstName").Value), pasSex, "NO", PatientNumber, PatientNumberType, "8116", dtmFodt, "1", Nothing)
                    Else
                        'Total backup patient
                        BehandlerKrav.AddPatientTarget("family", "middle", "given", "0", "NO", "00000000000", "XXX", "8116", DateTime.Parse("1990-05-01"), "1", Nothing)
                    End If
                    ' Pairs with AddPatientTarget, the same way the StepOut in the credit branch
                    ' pairs with the bill target there.
                    BehandlerKrav.StepOut()

                    ' Regningtype 5 gives "K" and 4 gives "Y"; any other type leaves the value
                    ' Nothing.
                    If rsTKassen.Fields("Regningtype").Value = 5 Then
                        OrtoFritakRemove = "K"
                    ElseIf rsTKassen.Fields("Regningtype").Value = 4 Then
                        OrtoFritakRemove = "Y"
                    End If

                    'Datacheck
                    If IsDate(rsTKassen.Fields("PasFrikortDato").Value) Then
                        'Har egenandelsfritak/tak
                        OrtoFritakRemove = "F"
                    End If

                    ' An orto patient whose refund code is 4 or 5 gets the sibling exemption code
                    ' "S" and its reason text.
                    If OrtoPasient = True And (RefusjonOrtoPasientHenvist = 4 Or RefusjonOrtoPasientHenvist = 5) Then
                        OrtoFritak = "S"
                        OrtoFritakReason = "Søskenmoderasjon"

                    End If

                    ' When BehForm is null, both the code and its text stay Nothing and are sent
                    ' that way.
                    If IsDBNull(rsTKassen.Fields("BehForm").Value) = False Then
                        Behfm = Trim(BStr(rsTKassen.Fields("BehForm").Value))
                        BehandlingFormTekst = GetBehFormTekstFraKode(Behfm)
                    End If

                    'Get values from Kassenotat
                    TVRFile.Close()
                    TVRFile = New ADODB.Recordset
                    ' Reads the same join again, this time to load the settlement-level flags used
                    ' by the line loop; TVRID is set to the same value it already had.
                    strSQL = "SELECT TKassen.*, Journal.BID, Journal.RID, Journal.Dato FROM TKassen LEFT JOIN Journal ON TKassen.ID = Journal.TVRID WHERE Journal.ID = " & jrID
                    TVRFile.Open(strSQL, Con, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)
                    If TVRFile.EOF = False Then
                        TVRID = BNum(TVRFile.Fields("ID").Value)
                        TVRdato = Format(BStr(TVRFile.Fields("Dato").Value), "Short Date")
                        strPasOrto = ""
                        strHastesak = BStr(TVRFile.Fields("PasDiagnose").Value)
                        HenvisendeType = BStr(TVRFile.Fields("PasICD10").Value)
                        IsHenvist = CBool(TVRFile.Fields("NyPasient").Value)
                        TannLege = BStr(TVRFile.Fields("PasForrigeTannlege").Value)
                        pasFrikortTeks = BStr(TVRFile.Fields("PasFrikortDato").Value)
                        ' The frikort flag is set by any non-empty PasFrikortDato text, while the
                        ' "F" exemption above needs a value that IsDate accepts.
                        If pasFrikortTeks <> "" Then blnTVRFriKort = True

                        strTVRFrikortTrygdekontor = BStr(TVRFile.Fields("PasFrikortTrygdekontor").Value)

                        blnTVRDirekteOppgjor = CBool(TVRFile.Fields("DirekteOppgjor").Value)
                        ' The type code and its long text both come from Regningtype; for Bitt the
                        ' text gets a percentage appended further down.
                        BehandlingType = NoRefTypeLangTekst09(BNum(TVRFile.Fields("Regningtype").Value))
                        blnTVRRettighet = CBool(TVRFile.Fields("Rettighet").Value)
                        refType = BNum(TVRFile.Fields("Regningtype").Value)

                        intTVRRefOrto = BNum(TVRFile.Fields("RefusjonOrto").Value)

                        'Dette burde kanskje komme fra TKassen og ikke fra journal?
                        If refType = OpusNRefType14.Bitt Then
                            'Bitt
                            If OrtoPasient = False And intTVRRefOrto > 0 Then
                                ' For a Bitt claim, a RefusjonOrto on the settlement makes the
                                ' patient an orto patient even when the patient record is not
                                ' marked, and a value of 4 or 5 also sets the sibling exemption.
                                OrtoPasient = True
                                RefusjonOrtoPasientHenvist = intTVRRefOrto
                                If RefusjonOrtoPasientHenvist = 4 Or RefusjonOrtoPasientHenvist = 5 Then
                                    OrtoFritak = "S"
                                    OrtoFritakReason = "Søskenmoderasjon"
                                End If
                            End If
                            If OrtoPasient = True And (RefusjonOrtoPasientHenvist <> 4 Or RefusjonOrtoPasientHenvist <> 5) And (intTVRRefOrto = 4 Or intTVRRefOrto = 5) Then
                                RefusjonOrtoPasientHenvist = intTVRRefOrto
                                If RefusjonOrtoPasientHenvist = 4 Or RefusjonOrtoPasientHenvist = 5 Then
                                    OrtoFritak = "S"
                                    OrtoFritakReason = "Søskenmoderasjon"
                                End If
                            End If
                        Else
                            ' Any other claim type clears the orto state; an OrtoFritak already
                            ' set from the patient record is left as it is.
                            OrtoPasient = False
                            RefusjonOrtoPasientHenvist = 0
                        End If

                        If refType = OpusNRefType14.Bitt Then
                            ' Example: for a Bitt claim the text becomes the type text, " - ", the
                            ' percentage that SettRefProsent returns for RefusjonOrto, then "%".
                            BehandlingType = BehandlingType & " - " & SettRefProsent(BNum(TVRFile.Fields("RefusjonOrto").Value)) & "%"
                        End If

                        blnTVRDirekteGiro = CBool(TVRFile.Fields("DirekteGiro").Value)
                        strTVRHPR = BStr(TVRFile.Fields("HPR").Value)
                        ' DelOppgjorNr stays Nothing unless the stored part-settlement number is
                        ' above zero.
                        If BNum(TVRFile.Fields("DelOppgjorNr").Value) > 0 Then DelOppgjorNr = BStr(TVRFile.Fields("DelOppgjorNr").Value)
                    End If

                    TVRFile.Close()
                    TVRFile = New ADODB.Recordset
                    ' Gets the rate lines of the settlement, leaving out the three listed codes.
                    ' The cursor is forward-only, so the lines are read in a single pass.
                    strSQL = "SELECT * FROM Journal WHERE Journal.TVRID = " & TVRID & " AND Kode NOT IN (32000,32001,22400)"
                    TVRFile.Open(strSQL, Con, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)
                    ' r numbers the lines from 1. arrTilskudd(0) and the Totalox and Rabatt slots
                    ' written for TUFKjort lines follow it; those two arrays grow with it.
                    r = 1
                    Total = 0
                    TotalRabatt = 0
                    ' Slot layout used below: 0 line number, 1 date, 4 rate code, 5 fee, 6 refund,
                    ' 7 discount or difference, 8 count, 11 refund class (only for code 501).
                    ' Slots not named here are not filled.
                    Dim arrTilskudd = New String(11) {}
                    Dim arrRabatt = New String(2) {}
                    ' Keeps the claim's own type so it can be restored for each row and again
                    ' after the loop.
                    Dim refTypeOppgj As OpusNRefType14 = refType
                    Do While TVRFile.EOF = False

                        ' A new array is needed for each row because arrX stores the array object
                        ' itself. Reusing one array would leave every entry in arrX equal to the
                        ' last row.
                        arrTilskudd = New String(11) {}
                        'Burde også hentes fra TKassen..
                        If BNum(TVRFile.Fields("Refusjon").Value) >= 75 Then
                            ' A refund class of 75 or more switches refType to TUFKjort for this
                            ' row only; the next row and the totals after the loop use the
                            ' claim's type again. Example: Refusjon 85 gives refOrtoPct 10.
                            refOrtoPct = TVRFile.Fields("Refusjon").Value - 75
                            refType = OpusNRefType14.TUFKjort
                        Else
                            refType = refTypeOppgj
                        End If

                        arrTilskudd(0) = r

                        ' A line without a treatment date uses the journal date.
                        If IsDBNull(TVRFile.Fields("BehDato").Value) = False Then
                            arrTilskudd(1) = Format(BStr(TVRFile.Fields("BehDato").Value), "Short Date")
                        Else
                            arrTilskudd(1) = Format(BStr(TVRFile.Fields("Dato").Value), "Short Date")
                        End If

                        ' A line with a tooth keeps each entry returned by Flater whose first
                        ' element is above 0, tagged with its index. A line without a tooth but
                        ' with a numeric Jaw keeps only Region entries whose third element is "J",
                        ' tagged 0. Nothing clears arrTann between rows, so a tooth on two lines
                        ' is added twice.
                        If BNum(TVRFile.Fields("Tann").Value) > 0 Then
                            arrFlate = Flater(TVRFile.Fields("Tann").Value, TVRFile.Fields("FL1").Value, TVRFile.Fields("FL2").Value, TVRFile.Fields("FL3").Value, TVRFile.Fields("FL4").Value, TVRFile.Fields("FL5").Value, 0, 0)
                            For f As Integer = 0 To arrFlate.Count - 1
                                Dim arrDetail As String() = CType(arrFlate(f), String())
                                ' Under Option Strict Off, the string element is converted and
                                ' compared as a number.
                                If arrDetail(0) > 0 Then
                                    Dim dd = New String(3) {}
                                    dd(0) = f
                                    dd(1) = arrDetail(0)
                                    dd(2) = arrDetail(1)
                                    dd(3) = arrDetail(2)
                                    arrTann.Add(dd)
                                End If
                            Next
                        Else
                            If IsDBNull(TVRFile.Fields("Jaw").Value) = False AndAlso IsNumeric(TVRFile.Fields("Jaw").Value) Then
                                arrFlate = Region(TVRFile.Fields("Jaw").Value)
                                For f As Integer = 0 To arrFlate.Count - 1
                                    Dim arrDetail As String() = CType(arrFlate(f), String())
                                    If arrDetail(2) = "J" Then
                                        Dim dd = New String(3) {}
                                        dd(0) = 0
                                        dd(1) = arrDetail(0)
                                        dd(2) = arrDetail(1)
                                        dd(3) = arrDetail(2)
                                        arrTann.Add(dd)
                                    End If
                                Next
                            End If
                        End If

                        ' This rate code is matched as a string below: "423", "504", "501", the
                        ' Attrisjon/Hypo list and "705"–"707".
                        arrTilskudd(4) = BStr(TVRFile.Fields("TakstIDRef").Value)


                        ' The count is taken from CodeX only when the code uses counts and CodeX
                        ' is above 1; otherwise it is 1. The output loop divides by it to get a
                        ' per-unit amount.
                        If RateUsesNoOf(BNum(TVRFile.Fields("Kode").Value)) And BNum(TVRFile.Fields("CodeX").Value) > 1 Then

                            arrTilskudd(8) = TVRFile.Fields("CodeX").Value
                        Else
                            arrTilskudd(8) = 1
                        End If

                        ' For Bitt, and for BittF at 100 %, only the fee is set: FKHon under
                        ' direct settlement, FKHon1 otherwise. The refund slot is left empty for
                        ' the difference step below.
                        If refType = OpusNRefType14.Bitt Then
                            'Bitt
                            If blnTVRDirekteOppgjor = True Then
                                arrTilskudd(5) = BNum(TVRFile.Fields("FKHon").Value) 'Bitt
                            Else
                                arrTilskudd(5) = BNum(TVRFile.Fields("FKHon1").Value) 'Bitt
                            End If
                        ElseIf refType = OpusNRefType14.BittF And intTVRRefOrto = 100 Then
                            If blnTVRDirekteOppgjor = True Then
                                arrTilskudd(5) = BNum(TVRFile.Fields("FKHon").Value) 'Bitt
                            Else
                                arrTilskudd(5) = BNum(TVRFile.Fields("FKHon1").Value) 'Bitt
                            End If
                        ElseIf refType = OpusNRefType14.BittF And intTVRRefOrto <> 100 Then
                            ' For BittF below 100 % the fee is FKHon2. The refund comes from FKHon
                            ' or FKHon1, except with frikort under direct settlement when the fee
                            ' is at least RefHon: then it is RefHon times the count, halved for
                            ' Ref50.
                            arrTilskudd(5) = BNum(TVRFile.Fields("FKHon2").Value) 'Bitt Frikort
                            If blnTVRDirekteOppgjor = True Then
                                If blnTVRFriKort = True Then
                                    'Har frikort
                                    If BNum(arrTilskudd(5)) < BNum(TVRFile.Fields("RefHon").Value) Then
                                        If TVRFile.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
                                            arrTilskudd(6) = BNum(TVRFile.Fields("FKHon").Value)
                                        Else
                                            arrTilskudd(6) = BNum(TVRFile.Fields("FKHon").Value)
                                        End If
                                    Else
                                        If TVRFile.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
                                            arrTilskudd(6) = BNum(TVRFile.Fields("RefHon").Value) * BNum(arrTilskudd(8)) / 2
                                        Else
                                            arrTilskudd(6) = BNum(TVRFile.Fields("RefHon").Value) * BNum(arrTilskudd(8)) 'Ref grunnhon
                                        End If
                                    End If
                                Else
                                    arrTilskudd(6) = BNum(TVRFile.Fields("FKHon").Value) 'Ref grunnhon
                                End If
                            Else
                                arrTilskudd(6) = BNum(TVRFile.Fields("FKHon1").Value) 'Ref grunnhon
                            End If
                        Else
                            Select Case refType
                                ' For these types the fee is FKHon2. Each Exit Select below ends
                                ' the branch once the refund is chosen, so the order of the checks
                                ' decides which rule applies.
                                Case OpusNRefType14.PerioB, OpusNRefType14.Rontgen, OpusNRefType14.TannskadeB, OpusNRefType14.Attrisjon, OpusNRefType14.Hypo, OpusNRefType14.Allergi, OpusNRefType14.TannskadeA, OpusNRefType14.RøntgenLege
                                    If TVRFile.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
                                        arrTilskudd(7) = BNum(TVRFile.Fields("FKHon2").Value) - Convert.ToDouble(System.Decimal.Round(New Decimal(BNum(TVRFile.Fields("FKHon2").Value))))
                                        arrTilskudd(5) = BNum(TVRFile.Fields("FKHon2").Value)
                                    Else
                                        arrTilskudd(5) = BNum(TVRFile.Fields("FKHon2").Value) 'Ref grunnhon.
                                    End If

                                    If blnTVRDirekteOppgjor = True Then
                                        ' With frikort: a fee below RefHon gets RefHon × count,
                                        ' halved and rounded for Ref50. Otherwise Ref50 gets
                                        ' FKHon2 × count rounded, and any other class gets RefHon
                                        ' × count.
                                        If blnTVRFriKort = True Then
                                            'Har frikort
                                            If BNum(arrTilskudd(5)) < BNum(TVRFile.Fields("RefHon").Value) Then
                                                If TVRFile.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
                                                    arrTilskudd(6) = System.Decimal.Round(New Decimal(BNum(TVRFile.Fields("RefHon").Value) * BNum(arrTilskudd(8)) / 2))
                                                    Exit Select
                                                End If
                                                arrTilskudd(6) = BNum(TVRFile.Fields("RefHon").Value) * BNum(arrTilskudd(8)) 'Ref grunnhon
                                                Exit Select
                                            End If
                                            If TVRFile.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
                                                arrTilskudd(6) = System.Decimal.Round(New Decimal(BNum(TVRFile.Fields("FKHon2").Value) * BNum(arrTilskudd(8)))) 'Ref grunnhon.
                                                Exit Select
                                            End If
                                            arrTilskudd(6) = BNum(TVRFile.Fields("RefHon").Value) * BNum(arrTilskudd(8)) 'Ref grunnhon
                                            Exit Select
                                        End If
                                        'Gir oppgjør til pasient
                                        If BNum(arrTilskudd(5)) < BNum(TVRFile.Fields("RefHon").Value) Then
                                            'Honorar < refusjon
                                            If TVRFile.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
                                                arrTilskudd(6) = System.Decimal.Round(New Decimal(BNum(TVRFile.Fields("RefHon").Value) * BNum(arrTilskudd(8)) / 2)) 'Ref grunnhon
                                                Exit Select
                                            End If
                                            arrTilskudd(6) = BNum(TVRFile.Fields("FKHon").Value) 'Ref grunnhon
                                            Exit Select
                                        End If
                                        If TVRFile.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
                                            arrTilskudd(6) = System.Decimal.Round(New Decimal(BNum(TVRFile.Fields("RefHon").Value) * BNum(arrTilskudd(8)) / 2)) 'Ref grunnhon
                                            Exit Select
                                        End If
                                        arrTilskudd(6) = BNum(TVRFile.Fields("RefHon").Value) * BNum(arrTilskudd(8)) 'Ref grunnhon
                                        Exit Select
                                    End If
                                    ' Without direct settlement, Ref50 always takes half of RefHon
                                    ' × count. Any other class takes FKHon1 when the fee is below
                                    ' RefHon, else RefHon × count.
                                    If TVRFile.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
                                        arrTilskudd(6) = System.Decimal.Round(New Decimal(BNum(TVRFile.Fields("RefHon").Value) * BNum(arrTilskudd(8)) / 2)) 'Ref grunnhon
                                        Exit Select
                                    End If
                                    If arrTilskudd(5) < BNum(TVRFile.Fields("RefHon").Value) Then
                                        arrTilskudd(6) = BNum(TVRFile.Fields("FKHon1").Value)
                                    Else
                                        arrTilskudd(6) = BNum(TVRFile.Fields("RefHon").Value) * BNum(arrTilskudd(8)) 'Ref grunnhon
                                    End If
                                Case OpusNRefType14.TUFKjort
                                    ' A TUFKjort line gets no refund; its fee comes from FKHon or
                                    ' FKHon1 depending on direct settlement.
                                    If r > UBound(Totalox) Then ReDim Preserve Totalox(r), Rabatt(r)
                                    If blnTVRDirekteOppgjor = True Then
                                        Totalox(r) = BNum(TVRFile.Fields("FKHon").Value)
                                        arrTilskudd(5) = BNum(TVRFile.Fields("FKHon").Value)
                                    Else
                                        Totalox(r) = BNum(TVRFile.Fields("FKHon1").Value)
                                        arrTilskudd(5) = BNum(TVRFile.Fields("FKHon1").Value)
                                    End If
                                    Rabatt(r) = 0
                                    arrTilskudd(6) = 0
                                Case Else
                                    ' For other types the fee is FKHon2 rounded half to even (e.g.
                                    ' 412.5 becomes 412). The refund is FKHon under direct
                                    ' settlement, else FKHon1.
                                    arrTilskudd(5) = System.Decimal.Round(New Decimal(BNum(TVRFile.Fields("FKHon2").Value)))
                                    If blnTVRDirekteOppgjor = True Then
                                        arrTilskudd(6) = BNum(TVRFile.Fields("FKHon").Value) 'Ref grunnhon
                                    Else
                                        arrTilskudd(6) = BNum(TVRFile.Fields("FKHon1").Value) 'Ref grunnhon
                                    End If
                            End Select
                        End If

                        ' Slot 7 is set here in every case, so any earlier value is replaced. The
                        ' both-negative test comes first because a credit line such as fee -800
                        ' against refund -600 would otherwise fall into the capping branch; here
                        ' it gives -200. Example: fee 400, refund 600 caps the refund to 400 with
                        ' 0 discount. Fee 800, refund 600 gives 200.
                        If BNum(arrTilskudd(5)) < 0 And BNum(arrTilskudd(6)) < 0 Then
                            arrTilskudd(7) = BNum(arrTilskudd(5)) - BNum(arrTilskudd(6))
                        ElseIf BNum(arrTilskudd(5)) < BNum(arrTilskudd(6)) Then
                            arrTilskudd(6) = BNum(arrTilskudd(5))
                            arrTilskudd(7) = 0
                        Else
                            If TVRFile.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
                                ' For Ref50 both amounts are rounded before subtracting. Example:
                                ' 412.5 and 187.5 become 412 and 188, giving 224.
                                arrTilskudd(7) = System.Decimal.Round(New Decimal(BNum(arrTilskudd(5)))) - System.Decimal.Round(New Decimal(BNum(arrTilskudd(6))))
                            Else
                                arrTilskudd(7) = BNum(arrTilskudd(5)) - BNum(arrTilskudd(6))
                            End If
                        End If
                        'Hvis det er ortodonti
                        If arrTilskudd(4) = "423" Or arrTilskudd(4) = "504" Then
                            ' For refund-rate types, the fee is cleared and the refund is 80 % of
                            ' FKHon2, with the other 20 % as discount except for PerioB. Example:
                            ' FKHon2 1000 gives 800 and 200.
                            If IsRefTakst14(refType) Then
                                If IsFrikortRef14(refType, "") Then
                                    'Refusjon av takst som har moderasjon
                                    If blnTVRFriKort = True Then
                                        'Pasient har frikort
                                        arrTilskudd(5) = 0
                                        If blnTVRDirekteOppgjor = True Then
                                            arrTilskudd(6) = BNum(TVRFile.Fields("FKHon2").Value) / 100 * 80 'Ref grunnhon
                                            If refType <> OpusNRefType14.PerioB Then
                                                arrTilskudd(7) = BNum(TVRFile.Fields("FKHon2").Value) / 100 * 20
                                            Else
                                                arrTilskudd(7) = 0
                                            End If
                                        Else
                                            arrTilskudd(6) = BNum(TVRFile.Fields("FKHon2").Value) / 100 * 80 'Ref grunnhon
                                            If refType <> OpusNRefType14.PerioB Then
                                                arrTilskudd(7) = BNum(TVRFile.Fields("FKHon2").Value) / 100 * 20
                                            Else
                                                arrTilskudd(7) = 0
                                            End If
                                        End If
                                    Else
                                        'Pasient har ikke frikort
                                        arrTilskudd(5) = 0
                                        arrTilskudd(6) = BNum(TVRFile.Fields("FKHon2").Value) / 100 * 80 'Ref grunnhon
                                        If refType <> OpusNRefType14.PerioB Then
                                            arrTilskudd(7) = BNum(TVRFile.Fields("FKHon2").Value) / 100 * 20
                                        Else
                                            arrTilskudd(7) = 0
                                        End If
                                    End If
                                Else
                                    'Refusjon av takst som har moderasjon
                                    'Pasient har ikke frikort
                                    arrTilskudd(5) = 0
                                    arrTilskudd(6) = BNum(TVRFile.Fields("FKHon2").Value) / 100 * 80 'Ref grunnhon
                                    If refType <> OpusNRefType14.PerioB Then
                                        arrTilskudd(7) = BNum(TVRFile.Fields("FKHon2").Value) / 100 * 20
                                    Else
                                        arrTilskudd(7) = 0
                                    End If
                                End If
                            Else
                                ' For other types with frikort refunds, a patient with frikort
                                ' gets the 80/20 split. Without frikort the fee is FKHon and
                                ' refund and discount are empty strings.
                                If IsFrikortRef14(refType, "") Then
                                    If blnTVRFriKort = True Then
                                        arrTilskudd(6) = BNum(TVRFile.Fields("FKHon2").Value) / 100 * 80 'Ref grunnhon
                                        If refType <> OpusNRefType14.PerioB Then
                                            arrTilskudd(7) = BNum(TVRFile.Fields("FKHon2").Value) / 100 * 20
                                        Else
                                            arrTilskudd(7) = 0
                                        End If
                                    Else
                                        arrTilskudd(5) = BNum(TVRFile.Fields("FKHon").Value)
                                        arrTilskudd(6) = ""
                                        arrTilskudd(7) = ""
                                    End If
                                Else
                                    'Gir oppgjør til pasient.
                                    If blnTVRDirekteOppgjor = True Then
                                        If refType = OpusNRefType14.TUF OrElse refType = OpusNRefType14.TUFKjort Then
                                            'Ikke noe refusjon
                                            arrTilskudd(6) = 0
                                            arrTilskudd(5) = BNum(TVRFile.Fields("FKHon").Value)
                                        Else
                                            arrTilskudd(5) = BNum(TVRFile.Fields("FKHon").Value)
                                            arrTilskudd(6) = 0
                                        End If
                                    Else
                                        'Gir oppgjør til trygdekontoret
                                        If refType = OpusNRefType14.TUF OrElse refType = OpusNRefType14.TUFKjort Then
                                            arrTilskudd(6) = 0
                                            arrTilskudd(5) = BNum(TVRFile.Fields("FKHon1").Value)
                                        Else
                                            arrTilskudd(5) = BNum(TVRFile.Fields("FKHon1").Value)
                                            arrTilskudd(6) = 0
                                        End If
                                    End If
                                    arrTilskudd(7) = 0
                                End If

                            End If
                        End If

                        Select Case refType
                            ' For Attrisjon and Hypo, the listed rate codes take FKHon as the
                            ' refund, replacing what was computed above.
                            Case OpusNRefType14.Attrisjon, OpusNRefType14.Hypo
                                Select Case arrTilskudd(4)
                                    Case "201", "202", "203", "204", "210", "211", "212",
                                        "301", "302", "303", "304", "306"
                                        arrTilskudd(6) = BNum(TVRFile.Fields("FKHon").Value) 'Ref grunnhon
                                End Select
                            ' For PerioA and PerioB, the discount is cleared on all codes except
                            ' 423 and 504.
                            Case OpusNRefType14.PerioA, OpusNRefType14.PerioB 'A 'B
                                Select Case arrTilskudd(4)
                                    Case "423", "504"
                                    Case Else
                                        arrTilskudd(7) = 0
                                End Select
                                ' Code 501 with refund class 10 stores the class in slot 11. The
                                ' output loop checks that slot, so this line is still sent when
                                ' its refund is 0.
                                If arrTilskudd(4) = "501" And TVRFile.Fields("Refusjon").Value = 10 Then
                                    If blnTVRFriKort = True Then
                                        'Pasient har frikort
                                        arrTilskudd(5) = BNum(TVRFile.Fields("FKHon2").Value)
                                        arrTilskudd(7) = 0
                                        arrTilskudd(11) = TVRFile.Fields("Refusjon").Value
                                    Else
                                        arrTilskudd(5) = 0
                                        arrTilskudd(6) = 0
                                        arrTilskudd(7) = 0
                                        arrTilskudd(11) = TVRFile.Fields("Refusjon").Value
                                    End If
                                End If

                            ' For SAMK, codes 705, 706 and 707 carry no discount.
                            Case OpusNRefType14.SAMK

                                Select Case arrTilskudd(4)
                                    Case "705", "706", "707"
                                        arrTilskudd(7) = 0
                                End Select

                        End Select

                        ' The sums pass through Double before going back to Decimal. Empty slots
                        ' add whatever BNum returns for them.
                        Total = New Decimal(CDbl(Total) + BNum(arrTilskudd(6)))
                        TotalRabatt = New Decimal(CDbl(TotalRabatt) + BNum(arrTilskudd(7)))
                        HonBeloep = New Decimal(CDbl(HonBeloep) + BNum(arrTilskudd(5)))

                        ' For refund-rate types, Ofs adds the fee with frikort and the refund
                        ' without it; other types add the fee. With frikort the discount is added
                        ' too. Example: a non-refund type with frikort, fee 800 and discount 200
                        ' adds 1000.
                        If IsRefTakst14(refType) Then
                            If blnTVRFriKort = True Then
                                Ofs = Ofs + BNum(arrTilskudd(5)) 'Takst incl moderasjon
                            Else
                                Ofs = Ofs + BNum(arrTilskudd(6))
                            End If
                        Else
                            Ofs = Ofs + BNum(arrTilskudd(5))
                        End If
                        If blnTVRFriKort Then
                            Ofs = Ofs + BNum(arrTilskudd(7))
                        End If

                        arrX.Add(arrTilskudd)
                        ' r rises after each row, so a line's slot 0 matches its position plus
                        ' one.
                        r = r + 1
                        TVRFile.MoveNext()
                    Loop

                    TVRFile.Close()
                    TVRFile = Nothing
                    ' Restores the claim type, since the last row may have switched it to
                    ' TUFKjort.
                    refType = refTypeOppgj

                    ' The total discount sent is 0 for claim types that are not refund-rate types,
                    ' and for the types listed next.
                    If Not IsRefTakst14(refType) Then
                        If refType = OpusNRefType14.PerioB Then
                            TotalRabatt = 0
                        Else
                            TotalRabatt = 0
                        End If
                    End If

                    If refType = OpusNRefType14.PerioB OrElse refType = OpusNRefType14.Attrisjon OrElse refType = OpusNRefType14.Hypo OrElse refType = OpusNRefType14.Allergi OrElse refType = OpusNRefType14.TannskadeA OrElse refType = OpusNRefType14.RøntgenLege Then
                        If refType = OpusNRefType14.PerioB Then
                            TotalRabatt = 0
                        Else
                            TotalRabatt = 0
                        End If
                    End If
                    ' For BittF at 100 % the discount is 0 and the summed fee is added to Ofs on
                    ' top of the per-line amounts.
                    If refType = OpusNRefType14.BittF AndAlso intTVRRefOrto = 100 Then 'Bitt frikort
                        TotalRabatt = 0
                        Ofs = Ofs + HonBeloep
                    End If


                    ' With frikort the discount is folded into TotalTakst and then zeroed, so the
                    ' treatment target gets a discount of 0.
                    If blnTVRFriKort = True Then
                        TotalTakst = Total + TotalRabatt
                        TotalRabatt = 0
                    Else
                        TotalTakst = Total
                    End If

                    ScrambleKey = TVRID

                    If refType = OpusNRefType14.PerioB Then
                        TotalRabatt = 0
                    End If

                    ' The treatment target carries the exemption code, the sickness-list item and
                    ' HPR from the settlement, the orto exemption, the treatment form, and
                    ' TotalRabatt and Ofs as NOK amounts. It stays open for the diagnosis, rate
                    ' and tooth calls that follow.
                    BehandlerKrav.AddBehandlingTarget(OrtoFritakRemove, "1", Trim(BStr(rsTKassen.Fields("Sykdomslistepunkt").Value)), Nothing, Nothing, Nothing, Nothing, Trim(BStr(rsTKassen.Fields("HPR").Value)), OrtoFritak, OrtoFritakReason, Behfm, BehandlingFormTekst, System.Convert.ToDouble(TotalRabatt), "NOK", Ofs, "NOK")
                    If BStr(rsTKassen.Fields("PasICD10").Value) <> "" Then
                        ' A bad diagnosis code shows a message with the settlement ID and, when a
                        ' patient row exists, the customer number and name. The claim is still
                        ' built, just without the diagnosis, and the error does not reach the
                        ' outer Catch.
                        Try
                            BehandlerKrav.AddDiagnose(BStr(rsTKassen.Fields("PasICD10").Value), "7110")
                        Catch ex As Exception
                            UserMessage.ShowError("Oppgjør " & rsTKassen.Fields("ID").Value & ", pas. " & If(rsPatient.EOF, "", rsPatient.Fields("CustomerNo").Value & " " & rsPatient.Fields("Displayedname").Value) & vbNewLine &
                               "Feil i diagnose - vanligste feil er at kapittel er valgt som diagnose." & "Diagnose blir ikke skrevet til xml." & vbNewLine &
                               ex.Message)
                            HasError = False
                        End Try
                    End If

                    ' r is reused here as a 0-based index into arrX.
                    For r = 0 To arrX.Count - 1
                        Dim pol As String() = CType(arrX.Item(r), String())
                        'Takstlinje skal ikke sendes hvis ingen refhon.
                        If BNum(pol(6)) <> 0 Or (pol(4) = "501" And BNum(pol(11)) = 10) Then
                            ' Slots are strings; Option Strict Off converts them for the
                            ' comparison and the division.
                            If pol(8) > 1 Then
                                If blnTVRFriKort = True Then
                                    BehandlerKrav.AddTakst(pol(5) / pol(8), "NOK", pol(4), pol(8))
                                Else
                                    BehandlerKrav.AddTakst(pol(6) / pol(8), "NOK", pol(4), pol(8))
                                End If
                            Else
                                If blnTVRFriKort = True Then
                                    BehandlerKrav.AddTakst(pol(5), "NOK", pol(4), pol(8))
                                Else
                                    BehandlerKrav.AddTakst(pol(6), "NOK", pol(4), pol(8))
                                End If
                            End If
                        ElseIf BNum(pol(5)) <> 0 Then
                            If pol(8) > 1 Then
                                BehandlerKrav.AddTakst(pol(5) / pol(8), "NOK", pol(4), pol(8))
                            Else
                                BehandlerKrav.AddTakst(pol(5), "NOK", pol(4), pol(8))
                            End If
                        End If
                        If BNum(TotalRabatt) > 0 Then
                        End If
                    Next

                    ' Under IS2014, a claim without any tooth or region entry gets the "J" entries
                    ' from Region(0), so region data is still written.
                    If arrTann.Count = 0 Then

                        Select Case InsuranceSystem
                            Case OpusNInsuranceSystem.IS2014
                                arrFlate = Region(0)
                                For r = 0 To arrFlate.Count - 1
                                    Dim arrDetail As String() = CType(arrFlate(r), String())
                                    If arrDetail(2) = "J" Then
                                        Dim dd = New String(3) {}
                                        dd(0) = 0
                                        dd(1) = arrDetail(0)
                                        dd(2) = arrDetail(1)
                                        dd(3) = arrDetail(2)
                                        arrTann.Add(dd)
                                    End If
                                Next
                        End Select
                    End If

                    For r = 0 To arrTann.Count - 1
                        Select Case InsuranceSystem
                            Case OpusNInsuranceSystem.IS2014
                                Dim t As String() = CType(arrTann.Item(r), String())

                                ' Under IS2014, a tooth (number above 0 and not marked "J") is
                                ' sent as number plus element 2, with element 3 as the second
                                ' value; a region entry sends elements 1 and 2.
                                If CDbl(t(1)) > 0 And t(3) <> "J" Then
                                    BehandlerKrav.AddTann(t(1) & t(2), t(3))
                                Else
                                    BehandlerKrav.AddTann(t(1), t(2))
                                End If
                            Case Else
                                Dim t As String() = CType(arrTann.Item(r), String())

                                ' Other insurance systems send only the entries with a tooth
                                ' number above 0, so region entries are dropped.
                                If CDbl(t(1)) > 0 Then
                                    BehandlerKrav.AddTann(t(1) & t(2), t(3))
                                End If
                        End Select
                    Next
                    ' These two StepOut calls pair with AddBehandlingTarget and with the
                    ' AddEnkeltregningTarget made before the patient.
                    BehandlerKrav.StepOut()
                    BehandlerKrav.StepOut()
                End If
            End If
        Catch ex As Exception
            ' Any other exception makes the function return Nothing instead of a partly filled
            ' builder, so callers must check for Nothing.
            BehandlerKrav = Nothing
        Finally
            ' TVRFile is Nothing after the loop and rsPatient is Nothing on the credit path, so
            ' each close is guarded by the Nothing and State checks.
            If Not TVRFile Is Nothing AndAlso TVRFile.State = ObjectStateEnum.adStateOpen Then TVRFile.Close()
            If Not rsPatient Is Nothing AndAlso rsPatient.State = ObjectStateEnum.adStateOpen Then rsPatient.Close()
            If Not rsTKassen Is Nothing AndAlso rsTKassen.State = ObjectStateEnum.adStateOpen Then rsTKassen.Close()
        End Try
        ' Returns the builder, or Nothing after an exception, since the Catch replaced the
        ' parameter.
        SkrivNoTrygdSkjema14 = BehandlerKrav
    End Function

End Class
End Namespace
