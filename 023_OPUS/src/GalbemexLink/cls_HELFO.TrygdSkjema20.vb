Imports Opus.DataAdaptor
Imports Opus.BackupAdaptor
Imports Opus.DbCommon
Imports Opus.BackupCommon
Imports OPUS.UI.General

Namespace GalbemexLink
Partial Public Class cls_HELFO

    ''' <summary>
    ''' Builds one claim for the settlement row in TKassen that the journal entry jrID belongs to,
    ''' and adds it to the BehandlerKrav builder it returns. It reads the settlement, its patient
    ''' and the settlement's journal lines. It adds a bill target and then a patient target; the
    ''' credit path stops after the bill. Next comes a treatment target, whose total and patient
    ''' share come from a per-line pass that fills LinjeListe and OrthoListe. Those lists then
    ''' supply an optional diagnosis, the tariff lines and the tooth entries. Any exception returns
    ''' Nothing, and the three open recordsets are closed in Finally.
    ''' </summary>
    Function SkrivNoTrygdSkjema20(ByVal BehandlerKrav As Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.BehandlerKrav.BehandlerKravHandler, ByVal jrID As Integer, ByVal PrintRpt As Boolean, InsuranceSystem As OpusNInsuranceSystem, Optional ByVal bForce As Boolean = False, Optional ByVal _kredit As Boolean = False) As Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.BehandlerKrav.BehandlerKravHandler
        Dim S As String
        Dim Linje(30), Stregkode(30), Text(30) As String
        Dim LinjeHPR(30), LinjeHonorar(30), LinjeRefusjon(30), LinjeTilleggsKode(30), LinjeTilleggsTekst(30) As String
        Dim BesteforingNr As Long
        Dim Rept2 As Object
        Dim idx As Long
        Dim Rpt As Object
        Dim FKHon, BruttoHon As Decimal
        Dim SegnetReptNr As String
        Dim FrikortPerson As Boolean
        Dim DirekteReg As Boolean, Frikort As Object
        Dim PasAnt As Object
        Dim RsInfo As ADODB.Recordset
        Dim Detaljer As String
        Dim KasseNr As Long
        Dim EgnAnt, MedAnt As Decimal
        Dim TotAnt As Object
        Dim Ortho As Object
        Dim PrintIt As Boolean
        Dim KroneAnt, EgnAndel, FastDel, Rest, RestYF As Object
        Dim KroneBeloep As Object
        Dim VeiledetBeh As Object
        Dim TekstRefusjon As String = ""
        Dim IdentRAFO As String
        Dim SQL As String
        Dim Rs4 As ADODB.Recordset
        Dim Rs2 As ADODB.Recordset
        Dim Rs3 As ADODB.Recordset
        Dim Rs As ADODB.Recordset
        Dim Refusjon15 As OpusNRefType15
        Dim TaniVerdi As Integer
        Dim FrikortDato As Date
        Dim BrukerFrikort, FriKortVed15 As Boolean
        Dim Direkte As Boolean
        Dim RefundOrtho15 As Integer
        Dim TotRefHon As Decimal
        Dim i As Integer
        Dim TotFKHon As Decimal
        Dim TotEgnHon As Decimal
        Dim TotXbrutto As Decimal
        Dim TotAntXB09 As Decimal
        Dim AndelBelop As Object
        Dim Teller As String()
        Dim RegAnt As Object
        Dim EngelskRefusjon As String
        Dim LeverandorGiro As Boolean
        Dim TotX As Object
        Dim TotRefus As Object
        Dim OrthoKroneAnt As Object
        Dim MaxRef As Object
        Dim OrthoSatsKr As Object
        Dim TannVerdi As String
        Dim LinjeListe As New ArrayList
        Dim OrthoListe As New ArrayList
        Dim TannListe As New ArrayList
        Dim Totalpasientandel As Double
        Dim Totalrefusjon As Decimal
        Dim TotalPasientAndelTekst As String
        Dim Opensaks As Boolean = False
        Dim OrthoGrad As Short = Nothing
        Dim Rs10 As ADODB.Recordset
        Dim AnsvarligTannlegeHPR As String = Nothing
        Dim BehForm As String = Nothing
        Dim OrthoSats As String = Nothing
        Dim OrthoSatsTekst As String = Nothing
        Dim BehFormText As String = Nothing
        Dim BehFormLangTekst As String = Nothing
        Dim BehDatoText As String = Nothing
        Dim mBehDato As String = Nothing
        Dim TotalBeloep As Double = 0

        Dim PasDiagnose As String
        Dim PasICD10 As String
        Dim NyPas As Boolean
        Dim PasForrigeTannlege As String
        Dim PasFrikortTrygdekontor As String
        Dim KrOrg As String

        Dim rsX As ADODB.Recordset

        Dim PNR As String = Nothing
        Dim PRN As String = Nothing
        Dim DOB As Date = Nothing
        Dim gender As String = Nothing

        Try
            ' Nothing is added unless jrID is positive. In that case the builder passed in comes
            ' back unchanged.
            If jrID > 0 Then
                Rs4 = New ADODB.Recordset
                ' Reaches the settlement through Journal.TVRID. Only the settlement ID and the
                ' entry's Dato are taken from this first read.
                SQL = "SELECT TKassen.*, Journal.BID, Journal.RID, Journal.Dato, Journal.BehDato FROM TKassen LEFT JOIN Journal ON TKassen.ID = Journal.TVRID WHERE Journal.ID = " & jrID
                Rs4.Open(SQL, Con, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)

                If Not Rs4.EOF Then
                    ' BesteforingNr is the TKassen ID that every later query filters on. It stays
                    ' 0 when the journal entry has no settlement row.
                    BesteforingNr = BNum(Rs4.Fields("ID").Value)
                    ' mBehDato is the fallback treatment date used when no journal line of the
                    ' settlement has a BehDato.
                    mBehDato = EDIDato(Rs4.Fields("Dato").Value)
                End If

                'Find date from KASSE FORK
                LukkRecordset(Rs4)
                Rs4 = New ADODB.Recordset
                ' Finds the latest BehDato among all journal lines of the settlement. An aggregate
                ' without GROUP BY still returns one row when nothing matches, with a null value,
                ' so the IsDBNull test below covers the empty case.
                SQL = "SELECT MAX(BehDato) AS Behdato FROM Journal WHERE (TVRID = " & BesteforingNr & ")"
                Rs4.Open(SQL, Con, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
                If Not Rs4.EOF Then
                    If Not IsDBNull(Rs4.Fields("BehDato").Value) Then
                        BehDatoText = Rs4.Fields("BehDato").Value
                    Else
                        BehDatoText = mBehDato
                    End If
                End If
                Rs3 = New ADODB.Recordset
                ' Rs3 stays open to the end, because Sykdomslistepunkt, HPR, PasICD10 and ID are
                ' read from it again after the line pass.
                SQL = "Select * From TKassen Where ID=" & BesteforingNr
                Rs3.Open(SQL, Con, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
                If Not Rs3.EOF Then
                    ' The credit path writes a bill target keyed by KredittGuid instead of
                    ' RegningGuid. It steps out once and returns at once, with no patient,
                    ' treatment, diagnosis, tariff or tooth data.
                    If _kredit Then
                        BehandlerKrav.AddEnkeltregningTarget(CheckGuid(Rs3.Fields("KredittGuid").Value), BBoolToStr(_kredit), Rs3.Fields("ID").Value, BehDatoText, BStr(Rs3.Fields("Merknad").Value))
                        BehandlerKrav.StepOut()
                        Return BehandlerKrav
                    End If
                    ' The normal bill target carries RegningGuid, the credit flag as text, the
                    ' settlement ID, the latest treatment date and the remark. AddBetaltEgenandel
                    ' follows it directly, before the patient target.
                    BehandlerKrav.AddEnkeltregningTarget(CheckGuid(Rs3.Fields("RegningGuid").Value), BBoolToStr(_kredit), Rs3.Fields("ID").Value, BehDatoText, BStr(Rs3.Fields("Merknad").Value))
                    BehandlerKrav.AddBetaltEgenandel(False, True)
                    rsX = New ADODB.Recordset
                    ' The patient is found by matching the settlement's PID against
                    ' Patient.ActorID. rsX stays open so the diagnosis error message further down
                    ' can still read CustomerNo and Displayedname.
                    rsX.Open("Select * From Patient Where ActorID=" & Rs3.Fields("PID").Value, Con, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
                    If Not rsX.EOF Then
                        ' A patient with an orthodontic record opens the ortho case, with
                        ' OrthoGrad taken from OrthoRefund. For Bitt settlements, RefusjonOrto on
                        ' the settlement can change that grade further down.
                        If rsX.Fields("OrthoRecord").Value = True Then
                            Opensaks = True
                            OrthoGrad = BNum(rsX.Fields("OrthoRefund").Value)
                        End If
                        ' Sex is turned into text for the patient target, and a stored value of 0
                        ' is replaced by 9.
                        gender = BNum(rsX.Fields("Sex").Value)
                        If gender = 0 Then gender = 9 'ingen tallverdi i opus
                        '9189475
                        If rsX.Fields("HasDNumber").Value <> 0 Then

                            ' The D-number branch always sends the type DNR when a birth date
                            ' exists. A full number is built only when PersonalNo has exactly five
                            ' characters, by putting BuildDNumber of the birth date in front of
                            ' it; otherwise the number is Nothing. Without a valid birth date, the
                            ' date, the type and the number are all Nothing.
                            If IsDate(rsX.Fields("BirthDate").Value) Then 'only birthdate
                                DOB = EDIDato(rsX.Fields("BirthDate").Value)

                                If Len(BStr(rsX.Fields("PersonalNo").Value)) = 5 Then '9189475
                                    PNR = "DNR"
                                    PRN = BuildDNumber(rsX.Fields("BirthDate").Value) & BStr(rsX.Fields("PersonalNo").Value)
                                Else
                                    PNR = "DNR"
                                    PRN = Nothing
                                End If
                            Else
                                DOB = Nothing
                                PNR = Nothing
                                PRN = Nothing
                            End If

                        Else 'nomral Fnr
                            ' The ordinary branch follows the same rules with type FNR, but the
                            ' prefix is the birth date as ddMMyy. A six-character prefix plus the
                            ' five PersonalNo characters gives an eleven-character number.
                            If IsDate(rsX.Fields("BirthDate").Value) Then 'only birthdate
                                DOB = EDIDato(rsX.Fields("BirthDate").Value)

                                If Len(BStr(rsX.Fields("PersonalNo").Value)) = 5 Then
                                    PNR = "FNR"
                                    PRN = Format(rsX.Fields("BirthDate").Value, "ddMMyy") & BStr(rsX.Fields("PersonalNo").Value)
                                Else
                                    PNR = "FNR"
                                    PRN = Nothing
                                End If
                            Else
                                DOB = Nothing
                                PNR = Nothing
                                PRN = Nothing
                            End If

                        End If


                        ' Last and first names are trimmed before they are passed; the middle name
                        ' is always Nothing here.
                        BehandlerKrav.AddPatientTarget(LTStrTrim(rsX.Fields("LastName").Value), Nothing, LTStrTrim(rsX.Fields("FirstName").Value), gender, "NO", PRN, PNR, "8116", DOB, "1", Nothing)
                    Else 'no patientrecord for order
                        ' Without a patient row the patient target is still added, so the StepOut
                        ' below and the rest of the claim run the same way in both cases.
                        BehandlerKrav.AddPatientTarget("family", "middle", "given", "0", "NO", "00000000000", "XXX", "8116", Date.Parse("1990-05-01"), "1", Nothing) 'dummy
                    End If

                    ' Closes the patient level before any treatment data is gathered.
                    BehandlerKrav.StepOut()


                    ' BehForm is K or Y for the two settlement types tested here, and otherwise
                    ' remains Nothing.
                    If Rs3.Fields("Regningtype").Value = OpusNRefType09.Samkjort Then
                        BehForm = "K"
                    ElseIf Rs3.Fields("Regningtype").Value = OpusNRefType09.Ytrefag Then
                        BehForm = "Y"
                    End If

                    ' A free-card date on the settlement overrides either value with F.
                    If IsDate(Rs3.Fields("PasFrikortDato").Value) = True Then
                        BehForm = "F"
                    End If
                    ' Ortho grades 4 and 5 select the sibling rate code S with its text.
                    If Opensaks = True And (OrthoGrad = 4 Or OrthoGrad = 5) Then
                        OrthoSats = "S"
                        OrthoSatsTekst = "Søskenmoderasjon"
                    End If
                    ' The BehForm column is trimmed and also looked up for its long text. Both
                    ' values stay Nothing when the column is null.
                    If Not IsDBNull(Rs3.Fields("BehForm").Value) Then
                        BehFormText = Trim(BStr(Rs3.Fields("BehForm").Value))
                        BehFormLangTekst = GetBehFormTekstFraKode(BehFormText)
                    End If
                    LukkRecordset(Rs4)
                    Rs4 = New ADODB.Recordset
                    ' Re-reads the same settlement join to get the patient, payment and refund
                    ' columns. Rs4 from the MAX query is closed just before this.
                    SQL = "SELECT TKassen.*, Journal.BID, Journal.RID, Journal.Dato FROM TKassen LEFT JOIN Journal ON TKassen.ID = Journal.TVRID WHERE Journal.ID = " & jrID
                    Rs4.Open(SQL, Con, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)

                    If Not Rs4.EOF Then
                        BesteforingNr = BNum(Rs4.Fields("ID").Value)

                        SegnetReptNr = ""
                        Rpt = Format(BStr(Rs4.Fields("Dato").Value), "Short Date")

                        PasDiagnose = BStr(Rs4.Fields("PasDiagnose").Value)
                        PasICD10 = BStr(Rs4.Fields("PasICD10").Value)
                        NyPas = Rs4.Fields("NyPasient").Value
                        PasForrigeTannlege = BStr(Rs4.Fields("PasForrigeTannlege").Value)
                        ' Any non-empty PasFrikortDato marks the free-card case. FriKortVed15
                        ' steers many amount branches below, as well as the tariff amounts.
                        If BStr(Rs4.Fields("PasFrikortDato").Value) <> "" Then
                            FriKortVed15 = True
                        End If
                        PasFrikortTrygdekontor = BStr(Rs4.Fields("PasFrikortTrygdekontor").Value)
                        ' Direkte chooses between the FKHon column (true) and the FKHon1 column
                        ' (false) in most of the per-line branches.
                        Direkte = Rs4.Fields("DirekteOppgjor").Value
                        ' Regningtype is read twice: as display text in TekstRefusjon and as the
                        ' Refusjon15 type that drives the line rules.
                        TekstRefusjon = NoRefTypeLangTekst09(BNum(Rs4.Fields("Regningtype").Value))
                        FrikortPerson = Rs4.Fields("Rettighet").Value
                        Refusjon15 = BNum(Rs4.Fields("Regningtype").Value)
                        ' RefundOrtho15 comes from RefusjonOrto. It serves as the ortho grade for
                        ' Bitt and is compared with 100 for BittF.
                        RefundOrtho15 = BNum(Rs4.Fields("RefusjonOrto").Value)
                        ' For Bitt settlements, an ortho case is opened from RefusjonOrto when the
                        ' patient had none. Any other type clears Opensaks and OrthoGrad, but
                        ' OrthoSats and its text set earlier are kept.
                        If Refusjon15 = OpusNRefType15.Bitt Then
                            If Opensaks = False And RefundOrtho15 > 0 Then
                                Opensaks = True
                                OrthoGrad = RefundOrtho15
                                If OrthoGrad = 4 Or OrthoGrad = 5 Then
                                    OrthoSats = "S"
                                    OrthoSatsTekst = "Søskenmoderasjon"
                                End If
                            End If
                            ' OrthoGrad cannot be both 4 and 5, so the middle test always holds.
                            ' This branch therefore runs whenever an ortho case is open and
                            ' RefusjonOrto is 4 or 5, and it takes that value as the grade.
                            If Opensaks = True And (Not OrthoGrad = 4 Or Not OrthoGrad = 5) And (RefundOrtho15 = 4 Or RefundOrtho15 = 5) Then
                                OrthoGrad = RefundOrtho15
                                If OrthoGrad = 4 Or OrthoGrad = 5 Then
                                    OrthoSats = "S"
                                    OrthoSatsTekst = "Søskenmoderasjon"
                                End If
                            End If
                        Else
                            Opensaks = False
                            OrthoGrad = 0
                        End If
                        If Refusjon15 = OpusNRefType15.Bitt Then
                            ' The Bitt label gets the percentage appended, in the form label, " -
                            ' ", SettRefProsent result, "%".
                            TekstRefusjon = TekstRefusjon & " - " & SettRefProsent(BNum(Rs4.Fields("RefusjonOrto").Value)) & "%"
                        End If

                        DirekteReg = Rs4.Fields("DirekteGiro").Value
                        AnsvarligTannlegeHPR = BStr(Rs4.Fields("HPR").Value)
                        If BNum(Rs4.Fields("DelOppgjorNr").Value) > 0 Then
                            KrOrg = BStr(Rs4.Fields("DelOppgjorNr").Value)
                        End If
                    End If

                    LukkRecordset(Rs4)
                    Rs4 = New ADODB.Recordset
                    ' Every journal line of the settlement except codes 32000, 32001 and 22400
                    ' becomes one LinjeRef array in LinjeListe, in the order the rows come back.
                    SQL = "SELECT * FROM Journal WHERE Journal.TVRID = " & BesteforingNr & " AND Kode NOT IN (32000,32001,22400)"
                    Rs4.Open(SQL, Con, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)

                    TotXbrutto = 0
                    ' Assigning Nothing to a Decimal gives 0, so the share total starts at zero.
                    TotEgnHon = Nothing
                    ' LinjeRef slots are used as follows: 0 is the line number, 1 the date, 4 the
                    ' tariff code, 5 and 6 two amounts, 7 usually their difference, 8 the count,
                    ' and 11 the Refusjon value for code 501. Slots 2, 3, 9 and 10 stay Nothing.
                    Dim LinjeRef(11) As String
                    Dim LinjeTan(2) As String
                    idx = 1
                    ' Holds the settlement's own type. Refusjon15 can be switched per line, and it
                    ' is restored after the loop.
                    Dim Refusjon15Oppgj As OpusNRefType15 = Refusjon15
                    While Rs4.EOF = False
                        ' A new array for each row is needed because LinjeListe keeps references.
                        ' Reusing one array would make every stored line equal to the last one.
                        LinjeRef = New String() {Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing}
                        ' A line whose Refusjon is 75 or more is handled as TUFKjort for that line
                        ' only. TaniVerdi keeps the excess, so a value of 80 gives 5.
                        If BNum(Rs4.Fields("Refusjon").Value) >= 75 Then
                            TaniVerdi = Rs4.Fields("Refusjon").Value - 75
                            Refusjon15 = OpusNRefType15.TUFKjort
                        Else
                            Refusjon15 = Refusjon15Oppgj
                        End If
                        ' Line numbers start at 1 and rise by one per row read.
                        LinjeRef(0) = idx

                        ' The line date is BehDato when present, otherwise Dato, formatted as a
                        ' short date.
                        If Not IsDBNull(Rs4.Fields("BehDato").Value) Then
                            LinjeRef(1) = Format(BStr(Rs4.Fields("BehDato").Value), "Short Date")
                        Else
                            LinjeRef(1) = Format(BStr(Rs4.Fields("Dato").Value), "Short Date")
                        End If

                        ' A positive tooth is expanded by Flater together with the five surface
                        ' columns. Each result whose first value is positive becomes a tooth
                        ' entry: its index, then its three values. OrthoListe collects these
                        ' entries across all lines.
                        If BNum(Rs4.Fields("Tann").Value) > 0 Then
                            TannListe = Flater(Rs4.Fields("Tann").Value,
                                Rs4.Fields("FL1").Value,
                                Rs4.Fields("FL2").Value,
                                Rs4.Fields("FL3").Value,
                                Rs4.Fields("FL4").Value,
                                Rs4.Fields("FL5").Value, 0, 0)
                            For iTann As Integer = 0 To TannListe.Count - 1
                                Teller = TannListe.Item(iTann)
                                If Teller(0) > 0 Then
                                    ' A fresh four-slot array is created for each entry, because
                                    ' the list stores references and the declared LinjeTan size is
                                    ' replaced here.
                                    LinjeTan = New String() {Nothing, Nothing, Nothing, Nothing}
                                    LinjeTan(0) = iTann
                                    LinjeTan(1) = Teller(0)
                                    LinjeTan(2) = Teller(1)
                                    LinjeTan(3) = Teller(2)
                                    OrthoListe.Add(LinjeTan)

                                End If
                            Next
                        ElseIf (IsDBNull(Rs4.Fields("Jaw").Value) = False) Then
                            If IsNumeric(Rs4.Fields("Jaw").Value) = True Then
                                TannListe = Region(CInt(Rs4.Fields("Jaw").Value))
                                For iTann As Integer = 0 To TannListe.Count - 1
                                    Teller = TannListe.Item(iTann)
                                    If Teller(2) = "J" Then
                                        LinjeTan = New String() {Nothing, Nothing, Nothing, Nothing}
                                        LinjeTan(0) = 0
                                        LinjeTan(1) = Teller(0)
                                        LinjeTan(2) = Teller(1)
                                        LinjeTan(3) = Teller(2)
                                        OrthoListe.Add(LinjeTan)
                                    End If
                                Next
                            End If
                        End If

                        LinjeRef(4) = BStr(Rs4.Fields("TakstIDRef").Value)


                        ' The count is CodeX only when RateUsesNoOf accepts the code and CodeX is
                        ' above 1; otherwise it is 1. The tariff loop divides by this count to get
                        ' a per-unit amount.
                        If RateUsesNoOf(BNum(Rs4.Fields("Kode").Value)) And BNum(Rs4.Fields("CodeX").Value) > 1 Then
                            LinjeRef(8) = Rs4.Fields("CodeX").Value
                        Else
                            LinjeRef(8) = 1
                        End If
                        ' For Bitt, and for BittF at a RefundOrtho15 of 100, only slot 5 is set
                        ' from FKHon or FKHon1. Slot 6 is left unset here.
                        If Refusjon15 = OpusNRefType15.Bitt Then
                            If Direkte Then
                                LinjeRef(5) = BNum(Rs4.Fields("FKHon").Value)
                            Else
                                LinjeRef(5) = BNum(Rs4.Fields("FKHon1").Value)
                            End If
                        ElseIf Refusjon15 = OpusNRefType15.BittF And RefundOrtho15 = 100 Then
                            If Direkte Then
                                LinjeRef(5) = BNum(Rs4.Fields("FKHon").Value)
                            Else
                                LinjeRef(5) = BNum(Rs4.Fields("FKHon1").Value)
                            End If
                        ElseIf Refusjon15 = OpusNRefType15.BittF And RefundOrtho15 <> 100 Then
                            LinjeRef(5) = BNum(Rs4.Fields("FKHon2").Value)
                            If Direkte = True Then
                                If FriKortVed15 = True Then
                                    If BNum(LinjeRef(5)) < BNum(Rs4.Fields("RefHon").Value) Then
                                        If Rs4.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
                                            LinjeRef(6) = BNum(Rs4.Fields("FKHon").Value) 'dette vil bare være 1. takst
                                        Else
                                            LinjeRef(6) = BNum(Rs4.Fields("FKHon").Value)
                                        End If
                                    Else
                                        If Rs4.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
                                            LinjeRef(6) = BNum(Rs4.Fields("RefHon").Value) * BNum(LinjeRef(8)) / 2
                                        Else
                                            LinjeRef(6) = BNum(Rs4.Fields("RefHon").Value) * BNum(LinjeRef(8))
                                        End If
                                    End If
                                Else
                                    LinjeRef(6) = BNum(Rs4.Fields("FKHon").Value)
                                End If
                            Else
                                LinjeRef(6) = BNum(Rs4.Fields("FKHon1").Value)
                            End If

                        Else
                            ' The listed types take slot 5 from FKHon2. Slot 7 is recalculated for
                            ' every line after this Select.
                            Select Case Refusjon15
                                Case OpusNRefType15.PerioB, OpusNRefType15.PerioA, OpusNRefType15.SAMK, OpusNRefType15.Attrisjon, OpusNRefType15.Hypo, OpusNRefType15.Allergi, OpusNRefType15.TannskadeA, OpusNRefType15.RøntgenLege
                                    If Rs4.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
                                        LinjeRef(7) = BNum(Rs4.Fields("FKHon2").Value) - Decimal.Round(CDec(BNum(Rs4.Fields("FKHon2").Value)))
                                        LinjeRef(5) = BNum(Rs4.Fields("FKHon2").Value)
                                    Else
                                        LinjeRef(5) = BNum(Rs4.Fields("FKHon2").Value)
                                    End If
                                    ' Direct payment: Ref50 results are truncated with Int. With a
                                    ' free card, slot 6 is FKHon times the count when FKHon2 is
                                    ' below RefHon, and FKHon2 times the count otherwise. Without
                                    ' a free card, Ref50 uses half of RefHon times the count, so
                                    ' RefHon 333 with a count of 1 gives 166.5 and then 166.
                                    If Direkte = True Then
                                        If FriKortVed15 = True Then
                                            If BNum(LinjeRef(5)) < BNum(Rs4.Fields("RefHon").Value) Then
                                                If Rs4.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
                                                    LinjeRef(6) = Int(CDec(BNum(Rs4.Fields("FKHon").Value) * BNum(LinjeRef(8)))) 'dette vil bare være 1. takst
                                                Else
                                                    LinjeRef(6) = BNum(Rs4.Fields("FKHon").Value) * BNum(LinjeRef(8))
                                                End If
                                            Else
                                                If Rs4.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
                                                    LinjeRef(6) = Int(CDec(BNum(Rs4.Fields("FKHon2").Value) * BNum(LinjeRef(8))))
                                                Else
                                                    LinjeRef(6) = BNum(Rs4.Fields("FKHon2").Value) * BNum(LinjeRef(8))
                                                End If
                                            End If
                                        Else
                                            If BNum(LinjeRef(5)) < BNum(Rs4.Fields("RefHon").Value) Then
                                                If (Rs4.Fields("Refusjon").Value = OpusNRefusion.Ref50) Then
                                                    LinjeRef(6) = Int(CDec(BNum(Rs4.Fields("RefHon").Value) * BNum(LinjeRef(8)) / 2))
                                                Else
                                                    LinjeRef(6) = BNum(Rs4.Fields("FKHon").Value)
                                                End If
                                            Else
                                                If (Rs4.Fields("Refusjon").Value = OpusNRefusion.Ref50) Then
                                                    LinjeRef(6) = Int(CDec(BNum(Rs4.Fields("RefHon").Value) * BNum(LinjeRef(8)) / 2))
                                                Else
                                                    LinjeRef(6) = BNum(Rs4.Fields("RefHon").Value) * BNum(LinjeRef(8))
                                                End If
                                            End If
                                        End If
                                    Else
                                        If Rs4.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
                                            LinjeRef(6) = Int(CDec(BNum(Rs4.Fields("RefHon").Value) * BNum(LinjeRef(8)) / 2))
                                        Else
                                            If LinjeRef(5) < BNum(Rs4.Fields("RefHon").Value) Then
                                                LinjeRef(6) = BNum(Rs4.Fields("FKHon1").Value)
                                            Else
                                                LinjeRef(6) = BNum(Rs4.Fields("RefHon").Value) * BNum(LinjeRef(8))
                                            End If
                                        End If
                                    End If
                                ' TUFKjort also fills LinjeHonorar and LinjeRefusjon at position
                                ' idx. ReDim Preserve grows both arrays once idx passes 30, so
                                ' settlements with more lines do not overflow them. Slot 6 is
                                ' always 0 here.
                                Case OpusNRefType15.TUFKjort
                                    If idx > UBound(LinjeHonorar) Then
                                        ReDim Preserve LinjeHonorar(CInt(idx))
                                        ReDim Preserve LinjeRefusjon(CInt(idx))
                                    End If
                                    If Direkte Then
                                        LinjeHonorar(idx) = BNum(Rs4.Fields("FKHon").Value)
                                        LinjeRef(5) = BNum(Rs4.Fields("FKHon").Value)
                                    Else
                                        LinjeHonorar(idx) = BNum(Rs4.Fields("FKHon1").Value)
                                        LinjeRef(5) = BNum(Rs4.Fields("FKHon1").Value)
                                    End If
                                    LinjeRefusjon(idx) = 0
                                    LinjeRef(6) = 0
                                ' Slot 5 for all other types is FKHon2 rounded to whole kroner.
                                ' Decimal.Round uses banker's rounding, so 124.5 gives 124 and
                                ' 125.5 gives 126. Slot 6 is FKHon or FKHon1, depending on
                                ' Direkte.
                                Case Else
                                    LinjeRef(5) = Decimal.Round(CDec(BNum(Rs4.Fields("FKHon2").Value)))
                                    If Direkte Then
                                        LinjeRef(6) = BNum(Rs4.Fields("FKHon").Value)
                                    Else
                                        LinjeRef(6) = BNum(Rs4.Fields("FKHon1").Value)
                                    End If
                            End Select
                        End If

                        ' When both amounts are negative, slot 7 is their difference. When slot 5
                        ' is below slot 6, slot 6 is capped to slot 5 and slot 7 set to 0.
                        ' Otherwise slot 7 is slot 5 minus slot 6, and Ref50 lines round both
                        ' first: 250.60 and 125.30 give 251 − 125 = 126.
                        If BNum(LinjeRef(5)) < 0 And BNum(LinjeRef(6)) < 0 Then
                            LinjeRef(7) = BNum(LinjeRef(5)) - BNum(LinjeRef(6))
                        Else
                            If BNum(LinjeRef(5)) < BNum(LinjeRef(6)) Then
                                LinjeRef(6) = BNum(LinjeRef(5))
                                LinjeRef(7) = 0
                            Else
                                If Rs4.Fields("Refusjon").Value = OpusNRefusion.Ref50 Then
                                    LinjeRef(7) = Decimal.Round(CDec(BNum(LinjeRef(5)))) - Decimal.Round(CDec(BNum(LinjeRef(6))))
                                Else
                                    LinjeRef(7) = BNum(LinjeRef(5)) - BNum(LinjeRef(6))
                                End If
                            End If
                        End If


                        ' Tariffs 423 and 504 overwrite the amounts again. In every branch without
                        ' a free card, slot 5 is 0, slot 6 is 80% of FKHon2 and slot 7 is 20% (0
                        ' for PerioB). FKHon2 of 500 gives 400 and 100.
                        If LinjeRef(4) = "423" Or LinjeRef(4) = "504" Then
                            If IsRefTakst17(Refusjon15) Then '200,210,220,301-306
                                If IsFrikortRef15(Refusjon15, "") Then
                                    ' With a free card and direct payment, slot 5 becomes FKHon2
                                    ' and slot 7 its fractional part, so 125.40 gives 0.40. Slot 6
                                    ' keeps its earlier value. With a free card but no direct
                                    ' payment, the 80/20 split is used.
                                    If FriKortVed15 = True Then
                                        LinjeRef(5) = 0
                                        If Direkte Then
                                            If (Refusjon15 = OpusNRefType15.PerioB) Then
                                                LinjeRef(7) = 0
                                            Else
                                                LinjeRef(7) = BNum(Rs4.Fields("FKHon2").Value) - Decimal.Round(CDec(BNum(Rs4.Fields("FKHon2").Value)))
                                            End If
                                            LinjeRef(5) = BNum(Rs4.Fields("FKHon2").Value)
                                        Else
                                            LinjeRef(6) = BNum(Rs4.Fields("FKHon2").Value) / 100 * 80
                                            If (Refusjon15 = OpusNRefType15.PerioB) Then
                                                LinjeRef(7) = 0
                                            Else
                                                LinjeRef(7) = BNum(Rs4.Fields("FKHon2").Value) / 100 * 20
                                            End If
                                        End If
                                    Else
                                        LinjeRef(5) = 0
                                        LinjeRef(6) = BNum(Rs4.Fields("FKHon2").Value) / 100 * 80
                                        If (Refusjon15 = OpusNRefType15.PerioB) Then
                                            LinjeRef(7) = 0
                                        Else
                                            LinjeRef(7) = BNum(Rs4.Fields("FKHon2").Value) / 100 * 20
                                        End If
                                    End If
                                Else
                                    LinjeRef(5) = 0
                                    LinjeRef(6) = BNum(Rs4.Fields("FKHon2").Value) / 100 * 80
                                    If (Refusjon15 = OpusNRefType15.PerioB) Then
                                        LinjeRef(7) = 0
                                    Else
                                        LinjeRef(7) = BNum(Rs4.Fields("FKHon2").Value) / 100 * 20
                                    End If
                                End If
                            Else
                                ' For types outside IsRefTakst17, the free-card case sets slot 5
                                ' to FKHon2 and slot 7 to its fraction. A free-card type without a
                                ' free-card date sets slot 5 to FKHon and empties slots 6 and 7.
                                ' All other cases take slot 5 by payment route and set slots 6 and
                                ' 7 to 0.
                                If IsFrikortRef15(Refusjon15, "") Then
                                    If FriKortVed15 = True Then
                                        If (Refusjon15 = OpusNRefType15.PerioB) Then
                                            LinjeRef(7) = 0
                                        Else
                                            LinjeRef(7) = BNum(Rs4.Fields("FKHon2").Value) - Decimal.Round(CDec(BNum(Rs4.Fields("FKHon2").Value)))
                                        End If
                                        LinjeRef(5) = BNum(Rs4.Fields("FKHon2").Value)
                                    Else
                                        LinjeRef(5) = BNum(Rs4.Fields("FKHon").Value)
                                        LinjeRef(6) = ""
                                        LinjeRef(7) = ""
                                    End If
                                Else
                                    If Direkte = True Then
                                        If Refusjon15 = OpusNRefType15.TUF OrElse Refusjon15 = OpusNRefType15.TUFKjort Then
                                            LinjeRef(6) = 0
                                            LinjeRef(5) = BNum(Rs4.Fields("FKHon").Value)
                                        Else
                                            LinjeRef(5) = BNum(Rs4.Fields("FKHon").Value)
                                            LinjeRef(6) = 0
                                        End If
                                    Else
                                        If Refusjon15 = OpusNRefType15.TUF OrElse Refusjon15 = OpusNRefType15.TUFKjort Then
                                            LinjeRef(6) = 0
                                            LinjeRef(5) = BNum(Rs4.Fields("FKHon1").Value)
                                        Else
                                            LinjeRef(5) = BNum(Rs4.Fields("FKHon1").Value)
                                            LinjeRef(6) = 0
                                        End If
                                    End If
                                    LinjeRef(7) = 0
                                End If
                            End If
                        End If

                        ' These type rules run last, after the 423/504 override. For
                        ' Konsesjon200/210, the listed codes get slot 6 set to FKHon.
                        Select Case Refusjon15
                            Case OpusNRefType15.Konsesjon200, OpusNRefType15.Konsesjon210
                                Select Case LinjeRef(4)
                                    Case "201", "202", "203", "204", "210", "211", "212", "301", "302", "303", "304", "306"
                                        LinjeRef(6) = BNum(Rs4.Fields("FKHon").Value)
                                End Select
                            ' For periodontal types, code 423 is left as it is. For codes 705 to
                            ' 707, slot 7 is cleared only for PerioA, and for every other code
                            ' only for PerioB. So PerioA keeps a share on all codes except 705 to
                            ' 707 (and 423), and PerioB keeps one only on 705 to 707 and 423.
                            Case OpusNRefType15.PerioA, OpusNRefType15.PerioB
                                Select Case LinjeRef(4)
                                    Case "423"
                                    Case "705", "706", "707"
                                        If Refusjon15 = OpusNRefType15.PerioA Then
                                            LinjeRef(7) = 0
                                        End If
                                    Case Else
                                        If Refusjon15 <> OpusNRefType15.PerioA Then
                                            LinjeRef(7) = 0
                                        End If
                                End Select
                                ' Code 501 with Refusjon 10 records that value in slot 11, which
                                ' lets the tariff loop send the line even when slot 6 is 0. With a
                                ' free card, slot 5 is FKHon2; without one, slots 5 and 6 are both
                                ' 0.
                                If LinjeRef(4) = "501" And Rs4.Fields("Refusjon").Value = 10 Then
                                    If FriKortVed15 Then
                                        LinjeRef(5) = BNum(Rs4.Fields("FKHon2").Value)
                                        LinjeRef(7) = 0
                                        LinjeRef(11) = Rs4.Fields("Refusjon").Value
                                    Else
                                        LinjeRef(5) = 0
                                        LinjeRef(6) = 0
                                        LinjeRef(7) = 0
                                        LinjeRef(11) = Rs4.Fields("Refusjon").Value
                                    End If
                                End If
                            ' Under SAMK, codes 705 to 707 carry no share in slot 7.
                            Case OpusNRefType15.SAMK
                                Select Case LinjeRef(4)
                                    Case "705", "706", "707"
                                        LinjeRef(7) = 0
                                End Select
                        End Select

                        ' The running totals add up slots 6, 7 and 5 for each line.
                        TotXbrutto = TotXbrutto + BNum(LinjeRef(6))
                        TotEgnHon = TotEgnHon + BNum(LinjeRef(7))
                        TotAntXB09 = TotAntXB09 + BNum(LinjeRef(5))
                        ' TotalBeloep adds slot 5 for types outside IsRefTakst17. For IsRefTakst17
                        ' types it adds slot 5 with a free card, or for BittF at 100, and slot 6
                        ' otherwise. With a free card it also adds slot 7 except for BittF. A line
                        ' with slot 5 of 300 and slot 7 of 0.40 then adds 300.40.
                        If IsRefTakst17(Refusjon15) Then
                            If FriKortVed15 = True Then
                                TotalBeloep = TotalBeloep + BNum(LinjeRef(5))
                            ElseIf Refusjon15 = OpusNRefType15.BittF And RefundOrtho15 = 100 Then
                                TotalBeloep = TotalBeloep + BNum(LinjeRef(5))
                            ElseIf Refusjon15 = OpusNRefType15.BittF And RefundOrtho15 <> 100 Then
                                TotalBeloep = TotalBeloep + BNum(LinjeRef(6))
                            Else
                                TotalBeloep = TotalBeloep + BNum(LinjeRef(6))
                            End If
                        Else
                            TotalBeloep = TotalBeloep + BNum(LinjeRef(5))
                        End If
                        If FriKortVed15 = True Then
                            If Refusjon15 <> OpusNRefType15.BittF Then
                                TotalBeloep = TotalBeloep + BNum(LinjeRef(7))
                            End If
                        End If

                        LinjeListe.Add(LinjeRef)

                        idx = idx + 1
                        Rs4.MoveNext()
                    End While
                    LukkRecordset(Rs4)
                    Rs4 = Nothing
                    ' Restores the settlement's type, so the rules below are not affected by
                    ' TUFKjort overrides on single lines.
                    Refusjon15 = Refusjon15Oppgj

                    ' The share total is reset to 0 for types outside IsRefTakst17, for the
                    ' IsRefTakst17 types listed here, and for BittF. Only the remaining
                    ' IsRefTakst17 types keep the summed slot 7.
                    If Not IsRefTakst17(Refusjon15) Then
                        If Refusjon15 = OpusNRefType15.PerioB Then
                            TotEgnHon = Nothing ' Null
                        Else
                            TotEgnHon = Nothing 'Null
                        End If
                    Else
                        If Refusjon15 = OpusNRefType15.PerioB OrElse Refusjon15 = OpusNRefType15.Konsesjon200 OrElse Refusjon15 = OpusNRefType15.Konsesjon210 OrElse Refusjon15 = OpusNRefType15.Konsesjon220 OrElse Refusjon15 = OpusNRefType15.konsesjon300 OrElse Refusjon15 = OpusNRefType15.RøntgenLege Then
                            If Refusjon15 = OpusNRefType15.PerioB Then
                                TotEgnHon = Nothing ' Null
                            Else
                                TotEgnHon = Nothing 'Null
                            End If
                        End If
                    End If
                    If Refusjon15 = OpusNRefType15.BittF Then
                        TotEgnHon = Nothing ' Null
                    End If

                    ' In the free-card case the share text holds slot 6 total plus the remaining
                    ' share, and the share is then zeroed. The treatment target therefore gets 0
                    ' as its share.
                    If FriKortVed15 = True Then
                        TotalPasientAndelTekst = TotXbrutto + TotEgnHon
                        TotEgnHon = Nothing
                    Else
                        TotalPasientAndelTekst = TotXbrutto
                    End If
                    Dim rTannLegePersonNr As String = Nothing

                    PrintIt = 1
                    Detaljer = BesteforingNr


                    If Refusjon15 = OpusNRefType15.PerioB Then 'bare en takst peridol B
                        TotEgnHon = Nothing 'Null
                    End If

                    ' Adds the treatment target. It carries the form code, Sykdomslistepunkt and
                    ' HPR from the settlement, the sibling rate, the form texts, the share
                    ' TotEgnHon and the total TotalBeloep, both in NOK.
                    BehandlerKrav.AddBehandlingTarget(BehForm, "1", Trim(BStr(Rs3.Fields("Sykdomslistepunkt").Value)), Nothing, Nothing, Nothing, Nothing, Trim(BStr(Rs3.Fields("HPR").Value)), OrthoSats, OrthoSatsTekst, BehFormText, BehFormLangTekst, TotEgnHon, "NOK", TotalBeloep, "NOK")


                    '****************************************************************************************
                    '*****                                  DIAGNOSER                                     *****
                    '****************************************************************************************
                    If BStr(Rs3.Fields("PasICD10").Value) <> "" Then
                        ' A rejected diagnosis shows the settlement ID and, if a patient row
                        ' exists, the customer number and name. The claim then goes on without
                        ' that diagnosis.
                        Try
                            BehandlerKrav.AddDiagnose(BStr(Rs3.Fields("PasICD10").Value), "7110")
                        Catch ex As Exception
                            UserMessage.ShowError("Oppgjør " & Rs3.Fields("ID").Value & ", pas. " & If(rsX.EOF, "", rsX.Fields("CustomerNo").Value & " " & rsX.Fields("Displayedname").Value) & vbNewLine & "Feil i diagnose - vanligste feil er at kapittel er valgt som diagnose." & "Diagnose blir ikke skrevet til xml." & vbNewLine & ex.Message)
                            HasError = False
                        End Try
                    End If

                    '****************************************************************************************
                    '*****                               Utføringer                                       *****
                    '****************************************************************************************
                    For idx = 0 To LinjeListe.Count - 1
                        ' And binds tighter than Or, so a line is sent when slot 6 is non-zero, or
                        ' when it is code 501 with slot 11 equal to 10. The per-unit amount is
                        ' slot 5 with a free card and slot 6 without one, divided by the count:
                        ' 900 over a count of 3 sends 300 with count 3.
                        If BNum(CType(LinjeListe.Item(idx), String())(6)) <> 0 Or CStr(CType(LinjeListe.Item(idx), String())(4)) = "501" And BNum(CType(LinjeListe.Item(idx), String())(11)) = 10 Then
                            If CDbl(CType(LinjeListe.Item(idx), String())(8)) > 1 Then
                                If FriKortVed15 = True Then
                                    BehandlerKrav.AddTakst(CDbl(CType(LinjeListe.Item(idx), String())(5)) / CDbl(CType(LinjeListe.Item(idx), String())(8)), "NOK", CType(LinjeListe.Item(idx), String())(4), CInt(CType(LinjeListe.Item(idx), String())(8)))
                                Else
                                    BehandlerKrav.AddTakst(CDbl(CType(LinjeListe.Item(idx), String())(6)) / CDbl(CType(LinjeListe.Item(idx), String())(8)), "NOK", CType(LinjeListe.Item(idx), String())(4), CInt(CType(LinjeListe.Item(idx), String())(8)))
                                End If
                            Else
                                If FriKortVed15 = True Then
                                    BehandlerKrav.AddTakst(CDbl(CType(LinjeListe.Item(idx), String())(5)), "NOK", CType(LinjeListe.Item(idx), String())(4), CInt(CType(LinjeListe.Item(idx), String())(8)))
                                Else
                                    BehandlerKrav.AddTakst(CDbl(CType(LinjeListe.Item(idx), String())(6)), "NOK", CType(LinjeListe.Item(idx), String())(4), CInt(CType(LinjeListe.Item(idx), String())(8)))
                                End If
                            End If
                        Else
                            ' Lines that fail the test above are sent only when slot 5 is
                            ' non-zero, using slot 5 divided by the count.
                            If BNum(CType(LinjeListe.Item(idx), String())(5)) <> 0 Then
                                If CDbl(CType(LinjeListe.Item(idx), String())(8)) > 1 Then
                                    BehandlerKrav.AddTakst(CDbl(CType(LinjeListe.Item(idx), String())(5)) / CDbl(CType(LinjeListe.Item(idx), String())(8)), "NOK", CType(LinjeListe.Item(idx), String())(4), CInt(CType(LinjeListe.Item(idx), String())(8)))
                                Else
                                    BehandlerKrav.AddTakst(CDbl(CType(LinjeListe.Item(idx), String())(5)), "NOK", CType(LinjeListe.Item(idx), String())(4), CInt(CType(LinjeListe.Item(idx), String())(8)))
                                End If

                            End If
                        End If
                        Totalpasientandel = BNum(TotEgnHon)
                    Next

                    '****************************************************************************************
                    '*****                                  Tennertall                                    *****
                    '****************************************************************************************
                    If OrthoListe.Count = 0 Then
                        Select Case InsuranceSystem
                            Case OpusNInsuranceSystem.IS2020
                                TannListe = Region(0)
                                For idx = 0 To TannListe.Count - 1
                                    Teller = TannListe.Item(idx)
                                    If Teller(2) = "J" Then
                                        LinjeTan = New String() {Nothing, Nothing, Nothing, Nothing}
                                        LinjeTan(0) = 0
                                        LinjeTan(1) = Teller(0)
                                        LinjeTan(2) = Teller(1)
                                        LinjeTan(3) = Teller(2)
                                        OrthoListe.Add(LinjeTan)
                                    End If
                                Next
                        End Select
                    End If

                    ' Under IS2020, an entry with a positive number that is not marked "J" sends
                    ' number and surface joined, plus the third value. Any other entry sends its
                    ' first and second values separately. Other insurance systems send only
                    ' entries with a positive number.
                    For idx = 0 To OrthoListe.Count - 1
                        Select Case InsuranceSystem
                            Case OpusNInsuranceSystem.IS2020
                                Dim TannLinje As String() = CType(OrthoListe.Item(idx), String())
                                If CDbl(TannLinje(1)) > 0 And TannLinje(3) <> "J" Then
                                    BehandlerKrav.AddTann(TannLinje(1) & TannLinje(2), TannLinje(3))

                                Else
                                    BehandlerKrav.AddTann(TannLinje(1), TannLinje(2))
                                End If

                            Case Else
                                Dim TannLinje As String() = CType(OrthoListe.Item(idx), String())
                                If CDbl(TannLinje(1)) > 0 Then
                                    BehandlerKrav.AddTann(TannLinje(1) & TannLinje(2), TannLinje(3))

                                End If
                        End Select
                    Next

                    ' The pass ends with two StepOut calls, after one StepOut following the
                    ' patient target. The credit path uses a single StepOut after its bill target.
                    BehandlerKrav.StepOut()
                    BehandlerKrav.StepOut()
                End If

            End If

        Catch ex As Exception
            ' After any exception in the steps above, callers receive Nothing instead of the
            ' builder.
            BehandlerKrav = Nothing
        Finally
            ' All three recordsets are closed on every path, including the early credit return and
            ' the exception path.
            LukkRecordset(Rs4)
            LukkRecordset(Rs3)
            LukkRecordset(rsX)
        End Try

        Return BehandlerKrav
    End Function


End Class
End Namespace
