' Builds the claim content for one settlement by reading the invoice, the patient and the journal
' lines through ADODB on the shared connection Con, and feeding them in a fixed order into the
' BehandlerKravHandler passed in. The journal ID leads to the invoice row in TKassen. A credit run
' stops after the invoice target. Otherwise the patient, treatment, diagnosis, fee lines and teeth
' follow. Each journal line becomes a string array of amounts whose values depend on refund type,
' direct settlement and free-card date, and running totals over those arrays feed the treatment
' target. The Finally block closes the recordsets.
Option Strict Off
Option Explicit On

Imports OPUS.UI.General
Imports System.Xml
Imports System.Security.Cryptography.X509Certificates
Imports System.Xml.Serialization
Imports Galbemex.Unique.Common.Libraries.Samhandling
Imports Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Common
Imports Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1
Imports Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages
Imports Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.BehandlerKrav

Imports ADODB
Imports OPUS.Core.BusinessLogic

Namespace GalbemexLink
    Partial Public Class cls_HELFO

        ''' <summary>
        ''' Returns the same handler it was given, filled in. It returns Nothing if any exception
        ''' escapes, and returns the handler untouched when jrID is not positive or no invoice row
        ''' is found. The handler calls are made in this order: invoice target, paid deductible,
        ''' patient target, StepOut, treatment target, diagnosis, one AddTakst per priced line,
        ''' AddTann entries, then two StepOut calls.
        ''' </summary>
        Public Function SkrivNoTrygdSkjema19(ByVal BehandlerKrav As BehandlerKravHandler, ByVal jrID As Integer, ByVal PrintRpt As Boolean, ByVal InsuranceSystem As OpusNInsuranceSystem, Optional bForce As Boolean = False, Optional _kredit As Boolean = False) As BehandlerKravHandler

            Dim _TannArr(30) As String
            Dim _ProsArr(30) As String
            Dim _Tannliste(30) As String
            Dim _ProsListe(30) As String
            ' TakstArray and ProsArray are written only for lines treated as TUFKjort. They are
            ' grown with ReDim Preserve once the line counter passes their 31 slots.
            Dim TakstArray(30) As String
            Dim ProsArray(30) As String

            Dim enkeltTakstFradrag As String

            Dim _RefusjonType As String = ""
            Dim _orto As Integer
            ' Running sum of column 5 of every fee line.
            Dim FratrHonor As Decimal

            Dim RegningID As Long
            Dim langline As String
            Dim i As Long
            Dim DR As ADODB.Recordset

            Dim ortosjekk As Boolean
            Dim splitRegning As Boolean
            Dim FlList As New ArrayList
            Dim TannList As New ArrayList
            Dim TakstList As New ArrayList


            Dim Sex As String
            Dim idType As String
            Dim ID As String
            Dim birthDate As DateTime

            Dim rsRegning As ADODB.Recordset
            Dim rsPas As ADODB.Recordset

            Dim bRefTakst As Boolean
            Dim bAndelAvTakst As Boolean


            Dim bOrto As Boolean
            Dim iOrto As Short
            Dim indicator As String = Nothing
            Dim indicatorCode As String = Nothing
            Dim indicatorText As String = Nothing
            Dim officeCode As String = Nothing
            Dim officeText As String = Nothing

            ' Holds the claim date passed to AddEnkeltregningTarget: the latest BehDato on the
            ' invoice, or the journal date when that is null. It stays Nothing if the MAX query
            ' returns no row.
            Dim DkaFormula As String = Nothing
            Dim treatmentDate As String = Nothing
            ' Assigning Nothing to a Double gives 0, so this running total starts at zero.
            Dim RefTakstkroner As Double = Nothing


            Try
                If jrID > 0 Then
                    'Get the primary treatment for this oppgjør
                    DR = New ADODB.Recordset

                    ' Joins the invoice table to the journal on TVRID to find the invoice that
                    ' owns journal line jrID, and that line's date.
                    langline = "SELECT TKassen.*, Journal.BID, Journal.RID, Journal.Dato, Journal.BehDato" _
                                & " FROM TKassen LEFT JOIN Journal ON TKassen.ID = Journal.TVRID" _
                                & " WHERE Journal.ID = " & jrID

                    DR.Open(langline, Con, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)

                    If DR.EOF = False Then
                        ' If the journal line is not found, RegningID stays 0 and the later
                        ' queries look up invoice ID 0.
                        RegningID = CLng(BNum(DR.Fields("ID").Value))
                        treatmentDate = EDIDato(CDate(DR.Fields("Dato").Value))
                    End If


                    'Find the date of treatment for the specific Journal (Get the BehDato of the NoneZeroLine)
                    LukkRecordset(DR)
                    DR = New ADODB.Recordset
                    ' Takes the latest treatment date over all journal lines of the invoice, not
                    ' only the line given.
                    langline = "SELECT MAX(BehDato) AS Behdato FROM Journal WHERE (TVRID = " & RegningID & ")"
                    DR.Open(langline, Con, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)

                    If DR.EOF = False Then
                        If Not IsDBNull(DR.Fields("BehDato").Value) Then
                            DkaFormula = DR.Fields("BehDato").Value
                        Else
                            DkaFormula = treatmentDate
                        End If
                    End If

                    rsRegning = New ADODB.Recordset

                    langline = "Select * From TKassen Where ID=" & RegningID

                    ' Keyset cursor with optimistic locking. Only reads follow in this method.
                    rsRegning.Open(langline, Con, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)

                    If rsRegning.EOF = False Then

                        'Create the ERF message structure.
                        If _kredit = True Then
                            BehandlerKrav.AddEnkeltregningTarget(CheckGuid(rsRegning.Fields("KredittGuid").Value), BBoolToStr(_kredit), rsRegning.Fields("ID").Value, DkaFormula, BStr(rsRegning.Fields("Merknad").Value))
                            BehandlerKrav.StepOut()
                            Return BehandlerKrav
                        Else
                            BehandlerKrav.AddEnkeltregningTarget(CheckGuid(rsRegning.Fields("RegningGuid").Value), BBoolToStr(_kredit), rsRegning.Fields("ID").Value, DkaFormula, BStr(rsRegning.Fields("Merknad").Value))
                            ' A normal invoice uses RegningGuid and always records a
                            ' paid-deductible entry with the arguments False and True.
                            BehandlerKrav.AddBetaltEgenandel(False, True)
                        End If

                        rsPas = New ADODB.Recordset
                        rsPas.Open("Select * From Patient Where ActorID=" & rsRegning.Fields("PID").Value, Con, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)

                        If rsPas.EOF = False Then
                            ' The patient's ortho flag and refund level are read first. The
                            ' invoice's RefusjonOrto can change them further down.
                            If rsPas.Fields("OrthoRecord").Value = True Then
                                bOrto = True
                                iOrto = BNum(rsPas.Fields("OrthoRefund").Value)
                            End If

                            Sex = CStr(BNum(rsPas.Fields("Sex").Value))
                            ' A sex value of 0, or an empty value that BNum turns into 0, is
                            ' replaced by "9".
                            If CDbl(Sex) = 0 Then
                                Sex = CStr(2 + 7)
                            End If

                            ' A nonzero HasDNumber selects the DNR identity. The number is then
                            ' built by BuildDNumber from the birth date plus the 5-character
                            ' personal number.
                            If rsPas.Fields("HasDNumber").Value <> 0 Then
                                If IsDate(rsPas.Fields("BirthDate").Value) = True Then
                                    birthDate = EDIDato(rsPas.Fields("BirthDate").Value)

                                    ' Only a 5-character personal number yields an ID. Any other
                                    ' length sends the ID type with no ID.
                                    If Len(BStr(rsPas.Fields("PersonalNo").Value)) = 5 Then
                                        idType = ("DNR")
                                        ID = BuildDNumber(rsPas.Fields("BirthDate").Value) & BStr(rsPas.Fields("PersonalNo").Value)
                                    Else
                                        idType = ("DNR")
                                        ID = Nothing
                                    End If
                                Else
                                    birthDate = Nothing
                                    idType = Nothing
                                    ID = Nothing
                                End If
                            Else
                                If IsDate(rsPas.Fields("BirthDate").Value) = True Then
                                    birthDate = EDIDato(rsPas.Fields("BirthDate").Value)

                                    If Len(BStr(rsPas.Fields("PersonalNo").Value)) = 5 Then
                                        idType = "FNR"
                                        ' The FNR is the birth date as ddMMyy followed by the 5
                                        ' digits. A birth date of 1 May 1990 with 12345 gives
                                        ' "01059012345".
                                        ID = Format(rsPas.Fields("BirthDate").Value, "ddMMyy") & BStr(rsPas.Fields("PersonalNo").Value)
                                    Else
                                        idType = "FNR"
                                        ID = Nothing
                                    End If
                                Else
                                    birthDate = Nothing
                                    idType = Nothing
                                    ID = Nothing
                                End If
                            End If
                            BehandlerKrav.AddPatientTarget(LTStrTrim(rsPas.Fields("LastName").Value), Nothing, LTStrTrim(rsPas.Fields("FirstName").Value), Sex, "NO", ID, idType, "8116", birthDate, "1", Nothing)
                        Else
                            ' When no patient row matches PID, fixed literal values are sent
                            ' instead of patient data.
                            BehandlerKrav.AddPatientTarget("family", "middle", "given", "0", "NO", "00000000000", "XXX", "8116", Date.Parse("1990-05-01"), "1", Nothing)
                        End If
                        ' Closes the patient element opened by AddPatientTarget, so the treatment
                        ' data that follows is not nested inside it.
                        BehandlerKrav.StepOut()

                        ' Invoice type 5 gives indicator "K" and type 4 gives "Y". A free-card
                        ' date on the invoice overrides either of them with "F".
                        If rsRegning.Fields("Regningtype").Value = 5 Then
                            indicator = "K"
                        ElseIf rsRegning.Fields("Regningtype").Value = 4 Then
                            indicator = "Y"
                        End If

                        If IsDate(rsRegning.Fields("PasFrikortDato").Value) = True Then
                            indicator = "F"
                        End If

                        ' Ortho refund level 4 or 5 sets the sibling-discount code "S". The same
                        ' rule is applied again below for Bitt invoices, using the invoice's own
                        ' level.
                        If bOrto Then
                            If iOrto = 4 Or iOrto = 5 Then
                                indicatorCode = "S"
                                indicatorText = "Søskenmoderasjon"
                            End If
                        End If

                        If IsDBNull(rsRegning.Fields("BehForm").Value) = False Then
                            ' The treatment-form code is trimmed before its text is looked up, and
                            ' both are sent with the treatment target.
                            officeCode = Trim(BStr(rsRegning.Fields("BehForm").Value))
                            officeText = GetBehFormTekstFraKode(officeCode)
                        End If

                        LukkRecordset(DR)
                        DR = New ADODB.Recordset
                        ' Re-reads the same invoice row through the journal join to get the
                        ' invoice-level fields used in the pricing below.
                        langline = "SELECT TKassen.*, Journal.BID, Journal.RID, Journal.Dato" _
                                    & " FROM TKassen LEFT JOIN Journal ON TKassen.ID = Journal.TVRID" _
                                    & " WHERE Journal.ID = " & jrID

                        DR.Open(langline, Con, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)
                        Dim RHullType As OpusNRefType15
                        Dim dOppkreving As String
                        Dim bDirOpp As Boolean
                        Dim bDirGiro As Boolean
                        Dim hpr As String
                        Dim bPasFrikortDate As Boolean
                        Dim delOppgjorNr As String

                        If Not DR.EOF Then
                            ' RegningID is refreshed from this row, so it matches the invoice
                            ' whose lines are read next.
                            RegningID = CLng(BNum(DR.Fields("ID").Value))
                            dOppkreving = Format(BStr(DR.Fields("Dato").Value), "Short Date")
                            Dim sicd As String = BStr(DR.Fields("PasDiagnose").Value)
                            Dim sicd10 As String = BStr(DR.Fields("PasICD10").Value)
                            Dim newPatient As Boolean = CBool(DR.Fields("NyPasient").Value)
                            Dim forTannlege As String = BStr(DR.Fields("PasForrigeTannlege").Value)
                            ' Any non-empty PasFrikortDato counts as a free-card date. This flag
                            ' steers most of the amount choices in the loop below.
                            If BStr(DR.Fields("PasFrikortDato").Value) <> "" Then
                                bPasFrikortDate = True
                            End If
                            Dim trygdkontor As String = BStr(DR.Fields("PasFrikortTrygdekontor").Value)
                            bDirOpp = CBool(DR.Fields("DirekteOppgjor").Value)

                            ortosjekk = False

                            _RefusjonType = NoRefTypeLangTekst09(BNum(DR.Fields("Regningtype").Value))
                            Dim Hode As Boolean = CBool(DR.Fields("Rettighet").Value)
                            ' RHullType starts as the invoice type, but the loop below switches it
                            ' to TUFKjort for a journal line with Refusjon of 75 or more. The next
                            ' line and the totals and checks after the loop use the invoice type
                            ' again.
                            RHullType = BNum(DR.Fields("Regningtype").Value)
                            _orto = BNum(DR.Fields("RefusjonOrto").Value)


                            ' GET ORTO CASEPOINTS
                            If RHullType = OpusNRefType15.Bitt Then
                                If Not bOrto And _orto > 0 Then
                                    bOrto = True
                                    iOrto = _orto
                                    If iOrto = 4 Or iOrto = 5 Then
                                        indicatorCode = "S"
                                        indicatorText = "Søskenmoderasjon"
                                    End If
                                End If

                                If bOrto = True AndAlso (iOrto <> 4 Or iOrto <> 5) Then
                                    If _orto = 4 Or _orto = 5 Then
                                        iOrto = _orto
                                        If iOrto = 4 Or iOrto = 5 Then
                                            indicatorCode = "S"
                                            indicatorText = "Søskenmoderasjon"
                                        End If
                                    End If
                                End If
                            Else
                                ' Other invoice types clear the ortho flag and level. Any "S"
                                ' indicator set earlier from the patient row is left as it is.
                                bOrto = False
                                iOrto = 0
                            End If

                            If RHullType = OpusNRefType15.Bitt Then
                                _RefusjonType = _RefusjonType & " - " & SettRefProsent(BNum(DR.Fields("RefusjonOrto").Value)) & "%"
                            End If

                            bDirGiro = CBool(DR.Fields("DirekteGiro").Value)

                            hpr = BStr(DR.Fields("HPR").Value)
                            If BNum(DR.Fields("DelOppgjorNr").Value) > 0 Then
                                delOppgjorNr = BStr(DR.Fields("DelOppgjorNr").Value)
                            End If


                        End If

                        'Takstnumre mer enn 75% refusjon
                        LukkRecordset(DR)
                        DR = New ADODB.Recordset
                        ' Selects every journal line of the invoice except codes 32000, 32001 and
                        ' 22400. Each row selected becomes one fee line.
                        langline = "SELECT * FROM Journal WHERE Journal.TVRID = " & RegningID & " AND Kode NOT IN (32000,32001,22400)"
                        DR.Open(langline, Con, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)

                        Dim Hon As Decimal = 0
                        Dim RefHon As Decimal = 0
                        Dim NoHon As Decimal = 0
                        Dim tmpHon As Integer

                        i = 1

                        Dim linje(11) As String
                        ' Keeps the invoice-level type, so each line can switch back to it after a
                        ' TUFKjort line.
                        Dim RHullTypeOppgj As OpusNRefType15 = RHullType

                        While Not DR.EOF

                            ' A new array is needed for each row. TakstList stores a reference to
                            ' it, and reusing one array would make every stored line show the
                            ' values of the last row.
                            linje = New String(11) {}

                            ' A line with Refusjon of 75 or more is priced as TUFKjort for this
                            ' row only.
                            If BNum(DR.Fields("Refusjon").Value) >= 75 Then
                                tmpHon = DR.Fields("Refusjon").Value - 75
                                RHullType = OpusNRefType15.TUFKjort
                            Else
                                RHullType = RHullTypeOppgj
                            End If

                            ' Array columns used below: 0 line number, 1 date, 4 rate code, 5 fee
                            ' amount, 6 refund amount, 7 remainder, 8 count, 11 refund code for
                            ' the special 501 case.
                            linje(0) = CStr(i)

                            If Not IsDBNull(DR.Fields("BehDato").Value) Then
                                linje(1) = Format(BStr(DR.Fields("BehDato").Value), "Short Date")
                            Else
                                linje(1) = Format(BStr(DR.Fields("Dato").Value), "Short Date")
                            End If

                            If BNum(DR.Fields("Tann").Value) > 0 Then
                                ' Flater returns one entry per tooth surface as tooth number,
                                ' surface and extraction mark. Only entries with a positive tooth
                                ' number are kept, and the loop index is stored with each.
                                FlList = Flater(CShort(DR.Fields("Tann").Value), CBool(DR.Fields("FL1").Value), CBool(DR.Fields("FL2").Value), CBool(DR.Fields("FL3").Value), CBool(DR.Fields("FL4").Value), CBool(DR.Fields("FL5").Value), 0, 0)

                                Dim linje2 As String()
                                For j As Integer = 0 To FlList.Count - 1
                                    linje2 = FlList(j)
                                    If CDbl(linje2(0)) > 0 Then
                                        ' ReDim allocates a fresh array for each tooth, for the
                                        ' same reason as the new line array: TannList keeps
                                        ' references.
                                        ReDim _Tannliste(3)

                                        _Tannliste(0) = CStr(j) ' Loop index used as list index 
                                        _Tannliste(1) = linje2(0) ' Tooth Number
                                        _Tannliste(2) = linje2(1) ' Tooth Surface
                                        _Tannliste(3) = linje2(2) ' Extraction

                                        TannList.Add(_Tannliste)
                                    End If
                                Next
                            ElseIf Not IsDBNull(DR.Fields("Jaw").Value) Then
                                If IsNumeric(DR.Fields("Jaw").Value) Then
                                    ' When no tooth is given, a numeric Jaw value is expanded by
                                    ' Region. Only entries whose third field is "J" are kept, and
                                    ' they get index 0.
                                    FlList = Region(DR.Fields("Jaw").Value)
                                    Dim linje2 As String()
                                    For j As Integer = 0 To FlList.Count - 1
                                        linje2 = FlList(j)
                                        If linje2(2) = "J" Then
                                            ReDim _Tannliste(3)
                                            _Tannliste(0) = CStr(0)
                                            _Tannliste(1) = linje2(0) ' Tooth number
                                            _Tannliste(2) = linje2(1) ' Tooth surface
                                            _Tannliste(3) = linje2(2) ' Extraction

                                            TannList.Add(_Tannliste)
                                        End If
                                    Next
                                End If
                            End If
                            linje(4) = BStr(DR.Fields("TakstIDRef").Value)

                            ' The count comes from CodeX only when the rate code is counted per
                            ' unit and CodeX is above 1. Otherwise it is 1, so the divisions by
                            ' count further down never divide by zero.
                            If RateUsesNoOf(CInt(BNum(DR.Fields("Kode").Value))) And (BNum(DR.Fields("CodeX").Value) > 1) Then
                                linje(8) = CStr(DR.Fields("CodeX").Value)
                            Else
                                linje(8) = CStr(1)
                            End If

                            ' Bitt, and BittF at 100 percent ortho, take the direct-settlement fee
                            ' FKHon or else FKHon1 into column 5, and set no refund column here.
                            If RHullType = OpusNRefType15.Bitt Then
                                If bDirOpp = True Then
                                    linje(5) = CStr(BNum(DR.Fields("FKHon").Value))
                                Else
                                    linje(5) = CStr(BNum(DR.Fields("FKHon1").Value))
                                End If
                            ElseIf RHullType = OpusNRefType15.BittF And _orto = 100 Then
                                If bDirOpp = True Then
                                    linje(5) = CStr(BNum(DR.Fields("FKHon").Value))
                                Else
                                    linje(5) = CStr(BNum(DR.Fields("FKHon1").Value))
                                End If
                            ElseIf RHullType = OpusNRefType15.BittF And _orto <> 100 Then

                                ' For BittF below 100 percent, column 5 is always FKHon2, and the
                                ' refund column depends on direct settlement, free card and the 50
                                ' percent rule.
                                linje(5) = CStr(BNum(DR.Fields("FKHon2").Value))

                                If bDirOpp = True Then
                                    If bPasFrikortDate Then
                                        If BNum(linje(5)) < BNum(DR.Fields("RefHon").Value) Then
                                            If DR.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
                                                linje(6) = CStr(BNum(DR.Fields("FKHon").Value))
                                            Else
                                                linje(6) = CStr(BNum(DR.Fields("FKHon").Value))
                                            End If
                                        Else
                                            If DR.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
                                                ' With a 50 percent refund, the refund is half of
                                                ' RefHon times the count. RefHon 300 with count 2
                                                ' gives 300.
                                                linje(6) = CStr(BNum(DR.Fields("RefHon").Value) * BNum(linje(8)) / 2)
                                            Else
                                                linje(6) = CStr(BNum(DR.Fields("RefHon").Value) * BNum(linje(8)))
                                            End If
                                        End If
                                    Else
                                        linje(6) = CStr(BNum(DR.Fields("FKHon").Value))
                                    End If
                                Else
                                    linje(6) = CStr(BNum(DR.Fields("FKHon1").Value))
                                End If

                            Else

                                Select Case RHullType
                                    Case OpusNRefType15.TUFKjort ' TUF
                                        ' TUFKjort lines record the fee in both the arrays and
                                        ' column 5, with a refund of 0. The remainder is then
                                        ' worked out by the step after the Select.
                                        If i > UBound(TakstArray) Then ReDim Preserve TakstArray(i), ProsArray(i)
                                        If bDirOpp = True Then
                                            TakstArray(i) = CStr(BNum(DR.Fields("FKHon").Value))
                                            linje(5) = CStr(BNum(DR.Fields("FKHon").Value))
                                        Else
                                            TakstArray(i) = CStr(BNum(DR.Fields("FKHon1").Value))
                                            linje(5) = CStr(BNum(DR.Fields("FKHon1").Value))
                                        End If
                                        ProsArray(i) = CStr(0)
                                        linje(6) = CStr(0)
                                    Case OpusNRefType15.PerioB, 11, 12, OpusNRefType15.Attrisjon, OpusNRefType15.Hypo, OpusNRefType15.Allergi, OpusNRefType15.TannskadeA, OpusNRefType15.RøntgenLege
                                        If DR.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
                                            ' The remainder keeps only the part lost by rounding.
                                            ' Math.Round on a Decimal rounds half to even, so
                                            ' FKHon2 412.50 gives 0.50, while 413.50 gives -0.50.
                                            linje(7) = CStr(BNum(DR.Fields("FKHon2").Value) - CDbl(Math.Round(CDec(BNum(DR.Fields("FKHon2").Value)))))
                                            linje(5) = CStr(BNum(DR.Fields("FKHon2").Value))
                                        Else
                                            linje(5) = CStr(BNum(DR.Fields("FKHon2").Value))
                                        End If

                                        ' For direct settlement, the refund is whichever base is
                                        ' chosen by free card and by comparing the fee to RefHon,
                                        ' multiplied by the count. For 50 percent lines,
                                        ' Math.Floor trims the result to whole kroner: 150.50
                                        ' times 3 gives 451.
                                        If bDirOpp = True Then
                                            If bPasFrikortDate = True Then
                                                If BNum(linje(5)) < BNum(DR.Fields("RefHon").Value) Then
                                                    If DR.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
                                                        linje(6) = CStr(Math.Floor(CDec(BNum(DR.Fields("FKHon").Value) * BNum(linje(8)))))
                                                    Else
                                                        linje(6) = CStr(BNum(DR.Fields("FKHon").Value) * BNum(linje(8)))
                                                    End If
                                                Else
                                                    If DR.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
                                                        linje(6) = CStr(Math.Floor(CDec(BNum(DR.Fields("FKHon2").Value) * BNum(linje(8)))))
                                                    Else
                                                        linje(6) = CStr(BNum(DR.Fields("FKHon2").Value) * BNum(linje(8)))
                                                    End If
                                                End If
                                            Else
                                                If BNum(linje(5)) < BNum(DR.Fields("RefHon").Value) Then
                                                    If DR.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
                                                        linje(6) = CStr(Math.Floor(CDec(BNum(DR.Fields("RefHon").Value) * BNum(linje(8)) / 2)))
                                                    Else
                                                        linje(6) = CStr(BNum(DR.Fields("FKHon").Value))
                                                    End If
                                                Else
                                                    If DR.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
                                                        linje(6) = CStr(Math.Floor(CDec(BNum(DR.Fields("RefHon").Value) * BNum(linje(8)) / 2)))
                                                    Else
                                                        linje(6) = CStr(BNum(DR.Fields("RefHon").Value) * BNum(linje(8)))
                                                    End If
                                                End If
                                            End If

                                        Else
                                            ' Without direct settlement, a 50 percent line gets
                                            ' half of RefHon times the count, floored. Other lines
                                            ' get FKHon1 when the fee is below RefHon, and
                                            ' otherwise RefHon times the count.
                                            If DR.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
                                                linje(6) = CStr(Math.Floor(CDec(BNum(DR.Fields("RefHon").Value) * BNum(linje(8)) / 2)))
                                            Else
                                                If CDbl(linje(5)) < BNum(DR.Fields("RefHon").Value) Then
                                                    linje(6) = CStr(BNum(DR.Fields("FKHon1").Value))
                                                Else
                                                    linje(6) = CStr(BNum(DR.Fields("RefHon").Value) * BNum(linje(8)))
                                                End If
                                            End If
                                        End If
                                    Case Else
                                        ' All remaining types send the fee rounded half to even,
                                        ' with FKHon or FKHon1 as refund depending on direct
                                        ' settlement.
                                        linje(5) = CStr(Math.Round(CDec(BNum(DR.Fields("FKHon2").Value))))
                                        If bDirOpp = True Then
                                            linje(6) = CStr(BNum(DR.Fields("FKHon").Value))
                                        Else
                                            linje(6) = CStr(BNum(DR.Fields("FKHon1").Value))
                                        End If
                                End Select
                            End If

                            ' Em Calculations
                            If BNum(linje(5)) < 0 And BNum(linje(6)) < 0 Then
                                linje(7) = CStr(BNum(linje(5)) - BNum(linje(6)))

                            ElseIf BNum(linje(5)) < BNum(linje(6)) Then
                                linje(6) = CStr(BNum(linje(5)))
                                linje(7) = CStr(0)

                            ElseIf DR.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
                                linje(7) = CStr(Math.Round(CDec(BNum(linje(5)))) - Math.Round(CDec(BNum(linje(6)))))
                            Else
                                linje(7) = CStr(BNum(linje(5)) - BNum(linje(6)))
                            End If
                            ' End Em Calculation

                            ' Add takst without refunds
                            If linje(4) = "423" Or linje(4) = "504" Then ' Kompositt fyllinger og heldekkende krone

                                ' For these two codes, types accepted by IsRefTakst17 split FKHon2
                                ' 80/20 into refund and remainder, with column 5 set to 0: 1000
                                ' gives 800 and 200. The exception is a free-card line with direct
                                ' settlement, which keeps FKHon2 as the fee. PerioB always keeps a
                                ' remainder of 0.
                                If IsRefTakst17(CType(RHullType, mod_Misc.OpusNRefType15)) Then
                                    If IsFrikortRef15(CType(RHullType, mod_Misc.OpusNRefType15), "") Then
                                        If bPasFrikortDate Then
                                            linje(5) = CStr(0)
                                            If bDirOpp = True Then
                                                If RHullType = OpusNRefType15.PerioB Then
                                                    linje(7) = CStr(0)
                                                Else
                                                    linje(7) = CStr(BNum(DR.Fields("FKHon2").Value) - CDbl(Math.Round(CDec(BNum(DR.Fields("FKHon2").Value)))))
                                                End If
                                                linje(5) = CStr(BNum(DR.Fields("FKHon2").Value))
                                            Else
                                                linje(6) = CStr((BNum(DR.Fields("FKHon2").Value) / 100) * 80)
                                                If RHullType = OpusNRefType15.PerioB Then
                                                    linje(7) = CStr(0)
                                                Else
                                                    linje(7) = CStr((BNum(DR.Fields("FKHon2").Value) / 100) * 20)
                                                End If
                                            End If
                                        Else
                                            linje(5) = CStr(0)
                                            linje(6) = CStr((BNum(DR.Fields("FKHon2").Value) / 100) * 80)
                                            If RHullType = OpusNRefType15.PerioB Then
                                                linje(7) = CStr(0)
                                            Else
                                                linje(7) = CStr((BNum(DR.Fields("FKHon2").Value) / 100) * 20)
                                            End If
                                        End If
                                    Else
                                        linje(5) = CStr(0)
                                        linje(6) = CStr((BNum(DR.Fields("FKHon2").Value) / 100) * 80)
                                        If RHullType = OpusNRefType15.PerioB Then
                                            linje(7) = CStr(0)
                                        Else
                                            linje(7) = CStr((BNum(DR.Fields("FKHon2").Value) / 100) * 20)
                                        End If
                                    End If
                                Else
                                    ' For other types, a free card sends FKHon2 as the fee.
                                    ' Without one, the fee is FKHon, and refund and remainder
                                    ' become empty strings. Types that do not pass IsFrikortRef15
                                    ' send the settlement fee with no refund and no remainder.
                                    If IsFrikortRef15(CType(RHullType, mod_Misc.OpusNRefType15), "") Then
                                        If bPasFrikortDate Then
                                            If RHullType = OpusNRefType15.PerioB Then
                                                linje(7) = CStr(0)
                                            Else
                                                linje(7) = CStr(BNum(DR.Fields("FKHon2").Value) - CDbl(Math.Round(CDec(BNum(DR.Fields("FKHon2").Value)))))
                                            End If
                                            linje(5) = CStr(BNum(DR.Fields("FKHon2").Value))
                                        Else
                                            linje(5) = CStr(BNum(DR.Fields("FKHon").Value))
                                            linje(6) = ""
                                            linje(7) = ""
                                        End If
                                    Else
                                        If bDirOpp = True Then
                                            If RHullType = OpusNRefType15.TUF OrElse RHullType = OpusNRefType15.TUFKjort Then
                                                linje(6) = CStr(0)
                                                linje(5) = CStr(BNum(DR.Fields("FKHon").Value))
                                            Else
                                                linje(5) = CStr(BNum(DR.Fields("FKHon").Value))
                                                linje(6) = CStr(0)
                                            End If
                                        Else
                                            If RHullType = OpusNRefType15.TUF OrElse RHullType = OpusNRefType15.TUFKjort Then
                                                linje(6) = CStr(0)
                                                linje(5) = CStr(BNum(DR.Fields("FKHon1").Value))
                                            Else
                                                linje(5) = CStr(BNum(DR.Fields("FKHon1").Value))
                                                linje(6) = CStr(0)
                                            End If
                                        End If
                                        linje(7) = CStr(0)
                                    End If
                                End If
                            End If

                            ' Rules by invoice type, applied last, so they override the amounts
                            ' set above.
                            Select Case RHullType
                                ' For types 19 and 20, the listed rate codes get the full FKHon as
                                ' refund.
                                Case 19, 20

                                    Select Case CStr(linje(4))

                                        Case "201", "202", "203", "204", "210", "211", "212", "301", "302", "303", "304", "306"
                                            linje(6) = CStr(BNum(DR.Fields("FKHon").Value))
                                    End Select

                                ' For PerioA, only codes 705 to 707 lose their remainder. For
                                ' PerioB, every code except 423 and 705 to 707 does.
                                Case OpusNRefType15.PerioB, OpusNRefType15.PerioA

                                    Select Case CStr(linje(4))
                                        Case "423" 'do nothing
                                        Case "705", "706", "707"
                                            If RHullType = OpusNRefType15.PerioA Then linje(7) = CStr(0)
                                        Case Else
                                            If RHullType <> OpusNRefType15.PerioA Then linje(7) = CStr(0)
                                    End Select

                                    If CStr(linje(4)) = "501" And DR.Fields("Refusjon").Value = 10 Then 'This code is specific to 501 code, if refusion is 50 %
                                        If bPasFrikortDate Then 'Deminimis starts first treatment day
                                            linje(5) = CStr(BNum(DR.Fields("FKHon2").Value)) 'Betaler halv pris
                                            linje(7) = CStr(0) 'Fratrekk settes til null, siden innbetaling er kalkulert allerede.
                                            linje(11) = CStr(DR.Fields("Refusjon").Value)
                                        Else
                                            linje(5) = CStr(0) 'Innsender betaler alt
                                            linje(6) = CStr(0)
                                            linje(7) = CStr(0) 'Fratrekk settes til null, siden innbetaling er kalkulert allerede.
                                            linje(11) = CStr(DR.Fields("Refusjon").Value)
                                        End If
                                    End If 'Special 501 conditions finished here

                                ' SAMK clears the remainder on codes 705 to 707 only.
                                Case OpusNRefType15.SAMK

                                    Select Case CStr(linje(4))
                                        Case "705", "706", "707"
                                            linje(7) = CStr(0)
                                    End Select

                            End Select



                            ' Running totals over all lines: refunds, remainders and fees.
                            Hon = Hon + BNum(linje(6))
                            NoHon = NoHon + BNum(linje(7))
                            FratrHonor = FratrHonor + BNum(linje(5))

                            ' For types passing IsRefTakst17, the total takes the fee column when
                            ' there is a free card or when BittF is at 100 percent ortho, and the
                            ' refund column otherwise. All other types sum the fee column.
                            If IsRefTakst17(CType(RHullType, mod_Misc.OpusNRefType15)) Then

                                If bPasFrikortDate Then
                                    RefTakstkroner = RefTakstkroner + BNum(linje(5))
                                ElseIf _orto = 100 And RHullType = OpusNRefType15.BittF Then
                                    RefTakstkroner = RefTakstkroner + BNum(linje(5))
                                ElseIf _orto <> 100 And RHullType = OpusNRefType15.BittF Then
                                    RefTakstkroner = RefTakstkroner + BNum(linje(6))
                                Else
                                    RefTakstkroner = RefTakstkroner + BNum(linje(6))
                                End If

                            Else
                                RefTakstkroner = RefTakstkroner + BNum(linje(5))
                            End If

                            ' With a free card, the remainder is added on top for every line type
                            ' except BittF.
                            If bPasFrikortDate Then
                                If RHullType <> OpusNRefType15.BittF Then
                                    RefTakstkroner = RefTakstkroner + BNum(linje(7))
                                End If
                            End If

                            TakstList.Add(linje)

                            ' The counter is also the TakstArray index, so it must rise only once
                            ' per row.
                            i += 1 'Next line
                            DR.MoveNext()

                        End While
                        LukkRecordset(DR)
                        DR = Nothing
                        ' Restores the invoice-level type. The remainder rules and the totals
                        ' below depend on it, and not on the type of the last line.
                        RHullType = RHullTypeOppgj

                        ' The remainder total is kept only for invoices of a type accepted by
                        ' IsRefTakst17. The checks that follow also zero it for PerioB, types 19
                        ' to 22, RøntgenLege and BittF.
                        If Not IsRefTakst17(CType(RHullType, mod_Misc.OpusNRefType15)) Then 'Not Utgift av slag A

                            If RHullType = OpusNRefType15.PerioB Then
                                NoHon = 0
                            Else
                                NoHon = 0
                            End If

                        End If

                        If RHullType = OpusNRefType15.PerioB OrElse (RHullType >= 19 AndAlso RHullType <= 22) OrElse RHullType = OpusNRefType15.RøntgenLege Then
                            If RHullType = OpusNRefType15.PerioB Then
                                NoHon = 0
                            Else
                                NoHon = 0
                            End If
                        End If

                        If RHullType = OpusNRefType15.BittF Then
                            NoHon = 0
                        End If


                        Dim TakstTotalHon As String

                        ' With a free-card date, the remainder is folded into the total refund,
                        ' and the remainder is then zero when it is sent.
                        If bPasFrikortDate Then
                            TakstTotalHon = CStr(Hon + NoHon)
                            NoHon = 0

                        Else
                            TakstTotalHon = CStr(Hon)
                        End If

                        RegningID.ToString()
                        If RHullType = OpusNRefType15.PerioB Then
                            NoHon = 0
                        End If


                        ' The treatment target receives the indicator, the diagnosis-list point,
                        ' the HPR number, the ortho and office codes, the remainder total and the
                        ' refund total, both in NOK.
                        BehandlerKrav.AddBehandlingTarget(indicator, "1", Trim(BStr(rsRegning.Fields("Sykdomslistepunkt").Value)), Nothing, Nothing, Nothing, Nothing, Trim(BStr(rsRegning.Fields("HPR").Value)), indicatorCode, indicatorText, officeCode, officeText, NoHon, "NOK", RefTakstkroner, "NOK")

                        If BStr(rsRegning.Fields("PasICD10").Value) <> "" Then
                            ' A diagnosis that AddDiagnose rejects is reported to the user. The
                            ' claim is then built without it and the method carries on.
                            Try
                                BehandlerKrav.AddDiagnose(BStr(rsRegning.Fields("PasICD10").Value), "7110")
                            Catch ex As Exception
                                UserMessage.ShowError("Oppgjør " & rsRegning.Fields("ID").Value & ", pas. " & If(rsPas.EOF, "", rsPas.Fields("CustomerNo").Value & " " & rsPas.Fields("Displayedname").Value) & vbNewLine & "Feil i diagnose - vanligste feil er at kapittel er valgt som diagnose." & "Diagnose blir ikke skrevet til xml." & vbNewLine & ex.Message)
                                HasError = False
                            End Try
                        End If

                        ' Lines with a nonzero refund, and 501 lines with refund code 10, send the
                        ' refund. With a free card they send the fee instead. Lines with only a
                        ' fee send the fee. Lines with neither are left out.
                        For i = 0 To TakstList.Count - 1

                            linje = TakstList.Item(i)

                            If (BNum(linje(6)) <> 0) Or ((linje(4) = "501" And BNum(linje(11)) = 10)) Then

                                ' redeemed takst
                                If CDbl(linje(8)) > 1 Then
                                    If bPasFrikortDate Then
                                        BehandlerKrav.AddTakst((CDbl(linje(5)) / CDbl(linje(8))), "NOK", linje(4), linje(8))
                                    Else
                                        BehandlerKrav.AddTakst((CDbl(linje(6)) / CDbl(linje(8))), "NOK", linje(4), linje(8))
                                    End If
                                Else
                                    If bPasFrikortDate Then
                                        BehandlerKrav.AddTakst(CDbl(linje(5)), "NOK", linje(4), linje(8))
                                    Else
                                        BehandlerKrav.AddTakst(CDbl(linje(6)), "NOK", linje(4), linje(8))
                                    End If
                                End If

                            ElseIf BNum(linje((5))) <> 0 Then

                                ' redeemed takst
                                If CDbl(linje(8)) > 1 Then
                                    BehandlerKrav.AddTakst((CDbl(linje(5)) / CDbl(linje(8))), "NOK", linje(4), linje(8))
                                Else
                                    BehandlerKrav.AddTakst(CDbl(linje(5)), "NOK", linje(4), linje(8))
                                End If

                            End If

                            Dim refusjon As Double
                            refusjon = BNum(NoHon)

                        Next

                        ' If no line named a tooth or jaw, the IS2019 system adds the "J" entries
                        ' of Region(0), while the IS2011 system adds no teeth.
                        If TannList.Count = 0 Then
                            Select Case InsuranceSystem
                                Case OpusNInsuranceSystem.IS2011

                                Case OpusNInsuranceSystem.IS2019
                                    FlList = Region(0)
                                    Dim linje2 As String()
                                    For i = 0 To FlList.Count - 1
                                        linje2 = FlList(i)
                                        If linje2(2) = "J" Then
                                            ReDim _Tannliste(3)
                                            _Tannliste(0) = CStr(0)
                                            _Tannliste(1) = linje2(0) 'Tooth number
                                            _Tannliste(2) = linje2(1) 'Tooth surface
                                            _Tannliste(3) = linje2(2) 'Extraction
                                            TannList.Add(_Tannliste)
                                        End If
                                    Next
                            End Select
                        End If

                        For i = 0 To TannList.Count - 1
                            Select Case InsuranceSystem

                                Case OpusNInsuranceSystem.IS2019
                                    Dim tann As String() = TannList.Item(i)
                                    ' Under IS2019, a real tooth that is not marked "J" is sent as
                                    ' tooth number and surface joined, together with its mark.
                                    ' Every other entry is sent as tooth number and surface
                                    ' separately.
                                    If CDbl(tann(1)) > 0 And tann(3) <> "J" Then
                                        BehandlerKrav.AddTann(tann(1) & tann(2), tann(3))
                                    Else
                                        BehandlerKrav.AddTann(tann(1), tann(2))
                                    End If

                                Case Else
                                    Dim tann As String() = TannList.Item(i)
                                    ' Other systems send only entries with a positive tooth
                                    ' number, with tooth and surface joined.
                                    If CDbl(tann(1)) > 0 Then
                                        BehandlerKrav.AddTann(tann(1) & tann(2), tann(3))
                                    End If

                            End Select
                        Next

                        ' The two StepOut calls close the elements left open after the treatment
                        ' data: the one opened by AddBehandlingTarget and the invoice element
                        ' opened by AddEnkeltregningTarget.
                        BehandlerKrav.StepOut()
                        BehandlerKrav.StepOut()
                    End If
                End If
            Catch ex As Exception
                ' Any failure discards the handler, so the caller receives Nothing instead of a
                ' partly built claim.
                BehandlerKrav = Nothing
            Finally
                ' The recordsets are closed here on every path, including the early credit return
                ' and the failure path.
                LukkRecordset(DR)
                LukkRecordset(rsRegning)
                LukkRecordset(rsPas)
            End Try
            Return BehandlerKrav
        End Function

    End Class
End Namespace
