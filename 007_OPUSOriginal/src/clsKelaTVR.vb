Imports Microsoft.VisualBasic.Compatibility

''' <summary>
''' Holds one rptFiKela reimbursement form. It saves the form, reloads it by ID, and prints the
''' SV-126, SV3-SHS and SV3 forms for the treatments linked to it through Journal.TVRID.
''' </summary>
Partial Friend Class clsKelaTVR

    Dim intTypeOfForm As Short
    Dim intPatTreatmentType As Short
    Dim intUSAbout As Short
    Dim intDivergent As Short
    Dim strOtherInformation As String
    Dim strUSExecutedWhere As String
    ''' <summary>
    ''' Nothing means no examination interval was chosen, and it is stored as NULL. Printing knows
    ''' only 12 and 24 months.
    ''' </summary>
    Dim _examinationInterval As Short?
    Dim strSampleForAnalyse As String
    Dim lngSignature_ID As Integer
    Dim lngRID As Integer
    Dim lngBID As Integer

    Dim bPrintInSwedish As Boolean
    Dim bPrintReport As Boolean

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

    Public Property KelaID() As Integer
        Get
            KelaID = lngKelaID
        End Get
        Set(ByVal Value As Integer)
            lngKelaID = Value
        End Set
    End Property

    ''' <summary>
    ''' Inserts a new row every time it is called, never an update. It returns the new ID, or 0 if
    ''' the insert fails.
    ''' </summary>
    Public Function SaveKela(ByRef tmpADOCon As ADODB.Connection) As Integer
        On Error GoTo ErrorHandler

        Dim tmpSQL As String
        If TypeOfForm = 1 Then ' Tutkimuslaite

            ' This form type stores only the treatment type and the specimen destination.
            ' Signature, interval and the other columns get no value from this object.
            tmpSQL = "Insert into rptFiKela (PatTreatmentType,SpecimenSentTo) values(" & intPatTreatmentType & ",'" & Replace(strSampleForAnalyse, "'", "''") & "')"
        Else
            tmpSQL = "Insert into rptFiKela (Signature_ID, PatTreatmentType,Divergent, USAbout, ExaminationInterval, USExecutedWhere, OtherInformation) "
            tmpSQL = tmpSQL & " values(" & lngSignature_ID & ", " & intPatTreatmentType & ", " & intDivergent & ", " & intUSAbout & ", "
            ' A missing interval is written as SQL NULL. OpenKela turns it back into Nothing
            ' rather than 0.
            If _examinationInterval IsNot Nothing Then tmpSQL = tmpSQL & _examinationInterval.ToString() Else tmpSQL = tmpSQL & "NULL"
            If strUSExecutedWhere = "" Then
                tmpSQL = tmpSQL & ", '" & "'"
            Else
                tmpSQL = tmpSQL & ", '" & Replace(strUSExecutedWhere, "'", "''") & "'"
            End If

            If strOtherInformation = "" Then
                tmpSQL = tmpSQL & ", '" & "')"
            ElseIf strOtherInformation.Length > 50 Then
                ' Cuts the text to 50 characters before quotes are doubled, so doubled quotes
                ' don't count toward the limit. A 60-character text keeps its first 50.
                tmpSQL = tmpSQL & ", '" & Replace(strOtherInformation.Remove(50), "'", "''") & "')"
            Else
                tmpSQL = tmpSQL & ", '" & Replace(strOtherInformation, "'", "''") & "')"
            End If

        End If

        ' UPGRADE_WARNING: Couldn't resolve default property of object tmpADOCon.Execute. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
        tmpADOCon.Execute(tmpSQL)
        ' Must run on the same connection straight after the insert. @@Identity returns the last
        ' identity value made on that connection in any table, and that value becomes both the
        ' return value and KelaID.
        SaveKela = DataKonv.IkkeNullTall(sqlGet("Select @@Identity", False, tmpADOCon))
        lngKelaID = SaveKela
        ' On error, control goes to the handler instead. SaveKela then returns 0 and KelaID keeps
        ' its old value.
        Exit Function

