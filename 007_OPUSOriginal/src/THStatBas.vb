' THStatBas, the tooth-health statistics module of frmRptTHD and frmrpttHD.HentData.Competing, frmSnomedToothHealthStatus,
' frmTannlanradex, frm_KjeveOrt, Service.CheckToothHelathInfoByPatientID and 056 frmArchiveList.
' The registrations it reads are the ones frmTannlanradex's OKPB_Click writes to the Journal table (4000 finished,
' 41xx OI, 4150/4151 BI/SI in CodeY, 42xx/425x CPITN, 430x risk, 4310-4360 the risks, subscription risk and chewing ability in CodeY (CodeX), 4370/4380 below, 44xx oral, 45xx fluor,
' 46xx diet, 465x self-perceived oral health, 47xx/475x hygiene/tobacco, 48xx hygiene index, 485x TMDS, 4900 did not come,
' 5000/5001 declined), the examination 24000, the bookings and recalls, and the tooth codes of the record (10000 caries with
' its grade in CodeX, 10100/10200 permanent/primary tooth, 10300 missing, 28000 extraction, 28200 implant, 26500 bridge
' pontic, the fillings, crowns and 25100 fissure sealing, surfaces in Surface as 032's EArchiveFunctions reads them).
Public Module THStatBas

    ' Totals the report forms keep across patients (set, summed and read by the callers).
    Public ST, DT, MT, FT, DMFT, DS, MS, FS, DFS, DFT, DMFS, DMFSS, DMFST, DSa, FSa, BSI As Integer
    Public D0, D1, D2, D3, D4, D5, D6 As Integer
    Public DT0, DT1TIL2, DT3TIL4, DT5PLUSS, DT0MFT1PLUSS As Integer
    Public DMFT0, DMFT1TIL4, DMFT5TIL9, DMFT10TIL14, DMFT15PLUSS, DMFT1PLUSS As Integer
    Public FLATERFYLT, OBSFL, OBSFL0, OBSFL1PLUSS, OBSTENNER, OBSTENNER0, OBSTENNER1TIL4, OBSTENNER5TIL9, OBSTENNER10PLUSS As Integer
    Public D_APROX, D_APROX0, D_APROX1PLUSS, F_APROX, F_APROX0, F_APROX1PLUSS As Integer
    Public D_F_APROX, D_F_APROX0, D_F_APROX1PLUSS, D1_D2_APROX, D1_D2_APROX1PLUSS As Integer
    Public FissureSealedTeeth, FissureSealedSurfaces As Integer

    ''' <summary>The last patient's teeth by their deepest caries grade (CodeX 0-6 of code 10000).</summary>
    Public TeethWithCariesByCategory(6) As Short

    ' Patients by their count (teeth 0-32, approximal surfaces 0-64, surfaces 0-160): SjekkPasient adds each patient.
    Public DistST(32), DistDT(32), DistMT(32), DistFT(32), DistDFT(32), DistDMFT(32), DistDFST(32), DistDMFST(32) As Integer
    Public DistDSa(64), DistFSa(64), DistDFSa(64) As Integer
    Public DistSS(160), DistDS(160), DistMS(160), DistFS(160), DistDFS(160), DistDMFS(160), DistDMFSS(160) As Integer

    Private ReadOnly FillingCodes As Integer() = {oKodeAmalgam, oKodeKompositt, oKodeGlass, oKodeMidlFylling, oKodeGull, oKodePorselen}
    Private ReadOnly CrownCodes As Integer() = {26300, 26600}
    Private ReadOnly MissingCodes As Integer() = {oKodeManglende, oKodeEx, oKodeImplantat, oKodeBroledd}
    Private Const ToothCodeList As String = "10000, 10100, 10200, 10300, 28000, 28200, 26500, 29600, 29700, 29800, 29850, 26000, 26100, 26300, 26600, 25100"

    ''' <summary>A share that is 0 where the divisor is 0.</summary>
    Public Function NullDiv(ByVal Teller As Double, ByVal Nevner As Double) As Double
        If Nevner = 0 Then Return 0
        Return Teller / Nevner
    End Function

    ' ---- the patient's registrations ----

    ''' <summary>Declined: the latest of the declined (5001) and withdrawn (5000) rows up to the date is 5001.</summary>
    Public Function RegNeiTakk(ByVal ActorID As Integer, ByVal Dato As Date) As Boolean
        Dim row As DataRow = LatestRow(ActorID, Dato, 5000, oKodeNeitakk, "")
        Return row IsNot Nothing AndAlso CInt(row("Kode")) = oKodeNeitakk
    End Function

    ''' <summary>Did not come (4900) within the period. The flag is passed as False by every caller.</summary>
    Public Function SettIkkeMøtt(ByVal ActorID As Integer, ByVal FraDato As String, ByVal TilDato As String, Optional ByVal bFlag As Boolean = False, Optional ByVal sWhere As String = "") As Boolean
        Return LastInPeriod(ActorID, FraDato, TilDato, oKodeUteblittIPeriode, sWhere) IsNot Nothing
    End Function

    ''' <summary>Finished (4000) within the period; SisteDato gets the latest one's date.</summary>
    Public Function SettFerdig(ByVal ActorID As Integer, ByVal FraDato As String, ByVal TilDato As String, ByRef SisteDato As String, Optional ByVal sWhere As String = "") As Boolean
        Return DateInPeriod(ActorID, FraDato, TilDato, oKodeFerdig, SisteDato, sWhere)
    End Function

    ''' <summary>Examined (24000) within the period; SisteDato gets the latest examination's date.</summary>
    Public Function SettUs(ByVal ActorID As Integer, ByVal FraDato As String, ByVal TilDato As String, ByRef SisteDato As String, Optional ByVal sWhere As String = "") As Boolean
        Return DateInPeriod(ActorID, FraDato, TilDato, oKodeUs, SisteDato, sWhere)
    End Function

    ''' <summary>Registered again after the date: the patient's register history has an entry later than it.</summary>
    Public Function RegSenere(ByVal ActorID As Integer, ByVal Dato As Date) As Boolean
        Dim ds As DataSet = Query("SELECT TOP 1 RegDate FROM CustomerHistory WHERE Customer_ID = @PID AND RegDate >= @Dato", _
                                  Param("@PID", ActorID), Param("@Dato", Dato.Date.AddDays(1)))
        Return ds.Tables(0).Rows.Count > 0
    End Function

    ''' <summary>The patient's latest recall falls within the period.</summary>
    Public Function RegRecPeriode(ByVal ActorID As Integer, ByVal FraDato As Date, ByVal TilDato As Date, ByVal SisteRecall As Object) As Boolean
        If SisteRecall Is Nothing OrElse IsDBNull(SisteRecall) Then Return False
        Dim recall As Date = CDate(SisteRecall).Date
        Return recall >= FraDato.Date AndAlso recall <= TilDato.Date
    End Function

    ''' <summary>The patient's latest recall falls after the period.</summary>
    Public Function RegRecSenere(ByVal ActorID As Integer, ByVal TilDato As Date, ByVal SisteRecall As Object) As Boolean
        If SisteRecall Is Nothing OrElse IsDBNull(SisteRecall) Then Return False
        Return CDate(SisteRecall).Date > TilDato.Date
    End Function

    ''' <summary>The patient has a booking after the date (not deleted, not cancelled or missed: status 2-5).</summary>
    Public Function SettTimeavtale(ByVal ActorID As Integer, ByVal TilDato As Date) As Boolean
        Dim ds As DataSet = Query("SELECT TOP 1 Start FROM Booking WHERE Actor_ID = @PID AND Start >= @Dato AND DeletedDate IS NULL AND NOT Status IN (2, 3, 4, 5)", _
                                  Param("@PID", ActorID), Param("@Dato", TilDato.Date.AddDays(1)))
        Return ds.Tables(0).Rows.Count > 0
    End Function

    ' The latest value of each record field by the date, -1 where none is registered.
    Public Function SettOI(ByVal ActorID As Integer, ByVal Dato As Date, Optional ByVal sWhere As String = "") As Short
        Return KodeValue(ActorID, Dato, 4100, 4149, sWhere)
    End Function

    Public Function SettOral(ByVal ActorID As Integer, ByVal Dato As Date) As Short
        Return KodeValue(ActorID, Dato, 4400, 4499, "")
    End Function

    Public Function SettBI(ByVal ActorID As Integer, ByVal Dato As Date) As Short
        Return CodeYValue(ActorID, Dato, 4150)
    End Function

    Public Function SettSI(ByVal ActorID As Integer, ByVal Dato As Date) As Short
        Return CodeYValue(ActorID, Dato, 4151)
    End Function

    ''' <summary>BI plus SI, a missing one counting 0; -1 where neither is registered (as frmTannlanradex shows it).</summary>
    Public Function SettBSI(ByVal ActorID As Integer, ByVal Dato As Date) As Short
        Dim bi As Short = SettBI(ActorID, Dato)
        Dim si As Short = SettSI(ActorID, Dato)
        If bi = -1 AndAlso si = -1 Then Return -1
        Return CShort(Math.Max(CInt(bi), 0) + Math.Max(CInt(si), 0))
    End Function

    ''' <summary>CPITN: codes 4250-4299 where OpusLang is 1, else 4200-4249 (as frmTannlanradex writes them).</summary>
    Public Function SettCPITN(ByVal ActorID As Integer, ByVal Dato As Date, Optional ByVal sWhere As String = "") As Short
        If UpgradeSupport.OpusLang = 1 Then Return KodeValue(ActorID, Dato, 4250, 4299, sWhere)
        Return KodeValue(ActorID, Dato, 4200, 4249, sWhere)
    End Function

    Public Function SettRisiko(ByVal ActorID As Integer, ByVal Dato As Date) As Short
        Return KodeValue(ActorID, Dato, 4300, 4309, "")
    End Function

    ''' <summary>Chewing ability as stored (1-based).</summary>
    Public Function SettChewingAbility(ByVal ActorID As Integer, ByVal Dato As Date) As Short
        Return CodeYValue(ActorID, Dato, 4360)
    End Function

    Public Function SettFluor(ByVal ActorID As Integer, ByVal Dato As Date) As Short
        Return KodeValue(ActorID, Dato, 4500, 4599, "")
    End Function

    Public Function SettKosthold(ByVal ActorID As Integer, ByVal Dato As Date) As Short
        Return KodeValue(ActorID, Dato, 4600, 4649, "")
    End Function

    ''' <summary>Self-perceived oral health as stored (1-based, codes 4651-).</summary>
    Public Function SetSelfPerceivedOralHealth(ByVal ActorID As Integer, ByVal Dato As Date) As Short
        Return KodeValue(ActorID, Dato, 4650, 4699, "")
    End Function

    Public Function SettHygB(ByVal ActorID As Integer, ByVal Dato As Date) As Short
        Return KodeValue(ActorID, Dato, 4700, 4749, "")
    End Function

    Public Function SettTobakk(ByVal ActorID As Integer, ByVal Dato As Date, Optional ByVal sWhere As String = "") As Short
        Return KodeValue(ActorID, Dato, 4750, 4799, sWhere)
    End Function

    Public Function SettHygI(ByVal ActorID As Integer, ByVal Dato As Date) As Short
        Return KodeValue(ActorID, Dato, 4800, 4849, "")
    End Function

    Public Function SetTMDS(ByVal ActorID As Integer, ByVal Dato As Date) As Short
        Return KodeValue(ActorID, Dato, 4850, 4899, "")
    End Function

    ' ---- the Libretto examination and the Symfoni figures (frmRptTHD.HentData) ----

    ''' <summary>
    ''' A Libretto examination (24000 with a Libretto tariff) within the period, as the record fetcher's GetExaminationDate
    ''' finds it: SisteDato its date, LibrettoNr the examiner's national registry ID, SisteLib the examiner's personal number.
    ''' </summary>
    Public Function SettUsLibretto(ByVal ActorID As Integer, ByVal FraDato As String, ByVal TilDato As String, ByRef SisteDato As String, _
                                   ByRef LibrettoNr As String, ByRef SisteLib As String, Optional ByVal sWhere As String = "") As Boolean
        Dim exam As DataTable = OPUS.Global.OpusGlobal.Instance().DentalWebService.GetExaminationDate(ActorID, SqlDateValue(FraDato), SqlDateValue(TilDato), sWhere, True, UpgradeSupport.OpusLang = 1)
        If exam Is Nothing OrElse exam.Rows.Count = 0 Then Return False
        SisteDato = CStr(CDate(exam.Rows(0)("Dato")))
        LibrettoNr = DataKonv.IkkeNull(exam.Rows(0)("NationalRegistryId"))
        SisteLib = DataKonv.IkkeNull(exam.Rows(0)("EmployeeSSN"))
        Return True
    End Function

    ' The Symfoni getters get the day after the period as their cutoff (rows dated before it count), as the record
    ' fetcher's GetLastJournalCode/CodeY read; the built siblings above take the last day itself.

    ''' <summary>The patient wants treatment offered: CodeY 1 of the latest 4370 row. No file gives its code: 4370 is the
    ''' next free value after 4310-4360 (the risks, subscription risk, chewing ability), the record fields kept in CodeY.</summary>
    Public Function GetPatientWantsTreatment(ByVal ActorID As Integer, ByVal FoerDato As Date) As Boolean
        Return CodeYValue(ActorID, FoerDato.AddDays(-1), 4370) = 1
    End Function

    ''' <summary>The patient has a responsible dentist (Patient.RespEmployee_ID).</summary>
    Public Function GetPatientHasPermanentContact(ByVal ActorID As Integer) As Boolean
        Return OPUS.Global.OpusGlobal.Instance().DentalWebService.GetPatientPermanentContact(ActorID) > 0
    End Function

    ''' <summary>Chewing ability as stored (4360's CodeY, 1-based); empty where none is registered.</summary>
    Public Function GetChewingAbilityCode(ByVal ActorID As Integer, ByVal FoerDato As Date) As String
        Dim value As Short = CodeYValue(ActorID, FoerDato.AddDays(-1), 4360)
        Return If(value = -1, "", CStr(value))
    End Function

    ''' <summary>Dry mouth from the latest health declaration: "1" yes, "2" no.</summary>
    Public Function GetDryMouth(ByVal ActorID As Integer, ByVal FoerDato As Date) As String
        Return OPUS.Global.OpusGlobal.Instance().DentalWebService.GetDryMouthHD(ActorID, FoerDato)
    End Function

    Public Function GetToothCountUpperJaw(ByVal ActorID As Integer) As Integer
        Return OPUS.Global.OpusGlobal.Instance().DentalWebService.GetToothCountUpperJaw(ActorID)
    End Function

    Public Function GetToothCountLowerJaw(ByVal ActorID As Integer) As Integer
        Return OPUS.Global.OpusGlobal.Instance().DentalWebService.GetToothCountLowerJaw(ActorID)
    End Function

    Public Function GetImplantsUpperJaw(ByVal ActorID As Integer) As Boolean
        Return OPUS.Global.OpusGlobal.Instance().DentalWebService.GetImplantsUpperJawCount(ActorID) > 0
    End Function

    Public Function GetImplantsLowerJaw(ByVal ActorID As Integer) As Boolean
        Return OPUS.Global.OpusGlobal.Instance().DentalWebService.GetImplantsLowerJawCount(ActorID) > 0
    End Function

    Public Function GetProsthesisUpperJaw(ByVal ActorID As Integer) As Boolean
        Return OPUS.Global.OpusGlobal.Instance().DentalWebService.GetProsthesisUpperJawCount(ActorID) > 0
    End Function

    Public Function GetProsthesisLowerJaw(ByVal ActorID As Integer) As Boolean
        Return OPUS.Global.OpusGlobal.Instance().DentalWebService.GetProsthesisLowerJawCount(ActorID) > 0
    End Function

    ''' <summary>The hygiene index (48xx, SettHygI's field) as stored; empty where none is registered.</summary>
    Public Function GetOralHygieneCode(ByVal ActorID As Integer, ByVal FoerDato As Date) As String
        Dim value As Short = SettHygI(ActorID, FoerDato.AddDays(-1))
        Return If(value = -1, "", CStr(value))
    End Function

    ''' <summary>Caries: a caries row (10000) of grade 3 or more, the grade SjekkPasient counts as decayed.</summary>
    Public Function GetCaries(ByVal ActorID As Integer, ByVal FoerDato As Date) As Boolean
        Dim ds As DataSet = Query("SELECT TOP 1 CodeX FROM Journal WHERE PID = @PID AND Kode = 10000 AND Dato < @Dato ORDER BY CodeX DESC", _
                                  Param("@PID", ActorID), Param("@Dato", FoerDato.Date))
        Return ds.Tables(0).Rows.Count > 0 AndAlso Not IsDBNull(ds.Tables(0).Rows(0)("CodeX")) AndAlso CInt(ds.Tables(0).Rows(0)("CodeX")) >= 3
    End Function

    ''' <summary>Mucous membranes: the oral field (44xx, SettOral's) holds a finding (a value above its first).</summary>
    Public Function GetMucousMembrane(ByVal ActorID As Integer, ByVal FoerDato As Date) As Boolean
        Return SettOral(ActorID, FoerDato.AddDays(-1)) > 0
    End Function

    ''' <summary>Periodontal: the CPITN field (SettCPITN's) holds a finding (a value above its first).</summary>
    Public Function GetPeriodontal(ByVal ActorID As Integer, ByVal FoerDato As Date) As Boolean
        Return SettCPITN(ActorID, FoerDato.AddDays(-1)) > 0
    End Function

    ''' <summary>Code of the CPI index of the six sextants. No file gives it: 4380 is the next free value of the record fields
    ''' kept in CodeY and CodeX (4310 ... 4360, 4370 above).</summary>
    Public Const CPIindexKode As Short = 4380

    ''' <summary>The CPI index of the six sextants as frmTannlanradex.SettData unpacks it, one decimal digit each (18-14 the
    ''' highest, then 13-23, 24-28, 48-44, 43-33, 34-38); 0 where none is registered. Stored as the caries and periodontitis
    ''' risks are (4310/4320), one row with two values: the upper jaw's three digits in CodeX, the lower jaw's in CodeY.</summary>
    Public Function SetCPIindex(ByVal ActorID As Integer, ByVal Dato As Date) As Integer
        Return CPIindexOf(LatestRow(ActorID, Dato, CPIindexKode, CPIindexKode, ""))
    End Function

    ''' <summary>The index a stored CPI row holds (0 for none).</summary>
    Public Function CPIindexOf(ByVal row As DataRow) As Integer
        If row Is Nothing OrElse IsDBNull(row("CodeX")) OrElse IsDBNull(row("CodeY")) Then Return 0
        Return CInt(row("CodeX")) * 1000 + CInt(row("CodeY"))
    End Function

    ' ---- the tooth counts ----

    ''' <summary>
    ''' Counts one patient's teeth and surfaces from the record's tooth rows dated up to TilDato (planned rows left out),
    ''' each tooth in the state its latest rows give: missing (10300, 28000, 28200 implant, 26500 pontic), decayed (caries
    ''' of grade 3 or more, CodeX of 10000, on a surface not filled since), filled (a filling or crown), else sound.
    ''' Permanent teeth (11-48) give ST/DT/MT/FT and the surfaces (4 on teeth 1-3, 5 on the others); primary teeth (51-85,
    ''' or a place whose latest 10100/10200 says primary) give DECT (decayed or filled) and DECFL (their surfaces).
    ''' Below the age GrenseMT (mixed dentition; 0 for none) a gap is no missing tooth. Approximal surfaces are the mesial and
    ''' distal ones; D0-D6 count surfaces by caries grade, TeethWithCariesByCategory (anew each call) teeth by their deepest grade.
    ''' Fissure sealings (25100) count within FraDato-TilDato (Fissur67T: those on teeth 6 and 7). rsJournal: the rows to
    ''' count (Tann, Kode, CodeX, Surface, Dato, Status); Nothing reads them for the patient (sWhere added to that query).
    ''' No code of the record tells erosion: ErosjonPermT stays as it is. Each patient is added to the Dist* tables.
    ''' </summary>
    Public Sub SjekkPasient(ByVal PID As Integer, ByVal FraDato As Date, ByVal TilDato As Date, ByVal FDato As Object, _
                            ByRef ParST As Integer, ByRef ParDT As Integer, ByRef ParMT As Integer, ByRef ParFT As Integer, _
                            ByRef ParAPROX As Integer, ByRef ParAPROXD1D2 As Integer, ByRef ParDECFL As Integer, ByRef ParDECT As Integer, _
                            ByRef ParD0 As Integer, ByRef ParD1 As Integer, ByRef ParD2 As Integer, ByRef ParD3 As Integer, _
                            ByRef ParD4 As Integer, ByRef ParD5 As Integer, ByRef ParD6 As Integer, ByRef ParIMPLANTATER As Integer, _
                            ByRef ParSS As Integer, ByRef ParDS As Integer, ByRef ParMS As Integer, ByRef ParFS As Integer, _
                            ByRef ParD_APROX As Integer, ByRef ParF_APROX As Integer, ByRef GrenseMT As Integer, _
                            Optional ByRef ParFissur67T As Integer = 0, Optional ByRef ParErosjonPermT As Integer = 0, _
                            Optional ByVal sWhere As String = "", Optional ByVal rsJournal As Object = Nothing, Optional ByVal bRapport As Boolean = False, _
                            Optional ByRef ParFissureTeeth As Integer = 0, Optional ByRef ParFissureSurfaces As Integer = 0)

        Dim rows As DataTable = TryCast(rsJournal, DataTable)
        If rows Is Nothing Then
            rows = Query("SELECT ID, Tann, Kode, CodeX, Surface, Dato, Status FROM Journal WHERE PID = @PID AND Tann IS NOT NULL AND Kode IN (" & _
                         ToothCodeList & ") AND Dato < @Til " & sWhere & " ORDER BY Dato, ID", _
                         Param("@PID", PID), Param("@Til", TilDato.Date.AddDays(1))).Tables(0)
        End If

        ReDim TeethWithCariesByCategory(6)
        Dim grades(6) As Integer
        Dim st, dt, mt, ft, ss, dsf, msf, fsf, dsa, fsa, aprox, aproxD1D2, implants, dect, decfl As Integer
        Dim fissureTeeth As New HashSet(Of Integer)
        Dim fissureSurfaces, fissure67 As Integer
        Dim teeth As New Dictionary(Of Integer, ToothState)
        Dim primaryPlace As New Dictionary(Of Integer, Boolean)

        Dim ordered As List(Of DataRow) = rows.Rows.Cast(Of DataRow)().Where(Function(r) Not IsDBNull(r("Dato")) AndAlso Not IsDBNull(r("Tann"))) _
            .OrderBy(Function(r) CDate(r("Dato"))).ToList()
        For Each row As DataRow In ordered
            Dim dato As Date = CDate(row("Dato"))
            If dato >= TilDato.Date.AddDays(1) Then Continue For
            If rows.Columns.Contains("Status") AndAlso CStr(If(IsDBNull(row("Status")), "", row("Status"))).Trim().ToUpper() = "P" Then Continue For
            Dim tann As Integer = CInt(row("Tann"))
            Dim kode As Integer = CInt(row("Kode"))
            Dim grade As Integer = If(IsDBNull(row("CodeX")), 0, Math.Min(Math.Max(CInt(row("CodeX")), 0), 6))
            Dim surface As Integer = If(rows.Columns.Contains("Surface") AndAlso Not IsDBNull(row("Surface")), CInt(row("Surface")), 0)
            Dim place As Integer = If(tann >= 51, tann - 40, tann)
            If place \ 10 < 1 OrElse place \ 10 > 4 OrElse place Mod 10 < 1 OrElse place Mod 10 > 8 Then Continue For
            If kode = oKodePermanenttann Then primaryPlace(place) = False
            If kode = oKodeMelketann Then primaryPlace(place) = True
            Dim isPrimary As Boolean = tann >= 51 OrElse (primaryPlace.ContainsKey(place) AndAlso primaryPlace(place))
            Dim key As Integer = If(isPrimary, place + 40, place)
            If Not teeth.ContainsKey(key) Then teeth(key) = New ToothState()
            Dim tooth As ToothState = teeth(key)
            Dim faces As List(Of Char) = SurfaceLetters(surface)

            If kode = oKodeFissur Then
                If dato >= FraDato.Date Then
                    fissureTeeth.Add(key)
                    fissureSurfaces += Math.Max(faces.Count, 1)
                End If
                tooth.Present = True
            ElseIf kode = oKodeKaries Then
                tooth.Present = True : tooth.Missing = False
                If faces.Count = 0 Then tooth.ToothGrade = Math.Max(tooth.ToothGrade, grade)
                For Each f As Char In faces
                    tooth.Decayed(f) = If(tooth.Decayed.ContainsKey(f), Math.Max(tooth.Decayed(f), grade), grade)
                    tooth.Filled.Remove(f)
                Next
            ElseIf Array.IndexOf(FillingCodes, kode) >= 0 OrElse Array.IndexOf(CrownCodes, kode) >= 0 Then
                tooth.Present = True : tooth.Missing = False
                If Array.IndexOf(CrownCodes, kode) >= 0 OrElse faces.Count = 0 Then
                    faces = New List(Of Char)(If(place Mod 10 <= 3, "BDLM", "BDOLM").ToCharArray())
                    tooth.ToothGrade = -1
                End If
                For Each f As Char In faces
                    tooth.Filled.Add(f)
                    tooth.Decayed.Remove(f)
                Next
            ElseIf Array.IndexOf(MissingCodes, kode) >= 0 Then
                teeth(key) = New ToothState() With {.Missing = True, .Implant = (kode = oKodeImplantat)}
            ElseIf kode = oKodePermanenttann OrElse kode = oKodeMelketann Then
                tooth.Present = True
            End If
        Next

        Dim age As Integer = -1
        If FDato IsNot Nothing AndAlso Not IsDBNull(FDato) AndAlso IsDate(FDato) Then
            Dim birth As Date = CDate(FDato)
            age = TilDato.Year - birth.Year
            If TilDato.Date < birth.Date.AddYears(age) Then age -= 1
        End If
        Dim countGaps As Boolean = GrenseMT <= 0 OrElse age < 0 OrElse age >= GrenseMT

        For Each pair As KeyValuePair(Of Integer, ToothState) In teeth
            Dim tooth As ToothState = pair.Value
            Dim position As Integer = pair.Key Mod 10
            Dim faceCount As Integer = If(position <= 3, 4, 5)
            Dim toothDS As Integer = tooth.Decayed.Values.Where(Function(g) g >= 3).Count()
            Dim deepest As Integer = If(tooth.Decayed.Count > 0, Math.Max(tooth.Decayed.Values.Max(), tooth.ToothGrade), tooth.ToothGrade)
            Dim decayed As Boolean = deepest >= 3
            Dim filled As Boolean = tooth.Filled.Count > 0
            If pair.Key >= 51 Then
                If tooth.Missing Then Continue For
                If decayed OrElse filled Then dect += 1
                decfl += toothDS + tooth.Filled.Count
                Continue For
            End If
            If tooth.Missing Then
                If tooth.Implant Then implants += 1
                If countGaps Then
                    mt += 1
                    msf += faceCount
                End If
                Continue For
            End If
            For Each face As KeyValuePair(Of Char, Integer) In tooth.Decayed
                grades(face.Value) += 1
                If face.Value >= 3 Then dsf += 1
                If face.Key = "M"c OrElse face.Key = "D"c Then
                    If face.Value >= 1 Then aprox += 1
                    If face.Value = 1 OrElse face.Value = 2 Then aproxD1D2 += 1
                    If face.Value >= 3 Then dsa += 1
                End If
            Next
            If deepest >= 0 Then TeethWithCariesByCategory(deepest) = CShort(TeethWithCariesByCategory(deepest) + 1)
            fsf += tooth.Filled.Count
            fsa += tooth.Filled.Where(Function(f) f = "M"c OrElse f = "D"c).Count()
            ss += Math.Max(faceCount - toothDS - tooth.Filled.Count, 0)
            If decayed Then
                dt += 1
            ElseIf filled Then
                ft += 1
            Else
                st += 1
            End If
        Next
        For Each key As Integer In fissureTeeth
            If key < 51 AndAlso (key Mod 10 = 6 OrElse key Mod 10 = 7) Then fissure67 += 1
        Next

        ParST = st : ParDT = dt : ParMT = mt : ParFT = ft
        ParAPROX = aprox : ParAPROXD1D2 = aproxD1D2 : ParDECFL = decfl : ParDECT = dect
        ParD0 = grades(0) : ParD1 = grades(1) : ParD2 = grades(2) : ParD3 = grades(3) : ParD4 = grades(4) : ParD5 = grades(5) : ParD6 = grades(6)
        ParIMPLANTATER = implants : ParSS = ss : ParDS = dsf : ParMS = msf : ParFS = fsf
        ParD_APROX = dsa : ParF_APROX = fsa : ParFissur67T = fissure67
        ParFissureTeeth = fissureTeeth.Count : ParFissureSurfaces = fissureSurfaces

        AddDist(DistST, st) : AddDist(DistDT, dt) : AddDist(DistMT, mt) : AddDist(DistFT, ft)
        AddDist(DistDFT, dt + ft) : AddDist(DistDMFT, dt + mt + ft) : AddDist(DistDFST, dt + ft + st) : AddDist(DistDMFST, dt + mt + ft + st)
        AddDist(DistDSa, dsa) : AddDist(DistFSa, fsa) : AddDist(DistDFSa, dsa + fsa)
        AddDist(DistSS, ss) : AddDist(DistDS, dsf) : AddDist(DistMS, msf) : AddDist(DistFS, fsf)
        AddDist(DistDFS, dsf + fsf) : AddDist(DistDMFS, dsf + msf + fsf) : AddDist(DistDMFSS, dsf + msf + fsf + ss)
    End Sub

    Private Class ToothState
        Public Present, Missing, Implant As Boolean
        ''' <summary>Caries grade of a row without surfaces; -1 none.</summary>
        Public ToothGrade As Integer = -1
        Public ReadOnly Decayed As New Dictionary(Of Char, Integer)
        Public ReadOnly Filled As New HashSet(Of Char)
    End Class

    Private Sub AddDist(ByVal dist As Integer(), ByVal value As Integer)
        dist(Math.Min(Math.Max(value, 0), dist.Length - 1)) += 1
    End Sub

    ''' <summary>The crown surfaces a Surface value holds, as 032's EArchiveFunctions.GetToothSurfaces reads them
    ''' (B 1/2, D 4, O 8/16, M 32, L 64/128/256/512; root bits from 1024 left out).</summary>
    Private Function SurfaceLetters(ByVal surface As Integer) As List(Of Char)
        Dim faces As New List(Of Char)
        If (surface And 3) <> 0 Then faces.Add("B"c)
        If (surface And 4) <> 0 Then faces.Add("D"c)
        If (surface And 24) <> 0 Then faces.Add("O"c)
        If (surface And 960) <> 0 Then faces.Add("L"c)
        If (surface And 32) <> 0 Then faces.Add("M"c)
        Return faces
    End Function

    ' ---- queries ----

    Private Function Param(ByVal name As String, ByVal value As Object) As SqlClient.SqlParameter
        Return New SqlClient.SqlParameter(name, value)
    End Function

    Private Function Query(ByVal sql As String, ByVal ParamArray parameters As SqlClient.SqlParameter()) As DataSet
        Return OPUS.BusinessLogic.DA.DatabaseFactory.ExecuteDataSet(sql, Nothing, parameters, Nothing, 30, CommandType.Text)
    End Function

    ''' <summary>The latest row with a code in the range dated before the day after Dato (as frmTannlanradex.SetCaries reads).</summary>
    Private Function LatestRow(ByVal ActorID As Integer, ByVal Dato As Date, ByVal kodeFra As Integer, ByVal kodeTil As Integer, ByVal sWhere As String) As DataRow
        Dim ds As DataSet = Query("SELECT TOP 1 Kode, CodeX, CodeY, Dato FROM Journal WHERE PID = @PID AND Kode BETWEEN @KodeFra AND @KodeTil AND Dato < @Dato " & _
                                  sWhere & " ORDER BY Dato DESC, ID DESC", _
                                  Param("@PID", ActorID), Param("@KodeFra", kodeFra), Param("@KodeTil", kodeTil), Param("@Dato", Dato.Date.AddDays(1)))
        If ds.Tables(0).Rows.Count = 0 Then Return Nothing
        Return ds.Tables(0).Rows(0)
    End Function

    Private Function KodeValue(ByVal ActorID As Integer, ByVal Dato As Date, ByVal kodeFra As Integer, ByVal kodeTil As Integer, ByVal sWhere As String) As Short
        Dim row As DataRow = LatestRow(ActorID, Dato, kodeFra, kodeTil, sWhere)
        If row Is Nothing Then Return -1
        Return CShort(CInt(row("Kode")) - kodeFra)
    End Function

    Private Function CodeYValue(ByVal ActorID As Integer, ByVal Dato As Date, ByVal kode As Integer) As Short
        Dim row As DataRow = LatestRow(ActorID, Dato, kode, kode, "")
        If row Is Nothing OrElse IsDBNull(row("CodeY")) Then Return -1
        Return CShort(row("CodeY"))
    End Function

    Private Function LastInPeriod(ByVal ActorID As Integer, ByVal FraDato As String, ByVal TilDato As String, ByVal kode As Integer, ByVal sWhere As String) As DataRow
        Dim ds As DataSet = Query("SELECT TOP 1 Dato FROM Journal WHERE PID = @PID AND Kode = @Kode AND Dato >= @Fra AND Dato <= @Til " & _
                                  sWhere & " ORDER BY Dato DESC", _
                                  Param("@PID", ActorID), Param("@Kode", kode), Param("@Fra", SqlDateValue(FraDato)), Param("@Til", SqlDateValue(TilDato)))
        If ds.Tables(0).Rows.Count = 0 Then Return Nothing
        Return ds.Tables(0).Rows(0)
    End Function

    Private Function DateInPeriod(ByVal ActorID As Integer, ByVal FraDato As String, ByVal TilDato As String, ByVal kode As Integer, ByRef SisteDato As String, ByVal sWhere As String) As Boolean
        Dim row As DataRow = LastInPeriod(ActorID, FraDato, TilDato, kode, sWhere)
        If row Is Nothing Then Return False
        SisteDato = CStr(CDate(row("Dato")))
        Return True
    End Function

    ''' <summary>A date the callers hand as DataKonv.sqlDato text ('MM-dd-yyyy[ time]', quoted) or as plain date text.</summary>
    Friend Function SqlDateValue(ByVal text As String) As Date
        Dim plain As String = text.Trim().Trim("'"c).Trim()
        Dim result As Date
        If Date.TryParseExact(plain, New String() {"MM-dd-yyyy", "MM-dd-yyyy HH:mm:ss", "MM-dd-yyyy HH:mm", "MM-dd-yyyy H:mm:ss"}, _
                              Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.None, result) Then Return result
        Return CDate(plain)
    End Function

End Module
