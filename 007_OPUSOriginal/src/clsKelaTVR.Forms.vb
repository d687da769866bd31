' Left out: members moved unchanged out of clsKelaTVR.vb; they wait for the forms/reports rptFiKelaSV126, rptFiKelaSV3SHS (issues 14, 15); members of left-out code CompanyName, CreateFinnishSSN, GetCorrectFiKelaSV126ReportVersion, GetCorrectFiKelaSV3SHSReportVersion, GetKela126TreatmentSQLString, GetKela126VisitSQLString, GetKela126XRaySQLString, PrintReport, PrintSv3Reports, Sv3TreatmentIdFilter, modFinsk; what stands nowhere: Hygienist.
Imports Microsoft.VisualBasic.Compatibility

Partial Class clsKelaTVR
    ''' <summary>
    ''' Prints SV-126, or SV3-SHS for hygienists, for the rows on this form that have no SV3 link.
    ''' It prints nothing when all three queries are empty.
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

        ' Patient, worker and treatment date come from the first non-empty recordset, checked in
        ' order: treatment, visit, X-ray.
        If Not ADOComp.EOF Or Not ADOTrt.EOF Or Not ADOXRay.EOF Then
            If Not ADOComp.EOF Then
                intPID = DataKonv.IkkeNullTall(ADOComp.Fields("PID").Value)
                intBID = DataKonv.IkkeNullTall(ADOComp.Fields("BID").Value)
                intRID = DataKonv.IkkeNullTall(ADOComp.Fields("RID").Value)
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

            WkrPrint.IniWorker(intBID, intRID)

            ' Hygienist work prints on SV3-SHS and needs a referral examination form. Every other
            ' worker gets SV-126.
            If WkrPrint.Employee.EmployeeType = EmployeeType.Hygienist Then

                ' Get remitoren/valvoja
                Dim AdoObj_Valvoja = New ADODB.Recordset()
                AdoObj_Valvoja.CursorLocation = ADODB.CursorLocationEnum.adUseClient
                ' The highest RefTBID among the patient's code 22250 Journal rows is taken as the
                ' referral. Without one, only a message is shown and nothing prints.
                AdoObj_Valvoja.Open("SELECT * FROM FiExaminationForm WHERE FiExaminationFormID = (SELECT Max(RefTBID) FROM Journal WHERE Kode = 22250 AND PID = " & intPID & ")", AdoCon, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
                If AdoObj_Valvoja.EOF Then
                    UserMessage.ShowInformation(LoadResString("PrintKelaNoRemiss"))
                Else


                    ' Skoventule ylläolevan päättelyin
                    ' 1. Yli kolme vuotta vanha pyyntö -> SV-126
                    ' 2. 11/2013->, lähettävän lahko/ryhm = 345847 (suun terveydenhuolto?) -> SV-126
                    'Lähettävän lahko/ryhm |	Aref.6    9(26)
                    ' Voimaantulopäivä laskee tutkimuspyynnön poiminnan päivästä,
                    ' kun lähettäjä on 345847 (suun terveydenhuolto)
                    ' RequestDate/PlacingDate = kirjauspvm

                    Dim cReportTrt
                    ' The report version follows the date of the first row found above, not
                    ' today's date.
                    cReportTrt = GetCorrectFiKelaSV3SHSReportVersion(tmpDateTime)

                    With cReportTrt
                        .rsTreatment = ADOComp
                        .rsVisit = ADOTrt
                        ' The language flag is only ever set to True here, never cleared.
                        If bPrintInSwedish Then .bShowInSwedish = True

                        ADOPatient = New ADODB.Recordset
                        ADOPatient.CursorLocation = ADODB.CursorLocationEnum.adUseClient
                        ADOPatient.Open("select LastName, FirstName, BirthDate, PersonalNo, Address1, Address2, PostalCode, City, Home, Work, PatientClass, HandleInsurance from patient where actorid = " & intPID, AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)

                        If Not ADOPatient.EOF Then
                            .txtName.Text = DataKonv.IkkeNull(ADOPatient.Fields("LastName").Value) & " " & DataKonv.IkkeNull(ADOPatient.Fields("FirstName").Value)
                            If Not IsDBNull(ADOPatient.Fields("BirthDate").Value) Then
                                .txtPersNumber.Text = modFinsk.CreateFinnishSSN(CDate(ADOPatient.Fields("BirthDate").Value), DataKonv.IkkeNull(ADOPatient.Fields("PersonalNo").Value))
                            End If

                            strTelephone = DataKonv.IkkeNull(ADOPatient.Fields("Home").Value)
                            If String.IsNullOrWhiteSpace(strTelephone) Then
                                strTelephone = DataKonv.IkkeNull(ADOPatient.Fields("Work").Value)
                            End If

                            If DataKonv.IkkeNullTall(ADOPatient.Fields("PatientClass").Value) = 3 Then .imgFrontVeteran.Visible = True

                            intHandleInsurance = DataKonv.IkkeNullTall(ADOPatient.Fields("HandleInsurance").Value)
                            ' A stored True can be -1 or 1, and both count as handling insurance.
                            ' Any other value, including NULL, counts as 0.
                            If intHandleInsurance = -1 Or intHandleInsurance = 1 Then
                                intHandleInsurance = 1
                            Else
                                intHandleInsurance = 0
                            End If
                            .intHandleInsurance = intHandleInsurance


                            ' Only this exact report class has a separate patient address block.
                            ' Other versions take the phone number through TelePhoneNumber.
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

                        ' A zero signature falls back to the treating worker's BID. This writes
                        ' the class field, so a later SaveKela or print on this object keeps that
                        ' BID as the signer.
                        If lngSignature_ID = 0 Then
                            lngSignature_ID = intBID
                        End If

                        Dim strGeneric As String

                        strGeneric = "SELECT * FROM Employee where EmployeeLicenseID = " & lngSignature_ID

                        ADOPatient = New ADODB.Recordset
                        ADOPatient.Open(strGeneric, AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)

                        ADOGeneric = New ADODB.Recordset
                        ' The business row is looked up by the practice RID of the first treatment
                        ' row, not by the signer.
                        ADOGeneric.Open("select * from Business where BusinessLicenseID = " & intRID, AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)


                        If Not ADOPatient.EOF Then
                            If Not IsDBNull(ADOGeneric.Fields("PostalCode").Value) Then
                                If Trim$(ADOGeneric.Fields("PostalCode").Value) <> "" Then
                                    ' The city is taken only when the business has a non-blank
                                    ' postal code. Otherwise it stays empty before the date.
                                    strCity = ADOGeneric.Fields("City").Value
                                End If
                            End If

                            strProfession = GetSpecialistArea(CInt(DataKonv.IkkeNullTall(ADOPatient.Fields("Specialist").Value)), bPrintInSwedish)
                            ' Hardcoded - This is a terrible way of doing it. OPUS.Main.EmployeeType
                            Dim isHygienist As Boolean = False
                            If Int32.Parse(ADOPatient.Fields("EmployeeType").Value.ToString()) = EmployeeType.Hygienist Then
                                isHygienist = True
                            End If

                            ' A hygienist is identified by ProviderID, anyone else by the business
                            ' SFNo. Without a specialty and not a hygienist, the company name
                            ' leads the line instead of the person.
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

                            .txtDentist2.Text = strCity & ", " & Date.Today.ToShortDateString

                            .txtDentist2.Text = .txtDentist2.Text & vbCrLf & ADOPatient.Fields("FirstName").Value & " " & ADOPatient.Fields("LastName").Value
                        End If

                        ADOPatient.Close()
                        ADOGeneric.Close()
                        ADOPatient = Nothing
                        ADOGeneric = Nothing
                        ' Name and PostAdr used below belong to the treating worker from the first
                        ' row, not to the signer looked up above.
                        WkrPrint.IniWorker(intWorkerBID, intWorkerRID)

                        Dim sname() As String
                        Dim sname2 As String

                        ' The initials are the first letter of each space-separated part of the
                        ' name. "Anna Maria Virtanen" gives "AMV".
                        sname = Split(WkrPrint.Name, " ")
                        sname2 = String.Empty

                        Dim strLetter As String
                        For Each strLetter In sname
                            sname2 += strLetter.Chars(0)
                        Next

                        .Initials = sname2.ToUpper
                        Dim cityAndDate = WkrPrint.PostAdr & ", " & VB6.Format(Today, "Short Date")
                        If cReportTrt.GetType() Is GetType(rptFiKelaSV3SHS) Then
                            .txtDateCity1.Text = cityAndDate
                        Else
                            .DateCity1 = cityAndDate
                        End If
                        .txtOtherInformation.Text = strOtherInfo & strOtherInformation

                        .txtDentistNumber.Text = ADOObj_Valvoja.Fields("SFnr").Value.ToString()
                        .txtDecisionDentistName.Text = ADOObj_Valvoja.Fields("DentistName").Value
                        ' When OrdinationDate is NULL, the record's Date field is shown as the
                        ' decision date.
                        Dim orderDate = If(IsDBNull(ADOObj_Valvoja.Fields("OrdinationDate").Value), ADOObj_Valvoja.Fields("Date").Value, ADOObj_Valvoja.Fields("OrdinationDate").Value)
                        .txtDecisionDate.Text = orderDate.ToShortDateString()
                        ' The stored value is the first visit of a three-visit band, so 4 prints
                        ' "4-6". Any value not listed leaves the field blank.
                        Select Case CShort(ADOObj_Valvoja.Fields("SuggestedExaminationOccasions").Value)
                            Case 1 : .txtTreatmentTimes.Text = "1-3"
                            Case 4 : .txtTreatmentTimes.Text = "4-6"
                            Case 7 : .txtTreatmentTimes.Text = "7-9"
                            Case 10 : .txtTreatmentTimes.Text = "10-12"
                            Case 13 : .txtTreatmentTimes.Text = "13-15"
                        End Select

                        ' The veteran mark can come from the patient class above or from the
                        ' referral. Either one shows it.
                        If ADOObj_Valvoja.Fields("FrontVeteran").Value Then .imgFrontVeteran.Visible = True


                        ADOObj_Valvoja.Close()

                        AdoObj_Valvoja = Nothing

                        ' The loop ends only when both recordsets are at EOF, so each print must
                        ' move them forward. X-ray rows are not handed to the SV3-SHS report and
                        ' do not take part in this test.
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
                ' The version depends on the treatment date, as with SV3-SHS.
                cReportTrt = GetCorrectFiKelaSV126ReportVersion(tmpDateTime)

                With cReportTrt
                    .rsTreatment = ADOComp
                    .rsVisit = ADOTrt
                    .rsXRay = ADOXRay
                    If bPrintInSwedish Then .bShowInSwedish = True

                    ADOPatient = New ADODB.Recordset
                    ADOPatient.CursorLocation = ADODB.CursorLocationEnum.adUseClient
                    ADOPatient.Open("select LastName, FirstName, BirthDate, PersonalNo, Address1, Address2, PostalCode, City, Home, Work, PatientClass, HandleInsurance from patient where actorid = " & intPID, AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)

                    If Not ADOPatient.EOF Then
                        strTelephone = DataKonv.IkkeNull(ADOPatient.Fields("Home").Value)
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
                        ' ProviderID wins over the business SFNo. When both are empty, no number
                        ' is added.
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
                        sname2 += sletter.Chars(0)
                    Next

                    .Initials = sname2.ToUpper

                    Dim cityAndDate = WkrPrint.PostAdr & ", " & VB6.Format(Today, "Short Date")

                    If cReportTrt.GetType() Is GetType(rptFiKelaSV126) Then
                        .txtDateCity1.Text = cityAndDate
                    Else
                        .DateCity1 = cityAndDate
                    End If

                    strOtherInfo = ""
                    ' Type 1 ticks a box. Types 2 and 3 have no box on this form, so they are
                    ' written into the other-information text in the chosen language.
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

                    ' Values 3 and 4 tick their boxes. Value 5 is written as text. Any other value
                    ' leaves the form unmarked.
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

                    ' Only 12 and 24 months have boxes. Other intervals and a missing interval
                    ' print nothing.
                    If _examinationInterval IsNot Nothing Then
                        Select Case _examinationInterval.Value
                            Case 12 : .PictureExaminationEachYear.Visible = True
                            Case 24 : .PictureExaminationEverySecondYear.Visible = True
                        End Select
                    End If

                    .txtUSOtherPlace.Text = strUSExecutedWhere
                    ' The generated lines come first, then the user's own text.
                    .txtOtherInformation.Text = strOtherInfo & strOtherInformation
                    ' The loop ends only when all three recordsets are at EOF. Each printed form
                    ' has to consume rows, or this pass never ends.
                    Do Until ADOComp.EOF AndAlso ADOTrt.EOF AndAlso ADOXRay.EOF
                        Call UI.General.PrintUI.PrintReport(cReportTrt, UI.General.PrintType.Report)
                    Loop
                End With
            End If
        End If

        ' The recordsets are closed only when the method runs through without error.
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

    Public Overloads Sub PrintKela()
        ' The two calls use opposite Sv3TreatmentId filters, so a treatment row is picked up by
        ' only one of them. SV-126 and SV3-SHS print before SV3.
        PrintKela_SV126_SV3SHS() ' for old forms without Sv3TreatmentId and for new forms without a connected Sv3 form
        PrintKela_SV3() ' for new forms (=>Jan 2011) with Sv3TreatmentId
    End Sub

End Class