ErrorHandler:
        UserMessage.ShowError(CStr(Err.Number) & " " & Err.Description & " clsKelaTVR: SaveKela")
    End Function

    ''' <summary>
    ''' Loads the form together with the RID and BID of its code 32000 Journal row. Errors are shown
    ''' to the user, not raised.
    ''' </summary>
    Public Sub OpenKela(ByVal lngKela_ID As Integer)
        On Error GoTo ErrorHandler
        Dim tmpRs As ADODB.Recordset

        ' The ID is stored before the query, so it stays set even when no row is found.
        lngKelaID = lngKela_ID

        tmpRs = New ADODB.Recordset
        ' The filter on Journal.Kode drops forms that have no Journal row with code 32000. Those
        ' return EOF and every field keeps its previous value. With several matching rows, RID and
        ' BID come from the first.
        tmpRs.Open("SELECT rptFIKela.*, Journal.RID, Journal.BID FROM rptFiKela LEFT JOIN Journal ON rptFiKela.rptFiKelaID = Journal.TVRID WHERE Journal.Kode = 32000 AND rptFiKela.rptFiKelaID  = " & lngKelaID, AdoCon)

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
            ' DBNull becomes Nothing, so a form saved without an interval keeps HasValue False.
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


    ''' <summary>
    ''' Turns a specialty bitmask into one localized name. Bits 0 to 6 have names, and any other bit
    ''' alone gives an empty string.
    ''' </summary>
    Public Function GetSpecialistArea(ByVal lngSpecialist As Integer, showInSwedish As Boolean) As String
        Dim iTester As Integer

        ' The highest bit tested is 2^15, so 16 bits are checked.
        iTester = 2 ^ 15
        Dim strSpecialistArea As String
        Dim intCount As Short

        intCount = 0

        Dim strLanguage As String

        strLanguage = If(showInSwedish, "sv", "fi")

        ' Zero or a negative value has no specialty and returns an empty string.
        If lngSpecialist > 0 Then
            For intCount = 16 To 1 Step -1
                ' Walks the Specialist bitmask from bit 15 down to bit 0 and returns the name for
                ' the highest set bit that has one. For 34 (32 + 2), 2^5 is met first, so
                ' Pediatric is returned and Orthodontics is ignored.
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
                    If strSpecialistArea <> "" Then
                        GetSpecialistArea = strSpecialistArea
                        Exit Function
                    End If
                    ' A set bit without a name is removed so the quotient test works on the lower
                    ' bits. For 130 (128 + 2), 128 is dropped and Orthodontics is returned.
                    lngSpecialist = lngSpecialist - iTester
                End If
                ' iTester is always a power of two, so halving with / stays exact after conversion
                ' back to Integer.
                iTester = iTester / 2
            Next intCount
        End If
        GetSpecialistArea = ""
    End Function


    ''' <summary>
    ''' Prints each SV3 form that is linked through Sv3TreatmentId to a treatment, visit or X-ray on
    ''' this form. It needs KelaID to be set.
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
            ADOComp.CursorLocation = ADODB.CursorLocationEnum.adUseClient
            ADOComp.Open(GetKela126TreatmentSQLString(lngKelaID, True, sv3TreatmentFilter), AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly)
            ' The client cursor is detached after fetching, so the rows stay readable without the
            ' connection.
            ADOComp.ActiveConnection = Nothing
            Do Until ADOComp.EOF
                intTreatmentID = CInt(ADOComp.Fields("Sv3TreatmentId").Value)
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

            ' One treatment ID can appear in more than one of the three lists. Each is still
            ' looked up, but a form ID is kept only once, so every SV3 form prints a single time.
            For Each intSv3TreatmentID In lngTid
                ds = OpusGlobal.DentalWebService.GetSv3TreatmentFiById(intSv3TreatmentID, 0)
                If ds.Tables(0).Rows.Count >= 1 Then
                    intFormID = ds.Tables(0).Rows(0)("FiSv3Form_ID")
                    If Not alSv3Form_ID.Contains(intFormID) Then
                        alSv3Form_ID.Add(intFormID)
                    End If
                End If
            Next

            ' No connected SV3 form was found, so the Journal query and the printing are skipped.
            If alSv3Form_ID.Count < 1 Then
                Exit Sub
            End If

            ADOJournal = New ADODB.Recordset()
            ADOJournal.Open("SELECT distinct FaktId, BetId FROM Journal WHERE Sv3TreatmentId is not null and TVRID = " & lngKelaID, AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly)
            If ADOJournal.EOF AndAlso Debugger.IsAttached Then
                Debugger.Break()
            End If

            ' Only the first Journal row is read, so one FaktId and BetId pair goes to every SV3
            ' form printed below. A NULL column is passed as Nothing.
            ADOJournal.MoveFirst()
            Dim FaktId As Integer? = If(IsDBNull(ADOJournal.Fields("FaktId").Value), Nothing, ADOJournal.Fields("FaktId").Value)
            Dim BetId As Integer? = If(IsDBNull(ADOJournal.Fields("BetId").Value), Nothing, ADOJournal.Fields("BetId").Value)

            ' Print each Sv3
            For Each intFormID In alSv3Form_ID
                PrintSv3Reports(intFormID, bPrintInSwedish, FaktId, BetId)
            Next
        Catch ex As Exception
            ErrMod.VisErr(ex, "clsKelaTVR.PrintKela_SV3")
        End Try
    End Sub
End Class
