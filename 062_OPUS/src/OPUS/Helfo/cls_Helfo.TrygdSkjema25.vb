' Builds one single-bill claim into the BehandlerKrav builder for the bill that journal row jrID
' points to. It reads the bill from TKassen, the patient from Patient and each treatment line from
' Journal. A credit adds only the bill reference and returns. Otherwise the builder gets the bill,
' the patient, a treatment target with its teeth or jaw regions, one tariff per line that carries
' an amount, and a sum claim, in that order, with StepOut calls between them. Each journal line
' first becomes a twelve-slot string array, and all rows are computed before any tariff is
' written. Any exception makes the function return Nothing.
Imports ADODB
Imports OpusGlobal
Imports System.Security.Cryptography.X509Certificates
Imports OPUS.Helfo.EDIFACTService
Imports OPUS.Helfo.SvarUt15Service
Imports OPUS.UI.General
Imports Rallavik.BusinessLogic
Imports OPUS.GalbemexLink
Imports System.ServiceModel
Imports System.ServiceModel.Security
Imports System.ServiceModel.Security.Tokens
Imports System.Security.Permissions
Imports System.Security.Cryptography.Pkcs

Namespace OPUS.Helfo
Partial Public Class cls_HELFO

    ''' <summary>
    ''' Returns the BehandlerKrav passed in after adding one bill to it, or Nothing when any step
    ''' throws. InsuranceSystem only changes how teeth and jaw regions are added, and _kredit
    ''' selects the path that sends the credit reference alone.
    ''' </summary>
    Public Function SkrivNoTrygdSkjema25(ByVal BehandlerKrav As BehandlerKravHandler, ByVal jrID As Integer, ByVal PrintRpt As Boolean, ByVal InsuranceSystem As OpusNInsuranceSystem, Optional ByVal bForce As Boolean = False, Optional _kredit As Boolean = False)
        Dim iCount As Integer, iCount2 As Integer, iCount3 As Integer, iCount4 As Integer
        Dim nRec As Long, iCodeX As Integer
        Dim sSQL As String, sTmp As String, sTmp1 As String
        Dim oRs As Recordset, dPatAmount As Decimal, dFull As Decimal
        Dim dRefAmount As Decimal, iGodtgRef As OpusNRefusion
        Dim nRefTot As Decimal
        Dim bDelRef As Boolean, bFull As Boolean, iRefusjon As OpusNRefusion
        Dim frm As Object, sUtenlands As String, sOrthoName As String
        Dim sHelpeTitle As String, sHelpeSats As String, iFrikort As OpusNRefType15
        Dim dDate As Date
        Dim sSex As String, bNyPasient As Boolean, sReferer As String
        ' amts and kms are filled only for TUFKjort lines, indexed by the row number iCount.
        Dim amts(30) As String, kms(30) As String, rfs(30) As String, ikkeRef(30) As String
        Dim bExtra As Boolean, bDirect As Boolean, sB As String
        Dim bFrikortAkt As Boolean, sProsa As String, bAkt As Boolean
        Dim sP As String, sMiddletxt As String, sTmp5 As String
        Dim nRefusion As Integer, strMiddlename As String
        Dim tmpFields As New ArrayList
        Dim tmpArrayBB As New ArrayList
        Dim tmpArrayTT As New ArrayList
        Dim sideID As String, personidentifikator As String
        Dim PatBirthdate As Date
        Dim PatSex As String
        Dim sqlStr As String
        Dim rs2 As Recordset
        Dim rs As Recordset = Nothing
        ' Refusion and nRefusja start from the patient's ortho settings and may be replaced from
        ' the bill's RefusjonOrto when the bill type is Bitt.
        Dim Refusion As Boolean = False
        ' TotRefusion collects the refund total sent as the second amount of the sum claim; its
        ' per-row rules are at the end of the line loop.
        Dim TotRefusion As Double = 0
        Dim nRefusja As OpusNRefusion = Nothing
        Dim nOrtoAr As Integer = Nothing
        Dim nFNR As String = Nothing
        Dim nHjemlWarn As String = Nothing
        Dim nSingle As String = Nothing
        Dim nBehForm1 As String = Nothing
        Dim nBehForm2 As String = Nothing
        Dim nBehDato As String = Nothing
        Dim nBehDatoMin As String = Nothing
        Dim nFPAT_DCount As Double = 0

        ReDim amts(30)
        ReDim kms(30)
        ReDim rfs(30)
        ReDim ikkeRef(30)
        sP = ""

        Try
            ' A jrID of zero or less skips all work, and the builder comes back unchanged.
            If jrID > 0 Then
                oRs = New Recordset
                ' Finds the TKassen bill row that the journal row points to through TVRID, and
                ' nBehDato takes that journal row's Dato via EDIDato. If no row matches, nRec
                ' stays 0 and every later query filters on 0.
                sSQL = "SELECT TKassen.*, Journal.BID, Journal.RID, Journal.Dato, Journal.BehDato FROM TKassen LEFT JOIN " & "Journal ON TKassen.ID = Journal.TVRID WHERE Journal.ID = " & jrID
                oRs.Open(sSQL, Con, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)
                If Not oRs.EOF Then
                    nRec = BNum(oRs.Fields("ID").Value)
                    nBehDato = EDIDato(oRs.Fields("Dato").Value)
                End If
                LukkRecordset(oRs)
                oRs = New Recordset
                ' nBehDatoMin becomes the earliest BehDato of all journal rows of the bill,
                ' falling back to nBehDato when every BehDato is null; it is the date given to the
                ' bill target.
                sSQL = "SELECT MIN(BehDato) AS Behdato FROM Journal WHERE (TVRID = " & nRec & ")"
                oRs.Open(sSQL, Con, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)
                If Not oRs.EOF Then
                    If Not IsDBNull(oRs.Fields("BehDato").Value) Then
                        nBehDatoMin = oRs.Fields("BehDato").Value
                    Else
                        nBehDatoMin = nBehDato
                    End If
                End If

                LukkRecordset(oRs)
                rs = New Recordset

                'Modified to fetch record from TKassen directly. Bugzilla #954 and if else code added to address the issue
                sSQL = "Select * From TKassen Where ID=" & nRec
                ' rs stays open until the Finally block because the treatment target near the end
                ' still reads PasICD10, Sykdomslistepunkt and HPR from it. An empty result skips
                ' the whole claim and returns the builder unchanged.
                rs.Open(sSQL, Con, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)

                If Not rs.EOF Then
                    If _kredit = True Then
                        ' Credit path: the bill target carries KredittGuid instead of RegningGuid,
                        ' and the function returns after one StepOut without patient, treatment or
                        ' tariffs.
                        BehandlerKrav.AddEnkeltregningTarget17(CheckGuid(rs.Fields(("KredittGuid")).Value), BBoolToStr(_kredit), CStr(rs.Fields(("ID")).Value),
                                                               nBehDatoMin, BStr(rs.Fields(("Merknad")).Value), True, False)
                        ' result keeps the builder reference so it can be returned after StepOut;
                        ' the Finally block still closes rs and oRs on this exit.
                        Dim result = BehandlerKrav
                        BehandlerKrav.StepOut()
                        Return result
                    Else

                        ' Normal path: the bill target with RegningGuid comes first, and the
                        ' patient, treatment and tariffs follow in that order.
                        BehandlerKrav.AddEnkeltregningTarget17(CheckGuid(rs.Fields(("RegningGuid")).Value), BBoolToStr(_kredit), CStr(rs.Fields(("ID")).Value),
                                                               nBehDatoMin, BStr(rs.Fields(("Merknad")).Value), True, False)
                        Dim rs4 As Recordset
                        rs4 = New Recordset
                        ' The patient is looked up by matching the bill's PID against
                        ' Patient.ActorID.
                        rs4.Open("Select * From Patient Where ActorID=" & rs.Fields("PID").Value, Con,
                                     CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
                        If Not rs4.EOF Then
                            ' A patient with OrthoRecord set brings its OrthoRefund value in as
                            ' nRefusja, which can trigger the Ref60/Ref90 sibling marker below.
                            If rs4.Fields("OrthoRecord").Value = True Then
                                Refusion = True
                                nRefusja = BNum(rs4.Fields("OrthoRefund").Value)
                            End If

                            PatSex = BNum(rs4.Fields("Sex").Value)
                            ' A sex value of 0 is sent as 9.
                            If PatSex = 0 Then PatSex = 9

                            ' A nonzero HasDNumber gives the kind DNR and an identifier built by
                            ' BuildDNumber from the birth date. Otherwise the kind is FNR and the
                            ' identifier is the birth date as ddMMyy followed by PersonalNo, so 1
                            ' May 1990 with a five-digit PersonalNo gives 010590 plus those five
                            ' digits. A PersonalNo of any other length keeps the kind but sends no
                            ' identifier, and a missing or invalid birth date sends neither.
                            If rs4.Fields("HasDNumber").Value <> 0 Then
                                If IsDate(rs4.Fields("BirthDate").Value) Then
                                    PatBirthdate = EDIDato(rs4.Fields("BirthDate").Value)
                                    If Len(BStr(rs4.Fields("PersonalNo").Value)) = 5 Then
                                        sideID = "DNR"
                                        personidentifikator = BuildDNumber(rs4.Fields("BirthDate").Value) & BStr(rs4.Fields("PersonalNo").Value)
                                    Else
                                        sideID = "DNR"
                                        personidentifikator = Nothing
                                    End If
                                Else
                                    PatBirthdate = Nothing
                                    sideID = Nothing
                                    personidentifikator = Nothing
                                End If
                            Else
                                If IsDate(rs4.Fields("BirthDate").Value) Then
                                    PatBirthdate = EDIDato(rs4.Fields("BirthDate").Value)
                                    If Len(BStr(rs4.Fields("PersonalNo").Value)) = 5 Then
                                        sideID = "FNR"
                                        personidentifikator = Format(rs4.Fields("BirthDate").Value, "ddMMyy") & BStr(rs4.Fields("PersonalNo").Value)
                                    Else
                                        sideID = "FNR"
                                        personidentifikator = Nothing
                                    End If
                                Else
                                    PatBirthdate = Nothing
                                    sideID = Nothing
                                    personidentifikator = Nothing
                                End If
                            End If

                            ' Names are trimmed through LTStrTrim, and the other arguments are
                            ' fixed literals passed as they stand.
                            BehandlerKrav.AddPatientTarget(LTStrTrim(rs4.Fields("LastName").Value), Nothing,
                                               LTStrTrim(rs4.Fields("FirstName").Value), PatSex, "NO", personidentifikator, sideID, "8116",
                                               PatBirthdate, "1", Nothing)

                        Else
                            ' Without a matching patient row, the patient target is still added
                            ' with fixed literal values, so the claim keeps the same sequence of
                            ' targets.
                            BehandlerKrav.AddPatientTarget("family", "middle", "given", "0", "NO", "00000000000", "XXX", "8116",
                                                           Date.Parse("1990-05-01"), "1", Nothing)
                        End If
                        LukkRecordset(rs4)

                        ' This StepOut follows the patient target; the treatment target and its
                        ' teeth and tariffs are added after it.
                        BehandlerKrav.StepOut()

                        ' nSingle is chosen from the bill type: 5 gives K and 4 gives Y. A valid
                        ' PasFrikortDato overrides both with F, and other bill types leave it
                        ' Nothing. It is passed to the treatment target.
                        If rs.Fields("Regningtype").Value = 5 Then
                            nSingle = "K" 'frikort
                            nFNR = Nothing
                        ElseIf rs.Fields("Regningtype").Value = 4 Then
                            nSingle = "Y"
                            nFNR = Nothing
                        End If
                        If IsDate(rs.Fields("PasFrikortDato").Value) Then
                            nSingle = "F"
                            nFNR = Nothing
                        End If

                        ' Ref60 or Ref90 from the patient record sets the S marker and the
                        ' Søskenmoderasjon name passed to the treatment target.
                        If Refusion = True Then
                            If nRefusja = OpusNRefusion.Ref60 Or nRefusja = OpusNRefusion.Ref90 Then
                                nHjemlWarn = "S"
                                sOrthoName = "Søskenmoderasjon"
                            End If
                        End If

                        ' A non-null BehForm code is sent together with the text that
                        ' GetBehFormTekstFraKode returns for it.
                        If Not IsDBNull(rs.Fields("BehForm").Value) Then
                            nBehForm1 = Trim(BStr(rs.Fields("BehForm").Value))
                            nBehForm2 = GetBehFormTekstFraKode(nBehForm1)
                        End If

                        oRs = New Recordset
                        ' Re-reads the same bill through the journal row for the header fields the
                        ' line loop needs: frikort date, direct flags, Rettighet, Regningtype and
                        ' RefusjonOrto.
                        sSQL = "SELECT TKassen.*, Journal.BID, Journal.RID, Journal.Dato FROM TKassen LEFT JOIN " & _
                            "Journal ON TKassen.ID = Journal.TVRID WHERE Journal.ID = " & jrID
                        oRs.Open(sSQL, Con, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)
                        'pasient:
                        If Not oRs.EOF Then
                            nRec = BNum(oRs.Fields("ID").Value)
                            sTmp5 = Format(BStr(oRs.Fields("Dato").Value), "Short Date")
                            sP = BStr(oRs.Fields("PasDiagnose").Value)
                            sTmp = BStr(oRs.Fields("PasICD10").Value)
                            ' NyPasient, DirekteOppgjor, Rettighet and DirekteGiro are assigned to
                            ' Booleans without a null check, so a null in any of them throws and
                            ' the function returns Nothing.
                            bNyPasient = oRs.Fields("NyPasient").Value
                            sReferer = BStr(oRs.Fields("PasForrigeTannlege").Value)
                            If BStr(oRs.Fields("PasFrikortDato").Value) <> "" Then
                                bFrikortAkt = True
                            End If
                            sUtenlands = BStr(oRs.Fields("PasFrikortTrygdekontor").Value)

                            ' bDirect is overwritten from DirekteGiro a few lines below, so
                            ' DirekteGiro is the value the line loop and the totals use.
                            bDirect = oRs.Fields("DirekteOppgjor").Value

                            sHelpeSats = NoRefTypeLangTekst15(BNum(oRs.Fields("Regningtype").Value))

                            bFull = oRs.Fields("Rettighet").Value

                            ' iFrikort holds the bill type from Regningtype; the line loop may
                            ' change it per row and restores it after the loop.
                            iFrikort = BNum(oRs.Fields("Regningtype").Value)

                            nRefusion = BNum(oRs.Fields("RefusjonOrto").Value)

                            ' Only a Bitt bill keeps an ortho refund. If the patient gave none, a
                            ' positive RefusjonOrto from the bill is used; for any other bill type
                            ' the flag is cleared and nRefusja is set to Ref0.
                            If iFrikort = OpusNRefType15.Bitt Then

                                If Refusion = False And nRefusion > 0 Then
                                    Refusion = True
                                    nRefusja = nRefusion
                                    If nRefusja = OpusNRefusion.Ref60 Or nRefusja = OpusNRefusion.Ref90 Then
                                        nHjemlWarn = "S"
                                        sOrthoName = "Søskenmoderasjon"
                                    End If
                                End If

                                If Refusion = True AndAlso (nRefusja <> OpusNRefusion.Ref60 Or nRefusja <> OpusNRefusion.Ref90) Then
                                    ' A bill RefusjonOrto of 4 or 5 replaces the patient's value
                                    ' and sets the sibling marker again when it equals Ref60 or
                                    ' Ref90.
                                    If nRefusion = 4 Or nRefusion = 5 Then
                                        nRefusja = nRefusion
                                        If nRefusja = OpusNRefusion.Ref60 Or nRefusja = OpusNRefusion.Ref90 Then
                                            nHjemlWarn = "S"
                                            sOrthoName = "Søskenmoderasjon"
                                        End If
                                    End If
                                End If
                            Else
                                Refusion = False
                                nRefusja = OpusNRefusion.Ref0
                            End If
                            If iFrikort = OpusNRefType15.Bitt Then
                                ' sHelpeSats gets the SettRefProsent value of RefusjonOrto
                                ' appended with a percent sign.
                                sHelpeSats = sHelpeSats & " - " & SettRefProsent(BNum(oRs.Fields("RefusjonOrto").Value)) & "%"
                            End If

                            bDirect = oRs.Fields("DirekteGiro").Value
                            sHelpeTitle = BStr(oRs.Fields("HPR").Value)

                            If BNum(oRs.Fields("DelOppgjorNr").Value) > 0 Then
                                sTmp = BStr(oRs.Fields("DelOppgjorNr").Value)
                            End If

                        End If

                    End If 'Legg tilbake for original drift
                    'diagnoser:
                    LukkRecordset(oRs)
                    oRs = New Recordset
                    ' Collects the journal lines of the bill, excluding codes 32000, 32001 and
                    ' 22400; each line becomes one row array.
                    sSQL = "SELECT * FROM Journal WHERE Journal.TVRID = " & nRec & " AND Kode NOT IN (32000,32001,22400)"
                    oRs.Open(sSQL, Con, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)

                    ' dFull sums slot 7, dPatAmount slot 6 and dRefAmount slot 5 of each row.
                    dFull = 0
                    dPatAmount = 0
                    Dim jaw As Integer
                    Dim pric As Decimal
                    ' Each row has twelve slots: 0 row number, 1 treatment date, 4 tariff code
                    ' from TakstIDRef, 5 and 6 two amounts, 7 their difference, 8 the count, and
                    ' 11 the Refusjon value for tariff 501. The other slots stay empty.
                    Dim refunded(11) As String
                    Dim pat(2) As String

                    iCount = 1
                    ' iFrikortOppgj keeps the bill's own type so each row can start from it again.
                    Dim iFrikortOppgj As OpusNRefType15 = iFrikort
                    While Not oRs.EOF
                        ' ReDim makes a new array for every row. Without it, each entry in
                        ' tmpArrayBB would refer to the same array and show only the last row.
                        ReDim refunded(11)
                        ' A Refusjon of 75 or more switches iFrikort to TUFKjort for this row
                        ' only. Other rows and the checks after the loop keep the bill's type.
                        ' nRefTot keeps the excess, for example 80 gives 5.
                        If BNum(oRs.Fields("Refusjon").Value) >= 75 Then
                            nRefTot = BNum(oRs.Fields("Refusjon").Value) - 75
                            iFrikort = OpusNRefType15.TUFKjort
                        Else
                            iFrikort = iFrikortOppgj
                        End If
                        ' Row numbers start at 1 and tie the tooth entries in tmpArrayTT to their
                        ' row.
                        refunded(0) = CStr(iCount)
                        ' The treatment date falls back to Dato when BehDato is null.
                        If Not IsDBNull(oRs.Fields("BehDato").Value) Then
                            refunded(1) = Format(BStr(oRs.Fields("BehDato").Value), "Short Date") 'Behandlingsdato
                        Else
                            refunded(1) = Format(BStr(oRs.Fields("Dato").Value), "Short Date") 'Behandlingsdato
                        End If

                        If BNum(oRs.Fields("Tann").Value) > 0 Then
                            ' A tooth line is expanded by Flater from the tooth and surface fields
                            ' FL1 to FL5. Each result with a positive first element is stored as
                            ' the row number plus its three elements.
                            tmpFields = Flater(oRs.Fields("Tann").Value, oRs.Fields("FL1").Value, oRs.Fields("FL2").Value, oRs.Fields("FL3").Value, oRs.Fields("FL4").Value, oRs.Fields("FL5").Value, 0, 0)
                            For iCount2 = 0 To tmpFields.Count - 1
                                Dim tmpArray As String() = DirectCast(tmpFields(iCount2), String())
                                If CDbl(tmpArray(0)) > 0 Then
                                    ' ReDim pat(3) gives a new four-slot array for each entry, for
                                    ' the same sharing reason as refunded.
                                    ReDim pat(3)
                                    pat(0) = CStr(iCount)
                                    pat(1) = tmpArray(0)
                                    pat(2) = tmpArray(1)
                                    pat(3) = tmpArray(2)
                                    tmpArrayTT.Add(pat)
                                End If
                            Next
                        Else
                            ' Without a tooth, a numeric Jaw value is expanded by Region; only
                            ' entries whose third element is J are kept, with row number 0.
                            If Not IsDBNull(oRs.Fields("Jaw").Value) Then
                                If IsNumeric(oRs.Fields("Jaw").Value) Then
                                    tmpFields = Region(oRs.Fields("Jaw").Value)
                                    For iCount2 = 0 To tmpFields.Count - 1
                                        Dim tmpArray As String() = DirectCast(tmpFields(iCount2), String())
                                        If tmpArray(2) = "J" Then
                                            ReDim pat(3)
                                            pat(0) = CStr(0)
                                            pat(1) = tmpArray(0)
                                            pat(2) = tmpArray(1)
                                            pat(3) = tmpArray(2)
                                            tmpArrayTT.Add(pat)
                                        End If
                                    Next
                                End If
                            End If
                        End If

                        refunded(4) = BStr(oRs.Fields("TakstIDRef").Value)

                        ' Slot 8 holds CodeX only when RateUsesNoOf is true for the Kode and CodeX
                        ' exceeds 1; otherwise it holds 1. The tariff writer later divides the
                        ' amount by it, so CodeX 3 with 900 sends 300 with a count of 3.
                        If RateUsesNoOf(CInt(BNum(oRs.Fields("Kode").Value))) = True And BNum(oRs.Fields("CodeX").Value) > 1 Then
                            refunded(8) = CStr(oRs.Fields("CodeX").Value)
                        Else
                            refunded(8) = "1"
                        End If

                        ' For Bitt, and for BittF with nRefusion 100, slot 5 takes FKHon on direct
                        ' settlement and FKHon1 otherwise; slot 6 is not set here.
                        If iFrikort = OpusNRefType15.Bitt Then
                            If bDirect = True Then
                                refunded(5) = BNum(oRs.Fields("FKHon").Value)
                            Else
                                refunded(5) = BNum(oRs.Fields("FKHon1").Value)
                            End If
                        ElseIf iFrikort = OpusNRefType15.BittF And nRefusion = 100 Then
                            If bDirect = True Then
                                refunded(5) = BNum(oRs.Fields("FKHon").Value)
                            Else
                                refunded(5) = BNum(oRs.Fields("FKHon1").Value)
                            End If
                        ElseIf iFrikort = OpusNRefType15.BittF And nRefusion <> 100 Then
                            ' For BittF with any other nRefusion, slot 5 is FKHon2. Slot 6 depends
                            ' on bDirect, bFull and whether FKHon2 is below RefHon. Ref50 halves
                            ' RefHon times the count, so RefHon 400 with count 2 gives 400.
                            refunded(5) = BNum(oRs.Fields("FKHon2").Value)
                            If bDirect = True Then
                                If bFull = True Then
                                    If BNum(refunded(5)) < BNum(oRs.Fields("RefHon").Value) Then
                                        If oRs.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
                                            refunded(6) = BNum(oRs.Fields("FKHon").Value)
                                        Else
                                            refunded(6) = BNum(oRs.Fields("FKHon").Value)
                                        End If
                                    Else
                                        If oRs.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
                                            refunded(6) = BNum(oRs.Fields("RefHon").Value) * BNum(refunded(8)) / 2
                                        Else
                                            refunded(6) = BNum(oRs.Fields("RefHon").Value) * BNum(refunded(8))
                                        End If
                                    End If
                                Else
                                    refunded(6) = BNum(oRs.Fields("FKHon").Value)
                                End If
                            Else
                                refunded(6) = BNum(oRs.Fields("FKHon1").Value)
                            End If

                        ElseIf iFrikort = OpusNRefType15.PerioB Or iFrikort = 11 Or iFrikort = 12 Or iFrikort = OpusNRefType15.Attrisjon _
                              Or iFrikort = OpusNRefType15.Hypo Or iFrikort = OpusNRefType15.Allergi _
                              Or iFrikort = OpusNRefType15.TannskadeA Or iFrikort = OpusNRefType15.RøntgenLege Then
                            'PerioB, Attrisjon, Røntgen
                            If iFrikort = OpusNRefType15.PerioB Then
                                ' These types take slot 5 from FKHon2 and slot 7 from its distance
                                ' to the rounded value. Math.Round on a Decimal rounds halves to
                                ' even, so 250.40 gives 0.40, 250.60 gives -0.40 and 250.50 gives
                                ' 0.50. The reconciliation after this block recomputes slot 7.
                                refunded(7) = BNum(oRs.Fields("FKHon2").Value) - Math.Round(CDec(BNum(oRs.Fields("FKHon2").Value)))
                            Else
                                refunded(7) = BNum(oRs.Fields("FKHon2").Value) - Math.Round(CDec(BNum(oRs.Fields("FKHon2").Value)))
                            End If
                            refunded(5) = BNum(oRs.Fields("FKHon2").Value)
                            ' Slot 6 comes from FKHon, FKHon2, FKHon1 or RefHon times the count,
                            ' chosen by bDirect, bFull, the Ref50 rate and whether FKHon2 is below
                            ' RefHon. Ref50 results are floored, so RefHon 333 halved with count 1
                            ' gives 166.
                            If bDirect = True Then
                                If bFull = True Then
                                    If BNum(refunded(5)) < BNum(oRs.Fields("RefHon").Value) Then
                                        If oRs.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
                                            refunded(6) = Math.Floor(CDec(BNum(oRs.Fields("FKHon").Value * BNum(refunded(8)))))
                                        Else
                                            refunded(6) = BNum(oRs.Fields("FKHon").Value) * BNum(refunded(8))
                                        End If
                                    Else
                                        If oRs.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
                                            refunded(6) = Math.Floor(CDec(BNum(oRs.Fields("FKHon2").Value) * BNum(refunded(8))))
                                        Else
                                            refunded(6) = BNum(oRs.Fields("FKHon2").Value) * BNum(refunded(8))
                                        End If
                                    End If
                                Else
                                    If BNum(refunded(5)) < BNum(oRs.Fields("RefHon").Value) Then
                                        If oRs.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
                                            refunded(6) = Math.Floor(CDec(BNum(oRs.Fields("RefHon").Value) * BNum(refunded(8)) / 2))
                                        Else
                                            refunded(6) = BNum(oRs.Fields("FKHon").Value)
                                        End If
                                    Else
                                        If oRs.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
                                            refunded(6) = Math.Floor(CDec(BNum(oRs.Fields("RefHon").Value) * BNum(refunded(8)) / 2))
                                        Else
                                            refunded(6) = BNum(oRs.Fields("RefHon").Value) * BNum(refunded(8))
                                        End If
                                    End If

                                End If
                            Else
                                If oRs.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
                                    refunded(6) = Math.Floor(CDec(BNum(oRs.Fields("RefHon").Value) * BNum(refunded(8)) / 2))
                                Else
                                    If CDbl(refunded(5)) < BNum(oRs.Fields("RefHon").Value) Then
                                        refunded(6) = BNum(oRs.Fields("FKHon1").Value)
                                    Else
                                        refunded(6) = BNum(oRs.Fields("RefHon").Value) * BNum(refunded(8))
                                    End If
                                End If
                            End If
                        ElseIf iFrikort = OpusNRefType15.TUFKjort Then
                            ' ReDim Preserve keeps the values already stored when iCount passes
                            ' the current upper bound.
                            If iCount > UBound(amts) Then
                                ReDim Preserve amts(iCount)
                                ReDim Preserve kms(iCount)
                            End If
                            If bDirect = True Then
                                ' amts and kms start with indices 0 to 30 and grow when a
                                ' TUFKjort bill has more lines.
                                amts(iCount) = BNum(oRs.Fields("FKHon").Value)
                                refunded(5) = BNum(oRs.Fields("FKHon").Value)
                            Else
                                amts(iCount) = BNum(oRs.Fields("FKHon1").Value)
                                refunded(5) = BNum(oRs.Fields("FKHon1").Value)
                            End If
                            ' TUFKjort rows get zero in slot 6, so only slot 5 can make them
                            ' produce a tariff.
                            kms(iCount) = 0
                            refunded(6) = CStr(0)
                        Else
                            ' Tariff NPE1 keeps FKHon2 with its fraction. Other tariffs in this
                            ' branch send it rounded to a whole number under Math.Round's
                            ' round-half-to-even rule.
                            If refunded(4).ToString.ToUpper = "NPE1".ToUpper Then
                                refunded(5) = BNum(oRs.Fields("FKHon2").Value)
                            Else
                                refunded(5) = Math.Round(CDec(BNum(oRs.Fields("FKHon2").Value)))
                            End If
                            If bDirect = True Then
                                refunded(6) = BNum(oRs.Fields("FKHon").Value)
                            Else
                                refunded(6) = BNum(oRs.Fields("FKHon1").Value)
                            End If
                        End If

                        ' Reconciles slots 5 and 6 for every row. Two negatives keep their
                        ' difference. If slot 5 is smaller, slot 6 is cut to it and slot 7 becomes
                        ' 0, so 500 and 600 give 500 and 0. Ref50 rows subtract the rounded
                        ' values, so 250.4 and 125.6 give 250 minus 126, which is 124. Other rows
                        ' subtract directly.
                        If BNum(refunded(5)) < 0 And BNum(refunded(6)) < 0 Then
                            refunded(7) = BNum(refunded(5)) - BNum(refunded(6))
                        ElseIf BNum(refunded(5)) < BNum(refunded(6)) Then
                            refunded(6) = BNum(refunded(5))
                            refunded(7) = 0
                        ElseIf oRs.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
                            refunded(7) = Math.Round(CDec(BNum(refunded(5)))) - Math.Round(CDec(BNum(refunded(6))))
                        Else
                            refunded(7) = BNum(refunded(5)) - BNum(refunded(6))
                        End If

                        ' Tariffs 423 and 504 override the amounts again. The choice depends on
                        ' IsRefTakst17, IsFrikortRef15 for the row's type, and whether the bill
                        ' has a frikort date.
                        If refunded(4) = "423" Or refunded(4) = "504" Then
                            If IsRefTakst17(iFrikort) = True Then
                                If IsFrikortRef15(iFrikort, "") = True Then
                                    If bFrikortAkt = True Then
                                        refunded(5) = 0
                                        If bDirect = True Then
                                            If iFrikort = OpusNRefType15.PerioB Then
                                                refunded(7) = BNum(oRs.Fields("FKHon2").Value) - Math.Round(CDec(BNum(oRs.Fields("FKHon2").Value)))
                                            Else
                                                refunded(7) = BNum(oRs.Fields("FKHon2").Value) - Math.Round(CDec(BNum(oRs.Fields("FKHon2").Value)))
                                            End If
                                            refunded(5) = BNum(oRs.Fields("FKHon2").Value)
                                        Else
                                            ' Slot 6 takes 80 hundredths of FKHon2 rounded down
                                            ' and slot 7 takes 20 hundredths rounded up, so the
                                            ' two add back to FKHon2: 1001 gives 800 and 201.
                                            refunded(6) = Math.Floor(BNum(oRs.Fields("FKHon2").Value) / 100 * 80)
                                            If iFrikort = OpusNRefType15.PerioB Then
                                                refunded(7) = Math.Ceiling(BNum(oRs.Fields("FKHon2").Value) / 100 * 20)
                                            Else
                                                refunded(7) = Math.Ceiling(BNum(oRs.Fields("FKHon2").Value) / 100 * 20)
                                            End If
                                        End If
                                    Else
                                        refunded(5) = 0
                                        refunded(6) = Math.Floor(BNum(oRs.Fields("FKHon2").Value) / 100 * 80)
                                        If iFrikort = OpusNRefType15.PerioB Then
                                            refunded(7) = Math.Ceiling(BNum(oRs.Fields("FKHon2").Value) / 100 * 20)
                                        Else
                                            refunded(7) = Math.Ceiling(BNum(oRs.Fields("FKHon2").Value) / 100 * 20)
                                        End If
                                    End If
                                Else
                                    refunded(5) = 0
                                    refunded(6) = Math.Floor(BNum(oRs.Fields("FKHon2").Value) / 100 * 80)
                                    If iFrikort = OpusNRefType15.PerioB Then
                                        refunded(7) = Math.Ceiling(BNum(oRs.Fields("FKHon2").Value) / 100 * 20)
                                    Else
                                        refunded(7) = Math.Ceiling(BNum(oRs.Fields("FKHon2").Value) / 100 * 20)
                                    End If
                                End If
                            ElseIf IsFrikortRef15(iFrikort, "") = True Then
                                ' For a frikort type that is not refundable, an active frikort
                                ' keeps FKHon2 and its fraction. Otherwise FKHon goes into slot 5
                                ' and slots 6 and 7 are cleared.
                                If bFrikortAkt = True Then
                                    If iFrikort = OpusNRefType15.PerioB Then
                                        refunded(7) = BNum(oRs.Fields("FKHon2").Value) - Math.Round(CDec(BNum(oRs.Fields("FKHon2").Value)))
                                    Else
                                        refunded(7) = BNum(oRs.Fields("FKHon2").Value) - Math.Round(CDec(BNum(oRs.Fields("FKHon2").Value)))
                                    End If
                                    refunded(5) = BNum(oRs.Fields("FKHon2").Value)
                                Else
                                    refunded(5) = BNum(oRs.Fields("FKHon").Value)
                                    refunded(6) = ""
                                    refunded(7) = ""
                                End If
                            Else
                                ' Any other type sends the full fee in slot 5, FKHon on direct
                                ' settlement and FKHon1 otherwise, with zero in slots 6 and 7.
                                If bDirect = True Then
                                    If iFrikort = OpusNRefType15.TUF OrElse iFrikort = OpusNRefType15.TUFKjort Then
                                        refunded(6) = 0
                                        refunded(5) = BNum(oRs.Fields("FKHon").Value)
                                    Else
                                        refunded(5) = BNum(oRs.Fields("FKHon").Value)
                                        refunded(6) = 0
                                    End If
                                ElseIf iFrikort = OpusNRefType15.TUF OrElse iFrikort = OpusNRefType15.TUFKjort Then
                                    refunded(6) = 0
                                    refunded(5) = BNum(oRs.Fields("FKHon1").Value)
                                Else
                                    refunded(5) = BNum(oRs.Fields("FKHon1").Value)
                                    refunded(6) = 0
                                End If
                                refunded(7) = 0
                            End If
                        End If

                        ' Per-type overrides applied last, after the reconciliation and the
                        ' 423/504 rules.
                        Select Case iFrikort
                            Case 19, 20
                                Select Case refunded(4)
                                    ' For types 19 and 20, these tariffs send FKHon in slot 6.
                                    Case "201", "202", "203", "204", "210", "211", "212", "301", "302", "303", "304", "306"
                                        refunded(6) = BNum(oRs.Fields("FKHon").Value)
                                End Select
                            Case OpusNRefType15.PerioB, OpusNRefType15.PerioA
                                Select Case refunded(4)
                                    Case "423"
                                        Dim hpy As Double
                                        Dim hpy2 As Double
                                    Case "705", "706", "707"
                                        ' PerioA rows with tariffs 705 to 707 send no difference
                                        ' in slot 7.
                                        If iFrikort = OpusNRefType15.PerioA Then
                                            refunded(7) = 0
                                        End If
                                    Case Else
                                        Select Case iFrikort
                                            Case OpusNRefType15.PerioB
                                            Case OpusNRefType15.PerioA
                                            Case Else
                                                refunded(7) = 0
                                        End Select
                                End Select

                                ' Tariff 501 with Refusjon 10 stores the rate in slot 11, so the
                                ' tariff writer emits the row even when slot 6 is zero. Direct
                                ' settlement keeps FKHon2 in slot 5; otherwise all amounts are
                                ' zero.
                                If refunded(4) = "501" And oRs.Fields("Refusjon").Value = 10 Then
                                    'Modified for partial refund scenario
                                    If bDirect = True Then
                                        refunded(5) = BNum(oRs.Fields("FKHon2").Value)
                                        refunded(7) = 0
                                        refunded(11) = oRs.Fields("Refusjon").Value
                                    Else
                                        refunded(5) = 0
                                        refunded(6) = 0
                                        refunded(7) = 0
                                        refunded(11) = oRs.Fields("Refusjon").Value
                                    End If
                                End If
                            Case OpusNRefType15.SAMK
                                Select Case refunded(4)
                                    Case "705", "706", "707"
                                        ' SAMK rows with tariffs 705 to 707 send no difference in
                                        ' slot 7.
                                        refunded(7) = 0
                                End Select
                            Case 10
                        End Select

                        ' The totals read the slots after every override above, so a new override
                        ' must come before these lines to count.
                        dPatAmount = dPatAmount + BNum(refunded(6))
                        dFull = dFull + BNum(refunded(7))
                        dRefAmount = dRefAmount + BNum(refunded(5))

                        'Script to calculate the Ref amount tp report in EDI files depending on the Refund rate. 
                        If IsRefTakst17(iFrikort) = True Then
                            ' Refundable types add slot 5 on direct settlement. Without direct
                            ' settlement they add slot 5 only for BittF with nRefusion 100, and
                            ' slot 6 otherwise. Non-refundable types add slot 5.
                            If bDirect = True Then
                                TotRefusion += BNum(refunded(5))
                            Else
                                If iFrikort = OpusNRefType15.BittF And nRefusion = 100 Then
                                    TotRefusion += BNum(refunded(5))
                                ElseIf iFrikort = OpusNRefType15.BittF And nRefusion <> 100 Then
                                    TotRefusion += BNum(refunded(6))
                                Else
                                    TotRefusion += BNum(refunded(6))
                                End If
                            End If
                        Else
                            TotRefusion += BNum(refunded(5))
                        End If

                        ' Direct settlement also adds slot 7 for every type except BittF.
                        If bDirect = True And iFrikort <> OpusNRefType15.BittF Then
                            TotRefusion += BNum(refunded(7))
                        End If

                        tmpArrayBB.Add(refunded)
                        iCount += 1
                        oRs.MoveNext()
                    End While


                    LukkRecordset(oRs)
                    oRs = Nothing
                    ' Restores the bill type, since the last row may have switched iFrikort to
                    ' TUFKjort; the checks below depend on the bill's own type.
                    iFrikort = iFrikortOppgj
                    ' dFull, the first amount of the sum claim, survives only for refundable bill
                    ' types other than Hypo, Attrisjon, PerioA, PerioB, RøntgenLege and BittF.
                    If IsRefTakst17(iFrikort) = False Then
                        dFull = 0
                    End If

                    'Eliminates the 4-boks for TUF, PerioA, Hypo and attrisjon
                    If iFrikort = OpusNRefType15.Hypo Or iFrikort = OpusNRefType15.Attrisjon _
                                                       Or iFrikort = OpusNRefType15.PerioA _
                                                       Or iFrikort = OpusNRefType15.PerioB _
                                                       Or iFrikort = OpusNRefType15.RøntgenLege Then
                        dFull = 0
                    End If

                    If iFrikort = OpusNRefType15.BittF Then
                        dFull = 0
                    End If

                    sTmp = ""
                    ' On direct settlement dFull is zeroed, so the sum claim's first amount is 0
                    ' and TotRefusion carries the total.
                    If bDirect = True Then
                        'Modified for partial refund scenario
                        sTmp = dPatAmount + dFull
                        dFull = 0
                    Else
                        sTmp = dPatAmount
                    End If
                    sTmp1 = CStr(nRec)



                    ' The treatment target is built from the open bill row rs plus the markers
                    ' chosen above. It must follow the patient's StepOut and come before the teeth
                    ' and tariffs.
                    BehandlerKrav.AddBehandlingTarget(BStr(rs.Fields("PasICD10").Value), "7110", nSingle, "1",
                                                  Trim(BStr(rs.Fields("Sykdomslistepunkt").Value)), Nothing, Nothing, Nothing, 0,
                                                  Trim(BStr(rs.Fields("HPR").Value)), nHjemlWarn, sOrthoName, nBehForm1, nBehForm2)

                    ' When no line gave a tooth or jaw entry, IS2025 adds the J entries that
                    ' Region(0) returns; other insurance systems add none.
                    If tmpArrayTT.Count = 0 Then
                        Select Case InsuranceSystem
                            Case OpusNInsuranceSystem.IS2025
                                tmpFields = Region(0)
                                For iCount2 = 0 To tmpFields.Count - 1
                                    Dim tmpArray As String() = DirectCast(tmpFields(iCount2), String())
                                    If tmpArray(2) = "J" Then
                                        ReDim pat(3)
                                        pat(0) = CStr(0)
                                        pat(1) = tmpArray(0)
                                        pat(2) = tmpArray(1)
                                        pat(3) = tmpArray(2)
                                        tmpArrayTT.Add(pat)
                                    End If
                                Next
                        End Select
                    End If
                    ' Each entry is a row number plus three elements. Under IS2025, a positive
                    ' first element not marked J is sent joined with the second, with the third as
                    ' the next argument; anything else is sent as first and second. Other systems
                    ' send only entries with a positive first element, in the joined form.
                    For iCount2 = 0 To tmpArrayTT.Count - 1
                        Select Case InsuranceSystem
                            Case OpusNInsuranceSystem.IS2025
                                Dim tmpArray As String() = DirectCast(tmpArrayTT(iCount2), String())
                                If CDbl(tmpArray(1)) > 0 And tmpArray(3) <> "J" Then
                                    BehandlerKrav.AddTann(tmpArray(1) & tmpArray(2), tmpArray(3))
                                Else
                                    BehandlerKrav.AddTann(tmpArray(1), tmpArray(2))
                                End If
                            Case Else
                                Dim tmpArray As String() = DirectCast(tmpArrayTT(iCount2), String())
                                If CDbl(tmpArray(1)) > 0 Then
                                    BehandlerKrav.AddTann(tmpArray(1) & tmpArray(2), tmpArray(3))
                                End If
                        End Select
                    Next

                    Dim relfInfo As String = Nothing

                    ' Writes one tariff per row whose slot 6 is nonzero or which is tariff 501
                    ' with Refusjon 10. Direct settlement sends slot 5 and otherwise slot 6,
                    ' divided by the count in slot 8 when it is above 1. A row with zero in slot 6
                    ' but a nonzero slot 5 sends slot 5, and a row with both zero sends none.
                    For iCount2 = 0 To tmpArrayBB.Count - 1
                        Dim tmpArray As String() = DirectCast(tmpArrayBB(iCount2), String())
                        If BNum(tmpArray(6)) <> 0 Or (tmpArray(4) = "501" And BNum(tmpArray(11)) = 10) Then
                            If CDbl(tmpArray(8)) > 1 Then
                                If bDirect = True Then
                                    BehandlerKrav.AddTakst(CDbl(tmpArray(5)) / CDbl(tmpArray(8)), "NOK", tmpArray(4), CInt(tmpArray(8)))
                                Else
                                    BehandlerKrav.AddTakst(CDbl(tmpArray(6)) / CDbl(tmpArray(8)), "NOK", tmpArray(4), CInt(tmpArray(8)))
                                End If
                            Else
                                If bDirect = True Then
                                    BehandlerKrav.AddTakst(CDbl(tmpArray(5)), "NOK", tmpArray(4), CInt(tmpArray(8)))
                                Else
                                    BehandlerKrav.AddTakst(CDbl(tmpArray(6)), "NOK", tmpArray(4), CInt(tmpArray(8)))
                                End If
                            End If
                        ElseIf BNum(tmpArray(5)) <> 0 Then
                            If CDbl(tmpArray(8)) > 1 Then
                                BehandlerKrav.AddTakst(CDbl(tmpArray(5)) / CDbl(tmpArray(8)), "NOK", tmpArray(4), CInt(tmpArray(8)))
                            Else
                                BehandlerKrav.AddTakst(CDbl(tmpArray(5)), "NOK", tmpArray(4), CInt(tmpArray(8)))
                            End If
                        End If

                        BNum(dFull)
                    Next

                    ' The sum claim pairs dFull with TotRefusion, both in NOK.
                    BehandlerKrav.AddEnkeltregningSumKrav(dFull, "NOK", TotRefusion, "NOK")

                    ' Two StepOut calls end the build after the sum claim, where the credit path
                    ' makes only one.
                    BehandlerKrav.StepOut()

                    BehandlerKrav.StepOut()

                End If
            End If

        Catch ex As Exception
            ' Any exception, from a query, a null field or a cast, drops the builder, so the
            ' caller receives Nothing.
            BehandlerKrav = Nothing
        Finally
            ' Runs on every exit, including the credit Return, closing both recordsets.
            LukkRecordset(oRs)
            LukkRecordset(rs)
        End Try

        Return BehandlerKrav
    End Function

End Class
End Namespace
