' Builds one single-bill claim from a journal entry and writes it into the BehandlerKrav builder.
' The journal ID leads to the TKassen bill row, and that row's ID then scopes every later query.
' The builder is fed in a fixed order: bill target, patient target, then StepOut, then treatment
' target, teeth, one rate per collected line and the sum block, then two StepOut calls. Line
' amounts are first collected as string arrays in one pass over the journal rows. They are sent
' only after the treatment and teeth have been added. A credit bill stops after the bill target,
' and any exception makes the method return Nothing.
Imports Rallavik.DataAccess

Imports System.Data.SqlClient
Imports Rallavik.EnterpriseServices
Imports Rallavik.Common
Imports RallavikGlobal.Utilities.GlobLib

Imports Rallavik.Helfo.MessageContent22

Imports Rallavik.DataAccess.Entity
Imports ChilkatDotNet4
Imports Rallavik.BusinessLogic.Krav.XML2
Imports System.Drawing
Imports Rallavik.BusinessLogic.Krav.W2



Namespace OPUS.Helfo
Partial Public Class cls_HELFO


    ''' <summary>
    ''' Returns the builder it was given, with content appended, or Nothing if an exception
    ''' occurred. When jrID is zero or negative, the builder comes back untouched. InsuranceSystem
    ''' decides only how tooth and region entries are sent. _kredit switches to the short credit
    ''' path.
    ''' </summary>
    Public Function SkrivNoTrygdSkjema19(ByVal BehandlerKrav As BehandlerKravHandler, ByVal jrID As Integer, ByVal PrintRpt As Boolean, _
                                          ByVal InsuranceSystem As OpusNInsuranceSystem, Optional ByVal bForce As Boolean = False, Optional ByVal _kredit As Boolean = False) As Object
        ' The three recordsets are declared outside the Try so that the Finally block can close
        ' whichever ones were opened, on every exit path.
        Dim rcJR As ADODB.Recordset = Nothing
        Dim rcTKas As ADODB.Recordset = Nothing
        Dim rcPatient As ADODB.Recordset = Nothing
        Try

            ' Holds the TKassen bill ID read from the joined journal row. Every later query is
            ' scoped to the bill by this value.
            Dim DebugCounter As Long

            ' HonK and RefK start with slots 0 to 30 and are indexed by tLinjeNr, which starts at
            ' 1. They are grown when tLinjeNr goes past 30.
            Dim HonK(30) As String
            Dim RefK(30) As String

            Dim i As Integer
            Dim SQLStr As String
            Dim tLinjeNr As Integer
            Dim UtBets As Integer
            Dim NyPasient As Boolean
            Dim AarsakTilRefusjon As String = ""
            Dim Trygdenr As String
            Dim DirekteOpp As Boolean
            Dim RefYN As Boolean


            Dim DirekteGiro As Boolean
            Dim EgenandelTotal As Decimal


            Dim DelOppgjorNr As String


            ' /* ORTHO */
            ' Advarsel - moderasjon for søsken
            Dim OrthoMaxRef As Boolean
            Dim sOrthoMaxRef As cls_HELFO.OpusNRefusion
            ' /* ORTHO */

            Dim bFKREgning As Boolean

            ' Each entry is a 12-slot string array for one journal line. Slot 0 is the line
            ' number, 1 the date, 4 the rate code, 5 the fee, 6 the refund amount, 7 the patient
            ' share, 8 the count, and 11 the Refusjon value for code 501.
            Dim FRegningsLinjer As New System.Collections.ArrayList
            ' Collects tooth and region entries from all journal lines as {index, a, b, c} arrays.
            ' They are sent once, after the treatment target, and are not sent per rate line.
            Dim tmp_FL As New System.Collections.ArrayList
            Dim tmpFLinje As String()
            Dim i2 As Long

            Dim regionArr As New System.Collections.ArrayList
            Dim regionStr As String()

            Dim tmp_Reg As String()

            ' SumRefTakst and SumEgenBetaling are reset before the line loop. EgenandelTotal and
            ' SumEgenBetalingUtenPasFK start at their default of zero.
            Dim SumRefTakst As Decimal
            Dim SumEgenBetaling As Decimal

            Dim SumEgenBetalingUtenPasFK As Double ' Hvis pasient ikke har frikort men kun hatt frikort refusjon, dvs. inngått egenandel.

            Dim fodtdato As Date
            Dim patientSex As String

            Dim FNR900 As String
            Dim DNR900 As String

            Dim Behdato As String
            Dim Dato As String

            Dim PasDiagnose As String
            Dim PasICD10 As String
            Dim PasTannlege As String
            Dim FrikortTK As String

            Dim RefType As cls_HELFO.OpusNRefType15
            Dim Refusjonering As Integer

            ' A jrID of zero or less skips all work, and the builder is returned as it came in.
            If jrID > 0 Then

                rcJR = New ADODB.Recordset
                ' The WHERE clause on Journal.ID drops bills that have no matching journal row, so
                ' the LEFT JOIN gives the same rows an inner join would. With no row, DebugCounter
                ' stays 0 and Dato stays unset.
                SQLStr = "SELECT TKassen.*, Journal.BID, Journal.RID, Journal.Dato, Journal.BehDato FROM TKassen LEFT JOIN Journal ON TKassen.ID = Journal.TVRID WHERE Journal.ID = " & CStr(jrID)
                rcJR.Open(SQLStr, Con, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)

                If rcJR.EOF = False Then
                    DebugCounter = CLng(BNum(rcJR.Fields("ID").Value))
                    Dato = EDIDato(rcJR.Fields("Dato").Value)
                End If

                LukkRecordset(rcJR)
                rcJR = New ADODB.Recordset
                ' MAX always returns exactly one row, so the EOF test passes even for a bill with
                ' no journal lines. A NULL result, meaning no BehDato on any line, falls back to
                ' the entry's Dato.
                SQLStr = "SELECT MAX(BehDato) AS Behdato FROM Journal WHERE (TVRID = " & DebugCounter & ")"
                rcJR.Open(SQLStr, Con, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)

                If rcJR.EOF = False Then
                    If Not IsDBNull(rcJR.Fields("BehDato").Value) Then
                        Behdato = rcJR.Fields("BehDato").Value
                    Else
                        Behdato = Dato
                    End If
                End If


                rcTKas = New ADODB.Recordset
                SQLStr = "Select * From TKassen Where ID=" & DebugCounter

                rcTKas.Open(SQLStr, Con, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)

                If rcTKas.EOF = False Then

                    ' The credit path adds only the bill target, using KredittGuid, and closes it.
                    ' No patient, lines or sums are written. The early Return still runs the
                    ' Finally block.
                    If _kredit Then
                        BehandlerKrav.AddEnkeltregningTarget17(CheckGuid(CStr(rcTKas.Fields("KredittGuid").Value)), BBoolToStr(_kredit), CStr(rcTKas.Fields("ID").Value), CDate(Behdato), BStr(rcTKas.Fields("Merknad").Value), True, False)
                        BehandlerKrav.StepOut()
                        Return BehandlerKrav
                    Else
                        ' A normal bill is identified by RegningGuid, and its latest treatment
                        ' date is passed as a date.
                        BehandlerKrav.AddEnkeltregningTarget17(CheckGuid(CStr(rcTKas.Fields("RegningGuid").Value)), BBoolToStr(_kredit), CStr(rcTKas.Fields("ID").Value), CDate(Behdato), BStr(rcTKas.Fields("Merknad").Value), True, False)
                    End If

                    ' Start <patient>
                    rcPatient = New ADODB.Recordset
                    ' The patient is found through the bill's PID, matched against ActorID.
                    rcPatient.Open("Select * From Patient Where ActorID=" & rcTKas.Fields("PID").Value, Con, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
                    If rcPatient.EOF = False Then

                        ' The sibling-discount state is first taken from the patient record. The
                        ' journal's RefusjonOrto can later turn it on or replace the level, but
                        ' only for Bitt bills.
                        If rcPatient.Fields("OrthoRecord").Value = True Then
                            OrthoMaxRef = True
                            sOrthoMaxRef = BNum(rcPatient.Fields("OrthoRefund").Value)
                        End If

                        ' A Sex value of 0 is sent as 9. Every other value is passed through as
                        ' read.
                        patientSex = BNum(rcPatient.Fields("Sex").Value)
                        If patientSex = 0 Then
                            patientSex = 9
                        End If

                        ' The identifier type follows HasDNumber: a nonzero value gives "DNR"
                        ' built through BuildDNumber, and zero gives "FNR" built from the birth
                        ' date as ddMMyy. In both cases the 5-digit PersonalNo is appended. For
                        ' example, birth date 01.05.1990 with "12345" gives "01059012345". Any
                        ' other PersonalNo length keeps the type but sends no number. A missing
                        ' birth date sends neither.
                        If rcPatient.Fields("HasDNumber").Value <> 0 Then
                            If IsDate(rcPatient.Fields("BirthDate").Value) Then
                                fodtdato = CDate(EDIDato(rcPatient.Fields("BirthDate").Value))
                                If Len(BStr(rcPatient.Fields("PersonalNo").Value)) = 5 Then
                                    DNR900 = "DNR"
                                    FNR900 = BuildDNumber(rcPatient.Fields("BirthDate").Value) & BStr(rcPatient.Fields("PersonalNo").Value)
                                Else
                                    DNR900 = "DNR"
                                    FNR900 = Nothing
                                End If
                            Else
                                fodtdato = Nothing
                                DNR900 = Nothing
                                FNR900 = Nothing
                            End If
                        Else
                            If IsDate(rcPatient.Fields("BirthDate").Value) Then
                                fodtdato = CDate(EDIDato(rcPatient.Fields("BirthDate").Value))
                                If Len(BStr(rcPatient.Fields("PersonalNo").Value)) = 5 Then
                                    DNR900 = "FNR"
                                    FNR900 = Format(rcPatient.Fields("BirthDate").Value, "ddMMyy") & BStr(rcPatient.Fields("PersonalNo").Value)
                                Else
                                    DNR900 = "FNR"
                                    FNR900 = Nothing
                                End If
                            Else
                                fodtdato = Nothing
                                DNR900 = Nothing
                                FNR900 = Nothing
                            End If
                        End If

                        ' Names are trimmed before they are sent. The remaining arguments are
                        ' fixed literals passed as they stand.
                        BehandlerKrav.AddPatientTarget(LTStrTrim(rcPatient.Fields("LastName").Value), Nothing, LTStrTrim(rcPatient.Fields("FirstName").Value), patientSex, "NO", FNR900, DNR900, "8116", fodtdato, "1", Nothing)

                    Else
                        ' With no patient row, fixed literal values are sent in place of patient
                        ' data, and the bill is still built.
                        BehandlerKrav.AddPatientTarget("family", "middle", "given", "0", "NO", "00000000000", "XXX", "8116", DateTime.Parse("1990-05-01"), "1", Nothing)
                    End If

                    ' Slutt </patient>

                    BehandlerKrav.StepOut()

                    Dim BekrType As String = Nothing

                    ' Regningtype 5 gives "K" and 4 gives "Y", and other types give no value. A
                    ' valid PasFrikortDato overrides both with "F". For example, type 5 with a
                    ' free-card date gives "F".
                    If rcTKas.Fields("Regningtype").Value = 5 Then
                        BekrType = "K" 'TUFKjort
                    ElseIf rcTKas.Fields("Regningtype").Value = 4 Then
                        BekrType = "Y" 'PerioA
                    End If

                    If IsDate(rcTKas.Fields("PasFrikortDato").Value) Then
                        BekrType = "F"
                    End If


                    Dim OrthoMaxKategori As String = Nothing
                    Dim OrthoMaxTekst As String = Nothing

                    ' The category "S" with its text is set only when the level is Ref60 or Ref90.
                    ' Other levels leave both as Nothing.
                    If OrthoMaxRef Then
                        If sOrthoMaxRef = OpusNRefusion.Ref60 Or _
                            sOrthoMaxRef = OpusNRefusion.Ref90 Then
                            OrthoMaxKategori = "S"
                            OrthoMaxTekst = "Søskenmoderasjon"
                        End If
                    End If

                    Dim Behform As String = Nothing
                    Dim BehformTekst As String = Nothing
                    ' The form code is trimmed, and its text is looked up from that code. A NULL
                    ' BehForm sends Nothing for both.
                    If Not IsDBNull(rcTKas.Fields("BehForm").Value) Then
                        Behform = Trim(BStr(rcTKas.Fields("BehForm").Value))
                        BehformTekst = GetBehFormTekstFraKode(Behform)
                    End If


                    ' <treatment >

                    LukkRecordset(rcJR)
                    ' Re-reads the joined row to get the journal-level fields. DebugCounter is set
                    ' again, and Dato is replaced by a short-date string.
                    rcJR = New ADODB.Recordset
                    SQLStr = "SELECT TKassen.*, Journal.BID, Journal.RID, Journal.Dato FROM TKassen LEFT JOIN Journal ON TKassen.ID = Journal.TVRID WHERE Journal.ID = " & CStr(jrID)
                    rcJR.Open(SQLStr, Con, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)

                    If rcJR.EOF = False Then
                        DebugCounter = CLng(BNum(rcJR.Fields("ID").Value))
                        Dato = Format(BStr(rcJR.Fields("Dato").Value), "Short Date")
                        PasDiagnose = BStr(rcJR.Fields("PasDiagnose").Value)
                        PasICD10 = BStr(rcJR.Fields("PasICD10").Value)
                        NyPasient = rcJR.Fields("NyPasient").Value
                        PasTannlege = BStr(rcJR.Fields("PasForrigeTannlege").Value)

                        ' Any non-empty PasFrikortDato marks the bill as a free-card bill. This
                        ' flag changes the amounts chosen at almost every step below and zeroes
                        ' the share total at the end.
                        If BStr(rcJR.Fields("PasFrikortDato").Value) <> "" Then
                            bFKREgning = True
                        End If

                        FrikortTK = BStr(rcJR.Fields("PasFrikortTrygdekontor").Value)

                        DirekteOpp = rcJR.Fields("DirekteOppgjor").Value


                        AarsakTilRefusjon = NoRefTypeLangTekst15(BNum(rcJR.Fields("Regningtype").Value))
                        RefYN = rcJR.Fields("Rettighet").Value

                        ' The numeric Regningtype is used directly as the enum value. The same
                        ' number also selects the refund-reason text.
                        RefType = BNum(rcJR.Fields("Regningtype").Value)

                        Refusjonering = CInt(BNum(rcJR.Fields("RefusjonOrto").Value))

                        ' For Bitt bills, a positive RefusjonOrto turns on the sibling-discount
                        ' state if the patient record did not. For all other types, the state is
                        ' cleared to Ref0.
                        If RefType = OpusNRefType15.Bitt Then
                            If Not OrthoMaxRef And Refusjonering > 0 Then
                                ' Advarsel - moderasjon for søsken
                                OrthoMaxRef = True
                                sOrthoMaxRef = Refusjonering

                                If sOrthoMaxRef = cls_HELFO.OpusNRefusion.Ref60 Or _
                                    sOrthoMaxRef = cls_HELFO.OpusNRefusion.Ref90 Then
                                    OrthoMaxKategori = "S"
                                    OrthoMaxTekst = "Søskenmoderasjon"
                                End If


                            End If

                            ' When the ortho state is on, a RefusjonOrto of 4 or 5 replaces the
                            ' stored level, and the category is derived again from it.
                            If OrthoMaxRef AndAlso (Not (sOrthoMaxRef = cls_HELFO.OpusNRefusion.Ref60) Or Not (sOrthoMaxRef = cls_HELFO.OpusNRefusion.Ref90)) AndAlso (Refusjonering = 4 Or Refusjonering = 5) Then
                                sOrthoMaxRef = Refusjonering

                                If sOrthoMaxRef = cls_HELFO.OpusNRefusion.Ref60 Or _
                                    sOrthoMaxRef = cls_HELFO.OpusNRefusion.Ref90 Then
                                    OrthoMaxKategori = "S"
                                    OrthoMaxTekst = "Søskenmoderasjon"
                                End If
                            End If
                        Else
                            OrthoMaxRef = False
                            sOrthoMaxRef = cls_HELFO.OpusNRefusion.Ref0
                        End If

                        ' For Bitt bills, the reason text gets the refund percentage appended, for
                        ' example "<text> - 60%".
                        If RefType = OpusNRefType15.Bitt Then
                            AarsakTilRefusjon = AarsakTilRefusjon & _
                                                " - " & SettRefProsent(BNum(rcJR.Fields("RefusjonOrto").Value)) & _
                                                "%"
                        End If

                        DirekteGiro = rcJR.Fields("DirekteGiro").Value
                        Trygdenr = BStr(rcJR.Fields("HPR").Value)


                        ' DelOppgjorNr is kept only when it is positive, and otherwise stays
                        ' Nothing.
                        If BNum(rcJR.Fields("DelOppgjorNr").Value) > 0 Then
                            DelOppgjorNr = BStr(rcJR.Fields("DelOppgjorNr").Value)
                        End If


                    End If

                    LukkRecordset(rcJR)
                    rcJR = New ADODB.Recordset
                    ' All journal lines of the bill are read, except those with Kode 32000, 32001
                    ' or 22400.
                    SQLStr = "SELECT * FROM Journal WHERE Journal.TVRID = " & CStr(DebugCounter) & _
                             " AND Kode NOT IN (32000,32001,22400)"
                    rcJR.Open(SQLStr, Con, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)

                    SumRefTakst = 0
                    SumEgenBetaling = 0

                    Dim djrRow As String()
                    ReDim djrRow(11)
                    ReDim tmp_Reg(2)

                    tLinjeNr = 1
                    ' Keeps the bill's type, because RefType is overwritten line by line in the
                    ' loop and restored from this value after it.
                    Dim RefTypeOppgj As cls_HELFO.OpusNRefType15 = RefType


                    While rcJR.EOF = False

                        ' A fresh array is needed each time, because FRegningsLinjer stores a
                        ' reference to it. Reusing one array would make every stored line equal to
                        ' the last.
                        ReDim djrRow(11)

                        ' A line with Refusjon of 75 or more is handled as TUFKjort. Other lines
                        ' and the totals after the loop keep the bill's RefType.
                        If BNum(rcJR.Fields("Refusjon").Value) >= 75 Then
                            ' The amount above 75 is kept. For example, Refusjon 80 gives UtBets
                            ' 5.
                            UtBets = rcJR.Fields("Refusjon").Value - 75
                            RefType = OpusNRefType15.TUFKjort
                        Else
                            RefType = RefTypeOppgj
                        End If



                        ' The line number starts at 1 and goes up by one per row, whether or not
                        ' the line is later sent as a rate.
                        djrRow(0) = tLinjeNr


                        ' The line date is the treatment date when one exists, otherwise the
                        ' journal date.
                        If Not IsDBNull(rcJR.Fields("BehDato").Value) Then
                            djrRow(1) = Format(BStr(rcJR.Fields("BehDato").Value), "Short Date")
                        Else
                            djrRow(1) = Format(BStr(rcJR.Fields("Dato").Value), "Short Date")
                        End If

                        'Tannbehandlingen (For Mapping)
                        If BNum(rcJR.Fields("Tann").Value) > 0 Then


                            ' Flater returns one array per surface or region. Only entries whose
                            ' first element is positive are kept, each prefixed with its position
                            ' i2.
                            regionArr = Flater(rcJR.Fields("Tann").Value, rcJR.Fields("FL1").Value, rcJR.Fields("FL2").Value, rcJR.Fields("FL3").Value, rcJR.Fields("FL4").Value, rcJR.Fields("FL5").Value, 0, 0)
                            For i2 = 0 To regionArr.Count - 1
                                regionStr = regionArr.Item(i2)

                                If regionStr(0) > 0 Then
                                    tmp_Reg = {i2, regionStr(0), regionStr(1), regionStr(2)}

                                    tmp_FL.Add(tmp_Reg)
                                End If
                            Next


                        ElseIf Not IsDBNull(rcJR.Fields("Jaw").Value) Then
                            ' A numeric Jaw value is expanded through Region, and only entries
                            ' whose third element is "J" are kept, each with index 0. Tooth data
                            ' takes precedence over Jaw on the same line.
                            If IsNumeric(rcJR.Fields("Jaw").Value) Then


                                regionArr = Region(rcJR.Fields("Jaw").Value)

                                For i2 = 0 To regionArr.Count - 1
                                    regionStr = regionArr.Item(i2)

                                    If (regionStr(2) = "J") Then
                                        tmp_Reg = {0, regionStr(0), regionStr(1), regionStr(2)}

                                        tmp_FL.Add(tmp_Reg)
                                    End If
                                Next


                            End If


                        End If


                        'Takstdetaljer
                        djrRow(4) = BStr(rcJR.Fields("TakstIDRef").Value)

                        ' The count comes from CodeX only when the rate code allows a count and
                        ' CodeX is above 1. Otherwise it is 1. Later divisions by slot 8 therefore
                        ' never see zero.
                        If RateUsesNoOf(BNum(rcJR.Fields("Kode").Value)) And BNum(rcJR.Fields("CodeX").Value) > 1 Then
                            djrRow(8) = rcJR.Fields("CodeX").Value
                        Else
                            djrRow(8) = 1
                        End If

                        ' For Bitt, only the fee is chosen here, from FKHon with direct settlement
                        ' or FKHon1 without. The refund slot stays empty until the code list
                        ' further down sets it.
                        If RefType = OpusNRefType15.Bitt Then

                            If DirekteOpp Then
                                djrRow(5) = BNum(rcJR.Fields("FKHon").Value)
                            Else
                                djrRow(5) = BNum(rcJR.Fields("FKHon1").Value)
                            End If

                        ElseIf RefType = OpusNRefType15.BittF And Refusjonering = 100 Then
                            If DirekteOpp Then
                                djrRow(5) = BNum(rcJR.Fields("FKHon").Value)
                            Else
                                djrRow(5) = BNum(rcJR.Fields("FKHon1").Value)
                            End If

                        ElseIf RefType = OpusNRefType15.BittF And Not Refusjonering = 100 Then

                            djrRow(5) = BNum(rcJR.Fields("FKHon2").Value)

                            If DirekteOpp Then

                                If bFKREgning Then

                                    If BNum(djrRow(5)) < BNum(rcJR.Fields("RefHon").Value) Then
                                        If rcJR.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
                                            djrRow(6) = BNum(rcJR.Fields("FKHon").Value)
                                        Else
                                            djrRow(6) = BNum(rcJR.Fields("FKHon").Value)
                                        End If
                                    Else
                                        If rcJR.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
                                            djrRow(6) = BNum(rcJR.Fields("RefHon").Value) * BNum(djrRow(8)) / 2
                                        Else
                                            djrRow(6) = BNum(rcJR.Fields("RefHon").Value) * BNum(djrRow(8))
                                        End If
                                    End If
                                Else
                                    djrRow(6) = BNum(rcJR.Fields("FKHon").Value)
                                End If
                            Else
                                djrRow(6) = BNum(rcJR.Fields("FKHon1").Value)
                            End If

                        ElseIf RefType = OpusNRefType15.PerioA Or RefType = OpusNRefType15.PerioB Or _
                                    RefType = OpusNRefType15.Attrisjon Or RefType = OpusNRefType15.Hypo Or _
                                    RefType = OpusNRefType15.Allergi Or RefType = OpusNRefType15.TannskadeA Or _
                                    RefType = OpusNRefType15.RøntgenLege Then

                            If RefType = OpusNRefType15.PerioB Then
                                djrRow(7) = 0
                            Else
                                djrRow(7) = BNum(rcJR.Fields("FKHon2").Value) - CDbl(Decimal.Round(CDec(BNum(rcJR.Fields("FKHon2").Value))))
                            End If


                            ' For these periodontal and special types the fee is FKHon2. The
                            ' refund is then chosen by direct settlement, the free-card flag,
                            ' Ref50, and whether the fee is below RefHon.
                            djrRow(5) = BNum(rcJR.Fields("FKHon2").Value)

                            If DirekteOpp Then

                                If bFKREgning Then

                                    If BNum(djrRow(5)) < BNum(rcJR.Fields("RefHon").Value) Then
                                        If rcJR.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
                                            ' Ref50 results are floored to whole units. For
                                            ' example, FKHon 150.75 times count 3 is 452.25, which
                                            ' gives 452.
                                            djrRow(6) = Decimal.Floor(CDec(BNum(rcJR.Fields("FKHon").Value) * BNum(djrRow(8))))
                                        Else
                                            djrRow(6) = BNum(rcJR.Fields("FKHon").Value) * BNum(djrRow(8))
                                        End If
                                    Else
                                        If rcJR.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
                                            djrRow(6) = Decimal.Floor(CDec(BNum(rcJR.Fields("FKHon2").Value) * BNum(djrRow(8))))
                                        Else
                                            djrRow(6) = BNum(rcJR.Fields("FKHon2").Value) * BNum(djrRow(8))

                                        End If
                                    End If
                                Else
                                    If BNum(djrRow(5)) < BNum(rcJR.Fields("RefHon").Value) Then
                                        If rcJR.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
                                            ' Half of RefHon times the count, floored. For
                                            ' example, RefHon 301 with count 1 gives 150.5, then
                                            ' 150.
                                            djrRow(6) = Decimal.Floor(CDec(BNum(rcJR.Fields("RefHon").Value) * BNum(djrRow(8)) / 2))
                                        Else
                                            djrRow(6) = BNum(rcJR.Fields("FKHon").Value)
                                        End If
                                    Else
                                        If rcJR.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
                                            djrRow(6) = Decimal.Floor(CDec(BNum(rcJR.Fields("RefHon").Value) * BNum(djrRow(8)) / 2))
                                        Else
                                            djrRow(6) = BNum(rcJR.Fields("RefHon").Value) * BNum(djrRow(8))
                                        End If
                                    End If
                                End If
                            Else

                                ' Without direct settlement, Ref50 always takes the floored half
                                ' of RefHon times the count. Otherwise the refund is FKHon1 when
                                ' the fee is below RefHon, else the full RefHon times the count.
                                If rcJR.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
                                    djrRow(6) = Decimal.Floor(CDec(BNum(rcJR.Fields("RefHon").Value) * BNum(djrRow(8)) / 2))
                                Else
                                    If djrRow(5) < BNum(rcJR.Fields("RefHon").Value) Then
                                        djrRow(6) = BNum(rcJR.Fields("FKHon1").Value)
                                    Else
                                        djrRow(6) = BNum(rcJR.Fields("RefHon").Value) * BNum(djrRow(8))
                                    End If
                                End If

                            End If


                        ElseIf RefType = OpusNRefType15.TUFKjort Then

                            ' HonK and RefK grow to the current line number when needed. A
                            ' TUFKjort line carries its full fee, from FKHon or FKHon1, and a zero
                            ' refund.
                            If tLinjeNr > UBound(HonK) Then ReDim Preserve HonK(tLinjeNr), RefK(tLinjeNr)
                            If DirekteOpp Then
                                HonK(tLinjeNr) = BNum(rcJR.Fields("FKHon").Value)
                                djrRow(5) = BNum(rcJR.Fields("FKHon").Value)
                            Else
                                HonK(tLinjeNr) = BNum(rcJR.Fields("FKHon1").Value)
                                djrRow(5) = BNum(rcJR.Fields("FKHon1").Value)
                            End If
                            RefK(tLinjeNr) = 0
                            djrRow(6) = 0

                        Else

                            ' Other types send FKHon2 rounded with banker's rounding, so 812.5
                            ' gives 812. The refund is FKHon or FKHon1, depending on direct
                            ' settlement.
                            djrRow(5) = Decimal.Round(CDec(BNum(rcJR.Fields("FKHon2").Value)))
                            If DirekteOpp Then
                                djrRow(6) = BNum(rcJR.Fields("FKHon").Value)
                            Else
                                djrRow(6) = BNum(rcJR.Fields("FKHon1").Value)
                            End If

                        End If

                        ' The patient share is always derived here. When both values are negative,
                        ' the share is their difference. A refund above the fee is capped at the
                        ' fee, with share 0; for example, fee 500 and refund 620 become 500 and 0.
                        ' Ref50 rounds both values before subtracting: 812.5 and 400.5 become 812
                        ' and 400, giving 412.
                        If BNum(djrRow(5)) < 0 And BNum(djrRow(6)) < 0 Then
                            djrRow(7) = BNum(djrRow(5)) - BNum(djrRow(6))
                        Else
                            If BNum(djrRow(5)) < BNum(djrRow(6)) Then
                                djrRow(6) = BNum(djrRow(5))
                                djrRow(7) = 0
                            Else
                                If rcJR.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
                                    djrRow(7) = CDec(Decimal.Round(CDec(BNum(djrRow(5)))) - Decimal.Round(CDec(BNum(djrRow(6)))))
                                Else
                                    djrRow(7) = BNum(djrRow(5)) - BNum(djrRow(6))
                                End If
                            End If
                        End If

                        ' Codes 423 and 504 override the values above. On refundable types without
                        ' the free-card path, the fee is 0, the refund is 80% of FKHon2 and the
                        ' share is 20%, or 0 for PerioB. For example, FKHon2 250 gives 200 and 50.
                        If djrRow(4) = "423" Or djrRow(4) = "504" Then
                            If IsRefTakst17(RefType) Then
                                If IsFrikortRef15(RefType, "") Then
                                    'Sjekk om trygden har lagt ut refunderbart takstbeløp
                                    If bFKREgning Then
                                        djrRow(5) = 0
                                        If DirekteOpp Then
                                            If RefType = OpusNRefType15.PerioB Then
                                                djrRow(7) = 0
                                            Else
                                                djrRow(7) = BNum(rcJR.Fields("FKHon2").Value) - CDbl(Decimal.Round(CDec(BNum(rcJR.Fields("FKHon2").Value))))
                                            End If
                                            djrRow(5) = BNum(rcJR.Fields("FKHon2").Value)
                                        Else
                                            djrRow(6) = BNum(rcJR.Fields("FKHon2").Value) / 100 * 80

                                            If RefType = OpusNRefType15.PerioB Then
                                                djrRow(7) = 0
                                            Else
                                                djrRow(7) = BNum(rcJR.Fields("FKHon2").Value) / 100 * 20
                                            End If

                                        End If
                                    Else
                                        djrRow(5) = 0
                                        djrRow(6) = BNum(rcJR.Fields("FKHon2").Value) / 100 * 80
                                        If RefType = OpusNRefType15.PerioB Then
                                            djrRow(7) = 0
                                        Else
                                            djrRow(7) = BNum(rcJR.Fields("FKHon2").Value) / 100 * 20
                                        End If
                                    End If
                                Else
                                    djrRow(5) = 0
                                    djrRow(6) = BNum(rcJR.Fields("FKHon2").Value) / 100 * 80
                                    If RefType = OpusNRefType15.PerioB Then
                                        djrRow(7) = 0
                                    Else
                                        djrRow(7) = BNum(rcJR.Fields("FKHon2").Value) / 100 * 20
                                    End If
                                End If
                            ElseIf IsFrikortRef15(RefType, "") Then
                                If bFKREgning Then
                                    If RefType = OpusNRefType15.PerioB Then
                                        djrRow(7) = 0
                                    Else
                                        djrRow(7) = BNum(rcJR.Fields("FKHon2").Value) - CDbl(Decimal.Round(CDec(BNum(rcJR.Fields("FKHon2").Value))))
                                    End If
                                    djrRow(5) = BNum(rcJR.Fields("FKHon2").Value)
                                Else
                                    djrRow(5) = BNum(rcJR.Fields("FKHon").Value)
                                    djrRow(6) = ""
                                    djrRow(7) = ""
                                End If
                            Else
                                'Takst er ikke refunderbar
                                If DirekteOpp Then
                                    If RefType = OpusNRefType15.TUF Or RefType = OpusNRefType15.TUFKjort Then
                                        djrRow(6) = 0
                                        djrRow(5) = BNum(rcJR.Fields("FKHon").Value)
                                    Else
                                        djrRow(5) = BNum(rcJR.Fields("FKHon").Value)
                                        djrRow(6) = 0
                                    End If
                                Else
                                    If RefType = OpusNRefType15.TUF Or RefType = OpusNRefType15.TUFKjort Then
                                        djrRow(6) = 0
                                        djrRow(5) = BNum(rcJR.Fields("FKHon1").Value)
                                    Else
                                        djrRow(5) = BNum(rcJR.Fields("FKHon1").Value)
                                        djrRow(6) = 0
                                    End If
                                End If
                                djrRow(7) = 0
                            End If
                        End If

                        ' Type-specific code adjustments run last, after the generic share logic.
                        ' For Bitt and BittF, the listed codes take FKHon as the refund.
                        Select Case RefType
                            Case OpusNRefType15.Bitt, OpusNRefType15.BittF

                                Select Case djrRow(4)
                                    Case "201", "202", "203", "204", "210", "211", "212", "301", "302", _
                                         "303", "304", "306"

                                        djrRow(6) = BNum(rcJR.Fields("FKHon").Value)
                                End Select

                            ' For PerioA and PerioB, code 423 is left as it is. Codes 705 to 707
                            ' lose their share under PerioA, and all other codes lose it under
                            ' PerioB.
                            Case OpusNRefType15.PerioA, OpusNRefType15.PerioB

                                Select Case djrRow(4)
                                    Case "423" ' Fluor

                                    Case "705", "706", "707"

                                        If RefType = OpusNRefType15.PerioA Then
                                            djrRow(7) = 0
                                        End If
                                    Case Else
                                        If Not RefType = OpusNRefType15.PerioA Then
                                            djrRow(7) = 0
                                        End If

                                End Select

                                ' Code 501 with Refusjon 10 records 10 in slot 11, so the line is
                                ' sent as a rate even when its refund is 0. Without the free-card
                                ' flag, all of its amounts are zeroed.
                                If (djrRow(4) = "501" And rcJR.Fields("Refusjon").Value = 10) Then
                                    If bFKREgning Then
                                        djrRow(5) = BNum(rcJR.Fields("FKHon2").Value)
                                        djrRow(7) = 0
                                        djrRow(11) = rcJR.Fields("Refusjon").Value
                                    Else
                                        djrRow(5) = 0
                                        djrRow(6) = 0
                                        djrRow(7) = 0

                                        djrRow(11) = rcJR.Fields("Refusjon").Value
                                    End If
                                End If

                            ' For SAMK, codes 705 to 707 carry no patient share.
                            Case OpusNRefType15.SAMK
                                Select Case djrRow(4)
                                    Case "705", "706", "707"
                                        djrRow(7) = 0
                                End Select

                        End Select

                        ' Running totals use each line's own RefType. The zeroing rules after the
                        ' loop use the bill's type.
                        SumRefTakst = SumRefTakst + BNum(djrRow(6))
                        SumEgenBetaling = SumEgenBetaling + BNum(djrRow(7))

                        EgenandelTotal = EgenandelTotal + BNum(djrRow(5))

                        ' The free-card total takes the fee for free-card bills and for 100
                        ' percent BittF. It takes the refund for other refundable types and the
                        ' fee for non-refundable ones.
                        If IsRefTakst17(RefType) Then
                            If bFKREgning Then
                                SumEgenBetalingUtenPasFK = SumEgenBetalingUtenPasFK + BNum(djrRow(5))

                            ElseIf RefType = OpusNRefType15.BittF And Refusjonering = 100 Then
                                SumEgenBetalingUtenPasFK = SumEgenBetalingUtenPasFK + BNum(djrRow(5))
                            ElseIf RefType = OpusNRefType15.BittF And Not Refusjonering = 100 Then
                                SumEgenBetalingUtenPasFK = SumEgenBetalingUtenPasFK + BNum(djrRow(6))
                            Else

                                SumEgenBetalingUtenPasFK = SumEgenBetalingUtenPasFK + BNum(djrRow(6))
                            End If
                        Else
                            SumEgenBetalingUtenPasFK = SumEgenBetalingUtenPasFK + BNum(djrRow(5))
                        End If


                        ' Free-card bills also add the share to this total, except BittF.
                        If bFKREgning And RefType <> OpusNRefType15.BittF Then
                            SumEgenBetalingUtenPasFK = SumEgenBetalingUtenPasFK + BNum(djrRow(7))
                        End If

                        FRegningsLinjer.Add(djrRow)


                        tLinjeNr = tLinjeNr + 1

                        rcJR.MoveNext()
                    End While
                    LukkRecordset(rcJR)
                    rcJR = Nothing
                    ' Restores the bill's type so that the total rules below, and any later use,
                    ' see the bill and not the last line.
                    RefType = RefTypeOppgj

                    ' These checks use the bill's RefType. Only refundable bills that are not
                    ' PerioB, Attrisjon, Hypo, Allergi, TannskadeA, RøntgenLege, BittF or free-card
                    ' keep a nonzero share total.
                    If IsRefTakst17(RefType) = False Then
                        SumEgenBetaling = 0
                    End If
                    If RefType = OpusNRefType15.PerioB Or _
                         RefType = OpusNRefType15.Attrisjon Or _
                         RefType = OpusNRefType15.Hypo Or _
                         RefType = OpusNRefType15.Allergi Or _
                         RefType = OpusNRefType15.TannskadeA Or _
                         RefType = OpusNRefType15.RøntgenLege Then

                        SumEgenBetaling = 0
                    End If
                    If RefType = OpusNRefType15.BittF Then
                        SumEgenBetaling = 0
                    End If

                    If bFKREgning Then
                        SumEgenBetaling = 0
                    End If


                    ' The treatment target takes its ICD-10 code, list item and HPR from the bill
                    ' row, together with the derived confirmation type, ortho category and
                    ' treatment form. The remaining arguments are fixed literals.
                    BehandlerKrav.AddBehandlingTarget(BStr(rcTKas.Fields("PasICD10").Value), "7110", BekrType, "1", Trim(BStr(rcTKas.Fields("Sykdomslistepunkt").Value)), Nothing, Nothing, Nothing, 0, Trim(BStr(rcTKas.Fields("HPR").Value)), OrthoMaxKategori, OrthoMaxTekst, Behform, BehformTekst)


                    ' ADD TAnn
                    If tmp_FL.Count = 0 Then
                        Select Case InsuranceSystem

                            Case OpusNInsuranceSystem.IS2019

                                regionArr = Region(0)
                                For i2 = 0 To regionArr.Count - 1
                                    regionStr = regionArr.Item(i2)

                                    If (regionStr(2) = "J") Then
                                        tmp_Reg = {0, regionStr(0), regionStr(1), regionStr(2)}

                                        tmp_FL.Add(tmp_Reg)
                                    End If
                                Next

                        End Select

                    End If

                    For i2 = 0 To tmp_FL.Count - 1

                        Select Case InsuranceSystem
                            Case OpusNInsuranceSystem.IS2019

                                tmp_Reg = tmp_FL(i2)

                                ' Under IS2019, an entry with a positive second element and no "J"
                                ' marker sends its second and third elements joined, plus the
                                ' fourth. Jaw entries send the second and third elements
                                ' separately.
                                If tmp_Reg(1) > 0 And (Not tmp_Reg(3) = "J") Then

                                    BehandlerKrav.AddTann(tmp_Reg(1) & tmp_Reg(2), tmp_Reg(3))

                                Else

                                    BehandlerKrav.AddTann(tmp_Reg(1), tmp_Reg(2))

                                End If

                            Case Else

                                ' Other insurance systems send only entries with a positive second
                                ' element, always in the joined form.
                                tmp_Reg = tmp_FL(i2)


                                If tmp_Reg(1) > 0 Then

                                    BehandlerKrav.AddTann(tmp_Reg(1) & tmp_Reg(2), tmp_Reg(3))

                                End If

                        End Select
                    Next

                    For i = 0 To FRegningsLinjer.Count - 1

                        tmpFLinje = CType(FRegningsLinjer(i), String())

                        ' And binds tighter than Or, so a line is sent with its refund when the
                        ' refund is nonzero, or when it is code 501 marked with 10. Free-card
                        ' bills send the fee instead of the refund.
                        If BNum(tmpFLinje(6)) <> 0 Or tmpFLinje(4) = "501" And BNum(tmpFLinje(11)) = 10 Then
                            ' The amount is sent per unit, together with the count. For example,
                            ' refund 900 with count 3 sends 300 and 3.
                            If CDbl(tmpFLinje(8)) > 1 Then

                                If bFKREgning Then
                                    BehandlerKrav.AddTakst(CDbl(tmpFLinje(5)) / CDbl(tmpFLinje(8)), "NOK", tmpFLinje(4), CInt(tmpFLinje(8)))
                                Else
                                    BehandlerKrav.AddTakst(CDbl(tmpFLinje(6)) / CDbl(tmpFLinje(8)), "NOK", tmpFLinje(4), CInt(tmpFLinje(8)))
                                End If

                            Else
                                If bFKREgning Then
                                    BehandlerKrav.AddTakst(CDbl(tmpFLinje(5)), "NOK", tmpFLinje(4), CInt(tmpFLinje(8)))
                                Else
                                    BehandlerKrav.AddTakst(CDbl(tmpFLinje(6)), "NOK", tmpFLinje(4), CInt(tmpFLinje(8)))
                                End If

                            End If
                        Else
                            ' Lines with no refund are sent with their fee when it is nonzero.
                            ' Lines where both are zero are left out.
                            If BNum(tmpFLinje(5)) <> 0 Then
                                If CDbl(tmpFLinje(8)) > 1 Then
                                    BehandlerKrav.AddTakst(CDbl(tmpFLinje(5)) / CDbl(tmpFLinje(8)), "NOK", tmpFLinje(4), CInt(tmpFLinje(8)))
                                Else
                                    BehandlerKrav.AddTakst(CDbl(tmpFLinje(5)), "NOK", tmpFLinje(4), CInt(tmpFLinje(8)))
                                End If

                            End If

                        End If
                        BNum(SumEgenBetaling)

                    Next
                    ' The share total, already zeroed for non-refundable, special-type, BittF and
                    ' free-card bills, is sent together with the free-card total.
                    BehandlerKrav.AddEnkeltregningSumKrav(CDbl(SumEgenBetaling), "NOK", SumEgenBetalingUtenPasFK, "NOK")

                    ' Two StepOut calls close the content opened by the bill and treatment
                    ' targets, matching the single StepOut after the patient target.
                    BehandlerKrav.StepOut()

                    BehandlerKrav.StepOut()

                End If
            End If
        Catch ex As Exception
            ' Partly built content is discarded for the caller, who receives Nothing on any
            ' failure. This includes database errors and date conversion errors.
            BehandlerKrav = Nothing
        Finally
            ' Runs on every exit, including the early credit return and the exception path, so no
            ' recordset stays open.
            LukkRecordset(rcJR)
            LukkRecordset(rcTKas)
            LukkRecordset(rcPatient)
        End Try
        ' Gives back the same builder instance with its new content, or Nothing when the Catch
        ' block ran.
        Return BehandlerKrav
    End Function

End Class
End Namespace
