' Builds one electronic single-bill claim for the journal entry jrID by writing nested elements
' into a BehandlerKravHandler. The bill row in TKassen is found through the entry's TVRID. The
' bill, patient, treatment, teeth, rate lines and a closing sum are then added in that order, with
' StepOut calls closing each nested level. Each journal line of the bill is priced into a string
' array holding an amount, a refund and a remainder. Those arrays feed both the per-line AddTakst
' calls and the totals sent by AddEnkeltregningSumKrav. Credit bills stop after the bill element,
' and any exception makes the function return Nothing.
Imports ADODB
Imports OPUS
Imports Opus.DataAccess
Imports Opus.Common.DataAccess
Imports Opus.Common.BusinessLogic
Imports OpusGlobal
Imports System.ServiceModel
Imports System.Windows.Forms
Imports System.Xml.Serialization
Imports ActiveReports
Imports ActiveReports.Export.Pdf
Imports Rallavik.BusinessLogic
Imports Opus.Helfo.RegningsTyper
Imports OPUS.Ws.SB2
Imports System.Security.Cryptography.X509Certificates
Imports System.IdentityModel.Tokens
Imports OPUS.Ws
Imports OPUS.Ws.CTG
Imports OPUS.GalbemexLink
Imports OPUS.UI.General
Imports System.Net.Security
Imports System.Xml.Schema
Imports OPUS.Ws.ICPC

