Option Strict Off
Option Explicit On

Imports System.Data.SqlClient
Imports System.xml.Serialization
Imports OPUS.Helfo.modCommon.cNoTrygd

Imports System.ServiceModel.Description
Imports System.Web.Services.Protocols

Imports Opus.Messages
Imports System.ServiceModel
Imports OPUS.Messaging.Model


Imports Chilkat
Imports Chilkat.StringBuilder

Namespace OPUS.Helfo
Partial Public Class cls_HELFO
#Region "NoTrygd"
#Region "IS2022 Section"


#End Region

#Region "Skjema 22"

    ''' <summary>
    ''' Builds one claim from journal entry jrID and returns BehandlerKrav. With jrID of zero or
    ''' less, it comes back unchanged. If anything throws, the whole builder is dropped and Nothing
    ''' is returned, never a partial claim.
    ''' </summary>
    Function SkrivNoTrygdSkjema22(ByVal BehandlerKrav As BehandlerKravHandler, ByVal jrID As Integer, ByVal PrintRpt As Boolean, ByVal InsuranceSystem As OpusNInsuranceSystem, Optional ByVal bForce As Boolean = False, Optional ByVal _kredit As Boolean = False)

        'Var
        '======================================================================
        Dim pTKassenR23 As Long

        Dim pLopenr15 As String

        ' Running totals over all fee lines: pRefBeregning sums slot 6, pPasientBetaler slot 7 and
        ' FKNHB slot 5. Of these, only pPasientBetaler reaches the builder, together with
        ' tmpTFKnHB, in AddEnkeltregningSumKrav at the end.
        Dim pRefBeregning As Decimal
        Dim pPasientBetaler As Decimal
        Dim FKNHB As Decimal

        ' Both dates start as Nothing. If the first query finds no invoice row and the MAX query
        ' returns NULL, servicePeriodDate stays Nothing and is passed that way to
        ' AddEnkeltregningTarget17.
        Dim pBehandlingsdato As String = Nothing
        Dim servicePeriodDate As String = Nothing

        ' Each array has 31 slots, 0 to 30, and pFKTHBArray and pLegeHonorarArray are indexed by
        ' dLinje, which starts at 1. The TUFKjort branch grows these two arrays with ReDim
        ' Preserve once a line number passes 30.
        Dim pFKNHBArray(30) As String
        Dim pFKTHBArray(30) As String
        Dim pLegeHonorarArray(30) As String
        Dim pPasientBetalerArray(30) As String

        ' pTannInfo takes one entry of the lists that Flater and Region return. Only its first
        ' three parts are read: a value compared with 0, a second part, and a marker compared with
        ' "J".
        Dim pTannInfo() As String

        ' aTann collects the four-slot tooth arrays for every fee line in turn, and aTakster
        ' collects one vData array per journal row. Both lists are only read after the fee loop,
        ' when teeth and lines are added to the builder.
        Dim aTann As New ArrayList
        Dim aTakster As New ArrayList

        Dim aRegion As New ArrayList
        Dim pTannID() As String
        Dim pFodselsNR As String
        Dim pFodselsNRType As String
        Dim pBirthDate As Date
        Dim pSex As String
        ' Every recordset variable starts as Nothing because the Finally block passes all of them
        ' to LukkRecordset, including the ones a given path never opened.
        Dim pPatientRS As ADODB.Recordset = Nothing
        Dim pRsTKassen As ADODB.Recordset = Nothing
        Dim pRsTakster As ADODB.Recordset = Nothing
        Dim tKasse As ADODB.Recordset = Nothing
        Dim pRsKrav As ADODB.Recordset = Nothing
        Dim pTannLegeRS() As String
        ' The orthodontic state is seeded from the patient row. The claim row can then set it,
        ' change it or clear it, depending on the bill's type.
        Dim OrthoRec As Boolean = False
        Dim OrthoRefusion As OpusNRefusion
        ' pDirekteOppgjor picks between FKHon and FKHon1 in most amount branches. In the BittF and
        ' grouped-type branches it also decides whether RefHon limits the refund.
        Dim pDirekteOppgjor As Boolean
        ' pPasFrikortDato stays False unless the claim row has a non-empty PasFrikortDato. When
        ' True, lines are sent with their fee in slot 5 instead of their refund, and the patient
        ' total is forced to 0.
        Dim pPasFrikortDato As Boolean
        ' lRefTypeX holds the bill's Regningtype as an OpusNRefType15. Inside the fee loop it is
        ' switched per row to TUFKjort for high Refusjon values and is restored to the bill's type
        ' afterwards.
        Dim lRefTypeX As OpusNRefType15
        Dim pRefusjonOrto As Integer
        ' STReason, STReasonText, reasontext and the treatment-form pair stay Nothing unless set
        ' below, and are passed together to AddBehandlingTarget.
        Dim STReason As String = Nothing
        Dim STReasonText As String = Nothing
        Dim reasontext As String = Nothing
        Dim bfcode As String = Nothing
        Dim bftext As String = Nothing
        Dim delOppgjorNr As String = Nothing
        Dim tmpTFKnHB As Double = 0.0

        pPasientBetaler = 0

        ' Finally also runs on the early Return of the credit path, so the recordsets opened up to
        ' that point are closed there as well.
        Try
            If jrID > 0 Then
                pRsTKassen = New ADODB.Recordset
                ' The WHERE on Journal.ID drops the rows that the LEFT JOIN would add without a
                ' journal match. The query therefore returns only the invoice linked to this
                ' entry, and only its first row is read.
                Dim pSQL As String = "SELECT TKassen.*, Journal.BID, Journal.RID, Journal.Dato, Journal.BehDato FROM TKassen LEFT JOIN Journal ON TKassen.ID = Journal.TVRID WHERE Journal.ID = " & jrID
                pRsTKassen.Open(pSQL, Con, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
                If Not pRsTKassen.EOF Then
                    ' If no invoice row matches, pTKassenR23 stays 0, the later lookups find
                    ' nothing and no claim content is added.
                    pTKassenR23 = BNum(pRsTKassen.Fields("ID").Value)
                    ' The entry's Dato, passed through EDIDato, is kept as the fallback service
                    ' period date for the MAX query below.
                    pBehandlingsdato = EDIDato(pRsTKassen.Fields("Dato").Value)
                End If

                'get last claim date
                pRsTakster = New ADODB.Recordset
                ' MAX always returns one row. It is NULL when the invoice has no dated rows, and
                ' the date then falls back to Dato of this journal entry, not BehDato.
                pSQL = "SELECT MAX(BehDato) AS Behdato FROM Journal WHERE (TVRID = " & pTKassenR23 & ")"
                pRsTakster.Open(pSQL, Con, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
                If Not pRsTakster.EOF Then
                    If Not IsDBNull(pRsTakster.Fields("BehDato").Value) Then
                        ' The raw BehDato value is assigned straight to a String under Option
                        ' Strict Off. It therefore takes the default string form of the value,
                        ' while the fallback went through EDIDato.
                        servicePeriodDate = pRsTakster.Fields("BehDato").Value
                    Else
                        servicePeriodDate = pBehandlingsdato
                    End If
                End If

                tKasse = New ADODB.Recordset
                ' This is a third read of the invoice, this time by its ID. The recordset stays
                ' open until the Finally block, because AddBehandlingTarget later reads PasICD10,
                ' Sykdomslistepunkt and HPR from it.
                pSQL = "Select * From TKassen Where ID=" & pTKassenR23
                tKasse.Open(pSQL, Con, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
                ' With no invoice row for this ID, nothing at all is added. The builder comes back
                ' exactly as it was passed in.
                If Not tKasse.EOF Then
                    ' A credit note uses KredittGuid and returns straight after the invoice
                    ' element, with no patient, teeth or fee lines.
                    If _kredit = True Then
                        BehandlerKrav.AddEnkeltregningTarget17(CheckGuid(tKasse.Fields("KredittGuid").Value), BBoolToStr(_kredit), tKasse.Fields("ID").Value, servicePeriodDate, BStr(tKasse.Fields("Merknad").Value), True, False)
                        ' A single StepOut closes the invoice element before the early return. The
                        ' normal path closes two levels at its end.
                        BehandlerKrav.StepOut()
                        Return BehandlerKrav

                    Else
                        ' On the normal path the invoice element opened here stays open. Patient,
                        ' treatment, teeth, fee lines and totals are all added inside it.
                        BehandlerKrav.AddEnkeltregningTarget17(CheckGuid(tKasse.Fields("RegningGuid").Value), BBoolToStr(_kredit), tKasse.Fields("ID").Value, servicePeriodDate, BStr(tKasse.Fields("Merknad").Value), True, False)
                    End If

                    pPatientRS = New ADODB.Recordset
                    ' The patient is found through the invoice's PID, matched against ActorID.
                    pPatientRS.Open("Select * From Patient Where ActorID=" & tKasse.Fields("PID").Value, Con, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
                    If Not pPatientRS.EOF Then
                        'OP.1565
                        If pPatientRS.Fields("OrthoRecord").Value = True Then
                            OrthoRec = True
                            OrthoRefusion = BNum(pPatientRS.Fields("OrthoRefund").Value)
                        End If
                        ' Sex 0 is sent as "9".
                        pSex = BNum(pPatientRS.Fields("Sex").Value)
                        If pSex = 0 Then
                            pSex = "9"
                        End If
                        ' The number is built only when BirthDate is a date and PersonalNo has
                        ' exactly 5 characters. Otherwise the type is kept but the number is
                        ' Nothing, or all three are Nothing when there is no valid date.
                        If pPatientRS.Fields("HasDNumber").Value <> 0 Then
                            If IsDate(pPatientRS.Fields("BirthDate").Value) Then
                                pBirthDate = EDIDato(pPatientRS.Fields("BirthDate").Value)

                                If Len(BStr(pPatientRS.Fields("PersonalNo").Value)) = 5 Then
                                    pFodselsNRType = "DNR"
                                    ' The identity number is BuildDNumber's result for the birth
                                    ' date with the 5 personal digits appended. The date still
                                    ' goes separately into pBirthDate.
                                    pFodselsNR = BuildDNumber(pPatientRS.Fields("BirthDate").Value) & BStr(pPatientRS.Fields("PersonalNo").Value)
                                Else
                                    pFodselsNRType = "DNR"
                                    pFodselsNR = Nothing
                                End If
                            Else
                                pBirthDate = Nothing
                                pFodselsNRType = Nothing
                                pFodselsNR = Nothing
                            End If
                        Else
                            If IsDate(pPatientRS.Fields("BirthDate").Value) Then
                                pBirthDate = EDIDato(pPatientRS.Fields("BirthDate").Value)
                                If Len(BStr(pPatientRS.Fields("PersonalNo").Value)) = 5 Then
                                    pFodselsNRType = "FNR"

                                    ' Six date digits, ddMMyy, followed by the 5 personal digits
                                    ' give 11 characters.
                                    pFodselsNR = Format(pPatientRS.Fields("BirthDate").Value, "ddMMyy") & BStr(pPatientRS.Fields("PersonalNo").Value)
                                Else
                                    pFodselsNRType = "FNR"
                                    pFodselsNR = Nothing
                                End If
                            Else
                                pBirthDate = Nothing
                                pFodselsNRType = Nothing
                                pFodselsNR = Nothing
                            End If
                        End If
                        ' The last name goes first and the first name third, with the middle name
                        ' passed as Nothing. The sex, the number and its type are passed in the
                        ' forms worked out above.
                        BehandlerKrav.AddPatientTarget(LTStrTrim(pPatientRS.Fields("LastName").Value), Nothing, LTStrTrim(pPatientRS.Fields("FirstName").Value), pSex, "NO", pFodselsNR, pFodselsNRType, "8116", pBirthDate, "1", Nothing)
                    Else
                        ' When no patient row matches the PID, fixed literal values fill every
                        ' field, so the patient element is still present and the StepOut below
                        ' still has an element to close.
                        BehandlerKrav.AddPatientTarget("family", "middle", "given", "0", "NO", "00000000000", "XXX", "8116", Date.Parse("1990-05-01"), "1", Nothing)
                    End If
                    ' Both branches above add a patient, so this always closes that element.
                    BehandlerKrav.StepOut()
                    ' The free-card check comes after the type checks, so "F" overrides "K" and
                    ' "Y".
                    If tKasse.Fields("Regningtype").Value = 5 Then
                        STReason = "K"
                    ElseIf tKasse.Fields("Regningtype").Value = 4 Then
                        STReason = "Y"
                    End If
                    If IsDate(tKasse.Fields("PasFrikortDato").Value) Then
                        STReason = "F"
                    End If

                    'OP.1565
                    If OrthoRec = True Then
                        ' The sibling reason is only set for Ref60 and Ref90.
                        If OrthoRefusion = OpusNRefusion.Ref60 Or OrthoRefusion = OpusNRefusion.Ref90 Then
                            STReasonText = "S"
                            reasontext = "Søskenmoderasjon"
                        End If
                    End If


                    ' A NULL BehForm leaves both the code and its text as Nothing. Otherwise the
                    ' trimmed code is looked up through GetBehFormTekstFraKode.
                    If Not IsDBNull(tKasse.Fields("BehForm").Value) Then
                        bfcode = Trim(BStr(tKasse.Fields("BehForm").Value))
                        bftext = GetBehFormTekstFraKode(bfcode)
                    End If

                    ' Reads the same invoice row again, this time for the claim fields.
                    pRsKrav = New ADODB.Recordset
                    pSQL = "SELECT TKassen.*, Journal.BID, Journal.RID, Journal.Dato FROM TKassen LEFT JOIN Journal ON TKassen.ID = Journal.TVRID WHERE Journal.ID = " & jrID
                    pRsKrav.Open(pSQL, Con, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
                    ' If this read is empty, the flags keep their defaults (False, 0 and Nothing).
                    ' The fee lines are still built from pTKassenR23 with those defaults.
                    If Not pRsKrav.EOF Then

                        pTKassenR23 = BNum(pRsKrav.Fields("ID").Value)

                        Dim tmp As String = Format(BStr(pRsKrav.Fields("Dato").Value), "Short Date")
                        Dim pPasDiagnose As String = BStr(pRsKrav.Fields("PasDiagnose").Value)
                        Dim pPasICD10 As String = BStr(pRsKrav.Fields("PasICD10").Value)
                        ' These Boolean fields are converted directly, so a NULL throws and the
                        ' claim comes back as Nothing.
                        Dim pNyPasient As Boolean = pRsKrav.Fields("NyPasient").Value
                        Dim pPasForrigeTannlege As String = BStr(pRsKrav.Fields("PasForrigeTannlege").Value)
                        ' Any non-empty value counts here, even one that is not a date. The reason
                        ' code above uses IsDate instead.
                        If BStr(pRsKrav.Fields("PasFrikortDato").Value) <> "" Then
                            pPasFrikortDato = True
                        End If

                        Dim pFrikortTrygdekontor As String = BStr(pRsKrav.Fields("PasFrikortTrygdekontor").Value)

                        pDirekteOppgjor = pRsKrav.Fields("DirekteOppgjor").Value

                        pLopenr15 = NoRefTypeLangTekst15(BNum(pRsKrav.Fields("Regningtype").Value))

                        Dim pFristiltakBehandling As Boolean = pRsKrav.Fields("Rettighet").Value

                        ' The bill's type chooses the amount rules for every line, the
                        ' patient-share cleanup after the loop, and the Bitt orthodontic handling
                        ' just below.
                        lRefTypeX = BNum(pRsKrav.Fields("Regningtype").Value)
                        ' pRefusjonOrto is the invoice's value, not the row's. Every line of one
                        ' invoice therefore takes the same BittF branch, depending on whether this
                        ' value is 100.
                        pRefusjonOrto = BNum(pRsKrav.Fields("RefusjonOrto").Value)

                        ' For Bitt, the claim's RefusjonOrto supplies the orthodontic refund when
                        ' the patient record has none. Values 4 and 5 replace the patient's value.
                        If lRefTypeX = OpusNRefType15.Bitt Then
                            If OrthoRec = False And pRefusjonOrto > 0 Then
                                OrthoRec = True
                                OrthoRefusion = pRefusjonOrto
                                If OrthoRefusion = OpusNRefusion.Ref60 Or OrthoRefusion = OpusNRefusion.Ref90 Then
                                    STReasonText = "S"
                                    reasontext = "Søskenmoderasjon"
                                End If
                            End If
                            If OrthoRec = True Then
                                If (Not OrthoRefusion = OpusNRefusion.Ref60 Or Not OrthoRefusion = OpusNRefusion.Ref90) AndAlso (pRefusjonOrto = 4 Or pRefusjonOrto = 5) Then
                                    OrthoRefusion = pRefusjonOrto
                                    If OrthoRefusion = OpusNRefusion.Ref60 Or OrthoRefusion = OpusNRefusion.Ref90 Then
                                        STReasonText = "S"
                                        reasontext = "Søskenmoderasjon"
                                    End If
                                End If
                            End If

                        Else
                            ' For other types, ortho state is cleared, but a sibling reason set
                            ' from the patient record is kept.
                            OrthoRec = False
                            OrthoRefusion = OpusNRefusion.Ref0
                        End If

                        If lRefTypeX = OpusNRefType15.Bitt Then
                            ' Appends SettRefProsent's result and a percent sign, giving a text of
                            ' the form "name - value%".
                            pLopenr15 = pLopenr15 & " - " & SettRefProsent(BNum(pRsKrav.Fields("RefusjonOrto").Value)) & "%"
                        End If

                        Dim pDirekteGiro As Boolean = pRsKrav.Fields("DirekteGiro").Value

                        Dim pHPR As String = BStr(pRsKrav.Fields("HPR").Value)

                        ' Only a positive DelOppgjorNr is kept, as text. A 0, a negative number or
                        ' anything BNum turns into 0 gives Nothing.
                        If BNum(pRsKrav.Fields("DelOppgjorNr").Value) > 0 Then
                            delOppgjorNr = BStr(pRsKrav.Fields("DelOppgjorNr").Value)
                        Else
                            delOppgjorNr = Nothing
                        End If


                    End If

                    LukkRecordset(pRsKrav)
                    ' The variable is reused for the fee-line query, and the old recordset is
                    ' closed first. Finally closes whichever recordset the variable holds at the
                    ' time of a throw.
                    pRsKrav = New ADODB.Recordset
                    Dim dLinje As Long

                    'SETT det hela i sendetakster till BehandlerKrav
                    pSQL = "SELECT * FROM Journal WHERE Journal.TVRID = " & pTKassenR23 & " AND Kode NOT IN (32000,32001,22400)"
                    pRsKrav.Open(pSQL, Con, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)

                    ' Slot 4 holds the fee code and slot 8 the count. Slot 5 is summed into FKNHB,
                    ' slot 6 into pRefBeregning and slot 7 into pPasientBetaler. Slot 11 is only
                    ' set for code 501 with Refusjon 10.
                    Dim vData(11) As String
                    Dim vVTann(2) As String

                    ' Line numbers start at 1. They fill slot 0 and index the TUFKjort arrays,
                    ' whose slot 0 is therefore never written.
                    dLinje = 1
                    ' The bill's type is saved so that rows below 75 can return to it after a
                    ' previous row switched lRefTypeX to TUFKjort.
                    Dim lRefTypeXOppgj As OpusNRefType15 = lRefTypeX

                    While Not pRsKrav.EOF = True

                        ' A fresh array is needed for every journal row. aTakster stores a
                        ' reference, not a copy, so refilling one array would leave every stored
                        ' line showing the last row's values.
                        ReDim vData(11)

                        ' A row with Refusjon of 75 or more is treated as TUFKjort. Other rows and
                        ' the totals after the loop keep the bill's type.
                        If BNum(pRsKrav.Fields("Refusjon").Value) >= 75 Then
                            Dim tmpCIval As Integer = CInt(pRsKrav.Fields("Refusjon").Value - 75)
                            lRefTypeX = OpusNRefType15.TUFKjort
                        Else
                            lRefTypeX = lRefTypeXOppgj
                        End If

                        'Takstlinjene
                        vData(0) = CStr(dLinje)
                        If Not IsDBNull(pRsKrav.Fields("BehDato").Value) Then
                            vData(1) = Format(BStr(pRsKrav.Fields("BehDato").Value), "Short Date")
                        Else
                            vData(1) = Format(BStr(pRsKrav.Fields("Dato").Value), "Short Date")
                        End If
                        If BNum(pRsKrav.Fields("Tann").Value) > 0 Then
                            ' Flater turns the tooth number and the five FL fields into a list.
                            ' Each entry with a positive first part becomes one tooth array, with
                            ' its position in the list stored in slot 0.
                            aRegion = Flater(pRsKrav.Fields("Tann").Value, pRsKrav.Fields("FL1").Value, pRsKrav.Fields("FL2").Value, pRsKrav.Fields("FL3").Value, pRsKrav.Fields("FL4").Value, pRsKrav.Fields("FL5").Value, 0, 0)
                            For iTann As Integer = 0 To aRegion.Count - 1
                                pTannInfo = aRegion(iTann)

                                'OP.1197
                                If pTannInfo(0) > 0 Then
                                    ' ReDim gives a new four-slot array, 0 to 3, for each tooth.
                                    ' The Dim above has only three slots, and aTann keeps
                                    ' references, so each tooth needs its own array.
                                    ReDim vVTann(3)
                                    vVTann(0) = iTann
                                    vVTann(1) = pTannInfo(0)
                                    vVTann(2) = pTannInfo(1)
                                    vVTann(3) = pTannInfo(2)
                                    aTann.Add(vVTann)
                                End If
                            Next
                        Else
                            ' A row with no positive tooth falls back to its Jaw. A NULL or
                            ' non-numeric Jaw adds no region for this row.
                            If Not IsDBNull(pRsKrav.Fields("Jaw").Value) Then
                                If IsNumeric(pRsKrav.Fields("Jaw").Value) Then
                                    aRegion = Region(pRsKrav.Fields("Jaw").Value)
                                    For iTann As Integer = 0 To aRegion.Count - 1
                                        pTannID = aRegion(iTann)
                                        ' Only entries from Region marked "J" are kept. Their slot
                                        ' 0 is 0 because they have no list position.
                                        If pTannID(2) = "J" Then
                                            ReDim vVTann(3)
                                            vVTann(0) = 0
                                            vVTann(1) = pTannID(0)
                                            vVTann(2) = pTannID(1)
                                            vVTann(3) = pTannID(2)
                                            aTann.Add(vVTann)
                                        End If
                                    Next
                                End If
                            End If
                        End If
                        ' Slot 4 holds TakstIDRef, the code that is sent and matched against 423,
                        ' 501, 705 and the others. The numeric Kode is used only for the
                        ' RateUsesNoOf check and the query filter.
                        vData(4) = BStr(pRsKrav.Fields("TakstIDRef").Value)
                        ' The count is used only for codes where RateUsesNoOf is true and CodeX
                        ' exceeds 1. Otherwise it is 1, which keeps the per-unit division later
                        ' from changing the amount.
                        If RateUsesNoOf(BNum(pRsKrav.Fields("Kode").Value)) And BNum(pRsKrav.Fields("CodeX").Value) > 1 Then
                            vData(8) = pRsKrav.Fields("CodeX").Value
                        Else
                            vData(8) = 1
                        End If
                        ' For Bitt, and for BittF with RefusjonOrto 100, only slot 5 is filled
                        ' here. Slot 6 is left unset and enters the share step below in that
                        ' state.
                        If lRefTypeX = OpusNRefType15.Bitt Then
                            If pDirekteOppgjor = True Then
                                vData(5) = BNum(pRsKrav.Fields("FKHon").Value)
                            Else
                                vData(5) = BNum(pRsKrav.Fields("FKHon1").Value)
                            End If
                        ElseIf lRefTypeX = OpusNRefType15.BittF And pRefusjonOrto = 100 Then
                            If pDirekteOppgjor = True Then
                                vData(5) = BNum(pRsKrav.Fields("FKHon").Value)
                            Else
                                vData(5) = BNum(pRsKrav.Fields("FKHon1").Value)
                            End If
                        ElseIf lRefTypeX = OpusNRefType15.BittF And pRefusjonOrto <> 100 Then
                            ' For BittF below 100, the fee comes from FKHon2. The refund in slot 6
                            ' then depends on direct settlement, the free-card date, whether
                            ' FKHon2 is below RefHon, and Ref50.
                            vData(5) = BNum(pRsKrav.Fields("FKHon2").Value)
                            If pDirekteOppgjor = True Then
                                If pPasFrikortDato = True Then
                                    If BNum(vData(5)) < BNum(pRsKrav.Fields("RefHon").Value) Then
                                        If pRsKrav.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
                                            vData(6) = BNum(pRsKrav.Fields("FKHon").Value)
                                        Else
                                            vData(6) = BNum(pRsKrav.Fields("FKHon").Value)
                                        End If
                                    Else
                                        If pRsKrav.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
                                            ' Ref50 halves the line. For example, RefHon 400 with
                                            ' count 2 gives 400.
                                            vData(6) = BNum(pRsKrav.Fields("RefHon").Value) * BNum(vData(8)) / 2
                                        Else
                                            vData(6) = BNum(pRsKrav.Fields("RefHon").Value) * BNum(vData(8))
                                        End If
                                    End If
                                Else
                                    vData(6) = BNum(pRsKrav.Fields("FKHon").Value)
                                End If
                            Else
                                vData(6) = BNum(pRsKrav.Fields("FKHon1").Value)
                            End If
                        Else
                            Select Case lRefTypeX
                                ' Seven types share these rules. Slot 5 is FKHon2 for all of them.
                                ' Slot 6 is chosen from FKHon, FKHon2, FKHon1 or RefHon times the
                                ' count, depending on direct settlement, the free-card date and a
                                ' comparison of the fee with RefHon.
                                Case OpusNRefType15.PerioB, OpusNRefType15.Örebro, OpusNRefType15.Attrisjon, OpusNRefType15.Hypo, OpusNRefType15.Allergi, OpusNRefType15.TannskadeA, OpusNRefType15.RøntgenLege
                                    If lRefTypeX = OpusNRefType15.PerioB Then
                                        vData(7) = 0
                                    Else
                                        ' Keeps only the rounding remainder as the patient share.
                                        ' Decimal.Round rounds half to even, so 123.45 gives 0.45,
                                        ' 123.6 gives -0.4 and 122.5 gives 0.5.
                                        vData(7) = BNum(pRsKrav.Fields("FKHon2").Value) - Decimal.Round(BNum(pRsKrav.Fields("FKHon2").Value))
                                    End If
                                    vData(5) = BNum(pRsKrav.Fields("FKHon2").Value)
                                    If pDirekteOppgjor = True Then
                                        If pPasFrikortDato = True Then
                                            If BNum(vData(5)) < BNum(pRsKrav.Fields("RefHon").Value) Then
                                                If pRsKrav.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
                                                    ' Ref50 floors the product here instead of halving
                                                    ' it. For example, FKHon 150.5 with count 1 gives
                                                    ' 150.
                                                    vData(6) = Decimal.Floor(BNum(pRsKrav.Fields("FKHon").Value) * BNum(vData(8)))
                                                Else
                                                    vData(6) = BNum(pRsKrav.Fields("FKHon").Value) * BNum(vData(8))
                                                End If
                                            Else
                                                If pRsKrav.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
                                                    vData(6) = Decimal.Floor(BNum(pRsKrav.Fields("FKHon2").Value) * BNum(vData(8)))
                                                Else
                                                    vData(6) = BNum(pRsKrav.Fields("FKHon2").Value) * BNum(vData(8))
                                                End If
                                            End If
                                        Else
                                            If BNum(vData(5)) < BNum(pRsKrav.Fields("RefHon").Value) Then
                                                If pRsKrav.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
                                                    ' Halving comes before flooring. For example, RefHon
                                                    ' 301 with count 1 gives 150.5, which floors to 150.
                                                    vData(6) = Decimal.Floor(BNum(pRsKrav.Fields("RefHon").Value) * BNum(vData(8)) / 2)
                                                Else
                                                    vData(6) = BNum(pRsKrav.Fields("FKHon").Value)
                                                End If
                                            Else
                                                If pRsKrav.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
                                                    vData(6) = Decimal.Floor(BNum(pRsKrav.Fields("RefHon").Value) * BNum(vData(8)) / 2)
                                                Else
                                                    vData(6) = BNum(pRsKrav.Fields("RefHon").Value) * BNum(vData(8))
                                                End If
                                            End If
                                        End If
                                    Else
                                        ' Without direct settlement, Ref50 always halves RefHon
                                        ' times the count. Other refunds take FKHon1 when the fee
                                        ' is below RefHon, and RefHon times the count otherwise.
                                        If pRsKrav.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
                                            vData(6) = Decimal.Floor(BNum(pRsKrav.Fields("RefHon").Value) * BNum(vData(8)) / 2)
                                        Else
                                            If vData(5) < BNum(pRsKrav.Fields("RefHon").Value) Then
                                                vData(6) = BNum(pRsKrav.Fields("FKHon1").Value)
                                            Else
                                                vData(6) = BNum(pRsKrav.Fields("RefHon").Value) * BNum(vData(8))
                                            End If
                                        End If
                                    End If
                                Case OpusNRefType15.TUFKjort
                                    If dLinje > UBound(pFKTHBArray) Then
                                        ReDim Preserve pFKTHBArray(CInt(dLinje))
                                        ReDim Preserve pLegeHonorarArray(CInt(dLinje))
                                    End If
                                    If pDirekteOppgjor = True Then
                                        pFKTHBArray(dLinje) = BNum(pRsKrav.Fields("FKHon").Value)
                                        vData(5) = BNum(pRsKrav.Fields("FKHon").Value)
                                    Else
                                        pFKTHBArray(dLinje) = BNum(pRsKrav.Fields("FKHon1").Value)
                                        vData(5) = BNum(pRsKrav.Fields("FKHon1").Value)
                                    End If
                                    pLegeHonorarArray(dLinje) = 0
                                    ' With the refund at 0, the send loop below sends this line
                                    ' with its fee from slot 5. The exception is codes 201 to 306
                                    ' in the list further down, which get FKHon as their refund.
                                    vData(6) = 0
                                Case Else
                                    ' Rounds half to even, e.g. 122.5 becomes 122.
                                    vData(5) = Decimal.Round(BNum(pRsKrav.Fields("FKHon2").Value))
                                    If pDirekteOppgjor = True Then
                                        vData(6) = BNum(pRsKrav.Fields("FKHon").Value)
                                    Else
                                        vData(6) = BNum(pRsKrav.Fields("FKHon1").Value)
                                    End If
                            End Select
                        End If

                        ' Works out the patient share in slot 7. When both amounts are negative,
                        ' the share is the plain difference with no cap. When slot 6 exceeds slot
                        ' 5, slot 6 is cut to slot 5 and the share is 0, e.g. 500 and 650 give 500
                        ' and 0. For Ref50, both are rounded half-to-even first, e.g. 250.5 and
                        ' 124.5 become 250 and 124, giving 126.
                        If BNum(vData(5)) < 0 And BNum(vData(6)) < 0 Then
                            vData(7) = BNum(vData(5)) - BNum(vData(6))
                        ElseIf BNum(vData(5)) < BNum(vData(6)) Then
                            vData(6) = BNum(vData(5))
                            vData(7) = 0
                        Else
                            If pRsKrav.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
                                vData(7) = Decimal.Round(CDec(BNum(vData(5)))) - Decimal.Round(CDec(BNum(vData(6))))
                            Else
                                vData(7) = BNum(vData(5)) - BNum(vData(6))
                            End If
                        End If

                        'Check 423 and 504
                        'Om refusjon och det finns Frikortdato där skall det inte finnas någon refusjon (Frikort pasient)
                        If vData(4) = "423" Or vData(4) = "504" Then
                            If IsRefTakst17(lRefTypeX) = True Then
                                If IsFrikortRef15(lRefTypeX, "") = True Then
                                    If pPasFrikortDato = True Then
                                        vData(5) = 0
                                        If pDirekteOppgjor = True Then
                                            If lRefTypeX = OpusNRefType15.PerioB Then
                                                vData(7) = 0
                                            Else
                                                vData(7) = BNum(pRsKrav.Fields("FKHon2").Value) - Decimal.Round(BNum(pRsKrav.Fields("FKHon2").Value))
                                            End If
                                            vData(5) = BNum(pRsKrav.Fields("FKHon2").Value)
                                        Else
                                            ' An 80/20 split of FKHon2 that floors the agency part
                                            ' and ceils the patient part. For example, 333 gives
                                            ' 266 and 67.
                                            vData(6) = Math.Floor(BNum(pRsKrav.Fields("FKHon2").Value) / 100 * 80)
                                            If lRefTypeX = OpusNRefType15.PerioB Then
                                                vData(7) = 0
                                            Else
                                                vData(7) = Math.Ceiling(BNum(pRsKrav.Fields("FKHon2").Value) / 100 * 20)
                                            End If
                                        End If
                                    Else
                                        vData(5) = 0
                                        ' Without a free-card date, slot 5 is 0 and only the 80/20
                                        ' split of FKHon2 remains. The send loop therefore sends
                                        ' this line with its refund.
                                        vData(6) = Math.Floor(BNum(pRsKrav.Fields("FKHon2").Value) / 100 * 80)
                                        If lRefTypeX = OpusNRefType15.PerioB Then
                                            vData(7) = 0
                                        Else
                                            vData(7) = Math.Ceiling(BNum(pRsKrav.Fields("FKHon2").Value) / 100 * 20)
                                        End If
                                    End If
                                Else
                                    ' A refund type that is not a free-card type gets the same
                                    ' 80/20 split, whatever the free-card date or direct
                                    ' settlement.
                                    vData(5) = 0
                                    vData(6) = Math.Floor(BNum(pRsKrav.Fields("FKHon2").Value) / 100 * 80)
                                    If lRefTypeX = OpusNRefType15.PerioB Then
                                        vData(7) = 0
                                    Else
                                        vData(7) = Math.Ceiling(BNum(pRsKrav.Fields("FKHon2").Value) / 100 * 20)
                                    End If
                                End If
                            Else
                                If IsFrikortRef15(lRefTypeX, "") = True Then
                                    If pPasFrikortDato = True Then
                                        If lRefTypeX = OpusNRefType15.PerioB Then
                                            vData(7) = 0
                                        Else
                                            vData(7) = BNum(pRsKrav.Fields("FKHon2").Value) - Decimal.Round(BNum(pRsKrav.Fields("FKHon2").Value))
                                        End If
                                        vData(5) = BNum(pRsKrav.Fields("FKHon2").Value)
                                    Else
                                        vData(5) = BNum(pRsKrav.Fields("FKHon").Value)
                                        ' Slots 6 and 7 become empty strings here. How they count
                                        ' in the sums and in the send checks depends on what BNum
                                        ' gives for an empty string.
                                        vData(6) = ""
                                        vData(7) = ""
                                    End If
                                Else
                                    ' For a type that is neither a refund type nor a free-card
                                    ' type, the refund is 0 and the patient share is 0. The line
                                    ' is then sent with its fee, FKHon with direct settlement and
                                    ' FKHon1 without it.
                                    If pDirekteOppgjor = True Then
                                        If lRefTypeX = OpusNRefType15.TUF OrElse lRefTypeX = OpusNRefType15.TUFKjort Then
                                            vData(6) = 0
                                            vData(5) = BNum(pRsKrav.Fields("FKHon").Value)
                                        Else
                                            vData(5) = BNum(pRsKrav.Fields("FKHon").Value)
                                            vData(6) = 0
                                        End If
                                    Else
                                        If lRefTypeX = OpusNRefType15.TUF OrElse lRefTypeX = OpusNRefType15.TUFKjort Then
                                            vData(6) = 0
                                            vData(5) = BNum(pRsKrav.Fields("FKHon1").Value)
                                        Else
                                            vData(5) = BNum(pRsKrav.Fields("FKHon1").Value)
                                            vData(6) = 0
                                        End If
                                    End If
                                    vData(7) = 0
                                End If
                            End If
                        End If

                        ' Runs after the 423/504 block, so these per-type rules win over it.
                        Select Case lRefTypeX
                            Case OpusNRefType15.TUF, OpusNRefType15.TUFKjort
                                Select Case vData(4)
                                    Case "201", "202", "203", "204", "210", "211", "212", "301", "302", "303", "304", "306"
                                        ' Only slot 6 changes here. Slot 7 keeps the value from
                                        ' the share step above, even though the refund now equals
                                        ' FKHon.
                                        vData(6) = BNum(pRsKrav.Fields("FKHon").Value)
                                End Select
                            Case OpusNRefType15.PerioB, OpusNRefType15.PerioA
                                Select Case vData(4)
                                    ' 423 keeps its patient share under both Perio types. 705 to
                                    ' 707 lose it only under PerioA, and every other code loses it
                                    ' only under PerioB.
                                    Case "423"
                                    Case "705", "706", "707"
                                        If lRefTypeX = OpusNRefType15.PerioA Then
                                            vData(7) = 0
                                        End If
                                    Case Else
                                        If lRefTypeX <> OpusNRefType15.PerioA Then
                                            vData(7) = 0
                                        End If
                                End Select
                                ' Slot 11 marks this line so it is still sent when its refund is
                                ' 0.
                                If vData(4) = "501" And pRsKrav.Fields("Refusjon").Value = 10 Then
                                    ' With a free-card date, the line carries FKHon2 as its fee.
                                    ' Without one, all three amounts are 0, and only slot 11 keeps
                                    ' it in the send loop.
                                    If pPasFrikortDato = True Then
                                        vData(5) = BNum(pRsKrav.Fields("FKHon2").Value)
                                        vData(7) = 0
                                        vData(11) = pRsKrav.Fields("Refusjon").Value
                                    Else
                                        vData(5) = 0
                                        vData(6) = 0
                                        vData(7) = 0
                                        vData(11) = pRsKrav.Fields("Refusjon").Value
                                    End If
                                End If
                            Case OpusNRefType15.SAMK
                                Select Case vData(4)
                                    Case "705", "706", "707"
                                        ' Under SAMK, codes 705 to 707 carry no patient share. All
                                        ' other codes keep theirs.
                                        vData(7) = 0
                                End Select
                        End Select

                        ' The totals are taken after all the per-code and per-type overrides, so
                        ' they match what the slots finally hold and what the send loop reads.
                        pRefBeregning = CDec(pRefBeregning + BNum(vData(6)))
                        pPasientBetaler = CDec(pPasientBetaler + BNum(vData(7)))
                        FKNHB = CDec(FKNHB + BNum(vData(5)))

                        ' tmpTFKnHB is the second total passed to AddEnkeltregningSumKrav. For
                        ' most refund types it adds the refund, but it adds the fee when there is
                        ' a free-card date, for non-refund types, and for BittF with RefusjonOrto
                        ' 100.
                        If IsRefTakst17(lRefTypeX) = True Then
                            If pPasFrikortDato = True Then
                                tmpTFKnHB = tmpTFKnHB + BNum(vData(5))

                            Else
                                If lRefTypeX = OpusNRefType15.BittF And pRefusjonOrto = 100 Then
                                    tmpTFKnHB = tmpTFKnHB + BNum(vData(5))
                                ElseIf lRefTypeX = OpusNRefType15.BittF And pRefusjonOrto <> 100 Then
                                    tmpTFKnHB = tmpTFKnHB + BNum(vData(6))
                                Else
                                    tmpTFKnHB = tmpTFKnHB + BNum(vData(6))
                                End If
                            End If
                        Else
                            tmpTFKnHB = tmpTFKnHB + BNum(vData(5))
                        End If

                        ' With a free-card date, the patient share is also counted into this
                        ' total, except for BittF. pPasientBetaler itself is set to 0 after the
                        ' loop.
                        If pPasFrikortDato = True Then
                            If lRefTypeX <> OpusNRefType15.BittF Then
                                tmpTFKnHB = tmpTFKnHB + BNum(vData(7))
                            End If
                        End If
                        aTakster.Add(vData)
                        ' The line number advances for every stored row, including rows that the
                        ' send loop later skips because both amounts are 0.
                        dLinje = dLinje + 1
                        pRsKrav.MoveNext()
                    End While
                    LukkRecordset(pRsKrav)
                    pRsKrav = Nothing
                    ' The bill's type is restored because the last row may have switched lRefTypeX
                    ' to TUFKjort. The cleanup and the treatment element below must use the bill's
                    ' own type.
                    lRefTypeX = lRefTypeXOppgj

                    ' These checks use the bill's type.
                    If IsRefTakst17(lRefTypeX) = False Then
                        pPasientBetaler = 0
                    End If
                    ' After these three steps, the summed patient share survives only for a refund
                    ' type outside the listed cases and without a free-card date, for example
                    ' Rikstrygdeverket.
                    Select Case lRefTypeX
                        Case OpusNRefType15.PerioB
                            pPasientBetaler = 0
                        Case OpusNRefType15.PerioA
                            pPasientBetaler = 0
                        Case OpusNRefType15.Tillegg, OpusNRefType15.Komplex, OpusNRefType15.Rode, OpusNRefType15.Hvite
                            pPasientBetaler = 0
                        Case OpusNRefType15.RøntgenLege
                            pPasientBetaler = 0
                        ' Rikstrygdeverket keeps the summed patient share.
                        Case OpusNRefType15.Rikstrygdeverket
                        Case OpusNRefType15.BittF
                            pPasientBetaler = 0
                    End Select
                    If pPasFrikortDato = True Then
                        pPasientBetaler = 0
                    End If

                    Dim pInnsender As String = pTKassenR23
                    ' Teeth, fee lines and totals are added after this call, so it has to come
                    ' first.
                    BehandlerKrav.AddBehandlingTarget(BStr(tKasse.Fields("PasICD10").Value), "7110", STReason, "1", Trim(BStr(tKasse.Fields("Sykdomslistepunkt").Value)), Nothing, Nothing, Nothing, 0, Trim(BStr(tKasse.Fields("HPR").Value)), STReasonText, reasontext, bfcode, bftext)

                    ' Only IS2022 falls back to the jaw entries of Region(0) when no tooth or jaw
                    ' was found, so the claim still carries a region.
                    If aTann.Count = 0 Then
                        Select Case InsuranceSystem
                            Case OpusNInsuranceSystem.IS2022
                                aRegion = Region(0)
                                ' dLinje is reused here as a plain index. Its role as a line
                                ' number ended with the fee loop.
                                For dLinje = 0 To aRegion.Count - 1
                                    pTannInfo = aRegion(dLinje)
                                    If pTannInfo(2) = "J" Then
                                        ReDim vVTann(3)
                                        vVTann(0) = 0
                                        vVTann(1) = pTannInfo(0)
                                        vVTann(2) = pTannInfo(1)
                                        vVTann(3) = pTannInfo(2)
                                        aTann.Add(vVTann)
                                    End If
                                Next
                        End Select
                    End If

                    ' Teeth are sent in the order they were collected, row by row and then by
                    ' position within each row. The same tooth on two journal rows is added twice,
                    ' because aTann is never checked for repeats.
                    For dLinje = 0 To aTann.Count - 1
                        Select Case InsuranceSystem
                            Case OpusNInsuranceSystem.IS2022
                                pTannLegeRS = aTann(dLinje)
                                ' Under IS2022, a positive tooth that is not a jaw entry is sent
                                ' with its first two parts joined. Anything else is sent as two
                                ' separate parts. Other systems send only positive teeth and drop
                                ' jaw entries.
                                If pTannLegeRS(1) > 0 And pTannLegeRS(3) <> "J" Then
                                    ' The two string parts are joined with &, so "1" and "6"
                                    ' become "16". The marker in slot 3 goes as the second
                                    ' argument.
                                    BehandlerKrav.AddTann(pTannLegeRS(1) & pTannLegeRS(2), pTannLegeRS(3))
                                Else
                                    BehandlerKrav.AddTann(pTannLegeRS(1), pTannLegeRS(2))
                                End If
                            Case Else
                                pTannLegeRS = aTann(dLinje)
                                If pTannLegeRS(1) > 0 Then
                                    BehandlerKrav.AddTann(pTannLegeRS(1) & pTannLegeRS(2), pTannLegeRS(3))
                                End If
                        End Select

                    Next

                    ' Sendetakster
                    '------------------------------------------------------------------------------
                    Dim pTakstinfo() As String
                    For dLinje = 0 To aTakster.Count - 1
                        pTakstinfo = aTakster(dLinje)
                        ' A line is sent with its refund, or with its fee when there is a
                        ' free-card date. The exception is a line whose refund is 0, which is sent
                        ' with its fee, unless it is 501 with Refusjon 10. Lines where both are 0
                        ' are not sent at all. With a count above 1, the amount is per unit, e.g.
                        ' 600 with count 3 is sent as 200 with count 3.
                        If BNum(pTakstinfo(6)) <> 0 Or (pTakstinfo(4) = "501" And BNum(pTakstinfo(11)) = 10) Then
                            If pTakstinfo(8) > 1 Then
                                If pPasFrikortDato = True Then
                                    ' Dividing the two string slots converts both to Double under
                                    ' Option Strict Off. The count in slot 8 is sent unchanged
                                    ' next to the per-unit amount.
                                    BehandlerKrav.AddTakst(pTakstinfo(5) / pTakstinfo(8), "NOK", pTakstinfo(4), pTakstinfo(8))
                                Else
                                    BehandlerKrav.AddTakst(pTakstinfo(6) / pTakstinfo(8), "NOK", pTakstinfo(4), pTakstinfo(8))
                                End If
                            Else
                                If pPasFrikortDato = True Then
                                    BehandlerKrav.AddTakst(CDbl(pTakstinfo(5)), "NOK", pTakstinfo(4), pTakstinfo(8))
                                Else
                                    BehandlerKrav.AddTakst(CDbl(pTakstinfo(6)), "NOK", pTakstinfo(4), pTakstinfo(8))
                                End If
                            End If
                        ElseIf BNum(pTakstinfo(5)) <> 0 Then
                            If pTakstinfo(8) > 1 Then
                                BehandlerKrav.AddTakst(pTakstinfo(5) / pTakstinfo(8), "NOK", pTakstinfo(4), pTakstinfo(8))
                            Else
                                BehandlerKrav.AddTakst(CDbl(pTakstinfo(5)), "NOK", pTakstinfo(4), pTakstinfo(8))
                            End If
                        End If
                        BNum(pPasientBetaler)
                    Next

                    ' The patient total and tmpTFKnHB are sent in NOK. By this point the patient
                    ' total has been zeroed for the bill types and the free-card case handled
                    ' above.
                    BehandlerKrav.AddEnkeltregningSumKrav(pPasientBetaler, "NOK", tmpTFKnHB, "NOK")

                    ' Closes two levels here, where the credit path closes only one because it
                    ' adds no treatment.
                    BehandlerKrav.StepOut()
                    BehandlerKrav.StepOut()

                End If

            End If
        Catch ex As Exception
            ' Discards any partly built claim.
            BehandlerKrav = Nothing
        Finally
            ' These closes run on every path: the credit return, a throw, and the normal end.
            ' pRsKrav has already been set to Nothing after the fee loop on the normal path.
            LukkRecordset(pRsTKassen)
            LukkRecordset(pRsTakster)
            LukkRecordset(tKasse)
            LukkRecordset(pPatientRS)
            LukkRecordset(pRsKrav)
        End Try

        ' The result is the builder that was passed in, now filled, or unchanged when jrID is not
        ' positive or no invoice row was found, or Nothing after any exception.
        Return BehandlerKrav

    End Function

#End Region

#End Region

#Region "ENV"
#End Region
End Class
End Namespace
