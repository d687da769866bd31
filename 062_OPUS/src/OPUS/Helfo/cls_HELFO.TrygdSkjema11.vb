' Builds one Norwegian bill claim inside the passed BehandlerKrav object from the bill (TKassen
' row) that a given journal entry belongs to, and returns that object. It finds the bill and its
' latest treatment date, then adds the bill target. A credit run stops right there; otherwise it
' adds the patient target, walks every journal line of the bill to work out per-line amounts and
' running totals, and adds the treatment target, the teeth, the rate lines and the sum claim. Each
' Add...Target call is matched by one StepOut, in the same nesting order, on both the credit and
' the full path. Any exception makes the function return Nothing, and the Finally block hands
' every recordset to LukkRecordset.
Imports System.Math
Imports OpusGlobal.ModGlobal
Imports ADODB
Imports System.Data.SqlClient


Namespace OPUS.Helfo
Partial Public Class cls_HELFO

    ''' <summary>
    ''' jrID selects the starting journal row; when it is 0 or less nothing is added and the handler
    ''' comes back unchanged. When _kredit is True only the credit bill target is added.
    ''' </summary>
    Public Function SkrivNoTrygdSkjema11(ByVal BehandlerKrav As BehandlerKravHandler, ByVal jrID As Integer, _
                                   ByVal PrintRpt As Boolean, ByVal InsuranceSystem As OpusNInsuranceSystem, _
                                   Optional ByVal bForce As Boolean = False, Optional ByVal _kredit As Boolean = False) As Object

        Dim strSQL As String
        Dim bvType As OpusNRefType09
        Dim behandlergruppe As String
        Dim AutoBeh As Boolean
        Dim BehOppgjorsDato As String
        Dim RefusjonOrto As Integer
        ' TakstListe and TakstType hold 31 slots (0 to 30) and are written only for TUFKjort
        ' lines, indexed by the 1-based line number; they are grown with ReDim Preserve when a
        ' bill has more lines.
        Dim TakstListe(30) As String
        Dim TannListe(30) As String
        Dim TakstType(30) As String
        Dim tannBeh(30) As String
        Dim RefBel(30) As String
        Dim Regningform As String
        Dim FKH As Boolean
        Dim varArray() As String
        Dim totalFK As Decimal
        ' aBL receives one takstArray per journal line; aTL gathers four-element tooth or region
        ' entries from all lines of the bill; aPL is a scratch list refilled by Flater or
        ' mod_Misc.Region.
        Dim aBL As New ArrayList
        Dim aTL As New ArrayList
        Dim aPL As New ArrayList
        Dim aCodeX(30) As String
        Dim FraKasse As Boolean
        Dim ExclTpl(30) As String
        Dim PeriSats(30) As String
        Dim BehOppgjorsFormtxt As String = ""
        Dim PeriRegn As Boolean = False
        Dim DirOpp As Boolean
        Dim PasDiagnose As String
        Dim PasICD10 As String
        Dim NyPas As Boolean
        Dim PasTannlege As String
        Dim FrikortDato As String
        Dim PasFrikorttrygdekontor As String
        Dim refusjonsKode As Integer

        Dim strBehFormKode As String = Nothing 'Henter ut behandlingsform
        Dim strBehFormTekst As String = Nothing 'Henter ut behandlingsformTeksten

        Dim strBehDato As String
        Dim strSQLinn As String = Nothing 'Henter ut max(behdato)

        ' bleIsOrtho and toidentItem come from the patient row and only decide whether the
        ' treatment target gets the "S" supplement info.
        Dim bleIsOrtho As Boolean = False
        Dim toidentItem As Short = 0
        ' totalNFK is the second amount in the final sum claim; it is built line by line and may
        ' gain totalFK for full-refund BittF bills.
        Dim totalNFK As Double = 0
        ' The recordsets are declared outside the Try so that the Finally block can reach
        ' whichever of them was opened before an exception.
        Dim tvRec As Recordset = Nothing
        Dim regn_tvRec As Recordset = Nothing
        Dim rs_Pasient As Recordset = Nothing
        Dim rJ As Recordset = Nothing
        Try

            Dim tvID As Long
            Dim inDato As String


            ' Everything, including the credit path, needs a positive journal ID; otherwise the
            ' handler is returned as it came in.
            If jrID > 0 Then
                tvRec = New Recordset
                ' Joins on Journal.ID to get the owning bill's ID and the journal date; when no
                ' row matches, tvID stays 0 and the later queries look up bill 0.
                strSQL = "SELECT TKassen.*, Journal.BID, Journal.RID, Journal.Dato, Journal.BehDato " _
                & "FROM TKassen LEFT JOIN Journal ON TKassen.ID = Journal.TVRID WHERE Journal.ID = " & jrID
                tvRec.Open(strSQL, Con, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)
                If tvRec.EOF = False Then
                    tvID = BNum(tvRec.Fields("ID").Value)
                    inDato = EDIDato(tvRec.Fields("Dato").Value)
                End If


                tvRec.Close()
                tvRec = New Recordset

                ' Takes the latest BehDato across all journal lines of the same bill. An aggregate
                ' with no GROUP BY returns one row, so a NULL result, meaning no line has a
                ' BehDato, falls back to the first journal row's Dato.
                strSQLinn = "SELECT MAX(BehDato) AS Behdato " _
                & "FROM Journal WHERE (TVRID = " & tvID & ")"

                tvRec.Open(strSQLinn, Con, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)
                If tvRec.EOF = False Then
                    If IsDBNull(tvRec.Fields("BehDato").Value) = False Then
                        strBehDato = tvRec.Fields("BehDato").Value
                    Else
                        strBehDato = inDato
                    End If
                End If

                tvRec.Close()
                regn_tvRec = New Recordset
                strSQL = "Select * From TKassen Where ID=" & tvID
                ' This keyset recordset over the bill row stays open until the end, because the
                ' patient ID, the GUIDs, ICD10, Sykdomslistepunkt, HPR and the other bill fields
                ' are all read from it.
                regn_tvRec.Open(strSQL, Con, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
                If regn_tvRec.EOF = False Then

                    ' A credit run registers the bill under KredittGuid instead of RegningGuid,
                    ' closes that target with one StepOut and returns at once, with no patient,
                    ' lines or sums; strBehDato must be a date string here because CDate parses
                    ' it.
                    If _kredit Then
                        BehandlerKrav.AddEnkeltregningTarget(CheckGuid(regn_tvRec.Fields("KredittGuid").Value), BBoolToStr(_kredit), regn_tvRec.Fields("ID").Value, CDate(strBehDato), Nothing)
                        BehandlerKrav.StepOut()
                        regn_tvRec.Close()
                        Return BehandlerKrav
                    End If

                    'Må sette guids...

                    BehandlerKrav.AddEnkeltregningTarget(CheckGuid(regn_tvRec.Fields("RegningGuid").Value), BBoolToStr(_kredit), regn_tvRec.Fields("ID").Value, CDate(strBehDato), Nothing)

                    'Hent ut informasjon om pasient..
                    rs_Pasient = New Recordset
                    ' The patient is found through the bill's PID; when no row exists, the Else
                    ' branch still adds a patient target with fixed literal values so the nesting
                    ' stays intact.
                    rs_Pasient.Open("Select * From Patient Where ActorID=" & regn_tvRec.Fields("PID").Value, Con, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
                    If rs_Pasient.EOF = False Then
                        ' For an orthodontic patient the OrthoRefund value is kept; only the
                        ' values 4 and 5 have an effect later.
                        If rs_Pasient.Fields("OrthoRecord").Value = True Then
                            bleIsOrtho = True
                            toidentItem = BNum(rs_Pasient.Fields("OrthoRefund").Value)
                        End If
                        ' Sex is converted to a number but stored in a string; a value of 0
                        ' becomes 9 before it goes to the patient target.
                        Dim gndr As String = BNum(rs_Pasient.Fields("Sex").Value)

                        If gndr = 0 Then gndr = 9

                        Dim dtefnr As Date
                        Dim pasiantFnr As String
                        Dim typeFnr As String


                        ' The ID type follows HasDNumber: a nonzero value gives "DNR" with
                        ' BuildDNumber(birth date) plus the personal number, and zero gives "FNR"
                        ' with the birth date as ddMMyy plus the personal number. Birth 3 Feb 1985
                        ' with "12345" gives "03028512345".
                        If rs_Pasient.Fields("HasDNumber").Value <> 0 Then
                            If IsDate(rs_Pasient.Fields("BirthDate").Value) Then
                                dtefnr = EDIDato(rs_Pasient.Fields("BirthDate").Value)
                                ' Only a five-character personal number yields an ID; any other
                                ' length keeps the ID type but sends Nothing as the number.
                                If Len(BStr(rs_Pasient.Fields("PersonalNo").Value)) = 5 Then
                                    typeFnr = "DNR"
                                    pasiantFnr = BuildDNumber(rs_Pasient.Fields("BirthDate").Value) & BStr(rs_Pasient.Fields("PersonalNo").Value)
                                Else
                                    typeFnr = "DNR"
                                    pasiantFnr = Nothing
                                End If
                            Else
                                ' Without a valid birth date, the date, the ID type and the number
                                ' are all sent as Nothing.
                                dtefnr = Nothing
                                typeFnr = Nothing
                                pasiantFnr = Nothing
                            End If
                        Else
                            If IsDate(rs_Pasient.Fields("BirthDate").Value) Then
                                dtefnr = EDIDato(rs_Pasient.Fields("BirthDate").Value)
                                If Len(BStr(rs_Pasient.Fields("PersonalNo").Value)) = 5 Then
                                    typeFnr = "FNR"
                                    pasiantFnr = Format(rs_Pasient.Fields("BirthDate").Value, "ddMMyy") & BStr(rs_Pasient.Fields("PersonalNo").Value)
                                Else
                                    typeFnr = "FNR"
                                    pasiantFnr = Nothing
                                End If
                            Else
                                dtefnr = Nothing
                                typeFnr = Nothing
                                pasiantFnr = Nothing
                            End If
                        End If
                        ' The middle name is always Nothing; country "NO" and the other quoted
                        ' codes are fixed literals for every patient.
                        BehandlerKrav.AddPatientTarget(BStr(rs_Pasient.Fields("LastName").Value), _
                        Nothing, _
                        BStr(rs_Pasient.Fields("FirstName").Value), _
                        gndr, _
                        "NO", _
                        pasiantFnr, _
                        typeFnr, _
                        "8116", _
                        dtefnr, _
                        "1", _
                        Nothing)
                    Else
                        BehandlerKrav.AddPatientTarget("family", "middle", "given", "0", "NO", "00000000000", "XXX", "8116", Date.Parse("1990-05-01"), "1", Nothing)
                    End If

                    ' Closes the patient target so the treatment target added later sits beside it
                    ' under the bill target.
                    BehandlerKrav.StepOut()
                    rs_Pasient.Close()

                    ' Regningtype 5 gives "K" and 4 gives "Y"; any other type leaves Regningform
                    ' as Nothing unless the free-card date below applies.
                    If regn_tvRec.Fields("Regningtype").Value = 5 Then
                        Regningform = "K"
                    ElseIf regn_tvRec.Fields("Regningtype").Value = 4 Then
                        Regningform = "Y"
                    End If
                    ' A bill field that parses as a date overrides the form to "F", whatever the
                    ' Regningtype is.
                    If IsDate(regn_tvRec.Fields("PasFrikortDato").Value) Then
                        Regningform = "F"
                    End If


                    Dim tilleggsinfoType As String = Nothing
                    Dim tilleggsinfoTekst As String = Nothing

                    ' Orthodontic patients with OrthoRefund 4 or 5 get supplement type "S" on the
                    ' treatment target; all others send Nothing for both values.
                    If bleIsOrtho = True Then
                        If (toidentItem = 4) Or (toidentItem = 5) Then
                            tilleggsinfoType = "S" 'Søskenmoderasjon
                            tilleggsinfoTekst = "Søskenmoderasjon"
                        End If
                    End If

                    ' A NULL BehForm leaves both the code and its looked-up text as Nothing.
                    If IsDBNull(regn_tvRec.Fields("BehForm").Value) = False Then
                        strBehFormKode = Trim(BStr(regn_tvRec.Fields("BehForm").Value))
                        strBehFormTekst = GetBehFormTekstFraKode(strBehFormKode)
                    End If


                    ' Reads the same bill-and-journal join again to load bill-level settings that
                    ' steer the line loop: free card, direct settlement, bill type and orthodontic
                    ' refund.
                    rJ = New Recordset
                    strSQL = "SELECT TKassen.*, Journal.BID, Journal.RID, Journal.Dato " _
                    & "FROM TKassen LEFT JOIN Journal ON TKassen.ID = Journal.TVRID WHERE Journal.ID = " & jrID

                    rJ.Open(strSQL, Con, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)
                    If rJ.EOF = False Then
                        tvID = BNum(rJ.Fields("ID").Value)

                        inDato = Format(BStr(rJ.Fields("Dato").Value), "Short Date")
                        PasDiagnose = BStr(rJ.Fields("PasDiagnose").Value)
                        PasICD10 = BStr(rJ.Fields("PasICD10").Value)
                        NyPas = rJ.Fields("NyPasient").Value
                        PasTannlege = BStr(rJ.Fields("PasForrigeTannlege").Value)
                        FrikortDato = BStr(rJ.Fields("PasFrikortDato").Value)
                        ' FKH is set by any non-empty PasFrikortDato text, not by a date check,
                        ' and it changes how nearly every amount below is split and reported.
                        If FrikortDato <> "" Then FKH = True
                        PasFrikorttrygdekontor = BStr(rJ.Fields("PasFrikortTrygdekontor").Value)
                        DirOpp = rJ.Fields("DirekteOppgjor").Value
                        ' The descriptive text is built from the bill type; for Bitt bills the
                        ' percentage from SettRefProsent(RefusjonOrto) is appended, e.g. " - 75%"
                        ' if it returns 75.
                        BehOppgjorsFormtxt = NoRefTypeLangTekst09(BNum(rJ.Fields("Regningtype").Value))

                        AutoBeh = rJ.Fields("Rettighet").Value
                        ' bvType holds the bill type here, but inside the loop it is overwritten
                        ' per line and then restored after the loop from bvTypeOppgj.
                        bvType = BNum(rJ.Fields("Regningtype").Value)

                        RefusjonOrto = BNum(rJ.Fields("RefusjonOrto").Value)

                        If bvType = OpusNRefType09.Bitt Then
                            BehOppgjorsFormtxt = BehOppgjorsFormtxt & " - " & SettRefProsent(BNum(rJ.Fields("RefusjonOrto").Value)) & "%"
                        End If


                        FraKasse = rJ.Fields("DirekteGiro").Value
                        behandlergruppe = BStr(rJ.Fields("HPR").Value)
                        ' DelOppgjorNr is kept only when positive; otherwise BehOppgjorsDato stays
                        ' unassigned.
                        If BNum(rJ.Fields("DelOppgjorNr").Value) > 0 Then
                            BehOppgjorsDato = BStr(rJ.Fields("DelOppgjorNr").Value)
                        End If
                    End If

                    'Flere behandlingsdatoer
                    'Finne takster

                    strSQL = "SELECT * FROM Journal WHERE Journal.TVRID = " & tvID & " AND Kode NOT IN (32000,32001,22400)"

                    rJ.Close()
                    rJ = New Recordset
                    ' Opens every journal line of the bill except those with the three excluded
                    ' Kode values; each remaining line becomes one rate entry.
                    rJ.Open(strSQL, Con, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)
                    ' totFKH adds up slot 6 of the lines and totNFK adds up slot 7; both feed the
                    ' closing sum claim after several zeroing rules.
                    Dim totFKH As Decimal = 0
                    Dim totNFK As Decimal = 0

                    ' Slot layout used below: 0 line number, 1 date, 4 TakstIDRef, 5 fee base, 6
                    ' refund share, 7 remaining share, 8 count; slots 2, 3, 9 and 10 are never
                    ' filled.
                    Dim takstArray(8) As String
                    Dim takstArray1(2) As String
                    Dim typeBehandlingsSett As Integer = 0
                    Dim newIndex As Long

                    ' newIndex numbers lines from 1 in slot 0 and indexes TakstListe; after the
                    ' loop it is reused as a 0-based loop counter.
                    newIndex = 1
                    ' Keeps the bill's own type so that a line forced to TUFKjort does not carry
                    ' that type into the next line or the totals.
                    Dim bvTypeOppgj As OpusNRefType09 = bvType

                    While rJ.EOF = False

                        ' A new array must be made on every pass because aBL stores the array
                        ' reference; reusing one array would make every entry equal to the last
                        ' line.
                        ReDim takstArray(10) 'Denne leses inn til BehandlerKrav
                        ' A Refusjon of 75 or more handles this line as TUFKjort. Other lines
                        ' and the totals after the loop keep the bill's type. refusjonsKode keeps
                        ' the remainder, e.g. 80 gives 5.
                        If BNum(rJ.Fields("Refusjon").Value) >= 75 Then
                            'Vi må sette type refusjon til 100%
                            refusjonsKode = rJ.Fields("Refusjon").Value - 75
                            bvType = OpusNRefType09.TUFKjort
                        Else
                            bvType = bvTypeOppgj
                        End If
                        takstArray(0) = newIndex
                        ' The line's own BehDato is preferred; lines without one take the journal
                        ' Dato.
                        If IsDBNull(rJ.Fields("BehDato").Value) = False Then
                            takstArray(1) = Format(BStr(rJ.Fields("BehDato").Value), "Short Date")
                        Else
                            takstArray(1) = Format(BStr(rJ.Fields("Dato").Value), "Short Date")
                        End If
                        ' A line with a tooth expands its surfaces through Flater; each returned
                        ' entry becomes [position, elements 0 to 2] in aTL, so the teeth of all
                        ' lines pile up in one list.
                        If BNum(rJ.Fields("Tann").Value) > 0 Then
                            aPL = Flater(rJ.Fields("Tann").Value, rJ.Fields("FL1").Value, rJ.Fields("FL2").Value, rJ.Fields("FL3").Value, rJ.Fields("FL4").Value, rJ.Fields("FL5").Value, 0, 0)
                            For i As Integer = 0 To aPL.Count - 1
                                varArray = CType(aPL(i), String())
                                If varArray(0) > 0 Then 'Kan være 00 med flatene..Skal ikke til..
                                    Dim varArray1(3) As String
                                    varArray1(0) = i
                                    varArray1(1) = varArray(0)
                                    varArray1(2) = varArray(1)
                                    varArray1(3) = varArray(2)
                                    aTL.Add(varArray1)
                                End If
                            Next
                        ElseIf IsDBNull(rJ.Fields("Jaw").Value) = False Then
                            Select Case InsuranceSystem
                                Case OpusNInsuranceSystem.IS2011, OpusNInsuranceSystem.IS2012
                                    typeBehandlingsSett = CInt(BNum(rJ.Fields("Jaw").Value))
                                    If IsNumeric(typeBehandlingsSett) = True Then
                                        aPL = mod_Misc.Region(typeBehandlingsSett)
                                        For i As Integer = 0 To aPL.Count - 1
                                            varArray = CType(aPL(i), String())
                                            If varArray(2) = "J" Then
                                                Dim varArray1(3) As String
                                                varArray1(0) = 0
                                                varArray1(1) = varArray(0)
                                                varArray1(2) = varArray(1)
                                                varArray1(3) = varArray(2)
                                                aTL.Add(varArray1)
                                            End If
                                        Next
                                    End If
                            End Select

                        End If


                        ' TakstIDRef in slot 4 drives the special cases below: "1" to "4" for
                        ' PerioB, "424", and the trauma rate list.
                        takstArray(4) = BStr(rJ.Fields("TakstIDRef").Value)


                        ' PeriRegn becomes True once any PerioB line carries TakstIDRef 1 to 4,
                        ' and it alone decides whether PerioB bills keep totNFK after the loop.
                        If bvType = OpusNRefType09.PerioB Then

                            Select Case takstArray(4)
                                Case "1", "2", "3", "4"
                                    PeriRegn = True
                            End Select


                        End If

                        'Noen takster skal multipliseres med antall..

                        If RateUsesNoOf(BNum(rJ.Fields("Kode").Value)) And BNum(rJ.Fields("CodeX").Value) > 1 Then
                            ' A count above 1 is used only for codes where RateUsesNoOf is true;
                            ' all others use 1, so the divisions by slot 8 further down never
                            ' divide by zero.
                            takstArray(8) = rJ.Fields("CodeX").Value
                        Else
                            takstArray(8) = 1
                        End If


                        ' For Bitt lines and for BittF with full orthodontic refund (100), slot 5
                        ' is FKHon under direct settlement and FKHon1 otherwise; slots 6 and 7 are
                        ' left for the comparison block.
                        If bvType = OpusNRefType09.Bitt Then
                            If DirOpp Then
                                takstArray(5) = BNum(rJ.Fields("FKHon").Value)
                            Else
                                takstArray(5) = BNum(rJ.Fields("FKHon1").Value)
                            End If

                        ElseIf bvType = OpusNRefType09.BittF And RefusjonOrto = 100 Then
                            If DirOpp Then
                                takstArray(5) = BNum(rJ.Fields("FKHon").Value)
                            Else
                                takstArray(5) = BNum(rJ.Fields("FKHon1").Value)
                            End If

                        ElseIf bvType = OpusNRefType09.BittF And Not RefusjonOrto = 100 Then
                            takstArray(5) = BNum(rJ.Fields("FKHon2").Value)
                            If DirOpp Then
                                If FKH Then
                                    If BNum(takstArray(5)) < BNum(rJ.Fields("RefHon").Value) Then
                                        If rJ.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
                                            takstArray(6) = BNum(rJ.Fields("FKHon").Value)
                                        Else
                                            takstArray(6) = BNum(rJ.Fields("FKHon").Value)
                                        End If
                                    Else
                                        If rJ.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
                                            ' Under Ref50, half of RefHon times the count is
                                            ' refunded; RefHon 400 with count 2 gives 400.
                                            takstArray(6) = BNum(rJ.Fields("RefHon").Value) * BNum(takstArray(8)) / 2
                                        Else
                                            takstArray(6) = BNum(rJ.Fields("RefHon").Value) * BNum(takstArray(8))
                                        End If
                                    End If
                                Else
                                    takstArray(6) = BNum(rJ.Fields("FKHon").Value)
                                End If
                            Else
                                takstArray(6) = BNum(rJ.Fields("FKHon1").Value)
                            End If

                        Else
                            Select Case bvType
                                Case OpusNRefType09.TUFKjort
                                    ' Grows both arrays in step when the line number passes the
                                    ' current upper bound, keeping one slot per line.
                                    If newIndex > UBound(TakstListe) Then
                                        ReDim Preserve TakstListe(CInt(newIndex))
                                        ReDim Preserve TakstType(CInt(newIndex))
                                    End If

                                    ' TUFKjort lines put the whole fee in slot 5 with no refund
                                    ' share, so the comparison block then puts all of slot 5 into
                                    ' slot 7.
                                    If DirOpp Then
                                        TakstListe(newIndex) = BNum(rJ.Fields("FKHon").Value)
                                        takstArray(5) = BNum(rJ.Fields("FKHon").Value)
                                    Else
                                        TakstListe(newIndex) = BNum(rJ.Fields("FKHon1").Value)
                                        takstArray(5) = BNum(rJ.Fields("FKHon1").Value)
                                    End If

                                    TakstType(newIndex) = 0
                                    takstArray(6) = 0

                                Case OpusNRefType09.PerioB, OpusNRefType09.PerioA, OpusNRefType09.SAMK, _
                                OpusNRefType09.Attrisjon, OpusNRefType09.Hypo, OpusNRefType09.Allergi, _
                                OpusNRefType09.TannskadeA, OpusNRefType09.MEvne, OpusNRefType09.RøntgenLege
                                    ' For this group slot 5 is always FKHon2; under Ref50 slot 7
                                    ' first gets FKHon2 minus its Decimal.Round value, so 125.40
                                    ' gives 0.40.
                                    If rJ.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
                                        If bvType = OpusNRefType09.PerioB Then
                                            Select Case takstArray(4)
                                                Case "1", "2", "3", "4"
                                                    takstArray(7) = BNum(rJ.Fields("FKHon2").Value) - Decimal.Round(CDec(BNum(rJ.Fields("FKHon2").Value)))
                                            End Select
                                        Else
                                            takstArray(7) = BNum(rJ.Fields("FKHon2").Value) - Decimal.Round(CDec(BNum(rJ.Fields("FKHon2").Value)))
                                        End If
                                        takstArray(5) = BNum(rJ.Fields("FKHon2").Value)
                                    Else
                                        takstArray(5) = BNum(rJ.Fields("FKHon2").Value)
                                    End If

                                    ' Slot 6 is chosen from RefHon, RefBel, FKHon2 or FKHon,
                                    ' depending on direct settlement, free card and whether the
                                    ' fee is below RefHon.
                                    If DirOpp Then
                                        If FKH Then
                                            If BNum(takstArray(5)) < BNum(rJ.Fields("RefHon").Value) Then
                                                If rJ.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
                                                    ' Decimal.Round rounds half to even, so RefBel 301
                                                    ' with count 1 under Ref50 gives 150.5 and then 150,
                                                    ' not 151.
                                                    takstArray(6) = Decimal.Round(CDec(BNum(rJ.Fields("RefBel").Value) * BNum(takstArray(8)) / 2))
                                                Else
                                                    takstArray(6) = BNum(rJ.Fields("FKHon2").Value) * BNum(takstArray(8))
                                                End If
                                            Else
                                                If rJ.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
                                                    takstArray(6) = Decimal.Round(CDec(BNum(rJ.Fields("FKHon2").Value) * BNum(takstArray(8)) / 2))
                                                Else
                                                    takstArray(6) = BNum(rJ.Fields("FKHon2").Value) * BNum(takstArray(8))
                                                End If
                                            End If
                                        Else
                                            If BNum(takstArray(5)) < BNum(rJ.Fields("RefHon").Value) Then
                                                If rJ.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
                                                    takstArray(6) = Decimal.Round(CDec(BNum(rJ.Fields("RefHon").Value) * BNum(takstArray(8)) / 2))
                                                Else
                                                    takstArray(6) = BNum(rJ.Fields("FKHon").Value)
                                                End If
                                            Else
                                                If rJ.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
                                                    takstArray(6) = Decimal.Round(CDec(BNum(rJ.Fields("RefHon").Value) * BNum(takstArray(8)) / 2))
                                                Else
                                                    takstArray(6) = BNum(rJ.Fields("RefHon").Value) * BNum(takstArray(8))
                                                End If
                                            End If
                                        End If
                                    Else
                                        ' Without direct settlement, Ref50 always takes half of
                                        ' RefHon times the count; otherwise FKHon1 is used when
                                        ' the fee is below RefHon, and RefHon times the count when
                                        ' it is not.
                                        If rJ.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
                                            takstArray(6) = Decimal.Round(CDec(BNum(rJ.Fields("RefHon").Value) * BNum(takstArray(8)) / 2))
                                        Else
                                            If takstArray(5) < BNum(rJ.Fields("RefHon").Value) Then
                                                takstArray(6) = BNum(rJ.Fields("FKHon1").Value)
                                            Else
                                                takstArray(6) = BNum(rJ.Fields("RefHon").Value) * BNum(takstArray(8))
                                            End If
                                        End If

                                    End If
                                ' All other bill types take the rounded FKHon2 as slot 5 and FKHon
                                ' or FKHon1 as slot 6, depending on direct settlement.
                                Case Else
                                    takstArray(5) = Decimal.Round(CDec(BNum(rJ.Fields("FKHon2").Value)))
                                    If DirOpp Then
                                        takstArray(6) = BNum(rJ.Fields("FKHon").Value)
                                    Else
                                        takstArray(6) = BNum(rJ.Fields("FKHon1").Value)
                                    End If
                            End Select
                        End If

                        ' When both amounts are negative, slot 7 gets the plain difference, even
                        ' though the refund then looks larger than the fee.
                        If (BNum(takstArray(5)) < 0) And (BNum(takstArray(6)) < 0) Then
                            If bvType = OpusNRefType09.PerioB Then
                                Select Case takstArray(4)
                                    Case "1", "2", "3", "4"
                                        takstArray(7) = BNum(takstArray(5)) - BNum(takstArray(6))
                                End Select
                            Else
                                takstArray(7) = BNum(takstArray(5)) - BNum(takstArray(6))
                            End If

                        ElseIf BNum(takstArray(5)) < BNum(takstArray(6)) Then
                            takstArray(6) = BNum(takstArray(5))
                            takstArray(7) = 0
                        ElseIf rJ.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
                            If bvType = OpusNRefType09.PerioB Then
                                Select Case takstArray(4)
                                    Case "1", "2", "3", "4"
                                        takstArray(7) = Decimal.Round(CDec(BNum(takstArray(5)))) - Decimal.Round(CDec(BNum(takstArray(6))))
                                End Select
                            Else
                                takstArray(7) = Decimal.Round(CDec(BNum(takstArray(5)))) - Decimal.Round(CDec(BNum(takstArray(6))))
                            End If
                        ElseIf bvType = OpusNRefType09.PerioB Then
                            Select Case takstArray(4)
                                Case "1", "2", "3", "4"
                                    takstArray(7) = BNum(takstArray(5)) - BNum(takstArray(6))
                            End Select

                        Else
                            takstArray(7) = BNum(takstArray(5)) - BNum(takstArray(6))
                        End If

                        ' Rate "424" replaces the amounts computed above. For refund types, slot 5
                        ' becomes 0 and FKHon2 splits 80/20 into slots 6 and 7; FKHon2 1000 gives
                        ' 800 and 200.
                        If takstArray(4) = "424" Then
                            If IsRefTakst09(bvType) Then
                                If IsFrikortRef09(bvType, "") Then
                                    If FKH Then
                                        takstArray(5) = 0
                                        If DirOpp Then
                                            takstArray(6) = BNum(rJ.Fields("FKHon2").Value) / 100 * 80
                                            If bvType = OpusNRefType09.PerioB Then
                                                Select Case takstArray(4)
                                                    Case "1", "2", "3", "4"
                                                        takstArray(7) = BNum(rJ.Fields("FKHon2").Value) / 100 * 20
                                                End Select
                                            Else
                                                takstArray(7) = BNum(rJ.Fields("FKHon2").Value) / 100 * 20
                                            End If
                                        Else
                                            takstArray(6) = BNum(rJ.Fields("FKHon2").Value) / 100 * 80
                                            takstArray(6) = BNum(rJ.Fields("FKHon2").Value) / 100 * 80
                                            If bvType = OpusNRefType09.PerioB Then
                                                Select Case takstArray(4)
                                                    Case "1", "2", "3", "4"
                                                        takstArray(7) = BNum(rJ.Fields("FKHon2").Value) / 100 * 20
                                                End Select
                                            Else
                                                takstArray(7) = BNum(rJ.Fields("FKHon2").Value) / 100 * 20
                                            End If
                                        End If

                                    Else
                                        takstArray(5) = 0
                                        takstArray(6) = BNum(rJ.Fields("FKHon2").Value) / 100 * 80
                                        If bvType = OpusNRefType09.PerioB Then
                                            Select Case takstArray(4)
                                                Case "1", "2", "3", "4"
                                                    takstArray(7) = BNum(rJ.Fields("FKHon2").Value) / 100 * 20
                                            End Select
                                        Else
                                            takstArray(7) = BNum(rJ.Fields("FKHon2").Value) / 100 * 20
                                        End If
                                    End If
                                Else

                                    takstArray(5) = 0
                                    takstArray(6) = BNum(rJ.Fields("FKHon2").Value) / 100 * 80
                                    If bvType = OpusNRefType09.PerioB Then
                                        Select Case takstArray(4)
                                            Case "1", "2", "3", "4"
                                                takstArray(7) = BNum(rJ.Fields("FKHon2").Value) / 100 * 20
                                        End Select
                                    Else
                                        takstArray(7) = BNum(rJ.Fields("FKHon2").Value) / 100 * 20
                                    End If
                                End If
                            ElseIf IsFrikortRef09(bvType, "") Then
                                If FKH Then

                                    takstArray(6) = BNum(rJ.Fields("FKHon2").Value) / 100 * 80
                                    If bvType = OpusNRefType09.PerioB Then
                                        Select Case takstArray(4)
                                            Case "1", "2", "3", "4"
                                                takstArray(7) = BNum(rJ.Fields("FKHon2").Value) / 100 * 20
                                        End Select
                                    Else
                                        takstArray(7) = BNum(rJ.Fields("FKHon2").Value) / 100 * 20
                                    End If
                                Else
                                    ' Without FKH, slot 5 becomes FKHon and slots 6 and 7 are set
                                    ' to empty strings.
                                    takstArray(5) = BNum(rJ.Fields("FKHon").Value)
                                    takstArray(6) = ""
                                    takstArray(7) = ""
                                End If
                            Else

                                ' For all other types, rate 424 has no refund: slot 5 is FKHon,
                                ' except that FKHon1 is used for non-TUF types without direct
                                ' settlement, and slots 6 and 7 are 0.
                                If DirOpp Then
                                    If bvType = OpusNRefType09.TUF OrElse bvType = OpusNRefType09.TUFKjort Then
                                        takstArray(6) = 0
                                        takstArray(5) = BNum(rJ.Fields("FKHon").Value)
                                    Else
                                        takstArray(5) = BNum(rJ.Fields("FKHon").Value)
                                        takstArray(6) = 0
                                    End If
                                Else
                                    If bvType = OpusNRefType09.TUF OrElse bvType = OpusNRefType09.TUFKjort Then
                                        takstArray(6) = 0
                                        takstArray(5) = BNum(rJ.Fields("FKHon").Value)
                                    Else
                                        takstArray(5) = BNum(rJ.Fields("FKHon1").Value)
                                        takstArray(6) = 0
                                    End If
                                End If
                                takstArray(7) = 0

                            End If

                        End If

                        ' For dental trauma bills the listed rates take FKHon as the refund share,
                        ' after every other rule, so this overrides the 424 and comparison
                        ' results; slot 7 is not recalculated.
                        If bvType = OpusNRefType09.TannskadeA Or bvType = OpusNRefType09.TannskadeB Then

                            Select Case takstArray(4)
                                Case "201", "202", "203", "204", "210", "211", "212", "301", "302", "303", "304", "306"
                                    takstArray(6) = BNum(rJ.Fields("FKHon").Value)
                            End Select

                        End If

                        ' Running totals: slot 6 goes into totFKH, slot 7 into totNFK and slot 5
                        ' into totalFK.
                        totFKH = totFKH + BNum(takstArray(6))
                        totNFK = totNFK + BNum(takstArray(7))

                        totalFK = totalFK + BNum(takstArray(5))

                        ' totalNFK takes the refund share for refund types and the fee base for
                        ' the others, plus slot 7 whenever the bill has a free card.
                        If IsRefTakst09(bvType) Then
                            totalNFK = totalNFK + BNum(takstArray(6))
                        Else
                            totalNFK = totalNFK + BNum(takstArray(5))
                        End If

                        If FKH Then
                            totalNFK = totalNFK + BNum(takstArray(7))
                        End If


                        aBL.Add(takstArray)



                        newIndex = newIndex + 1
                        rJ.MoveNext()

                    End While
                    rJ.Close()
                    rJ = Nothing
                    ' Restores the bill's own type so that the totals rules below do not depend on
                    ' the last line's Refusjon value.
                    bvType = bvTypeOppgj


                    ' For non-refund types totNFK is cleared unless the bill is PerioB with at
                    ' least one periodontal line of rate 1 to 4.
                    If IsRefTakst09(bvType) = False Then
                        If bvType = OpusNRefType09.PerioB Then
                            If PeriRegn = False Then totNFK = 0
                        Else
                            totNFK = 0
                        End If
                    End If

                    ' The same clearing is repeated for this set of types even when they count as
                    ' refund types; TannskadeB and ErklYrkesskade keep their totNFK.
                    Select Case bvType
                        Case OpusNRefType09.PerioB, OpusNRefType09.Attrisjon, OpusNRefType09.Hypo, _
                             OpusNRefType09.Allergi, OpusNRefType09.TannskadeA, OpusNRefType09.MEvne, _
                             OpusNRefType09.RøntgenLege

                            If bvType = OpusNRefType09.PerioB Then
                                If PeriRegn = False Then
                                    totNFK = 0
                                End If
                            Else
                                totNFK = 0
                            End If


                        Case OpusNRefType09.TannskadeB, OpusNRefType09.ErklYrkesskade

                    End Select

                    ' A BittF bill with full orthodontic refund moves the whole fee base into
                    ' totalNFK and claims no remainder.
                    If bvType = OpusNRefType09.BittF Then
                        If RefusjonOrto = 100 Then
                            totNFK = 0
                            totalNFK = totalNFK + totalFK
                        End If
                    End If

                    Dim forbeholdFK As String
                    Dim regningID As String

                    ' With a free card, the remainder is folded into the free-card total and
                    ' totNFK becomes 0, so the sum claim reports no remaining amount.
                    If FKH Then
                        Dim totsum As Decimal
                        totsum = totFKH + totNFK
                        forbeholdFK = CStr(totsum)
                        totNFK = 0

                    Else
                        forbeholdFK = CStr(totFKH)

                    End If
                    regningID = CStr(tvID)

                    If bvType = OpusNRefType09.PerioB AndAlso PeriRegn = False Then
                        totNFK = 0
                    End If


                    ' Adds the treatment target from the bill row; "7110" and "1" are fixed
                    ' literals, and the unnamed optional positions are sent as Nothing or 0.
                    BehandlerKrav.AddBehandlingTarget(BStr(regn_tvRec.Fields("PasICD10").Value), _
                    "7110", _
                    Regningform, _
                    "1", _
                    Trim(BStr(regn_tvRec.Fields("Sykdomslistepunkt").Value)), _
                    Nothing, _
                    Nothing, _
                    Nothing, _
                    0, _
                    Trim(BStr(regn_tvRec.Fields("HPR").Value)), _
                    tilleggsinfoType, _
                    tilleggsinfoTekst, _
                    strBehFormKode, _
                    strBehFormTekst)

                    ' When no line produced a tooth or region entry, the 2011 and 2012 systems
                    ' fall back to the "J"-marked entries of mod_Misc.Region(0), so the treatment
                    ' still names at least those entries if any are found.
                    If aTL.Count = 0 Then
                        Select Case InsuranceSystem
                            Case OpusNInsuranceSystem.IS2011, OpusNInsuranceSystem.IS2012
                                aPL = mod_Misc.Region(0)
                                For newIndex = 0 To aPL.Count - 1
                                    varArray = CType(aPL(newIndex), String())
                                    If varArray(2) = "J" Then
                                        Dim varArray1(3) As String
                                        varArray1(0) = 0
                                        varArray1(1) = varArray(0)
                                        varArray1(2) = varArray(1)
                                        varArray1(3) = varArray(2)
                                        aTL.Add(varArray1)
                                    End If
                                Next
                        End Select
                    End If

                    ' Teeth are added in collection order. For the 2011 and 2012 systems, a
                    ' numbered tooth not marked "J" is sent as number plus surface with its flag;
                    ' everything else, including the region entries, sends elements 1 and 2 as
                    ' they are.
                    For newIndex = 0 To aTL.Count - 1
                        Select Case InsuranceSystem
                            Case OpusNInsuranceSystem.IS2011, OpusNInsuranceSystem.IS2012
                                Dim tannArray() As String = CType(aTL.Item(newIndex), String())
                                If (tannArray(1) > 0) And (tannArray(3) <> "J") Then
                                    BehandlerKrav.AddTann(tannArray(1) & tannArray(2), tannArray(3))
                                Else
                                    BehandlerKrav.AddTann(tannArray(1), tannArray(2))
                                End If
                            ' Other insurance systems send only entries with a tooth number above
                            ' zero.
                            Case Else
                                Dim tannArray() As String = CType(aTL.Item(newIndex), String())
                                If tannArray(1) > 0 Then
                                    BehandlerKrav.AddTann(tannArray(1) & tannArray(2), tannArray(3))
                                End If

                        End Select

                    Next

                    ' Each line is sent as a unit amount with its count. With a nonzero refund
                    ' share, the amount is slot 5 when FKH is set and slot 6 otherwise; slot 6 =
                    ' 600 with count 3 is sent as 200 and 3.
                    For newIndex = 0 To aBL.Count - 1
                        Dim takstLinje() As String = CType(aBL(newIndex), String())
                        If BNum(takstLinje(6)) <> 0 Then
                            If takstLinje(8) > 1 Then
                                If FKH Then
                                    BehandlerKrav.AddTakst(takstLinje(5) / CDbl(takstLinje(8)), "NOK", takstLinje(4), takstLinje(8))
                                Else
                                    BehandlerKrav.AddTakst(takstLinje(6) / CDbl(takstLinje(8)), "NOK", takstLinje(4), takstLinje(8))
                                End If
                            Else
                                If FKH Then
                                    BehandlerKrav.AddTakst(takstLinje(5), "NOK", takstLinje(4), takstLinje(8))
                                Else
                                    BehandlerKrav.AddTakst(takstLinje(6), "NOK", takstLinje(4), takstLinje(8))
                                End If
                            End If
                        Else
                            ' Lines with no refund share fall back to slot 5, and lines where both
                            ' amounts are zero are not sent at all.
                            If BNum(takstLinje(5)) <> 0 Then
                                If takstLinje(8) > 1 Then
                                    BehandlerKrav.AddTakst(takstLinje(5) / CDbl(takstLinje(8)), "NOK", takstLinje(4), takstLinje(8))
                                Else
                                    BehandlerKrav.AddTakst(takstLinje(5), "NOK", takstLinje(4), takstLinje(8))
                                End If
                            End If
                        End If
                        Dim Cost As Double = BNum(totNFK)
                    Next

                    ' The sum claim carries the remainder total after all the clearing rules,
                    ' together with totalNFK, both in NOK.
                    BehandlerKrav.AddEnkeltregningSumKrav(CDbl(totNFK), "NOK", totalNFK, "NOK")

                    ' The two StepOut calls close the treatment target and then the bill target
                    ' opened at the start.
                    BehandlerKrav.StepOut()
                    BehandlerKrav.StepOut()
                    regn_tvRec.Close()

                End If

            End If


        Catch ex As Exception
            ' Only the local parameter is cleared: the function returns Nothing, while the
            ' caller's own variable still points at the handler with whatever was added before the
            ' failure.
            BehandlerKrav = Nothing
        Finally
            ' Every recordset is passed to LukkRecordset, including those already closed or set to
            ' Nothing on the normal path.
            LukkRecordset(tvRec)
            LukkRecordset(regn_tvRec)
            LukkRecordset(rs_Pasient)
            LukkRecordset(rJ)
        End Try
        ' On success this is the same handler object that was passed in, now holding the added
        ' targets.
        Return BehandlerKrav
    End Function

End Class
End Namespace
