' Writes one bill element into the BehandlerKrav handler for the claim that owns Journal row jrID,
' reading TKassen, Patient and Journal through the connection Con. A credit adds only the bill
' header. Otherwise the patient follows, and then each Journal row of the claim gets a fee, a
' refund and an own share, plus its tooth or jaw entries. After that come the treatment element,
' the tooth reports, one rate line per row and the sums, with StepOut calls between them, so the
' Add calls must keep this order. Any exception makes the function return Nothing.
#Region "Imports"

Imports System.Data.SqlClient
Imports RALLAVIK.MessageTools
Imports RALLAVIK.RallavikConvert
Imports RALLAVIK.EDIFACT
Imports RALLAVIK.HELFO
Imports RALLAVIK.CommonCodeTranslation
Imports trSQL = RALLAVIKHelpTranslations.SQLBuilder

#End Region

Namespace OPUS.Helfo
Partial Public Class cls_HELFO


#Region "HELFO: Messages"

    ''' <summary>
    ''' Returns the handler passed in after adding to it, or Nothing if anything inside the Try
    ''' throws. A jrID of zero or below returns the handler with nothing added, and so does a
    ''' TKassen lookup that finds no row. _kredit selects the credit guid and ends right after the
    ''' header. InsuranceSystem affects only the tooth reports: whether a fallback is used when no
    ''' row gave tooth data, and how each entry is passed on.
    ''' </summary>
    Public Function SkrivNoTrygdSkjema21(
            ByVal BehandlerKrav As BehandlerKravHandler _
            , ByVal jrID As Integer _
            , ByVal PrintRpt As Boolean _
            , ByVal InsuranceSystem As OpusNInsuranceSystem _
            , Optional ByVal bForce As Boolean = False _
            , Optional ByVal _kredit As Boolean = False _
            )

        '8188
        Dim refusjon As OpusNRefusion
        Dim PerioA(30) As String
        Dim PerioB(30) As String
        Dim sJaw(30) As String
        Dim sRefusJaw(30) As String
        ' Used only in the TUFKjort case, indexed by the 1-based row counter i. Both arrays are
        ' grown together with ReDim Preserve once i passes the upper bound of 30, so row 31
        ' extends them to upper bound 31.
        Dim sHonorar(30) As String
        Dim sRefusjon(30) As String
        Dim sRegionMatrix(30) As String
        Dim sTanntype(30) As String
        Dim StreetNoLanguageText As String
        Dim TP20LanguageText As String
        Dim TanntypeLanguageText As String
        Dim NoDNFmtType As String
        ' RegionMatrix receives the list returned by Flater or Region for one row, and each item
        ' is read as a String array whose first three entries are copied. TanntypeMatrix gathers
        ' four-entry arrays (a position, then those three entries) for the tooth report.
        ' PerioMatrix gathers one MyArray per Journal row for the rate lines.
        Dim RegionMatrix As New ArrayList
        Dim PerioMatrix As New ArrayList
        Dim TanntypeMatrix As New ArrayList

        ' Becomes True from the patient's OrthoRecord, or, for a Bitt invoice, from a positive
        ' RefusjonOrto. Any other invoice type resets it to False. Together with refusjon, it
        ' decides whether the SibblingMod values are set.
        Dim OrthoFlag As Boolean = False
        ' Set to K for Regningtype 5 and to Y for 4, replaced by F whenever PasFrikortDato holds a
        ' date, and Nothing otherwise. It is passed to AddBehandlingTarget.
        Dim ReferanseFiltypeFlag As String = Nothing
        Dim ReferanseFiltypeStr As String = Nothing
        Dim ReferanseFiltype As String = Nothing
        Dim ReferanseType As String = Nothing
        Dim ReferanseTypeStr As String = Nothing
        Dim BehandlingsDato As String = Nothing
        Dim AvdelingID As String = Nothing
        Dim AvdelingStr As String = Nothing

        ' Running total built row by row in the loop and sent as the second amount of
        ' AddEnkeltregningSumKrav.
        Dim ReferanseBelop As Double = 0
        ' Declared before the Try so that the Finally block can reach every one of them, however
        ' far the method got before returning or failing.
        Dim rsKasse As ADODB.Recordset = Nothing, rsPID As ADODB.Recordset = Nothing
        Dim rsTmp18 As ADODB.Recordset = Nothing, rsTmp20 As ADODB.Recordset = Nothing
        Try

            ' Nothing is added unless jrID is positive; otherwise the handler comes back exactly
            ' as it was passed.
            If jrID > 0 Then

                '-- Get Voucher NO
                Dim rsTmp17 As New ADODB.Recordset
                ' The WHERE on Journal.ID drops any TKassen row without a matching journal row, so
                ' this yields the TKassen row that owns jrID. Its ID becomes TVRID17, and the
                ' journal Dato, converted by EDIDato, serves as the fallback treatment date.
                Dim sql As String = "SELECT TKassen.*, Journal.BID, Journal.RID, Journal.Dato, Journal.BehDato FROM TKassen LEFT JOIN Journal ON TKassen.ID = Journal.TVRID WHERE Journal.ID = " & jrID
                rsTmp17.Open(sql, Con, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)

                ' Stays 0 when the journal lookup finds nothing, and the queries below then run
                ' with ID 0.
                Dim TVRID17 As Long
                If Not rsTmp17.EOF Then
                    TVRID17 = BNum(rsTmp17.Fields("ID").Value)
                    BehandlingsDato = mod_Misc.EDIDato(CDate(rsTmp17.Fields("Dato").Value))
                End If

                ' Get the max(BehDato) of the claim
                rsTmp17.Close()
                rsTmp17 = New ADODB.Recordset
                ' Takes the latest BehDato across every journal row of the same claim. An
                ' aggregate without GROUP BY returns one row even when nothing matches, so the
                ' DBNull check, not EOF, decides whether the Dato value from the first query is
                ' kept.
                sql = "SELECT MAX(BehDato) AS Behdato FROM Journal WHERE (TVRID = " & CStr(TVRID17) & ")"
                rsTmp17.Open(sql, Con, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
                If Not rsTmp17.EOF Then

                    'if ISNULL  use 'dato'... otherwise use the MAX(BehDato)
                    If Not IsDBNull(rsTmp17.Fields("BehDato").Value) Then
                        BehandlingsDato = rsTmp17.Fields("BehDato").Value
                    Else
                        BehandlingsDato = BehandlingsDato
                    End If

                End If
                rsTmp17.Close()

                ' rsKasse stays open until Finally because later steps read Regningtype,
                ' PasFrikortDato, BehForm, PasICD10, Sykdomslistepunkt and HPR from it.
                rsKasse = New ADODB.Recordset
                sql = "Select * From TKassen Where ID=" & TVRID17
                rsKasse.Open(sql, Con, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)

                '-- Kasse/avdeling knyttet til oppdrag
                If Not rsKasse.EOF Then

                    ' A credit uses KredittGuid instead of RegningGuid and steps out right after
                    ' the header, so a credit bill carries no patient, no rate lines and no sums.
                    If _kredit = True Then

                        BehandlerKrav.AddEnkeltregningTarget17(
                        CheckGuid(rsKasse.Fields("KredittGuid").Value),
                        BBoolToStr(_kredit),
                        rsKasse.Fields("ID").Value,
                        BehandlingsDato, BStr(rsKasse.Fields("Merknad").Value),
                        True, False
                        )

                        BehandlerKrav.StepOut()
                        ' Returning from inside the Try still runs the Finally block, so rsKasse
                        ' is closed on this path too.
                        Return BehandlerKrav

                    Else

                        ' This header stays open for everything that follows in this branch and is
                        ' closed by the last StepOut at its end.
                        BehandlerKrav.AddEnkeltregningTarget17(
                                              CheckGuid(rsKasse.Fields("RegningGuid").Value),
                                              BBoolToStr(_kredit),
                                              rsKasse.Fields("ID").Value,
                                              BehandlingsDato, BStr(rsKasse.Fields("Merknad").Value),
                                              True, False
                                              )

                        ' Created only on the non-credit path, so it is still Nothing when Finally
                        ' runs after a credit.
                        rsPID = New ADODB.Recordset
                        Dim FirstName As String
                        Dim LastName As String
                        Dim PNoLen As Integer
                        Dim BirthDate As Date
                        Dim PNoFormatString As String
                        Dim PNoString As String

                        ' Looks up the patient by TKassen.PID. The ortho refund read here is only
                        ' a starting value; the invoice data read below can set or reset it.
                        rsPID.Open("Select * From Patient Where ActorID=" & rsKasse.Fields("PID").Value, Con, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
                        If Not rsPID.EOF Then
                            If rsPID.Fields("OrthoRecord").Value = True Then
                                OrthoFlag = True
                                refusjon = BNum(rsPID.Fields("OrthoRefund").Value)
                            End If
                            ' A Sex value of 0 is sent as 9.
                            Dim Sex As String = BNum(rsPID.Fields("Sex").Value)
                            If Sex = 0 Then
                                Sex = 9
                            End If
                            ' HasDNumber picks the identifier type, DNR or FNR. A full number is
                            ' built only when BirthDate is a valid date and PersonalNo is exactly
                            ' five characters long. For FNR it is the birth date as ddMMyy
                            ' followed by those five characters, six plus five giving eleven. For
                            ' DNR, the BuildDNumber result for the birth date takes the place of
                            ' ddMMyy. Any other PersonalNo length sends the type without a number.
                            ' An invalid birth date sends no date, no type and no number.
                            If rsPID.Fields("HasDNumber").Value <> 0 Then
                                If IsDate(rsPID.Fields("BirthDate").Value) Then
                                    BirthDate = EDIDato(rsPID.Fields("BirthDate").Value)
                                    PNoLen = Len(BStr(rsPID.Fields("PersonalNo").Value))
                                    If PNoLen = 5 Then
                                        PNoFormatString = "DNR"
                                        PNoString = mod_Misc.BuildDNumber(rsPID.Fields("BirthDate").Value) & BStr(rsPID.Fields("PersonalNo").Value)
                                    Else
                                        PNoFormatString = "DNR"
                                        PNoString = Nothing
                                    End If
                                Else
                                    BirthDate = Nothing
                                    PNoFormatString = Nothing
                                    PNoString = Nothing
                                End If
                            Else
                                If IsDate(rsPID.Fields("BirthDate").Value) Then
                                    BirthDate = EDIDato(rsPID.Fields("BirthDate").Value)
                                    PNoLen = Len(BStr(rsPID.Fields("PersonalNo").Value))
                                    If PNoLen = 5 Then
                                        PNoFormatString = "FNR"
                                        PNoString = Format(rsPID.Fields("BirthDate").Value, "ddMMyy") & BStr(rsPID.Fields("PersonalNo").Value)
                                    Else
                                        PNoFormatString = "FNR"
                                        PNoString = Nothing
                                    End If
                                Else
                                    BirthDate = Nothing
                                    PNoFormatString = Nothing
                                    PNoString = Nothing
                                End If
                            End If
                            ' Names are trimmed with LTStrTrim and no middle name is sent. The
                            ' Sex, type and number worked out above are passed on.
                            BehandlerKrav.AddPatientTarget(
                                LTStrTrim(rsPID.Fields("LastName").Value),
                                Nothing,
                                LTStrTrim(rsPID.Fields("FirstName").Value),
                                Sex, "NO", PNoString, PNoFormatString, "8116", BirthDate, "1", Nothing)
                        Else
                            ' to comply with schema. PatientContact is mandatory...
                            BehandlerKrav.AddPatientTarget(
                                "family",
                                "middle",
                                "given",
                                "0", "NO", "00000000000", "XXX", "8116", Date.Parse("1990-05-01"), "1", Nothing)
                        End If

                        ' This must come before the treatment and rate data are added. The two
                        ' StepOut calls at the end of the branch close the treatment element and
                        ' then the bill.
                        BehandlerKrav.StepOut() ' ut av Patient

                        Dim SegDocument As Object
                        Dim ReferanseFiltypeString As String
                        Dim ReferanseTypeString As String
                        Dim SegSF As Object
                        Dim strNameControl As String
                        Dim FiltypeControl As ADODB.Recordset

                        ' Invoice types 5 and 4 map to K and Y; a date in PasFrikortDato then
                        ' overrides either one with F.
                        If rsKasse.Fields("Regningtype").Value = 5 Then
                            ReferanseFiltypeFlag = "K"
                        ElseIf rsKasse.Fields("Regningtype").Value = 4 Then
                            ReferanseFiltypeFlag = "Y"
                        End If

                        If IsDate(rsKasse.Fields("PasFrikortDato").Value) Then
                            ReferanseFiltypeFlag = "F"
                        End If
                        Dim SibblingMod As String = Nothing
                        Dim SibblingModName As String = Nothing
                        ' SibblingMod is set here only for an ortho patient whose refund is Ref60
                        ' or Ref90. The Bitt handling below can set it as well.
                        If OrthoFlag And (refusjon = OpusNRefusion.Ref60 Or refusjon = OpusNRefusion.Ref90) Then
                            SibblingMod = "S"
                            SibblingModName = "Søskenmoderasjon"
                        End If
                        Dim BehFormCode As String = Nothing
                        Dim BehFormText As String = Nothing
                        ' BehForm is trimmed and its text is looked up with
                        ' GetBehFormTekstFraKode. A null column leaves both values Nothing.
                        If Not IsDBNull(rsKasse.Fields("BehForm").Value) Then
                            BehFormCode = Trim(BStr(rsKasse.Fields("BehForm").Value))
                            BehFormText = GetBehFormTekstFraKode(BehFormCode)
                        End If

                        '-- # Behandlinger # --'
                        rsTmp18 = New ADODB.Recordset
                        ' Reads the same TKassen row again, this time for the invoice fields that
                        ' drive the row loop: Regningtype, RefusjonOrto, DirekteOppgjor,
                        ' DirekteGiro and the frikort date.
                        Dim sql18 As String = "SELECT TKassen.*, Journal.BID, Journal.RID, Journal.Dato FROM TKassen LEFT JOIN Journal ON TKassen.ID = Journal.TVRID WHERE Journal.ID = " & jrID
                        rsTmp18.Open(sql18, Con, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)

                        Dim strDate17 As String
                        Dim TPreg As String
                        Dim icd10 As String
                        Dim NyPas As Boolean
                        Dim FVpas As String
                        Dim KontorPas As String
                        Dim FrikortRef As Boolean
                        Dim _Kontor As String = ""
                        Dim RefType17 As OpusNRefType15
                        Dim VariantKode17 As Integer
                        Dim RefTypeStr17 As String
                        Dim FriKode17 As Boolean
                        Dim Refusjon17 As Integer
                        Dim VariantText As String
                        Dim DirekteOppgjor As Boolean
                        Dim DirekteGiro As Boolean
                        Dim HPRStr17 As String
                        Dim DelOppgjorNr As Integer
                        Dim DelsumNrStr As String
                        Dim IniHenvisRef As Integer

                        ' If this read finds no row, the invoice variables keep their default
                        ' values (False, 0 or Nothing) for the whole loop.
                        If Not rsTmp18.EOF Then
                            TVRID17 = BNum(rsTmp18.Fields("ID").Value)
                            strDate17 = Format(BStr(rsTmp18.Fields("Dato").Value), "Short Date")
                            TPreg = BStr(rsTmp18.Fields("PasDiagnose").Value)
                            icd10 = BStr(rsTmp18.Fields("PasICD10").Value)

                            NyPas = rsTmp18.Fields("NyPasient").Value
                            FVpas = BStr(rsTmp18.Fields("PasForrigeTannlege").Value)
                            ' FrikortRef is True for any non-empty PasFrikortDato. It is the
                            ' switch for most frikort branches in the loop and for the amount
                            ' chosen on each rate line.
                            If BStr(rsTmp18.Fields("PasFrikortDato").Value) <> "" Then
                                FrikortRef = True
                            End If
                            KontorPas = BStr(rsTmp18.Fields("PasFrikortTrygdekontor").Value)
                            ' DirekteOppgjor decides, for each row below, whether FKHon or FKHon1
                            ' supplies the amount in most branches.
                            DirekteOppgjor = rsTmp18.Fields("DirekteOppgjor").Value

                            _Kontor = NoRefTypeLangTekst15(BNum(rsTmp18.Fields("Regningtype").Value))

                            Dim harhenvisningskode As Boolean = rsTmp18.Fields("Rettighet").Value

                            ' RefType17 is the invoice type for the whole bill. IniHenvisRef is
                            ' the RefusjonOrto value that both the Bitt and BittF branches test.
                            RefType17 = BNum(rsTmp18.Fields("Regningtype").Value)
                            IniHenvisRef = BNum(rsTmp18.Fields("RefusjonOrto").Value)

                            'BRUKER IKKE I HONORARBEREGNER - SKAL MAN TA 100,50,0 ETC
                            If RefType17 = OpusNRefType15.Bitt Then
                                ' For a Bitt invoice, a patient without an ortho record still
                                ' counts as ortho when RefusjonOrto is positive, and that value
                                ' becomes refusjon.
                                If Not OrthoFlag And IniHenvisRef > 0 Then
                                    OrthoFlag = True
                                    refusjon = IniHenvisRef
                                    If refusjon = OpusNRefusion.Ref60 Or refusjon = OpusNRefusion.Ref90 Then
                                        SibblingMod = "S"
                                        SibblingModName = "Søskenmoderasjon"
                                    End If
                                End If
                                If OrthoFlag AndAlso (Not (refusjon = OpusNRefusion.Ref60) Or Not (refusjon = OpusNRefusion.Ref90)) AndAlso (IniHenvisRef = 4 Or IniHenvisRef = 5) Then
                                    refusjon = IniHenvisRef
                                    If refusjon = OpusNRefusion.Ref60 Or refusjon = OpusNRefusion.Ref90 Then
                                        SibblingMod = "S"
                                        SibblingModName = "Søskenmoderasjon"
                                    End If
                                End If
                            Else
                                ' Every invoice type other than Bitt clears the ortho state and
                                ' uses Ref0.
                                OrthoFlag = False
                                refusjon = OpusNRefusion.Ref0
                            End If

                            If RefType17 = OpusNRefType15.Bitt Then
                                _Kontor += " - " & SettRefProsent(BNum(rsTmp18.Fields("RefusjonOrto").Value)) & "%"
                            End If

                            DirekteGiro = rsTmp18.Fields("DirekteGiro").Value
                            HPRStr17 = BStr(rsTmp18.Fields("HPR").Value)
                            ' DelsumNrStr is filled only for a positive DelOppgjorNr and stays
                            ' Nothing otherwise.
                            If BNum(rsTmp18.Fields("DelOppgjorNr").Value) > 0 Then
                                DelsumNrStr = BStr(rsTmp18.Fields("DelOppgjorNr").Value)
                            End If
                        End If

                        'HENT HONORARET ITEM, BEREGN FV TJENESTER SPESIELT
                        rsTmp20 = New ADODB.Recordset
                        ' Reads every journal row of the claim except those with three excluded
                        ' Kode values. Each remaining row becomes one PerioMatrix entry, numbered
                        ' from 1 by i.
                        Dim sql20 As String = "SELECT * FROM Journal WHERE Journal.TVRID = " & CStr(TVRID17) & " AND Kode NOT IN (32000,32001,22400)"
                        rsTmp20.Open(sql20, Con, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)

                        Dim SumKrav As Decimal = 0
                        Dim SumRef As Decimal = 0
                        Dim SumHF As Decimal = 0
                        ' Per-row record. Entry 0 holds the row number, 1 the treatment date, and
                        ' 4 the TakstIDRef that selects the special cases. Entry 11 holds the
                        ' Refusjon value of a 501 row with Refusjon 10. Entries 5 to 8 carry the
                        ' amounts and the count.
                        Dim MyArray(11) As String
                        Dim MyArray2(2) As String
                        Dim i As Long = 1
                        Dim Pris As Double
                        Dim RefusjonsProsent As Integer
                        ' Keeps the invoice type so that a row switched to TUFKjort does not carry
                        ' that switch into the next row, and so that RefType17 can be restored
                        ' once the loop ends.
                        Dim RefType17Oppgj As OpusNRefType15 = RefType17

                        While Not rsTmp20.EOF
                            ' A fresh array is needed on every pass. PerioMatrix.Add stores the
                            ' array reference, so writing into the same array again would change
                            ' every row already added.
                            ReDim MyArray(11)

                            ' A Refusjon value of 75 or more switches RefType17 to TUFKjort for
                            ' this row only. Other rows and the total checks after the loop keep
                            ' the invoice's type.
                            If BNum(rsTmp20.Fields("Refusjon").Value) >= 75 Then
                                ' A Refusjon of 80, for example, gives a RefusjonsProsent of 5 and
                                ' treats the row as TUFKjort.
                                RefusjonsProsent = rsTmp20.Fields("Refusjon").Value - 75
                                RefType17 = OpusNRefType15.TUFKjort
                            Else
                                RefType17 = RefType17Oppgj
                            End If

                            MyArray(0) = i

                            'SETT BEHANDLINGSDATOEN
                            If Not IsDBNull(rsTmp20.Fields("BehDato").Value) Then
                                ' BehDato is preferred and the journal Dato is the fallback; both
                                ' are formatted as Short Date.
                                MyArray(1) = Format(BStr(rsTmp20.Fields("BehDato").Value), "Short Date")
                            Else
                                MyArray(1) = Format(BStr(rsTmp20.Fields("Dato").Value), "Short Date")
                            End If

                            ' A positive Tann sends the tooth and its FL1 to FL5 values to Flater,
                            ' and entries whose first value is positive are kept with their list
                            ' position. Without a tooth, a numeric Jaw goes to Region instead, and
                            ' only entries marked J are kept, at position 0. Entries from every
                            ' row accumulate in the one TanntypeMatrix.
                            If BNum(rsTmp20.Fields("Tann").Value) > 0 Then
                                'Run tooth - region
                                RegionMatrix = Flater(rsTmp20.Fields("Tann").Value _
                                , rsTmp20.Fields("FL1").Value _
                                , rsTmp20.Fields("FL2").Value _
                                , rsTmp20.Fields("FL3").Value _
                                , rsTmp20.Fields("FL4").Value _
                                , rsTmp20.Fields("FL5").Value _
                                , 0 _
                                , 0)


                                ' MyArray3 is re-created before each Add for the same reference
                                ' reason as MyArray.
                                Dim MyArray3(3) As String
                                For iReg As Integer = 0 To RegionMatrix.Count - 1
                                    Dim rg As String() = RegionMatrix(iReg)

                                    If rg(0) > 0 Then
                                        ReDim MyArray3(3)
                                        MyArray3(0) = iReg
                                        MyArray3(1) = rg(0)
                                        MyArray3(2) = rg(1)
                                        MyArray3(3) = rg(2)
                                        TanntypeMatrix.Add(MyArray3)
                                    End If

                                Next

                            ElseIf Not IsDBNull(rsTmp20.Fields("Jaw").Value) Then
                                If IsNumeric(rsTmp20.Fields("Jaw").Value) Then
                                    RegionMatrix = Region(rsTmp20.Fields("Jaw").Value)
                                    Dim MyArray3(3) As String
                                    For iReg As Integer = 0 To RegionMatrix.Count - 1
                                        Dim rg As String() = RegionMatrix(iReg)

                                        If rg(2) = "J" Then
                                            ReDim MyArray3(3)
                                            MyArray3(0) = 0
                                            MyArray3(1) = rg(0)
                                            MyArray3(2) = rg(1)
                                            MyArray3(3) = rg(2)
                                            TanntypeMatrix.Add(MyArray3)
                                        End If

                                    Next

                                End If

                            End If

                            MyArray(4) = BStr(rsTmp20.Fields("TakstIDRef").Value)

                            ' The count in entry 8 comes from CodeX only when RateUsesNoOf accepts
                            ' the Kode and CodeX exceeds 1; otherwise it is 1. A CodeX of 3 on
                            ' such a code gives 3, and the rate line later divides the amount by
                            ' it.
                            If RateUsesNoOf(BNum(rsTmp20.Fields("Kode").Value)) And BNum(rsTmp20.Fields("CodeX").Value) > 1 Then
                                MyArray(8) = CStr(rsTmp20.Fields("CodeX").Value)
                            Else
                                MyArray(8) = CStr(1)
                            End If

                            ' Bitt rows set only the fee, from FKHon with direct settlement and
                            ' from FKHon1 without it. BittF rows with an IniHenvisRef of 100 are
                            ' handled the same way.
                            If RefType17 = OpusNRefType15.Bitt Then
                                'Tannregulering betales 100 % før refusjon. (praktisk talt tømming av trygdegirokontoret)
                                If DirekteOppgjor Then
                                    MyArray(5) = BNum(rsTmp20.Fields("FKHon").Value)
                                Else
                                    MyArray(5) = BNum(rsTmp20.Fields("FKHon1").Value)
                                End If
                            ElseIf RefType17 = OpusNRefType15.BittF And IniHenvisRef = 100 Then
                                'Tannregulering betales 100 % før refusjon. (praktisk talt tømming av trygdegirokontoret)
                                If DirekteOppgjor Then
                                    MyArray(5) = BNum(rsTmp20.Fields("FKHon").Value)
                                Else
                                    MyArray(5) = BNum(rsTmp20.Fields("FKHon1").Value)
                                End If
                            ElseIf RefType17 = OpusNRefType15.BittF And IniHenvisRef <> 100 Then
                                ' For BittF with any other IniHenvisRef, the fee is FKHon2 and the
                                ' refund depends on settlement and frikort. With a RefHon of 400
                                ' and a count of 2, a Ref50 row gets 400 * (2 / 2) = 400, and any
                                ' other row gets 400 * 2 = 800.
                                MyArray(5) = BNum(rsTmp20.Fields("FKHon2").Value)
                                If DirekteOppgjor Then
                                    If FrikortRef Then
                                        If BNum(MyArray(5)) < BNum(rsTmp20.Fields("RefHon").Value) Then
                                            If rsTmp20.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
                                                MyArray(6) = BNum(rsTmp20.Fields("FKHon").Value)
                                            Else
                                                MyArray(6) = BNum(rsTmp20.Fields("FKHon").Value)
                                            End If
                                        Else
                                            If rsTmp20.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
                                                MyArray(6) = BNum(rsTmp20.Fields("RefHon").Value) * (BNum(MyArray(8)) / 2)
                                            Else
                                                MyArray(6) = BNum(rsTmp20.Fields("RefHon").Value) * BNum(MyArray(8))
                                            End If
                                        End If
                                    Else
                                        MyArray(6) = BNum(rsTmp20.Fields("FKHon").Value)
                                    End If
                                Else
                                    MyArray(6) = BNum(rsTmp20.Fields("FKHon1").Value)
                                End If
                            Else
                                ' Covers the remaining invoice types. The listed group works out a
                                ' refund per row, TUFKjort refunds nothing, and all other types
                                ' take the rounded FKHon2 as the fee.
                                Select Case RefType17
                                    Case OpusNRefType15.PerioB, _
                                    OpusNRefType15.PerioA, _
                                    OpusNRefType15.Attrisjon, _
                                    OpusNRefType15.Hypo, _
                                    OpusNRefType15.Allergi, _
                                    OpusNRefType15.TannskadeA, _
                                    OpusNRefType15.RøntgenLege

                                        If RefType17 = OpusNRefType15.PerioB Then
                                            MyArray(7) = 0
                                        Else
                                            MyArray(7) = BNum(rsTmp20.Fields("FKHon2").Value) - Decimal.Round(BNum(rsTmp20.Fields("FKHon2").Value))
                                        End If
                                        ' The fee here is FKHon2, unrounded. The refund branches
                                        ' below depend on direct settlement, the frikort flag,
                                        ' whether that fee is below RefHon, and Ref50, which
                                        ' halves and floors the amount.
                                        MyArray(5) = BNum(rsTmp20.Fields("FKHon2").Value)
                                        If DirekteOppgjor Then
                                            If FrikortRef Then
                                                If BNum(MyArray(5)) < BNum(rsTmp20.Fields("RefHon").Value) Then
                                                    If rsTmp20.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
                                                        MyArray(6) = Decimal.Floor(BNum(rsTmp20.Fields("FKHon").Value * BNum(MyArray(8))))
                                                    Else
                                                        MyArray(6) = BNum(rsTmp20.Fields("FKHon").Value) * BNum(MyArray(8))
                                                    End If
                                                Else
                                                    If rsTmp20.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
                                                        MyArray(6) = Decimal.Floor(BNum(rsTmp20.Fields("FKHon2").Value) * BNum(MyArray(8)))
                                                    Else
                                                        MyArray(6) = BNum(rsTmp20.Fields("FKHon2").Value) * BNum(MyArray(8))
                                                    End If
                                                End If
                                            Else
                                                If BNum(MyArray(5)) < BNum(rsTmp20.Fields("RefHon").Value) Then
                                                    If rsTmp20.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
                                                        ' The count is applied before halving and flooring.
                                                        ' A RefHon of 351 with a count of 1 gives 351 * 1 /
                                                        ' 2 = 175.5, which floors to 175.
                                                        MyArray(6) = Decimal.Floor(BNum(rsTmp20.Fields("RefHon").Value) * (BNum(MyArray(8))) / 2)
                                                    Else
                                                        MyArray(6) = BNum(rsTmp20.Fields("FKHon").Value)
                                                    End If
                                                Else
                                                    If rsTmp20.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
                                                        MyArray(6) = Decimal.Floor(BNum(rsTmp20.Fields("RefHon").Value) * (BNum(MyArray(8))) / 2)
                                                    Else
                                                        MyArray(6) = BNum(rsTmp20.Fields("RefHon").Value) * BNum(MyArray(8))
                                                    End If
                                                End If
                                            End If
                                        Else
                                            If rsTmp20.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
                                                MyArray(6) = Decimal.Floor(BNum(rsTmp20.Fields("RefHon").Value) * (BNum(MyArray(8)) / 2))
                                            Else
                                                If BNum(MyArray(5)) < BNum(rsTmp20.Fields("RefHon").Value) Then
                                                    ' Without direct settlement and when the fee is
                                                    ' below RefHon, the refund is FKHon1.
                                                    MyArray(6) = BNum(rsTmp20.Fields("FKHon1").Value)
                                                Else
                                                    MyArray(6) = BNum(rsTmp20.Fields("RefHon").Value) * BNum(MyArray(8))
                                                End If
                                            End If
                                        End If

                                    Case OpusNRefType15.TUFKjort

                                        ' TUFKjort rows, including rows switched by a Refusjon of
                                        ' 75 or more, refund nothing. The fee comes from FKHon or
                                        ' FKHon1 and is also stored in sHonorar at index i.
                                        If i > UBound(sHonorar) Then ReDim Preserve sHonorar(CInt(i)), sRefusjon(CInt(i))
                                        If DirekteOppgjor Then
                                            sHonorar(i) = BNum(rsTmp20.Fields("FKHon").Value)
                                            MyArray(5) = BNum(rsTmp20.Fields("FKHon").Value)
                                        Else
                                            sHonorar(i) = BNum(rsTmp20.Fields("FKHon1").Value)
                                            MyArray(5) = BNum(rsTmp20.Fields("FKHon1").Value)
                                        End If
                                        sRefusjon(i) = 0
                                        MyArray(6) = 0

                                    Case Else

                                        ' Decimal.Round rounds a tie to the nearest even whole
                                        ' number, so 100.5 becomes 100 and 101.5 becomes 102.
                                        MyArray(5) = Decimal.Round(BNum(rsTmp20.Fields("FKHon2").Value))

                                        If DirekteOppgjor Then
                                            MyArray(6) = BNum(rsTmp20.Fields("FKHon").Value)
                                        Else
                                            MyArray(6) = BNum(rsTmp20.Fields("FKHon1").Value)
                                        End If

                                End Select
                            End If

                            'MyArray(5) = arg1 - HF ,  arg2 = totalBeløp
                            'MyArray(6) = HF og Refusjonsbeløpet
                            'MyArray(7) = Egenbetaling Honorar + Materiell = EgenbetalingBeløp
                            'MyArray(8) = Lag/Kol/Sone/Omr - antall

                            If BNum(MyArray(5)) < 0 And BNum(MyArray(6)) < 0 Then
                                ' This chain sets the own share from the fee and the refund. When
                                ' both are negative, the share is their difference: -500 - (-300)
                                ' = -200. In the plain case, a fee of 500 with a refund of 300
                                ' gives a share of 200.
                                MyArray(7) = BNum(MyArray(5)) - BNum(MyArray(6))
                            ElseIf BNum(MyArray(5)) < BNum(MyArray(6)) Then
                                ' A refund above the fee is cut down to the fee and the share
                                ' becomes 0. A fee of 200 with a refund of 300 ends as a refund of
                                ' 200 and a share of 0.
                                MyArray(6) = BNum(MyArray(5))
                                MyArray(7) = 0
                            ElseIf rsTmp20.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
                                ' For Ref50, both parts are rounded before subtracting. A fee of
                                ' 500.40 and a refund of 250.20 give 500 - 250 = 250 rather than
                                ' 250.20.
                                MyArray(7) = Decimal.Subtract(Decimal.Round(BNum(MyArray(5))), Decimal.Round(BNum(MyArray(6))))
                            Else
                                'Summen med desimaler. Derimot avrundes alle summer nå to steder bak komma
                                MyArray(7) = BNum(MyArray(5)) - BNum(MyArray(6))
                            End If
                            ' FOR FRIKORT: dette er et element (honorar) som er for sent -> ikke frikort
                            If MyArray(4) = "423" Or MyArray(4) = "504" Then
                                ' Rates 423 and 504 replace the amounts worked out above. For a
                                ' reference type, the result is no fee, with FKHon2 split 80 to
                                ' the refund and 20 to the share (0 for PerioB). The exception is
                                ' a frikort claim on a frikort type with direct settlement, which
                                ' keeps FKHon2 as the fee. A non-reference frikort type gets
                                ' FKHon2 as the fee on a frikort claim, and FKHon with an empty
                                ' refund and share otherwise. Any other type gets a fee with no
                                ' refund and no share.
                                If IsRefTakst17(RefType17) Then
                                    If IsFrikortRef15(RefType17, "") Then
                                        If FrikortRef Then
                                            MyArray(5) = 0
                                            If DirekteOppgjor Then
                                                If RefType17 = OpusNRefType15.PerioB Then
                                                    MyArray(7) = 0
                                                Else
                                                    MyArray(7) = BNum(rsTmp20.Fields("FKHon2").Value) - Decimal.Round(BNum(rsTmp20.Fields("FKHon2").Value))
                                                End If
                                                MyArray(5) = BNum(rsTmp20.Fields("FKHon2").Value)
                                            Else
                                                ' An FKHon2 of 1000 gives a refund of 1000 / 100 *
                                                ' 80 = 800 and an own share of 200.
                                                MyArray(6) = CStr(BNum(rsTmp20.Fields("FKHon2").Value) / 100 * 80) 'Referanse andel av HF-2 - 80%
                                                If RefType17 = OpusNRefType15.PerioB Then
                                                    MyArray(7) = 0
                                                Else
                                                    MyArray(7) = CStr(BNum(rsTmp20.Fields("FKHon2").Value) / 100 * 20)
                                                End If
                                            End If
                                        Else
                                            MyArray(5) = 0  'Ingen honorar betaling
                                            MyArray(6) = CStr(BNum(rsTmp20.Fields("FKHon2").Value) / 100 * 80) 'Referanse andel av HF-2 - 80%
                                            If RefType17 = OpusNRefType15.PerioB Then
                                                MyArray(7) = 0
                                            Else
                                                MyArray(7) = CStr(BNum(rsTmp20.Fields("FKHon2").Value) / 100 * 20) 'Egenandel av HF-2 20%
                                            End If
                                        End If
                                    Else
                                        MyArray(5) = 0  'Ingen honorar betaling
                                        MyArray(6) = CStr(BNum(rsTmp20.Fields("FKHon2").Value) / 100 * 80) 'Referanse andel av HF-2 - 80%
                                        If RefType17 = OpusNRefType15.PerioB Then
                                            MyArray(7) = 0
                                        Else
                                            MyArray(7) = CStr(BNum(rsTmp20.Fields("FKHon2").Value) / 100 * 20) 'Egenandel av HF-2 20%
                                        End If
                                    End If
                                ElseIf IsFrikortRef15(RefType17, "") Then
                                    If FrikortRef Then
                                        If RefType17 = OpusNRefType15.PerioB Then
                                            MyArray(7) = 0
                                        Else
                                            MyArray(7) = BNum(rsTmp20.Fields("FKHon2").Value) - Decimal.Round(BNum(rsTmp20.Fields("FKHon2").Value))
                                        End If
                                        MyArray(5) = BNum(rsTmp20.Fields("FKHon2").Value)
                                    Else
                                        MyArray(5) = BNum(rsTmp20.Fields("FKHon").Value)
                                        MyArray(6) = ""
                                        MyArray(7) = ""
                                    End If
                                Else
                                    If DirekteOppgjor Then
                                        If RefType17 = OpusNRefType15.TUF Or RefType17 = OpusNRefType15.TUFKjort Then
                                            MyArray(6) = 0
                                            MyArray(5) = BNum(rsTmp20.Fields("FKHon").Value)
                                        Else
                                            MyArray(5) = BNum(rsTmp20.Fields("FKHon").Value)
                                            MyArray(6) = 0  ' Ingen refusjon
                                        End If
                                    Else
                                        If RefType17 = OpusNRefType15.TUF Or RefType17 = OpusNRefType15.TUFKjort Then
                                            MyArray(6) = 0
                                            MyArray(5) = BNum(rsTmp20.Fields("FKHon1").Value)
                                        Else
                                            MyArray(5) = BNum(rsTmp20.Fields("FKHon1").Value)
                                            MyArray(6) = 0  ' Ingen refusjon
                                        End If
                                    End If
                                    MyArray(7) = 0
                                End If
                            End If

                            ' These type-specific overrides run after the capping chain above, so
                            ' the values set here go into the sums unchanged. Attrisjon and Hypo
                            ' rows with the listed rates get FKHon as the refund.
                            Select Case RefType17
                                Case OpusNRefType15.Attrisjon, _
                                OpusNRefType15.Hypo

                                    Select Case MyArray(4)
                                        Case "201", "202", "203", "204", "210", "211", "212", "301", "302", _
                                        "303", "304", "306"
                                            MyArray(6) = BNum(rsTmp20.Fields("FKHon").Value)
                                    End Select
                                Case OpusNRefType15.PerioB, OpusNRefType15.PerioA
                                    Select Case MyArray(4)
                                        ' Rate 423 keeps its share. Rates 705, 706 and 707 lose it
                                        ' only for PerioA, and every other rate loses it only for
                                        ' PerioB.
                                        Case "423"
                                        Case "705", "706", "707"
                                            If RefType17 = OpusNRefType15.PerioA Then
                                                MyArray(7) = 0
                                            End If
                                        Case Else
                                            If RefType17 = OpusNRefType15.PerioA Then
                                            Else
                                                MyArray(7) = 0
                                            End If
                                    End Select
                                    ' Rate 501 with Refusjon 10 records that Refusjon in entry 11,
                                    ' so the rate loop still writes a line for it even when the
                                    ' refund is 0. On a frikort claim the fee is FKHon2; otherwise
                                    ' all three amounts are 0.
                                    If MyArray(4) = "501" And rsTmp20.Fields("Refusjon").Value = 10 Then
                                        If FrikortRef Then
                                            MyArray(5) = BNum(rsTmp20.Fields("FKHon2").Value)
                                            MyArray(7) = 0
                                            MyArray(11) = rsTmp20.Fields("Refusjon").Value
                                        Else
                                            MyArray(5) = 0
                                            MyArray(6) = 0
                                            MyArray(7) = 0
                                            MyArray(11) = rsTmp20.Fields("Refusjon").Value
                                        End If
                                    End If
                                ' SAMK rows with rates 705 to 707 carry no own share.
                                Case OpusNRefType15.SAMK
                                    Select Case MyArray(4)
                                        Case "705", "706", "707"
                                            MyArray(7) = 0
                                    End Select
                                Case OpusNRefType15.TUF
                            End Select

                            ' The totals use each row's final values: SumRef adds refunds, SumHF
                            ' own shares and SumKrav fees.
                            SumRef = SumRef + BNum(MyArray(6))
                            SumHF = SumHF + BNum(MyArray(7))
                            SumKrav = SumKrav + BNum(MyArray(5))
                            '-- Legg til en linje i referansematrisen (bruker bare 100\75\0% - ikke mer)
                            If IsRefTakst17(RefType17) Then
                                ' ReferanseBelop takes the fee for frikort claims, for
                                ' non-reference types and for BittF with an IniHenvisRef of 100,
                                ' and the refund for the other reference types. Frikort claims
                                ' also add the own share unless the row type is BittF. A frikort
                                ' PerioA row with a fee of 500 and a share of 100 adds 600.
                                If FrikortRef Then
                                    ReferanseBelop += (BNum(MyArray(5)))
                                Else
                                    If RefType17 = OpusNRefType15.BittF And IniHenvisRef = 100 Then
                                        ReferanseBelop += (BNum(MyArray(5)))
                                    ElseIf RefType17 = OpusNRefType15.BittF And IniHenvisRef <> 100 Then
                                        ReferanseBelop += (BNum(MyArray(6)))
                                    Else
                                        ReferanseBelop += (BNum(MyArray(6)))
                                    End If
                                End If
                            Else
                                ReferanseBelop += (BNum(MyArray(5)))
                            End If
                            If FrikortRef = True Then
                                If RefType17 <> OpusNRefType15.BittF Then
                                    ReferanseBelop += (BNum(MyArray(7)))
                                End If
                            End If

                            ' MyArray goes into PerioMatrix by reference, and the ReDim at the top
                            ' of the next pass leaves the stored array untouched.
                            PerioMatrix.Add(MyArray)
                            i = i + 1
                            rsTmp20.MoveNext()
                        End While

                        LukkRecordset(rsTmp20)
                        rsTmp20 = Nothing
                        ' Restores the invoice type, so the checks below never see a TUFKjort
                        ' switch left over from the last row.
                        RefType17 = RefType17Oppgj

                        ' Assigning Nothing to a Decimal sets it to 0. SumHF is therefore sent as
                        ' 0 for non-reference types, for the listed types and for BittF, and it
                        ' keeps the summed own share only for the remaining reference types.
                        If Not IsRefTakst17(RefType17) Then
                            SumHF = Nothing
                        End If
                        If RefType17 = OpusNRefType15.PerioB Or RefType17 = OpusNRefType15.Allergi Or RefType17 = OpusNRefType15.Attrisjon Or _
                        RefType17 = OpusNRefType15.TannskadeA Or RefType17 = OpusNRefType15.Hypo Or RefType17 = OpusNRefType15.RøntgenLege Then
                            SumHF = Nothing
                        End If
                        If RefType17 = OpusNRefType15.BittF Then
                            SumHF = Nothing
                        End If
                        Dim SumRefVis As String
                        ' A frikort claim also sets SumHF to 0 before it is sent.
                        If FrikortRef Then
                            SumRefVis = CStr(SumRef + SumHF)
                            SumHF = Nothing
                        Else
                            SumRefVis = CStr(SumRef)
                        End If
                        Dim OurRef As String
                        OurRef = TVRID17

                        ' The treatment element takes PasICD10, Sykdomslistepunkt and HPR from
                        ' rsKasse, the flag from ReferanseFiltypeFlag, and the SibblingMod and
                        ' BehForm values worked out earlier.
                        BehandlerKrav.AddBehandlingTarget(
                            BStr(rsKasse.Fields("PasICD10").Value),
                            "7110", ReferanseFiltypeFlag,
                            "1", Trim(BStr(rsKasse.Fields("Sykdomslistepunkt").Value)),
                            Nothing, Nothing, Nothing, 0,
                            Trim(BStr(rsKasse.Fields("HPR").Value)), SibblingMod,
                            SibblingModName, BehFormCode, BehFormText)

                        '-- # Tannrapportering # --'
                        If TanntypeMatrix.Count = 0 Then
                            ' When no row produced a tooth or jaw entry, IS2021 claims fall back
                            ' to the J entries that Region returns for 0, added at position 0.
                            ' Other systems then send no tooth report.
                            Select Case InsuranceSystem
                                Case OpusNInsuranceSystem.IS2021

                                    'Whole Dentition: See if there are teeth by searching for a Patient to see if there's localisation
                                    RegionMatrix = Region(0)

                                    Dim MyArray3(3) As String
                                    ' This reuses i, the row counter, which is no longer needed
                                    ' once the row loop has ended.
                                    For i = 0 To RegionMatrix.Count - 1
                                        Dim rg As String() = RegionMatrix(i)

                                        If rg(2) = "J" Then
                                            ReDim MyArray3(3)
                                            MyArray3(0) = 0
                                            MyArray3(1) = rg(0)
                                            MyArray3(2) = rg(1)
                                            MyArray3(3) = rg(2)
                                            TanntypeMatrix.Add(MyArray3)
                                        End If

                                    Next

                                Case Else

                            End Select
                        End If


                        '-- Legg til tannrapportering (foreløpig kun en hel tannrapportering pr. giro)
                        For i = 0 To TanntypeMatrix.Count - 1
                            ' Under IS2021, an entry with a positive first value that is not
                            ' marked J is sent as the first and second values joined, together
                            ' with the third. Anything else is sent as the first and second values
                            ' as two separate arguments. Other systems send only entries with a
                            ' positive first value, in the joined form.
                            Select Case InsuranceSystem
                                Case OpusNInsuranceSystem.IS2021

                                    Dim tr As String() = TanntypeMatrix(i)
                                    If tr(1) > 0 And Not tr(3) = "J" Then
                                        BehandlerKrav.AddTann(tr(1) & tr(2), tr(3))
                                    Else
                                        BehandlerKrav.AddTann(tr(1), tr(2))
                                    End If

                                Case Else

                                    Dim tr As String() = TanntypeMatrix(i)
                                    If tr(1) > 0 Then
                                        BehandlerKrav.AddTann(tr(1) & tr(2), tr(3))
                                    End If

                            End Select
                        Next

                        '-- # Takster # --'
                        For i = 0 To PerioMatrix.Count - 1
                            ' Writes one rate line per PerioMatrix row. A row with a nonzero
                            ' refund, or the 501 with Refusjon 10 case, sends the fee on frikort
                            ' claims and the refund otherwise. A row with only a fee sends the
                            ' fee, and a row where both are zero sends nothing.
                            Dim Perio As String() = PerioMatrix(i)

                            Dim RefBelop As Decimal
                            If BNum(Perio(6)) <> 0 _
                                Or (Perio(4) = "501" And BNum(Perio(11)) = 10) Then

                                ' With a count above 1, the amount is sent per unit alongside the
                                ' count. A refund of 900 on a count of 3 goes out as 300 with
                                ' count 3.
                                If Perio(8) > 1 Then

                                    If FrikortRef Then
                                        BehandlerKrav.AddTakst(
                                            (Perio(5) / Perio(8)) _
                                            , "NOK" _
                                            , Perio(4) _
                                            , Perio(8)
                                        )
                                    Else
                                        BehandlerKrav.AddTakst(
                                            (Perio(6) / Perio(8)) _
                                            , "NOK" _
                                            , Perio(4) _
                                            , Perio(8)
                                        )
                                    End If
                                Else

                                    If FrikortRef Then
                                        BehandlerKrav.AddTakst(
                                            Perio(5) _
                                            , "NOK" _
                                            , Perio(4) _
                                            , Perio(8)
                                        )
                                    Else
                                        BehandlerKrav.AddTakst(
                                            Perio(6) _
                                            , "NOK" _
                                            , Perio(4) _
                                            , Perio(8)
                                        )
                                    End If

                                End If

                            ElseIf BNum(Perio(5)) <> 0 Then

                                If Perio(8) > 1 Then
                                    BehandlerKrav.AddTakst(
                                        (Perio(5) / Perio(8)) _
                                        , "NOK" _
                                        , Perio(4) _
                                        , Perio(8)
                                    )
                                Else
                                    BehandlerKrav.AddTakst(
                                        Perio(5) _
                                        , "NOK" _
                                        , Perio(4) _
                                        , Perio(8)
                                    )
                                End If

                            End If

                            Dim test77 As Double = BNum(SumHF)
                        Next

                        ' The first amount is SumHF, which is 0 in the cases cleared above, and
                        ' the second is ReferanseBelop. The two StepOut calls after it close the
                        ' treatment element and then the bill header.
                        BehandlerKrav.AddEnkeltregningSumKrav(SumHF, "NOK", ReferanseBelop, "NOK")

                        '8188 40 Behandling
                        BehandlerKrav.StepOut()

                        '8000 Enkeltregning
                        BehandlerKrav.StepOut()

                    End If

                End If

            End If
        Catch ex As Exception
            ' Any failure makes the caller receive Nothing instead of the handler; the exception
            ' itself is not passed on.
            BehandlerKrav = Nothing
        Finally
            ' rsTmp17 is not listed here because it was closed right where it was used.
            LukkRecordset(rsKasse)
            LukkRecordset(rsPID)
            LukkRecordset(rsTmp18)
            LukkRecordset(rsTmp20)
        End Try

        ' On success this is the same handler that was passed in, and it is also what callers get
        ' when jrID is not positive.
        Return BehandlerKrav
    End Function

#End Region

End Class
End Namespace