Namespace OPUS.Helfo


    Partial Public Class cls_HELFO
        ''' <summary>
        ''' Returns the handler passed in, or Nothing if an exception is caught. With no As clause
        ''' the result is typed Object. When jrID is zero or negative nothing is added and the
        ''' handler comes back unchanged. InsuranceSystem only affects how tooth and jaw entries are
        ''' written.
        ''' </summary>
        Public Function SkrivNoTrygdSkjema23(BehandlerKrav As BehandlerKravHandler, jrID As Integer, PrintRpt As Boolean, InsuranceSystem As OpusNInsuranceSystem, Optional bForce As Boolean = False, Optional _kredit As Boolean = False)
            Const PDato As Integer = 0
            Const PTann As Integer = 1
            Const PF1 As Integer = 2
            Const PF2 As Integer = 3
            Const PF3 As Integer = 4
            Const PF4 As Integer = 5
            Const PF5 As Integer = 6
            Dim sTbl As Recordset
            Dim RRh2 As Recordset = Nothing
            Dim RRpat As Recordset = Nothing
            Dim TVRID As Long
            Dim Total1 As Decimal
            Dim NyPasient As Boolean, DirekteOppgjor As Boolean, DirekteGiro As Boolean, Rettighet As Boolean, FrikortBruktForrige As Boolean
            Dim Regningtype15 As OpusNRefType15
            Dim sKode As String
            Dim Refusion As Integer
            Dim DatoAttest As String
            ' These arrays have 31 slots, indices 0 to 30. Of them, only RadVerdi5 and RadVerdi6
            ' are written, in the TUFKjort branch of the line loop, which grows both when a line
            ' number passes 30.
            Dim EgneData(31 - 1) As String
            Dim RPath(31 - 1) As String
            Dim SPath(31 - 1) As String
            Dim KPath(31 - 1) As String
            Dim RadVerdi5(31 - 1) As String
            Dim RadVerdi6(31 - 1) As String
            Dim RadVerdi7(31 - 1) As String
            Dim RadVerdi8(31 - 1) As String
            Dim FormTekst As String
            Dim strRegningType As String = ""
            Dim sBehandlerKravData As String
            Dim sSQL As String
            Dim sSkjema23 As String
            Dim sBehandlerKrav
            ' Each entry is a String(11) for one journal line. Index 0 is the line number, 1 the
            ' date, 4 the rate code and 5 the fee amount. Index 6 is the refund amount, 7 the
            ' remainder, 8 the count and 11 a refusion type set only for rate 501.
            Dim ReportLines As New ArrayList
            ' Each entry is a String(3): region index (or 0 for jaw entries), tooth value, surface
            ' value and a flag, taken from the arrays returned by Flater or Region.
            Dim ToothListFlags As New ArrayList
            Dim Regions As New ArrayList
            Dim tValues() As String
            Dim strPasientNavn As String
            Dim strPasientNr As String
            Dim strPasientIdentType As String
            Dim dPasientDOB As Date
            Dim strPasientMerknad As String
            Dim rsActor As Recordset
            Dim rsPatient As Recordset
            Dim sSex As String
            Dim HasOrthoRecord As Boolean = False
            Dim OrthoRefund As OpusNRefusion
            Dim sBehForm As String = Nothing
            Dim sBehFormTekst As String = Nothing
            Dim dFørsteBehandlingsDato As String = Nothing
            Dim dVitjenesteDato As String = Nothing
            ' Running sum, over all lines, of the amount reported as the patient's own refund in
            ' the closing sum element.
            Dim OwnRefund As Double = 0

            Try

                ' A jrID of zero or less skips all work, so the handler is returned with nothing
                ' added.
                If jrID > 0 Then

                    'Get the lession id (TVRID) we use to find all treatments claimed in one bill
                    sTbl = New Recordset
                    ' Fetches the bill row that owns this journal entry. If no row matches, TVRID
                    ' stays 0 and the later queries look for bill 0.
                    sSQL = "SELECT TKassen.*, Journal.BID, Journal.RID, Journal.Dato, Journal.BehDato FROM TKassen LEFT JOIN Journal ON TKassen.ID = Journal.TVRID WHERE Journal.ID = " & jrID
                    sTbl.Open(sSQL, Con, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)
                    If Not sTbl.EOF Then
                        TVRID = BNum(sTbl("ID").Value)
                        dVitjenesteDato = EDIDato(sTbl("Dato").Value)
                    End If
                    sTbl.Close()

                    'First find the first treatment date
                    sTbl = New Recordset
                    ' An aggregate query returns one row even when no journal line matches, so a
                    ' missing date arrives as DBNull rather than as EOF.
                    sSQL = "SELECT MIN(BehDato) AS Behdato FROM Journal WHERE (TVRID = " & TVRID & ")"
                    sTbl.Open(sSQL, Con, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)
                    If Not sTbl.EOF Then
                        If Not IsDBNull(sTbl.Fields("BehDato").Value) Then
                            ' The Date value is stored in a String variable and converted back
                            ' with CDate when the bill element is added, so both conversions use
                            ' the current culture.
                            dFørsteBehandlingsDato = sTbl.Fields("BehDato").Value
                        Else
                            'Use the Vitneseddel date if we cant find first treatment date
                            dFørsteBehandlingsDato = dVitjenesteDato
                        End If

                    End If

                    sTbl.Close()
                    RRh2 = New Recordset
                    ' Reopens the bill by its ID. This recordset stays open for the rest of the
                    ' method because patient, treatment and HPR fields are read from it later.
                    sSQL = "Select * From TKassen Where ID=" & TVRID
                    RRh2.Open(sSQL, Con, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
                    If Not RRh2.EOF Then

                        'First add the enkeltregning
                        If _kredit Then
                            BehandlerKrav.AddEnkeltregningTarget17(CheckGuid(RRh2!KredittGuid.Value), CType(BBoolToStr(_kredit), Boolean), CType(RRh2!Id.Value, String), CDate(dFørsteBehandlingsDato), CType(BStr(RRh2!Merknad.Value), String), True, False)
                            BehandlerKrav.StepOut()
                            RRh2.Close()
                            Return BehandlerKrav
                        Else
                            ' A normal bill is keyed by RegningGuid and uses the first treatment
                            ' date and the bill's Merknad. The patient element that follows is
                            ' nested under it until the StepOut below.
                            BehandlerKrav.AddEnkeltregningTarget17(CheckGuid(RRh2!RegningGuid.Value), CType(BBoolToStr(_kredit), Boolean), CType(RRh2!Id.Value, String), CDate(dFørsteBehandlingsDato), CType(BStr(RRh2!Merknad.Value), String), True, False)
                        End If

                        'Hente pasient for å sjekke om det finnes rett på semo refusjon for barn
                        RRpat = New Recordset
                        'Pasient:
                        RRpat.Open("Select * From Patient Where ActorID=" & RRh2!PID.Value, Con, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
                        If Not RRpat.EOF Then
                            If RRpat.Fields("OrthoRecord").Value = True Then
                                HasOrthoRecord = True
                                OrthoRefund = BNum(RRpat.Fields("OrthoRefund").Value)
                            End If

                            'pasientnummer og sex
                            sSex = BNum(RRpat!Sex.Value)
                            If sSex = 0 Then sSex = 9   'Ukjent kjønn
                            ' A nonzero HasDNumber selects the DNR identity, otherwise FNR. The
                            ' number is built only when BirthDate is a date and PersonalNo has
                            ' exactly five characters. For FNR, a birth date of 3 July 1985 with
                            ' 12345 gives "030785" & "12345" = "03078512345". Without a valid
                            ' birth date, DOB, identity type and number are all left empty.
                            If RRpat.Fields("HasDNumber").Value <> 0 Then
                                If IsDate(RRpat.Fields("BirthDate").Value) Then
                                    dPasientDOB = EDIDato(CDate(RRpat.Fields("BirthDate").Value))
                                    If Len(BStr(RRpat.Fields("PersonalNo").Value)) = 5 Then
                                        strPasientIdentType = "DNR"
                                        ' For DNR, the six leading digits come from BuildDNumber
                                        ' applied to the birth date instead of the plain ddMMyy
                                        ' format used for FNR.
                                        strPasientNr = BuildDNumber(CDate(RRpat.Fields("BirthDate").Value)) & BStr(RRpat.Fields("PersonalNo").Value)
                                    Else
                                        strPasientIdentType = "DNR"
                                        strPasientNr = Nothing
                                    End If
                                Else
                                    dPasientDOB = Nothing
                                    strPasientIdentType = Nothing
                                    strPasientNr = Nothing
                                End If

                            Else
                                If IsDate(RRpat.Fields("BirthDate").Value) Then
                                    dPasientDOB = EDIDato(CDate(RRpat.Fields("BirthDate").Value))
                                    If Len(BStr(RRpat.Fields("PersonalNo").Value)) = 5 Then
                                        strPasientIdentType = "FNR"
                                        strPasientNr = Format(RRpat.Fields("BirthDate").Value, "ddMMyy") & BStr(RRpat.Fields("PersonalNo").Value)
                                    Else
                                        strPasientIdentType = "FNR"
                                        strPasientNr = Nothing
                                    End If
                                Else
                                    dPasientDOB = Nothing
                                    strPasientIdentType = Nothing
                                    strPasientNr = Nothing
                                End If
                            End If

                            BehandlerKrav.AddPatientTarget(LTStrTrim(RRpat.Fields("LastName").Value), Nothing, LTStrTrim(RRpat.Fields("FirstName").Value), sSex, "NO", strPasientNr, strPasientIdentType, "8116", dPasientDOB, "1", Nothing)
                        Else
                            ' When no Patient row matches the PID, the patient element is still
                            ' written, using these fixed values.
                            BehandlerKrav.AddPatientTarget("family", "middle", "given", "0", "NO", "00000000000", "XXX", "8116", DateTime.Parse("1990-05-01"), "1", Nothing)
                        End If
                        RRpat.Close()

                        ' Closes the patient element so that the treatment element added later
                        ' sits beside it under the bill.
                        BehandlerKrav.StepOut()

                        'Så legges det til egen behandlerinfo under EnkeltRegningAdd:

                        ' Behandling:

                        'Kravtype:
                        'Can be one of:
                        '"A" = &H41
                        '"B" = &H42
                        '"C" = &H43
                        '"F" = &H46
                        '"K" = &H4B
                        '"Y" = &H59
                        Dim strKravtype As String = Nothing
                        ' Regningtype 5 gives claim type "K" and 4 gives "Y", while any other type
                        ' leaves it Nothing. A valid PasFrikortDato then overrides either choice
                        ' with "F".
                        If RRh2!Regningtype.Value = 5 Then
                            strKravtype = "K" ' = &H4B Korrigerende elektronisk
                        ElseIf RRh2!Regningtype.Value = 4 Then
                            strKravtype = "Y" ' = &H59 Regning elektronisk
                        End If

                        If IsDate(RRh2!PasFrikortDato.Value) Then
                            strKravtype = "F"  '  "F" = &H46
                        End If

                        'Søskenmoderasjon: coming from Legemoderasjon
                        'When set, overrides everything
                        Dim strLegemoderasjonstype As String = Nothing
                        Dim strLegemoderasjontypeText As String = Nothing
                        ' An orthodontic record on the patient with refund Ref60 or Ref90 marks
                        ' the claim as sibling moderation ("S"). The Bitt branch below can set the
                        ' same values from the bill's RefusjonOrto.
                        If HasOrthoRecord AndAlso (OrthoRefund = OpusNRefusion.Ref60 Or OrthoRefund = OpusNRefusion.Ref90) Then
                            strLegemoderasjonstype = "S"
                            strLegemoderasjontypeText = "Søskenmoderasjon"
                        End If

                        'sykdomssituasjonskoder BehForm og BehFormTekst
                        If Not IsDBNull(RRh2!BehForm.Value) Then
                            sBehForm = Trim(BStr(RRh2!BehForm.Value))
                            sBehFormTekst = GetBehFormTekstFraKode(sBehForm)
                        End If


                        sTbl = New Recordset
                        ' Reads the same bill row again through the journal entry, this time for
                        ' the flags, type and refund fields used in pricing.
                        sSQL = "SELECT TKassen.*, Journal.BID, Journal.RID, Journal.Dato FROM TKassen LEFT JOIN Journal ON TKassen.ID = Journal.TVRID WHERE Journal.ID = " & jrID
                        sTbl.Open(sSQL, Con, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)
                        If Not sTbl.EOF Then
                            TVRID = BNum(sTbl("ID").Value)


                            ' DatoAttest is read and formatted here but is not passed to the
                            ' handler in the shown code.
                            DatoAttest = BStr(sTbl("Dato").Value)
                            DatoAttest = Format(DatoAttest, "Short Date")
                            strRegningType = BStr(sTbl("PasDiagnose").Value)
                            strRegningType = BStr(sTbl("PasICD10").Value)
                            NyPasient = sTbl("NyPasient").Value
                            strRegningType = BStr(sTbl("PasForrigeTannlege").Value)
                            ' Any nonblank PasFrikortDato sets FrikortBruktForrige. This flag then
                            ' changes the amounts on most line types, the own-refund sum and the
                            ' final Total3.
                            If BStr(sTbl("PasFrikortDato").Value) <> "" Then
                                FrikortBruktForrige = True
                            End If
                            strRegningType = BStr(sTbl("PasFrikortTrygdekontor").Value)
                            ' DirekteOppgjor picks FKHon for each line when set, and FKHon1 when
                            ' clear, in most pricing branches.
                            DirekteOppgjor = sTbl("DirekteOppgjor").Value
                            strRegningType = NoRefTypeLangTekst15(BNum(sTbl("Regningtype").Value))
                            Rettighet = sTbl("Rettighet").Value
                            ' Regningtype15 and Refusion hold the bill-level type and
                            ' RefusjonOrto. The line loop may override both per line.
                            Regningtype15 = BNum(sTbl("Regningtype").Value)
                            Refusion = BNum(sTbl("RefusjonOrto").Value)

                            'Er dette en bittregning?
                            If Regningtype15 = OpusNRefType15.Bitt Then
                                'Hvis fant ikke legemoderasjon fra legemoderasjon tabellen, se etter tatt i bruk refusjon
                                If Not HasOrthoRecord And Refusion > 0 Then
                                    HasOrthoRecord = True
                                    OrthoRefund = Refusion
                                    If OrthoRefund = OpusNRefusion.Ref60 Or OrthoRefund = OpusNRefusion.Ref90 Then
                                        strLegemoderasjonstype = "S"
                                        strLegemoderasjontypeText = "Søskenmoderasjon"
                                    End If
                                End If

                                'Tatt i bruk refussjon over legemoderasjon ?
                                If HasOrthoRecord AndAlso (OrthoRefund <> OpusNRefusion.Ref60 Or OrthoRefund <> OpusNRefusion.Ref90) Then
                                    If Refusion = 4 Or Refusion = 5 Then
                                        OrthoRefund = Refusion
                                        If OrthoRefund = OpusNRefusion.Ref60 Or OrthoRefund = OpusNRefusion.Ref90 Then
                                            strLegemoderasjonstype = "S"
                                            strLegemoderasjontypeText = "Søskenmoderasjon"
                                        End If
                                    End If
                                End If
                            Else
                                ' For any other bill type the orthodontic values are cleared. A
                                ' sibling moderation type already set from the patient row is
                                ' kept.
                                HasOrthoRecord = False
                                OrthoRefund = 0
                            End If


                            If Regningtype15 = OpusNRefType15.Bitt Then
                                strRegningType = strRegningType & " - " & SettRefProsent(BNum(sTbl.Fields("RefusjonOrto").Value)) & "%"
                            End If
                            strRegningType = ""
                            DirekteGiro = sTbl("DirekteGiro").Value
                            strRegningType = BStr(sTbl("HPR").Value)
                            If BNum(sTbl("DelOppgjorNr").Value) > 0 Then
                                strRegningType = BStr(sTbl("DelOppgjorNr").Value)
                            End If
                        End If

                        ' Behandling Regel:

                        ' Behandling Regel2:
                        sTbl.Close()
                        sTbl = New Recordset
                        ' Loads every journal line of the bill except codes 32000, 32001 and
                        ' 22400. These lines become the rate lines of the claim.
                        sSQL = "SELECT * FROM Journal WHERE Journal.TVRID = " & TVRID & " AND Kode NOT IN (32000,32001,22400)"
                        sTbl.Open(sSQL, Con, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)

                        strRegningType = ""
                        Dim Total2 As Decimal = 0
                        Dim Total3 As Decimal = 0
                        Dim LineStringData(11) As String
                        Dim lineDataNum(2) As String
                        Dim col As Long = 1
                        ' Keeps the bill-level type and refusion so that a line switched to
                        ' TUFKjort does not affect the lines after it.
                        Dim Regningtype15Oppgj As OpusNRefType15 = Regningtype15
                        Dim RefusionOppgj As Integer = Refusion
                        While Not sTbl.EOF
                            ' A new array is needed on each pass because ReportLines stores the
                            ' array reference. Reusing one array would make every stored line show
                            ' the last line's values.
                            LineStringData = New String(11) {}
                            ' A line whose Refusjon is 75 or more has 75 taken off and is priced
                            ' as TUFKjort. For example, 85 becomes 10. Other lines and the totals
                            ' after the loop keep the bill's type and RefusjonOrto.
                            If BNum(sTbl("Refusjon").Value) >= 75 Then
                                Refusion = BNum(sTbl("Refusjon").Value) - 75
                                Regningtype15 = OpusNRefType15.TUFKjort
                            Else
                                Refusion = RefusionOppgj
                                Regningtype15 = Regningtype15Oppgj
                            End If
                            ' col starts at 1, so line numbers in ReportLines run 1, 2, 3 and so
                            ' on. The same counter indexes RadVerdi5 and RadVerdi6.
                            LineStringData(0) = col  'lnr
                            'Dato
                            If Not IsDBNull(sTbl.Fields("BehDato").Value) Then
                                LineStringData(1) = Format(BStr(sTbl("BehDato").Value), "Short Date")
                            Else
                                LineStringData(1) = Format(BStr(sTbl("Dato").Value), "Short Date")
                            End If
                            ' A positive tooth number takes regions from Flater. Only entries
                            ' whose first value is above zero are kept, together with their region
                            ' position. Jaw regions are used only when there is no tooth.
                            If BNum(sTbl("Tann").Value) > 0 Then
                                Regions = Flater(sTbl("Tann").Value, sTbl("FL1").Value, sTbl("FL2").Value, sTbl("FL3").Value, sTbl("FL4").Value, sTbl("FL5").Value, 0, 0)
                                For reg As Integer = 0 To Regions.Count - 1
                                    tValues = Regions(reg)
                                    If tValues(0) > 0.0 Then
                                        lineDataNum = New String(3) {}
                                        lineDataNum(0) = reg
                                        lineDataNum(1) = tValues(0)
                                        lineDataNum(2) = tValues(1)
                                        lineDataNum(3) = tValues(2)
                                        ToothListFlags.Add(lineDataNum)
                                    End If
                                Next
                            ElseIf Not IsDBNull(sTbl.Fields("Jaw").Value) AndAlso IsNumeric(sTbl.Fields("Jaw").Value) Then
                                Regions = Region(sTbl.Fields("Jaw").Value)
                                For reg As Integer = 0 To Regions.Count - 1
                                    tValues = Regions(reg)
                                    If tValues(2) = "J" Then
                                        lineDataNum = New String(3) {}
                                        lineDataNum(0) = 0
                                        lineDataNum(1) = tValues(0)
                                        lineDataNum(2) = tValues(1)
                                        lineDataNum(3) = tValues(2)
                                        ToothListFlags.Add(lineDataNum)
                                    End If
                                Next
                            End If

                            ' Takstnr
                            LineStringData(4) = BStr(sTbl("TakstIDRef").Value)
                            ' The count is CodeX only when the rate counts units and CodeX exceeds
                            ' 1; otherwise it is 1. For example CodeX 3 gives 3, while CodeX 0 or
                            ' 1 gives 1. Later steps multiply or divide by this count.
                            If RateUsesNoOf(BNum(sTbl("Kode").Value)) And BNum(sTbl("CodeX").Value) > 1 Then
                                LineStringData(8) = sTbl("CodeX").Value
                            Else
                                LineStringData(8) = 1
                            End If

                            ' Behandling Kol 1
                            'sjekker om det må taes hensyn til refusjon av tannhelseinstrukx
                            If Regningtype15 = OpusNRefType15.Bitt Then

                                ' Radverdier[5, X] = sTbl!FKHon
                                If DirekteOppgjor Then
                                    LineStringData(5) = BNum(sTbl("FKHon").Value)
                                Else
                                    LineStringData(5) = BNum(sTbl("FKHon1").Value)
                                End If
                            ElseIf Regningtype15 = OpusNRefType15.BittF And Refusion = 100 Then
                                If DirekteOppgjor Then
                                    LineStringData(5) = BNum(sTbl("FKHon").Value)
                                Else
                                    LineStringData(5) = BNum(sTbl("FKHon1").Value)
                                End If
                            ElseIf Regningtype15 = OpusNRefType15.BittF And Refusion <> 100 Then

                                ' Radverdier[5, X] = sTbl!FKHon2
                                ' Radverdier[6, X] = sTbl!RefHon
                                LineStringData(5) = BNum(sTbl("FKHon2").Value)
                                If DirekteOppgjor Then
                                    If FrikortBruktForrige Then
                                        If BNum(LineStringData(5)) < BNum(sTbl("RefHon").Value) Then
                                            If sTbl("Refusjon").Value = OpusNRefusion.Ref50 Then
                                                LineStringData(6) = BNum(sTbl("FKHon").Value)
                                            Else
                                                LineStringData(6) = BNum(sTbl("FKHon").Value)
                                            End If
                                        Else
                                            If sTbl("Refusjon").Value = OpusNRefusion.Ref50 Then
                                                ' Halved refund uses RefHon times the count, divided
                                                ' by 2. For example RefHon 300 with count 2 gives
                                                ' 300.
                                                LineStringData(6) = BNum(sTbl("RefHon").Value) * BNum(LineStringData(8)) / 2
                                            Else
                                                LineStringData(6) = BNum(sTbl("RefHon").Value) * BNum(LineStringData(8))
                                            End If
                                        End If
                                    Else
                                        LineStringData(6) = BNum(sTbl("FKHon").Value)
                                    End If
                                Else
                                    LineStringData(6) = BNum(sTbl("FKHon1").Value)
                                End If
                            Else
                                Select Case Regningtype15
                                    Case OpusNRefType15.PerioB, OpusNRefType15.PerioA, OpusNRefType15.Risk, OpusNRefType15.Attrisjon, OpusNRefType15.Hypo, OpusNRefType15.Allergi, OpusNRefType15.TannskadeA, OpusNRefType15.RøntgenLege
                                        ' Radverdier[5, X] = sTbl!FKHon2
                                        If Regningtype15 = OpusNRefType15.PerioB Then
                                            ' Puts the rounding remainder of FKHon2 in column 7.
                                            ' For example 412.60 minus 413 gives -0.40.
                                            ' Decimal.Round rounds halves to even, so 412.50 minus
                                            ' 412 gives 0.50. Column 7 is recomputed below in any
                                            ' case.
                                            LineStringData(7) = BNum(sTbl("FKHon2").Value) - Decimal.Round(CDec(BNum(sTbl("FKHon2").Value)))
                                        Else
                                            LineStringData(7) = BNum(sTbl("FKHon2").Value) - Decimal.Round(CDec(BNum(sTbl("FKHon2").Value)))
                                        End If

                                        LineStringData(5) = BNum(sTbl("FKHon2").Value)
                                        ' Radverdier[6, X] = sTbl!RefHon
                                        If DirekteOppgjor Then
                                            'Frikort benyttet eller ikke
                                            If FrikortBruktForrige Then    'FrikortBruktForrige

                                                ' With a frikort already used and FKHon2 below
                                                ' RefHon, the refund comes from FKHon times the
                                                ' count. On halved refund it is floored, so FKHon
                                                ' 120.75 with count 3 gives 362.25, floored to 362.
                                                If BNum(LineStringData(5)) < BNum(sTbl("RefHon").Value) Then
                                                    If sTbl("Refusjon").Value = OpusNRefusion.Ref50 Then 'Halvert refusjon

                                                        ' Radverdier[7, X] = Fix(sTbl!FKHon * Radverdier[10, X])
                                                        LineStringData(6) = Decimal.Floor(CDec(BNum((sTbl("FKHon").Value) * BNum(LineStringData(8)))))
                                                    Else 'Full refusjon

                                                        ' Radverdier[7, X] = sTbl!FKHon * Radverdier[10, X]
                                                        LineStringData(6) = BNum(sTbl("FKHon").Value) * BNum(LineStringData(8))
                                                    End If

                                                Else


                                                    ' Otherwise the refund is FKHon2 times the count,
                                                    ' again floored when the line has halved refund.
                                                    If sTbl("Refusjon").Value = OpusNRefusion.Ref50 Then 'Halvert refusjon
                                                        ' Radverdier[7, X] = Fix(sTbl!FKHon2 * Radverdier[10, X])
                                                        LineStringData(6) = Decimal.Floor(CDec(BNum(sTbl("FKHon2").Value) * BNum(LineStringData(8))))

                                                    Else 'Full refusjon
                                                        ' Radverdier[7, X] = sTbl!FKHon2 * Radverdier[10, X]
                                                        LineStringData(6) = BNum(sTbl("FKHon2").Value) * BNum(LineStringData(8))
                                                    End If


                                                End If
                                            Else
                                                ' Without a used frikort, halved refund is RefHon
                                                ' times the count halved and floored. For example
                                                ' RefHon 355 with count 1 gives 177.5, floored to
                                                ' 177. Full refund takes FKHon when FKHon2 is below
                                                ' RefHon, else RefHon times the count.
                                                If BNum(LineStringData(5)) < BNum(sTbl("RefHon").Value) Then
                                                    If sTbl("Refusjon").Value = OpusNRefusion.Ref50 Then 'Halvert refusjon
                                                        ' Radverdier[7, X] = Fix(sTbl!RefHon * Radverdier[10, X] / 2)
                                                        LineStringData(6) = Decimal.Floor(CDec(BNum(sTbl("RefHon").Value) * BNum(LineStringData(8)) / 2))
                                                    Else 'Full refusjon
                                                        LineStringData(6) = BNum(sTbl("FKHon").Value)
                                                    End If
                                                Else
                                                    If sTbl("Refusjon").Value = OpusNRefusion.Ref50 Then 'Halvert refusjon
                                                        ' Radverdier[7, X] = Fix(sTbl!RefHon * Radverdier[10, X] / 2)
                                                        LineStringData(6) = Decimal.Floor(CDec(BNum(sTbl("RefHon").Value) * BNum(LineStringData(8)) / 2))
                                                    Else 'Full refusjon
                                                        ' Radverdier[7, X] = sTbl!RefHon * Radverdier[10, X]
                                                        LineStringData(6) = BNum(sTbl("RefHon").Value) * BNum(LineStringData(8))
                                                    End If
                                                End If
                                            End If
                                        Else
                                            ' Without direct settlement, halved refund is floored
                                            ' RefHon times the count over 2. Full refund takes
                                            ' FKHon1 when the fee is below RefHon, else RefHon
                                            ' times the count.
                                            If sTbl("Refusjon").Value = OpusNRefusion.Ref50 Then
                                                LineStringData(6) = Decimal.Floor(CDec(BNum(sTbl("RefHon").Value) * BNum(LineStringData(8)) / 2))

                                            Else
                                                ' The string in column 5 is compared numerically
                                                ' here through VB's implicit conversion.
                                                If LineStringData(5) < BNum(sTbl("RefHon").Value) Then
                                                    ' Radverdier[5, X] = sTbl!FKHon1
                                                    LineStringData(6) = BNum(sTbl("FKHon1").Value)
                                                Else
                                                    LineStringData(6) = BNum(sTbl("RefHon").Value) * BNum(LineStringData(8))

                                                End If
                                            End If
                                        End If
                                    ' TUFKjort lines are always priced with no refund: the fee is
                                    ' FKHon or FKHon1 and column 6 is 0. Both are also mirrored
                                    ' into RadVerdi5 and RadVerdi6 at position col.
                                    Case OpusNRefType15.TUFKjort
                                        If col > UBound(RadVerdi5) Then
                                            ReDim Preserve RadVerdi5(CInt(col))
                                            ReDim Preserve RadVerdi6(CInt(col))
                                        End If
                                        If DirekteOppgjor Then
                                            RadVerdi5(col) = BNum(sTbl("FKHon").Value)
                                            LineStringData(5) = BNum(sTbl("FKHon").Value)
                                        Else
                                            RadVerdi5(col) = BNum(sTbl("FKHon1").Value)
                                            LineStringData(5) = BNum(sTbl("FKHon1").Value)
                                        End If
                                        RadVerdi6(col) = 0
                                        LineStringData(6) = 0
                                    ' Remaining types send the rounded FKHon2 as the fee and FKHon
                                    ' or FKHon1 as the refund.
                                    Case Else
                                        LineStringData(5) = Decimal.Round(CDec(BNum(sTbl("FKHon2").Value)))
                                        If DirekteOppgjor Then
                                            LineStringData(6) = BNum(sTbl("FKHon").Value)

                                        Else
                                            LineStringData(6) = BNum(sTbl("FKHon1").Value)
                                        End If
                                End Select
                            End If


                            ' Behandling Col 3
                            If BNum(LineStringData(5)) < 0 And BNum(LineStringData(6)) < 0 Then
                                LineStringData(7) = BNum(LineStringData(5)) - BNum(LineStringData(6))
                            ElseIf BNum(LineStringData(5)) < BNum(LineStringData(6)) Then
                                LineStringData(6) = BNum(LineStringData(5))
                                LineStringData(7) = 0
                            ElseIf sTbl("Refusjon").Value = OpusNRefusion.Ref50 Then
                                LineStringData(7) = Decimal.Round(CDec(BNum(LineStringData(5)))) - Decimal.Round(CDec(BNum(LineStringData(6))))
                            Else
                                LineStringData(7) = BNum(LineStringData(5)) - BNum(LineStringData(6))
                            End If

                            ' Rates 423 and 504 are repriced after the general rules. In most
                            ' paths FKHon2 is split into 80 percent floored as refund and 20
                            ' percent rounded up as remainder, with the fee set to 0. For example
                            ' 517 gives 413 and 104, which again sum to 517.
                            If LineStringData(4) = "423" Or LineStringData(4) = "504" Then
                                If IsRefTakst17(Regningtype15) Then
                                    If IsFrikortRef15(Regningtype15, "") Then
                                        If FrikortBruktForrige Then
                                            ' Under a ref-takst frikort type with a frikort
                                            ' already used and direct settlement, the fee becomes
                                            ' FKHon2 and column 7 its rounding remainder. The
                                            ' refund keeps the value computed earlier.
                                            LineStringData(5) = 0
                                            If DirekteOppgjor Then
                                                If Regningtype15 = OpusNRefType15.PerioB Then
                                                    LineStringData(7) = BNum(sTbl("FKHon2").Value) - Decimal.Round(CDec(BNum(sTbl("FKHon2").Value)))
                                                Else
                                                    LineStringData(7) = BNum(sTbl("FKHon2").Value) - Decimal.Round(CDec(BNum(sTbl("FKHon2").Value)))
                                                End If
                                                LineStringData(5) = BNum(sTbl("FKHon2").Value)
                                            Else
                                                LineStringData(6) = Math.Floor(BNum(sTbl("FKHon2").Value) / 100 * 80)
                                                If Regningtype15 = OpusNRefType15.PerioB Then
                                                    LineStringData(7) = Math.Ceiling(BNum(sTbl("FKHon2").Value) / 100 * 20)
                                                Else
                                                    LineStringData(7) = Math.Ceiling(BNum(sTbl("FKHon2").Value) / 100 * 20)
                                                End If
                                            End If
                                        Else
                                            LineStringData(5) = 0
                                            LineStringData(6) = Math.Floor(BNum(sTbl("FKHon2").Value) / 100 * 80)
                                            If Regningtype15 = OpusNRefType15.PerioB Then
                                                LineStringData(7) = Math.Ceiling(BNum(sTbl("FKHon2").Value) / 100 * 20)
                                            Else
                                                LineStringData(7) = Math.Ceiling(BNum(sTbl("FKHon2").Value) / 100 * 20)
                                            End If
                                        End If
                                    Else
                                        LineStringData(5) = 0
                                        LineStringData(6) = Math.Floor(BNum(sTbl("FKHon2").Value) / 100 * 80)
                                        If Regningtype15 = OpusNRefType15.PerioB Then
                                            LineStringData(7) = Math.Ceiling(BNum(sTbl("FKHon2").Value) / 100 * 20)
                                        Else
                                            LineStringData(7) = Math.Ceiling(BNum(sTbl("FKHon2").Value) / 100 * 20)
                                        End If
                                    End If
                                ElseIf IsFrikortRef15(Regningtype15, "") Then
                                    If FrikortBruktForrige Then
                                        If Regningtype15 = OpusNRefType15.PerioB Then
                                            LineStringData(7) = BNum(sTbl("FKHon2").Value) - Decimal.Round(CDec(BNum(sTbl("FKHon2").Value)))
                                        Else
                                            LineStringData(7) = BNum(sTbl("FKHon2").Value) - Decimal.Round(CDec(BNum(sTbl("FKHon2").Value)))
                                        End If
                                        LineStringData(5) = BNum(sTbl("FKHon2").Value)
                                    Else
                                        LineStringData(5) = BNum(sTbl("FKHon").Value)
                                        LineStringData(6) = ""
                                        LineStringData(7) = ""
                                    End If
                                Else
                                    ' Any other type on these two rates sends the full fee, FKHon
                                    ' or FKHon1 depending on direct settlement, with refund and
                                    ' remainder both 0.
                                    If DirekteOppgjor Then
                                        If Regningtype15 = OpusNRefType15.TUF OrElse Regningtype15 = OpusNRefType15.TUFKjort Then
                                            LineStringData(6) = 0
                                            LineStringData(5) = BNum(sTbl("FKHon").Value)
                                        Else
                                            LineStringData(5) = BNum(sTbl("FKHon").Value)
                                            LineStringData(6) = 0
                                        End If
                                    ElseIf Regningtype15 = OpusNRefType15.TUF OrElse Regningtype15 = OpusNRefType15.TUFKjort Then
                                        LineStringData(6) = 0
                                        LineStringData(5) = BNum(sTbl("FKHon1").Value)
                                    Else
                                        LineStringData(5) = BNum(sTbl("FKHon1").Value)
                                        LineStringData(6) = 0
                                    End If
                                    LineStringData(7) = 0
                                End If
                            End If

                            ' Type-specific adjustments run last, so they override the amounts set
                            ' above for the listed rate codes.
                            Select Case Regningtype15
                                Case 10
                                    'do nothing
                                Case OpusNRefType15.PerioB, OpusNRefType15.PerioA
                                    ' Perio lines leave rate 423 alone, and zero the remainder on
                                    ' 705, 706 and 707 only for PerioA. Other rate codes keep
                                    ' their remainder.
                                    If LineStringData(4) = "423" Then
                                    Else
                                        If LineStringData(4) = "705" OrElse
                                        LineStringData(4) = "706" OrElse
                                        LineStringData(4) = "707" Then
                                            If Regningtype15 = OpusNRefType15.PerioA Then
                                                ' Radverdier[8, X] = 0
                                                LineStringData(7) = 0
                                            End If
                                        Else
                                            If Regningtype15 = OpusNRefType15.PerioB OrElse Regningtype15 = OpusNRefType15.PerioA Then
                                            Else
                                                ' Radverdier[8, X] = 0
                                                LineStringData(7) = 0
                                            End If
                                        End If
                                    End If
                                    'dette burde ikke være nødvendig...........
                                    If LineStringData(4) = "501" And sTbl.Fields("Refusjon").Value = 10 Then
                                        If FrikortBruktForrige Then
                                            LineStringData(5) = BNum(sTbl("FKHon2").Value)
                                            LineStringData(7) = 0
                                            LineStringData(11) = sTbl.Fields("Refusjon").Value   'refusjonstype
                                        Else
                                            LineStringData(5) = 0
                                            LineStringData(6) = 0
                                            LineStringData(7) = 0
                                            LineStringData(11) = CStr(sTbl.Fields("Refusjon").Value)
                                        End If
                                    End If
                                ' For TUF and TUFB, the listed rate codes get FKHon as their
                                ' refund regardless of the value computed above.
                                Case OpusNRefType15.TUFB, OpusNRefType15.TUF
                                    Select Case LineStringData(4)
                                        Case "201", "202", "203", "204", "210", "211", "212", "301", "302", "303", "304", "306"
                                            LineStringData(6) = BNum(sTbl("FKHon").Value)
                                    End Select
                                Case OpusNRefType15.SAMK
                                    'Slett egenandel for behandlingene under
                                    Select Case LineStringData(4)
                                        Case "705", "706", "707"
                                            ' Radverdier[8, X] = 0
                                            LineStringData(7) = 0
                                    End Select
                            End Select

                            'add lines to support total superimposed refund
                            Total2 += BNum(LineStringData(6))
                            Total3 += BNum(LineStringData(7))
                            Total1 += BNum(LineStringData(5))
                            ' For ref-takst types, the own refund adds the fee when a frikort was
                            ' used or for BittF at 100, and the refund column otherwise. All other
                            ' types add the fee.
                            If IsRefTakst17(Regningtype15) Then
                                'Refund to the patient
                                ' Bug 2323
                                If FrikortBruktForrige = True Then
                                    OwnRefund += BNum(LineStringData(5))
                                ElseIf Regningtype15 = OpusNRefType15.BittF And Refusion = 100 Then
                                    OwnRefund += BNum(LineStringData(5))
                                ElseIf Regningtype15 = OpusNRefType15.BittF And Refusion <> 100 Then
                                    OwnRefund += BNum(LineStringData(6))
                                Else
                                    OwnRefund += BNum(LineStringData(6))
                                End If


                            Else
                                OwnRefund += BNum(LineStringData(5))

                            End If

                            ' With a frikort used, every line except BittF also adds its remainder
                            ' to the own refund.
                            If FrikortBruktForrige AndAlso Regningtype15 <> OpusNRefType15.BittF Then
                                OwnRefund += BNum(LineStringData(7))
                            End If

                            ReportLines.Add(LineStringData)
                            col += 1
                            sTbl.MoveNext()

                        End While
                        sTbl.Close()
                        sTbl = Nothing
                        ' Restores the bill-level type, since the last line may have switched it
                        ' to TUFKjort. The Total3 rules below then use the bill's type.
                        Regningtype15 = Regningtype15Oppgj

                        ' Total3 is kept only for ref-takst types other than TUFB, TUF, TUFKjort,
                        ' RøntgenLege and BittF; all the others send a sum of 0.
                        If Not IsRefTakst17(Regningtype15) Then
                            Total3 = 0
                        End If

                        If Regningtype15 = OpusNRefType15.TUFB OrElse Regningtype15 = OpusNRefType15.TUF OrElse Regningtype15 = OpusNRefType15.TUFKjort OrElse Regningtype15 = OpusNRefType15.RøntgenLege Then
                            Total3 = 0
                        End If

                        If Regningtype15 = OpusNRefType15.BittF Then
                            Total3 = 0
                        End If

                        ' When a frikort was used, Total3 is also set to 0, so the sum element
                        ' then always carries 0.
                        If FrikortBruktForrige Then
                            strRegningType = Total2 + Total3
                            Total3 = 0
                        Else
                            strRegningType = CStr(Total2)
                        End If
                        strRegningType = TVRID

                        ' Opens the treatment element with the bill's ICD10, Sykdomslistepunkt and
                        ' HPR values, the claim type and any sibling moderation. The sickness form
                        ' code and its text are also passed in.
                        BehandlerKrav.AddBehandlingTarget(BStr(RRh2!PasICD10.Value), "7110", strKravtype, "1", Trim(BStr(RRh2!Sykdomslistepunkt.Value)), Nothing, Nothing, Nothing, 0, Trim(BStr(RRh2!HPR.Value)), strLegemoderasjonstype, strLegemoderasjontypeText, sBehForm, sBehFormTekst)

                        ' If no line produced a tooth or jaw entry, IS2023 claims get the "J"
                        ' entries from Region(0). Other systems send no teeth in that case.
                        If ToothListFlags.Count = 0 Then
                            Select Case InsuranceSystem
                                Case OpusNInsuranceSystem.IS2023
                                    Regions = Region(0)
                                    For col = 0 To Regions.Count - 1
                                        tValues = Regions(col)
                                        If tValues(2) = "J" Then
                                            lineDataNum = New String(3) {}
                                            lineDataNum(0) = 0
                                            lineDataNum(1) = tValues(0)
                                            lineDataNum(2) = tValues(1)
                                            lineDataNum(3) = tValues(2)
                                            ToothListFlags.Add(lineDataNum)
                                        End If
                                    Next
                            End Select
                        End If

                        ' Under IS2023, entries with a positive tooth that are not jaw entries
                        ' send tooth and surface joined, plus the flag. Every other entry sends
                        ' its second and third values as they are. Other systems send only
                        ' positive-tooth entries and skip jaw-only ones.
                        For col = 0 To ToothListFlags.Count - 1
                            Select Case InsuranceSystem
                                Case OpusNInsuranceSystem.IS2023
                                    tValues = ToothListFlags(col)
                                    If tValues(1) > 0.0 And tValues(3) <> "J" Then
                                        BehandlerKrav.AddTann(tValues(1) & tValues(2), tValues(3))
                                    Else
                                        BehandlerKrav.AddTann(tValues(1), tValues(2))
                                    End If
                                Case Else
                                    tValues = ToothListFlags(col)
                                    If tValues(1) > 0.0 Then
                                        BehandlerKrav.AddTann(tValues(1) & tValues(2), tValues(3))
                                    End If
                            End Select
                        Next

                        ' A line is sent when its refund is nonzero or it is rate 501 with
                        ' refusion 10. The price is the fee if a frikort was used, else the
                        ' refund. Counts above 1 turn it into a unit price, so refund 600 with
                        ' count 3 sends 200. Lines with only a fee send the fee, and lines with
                        ' both at 0 are dropped.
                        For col = 0 To ReportLines.Count - 1
                            Dim line() As String = ReportLines(col)

                            If BNum(line(6)) <> 0 Or (line(4) = "501" And BNum(line(11)) = 10) Then

                                'only add takst if not only diabetic
                                If CDbl(line(8)) > 1.0 Then
                                    If FrikortBruktForrige Then
                                        BehandlerKrav.AddTakst(CDbl(line(5)) / CDbl(line(8)), "NOK", line(4), line(8))
                                    Else
                                        BehandlerKrav.AddTakst(CDbl(line(6)) / CDbl(line(8)), "NOK", line(4), line(8))
                                    End If
                                Else
                                    If FrikortBruktForrige Then
                                        BehandlerKrav.AddTakst(CDbl(line(5)), "NOK", line(4), line(8))
                                    Else
                                        BehandlerKrav.AddTakst(CDbl(line(6)), "NOK", line(4), line(8))
                                    End If
                                End If

                            ElseIf (BNum(line(5)) <> 0) Then
                                'only add takst if not only diabetic
                                If CDbl(line(8)) > 1.0 Then
                                    BehandlerKrav.AddTakst(CDbl(line(5)) / CDbl(line(8)), "NOK", line(4), line(8))
                                Else
                                    BehandlerKrav.AddTakst(CDbl(line(5)), "NOK", line(4), line(8))
                                End If
                            End If
                            BNum(Total3)
                        Next
                        ' The sum element carries Total3 as the claim and OwnRefund as the
                        ' patient's own refund, both in NOK.
                        BehandlerKrav.AddEnkeltregningSumKrav(CDbl(Total3), "NOK", OwnRefund, "NOK")
                        ' This path calls StepOut three times against three Add…Target calls,
                        ' matching the single StepOut after the bill element in the credit path.
                        BehandlerKrav.StepOut()
                        BehandlerKrav.StepOut()
                        RRh2.Close()


                    End If

                End If
            Catch ex As Exception
                ' The caller gets Nothing instead of the handler, and the exception itself is not
                ' kept.
                BehandlerKrav = Nothing
            Finally
                ' LukkRecordset is called for every recordset, including ones already closed or
                ' set to Nothing on the normal and credit paths.
                LukkRecordset(sTbl)
                LukkRecordset(RRh2)
                LukkRecordset(RRpat)
            End Try


            Return BehandlerKrav
        End Function

    End Class
End Namespace
