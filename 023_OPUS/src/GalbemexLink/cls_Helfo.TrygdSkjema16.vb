' Builds the single-bill section of a claim message for one journal entry by filling the
' BehandlerKravHandler builder from ADODB reads of the TKassen requisition, the Patient row and
' the requisition's Journal lines. A credit call adds only a target built from the credit GUID and
' returns early. Otherwise the bill target and patient target come first. Then each journal line
' becomes a string array holding its fee, direct-settlement and patient-share amounts. These
' arrays are summed into the treatment target's totals and then replayed as tariff lines, followed
' by teeth, surfaces or jaw regions. All queries run on the connection Con.
Imports VB = Microsoft.VisualBasic
Imports System.Data.SqlClient
Imports System.Xml
Imports ADODB
Imports ADODB.CursorTypeEnum
Imports ADODB.LockTypeEnum
Imports OPUS.Fakturamodul.cls_FakturaModul
Imports System.Data.OleDb
Imports OPUS.FraTrygdeverket.StartODT
Imports OPUS.FraTrygdeverket
Imports OPUS.UI.General

Imports Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.BehandlerKrav

Namespace GalbemexLink
Partial Public Class cls_HELFO


    ''' <summary>
    ''' Returns the same builder that was passed in, with targets appended. It returns the builder
    ''' unchanged when jrID is not positive or the journal entry has no requisition. It returns
    ''' Nothing when any exception is raised. When _kredit is True only the credit target is added;
    ''' PrintRpt and bForce are not read in this body.
    ''' </summary>
    Public Function SkrivNoTrygdSkjema16(BehandlerKrav As BehandlerKravHandler, jrID As Integer, PrintRpt As Boolean, _
                                         InsuranceSystem As OpusNInsuranceSystem, Optional bForce As Boolean = False, Optional _kredit As Boolean = False) As BehandlerKravHandler

        ' These arrays hold indexes 0 to 30. iEgenandel and iDirekteOppgjør are indexed by line
        ' number and grow for a TUFKjort line at index 31 or above.
        Dim id() As String = New String(30) {}
        Dim Dato() As String = New String(30) {}
        Dim Takst() As String = New String(30) {}
        Dim Tekst() As String = New String(30) {}
        Dim sSql As String
        Dim iKode As Integer
        Dim iEgenandel() As String = New String(30) {}
        Dim iDirekteOppgjør() As String = New String(30) {}
        Dim mNr As String = ""
        Dim m_Region As New ArrayList()
        Dim m_TannytelseList As New ArrayList()
        Dim m_FlateArray As New ArrayList()

        Dim rs As Recordset
        Dim i_tkassen As Recordset = Nothing
        Dim i_patient As Recordset = Nothing
        Dim bOrto As Boolean = False
        Dim mRefOrto As Short = 0
        Dim OpusNRef As OpusNRefType15
        Dim OpusIsModuleOppgjorKode As String = Nothing
        Dim OpusIsModuleName As String = Nothing
        Dim OpusISModuleTiltakTekst As String = Nothing
        Dim OpusISModuleTiltakKode As String = Nothing
        Dim OpusISModuleTiltakRefusjon As String = Nothing

        ' Running total passed to AddBehandlingTarget as the approved sum; its per-line additions
        ' depend on the claim type and on whether a frikort date exists.
        Dim sumGodkjent As Double = 0

        ' Any exception, including a missing column or a failed cast, ends in the Catch, which
        ' sets the result to Nothing; the Finally still closes the three recordsets.
        Try
            If jrID > 0 Then
                'Rekvisisjon + diagnoser/flater/tannytelser
                Dim rJ As New ADODB.Recordset
                ' First lookup only: it resolves the requisition ID and its date from the journal
                ' entry. The join condition in WHERE on Journal.ID makes the LEFT JOIN return rows
                ' only when a journal entry points at a requisition.
                sSql = "SELECT TKassen.*, Journal.BID, Journal.RID, Journal.Dato, Journal.BehDato FROM TKassen LEFT JOIN " _
                & "Journal ON TKassen.ID = Journal.TVRID WHERE Journal.ID = " & jrID
                rJ.Open(sSql, Con, adOpenForwardOnly, adLockReadOnly)
                Dim iRekvId As Long
                Dim BehDato As String = ""
                Dim bDato As String = ""
                If Not rJ.EOF Then
                    iRekvId = BNum(rJ.Fields("ID").Value)
                    bDato = EDIDato(DateValue(rJ.Fields("Dato").Value))
                Else
                    rJ.Close()
                    ' A journal entry without a requisition returns the builder untouched, before
                    ' any target is added.
                    Return BehandlerKrav
                End If
                rJ.Close()
                rJ = New ADODB.Recordset
                ' Takes the latest treatment date over all journal lines of the requisition. That
                ' date is the one stamped on the bill or credit target, not the date of the entry
                ' passed in.
                sSql = "SELECT MAX(BehDato) AS Behdato FROM Journal WHERE (TVRID = " & iRekvId & ")"
                rJ.Open(sSql, Con, adOpenForwardOnly, adLockReadOnly)
                If Not rJ.EOF Then
                    ' MAX over lines whose BehDato values are all NULL yields NULL, so the
                    ' requisition date formatted by EDIDato is used instead.
                    If Not IsDBNull(rJ.Fields("BehDato").Value) Then
                        BehDato = rJ.Fields("BehDato").Value
                    Else
                        BehDato = bDato
                    End If
                End If

                rJ.Close()

                i_tkassen = New Recordset
                ' Kept open until the Finally block because later steps read Sykdomslistepunkt,
                ' HPR, PasICD10 and ID from this same row.
                i_tkassen.Open("Select * From TKassen Where ID=" & iRekvId, Con, adOpenKeyset, adLockOptimistic)
                If Not i_tkassen.EOF Then
                    ' The credit branch identifies the target by KredittGuid and the normal branch
                    ' by RegningGuid. Both stamp the requisition ID and the latest treatment date.
                    ' The credit branch steps out at once and returns, with no patient, treatment
                    ' or line data.
                    If _kredit = True Then
                        BehandlerKrav.AddEnkeltregningTarget(CheckGuid(i_tkassen.Fields("KredittGuid").Value),
                        BBoolToStr(_kredit),
                        i_tkassen.Fields("ID").Value, BehDato)
                        BehandlerKrav.StepOut()
                        Return BehandlerKrav
                    Else
                        BehandlerKrav.AddEnkeltregningTarget(CheckGuid(i_tkassen.Fields("RegningGuid").Value),
                       BBoolToStr(_kredit),
                       i_tkassen.Fields("ID").Value, BehDato)
                        i_patient = New Recordset
                        ' Patient is matched on ActorID against the requisition's PID. A missing
                        ' match is not an error and falls to the literal-values branch further
                        ' down.
                        i_patient.Open("Select * From Patient Where ActorID=" & i_tkassen.Fields("PID").Value, Con, adOpenKeyset, adLockOptimistic)
                        Dim sex As String
                        Dim dtmFoedselsdato As Date
                        Dim FWord As String
                        Dim Fnr As String

                        If Not i_patient.EOF Then
                            ' An orthodontic flag on the patient preloads bOrto and mRefOrto. For
                            ' Bitt claims both can later be set or overridden from the
                            ' requisition's RefusjonOrto field.
                            If i_patient.Fields("OrthoRecord").Value = True Then
                                bOrto = True
                                mRefOrto = BNum(i_patient.Fields("OrthoRefund").Value)
                            End If

                            ' Sex is read as a number, and 0 is replaced by 9 before being passed
                            ' to AddPatientTarget.
                            sex = BNum(i_patient.Fields("Sex").Value)
                            If sex = 0 Then
                                sex = 9
                            End If
                            ' HasDNumber selects the identifier kind, "DNR" or "FNR". In both
                            ' kinds the number is built only when BirthDate is a date and
                            ' PersonalNo has exactly 5 characters. Otherwise the kind is kept with
                            ' no number, or everything is left empty when there is no birth date.
                            If i_patient.Fields("HasDNumber").Value <> 0 Then
                                If IsDate(i_patient.Fields("BirthDate").Value) Then
                                    dtmFoedselsdato = EDIDato(i_patient.Fields("BirthDate").Value)
                                    If Len(BStr(i_patient.Fields("PersonalNo").Value)) = 5 Then
                                        FWord = "DNR"
                                        Fnr = BuildDNumber(i_patient.Fields("BirthDate").Value) & BStr(i_patient.Fields("PersonalNo").Value)
                                    Else
                                        FWord = "DNR"
                                        Fnr = Nothing
                                    End If
                                Else
                                    dtmFoedselsdato = Nothing
                                    FWord = Nothing
                                    Fnr = Nothing
                                End If
                            Else
                                If IsDate(i_patient.Fields("BirthDate").Value) Then
                                    dtmFoedselsdato = EDIDato(i_patient.Fields("BirthDate").Value)
                                    If Len(BStr(i_patient.Fields("PersonalNo").Value)) = 5 Then
                                        FWord = "FNR"
                                        ' FNR is the birth date as ddMMyy followed by the 5-digit
                                        ' personal number, giving 6 + 5 = 11 characters. The DNR
                                        ' branch instead takes its 6-digit prefix from
                                        ' BuildDNumber.
                                        Fnr = VB.Format$(i_patient.Fields("BirthDate").Value, "ddMMyy") & BStr(i_patient.Fields("PersonalNo").Value)
                                    Else
                                        FWord = "FNR"
                                        Fnr = Nothing
                                    End If
                                Else
                                    dtmFoedselsdato = Nothing
                                    FWord = Nothing
                                    Fnr = Nothing
                                End If
                            End If
                            BehandlerKrav.AddPatientTarget(LTStrTrim(i_patient.Fields("LastName").Value), Nothing, LTStrTrim(i_patient.Fields("FirstName").Value), sex, "NO", Fnr, FWord, "8116", dtmFoedselsdato, "1")
                        Else
                            ' No matching patient row: fixed literal values are passed, so a
                            ' patient target is added in both branches before StepOut.
                            BehandlerKrav.AddPatientTarget("family", "middle", "given", "0", "NO", "00000000000", "XXX", "8116", (DateTime.Parse("1990-05-01")), "1")
                        End If
                        BehandlerKrav.StepOut()
                        ' Regningtype 5 maps to "K" and 4 to "Y", and any other type leaves the
                        ' code Nothing. A valid PasFrikortDato then overrides either value with
                        ' "F".
                        If i_tkassen.Fields("Regningtype").Value = 5 Then
                            OpusIsModuleOppgjorKode = "K"
                        ElseIf i_tkassen.Fields("Regningtype").Value = 4 Then
                            OpusIsModuleOppgjorKode = "Y"
                        End If
                        If IsDate(i_tkassen.Fields("PasFrikortDato").Value) Then
                            OpusIsModuleOppgjorKode = "F"
                        End If

                        ' Refund codes 4 and 5 on an orthodontic patient set the module name "S"
                        ' with its fixed text. The same pair is set again below when the
                        ' requisition itself supplies code 4 or 5.
                        If bOrto = True AndAlso (mRefOrto = 4 Or mRefOrto = 5) Then
                            OpusIsModuleName = "S"
                            OpusISModuleTiltakTekst = "Søskenmoderasjon"
                        End If

                        ' The treatment-form code is trimmed and its text is looked up through
                        ' GetBehFormTekstFraKode. Both values stay Nothing when BehForm is NULL.
                        If Not IsDBNull(i_tkassen.Fields("BehForm").Value) Then
                            OpusISModuleTiltakKode = Trim(BStr(i_tkassen.Fields("BehForm").Value))
                            OpusISModuleTiltakRefusjon = GetBehFormTekstFraKode(OpusISModuleTiltakKode)
                        End If

                        'Rekvisisjon + diagnoser/flater/tannytelser
                        rs = New ADODB.Recordset
                        ' Second read of the same join, this time for the claim-level fields that
                        ' drive the per-line amounts.
                        sSql = "SELECT TKassen.*, Journal.BID, Journal.RID, Journal.Dato FROM TKassen LEFT JOIN " _
                        & "Journal ON TKassen.ID = Journal.TVRID WHERE Journal.ID = " & jrID
                        rs.Open(sSql, Con, adOpenForwardOnly, adLockReadOnly)
                        Dim strSendtDato, strDiagnoseKode, strKapittel As String
                        Dim blUseDaForDetail As Boolean, strHPR As String
                        Dim sDelOppgjorNr As String
                        Dim bIsRettighetsbekreftelse, bIsNyPasient, blFrikort, blDirekOppgjor As Boolean
                        Dim strFrikortTrygdeKontor, strForrigetannlege As String

                        Dim OpusIsModuleForlengetkonsultasjonsid As Integer

                        If Not rs.EOF Then
                            iRekvId = BNum(rs.Fields("ID").Value)
                            strSendtDato = VB.Format$(BStr(rs.Fields("Dato").Value), "Short Date")
                            strDiagnoseKode = BStr(rs.Fields("PasDiagnose").Value)
                            strKapittel = BStr(rs.Fields("PasICD10").Value)
                            bIsNyPasient = CBool(rs.Fields("NyPasient").Value)
                            strForrigetannlege = BStr(rs.Fields("PasForrigeTannlege").Value)
                            ' Any non-empty PasFrikortDato counts as frikort here. The
                            ' oppgjør-code check above instead requires a value that IsDate
                            ' accepts.
                            If BStr(rs.Fields("PasFrikortDato").Value) <> "" Then _
                            blFrikort = True
                            strFrikortTrygdeKontor = BStr(rs.Fields("PasFrikortTrygdekontor").Value)
                            ' The DirekteOppgjor flag decides throughout the loop whether FKHon
                            ' (True) or FKHon1 (False) is used as the base amount.
                            bIsRettighetsbekreftelse = CBool(rs.Fields("DirekteOppgjor").Value)

                            mNr = NoRefTypeLangTekst09(BNum(rs.Fields("Regningtype").Value))

                            blUseDaForDetail = CBool(rs.Fields("Rettighet").Value)
                            ' Claim type for the whole requisition. It is saved in OpusNRefOppgj
                            ' before the loop because individual rows may switch OpusNRef to
                            ' TUFKjort.
                            OpusNRef = BNum(rs.Fields("Regningtype").Value)
                            ' RefusjonOrto is reused as a sub-type. Values 4 and 5 feed the
                            ' orthodontic module name, and 100 selects the BittF branches that
                            ' treat FKHon/FKHon1 like Bitt.
                            OpusIsModuleForlengetkonsultasjonsid = BNum(rs.Fields("RefusjonOrto").Value)
                            ' Only Bitt claims keep orthodontic state. A patient with no orto flag
                            ' picks it up from a positive RefusjonOrto. An orto patient takes the
                            ' requisition's value whenever that value is 4 or 5. Every other claim
                            ' type clears bOrto and mRefOrto.
                            If OpusNRef = OpusNRefType15.Bitt Then
                                If bOrto = False And OpusIsModuleForlengetkonsultasjonsid > 0 Then
                                    bOrto = True
                                    mRefOrto = OpusIsModuleForlengetkonsultasjonsid
                                    If mRefOrto = 4 Or mRefOrto = 5 Then
                                        OpusIsModuleName = "S"
                                        OpusISModuleTiltakTekst = "Søskenmoderasjon"
                                    End If
                                End If
                                If bOrto = True Then
                                    If (mRefOrto <> 4 Or mRefOrto <> 5) And (OpusIsModuleForlengetkonsultasjonsid = 4 Or OpusIsModuleForlengetkonsultasjonsid = 5) Then
                                        mRefOrto = OpusIsModuleForlengetkonsultasjonsid
                                        If mRefOrto = 4 Or mRefOrto = 5 Then
                                            OpusIsModuleName = "S"
                                            OpusISModuleTiltakTekst = "Søskenmoderasjon"
                                        End If
                                    End If
                                End If
                            Else
                                bOrto = False
                                mRefOrto = 0
                            End If

                            If OpusNRef = OpusNRefType15.Bitt Then
                                ' Bitt claims append the refund percentage from SettRefProsent to
                                ' the type text, giving the form "<type text> - <percent>%".
                                mNr = mNr & " - " & SettRefProsent(BNum(rs.Fields("RefusjonOrto").Value)) & "%"
                            End If

                            blDirekOppgjor = CBool(rs.Fields("DirekteGiro").Value)
                            strHPR = BStr(rs.Fields("HPR").Value)
                            ' DelOppgjorNr is copied only when positive; otherwise sDelOppgjorNr
                            ' stays Nothing.
                            If BNum(rs.Fields("DelOppgjorNr").Value) > 0 Then
                                sDelOppgjorNr = BStr(rs.Fields("DelOppgjorNr").Value)
                            End If
                        End If

                        'Skriv flateposter
                        sSql = "SELECT * FROM Journal WHERE Journal.TVRID = " & iRekvId _
                        & " AND Kode NOT IN (32000,32001,22400)"
                        rs.Close()
                        rs = New ADODB.Recordset
                        ' Journal lines of the requisition, excluding codes 32000, 32001 and
                        ' 22400. Each remaining row becomes one entry in m_Region.
                        rs.Open(sSql, Con, adOpenForwardOnly, adLockReadOnly)
                        ' ii is never assigned before the loop, so it starts at 0 and counts rows.
                        ' It is the line index stored in slot 0 and used for iEgenandel, and it is
                        ' reused as the loop variable when lines are replayed.
                        Dim ii, j As Long
                        Dim dirHon As Decimal
                        Dim Ordnr As String
                        Dim HonT As Decimal
                        HonT = 0
                        Dim egenandel As Decimal
                        egenandel = 0
                        ' Slot layout per row: 0 line index, 1 date, 4 tariff code, 5 fee summed
                        ' into HonT, 6 amount summed into dirHon, 7 patient share summed into
                        ' egenandel, 8 quantity, and 11 the Refusjon value, which is set only for
                        ' code 501 lines.
                        Dim sKonsultasjon(11), RefText(2) As String
                        Dim OpusNRefOppgj As OpusNRefType15 = OpusNRef
                        While Not rs.EOF

                            ' A new array is needed for every row because m_Region stores array
                            ' references; refilling one shared array would make every stored row
                            ' equal to the last one.
                            sKonsultasjon = New String(11) {}

                            ' A row with Refusjon of 75 or more is handled as TUFKjort; the next
                            ' row and all totals after the loop use the claim's type again.
                            If BNum(rs.Fields("Refusjon").Value) >= 75 Then
                                ' The excess over 75 is kept as iKode, so Refusjon 80 gives iKode
                                ' 5 while the row is priced as TUFKjort.
                                iKode = BNum(rs.Fields("Refusjon").Value - 75)
                                OpusNRef = OpusNRefType15.TUFKjort
                            Else
                                OpusNRef = OpusNRefOppgj
                            End If

                            '0
                            sKonsultasjon(0) = ii

                            '1
                            If Not IsDBNull(rs.Fields("BehDato").Value) Then
                                sKonsultasjon(1) = VB.Format$(BStr(rs.Fields("BehDato").Value), "Short Date")
                            Else
                                sKonsultasjon(1) = VB.Format$(BStr(rs.Fields("Dato").Value), "Short Date")
                            End If

                            ' A positive tooth number takes precedence over a jaw value. Flater
                            ' returns one array per surface, and only entries whose first element
                            ' is positive are copied, each tagged with its position j. For a jaw,
                            ' only Region entries flagged "J" are copied, with position 0.
                            If BNum(rs.Fields("Tann").Value) > 0 Then
                                m_FlateArray = Flater(rs.Fields("Tann").Value, rs.Fields("FL1").Value, _
                                rs.Fields("FL2").Value, rs.Fields("FL3").Value, rs.Fields("FL4").Value, _
                                rs.Fields("FL5").Value, 0, 0)

                                For j = 0 To m_FlateArray.Count - 1
                                    Dim lstSplitline As String() = (CType(m_FlateArray(CInt(j)), String()))
                                    If BNum(lstSplitline(0)) > 0 Then
                                        Dim strsplitLine As String() = New String(3) {}
                                        strsplitLine(0) = j
                                        strsplitLine(1) = lstSplitline(0)
                                        strsplitLine(2) = lstSplitline(1)
                                        strsplitLine(3) = lstSplitline(2)
                                        m_TannytelseList.Add(strsplitLine)
                                    End If
                                Next

                            ElseIf Not IsDBNull(rs.Fields("Jaw").Value) AndAlso IsNumeric(rs.Fields("Jaw").Value) Then
                                m_FlateArray = Region(CInt(rs.Fields("Jaw").Value))
                                For j = 0 To m_FlateArray.Count - 1
                                    Dim lstSplitline As String() = (CType(m_FlateArray(CInt(j)), String()))
                                    If lstSplitline(2) = "J" Then
                                        Dim strsplitLine As String() = New String(3) {}
                                        strsplitLine(0) = 0
                                        strsplitLine(1) = lstSplitline(0)
                                        strsplitLine(2) = lstSplitline(1)
                                        strsplitLine(3) = lstSplitline(2)
                                        m_TannytelseList.Add(strsplitLine)
                                    End If
                                Next
                            End If

                            '4
                            sKonsultasjon(4) = BStr(rs.Fields("TakstIDRef").Value)

                            ' The quantity is taken from CodeX only when RateUsesNoOf accepts the
                            ' code and CodeX exceeds 1. Otherwise it is 1, and later amounts
                            ' multiply by it and tariff lines divide by it.
                            If RateUsesNoOf(BNum(rs.Fields("Kode").Value)) And BNum(rs.Fields("CodeX").Value) > 1 Then
                                sKonsultasjon(8) = rs.Fields("CodeX").Value
                            Else
                                sKonsultasjon(8) = 1
                            End If

                            ' Bitt, and BittF with sub-type 100, take slot 5 from FKHon or FKHon1
                            ' and leave slots 6 and 7 for the balancing step after this If. Other
                            ' BittF lines start from FKHon2 and fill slot 6 here.
                            If OpusNRef = OpusNRefType15.Bitt Then

                                If bIsRettighetsbekreftelse Then
                                    sKonsultasjon(5) = BNum(rs.Fields("FKHon").Value)
                                Else
                                    sKonsultasjon(5) = BNum(rs.Fields("FKHon1").Value)
                                End If
                            ElseIf OpusNRef = OpusNRefType15.BittF And OpusIsModuleForlengetkonsultasjonsid = 100 Then

                                If bIsRettighetsbekreftelse Then

                                    sKonsultasjon(5) = BNum(rs.Fields("FKHon").Value)
                                Else

                                    sKonsultasjon(5) = BNum(rs.Fields("FKHon1").Value)
                                End If
                            ElseIf OpusNRef = OpusNRefType15.BittF And OpusIsModuleForlengetkonsultasjonsid <> 100 Then
                                sKonsultasjon(5) = BNum(rs.Fields("FKHon2").Value)

                                If bIsRettighetsbekreftelse Then

                                    'Hvis oppgjøret var utev Frikort
                                    If blFrikort Then

                                        'Oppgjøret var utev Frikort
                                        If BNum(sKonsultasjon(5)) < BNum(rs.Fields("RefHon").Value) Then

                                            If rs.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then

                                                sKonsultasjon(6) = BNum(rs.Fields("FKHon").Value)
                                            Else

                                                sKonsultasjon(6) = BNum(rs.Fields("FKHon").Value)
                                            End If
                                        Else

                                            'Oppgjøret var utev Frikort og FKHON var høyere enn RefHON
                                            If rs.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then

                                                sKonsultasjon(6) = BNum(rs.Fields("RefHon").Value) * BNum(sKonsultasjon(8)) / 2
                                            Else

                                                sKonsultasjon(6) = BNum(rs.Fields("RefHon").Value) * BNum(sKonsultasjon(8))
                                            End If


                                        End If

                                    Else
                                        'Oppgjøret var ikke utev Frikort
                                        sKonsultasjon(6) = BNum(rs.Fields("FKHon").Value)

                                    End If

                                Else
                                    'Oppgjøret var ikke en Rettighetsbekreftelse

                                    sKonsultasjon(6) = BNum(rs.Fields("FKHon1").Value)

                                End If

                            Else

                                ' Bitt and BittF are already handled by the branches above, so in
                                ' practice this group serves the other listed types. Slot 5 is
                                ' FKHon2, and for Ref50 slot 7 is first set to the rounding
                                ' remainder: FKHon2 512.4 gives 512.4 − 512 = 0.4.
                                Select Case OpusNRef
                                    Case OpusNRefType15.Bitt, OpusNRefType15.BittF, OpusNRefType15.PerioB, OpusNRefType15.Attrisjon, _
                                        OpusNRefType15.Hypo, OpusNRefType15.Allergi, _
                                        OpusNRefType15.TannskadeA, OpusNRefType15.RøntgenLege

                                        If rs.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
                                            sKonsultasjon(7) = BNum(rs.Fields("FKHon2").Value) - BNum(decimal.Round(BNum(rs.Fields("FKHon2").Value)))
                                            sKonsultasjon(5) = BNum(rs.Fields("FKHon2").Value)
                                        Else
                                            sKonsultasjon(5) = BNum(rs.Fields("FKHon2").Value)
                                        End If

                                        ' Slot 6 depends on the DirekteOppgjor flag, frikort,
                                        ' whether the fee is below RefHon, and Ref50. Ref50
                                        ' results are passed through decimal.Round, which uses
                                        ' banker's rounding, so 250.5 becomes 250.
                                        If bIsRettighetsbekreftelse Then

                                            'Hvis oppgjøret var utev Frikort
                                            If blFrikort Then
                                                If BNum(sKonsultasjon(5)) < BNum(rs.Fields("RefHon").Value) Then

                                                    If rs.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then

                                                        sKonsultasjon(6) = decimal.Round(BNum(rs.Fields("FKHon").Value) * BNum(sKonsultasjon(8)))
                                                    Else

                                                        sKonsultasjon(6) = BNum(rs.Fields("FKHon").Value) * BNum(sKonsultasjon(8))
                                                    End If

                                                Else

                                                    If rs.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
                                                        sKonsultasjon(6) = decimal.Round(BNum(rs.Fields("FKHon2").Value) * BNum(sKonsultasjon(8)))
                                                    Else

                                                        sKonsultasjon(6) = BNum(rs.Fields("FKHon2").Value) * BNum(sKonsultasjon(8))
                                                    End If


                                                End If
                                            Else
                                                'Oppgjøret var ikke utev Frikort
                                                If BNum(sKonsultasjon(5)) < BNum(rs.Fields("RefHon").Value) Then
                                                    If rs.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
                                                        sKonsultasjon(6) = decimal.Round(BNum(rs.Fields("RefHon").Value) * BNum(sKonsultasjon(8)) / 2)
                                                    Else
                                                        sKonsultasjon(6) = BNum(rs.Fields("FKHon").Value)
                                                    End If

                                                Else

                                                    If rs.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
                                                        sKonsultasjon(6) = decimal.Round(BNum(rs.Fields("RefHon").Value) * BNum(sKonsultasjon(8)) / 2)
                                                    Else
                                                        sKonsultasjon(6) = BNum(rs.Fields("RefHon").Value) * BNum(sKonsultasjon(8))
                                                    End If

                                                End If

                                            End If
                                        Else

                                            If rs.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
                                                sKonsultasjon(6) = decimal.Round(BNum(rs.Fields("RefHon").Value) * BNum(sKonsultasjon(8)) / 2)
                                            Else

                                                If BNum(sKonsultasjon(5)) < BNum(rs.Fields("RefHon").Value) Then
                                                    sKonsultasjon(6) = BNum(rs.Fields("FKHon1").Value)

                                                Else
                                                    sKonsultasjon(6) = BNum(rs.Fields("RefHon").Value) * BNum(sKonsultasjon(8))
                                                End If

                                            End If
                                        End If

                                    Case OpusNRefType15.TUFKjort
                                        ' A TUFKjort row past index 30 grows both per-line arrays
                                        ' to ii while keeping their earlier values, so a 32nd line
                                        ' (ii = 31) resizes them to 32 elements.
                                        If ii > UBound(iEgenandel) Then ReDim Preserve iEgenandel(ii), iDirekteOppgjør(ii)
                                        ' TUFKjort rows carry the full base amount in slot 5 and
                                        ' nothing in slot 6, so they add to HonT but not to
                                        ' dirHon.
                                        If bIsRettighetsbekreftelse Then
                                            iEgenandel(ii) = BNum(rs.Fields("FKHon").Value)
                                            sKonsultasjon(5) = BNum(rs.Fields("FKHon").Value)
                                        Else
                                            iEgenandel(ii) = BNum(rs.Fields("FKHon1").Value)
                                            sKonsultasjon(5) = BNum(rs.Fields("FKHon1").Value)
                                        End If
                                        iDirekteOppgjør(ii) = 0
                                        sKonsultasjon(6) = 0
                                        Exit Select

                                    Case Else
                                        ' Types not listed above round FKHon2 to a whole amount
                                        ' for the fee. Slot 6 is taken from FKHon or FKHon1
                                        ' according to the DirekteOppgjor flag.
                                        sKonsultasjon(5) = decimal.Round(BNum(rs.Fields("FKHon2").Value))
                                        If bIsRettighetsbekreftelse Then
                                            sKonsultasjon(6) = BNum(rs.Fields("FKHon").Value)
                                        Else
                                            sKonsultasjon(6) = BNum(rs.Fields("FKHon1").Value)
                                        End If

                                End Select

                            End If

                            ' Balances each line: patient share = fee − settlement. Fee 1000 and
                            ' settlement 800 give 200. Fee 600 against 800 caps the settlement at
                            ' 600 with share 0. Two negative amounts, −1000 and −800, give −200.
                            ' Ref50 rounds both values before subtracting: 1000.6 and 500.3 become
                            ' 1001 − 500 = 501.
                            If BNum(sKonsultasjon(5)) < 0 And BNum(sKonsultasjon(6)) < 0 Then
                                sKonsultasjon(7) = BNum(sKonsultasjon(5)) - BNum(sKonsultasjon(6))
                            ElseIf BNum(sKonsultasjon(5)) < BNum(sKonsultasjon(6)) Then
                                sKonsultasjon(6) = BNum(sKonsultasjon(5))
                                sKonsultasjon(7) = 0
                            Else
                                If rs.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
                                    sKonsultasjon(7) = decimal.Subtract(decimal.Round(BNum(sKonsultasjon(5))), decimal.Round(BNum(sKonsultasjon(6))))
                                Else
                                    sKonsultasjon(7) = BNum(sKonsultasjon(5)) - BNum(sKonsultasjon(6))
                                End If
                            End If

                            ' Tariff codes 423 and 504 override the balanced values. Where not
                            ' frikort, or not a frikort type, the fee slot is cleared and FKHon2
                            ' is split 80/20 between settlement and patient share; FKHon2 500
                            ' gives 400 and 100. PerioB always has its share set to 0.
                            If sKonsultasjon(4) = "423" Or sKonsultasjon(4) = "504" Then
                                If IsRefTakst16(OpusNRef) Then

                                    If IsFrikortRef15(OpusNRef, "") = True Then
                                        If blFrikort = True Then
                                            sKonsultasjon(5) = 0
                                            If bIsRettighetsbekreftelse Then
                                                If OpusNRef = OpusNRefType15.PerioB Then
                                                    sKonsultasjon(7) = 0
                                                Else
                                                    sKonsultasjon(7) = BNum(rs.Fields("FKHon2").Value) - BNum(decimal.Round(BNum(rs.Fields("FKHon2").Value)))
                                                End If
                                                ' In the frikort case with the DirekteOppgjor flag
                                                ' set, slot 5 is restored to FKHon2 after being
                                                ' zeroed, and slot 6 keeps the value computed above.
                                                sKonsultasjon(5) = BNum(rs.Fields("FKHon2").Value)
                                            Else
                                                sKonsultasjon(6) = BNum(rs.Fields("FKHon2").Value) / 100 * 80
                                                If OpusNRef = OpusNRefType15.PerioB Then
                                                    sKonsultasjon(7) = 0
                                                Else
                                                    sKonsultasjon(7) = BNum(rs.Fields("FKHon2").Value) / 100 * 20
                                                End If
                                            End If
                                        Else
                                            sKonsultasjon(5) = 0
                                            sKonsultasjon(6) = BNum(rs.Fields("FKHon2").Value) / 100 * 80
                                            If OpusNRef = OpusNRefType15.PerioB Then
                                                sKonsultasjon(7) = 0
                                            Else
                                                sKonsultasjon(7) = BNum(rs.Fields("FKHon2").Value) / 100 * 20
                                            End If
                                        End If
                                    Else
                                        sKonsultasjon(5) = 0
                                        sKonsultasjon(6) = BNum(rs.Fields("FKHon2").Value) / 100 * 80
                                        If OpusNRef = OpusNRefType15.PerioB Then
                                            sKonsultasjon(7) = 0
                                        Else
                                            sKonsultasjon(7) = BNum(rs.Fields("FKHon2").Value) / 100 * 20
                                        End If
                                    End If

                                Else

                                    ' Types for which IsRefTakst16 is False use this branch. With
                                    ' frikort, slot 5 becomes FKHon2 and the share is its rounding
                                    ' remainder. Without frikort, slots 6 and 7 are set to empty
                                    ' strings, which count as nothing in the totals below.
                                    If IsFrikortRef15(OpusNRef, "") Then
                                        If blFrikort = True Then
                                            If OpusNRef = OpusNRefType15.PerioB Then
                                                sKonsultasjon(7) = 0
                                            Else
                                                sKonsultasjon(7) = BNum(rs.Fields("FKHon2").Value) - BNum(decimal.Round(BNum(rs.Fields("FKHon2").Value)))
                                            End If
                                            sKonsultasjon(5) = BNum(rs.Fields("FKHon2").Value)

                                        Else
                                            sKonsultasjon(5) = BNum(rs.Fields("FKHon").Value)
                                            sKonsultasjon(6) = ""
                                            sKonsultasjon(7) = ""
                                        End If
                                    Else
                                        ' Both inner branches give the same result for
                                        ' TUF/TUFKjort and other types: slot 5 from FKHon or
                                        ' FKHon1, slot 6 zero and slot 7 zero.
                                        If bIsRettighetsbekreftelse Then
                                            If OpusNRef = OpusNRefType15.TUF Or OpusNRef = OpusNRefType15.TUFKjort Then
                                                sKonsultasjon(6) = 0
                                                sKonsultasjon(5) = BNum(rs.Fields("FKHon").Value)
                                            Else
                                                sKonsultasjon(5) = BNum(rs.Fields("FKHon").Value)
                                                sKonsultasjon(6) = 0
                                            End If
                                        Else
                                            If OpusNRef = OpusNRefType15.TUF Or OpusNRef = OpusNRefType15.TUFKjort Then
                                                sKonsultasjon(6) = 0
                                                sKonsultasjon(5) = BNum(rs.Fields("FKHon1").Value)
                                            Else
                                                sKonsultasjon(5) = BNum(rs.Fields("FKHon1").Value)
                                                sKonsultasjon(6) = 0
                                            End If
                                        End If
                                        sKonsultasjon(7) = 0
                                    End If

                                End If
                            End If


                            ' Type-specific adjustments after the general pricing. Narcosis types
                            ' restore slot 6 to FKHon for the listed codes. Perio types clear the
                            ' patient share for some codes. SAMK clears the share for codes
                            ' 705–707. LosBEH makes no change.
                            Select Case OpusNRef

                                Case OpusNRefType15.NarkoseA, OpusNRefType15.NarkoseK

                                    Select Case sKonsultasjon(4)

                                        Case "201", "202", "203", "204", "210", "211", "212", "301", "302", "303", "304", "306"

                                            sKonsultasjon(6) = BNum(rs.Fields("FKHon").Value)

                                    End Select

                                Case OpusNRefType15.PerioB, OpusNRefType15.PerioA

                                    ' Code 423 keeps its share from the earlier override. For
                                    ' 705–707 only PerioA clears the share, and for all other
                                    ' codes only PerioB does.
                                    Select Case sKonsultasjon(4)

                                        Case "423"
                                        Case "705", "706", "707"
                                            If OpusNRef = OpusNRefType15.PerioA Then
                                                sKonsultasjon(7) = 0
                                            End If
                                        Case Else
                                            If Not OpusNRef = OpusNRefType15.PerioA Then
                                                sKonsultasjon(7) = 0
                                            End If
                                    End Select

                                    ' Code 501 with Refusjon 10 stores 10 in slot 11. This lets
                                    ' the replay loop emit the line even when slot 6 is 0: with
                                    ' frikort slot 5 holds FKHon2, otherwise all amounts are zero.
                                    If sKonsultasjon(4) = "501" And rs.Fields("Refusjon").Value = 10 Then

                                        If blFrikort = True Then

                                            sKonsultasjon(5) = BNum(rs.Fields("FKHon2").Value)
                                            sKonsultasjon(7) = 0
                                            sKonsultasjon(11) = rs.Fields("Refusjon").Value

                                        Else

                                            sKonsultasjon(5) = 0
                                            sKonsultasjon(6) = 0
                                            sKonsultasjon(7) = 0
                                            sKonsultasjon(11) = rs.Fields("Refusjon").Value
                                        End If

                                    End If

                                Case OpusNRefType15.SAMK

                                    Select Case sKonsultasjon(4)
                                        Case "705", "706", "707"
                                            sKonsultasjon(7) = 0
                                    End Select

                                Case OpusNRefType15.LosBEH

                            End Select

                            ' Totals are taken after all overrides. BNum is applied to each slot,
                            ' including the slots that may hold an empty string.
                            dirHon = dirHon + BNum(sKonsultasjon(6))
                            egenandel = egenandel + BNum(sKonsultasjon(7))
                            HonT = HonT + BNum(sKonsultasjon(5))

                            'Beregne sum godkjent
                            If IsRefTakst16(OpusNRef) Then
                                If blFrikort Then

                                    sumGodkjent = sumGodkjent + BNum(sKonsultasjon(5))
                                Else

                                    If OpusNRef = OpusNRefType15.BittF And OpusIsModuleForlengetkonsultasjonsid = 100 Then
                                        sumGodkjent = sumGodkjent + BNum(sKonsultasjon(5))
                                    ElseIf OpusNRef = OpusNRefType15.BittF And OpusIsModuleForlengetkonsultasjonsid <> 100 Then
                                        sumGodkjent = sumGodkjent + BNum(sKonsultasjon(6))
                                    Else
                                        sumGodkjent = sumGodkjent + BNum(sKonsultasjon(6))
                                    End If
                                End If
                            Else
                                sumGodkjent = sumGodkjent + BNum(sKonsultasjon(5))

                            End If

                            If blFrikort Then
                                If OpusNRef = OpusNRefType15.BittF Then
                                Else
                                    sumGodkjent = sumGodkjent + BNum(sKonsultasjon(7))
                                End If
                            End If

                            'End Beregne sum godkjent
                            m_Region.Add(sKonsultasjon)
                            ii = ii + 1
                            rs.MoveNext()
                        End While

                        rs.Close()
                        rs = Nothing
                        ' The last row may have switched OpusNRef to TUFKjort, so the
                        ' requisition's own type is restored before the totals are adjusted.
                        OpusNRef = OpusNRefOppgj

                        ' The patient share sent with the treatment target is cleared for types
                        ' with IsRefTakst16 False, for PerioB, for types 19 through 22, for
                        ' RøntgenLege and for BittF.
                        If IsRefTakst16(OpusNRef) = False Then
                            If OpusNRef = OpusNRefType15.PerioB Then
                                egenandel = 0
                            Else
                                egenandel = 0
                            End If
                        End If

                        ' And binds tighter than Or in VB, so this reads as PerioB, or a type
                        ' greater than 18 and less than 23, or RøntgenLege.
                        If OpusNRef = OpusNRefType15.PerioB Or OpusNRef > 18 And OpusNRef < 23 Or OpusNRef = OpusNRefType15.RøntgenLege Then
                            If OpusNRef = OpusNRefType15.PerioB Then
                                egenandel = 0
                            Else
                                egenandel = 0
                            End If

                        End If

                        If OpusNRef = OpusNRefType15.BittF Then
                            egenandel = 0
                        End If

                        Dim totalbeløp As String
                        ' With frikort, the patient share is folded into the total and then
                        ' cleared, so AddBehandlingTarget receives 0 for it.
                        If blFrikort Then
                            totalbeløp = dirHon + egenandel
                            egenandel = 0
                        Else
                            totalbeløp = dirHon
                        End If

                        Ordnr = iRekvId

                        If OpusNRef = OpusNRefType15.PerioB Then
                            egenandel = 0
                        End If

                        ' The treatment target carries the oppgjør code, the sickness-list item
                        ' and HPR from the requisition, the orthodontic module fields, the final
                        ' patient share and the approved sum, each with currency "NOK".
                        BehandlerKrav.AddBehandlingTarget(OpusIsModuleOppgjorKode, "1",
                                                          Trim(BStr(i_tkassen.Fields("Sykdomslistepunkt").Value)),
                                                          Nothing, Nothing, Nothing, Nothing, Trim(BStr(i_tkassen.Fields("HPR").Value)),
                                                          OpusIsModuleName, OpusISModuleTiltakTekst, OpusISModuleTiltakKode,
                                                          OpusISModuleTiltakRefusjon, egenandel, "NOK", sumGodkjent, "NOK")

                        ' A diagnosis that AddDiagnose rejects is reported to the user with the
                        ' requisition ID and patient details. Processing continues and the message
                        ' is built without the diagnosis.
                        If (BStr(i_tkassen.Fields("PasICD10").Value)) <> "" Then
                            Try
                                BehandlerKrav.AddDiagnose(BStr(i_tkassen.Fields("PasICD10").Value), "7110")
                            Catch ex As Exception
                                UserMessage.ShowError("Oppgjør " & i_tkassen.Fields("ID").Value & ", pas. " & If(i_patient.EOF, "", i_patient.Fields("CustomerNo").Value & " " & i_patient.Fields("Displayedname").Value) & vbCrLf & _
                                                      "Feil i diagnose - vanligste feil er at kapittel er valgt som diagnose." & _
                                                      "Diagnose blir ikke skrevet til xml." & vbCrLf & _
                                                      ex.Message)
                                HasError = False
                            End Try

                        End If

                        ' Replays the collected rows in query order as tariff lines. A line is
                        ' emitted when its settlement is non-zero or it is the 501/10 case, and
                        ' then frikort sends the fee while other bills send the settlement.
                        ' Otherwise a line is emitted only when its fee is non-zero.
                        For ii = 0 To m_Region.Count - 1

                            Dim strLineSplit As String() = (CType(m_Region(CInt(ii)), String()))
                            If BNum(strLineSplit(6)) <> 0 Or (strLineSplit(4) = "501" And BNum(strLineSplit(11)) = 10) Then

                                ' With a quantity above 1 the amount is passed per unit, together
                                ' with the quantity: settlement 900 with quantity 3 becomes 300 ×
                                ' 3.
                                If BNum(strLineSplit(8)) > 1 Then
                                    'HÅNDTERE FLERKONSULTASJONER HER
                                    If blFrikort Then
                                        BehandlerKrav.AddTakst(strLineSplit(5) / strLineSplit(8), "NOK", strLineSplit(4), strLineSplit(8))

                                    Else
                                        BehandlerKrav.AddTakst(strLineSplit(6) / strLineSplit(8), "NOK", strLineSplit(4), strLineSplit(8))
                                    End If
                                Else
                                    If blFrikort Then
                                        BehandlerKrav.AddTakst(strLineSplit(5), "NOK", strLineSplit(4), strLineSplit(8))
                                    Else
                                        BehandlerKrav.AddTakst(strLineSplit(6), "NOK", strLineSplit(4), strLineSplit(8))
                                    End If
                                End If

                            ElseIf BNum(strLineSplit(5)) <> 0 Then

                                If BNum(strLineSplit(8)) > 1 Then
                                    BehandlerKrav.AddTakst(strLineSplit(5) / strLineSplit(8), "NOK", strLineSplit(4), strLineSplit(8))
                                Else
                                    BehandlerKrav.AddTakst(strLineSplit(5), "NOK", strLineSplit(4), strLineSplit(8))
                                End If

                            End If

                            Dim detaljTotal As Double = BNum(egenandel)
                        Next

                        ' When no line had a tooth or a jaw value, IS2016 messages get the entries
                        ' of Region(0) flagged "J"; other insurance systems get nothing here.
                        If m_TannytelseList.Count = 0 Then
                            Select Case InsuranceSystem
                                Case OpusNInsuranceSystem.IS2016
                                    'lies inn flater
                                    m_FlateArray = Region(0)
                                    For j = 0 To m_FlateArray.Count - 1
                                        Dim lstSplitline As String() = (CType(m_FlateArray(CInt(j)), String()))
                                        If lstSplitline(2) = "J" Then
                                            Dim strsplitLine As String() = New String(3) {}
                                            strsplitLine(0) = 0
                                            strsplitLine(1) = lstSplitline(0)
                                            strsplitLine(2) = lstSplitline(1)
                                            strsplitLine(3) = lstSplitline(2)
                                            m_TannytelseList.Add(strsplitLine)
                                        End If
                                    Next
                            End Select
                        End If

                        For j = 0 To m_TannytelseList.Count - 1
                            Select Case InsuranceSystem
                                Case OpusNInsuranceSystem.IS2016
                                    Dim strTannVerdi As String = (CType(m_TannytelseList(CInt(j)), String()))(1)
                                    Dim strJA As String = (CType(m_TannytelseList(CInt(j)), String()))(3)
                                    Dim strFlate As String = (CType(m_TannytelseList(CInt(j)), String()))(2)

                                    ' For IS2016, a positive tooth not flagged "J" is sent as the
                                    ' tooth number joined with its surface, plus the flag. Jaw
                                    ' entries are sent as value and surface separately. Other
                                    ' systems send only positive teeth, in the joined form.
                                    If BNum(strTannVerdi) > 0 And strJA <> "J" Then
                                        BehandlerKrav.AddTann(strTannVerdi & strFlate, strJA)
                                    Else
                                        BehandlerKrav.AddTann(strTannVerdi, strFlate)
                                    End If
                                Case Else
                                    Dim strTannVerdi As String = (CType(m_TannytelseList(CInt(j)), String()))(1)
                                    Dim strFlate As String = (CType(m_TannytelseList(CInt(j)), String()))(2)
                                    If BNum(strTannVerdi) > 0 Then
                                        BehandlerKrav.AddTann(strTannVerdi & strFlate, (CType(m_TannytelseList(CInt(j)), String()))(3))
                                    End If
                            End Select
                        Next

                        ' These two StepOut calls close the levels still open in the bill branch
                        ' after the treatment target, its diagnosis, tariff lines and teeth have
                        ' been added.
                        BehandlerKrav.StepOut()

                        BehandlerKrav.StepOut()
                    End If

                End If
            End If

        Catch ex As Exception
            ' The caller sees Nothing instead of a partly filled builder whenever any step above
            ' throws.
            BehandlerKrav = Nothing
        Finally
            ' Runs on every path, including the early credit return. rs may already be Nothing
            ' here because it is cleared after the journal loop.
            LukkRecordset(rs)
            LukkRecordset(i_patient)
            LukkRecordset(i_tkassen)
        End Try

        Return BehandlerKrav

    End Function

End Class
End Namespace
