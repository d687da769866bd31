' Builds one electronic single-bill claim for the bill behind a journal entry. It reads the bill
' (TKassen), the patient and the bill's journal lines through ADODB, and feeds them into the
' BehandlerKravHandler. The calls run in a fixed order: the bill target, then the patient target
' with its StepOut, the treatment target, one AddTann per tooth or region, one AddTakst per priced
' line, the sum claim, and two closing StepOut calls. A credit bill gets only its bill target
' before the function returns. Each journal line is priced into a string array in which slot 5 is
' the fee, slot 6 the refund and slot 7 the remainder. Those slots give both the per-line rates
' and the totals.
Imports System.IO.Path
Imports FileHelpers
Imports DataDynamics.ActiveReports
Imports DataDynamics.ActiveReports.Document
Imports DataDynamics.ActiveReports.Export.Pdf
Imports System.Data.SqlClient
Imports IHelse.Helse
Imports Oblikk
Imports RALLAVIK.BusinessLogic
Imports Rallavik.BusinessLogic.RallavikBLHelper
Imports Rallavik.MessageTools

Namespace OPUS.Helfo
    Partial Public Class cls_HELFO



#Region "Elektroniske"

        ''' <summary>
        ''' Works only when jrID is positive; otherwise the handler comes back unchanged. The return
        ''' has no declared type, so it is Object: the same handler with the claim appended, or
        ''' Nothing if anything throws.
        ''' </summary>
        Function SkrivNoTrygdSkjema14(ByVal BehandlerKrav As BehandlerKravHandler, ByVal jrID As Integer, ByVal PrintRpt As Boolean, ByVal InsuranceSystem As OpusNInsuranceSystem, Optional ByVal bForce As Boolean = False, Optional ByVal _kredit As Boolean = False)

            Dim RSPas As ADODB.Recordset
            ' RsP is the same variable as the RSP opened for the patient further down, since
            ' Visual Basic names ignore case, so the Finally block closes the patient recordset
            ' through this name.
            Dim RsP As ADODB.Recordset
            Dim rs As ADODB.Recordset
            Dim sqlStr As String

            Dim TVRID As Long
            Dim Beløp As String
            Dim i As Long  'Loop..
            ' These hold 31 elements (0 to 30); the TUFKjort pricing branch grows sTekst and
            ' sTekst2 with ReDim Preserve when the line counter passes the upper bound.
            Dim sTekst(30) As String
            Dim sText(30) As String
            Dim sTmpText(30) As String
            Dim sTekst2(30) As String
            Dim Takstliste As New ArrayList
            Dim Tannoversikt As New ArrayList
            Dim Tannliste As New ArrayList
            Dim IDType As String
            Dim FNR As String
            Dim FDato As DateTime
            Dim Kjønn As String

            Dim DialogID As String
            Dim Funksjonskode As String
            Dim FunksjonskodeTekst As String
            Dim BehForm As String
            Dim BehFormTekst As String
            Dim SisteBehDato As String
            Dim HovedDialogId As String
            Dim RefTotDeromOver75 As Integer
            Dim RefusjonOrtoGrad As OpusNRefusion
            Dim RefusjonOrto As Integer

            Dim VedlegTypeKode As String
            Dim VedlegTypeTekst As String
            Dim SumForRefusjonAllePasienter As Double

            Dim ICD10 As String
            Dim NyPas As Boolean
            Dim FTLege As String
            Dim Frikort As Boolean
            Dim FrikortTK As String
            Dim DirekteOppgjør As Boolean
            Dim RegType As String = ""
            Dim Rettighet As Boolean
            Dim Oppgjørsform As Boolean
            Dim RefType14 As OpusNRefType14
            Dim RepNr As String
            Dim TVRNr As String

            Try

                If jrID > 0 Then

                    rs = New ADODB.Recordset
                    ' The join is filtered on the journal entry, so only the first row is read, to
                    ' find the bill ID and the entry date. If no row matches, TVRID stays 0 and
                    ' the later queries run with ID 0.
                    sqlStr = "SELECT TKassen.*, Journal.BID, Journal.RID, Journal.Dato, Journal.BehDato " & _
                             "FROM TKassen LEFT JOIN Journal ON TKassen.ID = Journal.TVRID " & _
                             "WHERE Journal.ID = " & jrID
                    rs.Open(sqlStr, Con, 0, 1)
                    If rs.EOF = False Then
                        TVRID = BNum(rs("ID").Value)
                        DialogID = EDIDato(CDate(rs("Dato").Value))
                    End If

                    LukkRecordset(rs)
                    rs = New ADODB.Recordset
                    ' The aggregate without GROUP BY always returns one row, so a bill with no
                    ' journal dates yields a NULL BehDato. In that case SisteBehDato falls back to
                    ' the formatted entry date, which must still pass CDate below.
                    sqlStr = "SELECT MAX(BehDato) AS Behdato FROM Journal WHERE (TVRID = " & TVRID & ")"
                    rs.Open(sqlStr, Con, 0, 1)
                    If rs.EOF = False Then
                        If IsDBNull(rs("BehDato").Value) = False Then
                            SisteBehDato = rs("BehDato").Value
                        Else
                            SisteBehDato = DialogID
                        End If
                    End If


                    RSPas = New ADODB.Recordset
                    sqlStr = "Select * From TKassen Where ID=" & TVRID
                    ' Opened with cursor type 1 and lock type 3 (keyset, optimistic), unlike the
                    ' forward-only read-only opens (0, 1) used for the other queries.
                    RSPas.Open(sqlStr, Con, 1, 3)
                    If RSPas.EOF = False Then

                        ' A credit bill adds only the bill target, keyed by KredittGuid, and steps
                        ' out at once. No patient, tooth or rate data is sent. The Finally block
                        ' still runs on this early return.
                        If _kredit Then

                            BehandlerKrav.AddEnkeltregningTarget(CheckGuid(RSPas("KredittGuid").Value), BBoolToStr(_kredit), RSPas("ID").Value, CDate(SisteBehDato), Nothing)
                            BehandlerKrav.StepOut()
                            Return BehandlerKrav
                        Else
                            ' A normal bill is keyed by RegningGuid. This target stays open under
                            ' the patient, treatment and sum data until the final pair of StepOut
                            ' calls.
                            BehandlerKrav.AddEnkeltregningTarget(CheckGuid(RSPas("RegningGuid").Value), BBoolToStr(_kredit), RSPas("ID").Value, CDate(SisteBehDato), Nothing)
                        End If

                        Dim ortoPatRefusjon As Boolean = False


                        'Begynn på pasientrecord
                        RSP = New ADODB.Recordset
                        'altså Patient
                        RSP.Open("Select * From Patient Where ActorID=" & RSPas("PID").Value, Con, 1, 3)
                        ' If the patient row is missing, the else branch adds a patient built from
                        ' fixed literal values instead of database fields. Either way StepOut
                        ' follows.
                        If RSP.EOF = False Then

                            ' The orthodontic refund grade is first taken from the patient record;
                            ' for Bitt bills the bill's own RefusjonOrto can still change it
                            ' further down.
                            If RSP("OrthoRecord").Value = True Then
                                ortoPatRefusjon = True
                                RefusjonOrtoGrad = BNum(RSP("OrthoRefund").Value)
                            End If


                            ' Kjønn is a string but holds the numeric Sex value; a value of 0 is
                            ' sent as 9.
                            Kjønn = BNum(RSP("Sex").Value)
                            If Kjønn = 0 Then
                                Kjønn = 9
                            End If
                            ' With a D-number flag the ID is BuildDNumber(birth date) plus the
                            ' personal number. Otherwise it is the birth date as ddMMyy plus the
                            ' personal number, e.g. 3 Feb 1985 and 12345 give 03028512345. A
                            ' personal number that is not exactly 5 characters leaves FNR Nothing
                            ' but keeps IDType. A non-date birth date clears all three, and FDato
                            ' as Nothing becomes DateTime.MinValue.
                            If RSP("HasDNumber").Value <> 0 Then
                                If IsDate(RSP("BirthDate").Value) = True Then
                                    FDato = EDIDato(RSP("BirthDate").Value)
                                    If Len(BStr(RSP("PersonalNo").Value)) = 5 Then
                                        IDType = "DNR"
                                        FNR = BuildDNumber(RSP("BirthDate").Value) & BStr(RSP("PersonalNo").Value)
                                    Else
                                        IDType = "DNR"
                                        FNR = Nothing
                                    End If
                                Else
                                    FDato = Nothing
                                    IDType = Nothing
                                    FNR = Nothing
                                End If
                            Else
                                If IsDate(RSP("BirthDate").Value) = True Then
                                    FDato = EDIDato(RSP("BirthDate").Value)
                                    If Len(BStr(RSP("PersonalNo").Value)) = 5 Then
                                        IDType = "FNR"
                                        FNR = Format(RSP("BirthDate").Value, "ddMMyy") & BStr(RSP("PersonalNo").Value)
                                    Else
                                        IDType = "FNR"
                                        FNR = Nothing
                                    End If
                                Else
                                    FDato = Nothing
                                    IDType = Nothing
                                    FNR = Nothing
                                End If
                            End If
                            BehandlerKrav.AddPatientTarget(LTStrTrim(RSP("LastName").Value), Nothing, LTStrTrim(RSP("FirstName").Value), Kjønn, "NO", FNR, IDType, "8116", CDate(FDato), "1", Nothing)


                        Else  'Ingen pasient to be found
                            BehandlerKrav.AddPatientTarget("family", "middle", "given", "0", "NO", "00000000000", "XXX", "8116", Date.Parse("1990-05-01"), "1", Nothing)
                        End If  ' eof RsP (patient)
                        ' Called after either patient branch; the treatment target added later and
                        ' the two StepOut calls at the end rely on this order.
                        BehandlerKrav.StepOut()




                        ' Regningtype 5 gives function code K and 4 gives Y. Any other value
                        ' leaves the code Nothing unless the frikort date below sets F, which also
                        ' overrides K or Y.
                        Select Case RSPas("Regningtype").Value
                            Case 5
                                Funksjonskode = "K"
                                FunksjonskodeTekst = "Vanlig"

                            Case 4
                                'Korreksjon
                                Funksjonskode = "Y"
                                FunksjonskodeTekst = "Korreksjon"
                        End Select

                        If IsDate(RSPas("PasFrikortDato").Value) = True Then
                            Funksjonskode = "F"
                            FunksjonskodeTekst = "Antatt Helsehjelp frikort"
                        End If


                        ' A patient-level orthodontic grade of Ref60 or Ref90 sets attachment code
                        ' S. The non-Bitt branch below clears the grade but not this code.
                        If ortoPatRefusjon Then
                            If RefusjonOrtoGrad = OpusNRefusion.Ref60 Or RefusjonOrtoGrad = OpusNRefusion.Ref90 Then
                                VedlegTypeKode = "S"
                                VedlegTypeTekst = "Søskenmoderasjon"
                            End If
                        End If

                        ' BehForm and its text are set only when the column is not NULL; otherwise
                        ' both stay Nothing for AddBehandlingTarget.
                        If IsDBNull(RSPas("BehForm").Value) = False Then
                            BehForm = Trim(BStr(RSPas("BehForm").Value))
                            BehFormTekst = GetBehFormTekstFraKode(BehForm)

                        End If

                        LukkRecordset(rs)
                        rs = New ADODB.Recordset
                        ' Re-reads the same bill through the journal join to get the remaining
                        ' bill columns; TVRID is reassigned the same ID.
                        sqlStr = "SELECT TKassen.*, Journal.BID, Journal.RID, Journal.Dato " & _
                                 "FROM TKassen LEFT JOIN Journal ON TKassen.ID = Journal.TVRID WHERE Journal.ID = " & jrID
                        rs.Open(sqlStr, Con, 0, 1)
                        If rs.EOF = False Then
                            TVRID = BNum(rs("ID").Value)
                            DialogID = Format(BStr(rs("Dato").Value), "Short Date")
                            HovedDialogId = BStr(rs("PasDiagnose").Value)
                            ICD10 = BStr(rs("PasICD10").Value)
                            ' NyPasient, DirekteOppgjor, Rettighet and DirekteGiro are cast
                            ' straight to Boolean, so a NULL in any of them throws and sends the
                            ' whole claim to the Catch block.
                            NyPas = rs("NyPasient").Value
                            FTLege = BStr(rs("PasForrigeTannlege").Value)

                            ' Any non-empty PasFrikortDato counts as frikort; Frikort selects
                            ' which amount slot is sent and which totals are built throughout the
                            ' pricing.
                            If BStr(rs("PasFrikortDato").Value) <> "" Then Frikort = True

                            FrikortTK = BStr(rs("PasFrikortTrygdekontor").Value)
                            DirekteOppgjør = rs("DirekteOppgjor").Value
                            ' The type text comes from the lookup; for Bitt bills the Select below
                            ' appends the refund percentage, e.g. " - 60%".
                            RegType = NoRefTypeLangTekst09(BNum(rs("Regningtype").Value))


                            Rettighet = rs("Rettighet").Value

                            RefType14 = BNum(rs("Regningtype").Value)

                            RefusjonOrto = BNum(rs("RefusjonOrto").Value)


                            ' Only Bitt bills keep orthodontic refund. If the patient record gave
                            ' none, a positive RefusjonOrto on the bill is adopted. Then a bill
                            ' value of 4 or 5 replaces the grade and re-checks the sibling code.
                            ' Every other bill type clears the flag and grade.
                            If RefType14 = OpusNRefType14.Bitt Then
                                If ortoPatRefusjon = False And RefusjonOrto > 0 Then
                                    ortoPatRefusjon = True
                                    RefusjonOrtoGrad = RefusjonOrto

                                    If RefusjonOrtoGrad = OpusNRefusion.Ref60 _
                                    Or RefusjonOrtoGrad = OpusNRefusion.Ref90 Then

                                        VedlegTypeKode = "S"
                                        VedlegTypeTekst = "Søskenmoderasjon"

                                    End If

                                End If

                                If ortoPatRefusjon Then
                                    If RefusjonOrtoGrad <> OpusNRefusion.Ref60 _
                                    Or RefusjonOrtoGrad <> OpusNRefusion.Ref90 Then

                                        If RefusjonOrto = 4 Or RefusjonOrto = 5 Then
                                            RefusjonOrtoGrad = RefusjonOrto
                                            If RefusjonOrtoGrad = OpusNRefusion.Ref60 _
                                            Or RefusjonOrtoGrad = OpusNRefusion.Ref90 Then

                                                VedlegTypeKode = "S"
                                                VedlegTypeTekst = "Søskenmoderasjon"
                                            End If
                                        End If

                                    End If
                                End If
                            Else
                                ortoPatRefusjon = False
                                RefusjonOrtoGrad = Nothing
                            End If



                            Select Case RefType14
                                Case OpusNRefType14.Bitt

                                    RegType = RegType & " - " & SettRefProsent(BNum(rs("RefusjonOrto").Value)) & "%"

                            End Select

                            Oppgjørsform = rs("DirekteGiro").Value
                            RepNr = BStr(rs("HPR").Value)


                            ' TVRNr is set only for a positive partial settlement number and stays
                            ' Nothing otherwise.
                            If BNum(rs("DelOppgjorNr").Value) > 0 Then
                                TVRNr = BStr(rs("DelOppgjorNr").Value)
                            End If


                        End If


                        'bruken varierer i HELFO regi, er ikke fast med ei tann pr linje. vi styrer selv her hvordan vi vil gjøre det.

                        LukkRecordset(rs)
                        rs = New ADODB.Recordset
                        ' Reads every journal line of the bill except rate codes 32000, 32001 and
                        ' 22400, which therefore never reach the rate list or the totals.
                        sqlStr = "SELECT * FROM Journal WHERE Journal.TVRID = " & TVRID & " AND Kode NOT IN (32000,32001,22400)"
                        rs.Open(sqlStr, Con, 0, 1)

                        ' Running totals over all lines: iSumFK sums slot 6, iSumFK2 sums slot 7,
                        ' iSumRef sums slot 5.
                        Dim iSumFK As Decimal = 0
                        Dim iSumRef As Decimal = 0
                        Dim iSumFK2 As Decimal = 0

                        ' Per-line slots: 0 line number, 1 date, 4 rate code, 5 fee, 6 refund, 7
                        ' remainder, 8 count, 11 the refund percent for the special 501 case.
                        ' Slots 2, 3, 9 and 10 are left empty.
                        Dim _tmpArr(11) As String
                        Dim _tmpArrUP(2) As String

                        'Lag oversikter over takster og regioner
                        i = 1
                        ' Keeps the bill's own type so the per-line TUFKjort override can be
                        ' undone for the next line and restored after the loop.
                        Dim RefType14Oppgj As OpusNRefType14 = RefType14
                        Do While rs.EOF = False
                            ' ReDim makes a fresh array on each pass. Without it every entry added
                            ' to Takstliste would point at the same array and hold the last line's
                            ' values.
                            ReDim _tmpArr(11)
                            ' A line refund of 75 or more prices this line as TUFKjort. Other
                            ' lines and the totals after the loop keep the bill's type. For
                            ' example, a refund of 80 leaves RefTotDeromOver75 at 5.
                            If BNum(rs("Refusjon").Value) >= 75 Then
                                RefTotDeromOver75 = rs("Refusjon").Value - 75
                                RefType14 = OpusNRefType14.TUFKjort
                            Else
                                RefType14 = RefType14Oppgj
                            End If

                            ' Numbering starts at 1 because i was set to 1 before the loop; the
                            ' date falls back to the entry date when BehDato is NULL.
                            _tmpArr(0) = i
                            If IsDBNull(rs("BehDato").Value) = False Then
                                _tmpArr(1) = Format(BStr(rs("BehDato").Value), "Short Date")
                            Else
                                _tmpArr(1) = Format(BStr(rs("Dato").Value), "Short Date")
                            End If

                            ' A tooth number expands through Flater with surfaces FL1 to FL5 into
                            ' string arrays, and only entries with a positive first value are
                            ' kept. Without a tooth, a numeric Jaw expands through Region and only
                            ' entries flagged J are kept. A line with neither adds no tooth data.
                            If BNum(rs("Tann").Value) > 0 Then

                                Tannliste = Flater(rs("Tann").Value, rs("FL1").Value, rs("FL2").Value, rs("FL3").Value, rs("FL4").Value, rs("FL5").Value, 0, 0)
                                For iTann As Integer = 0 To Tannliste.Count - 1
                                    Dim sTmp2() As String = CType(Tannliste(iTann), String())
                                    If CDbl(sTmp2(0)) > 0 Then
                                        ' ReDim gives each Tannoversikt entry its own 4-slot
                                        ' array: index, tooth or region value, surface or second
                                        ' value, flag.
                                        ReDim _tmpArrUP(3)  'Mulig den må styres idet vi i noen regninger også vil ha sumLinjen.....
                                        _tmpArrUP(0) = CStr(iTann)
                                        _tmpArrUP(1) = sTmp2(0)
                                        _tmpArrUP(2) = sTmp2(1)
                                        _tmpArrUP(3) = sTmp2(2)
                                        Tannoversikt.Add(_tmpArrUP)
                                    End If
                                Next

                            Else  'Evt hel kvadranten

                                If IsDBNull(rs("Jaw").Value) = False Then
                                    If IsNumeric(rs("Jaw").Value) Then
                                        Tannliste = Region(rs("Jaw").Value)
                                        For iTann As Integer = 0 To Tannliste.Count - 1
                                            Dim sTmp2() As String = CType(Tannliste(iTann), String())
                                            If sTmp2(2) = "J" Then
                                                ReDim _tmpArrUP(3)  'Mulig den må styres idet vi i noen regninger også vil ha sumLinjen.....

                                                _tmpArrUP(0) = CStr(0)

                                                _tmpArrUP(1) = sTmp2(0)
                                                _tmpArrUP(2) = sTmp2(1)
                                                _tmpArrUP(3) = sTmp2(2)

                                                Tannoversikt.Add(_tmpArrUP)

                                            End If
                                        Next
                                    End If
                                End If
                            End If

                            ' Slot 8 is the count: CodeX when RateUsesNoOf accepts the code and
                            ' CodeX exceeds 1, else 1. With CodeX 3 the output loop later divides
                            ' the amount by 3 to send a unit price.
                            _tmpArr(4) = BStr(rs("TakstIDRef").Value)

                            'antall, regnes ut senere med varierende verdier avh av kravtype
                            If RateUsesNoOf(BNum(rs("Kode").Value)) And BNum(rs("CodeX").Value) > 1 Then

                                'FKH2_EnArbeidsDag&1-2 =1
                                'FKH2_EnArbeidsdag&3-5=0.5
                                'FKH2=0,5

                                _tmpArr(8) = rs("CodeX").Value
                            Else
                                _tmpArr(8) = 1
                            End If

                            ' Bitt lines take the fee from FKHon under direct settlement and
                            ' FKHon1 otherwise. The refund slot is filled only by the later
                            ' adjustments; BittF with RefusjonOrto 100 is priced the same way.
                            If RefType14 = OpusNRefType14.Bitt Then
                                If DirekteOppgjør = True Then

                                    _tmpArr(5) = BNum(rs("FKHon").Value)

                                Else

                                    _tmpArr(5) = BNum(rs("FKHon1").Value)

                                End If
                            ElseIf RefType14 = OpusNRefType14.BittF _
                            And RefusjonOrto = 100 Then


                                'og codeX under bitt...
                                'basert på vedlegg 1, mars 2014 ser ikke ut til å være tilfelle her
                                'men på vedlegg 2 ser ut til å gjelde for reg ref 25% osv
                                'er det tilsvarende begrensning for HONORAR og FRIKORTHONORAR siden det går over to linjer

                                If DirekteOppgjør = True Then
                                    _tmpArr(5) = BNum(rs("FKHon").Value)
                                Else
                                    _tmpArr(5) = BNum(rs("FKHon1").Value)
                                End If

                            ElseIf RefType14 = OpusNRefType14.BittF _
                            And RefusjonOrto <> 100 Then

                                ' Other BittF lines use FKHon2 as the fee. With Ref50 and a fee at
                                ' or above RefHon, the refund is RefHon times count halved, e.g.
                                ' RefHon 400, count 2 gives 400.
                                _tmpArr(5) = BNum(rs("FKHon2").Value)

                                If DirekteOppgjør = True Then
                                    If Frikort = True Then
                                        If BNum(_tmpArr(5)) < BNum(rs("RefHon").Value) Then
                                            If rs("Refusjon").Value = OpusNRefusion.Ref50 Then
                                                _tmpArr(6) = BNum(rs("FKHon").Value)
                                            Else
                                                _tmpArr(6) = BNum(rs("FKHon").Value)
                                            End If
                                        Else
                                            If rs("Refusjon").Value = OpusNRefusion.Ref50 Then
                                                _tmpArr(6) = BNum(rs("RefHon").Value) * BNum(_tmpArr(8)) / 2
                                                'dette kjøres regulært, vanlig verdi x antall = antall ganger pris
                                            Else
                                                _tmpArr(6) = BNum(rs("RefHon").Value) * BNum(_tmpArr(8))
                                            End If
                                        End If
                                    Else


                                        _tmpArr(6) = BNum(rs("FKHon").Value)

                                    End If

                                Else
                                    _tmpArr(6) = BNum(rs("FKHon1").Value)
                                End If

                            Else
                                ' These types price the fee from FKHon2; TUFKjort then replaces
                                ' fee and refund, and the other types choose the refund by
                                ' settlement and frikort below.
                                If RefType14 = OpusNRefType14.PerioA OrElse RefType14 = OpusNRefType14.PerioB OrElse RefType14 = OpusNRefType14.TUF OrElse RefType14 = OpusNRefType14.TUFKjort OrElse RefType14 = OpusNRefType14.RøntgenLege _
                                OrElse RefType14 = OpusNRefType14.Attrisjon OrElse RefType14 = OpusNRefType14.Hypo OrElse RefType14 = OpusNRefType14.Allergi OrElse RefType14 = OpusNRefType14.TannskadeA Then

                                    ' Math.Round on Decimal rounds halves to even, so 250.5
                                    ' becomes 250 and 251.5 becomes 252; the same rule applies to
                                    ' every Math.Round in the pricing.
                                    If rs("Refusjon").Value = OpusNRefusion.Ref50 Then
                                        _tmpArr(7) = BNum(rs("FKHon2").Value) - Math.Round(CDec(BNum(rs("FKHon2").Value)))
                                        _tmpArr(5) = BNum(rs("FKHon2").Value)
                                        'dette kjøres regulært, vanlig verdi x antall = antall ganger pris
                                    Else
                                        _tmpArr(5) = BNum(rs("FKHon2").Value)

                                    End If
                                    ' A TUFKjort line sends its whole fee (FKHon or FKHon1) with
                                    ' refund 0. The cap below then puts the full fee in slot 7,
                                    ' e.g. FKHon 500 gives 500, 0, 500.
                                    If RefType14 = OpusNRefType14.TUFKjort Then

                                        If i > UBound(sTekst) Then
                                            ReDim Preserve sTekst(CInt(i))
                                            ReDim Preserve sTekst2(CInt(i))
                                        End If
                                        If DirekteOppgjør = True Then
                                            sTekst(i) = BNum(rs("FKHon").Value)
                                            _tmpArr(5) = BNum(rs("FKHon").Value)
                                        Else
                                            sTekst(i) = BNum(rs("FKHon1").Value)
                                            _tmpArr(5) = BNum(rs("FKHon1").Value)
                                        End If
                                        sTekst2(i) = 0
                                        _tmpArr(6) = 0

                                    Else

                                        ' Direct settlement with frikort: a fee below RefHon
                                        ' refunds RefHon times count, halved and rounded for
                                        ' Ref50. Otherwise Ref50 refunds FKHon2 times count
                                        ' rounded, and other percents refund RefHon times count.
                                        If DirekteOppgjør = True Then

                                            If Frikort = True Then

                                                If BNum(_tmpArr(5)) < BNum(rs("RefHon").Value) Then


                                                    If rs("Refusjon").Value = OpusNRefusion.Ref50 Then
                                                        _tmpArr(6) = Math.Round(CDec(BNum(rs("RefHon").Value) * BNum(_tmpArr(8)) / 2))
                                                    Else
                                                        _tmpArr(6) = BNum(rs("RefHon").Value) * BNum(_tmpArr(8))

                                                    End If

                                                Else


                                                    If rs("Refusjon").Value = OpusNRefusion.Ref50 Then
                                                        _tmpArr(6) = Math.Round(CDec(BNum(rs("FKHon2").Value) * BNum(_tmpArr(8))))

                                                    Else
                                                        _tmpArr(6) = BNum(rs("RefHon").Value) * BNum(_tmpArr(8))
                                                    End If

                                                End If

                                            Else

                                                ' Direct settlement without frikort: a fee below
                                                ' RefHon refunds FKHon unless Ref50 halves RefHon
                                                ' times count; at or above RefHon, RefHon times
                                                ' count is used, halved for Ref50.
                                                If BNum(_tmpArr(5)) < BNum(rs("RefHon").Value) Then


                                                    If rs("Refusjon").Value = OpusNRefusion.Ref50 Then

                                                        _tmpArr(6) = Math.Round(CDec(BNum(rs("RefHon").Value) * BNum(_tmpArr(8)) / 2))
                                                    Else
                                                        _tmpArr(6) = BNum(rs("FKHon").Value)

                                                    End If


                                                Else


                                                    If rs("Refusjon").Value = OpusNRefusion.Ref50 Then
                                                        _tmpArr(6) = Math.Round(CDec(BNum(rs("RefHon").Value) * BNum(_tmpArr(8)) / 2))

                                                    Else
                                                        _tmpArr(6) = BNum(rs("RefHon").Value) * BNum(_tmpArr(8))
                                                    End If


                                                End If
                                            End If

                                        Else

                                            ' Without direct settlement, Ref50 halves RefHon times
                                            ' count. A fee below RefHon gives FKHon1 as the
                                            ' refund.
                                            If rs("Refusjon").Value = OpusNRefusion.Ref50 Then
                                                _tmpArr(6) = Math.Round(CDec(BNum(rs("RefHon").Value) * BNum(_tmpArr(8)) / 2))
                                            ElseIf CDbl(_tmpArr(5)) < BNum(rs("RefHon").Value) Then
                                                _tmpArr(6) = BNum(rs("FKHon1").Value)
                                            Else
                                                _tmpArr(6) = BNum(rs("RefHon").Value) * BNum(_tmpArr(8))
                                            End If

                                        End If

                                    End If
                                Else


                                    'dette kan ikke være riktig, - men kan være vi ikke bruker denne uansett her
                                    _tmpArr(5) = Math.Round(CDec(BNum(rs("FKHon2").Value)))

                                    ' Types outside the list get the rounded FKHon2 as fee and
                                    ' FKHon or FKHon1 as refund, depending on direct settlement.
                                    If DirekteOppgjør = True Then
                                        _tmpArr(6) = BNum(rs("FKHon").Value)
                                    Else
                                        _tmpArr(6) = BNum(rs("FKHon1").Value)
                                    End If
                                End If
                            End If

                            ' Two negative amounts keep their difference. Otherwise the refund is
                            ' capped at the fee: fee 300 with refund 450 becomes 300 and 0. Fee
                            ' 500 with refund 350 leaves 150. Ref50 rounds both first, e.g. 250.6
                            ' and 125.3 give 251 - 125 = 126.
                            If BNum(_tmpArr(5)) < 0 And BNum(_tmpArr(6)) < 0 Then
                                _tmpArr(7) = BNum(_tmpArr(5)) - BNum(_tmpArr(6))
                            Else
                                If BNum(_tmpArr(5)) < BNum(_tmpArr(6)) Then
                                    _tmpArr(6) = BNum(_tmpArr(5))
                                    _tmpArr(7) = 0
                                Else
                                    If rs("Refusjon").Value = OpusNRefusion.Ref50 Then
                                        _tmpArr(7) = Math.Round(CDec(BNum(_tmpArr(5)))) - Math.Round(CDec(BNum(_tmpArr(6))))
                                    Else
                                        _tmpArr(7) = BNum(_tmpArr(5)) - BNum(_tmpArr(6))
                                    End If

                                End If
                            End If

                            'Bortpussinger - kan ikke være riktig at vi mottar dette i andre og tredje linje! harder coded? ser ikke formålet med denne.

                            Select Case _tmpArr(4)
                                ' Codes 423 and 504 override the amounts above. Refund-type bills
                                ' send fee 0, refund 80 percent and remainder 20 percent of
                                ' FKHon2. FKHon2 1000 gives 800 and 200, and PerioB drops the 200.
                                ' The nested frikort branches of that case all produce the same
                                ' split.
                                Case "423", "504"
                                    'linje 1 uten refusjon
                                    'linje 2 med refusjon
                                    'tc 1 er forbeholdt pasient under 19...
                                    'tc 1 = 1% av honorar pasenter over 18 år, behandling.

                                    If IsRefTakst14(RefType14) Then
                                        If IsFrikortRef14(RefType14, "") Then
                                            If Frikort = True Then
                                                _tmpArr(5) = 0
                                                If DirekteOppgjør Then
                                                    _tmpArr(6) = BNum(rs("FKHon2").Value) / 100 * 80
                                                    If RefType14 = OpusNRefType14.PerioB Then
                                                        _tmpArr(7) = 0
                                                    Else
                                                        _tmpArr(7) = BNum(rs("FKHon2").Value) / 100 * 20
                                                    End If


                                                Else
                                                    _tmpArr(6) = BNum(rs("FKHon2").Value) / 100 * 80
                                                    If RefType14 = OpusNRefType14.PerioB Then
                                                        _tmpArr(7) = 0
                                                    Else
                                                        _tmpArr(7) = BNum(rs("FKHon2").Value) / 100 * 20
                                                    End If


                                                End If
                                            Else
                                                _tmpArr(5) = 0
                                                _tmpArr(6) = BNum(rs("FKHon2").Value) / 100 * 80
                                                If RefType14 = OpusNRefType14.PerioB Then
                                                    _tmpArr(7) = 0
                                                Else
                                                    _tmpArr(7) = BNum(rs("FKHon2").Value) / 100 * 20
                                                End If


                                            End If
                                        Else
                                            _tmpArr(5) = 0
                                            _tmpArr(6) = BNum(rs("FKHon2").Value) / 100 * 80
                                            If RefType14 = OpusNRefType14.PerioB Then
                                                _tmpArr(7) = 0
                                            Else
                                                _tmpArr(7) = BNum(rs("FKHon2").Value) / 100 * 20
                                            End If

                                        End If
                                    Else
                                        ' On other bill types a frikort type with frikort keeps
                                        ' the fee and splits 80/20. Without frikort the fee is
                                        ' FKHon and slots 6 and 7 are emptied. Non-frikort types
                                        ' keep FKHon or FKHon1 with zero refund and remainder.
                                        If IsFrikortRef14(RefType14, "") Then
                                            If Frikort = True Then
                                                _tmpArr(6) = BNum(rs("FKHon2").Value) / 100 * 80
                                                If RefType14 = OpusNRefType14.PerioB Then
                                                    _tmpArr(7) = 0
                                                Else
                                                    _tmpArr(7) = BNum(rs("FKHon2").Value) / 100 * 20
                                                End If
                                            Else
                                                _tmpArr(5) = BNum(rs("FKHon").Value)
                                                _tmpArr(6) = ""
                                                _tmpArr(7) = ""
                                            End If
                                        Else

                                            If DirekteOppgjør Then
                                                'Frikort ekle...
                                                If RefType14 = OpusNRefType14.TUF OrElse RefType14 = OpusNRefType14.TUFKjort Then
                                                    _tmpArr(6) = 0
                                                    _tmpArr(5) = BNum(rs("FKHon").Value)
                                                Else

                                                    _tmpArr(5) = BNum(rs("FKHon").Value)
                                                    _tmpArr(6) = 0
                                                End If

                                            Else

                                                If RefType14 = OpusNRefType14.TUF OrElse RefType14 = OpusNRefType14.TUFKjort Then
                                                    _tmpArr(6) = 0
                                                    _tmpArr(5) = BNum(rs("FKHon1").Value)
                                                Else

                                                    _tmpArr(5) = BNum(rs("FKHon1").Value)
                                                    _tmpArr(6) = 0
                                                End If
                                            End If
                                            _tmpArr(7) = 0

                                        End If

                                    End If


                                Case Else
                            End Select

                            ' Type-specific adjustments run after the 423/504 overrides, so they
                            ' can still change those results.
                            Select Case RefType14

                                ' Joint-run bills send no remainder for codes 705, 706 and 707.
                                Case OpusNRefType14.SAMK
                                    'Samkjøring...
                                    Select Case _tmpArr(4)
                                        Case "705", "706", "707"
                                            'Strekkode tilskudd

                                            _tmpArr(7) = 0
                                        Case Else
                                    End Select

                                ' Periodontal bills zero the remainder on every code except 423
                                ' and 504.
                                Case OpusNRefType14.PerioB, OpusNRefType14.PerioA
                                    Select Case _tmpArr(4)
                                        Case "423", "504"
                                        Case Else
                                            _tmpArr(7) = 0

                                    End Select
                                    ' Code 501 with 10 percent stores 10 in slot 11. This lets the
                                    ' output loop send the line even when its refund is 0, as in
                                    ' the non-frikort branch where all amounts are zeroed.
                                    If _tmpArr(4) = "501" And rs("Refusjon").Value = 10 Then

                                        If Frikort Then
                                            _tmpArr(5) = BNum(rs("FKHon2").Value)
                                            _tmpArr(7) = 0
                                            _tmpArr(11) = rs("Refusjon").Value
                                        Else
                                            _tmpArr(5) = 0
                                            _tmpArr(6) = 0
                                            _tmpArr(7) = 0
                                            _tmpArr(11) = rs("Refusjon").Value
                                        End If

                                    End If

                                ' Bill type values 19 and 20 refund the full FKHon on the listed
                                ' codes; the cap above has already run, so this refund can exceed
                                ' the fee.
                                Case 19, 20
                                    Select Case _tmpArr(4)
                                        Case "202", "203", "204", "210", "211", "212", "301", "302", "303", "201", "304", "306"
                                            'HONORAR 100 % reg
                                            _tmpArr(6) = BNum(rs("FKHon").Value)
                                        Case Else
                                    End Select

                            End Select


                            ' These running totals read whatever each slot holds at this point,
                            ' including empty strings set by the 423/504 case.
                            iSumFK = iSumFK + BNum(_tmpArr(6))    'denne bør tilsynelatende være refusjonshonorar andre linje alltid
                            iSumFK2 = iSumFK2 + BNum(_tmpArr(7))
                            iSumRef = iSumRef + BNum(_tmpArr(5)) 'denne bør tilsynelatende være refusjonshonorar

                            ' The refund total takes the fee for frikort or non-refund types and
                            ' the refund otherwise. Frikort also adds the remainder. A non-frikort
                            ' refund-type line with refund 800 adds 800.
                            If IsRefTakst14(RefType14) Then
                                If Frikort Then
                                    SumForRefusjonAllePasienter += BNum(_tmpArr(5))
                                Else
                                    SumForRefusjonAllePasienter += BNum(_tmpArr(6))
                                End If
                            Else
                                SumForRefusjonAllePasienter += BNum(_tmpArr(5))
                            End If

                            If Frikort = True Then
                                SumForRefusjonAllePasienter += BNum(_tmpArr(7))
                            End If


                            ' Each line's array is kept for the rate output after the tooth data;
                            ' only lines priced to a nonzero amount are sent.
                            Takstliste.Add(_tmpArr)


                            i += 1
                            rs.MoveNext()
                        Loop

                        LukkRecordset(rs)
                        rs = Nothing
                        ' Restores the bill's type so the total rules below do not depend on
                        ' whether the last line was a TUFKjort override.
                        RefType14 = RefType14Oppgj


                        ' The remainder total is dropped for non-refund types, for PerioB, for
                        ' type values 19 to 22 and for RøntgenLege.
                        If Not IsRefTakst14(RefType14) Then
                            iSumFK2 = 0
                        End If
                        If RefType14 = OpusNRefType14.PerioB Then
                            iSumFK2 = 0
                        Else
                            Select Case RefType14

                                Case 19 To 22, OpusNRefType14.RøntgenLege
                                    iSumFK2 = 0
                                Case Else
                            End Select
                        End If

                        ' BittF at 100 percent sends no remainder and adds the sum of all fees to
                        ' the refund total.
                        If RefType14 = OpusNRefType14.BittF And RefusjonOrto = 100 Then
                            iSumFK2 = 0
                            SumForRefusjonAllePasienter = SumForRefusjonAllePasienter + iSumRef
                        End If

                        ' For frikort the remainder is folded into Beløp and iSumFK2 is zeroed, so
                        ' a frikort bill always sends 0 as the first sum below.
                        If Frikort Then

                            Beløp = CStr(iSumFK + iSumFK2)

                            iSumFK2 = 0
                        Else
                            Beløp = CStr(iSumFK)
                        End If

                        Dim sTottak = CStr(TVRID)


                        ' Diagnosis and HPR are read again from the bill record here, not from the
                        ' ICD10 and RepNr variables set earlier.
                        BehandlerKrav.AddBehandlingTarget(BStr(RSPas("PasICD10").Value), "7110", Funksjonskode, "1", Trim(BStr(RSPas("Sykdomslistepunkt").Value)), Nothing, Nothing, Nothing, 0, Trim(BStr(RSPas("HPR").Value)), VedlegTypeKode, VedlegTypeTekst, BehForm, BehFormTekst)

                        ' With no tooth data from any line, IS2014 falls back to the J-flagged
                        ' entries of Region(0); other systems send no teeth.
                        If Tannoversikt.Count = 0 Then

                            Select Case InsuranceSystem

                                Case OpusNInsuranceSystem.IS2014

                                    Tannliste = Region(0)
                                    For i = 0 To Tannliste.Count - 1
                                        Dim sTmp2() As String = CType(Tannliste(i), String())
                                        If sTmp2(2) = "J" Then
                                            ReDim _tmpArrUP(3)  'Mulig den må styres idet vi i noen regninger også vil ha sumLinjen.....

                                            _tmpArrUP(0) = CStr(0)
                                            _tmpArrUP(1) = sTmp2(0)
                                            _tmpArrUP(2) = sTmp2(1)
                                            _tmpArrUP(3) = sTmp2(2)

                                            Tannoversikt.Add(_tmpArrUP)
                                        End If

                                    Next

                            End Select

                        End If

                        For i = 0 To Tannoversikt.Count - 1
                            Select Case InsuranceSystem

                                Case OpusNInsuranceSystem.IS2014

                                    Dim sTmp2() As String = CType(Tannoversikt(i), String())


                                    ' Under IS2014 a positive tooth number with a non-J flag is
                                    ' sent as tooth plus surface with the flag. Region entries and
                                    ' zero values send their first two values as they stand.
                                    If CDbl(sTmp2(1)) > 0 And sTmp2(3) <> "J" Then
                                        BehandlerKrav.AddTann(sTmp2(1) & sTmp2(2), sTmp2(3))

                                    Else
                                        BehandlerKrav.AddTann(sTmp2(1), sTmp2(2))
                                    End If




                                ' Other systems send only entries with a positive first value,
                                ' always joining tooth and surface.
                                Case Else
                                    Dim sTmp2() As String = CType(Tannoversikt(i), String())

                                    If CDbl(sTmp2(1)) > 0 Then
                                        BehandlerKrav.AddTann(sTmp2(1) & sTmp2(2), sTmp2(3))
                                    End If

                            End Select


                        Next

                        ' Rates are sent after all teeth. A line goes out when its refund is
                        ' nonzero or it is the 501/10 case; otherwise the fee is sent if nonzero.
                        ' Lines with both zero are left out.
                        For i = 0 To Takstliste.Count - 1


                            Dim sTmp2() As String = CType(Takstliste(i), String())


                            If BNum(sTmp2(6)) <> 0 Or (sTmp2(4) = "501" And BNum(sTmp2(11)) = 10) Then

                                ' With a count above 1 the amount is divided by it. Refund 900
                                ' with count 3 sends 300 NOK with count 3. Frikort sends the fee
                                ' slot instead of the refund.
                                If CDbl(sTmp2(8)) > 1 Then
                                    If Frikort = True Then

                                        BehandlerKrav.AddTakst(CDbl(sTmp2(5)) / CDbl(sTmp2(8)), "NOK", sTmp2(4), sTmp2(8))

                                    Else

                                        BehandlerKrav.AddTakst(CDbl(sTmp2(6)) / CDbl(sTmp2(8)), "NOK", sTmp2(4), sTmp2(8))


                                    End If
                                Else
                                    If Frikort = True Then
                                        BehandlerKrav.AddTakst(CDbl(sTmp2(5)), "NOK", sTmp2(4), sTmp2(8))
                                    Else
                                        BehandlerKrav.AddTakst(CDbl(sTmp2(6)), "NOK", sTmp2(4), sTmp2(8))
                                    End If
                                End If

                            ElseIf BNum(sTmp2(5)) <> 0 Then

                                If CDbl(sTmp2(8)) > 1 Then
                                    BehandlerKrav.AddTakst(CDbl(sTmp2(5)) / CDbl(sTmp2(8)), "NOK", sTmp2(4), sTmp2(8))
                                Else
                                    BehandlerKrav.AddTakst(CDbl(sTmp2(5)), "NOK", sTmp2(4), sTmp2(8))

                                End If

                            End If


                            Dim dummy = BNum(iSumFK2)
                        Next

                        ' Sends the remainder total and the refund total, both in NOK; for frikort
                        ' the first is always 0.
                        BehandlerKrav.AddEnkeltregningSumKrav(iSumFK2, "NOK", SumForRefusjonAllePasienter, "NOK")

                        ' The two StepOut calls pair with AddBehandlingTarget and
                        ' AddEnkeltregningTarget, the targets still open at this point.
                        BehandlerKrav.StepOut()


                        BehandlerKrav.StepOut()


                    End If

                End If


            Catch ex As Exception
                ' The exception is not rethrown; the caller receives Nothing instead of a partly
                ' built handler.
                BehandlerKrav = Nothing


            Finally
                ' Runs on every path, including the credit early return, so all three recordsets
                ' are passed to LukkRecordset whether or not they were opened.
                LukkRecordset(rs)
                LukkRecordset(RSPas)
                LukkRecordset(RsP)
            End Try


            Return BehandlerKrav

        End Function


#End Region


    End Class
End Namespace
