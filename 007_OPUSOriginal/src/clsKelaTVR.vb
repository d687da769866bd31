' Holds one rptFiKela record in fields exposed as properties, writes it with SaveKela, loads it
' with OpenKela and prints its forms through PrintKela. SaveKela builds a single INSERT whose
' columns depend on TypeOfForm, then stores the new identity in KelaID. OpenKela reads the row
' back, joined to Journal to fill RID and BID. Every print query is keyed by KelaID, so KelaID
' must be set by a save, an open or the property before printing. PrintKela runs two passes: one
' prints rows without an Sv3 link on an SV-126 or SV-3 SHS report chosen by the employee type, and
' the other resolves linked rows to Sv3 form ids through the dental web service and prints each
' form. GetSpecialistArea turns a bit-flag specialist value into a localized label for the
' signature block.
Imports Microsoft.VisualBasic.Compatibility

Partial Friend Class clsKelaTVR

    ''' <summary>
    ''' A value of 1 makes SaveKela write only PatTreatmentType and SpecimenSentTo. Any other value
    ''' writes the full set of examination columns.
    ''' </summary>
    Dim intTypeOfForm As Short
    Dim intPatTreatmentType As Short
    Dim intUSAbout As Short
    Dim intDivergent As Short
    Dim strOtherInformation As String
    Dim strUSExecutedWhere As String
    ''' <summary>
    ''' Nullable, so "no interval" can be told apart from 0. SaveKela writes it as SQL NULL,
    ''' OpenKela restores DBNull as Nothing, and the SV-126 print ticks a box only for 12 or 24.
    ''' </summary>
    Dim _examinationInterval As Short?
    Dim strSampleForAnalyse As String
    ''' <summary>
    ''' 0 means no signer was chosen. Both print branches then replace it with the first printed
    ''' row's BID, and the change stays in the field after printing.
    ''' </summary>
    Dim lngSignature_ID As Integer
    Dim lngRID As Integer
    Dim lngBID As Integer

    ''' <summary>
    ''' Selects "sv" rather than "fi" resource strings, and the Swedish rather than Finnish fixed
    ''' texts, in the printouts.
    ''' </summary>
    Dim bPrintInSwedish As Boolean
    Dim bPrintReport As Boolean

    ''' <summary>
    ''' Primary key of the rptFiKela row. It is set by SaveKela, OpenKela or the KelaID property,
    ''' and every print query filters on it.
    ''' </summary>
    Dim lngKelaID As Integer

    Public Property BID() As Integer
        Get
            BID = lngBID
        End Get
        Set(ByVal value As Integer)
            lngBID = value
        End Set
    End Property

    Public Property RID() As Integer
        Get
            RID = lngRID
        End Get
        Set(ByVal value As Integer)
            lngRID = value
        End Set
    End Property

    Public Property Signature_ID() As Integer
        Get
            Signature_ID = lngSignature_ID
        End Get
        Set(ByVal Value As Integer)
            lngSignature_ID = Value
        End Set
    End Property

    Public Property OtherInformation() As String
        Get
            OtherInformation = strOtherInformation
        End Get
        Set(ByVal Value As String)
            strOtherInformation = Value
        End Set
    End Property

    Public Property USExecutedWhere() As String
        Get
            USExecutedWhere = strUSExecutedWhere
        End Get
        Set(ByVal Value As String)
            strUSExecutedWhere = Value
        End Set
    End Property

    ''' <summary>
    ''' Nothing here is saved as NULL. A value is saved as its decimal text, for example 24 becomes
    ''' "24".
    ''' </summary>
    Public Property ExaminationInterval As Short?
        Get
            ExaminationInterval = _examinationInterval
        End Get
        Set(ByVal Value As Short?)
            _examinationInterval = Value
        End Set
    End Property

    Public Property USAbout() As Short
        Get
            USAbout = intUSAbout
        End Get
        Set(ByVal Value As Short)
            intUSAbout = Value
        End Set
    End Property

    ''' <summary>
    ''' Read by SaveKela to choose between the short insert (value 1) and the full insert (anything
    ''' else).
    ''' </summary>
    Public Property TypeOfForm() As Short
        Get
            TypeOfForm = intTypeOfForm
        End Get
        Set(ByVal Value As Short)
            intTypeOfForm = Value
        End Set
    End Property

    Public Property Divergent() As Short
        Get
            Divergent = intDivergent
        End Get
        Set(ByVal Value As Short)
            intDivergent = Value
        End Set
    End Property


    Public Property PatTreatmentType() As Short
        Get
            PatTreatmentType = intPatTreatmentType
        End Get
        Set(ByVal Value As Short)
            intPatTreatmentType = Value
        End Set
    End Property

    Public Property SampleForAnalyse() As String
        Get
            SampleForAnalyse = strSampleForAnalyse
        End Get
        Set(ByVal Value As String)
            strSampleForAnalyse = Value
        End Set
    End Property

    Public Property PrintInSwedish() As Boolean
        Get
            PrintInSwedish = bPrintInSwedish
        End Get

        Set(ByVal value As Boolean)
            bPrintInSwedish = value
        End Set
    End Property

    Public Property PrintReport() As Boolean
        Get
            PrintReport = bPrintReport
        End Get
        Set(ByVal value As Boolean)
            bPrintReport = value
        End Set
    End Property

    ''' <summary>
    ''' Assign this before calling PrintKela when the record was neither saved nor opened through
    ''' this instance.
    ''' </summary>
    Public Property KelaID() As Integer
        Get
            KelaID = lngKelaID
        End Get
        Set(ByVal Value As Integer)
            lngKelaID = Value
        End Set
    End Property

    Public Function SaveKela(ByRef tmpADOCon As ADODB.Connection) As Integer
        On Error GoTo ErrorHandler

        Dim tmpSQL As String
        If TypeOfForm = 1 Then ' Tutkimuslaite

            ' Single quotes are doubled so that the sample text stays inside the SQL literal. No
            ' other column is written for this form type.
            tmpSQL = "Insert into rptFiKela (PatTreatmentType,SpecimenSentTo) values(" & intPatTreatmentType & ",'" & Replace(strSampleForAnalyse, "'", "''") & "')"
        Else
            tmpSQL = "Insert into rptFiKela (Signature_ID, PatTreatmentType,Divergent, USAbout, ExaminationInterval, USExecutedWhere, OtherInformation) "
            ' The numeric fields are concatenated as plain integers. The column order in the
            ' VALUES list must match the column list on the previous line.
            tmpSQL = tmpSQL & " values(" & lngSignature_ID & ", " & intPatTreatmentType & ", " & intDivergent & ", " & intUSAbout & ", "
            ' An unset interval is written as the NULL keyword rather than 0, so OpenKela can
            ' restore it as Nothing.
            If _examinationInterval IsNot Nothing Then tmpSQL = tmpSQL & _examinationInterval.ToString() Else tmpSQL = tmpSQL & "NULL"
            ' Empty text is stored as an empty string literal, not as NULL.
            If strUSExecutedWhere = "" Then
                tmpSQL = tmpSQL & ", '" & "'"
            Else
                tmpSQL = tmpSQL & ", '" & Replace(strUSExecutedWhere, "'", "''") & "'"
            End If

            If strOtherInformation = "" Then
                tmpSQL = tmpSQL & ", '" & "')"
            ElseIf strOtherInformation.Length > 50 Then
                tmpSQL = tmpSQL & ", '" & Replace(strOtherInformation.Remove(50), "'", "''") & "')"
            Else
                tmpSQL = tmpSQL & ", '" & Replace(strOtherInformation, "'", "''") & "')"
            End If

        End If

        ' UPGRADE_WARNING: Couldn't resolve default property of object tmpADOCon.Execute. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
        tmpADOCon.Execute(tmpSQL)
        ' The identity value is converted with DataKonv.IkkeNullTall before being returned.
        SaveKela = DataKonv.IkkeNullTall(sqlGet("Select @@Identity", False, tmpADOCon))
        ' Keeping KelaID in step means a following PrintKela prints the row that was just
        ' inserted.
        lngKelaID = SaveKela
        Exit Function

ErrorHandler:
        ' Errors are reported rather than raised, so the caller learns of a failure only through
        ' the return value.
        UserMessage.ShowError(CStr(Err.Number) & " " & Err.Description & " clsKelaTVR: SaveKela")
    End Function

    ''' <summary>
    ''' KelaID is set before the query, so it holds the requested id even when no row is found. The
    ''' query runs on the shared AdoCon, not on a connection passed in.
    ''' </summary>
    Public Sub OpenKela(ByVal lngKela_ID As Integer)
        On Error GoTo ErrorHandler
        Dim tmpRs As ADODB.Recordset

        lngKelaID = lngKela_ID

        tmpRs = New ADODB.Recordset
        ' The WHERE clause tests Journal.Kode, so a rptFiKela row with no Journal entry of that
        ' code yields no rows. In that case every other field keeps its previous value.
        tmpRs.Open("SELECT rptFIKela.*, Journal.RID, Journal.BID FROM rptFiKela LEFT JOIN Journal ON rptFiKela.rptFiKelaID = Journal.TVRID WHERE Journal.Kode = 32000 AND rptFiKela.rptFiKelaID  = " & lngKelaID, AdoCon)

        ' Only the first row is read, even if several Journal entries match the id.
        If Not tmpRs.EOF Then
            lngRID = DataKonv.IkkeNullTall(tmpRs.Fields("RID").Value)
            lngBID = DataKonv.IkkeNullTall(tmpRs.Fields("BID").Value)
            lngSignature_ID = DataKonv.IkkeNullTall(tmpRs.Fields("Signature_ID").Value)
            intPatTreatmentType = DataKonv.IkkeNullTall(tmpRs.Fields("PatTreatmentType").Value)
            strSampleForAnalyse = DataKonv.IkkeNull(tmpRs.Fields("SpecimenSentTo").Value)
            intDivergent = DataKonv.IkkeNullTall(tmpRs.Fields("Divergent").Value)
            intUSAbout = DataKonv.IkkeNullTall(tmpRs.Fields("USAbout").Value)
            strUSExecutedWhere = DataKonv.IkkeNull(tmpRs.Fields("USExecutedWhere").Value)
            strOtherInformation = DataKonv.IkkeNull(tmpRs.Fields("OtherInformation").Value)
            ' IIf evaluates both branches. DBNull becomes Nothing, and any other value is
            ' converted into the Short? field.
            _examinationInterval = IIf(tmpRs.Fields("ExaminationInterval").Value.Equals(DBNull.Value), Nothing, tmpRs.Fields("ExaminationInterval").Value)
        End If

        tmpRs.Close()
        tmpRs = Nothing

        Exit Sub

ErrorHandler:
        UserMessage.ShowError(CStr(Err.Number) & " " & Err.Description & " clsKelaTVR: OpenKela")
    End Sub

    ' Prints all treatments that are connected to the sv-3shs-form
    ' writes all treatments connected to SV-3 under another Sub


    Public Function GetSpecialistArea(ByVal lngSpecialist As Integer, showInSwedish As Boolean) As String
        ' Scans bit positions from 2^15 down to 2^0. It returns the label of the highest set bit
        ' among bits 0 to 6, and strips higher bits that have no label. For example, 200
        ' (128+64+8) skips 128, then returns the bit-64 label. Zero or negative input returns "".
        ' A value of 65536 or more gives a quotient of at least 2 at every step, so nothing
        ' matches and "" is returned.
        Dim iTester As Integer

        ' The Double 32768 is stored in an Integer, giving the top bit checked.
        iTester = 2 ^ 15
        Dim strSpecialistArea As String
        Dim intCount As Short

        intCount = 0

        Dim strLanguage As String

        ' The language code passed to LoadResString for every label.
        strLanguage = If(showInSwedish, "sv", "fi")

        If lngSpecialist > 0 Then
            ' intCount only limits the loop to 16 passes, one per bit. The bit itself is tracked
            ' by iTester.
            For intCount = 16 To 1 Step -1
                ' Higher bits have already been subtracted, so the remaining value is below
                ' 2*iTester. Integer division by iTester therefore gives 1 exactly when this bit
                ' is set. For example, 34\32 = 1 but 2\32 = 0.
                If lngSpecialist \ iTester = 1 Then
                    strSpecialistArea = ""
                    Select Case iTester
                        Case 2 ^ 0 : strSpecialistArea = LoadResString("eFiSpeciality.OralSurgery", strLanguage)
                        Case 2 ^ 1 : strSpecialistArea = LoadResString("eFiSpeciality.Orthodontics", strLanguage)
                        Case 2 ^ 2 : strSpecialistArea = LoadResString("eFiSpeciality.ClinicalDental", strLanguage)
                        Case 2 ^ 3 : strSpecialistArea = LoadResString("eFiSpeciality.ProstheticsStomatognathicPhysiology", strLanguage)
                        Case 2 ^ 4 : strSpecialistArea = LoadResString("eFiSpeciality.CariologyEndodontology", strLanguage)
                        Case 2 ^ 5 : strSpecialistArea = LoadResString("eFiSpeciality.Pediatric", strLanguage)
                        Case 2 ^ 6 : strSpecialistArea = LoadResString("eFiSpeciality.Parodontologia", strLanguage)
                    End Select
                    ' Bits 7 to 15 have no label and leave the string empty, so the scan moves on
                    ' to lower bits.
                    If strSpecialistArea <> "" Then
                        GetSpecialistArea = strSpecialistArea
                        Exit Function
                    End If
                    ' Removing the bit keeps the quotient test valid for the next, smaller
                    ' iTester.
                    lngSpecialist = lngSpecialist - iTester
                End If
                ' Halving a power of two stays exact down to 1. The final 1/2 rounds to 0 after
                ' the last pass, when the loop ends anyway.
                iTester = iTester / 2
            Next intCount
        End If
        GetSpecialistArea = ""
    End Function


    ''' <summary>
    ''' Gathers the Sv3TreatmentId of every treatment, visit and X-ray row linked to an Sv3 form. It
    ''' maps each id to its FiSv3Form_ID through the dental web service, then prints each distinct
    ''' form once with billing ids taken from Journal. Any exception is passed to ErrMod.VisErr
    ''' instead of being raised.
    ''' </summary>
    Private Sub PrintKela_SV3()
        Try
            Dim ADOComp As ADODB.Recordset
            Dim ADOTrt As ADODB.Recordset
            Dim ADOXRay As ADODB.Recordset
            Dim ADOJournal As ADODB.Recordset
            Dim lngTid As New List(Of Integer)
            Dim alSv3Form_ID As New List(Of Integer)

            ' Initially print the Sv3 form
            Dim sv3TreatmentFilter = Sv3TreatmentIdFilter.HasSv3Connection

            ' Get all Sv3-Forms that need to be printed
            Dim intTreatmentID As Integer

            ADOComp = New ADODB.Recordset()
            ' A client-side cursor lets the recordset stay readable after ActiveConnection is
            ' cleared on the next lines.
            ADOComp.CursorLocation = ADODB.CursorLocationEnum.adUseClient
            ADOComp.Open(GetKela126TreatmentSQLString(lngKelaID, True, sv3TreatmentFilter), AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly)
            ADOComp.ActiveConnection = Nothing
            Do Until ADOComp.EOF
                intTreatmentID = CInt(ADOComp.Fields("Sv3TreatmentId").Value)
                ' The same treatment id can be added more than once across the three queries.
                ' Duplicates are removed later at the form level.
                lngTid.Add(intTreatmentID)
                ADOComp.MoveNext()
            Loop

            ADOComp.Close()
            ADOTrt = New ADODB.Recordset
            ADOTrt.CursorLocation = ADODB.CursorLocationEnum.adUseClient
            ADOTrt.Open(GetKela126VisitSQLString(lngKelaID, sv3TreatmentFilter), AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly)
            ADOTrt.ActiveConnection = Nothing
            Do Until ADOTrt.EOF
                intTreatmentID = CInt(ADOTrt.Fields("Sv3TreatmentId").Value)
                lngTid.Add(intTreatmentID)
                ADOTrt.MoveNext()
            Loop

            ADOTrt.Close()
            ADOXRay = New ADODB.Recordset
            ADOXRay.CursorLocation = ADODB.CursorLocationEnum.adUseClient
            ADOXRay.Open(GetKela126XRaySQLString(lngKelaID, True, sv3TreatmentFilter), AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly)
            ADOXRay.ActiveConnection = Nothing
            Do Until ADOXRay.EOF
                intTreatmentID = CInt(ADOXRay.Fields("Sv3TreatmentId").Value)
                lngTid.Add(intTreatmentID)
                ADOXRay.MoveNext()
            Loop
            ADOXRay.Close()

            Dim OpusGlobal As OPUS.Global.OpusGlobal = OPUS.Global.OpusGlobal.Instance
            Dim ds As DataSet
            Dim intSv3TreatmentID As Integer
            Dim intFormID As Integer

            For Each intSv3TreatmentID In lngTid
                ds = OpusGlobal.DentalWebService.GetSv3TreatmentFiById(intSv3TreatmentID, 0)
                ' An id the service returns no rows for is skipped. When there are several rows,
                ' only the first row's form id is used.
                If ds.Tables(0).Rows.Count >= 1 Then
                    intFormID = ds.Tables(0).Rows(0)("FiSv3Form_ID")
                    ' Contains keeps each form once, in the order the forms are first met, so a
                    ' form shared by several treatments prints once.
                    If Not alSv3Form_ID.Contains(intFormID) Then
                        alSv3Form_ID.Add(intFormID)
                    End If
                End If
            Next

            ' Returning here skips the Journal lookup when there is nothing to print.
            If alSv3Form_ID.Count < 1 Then
                Exit Sub
            End If

            ADOJournal = New ADODB.Recordset()
            ' Only the first FaktId/BetId pair is used below. Other distinct pairs for the same
            ' KelaID do not reach the printout.
            ADOJournal.Open("SELECT distinct FaktId, BetId FROM Journal WHERE Sv3TreatmentId is not null and TVRID = " & lngKelaID, AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly)
            If ADOJournal.EOF AndAlso Debugger.IsAttached Then
                Debugger.Break()
            End If

            ' On an empty recordset MoveFirst raises an ADO error, which the Catch block reports.
            ' Under a debugger, execution first stops at the break above.
            ADOJournal.MoveFirst()
            ' DBNull becomes Nothing, so the report receives a missing id instead of a number.
            Dim FaktId As Integer? = If(IsDBNull(ADOJournal.Fields("FaktId").Value), Nothing, ADOJournal.Fields("FaktId").Value)
            Dim BetId As Integer? = If(IsDBNull(ADOJournal.Fields("BetId").Value), Nothing, ADOJournal.Fields("BetId").Value)
            ADOJournal.Close()

            ' Print each Sv3
            For Each intFormID In alSv3Form_ID
                ' Every form gets the same language flag and the same FaktId and BetId.
                PrintSv3Reports(intFormID, bPrintInSwedish, FaktId, BetId)
            Next
        Catch ex As Exception
            ErrMod.VisErr(ex, "clsKelaTVR.PrintKela_SV3")
        End Try
    End Sub

    ''' <summary>
    ''' Prints the rows of this Kela record that have no Sv3 link. Patient, worker and date come
    ''' from the first non-empty recordset, in the order treatment, visit, X-ray. If the worker from
    ''' that row is a hygienist, an SV-3 SHS report backed by the patient's latest examination form
    ''' is printed. Otherwise an SV-126 report is printed. In both cases the patient block,
    ''' signature block, initials and date are filled before printing, and all recordsets are closed
    ''' at the end.
    ''' </summary>
    Private Sub PrintKela_SV126_SV3SHS()
        On Error GoTo ErrorHandler
        Dim ADOComp As ADODB.Recordset
        Dim ADOTrt As ADODB.Recordset
        Dim ADOXRay As ADODB.Recordset
        Dim ADOPatient As ADODB.Recordset
        Dim ADOGeneric As ADODB.Recordset

        Dim intPID As Integer
        Dim intBID As Integer
        Dim intRID As Integer
        Dim intWorkerBID As Integer
        Dim intWorkerRID As Integer
        Dim tmpDateTime As Date
        Dim strTelephone As String
        Dim strProfession As String
        Dim strCity As String
        Dim strOtherInfo As String
        Dim intHandleInsurance As Short

        ' Initially print the SV3-SHS
        Dim sv3TreatmentFilter = Sv3TreatmentIdFilter.HasNoSv3Connection

        ADOComp = New ADODB.Recordset()
        ADOComp.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        ' The recordset is disconnected after opening, so the report can read it without holding
        ' the connection.
        ADOComp.Open(GetKela126TreatmentSQLString(lngKelaID, True, sv3TreatmentFilter), AdoCon, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        ADOComp.ActiveConnection = Nothing

        ADOTrt = New ADODB.Recordset
        ADOTrt.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        ADOTrt.Open(GetKela126VisitSQLString(lngKelaID, sv3TreatmentFilter), AdoCon, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        ADOTrt.ActiveConnection = Nothing

        ADOXRay = New ADODB.Recordset
        ADOXRay.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        ADOXRay.Open(GetKela126XRaySQLString(lngKelaID, True, sv3TreatmentFilter), AdoCon, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        ADOXRay.ActiveConnection = Nothing

        ' When all three queries are empty, nothing prints and control goes straight to closing
        ' the recordsets.
        If Not ADOComp.EOF Or Not ADOTrt.EOF Or Not ADOXRay.EOF Then
            If Not ADOComp.EOF Then
                intPID = DataKonv.IkkeNullTall(ADOComp.Fields("PID").Value)
                intBID = DataKonv.IkkeNullTall(ADOComp.Fields("BID").Value)
                intRID = DataKonv.IkkeNullTall(ADOComp.Fields("RID").Value)
                ' The date of the first row decides which report version is created below.
                tmpDateTime = ADOComp.Fields("Dato").Value
            ElseIf Not ADOTrt.EOF Then
                intPID = DataKonv.IkkeNullTall(ADOTrt.Fields("PID").Value)
                intBID = DataKonv.IkkeNullTall(ADOTrt.Fields("BID").Value)
                intRID = DataKonv.IkkeNullTall(ADOTrt.Fields("RID").Value)
                tmpDateTime = ADOTrt.Fields("Dato").Value
            ElseIf Not ADOXRay.EOF Then
                intPID = DataKonv.IkkeNullTall(ADOXRay.Fields("PID").Value)
                intBID = DataKonv.IkkeNullTall(ADOXRay.Fields("BID").Value)
                intRID = DataKonv.IkkeNullTall(ADOXRay.Fields("RID").Value)
                tmpDateTime = ADOXRay.Fields("Dato").Value
            End If

            ' Loads the worker of the first row, whose employee type chooses between the two
            ' report families.
            WkrPrint.IniWorker(intBID, intRID)

            If WkrPrint.Employee.EmployeeType = EmployeeType.Hygienist Then

                ' Get remitoren/valvoja
                Dim AdoObj_Valvoja = New ADODB.Recordset()
                AdoObj_Valvoja.CursorLocation = ADODB.CursorLocationEnum.adUseClient
                ' Picks the examination form with the highest RefTBID among the patient's Journal
                ' entries of code 22250.
                AdoObj_Valvoja.Open("SELECT * FROM FiExaminationForm WHERE FiExaminationFormID = (SELECT Max(RefTBID) FROM Journal WHERE Kode = 22250 AND PID = " & intPID & ")", AdoCon, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
                If AdoObj_Valvoja.EOF Then
                    ' Without such a form the SV-3 SHS report is not printed, and the user is told
                    ' why.
                    UserMessage.ShowInformation(LoadResString("PrintKelaNoRemiss"))
                    AdoObj_Valvoja.Close()
                Else


                    ' Skoventule ylläolevan päättelyin
                    ' 1. Yli kolme vuotta vanha pyyntö -> SV-126
                    ' 2. 11/2013->, lähettävän lahko/ryhm = 345847 (suun terveydenhuolto?) -> SV-126
                    'Lähettävän lahko/ryhm |	Aref.6    9(26)
                    ' Voimaantulopäivä laskee tutkimuspyynnön poiminnan päivästä,
                    ' kun lähettäjä on 345847 (suun terveydenhuolto)
                    ' RequestDate/PlacingDate = kirjauspvm

                    Dim cReportTrt
                    ' Returns a report object fitting the date. Its concrete type is checked later
                    ' to decide which fields to fill.
                    cReportTrt = GetCorrectFiKelaSV3SHSReportVersion(tmpDateTime)

                    With cReportTrt
                        .rsTreatment = ADOComp
                        .rsVisit = ADOTrt
                        If bPrintInSwedish Then .bShowInSwedish = True

                        ADOPatient = New ADODB.Recordset
                        ADOPatient.CursorLocation = ADODB.CursorLocationEnum.adUseClient
                        ADOPatient.Open("select LastName, FirstName, BirthDate, PersonalNo, Address1, Address2, PostalCode, City, Home, Work, PatientClass, HandleInsurance from patient where actorid = " & intPID, AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)

                        If Not ADOPatient.EOF Then
                            .txtName.Text = DataKonv.IkkeNull(ADOPatient.Fields("LastName").Value) & " " & DataKonv.IkkeNull(ADOPatient.Fields("FirstName").Value)
                            If Not IsDBNull(ADOPatient.Fields("BirthDate").Value) Then
                                ' Built from the birth date and PersonalNo. It is left blank when
                                ' BirthDate is NULL.
                                .txtPersNumber.Text = modFinsk.CreateFinnishSSN(CDate(ADOPatient.Fields("BirthDate").Value), DataKonv.IkkeNull(ADOPatient.Fields("PersonalNo").Value))
                            End If

                            strTelephone = DataKonv.IkkeNull(ADOPatient.Fields("Home").Value)
                            ' The home number is preferred. The work number is used when home is
                            ' empty or only whitespace.
                            If String.IsNullOrWhiteSpace(strTelephone) Then
                                strTelephone = DataKonv.IkkeNull(ADOPatient.Fields("Work").Value)
                            End If

                            If DataKonv.IkkeNullTall(ADOPatient.Fields("PatientClass").Value) = 3 Then .imgFrontVeteran.Visible = True

                            intHandleInsurance = DataKonv.IkkeNullTall(ADOPatient.Fields("HandleInsurance").Value)
                            ' Both -1 (VB True) and 1 become 1, and every other value becomes 0,
                            ' so the report receives a 0/1 flag.
                            If intHandleInsurance = -1 Or intHandleInsurance = 1 Then
                                intHandleInsurance = 1
                            Else
                                intHandleInsurance = 0
                            End If
                            .intHandleInsurance = intHandleInsurance


                            ' An exact type match gets the full address block. Any other version
                            ' only receives the phone number through TelePhoneNumber.
                            If cReportTrt.GetType() Is GetType(rptFiKelaSV3SHS) Then

                                .txtPatName.Text = DataKonv.IkkeNull(ADOPatient.Fields("LastName").Value) & " " & DataKonv.IkkeNull(ADOPatient.Fields("FirstName").Value)
                                .txtBirthDate.Text = .txtPersNumber.Text
                                .txtAddress.Text = DataKonv.IkkeNull(ADOPatient.Fields("Address1").Value)
                                If Not IsDBNull(ADOPatient.Fields("Address2").Value) Then .txtAddress.Text = .txtAddress.Text & ", " & ADOPatient.Fields("Address2").Value
                                If Not IsDBNull(ADOPatient.Fields("PostalCode").Value) Then .txtZipCode.Text = ADOPatient.Fields("PostalCode").Value
                                If Not IsDBNull(ADOPatient.Fields("City").Value) Then .txtCity.Text = ADOPatient.Fields("City").Value
                                .txtTel.Text = strTelephone
                            Else
                                .TelePhoneNumber = strTelephone
                            End If
                        End If

                        ADOPatient.Close()
                        ADOPatient = Nothing

                        ' Get signature
                        intWorkerBID = intBID
                        intWorkerRID = intRID

                        ' With no signer chosen, the worker of the first row signs. This also
                        ' changes the stored Signature_ID.
                        If lngSignature_ID = 0 Then
                            lngSignature_ID = intBID
                        End If

                        Dim strGeneric As String

                        strGeneric = "SELECT * FROM Employee where EmployeeLicenseID = " & lngSignature_ID

                        ADOPatient = New ADODB.Recordset
                        ADOPatient.Open(strGeneric, AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)

                        ADOGeneric = New ADODB.Recordset
                        ADOGeneric.Open("select * from Business where BusinessLicenseID = " & intRID, AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)


                        If Not ADOPatient.EOF Then
                            ' The city is taken only when the business has a non-blank postal
                            ' code. Otherwise strCity stays unset, and the place line starts with
                            ' ", ".
                            If Not IsDBNull(ADOGeneric.Fields("PostalCode").Value) Then
                                If Trim$(ADOGeneric.Fields("PostalCode").Value) <> "" Then
                                    strCity = ADOGeneric.Fields("City").Value
                                End If
                            End If

                            ' Resolves the signer's Specialist flags to a label in the print
                            ' language. The result is "" for a general practitioner.
                            strProfession = GetSpecialistArea(CInt(DataKonv.IkkeNullTall(ADOPatient.Fields("Specialist").Value)), bPrintInSwedish)
                            ' Hardcoded - This is a terrible way of doing it. OPUS.Main.EmployeeType
                            Dim isHygienist As Boolean = False
                            If Int32.Parse(ADOPatient.Fields("EmployeeType").Value.ToString()) = EmployeeType.Hygienist Then
                                isHygienist = True
                            End If

                            ' For a specialist or hygienist, the line reads name, then ProviderID
                            ' for a hygienist or SFNo otherwise, then the specialty and the work
                            ' phone. Other signers get the company name and SFNo. In every case
                            ' the active enterprise name is appended.
                            If strProfession <> "" Or isHygienist Then
                                .txtEmployer.Text = ADOPatient.Fields("FirstName").Value & " " & ADOPatient.Fields("LastName").Value
                                If isHygienist Then
                                    .txtEmployer.Text = .txtEmployer.Text & ", " & ADOPatient.Fields("ProviderID").Value
                                Else
                                    .txtEmployer.Text = .txtEmployer.Text & ", " & ADOGeneric.Fields("SFNo").Value
                                End If
                                .txtEmployer.Text = .txtEmployer.Text & ", " & strProfession
                                If DataKonv.IkkeNull(ADOGeneric.Fields("Work").Value) <> "" Then .txtEmployer.Text = .txtEmployer.Text & ", " & ADOGeneric.Fields("Work").Value
                            Else
                                .txtEmployer.Text = ADOGeneric.Fields("CompanyName").Value
                                .txtEmployer.Text = .txtEmployer.Text & ", " & ADOGeneric.Fields("SFNo").Value
                            End If
                            .txtEmployer.Text = .txtEmployer.Text & ", " & OPUS.Global.OpusGlobal.Instance.ActiveEnterprise.CompanyName

                            ' The place line is the business city plus today's date, then the
                            ' signer's name on a new line.
                            .txtDentist2.Text = strCity & ", " & Date.Today.ToShortDateString

                            .txtDentist2.Text = .txtDentist2.Text & vbCrLf & ADOPatient.Fields("FirstName").Value & " " & ADOPatient.Fields("LastName").Value
                        End If

                        ADOPatient.Close()
                        ADOGeneric.Close()
                        ADOPatient = Nothing
                        ADOGeneric = Nothing
                        ' WkrPrint is re-initialised for the first row's worker before its Name
                        ' and PostAdr are read.
                        WkrPrint.IniWorker(intWorkerBID, intWorkerRID)

                        Dim sname() As String
                        Dim sname2 As String

                        ' Takes the first letter of each space-separated part and uppercases it,
                        ' so "anna maria virtanen" gives "AMV". Empty parts from doubled spaces
                        ' are skipped.
                        sname = Split(WkrPrint.Name, " ")
                        sname2 = String.Empty

                        Dim strLetter As String
                        For Each strLetter In sname
                            If strLetter.Length > 0 Then sname2 += strLetter.Chars(0)
                        Next

                        .Initials = sname2.ToUpper
                        Dim cityAndDate = WkrPrint.PostAdr & ", " & VB6.Format(Today, "Short Date")
                        If cReportTrt.GetType() Is GetType(rptFiKelaSV3SHS) Then
                            .txtDateCity1.Text = cityAndDate
                        Else
                            .DateCity1 = cityAndDate
                        End If
                        ' strOtherInfo is not filled on this path, so the printed text is
                        ' OtherInformation alone.
                        .txtOtherInformation.Text = strOtherInfo & strOtherInformation

                        .txtDentistNumber.Text = ADOObj_Valvoja.Fields("SFnr").Value.ToString()
                        .txtDecisionDentistName.Text = ADOObj_Valvoja.Fields("DentistName").Value
                        ' Falls back to the form's Date when no OrdinationDate is stored.
                        Dim orderDate = If(IsDBNull(ADOObj_Valvoja.Fields("OrdinationDate").Value), ADOObj_Valvoja.Fields("Date").Value, ADOObj_Valvoja.Fields("OrdinationDate").Value)
                        .txtDecisionDate.Text = orderDate.ToShortDateString()
                        ' Only the starting values 1, 4, 7, 10 and 13 are mapped to printed
                        ' ranges. Any other value leaves the field as it was.
                        Select Case CShort(ADOObj_Valvoja.Fields("SuggestedExaminationOccasions").Value)
                            Case 1 : .txtTreatmentTimes.Text = "1-3"
                            Case 4 : .txtTreatmentTimes.Text = "4-6"
                            Case 7 : .txtTreatmentTimes.Text = "7-9"
                            Case 10 : .txtTreatmentTimes.Text = "10-12"
                            Case 13 : .txtTreatmentTimes.Text = "13-15"
                        End Select

                        ' The front-veteran mark can be set either by the patient class above or
                        ' by this flag on the examination form.
                        If ADOObj_Valvoja.Fields("FrontVeteran").Value Then .imgFrontVeteran.Visible = True


                        ADOObj_Valvoja.Close()

                        AdoObj_Valvoja = Nothing

                        ' The loop has no counter of its own. It calls PrintReport again while the
                        ' treatment or visit recordset still has rows, so it ends only when both
                        ' reach EOF. X-rays are not given to this report and are not tested.
                        Do Until ADOComp.EOF And ADOTrt.EOF
                            Call UI.General.PrintUI.PrintReport(cReportTrt, UI.General.PrintType.Report)
                        Loop
                    End With
                End If
            Else

                ' Skoventule ylläolevan päättelyin
                ' 1. Yli kolme vuotta vanha pyyntö -> SV-126
                ' 2. 11/2013->, lähettävän lahko/ryhm = 345847 (suun terveydenhuolto?) -> SV-126
                'Lähettävän lahko/ryhm |	Aref.6    9(26)
                ' Voimaantulopäivä laskee tutkimuspyynnön poiminnan päivästä,
                ' kun lähettäjä on 345847 (suun terveydenhuolto)
                ' RequestDate/PlacingDate = kirjauspvm

                Dim cReportTrt
                ' Same date-based selection as above, but among SV-126 report versions.
                cReportTrt = GetCorrectFiKelaSV126ReportVersion(tmpDateTime)

                With cReportTrt
                    .rsTreatment = ADOComp
                    .rsVisit = ADOTrt
                    ' Unlike the SV-3 SHS report, this report also receives the X-ray rows.
                    .rsXRay = ADOXRay
                    If bPrintInSwedish Then .bShowInSwedish = True

                    ADOPatient = New ADODB.Recordset
                    ADOPatient.CursorLocation = ADODB.CursorLocationEnum.adUseClient
                    ADOPatient.Open("select LastName, FirstName, BirthDate, PersonalNo, Address1, Address2, PostalCode, City, Home, Work, PatientClass, HandleInsurance from patient where actorid = " & intPID, AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)

                    If Not ADOPatient.EOF Then
                        strTelephone = DataKonv.IkkeNull(ADOPatient.Fields("Home").Value)
                        ' Only an exactly empty home number falls back to work. A whitespace-only
                        ' home number is kept, unlike the SV-3 SHS path.
                        If strTelephone = "" Then
                            strTelephone = DataKonv.IkkeNull(ADOPatient.Fields("Work").Value)
                        End If
                        .txtName.Text = DataKonv.IkkeNull(ADOPatient.Fields("LastName").Value) & " " & DataKonv.IkkeNull(ADOPatient.Fields("FirstName").Value)
                        If Not IsDBNull(ADOPatient.Fields("BirthDate").Value) Then .txtPersNumber.Text = modFinsk.CreateFinnishSSN(CDate(ADOPatient.Fields("BirthDate").Value), DataKonv.IkkeNull(ADOPatient.Fields("PersonalNo").Value))

                        If DataKonv.IkkeNullTall(ADOPatient.Fields("PatientClass").Value) = 3 Then .imgFrontveteran.Visible = True
                        intHandleInsurance = DataKonv.IkkeNullTall(ADOPatient.Fields("HandleInsurance").Value)
                        If intHandleInsurance = -1 Or intHandleInsurance = 1 Then
                            intHandleInsurance = 1
                        Else
                            intHandleInsurance = 0
                        End If

                        .intHandleInsurance = intHandleInsurance

                        If cReportTrt.GetType() Is GetType(rptFiKelaSV126) Then
                            ' Reuses the name already composed for txtName, in last-name-first
                            ' order.
                            .txtPatName.Text = .txtName.Text
                            .txtBirthDate.Text = .txtPersNumber.Text
                            .txtAddress.Text = DataKonv.IkkeNull(ADOPatient.Fields("Address1").Value)
                            If Not IsDBNull(ADOPatient.Fields("Address2").Value) Then .txtAddress.Text = .txtAddress.Text & ", " & ADOPatient.Fields("Address2").Value
                            If Not IsDBNull(ADOPatient.Fields("PostalCode").Value) Then .txtZipCode.Text = ADOPatient.Fields("PostalCode").Value
                            If Not IsDBNull(ADOPatient.Fields("City").Value) Then .txtCity.Text = ADOPatient.Fields("City").Value
                            .txtTel.Text = strTelephone

                        Else
                            .TelePhoneNumber = strTelephone
                        End If
                    End If

                    ADOPatient.Close()
                    ADOPatient = Nothing

                    ' Get signature
                    intWorkerBID = intBID
                    intWorkerRID = intRID

                    If lngSignature_ID = 0 Then
                        lngSignature_ID = intBID
                    End If

                    Dim strGeneric As String

                    strGeneric = "SELECT * FROM Employee where EmployeeLicenseID = " & lngSignature_ID

                    ADOPatient = New ADODB.Recordset
                    ADOPatient.Open(strGeneric, AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)

                    ADOGeneric = New ADODB.Recordset
                    ADOGeneric.Open("select * from Business where BusinessLicenseID = " & intRID, AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)


                    If Not ADOPatient.EOF Then
                        If Not IsDBNull(ADOGeneric.Fields("PostalCode").Value) Then
                            If Trim$(ADOGeneric.Fields("PostalCode").Value) <> "" Then
                                strCity = ADOGeneric.Fields("City").Value
                            End If
                        End If

                        strProfession = GetSpecialistArea(CInt(DataKonv.IkkeNullTall(ADOPatient.Fields("Specialist").Value)), bPrintInSwedish)

                        .txtEmployer.Text = ADOPatient.Fields("FirstName").Value & " " & ADOPatient.Fields("LastName").Value
                        ' ProviderID is preferred. SFNo is used only when ProviderID is empty, and
                        ' neither is added when both are empty.
                        If DataKonv.IkkeNull(ADOPatient.Fields("ProviderID").Value) <> "" Then
                            .txtEmployer.Text = .txtEmployer.Text & ", " & ADOPatient.Fields("ProviderID").Value
                        ElseIf DataKonv.IkkeNull(ADOGeneric.Fields("SFNo").Value) <> "" Then
                            .txtEmployer.Text = .txtEmployer.Text & ", " & ADOGeneric.Fields("SFNo").Value
                        End If

                        If strProfession <> "" Then .txtEmployer.Text = .txtEmployer.Text & ", " & strProfession
                        If DataKonv.IkkeNull(ADOGeneric.Fields("CompanyName").Value) <> "" Then .txtEmployer.Text = .txtEmployer.Text & ", " & ADOGeneric.Fields("CompanyName").Value
                        If DataKonv.IkkeNull(ADOGeneric.Fields("Work").Value) <> "" Then .txtEmployer.Text = .txtEmployer.Text & ", " & ADOGeneric.Fields("Work").Value

                        .txtDentist2.Text = strCity & ", " & Date.Today.ToShortDateString

                        .txtDentist2.Text = .txtDentist2.Text & vbCrLf & ADOPatient.Fields("FirstName").Value & " " & ADOPatient.Fields("LastName").Value
                    End If

                    ADOPatient.Close()
                    ADOGeneric.Close()
                    ADOPatient = Nothing
                    ADOGeneric = Nothing
                    WkrPrint.IniWorker(intWorkerBID, intWorkerRID)

                    Dim sname() As String
                    Dim sname2 As String
                    Dim sletter As String

                    sname = Split(WkrPrint.Name, " ")
                    sname2 = String.Empty

                    For Each sletter In sname
                        If sletter.Length > 0 Then sname2 += sletter.Chars(0)
                    Next

                    .Initials = sname2.ToUpper

                    Dim cityAndDate = WkrPrint.PostAdr & ", " & VB6.Format(Today, "Short Date")

                    If cReportTrt.GetType() Is GetType(rptFiKelaSV126) Then
                        .txtDateCity1.Text = cityAndDate
                    Else
                        .DateCity1 = cityAndDate
                    End If

                    ' Generated lines are collected here and placed before the user's own
                    ' OtherInformation.
                    strOtherInfo = ""
                    ' Type 1 ticks an image, types 2 and 3 add a text line in the print language,
                    ' and other values add nothing.
                    Select Case intPatTreatmentType
                        Case 1
                            .imgItsAbout1.Visible = True
                        Case 2
                            If bPrintInSwedish Then
                                strOtherInfo = strOtherInfo & "Radiologiska och laboratorieundersökningar: Hälsokontroll" & vbCrLf
                            Else
                                strOtherInfo = strOtherInfo & "Radiologiset ja laboratoriotutkimukset: Terveystarkastus" & vbCrLf
                            End If
                        Case 3
                            If bPrintInSwedish Then
                                strOtherInfo = strOtherInfo & "Radiologiska och laboratorieundersökningar: Annat" & vbCrLf
                            Else
                                strOtherInfo = strOtherInfo & "Radiologiset ja laboratoriotutkimukset: Muu" & vbCrLf
                            End If
                    End Select

                    ' Values 3 and 4 tick a box and value 5 adds a text line. For example, type 2
                    ' with USAbout 5 in Finnish produces two lines before OtherInformation.
                    Select Case intUSAbout
                        Case 3 : .imgTreatment3.Visible = True
                        Case 4 : .imgTreatment4.Visible = True
                        Case 5
                            If bPrintInSwedish Then
                                strOtherInfo = strOtherInfo & "Flera åtgärder som hänför sig till preventiv vård" & vbCrLf
                            Else
                                strOtherInfo = strOtherInfo & "Useampi ehkäisevän hoidon toimenpide" & vbCrLf

                            End If

                    End Select

                    ' Only intervals of 12 and 24 have boxes. Nothing and any other value leave
                    ' both unticked.
                    If _examinationInterval IsNot Nothing Then
                        Select Case _examinationInterval.Value
                            Case 12 : .PictureExaminationEachYear.Visible = True
                            Case 24 : .PictureExaminationEverySecondYear.Visible = True
                        End Select
                    End If

                    .txtUSOtherPlace.Text = strUSExecutedWhere
                    .txtOtherInformation.Text = strOtherInfo & strOtherInformation
                    ' Repeats printing until the treatment, visit and X-ray recordsets given to
                    ' the report are all at EOF.
                    Do Until ADOComp.EOF AndAlso ADOTrt.EOF AndAlso ADOXRay.EOF
                        Call UI.General.PrintUI.PrintReport(cReportTrt, UI.General.PrintType.Report)
                    Loop
                End With
            End If
        End If

        ' Reached after either branch, including when no examination form was found, so the three
        ' recordsets are closed on every non-error path.
        ADOXRay.Close()
        ADOXRay = Nothing
        ADOTrt.Close()
        ADOTrt = Nothing
        ADOComp.Close()
        ADOComp = Nothing
        Exit Sub

ErrorHandler:
        UserMessage.ShowError(Err.Number & " " & Err.Description & " clsKelaTVR: PrintKela")
    End Sub

    ''' <summary>
    ''' Runs both passes for the current KelaID. Each pass runs its own queries and prints nothing
    ''' when none of its rows match, so a record holding only one kind of row prints through one
    ''' pass only.
    ''' </summary>
    Public Overloads Sub PrintKela()
        PrintKela_SV126_SV3SHS() ' for old forms without Sv3TreatmentId and for new forms without a connected Sv3 form
        PrintKela_SV3() ' for new forms (=>Jan 2011) with Sv3TreatmentId
    End Sub

End Class
