Option Strict Off
Option Explicit On
' Left out: members moved unchanged out of modFinsk.vb; they wait for the forms/reports Journal, Sv127Report, rptFDoctorCertificate, rptFDoctorCertificate2, rptFiKelaSV126, rptFiKelaSV126_1015, rptFiKelaSV127, rptFiKelaSV127_0117, rptFiKelaSV3SHS, rptFiKelaSV3SHS_1015 (issues 14, 15); members of left-out code clsKelaTVR.PrintKela (clsKelaTVR.Forms.vb), CreateFinnishSSN, FromDateToUseKelaReportVersion0117, FromDateToUseKelaReportVersion1015, PrintInvoice, PrintReport, SettX, modFinsk; what stands nowhere: Day, EArchiveFunctions, rptFiSV3_1015.
Imports ADODB
Imports DataDynamics.ActiveReports
Imports Rallavik.UI.ExtendedTreeView
Imports COMCT3.clsDateTimePicker
Imports log4net
Imports OPUS.BusinessLogic.DA
Imports OPUS.Data.Main
Imports OPUS.Global
Imports OPUS.Main
Imports OPUS.UI.General
Imports OPUS.UI.Main
Imports OPUS.UI.Main.Reports

Partial Module modFinsk
    Private Sub SetEArchiveFinlandData(ByVal eArchiveFunctions As EArchiveFunctions, ByVal rsJournalRow As ADODB.Recordset)
        ' ID, BID, PID, Kode, Dato and Tekst are converted directly, so a NULL in any of them
        ' throws. The other columns go through IkkeNull helpers.
        eArchiveFunctions.SetData(
                CInt(rsJournalRow.Fields("ID").Value),
                CInt(rsJournalRow.Fields("BID").Value),
                CInt(rsJournalRow.Fields("PID").Value),
                CInt(rsJournalRow.Fields("Kode").Value),
                DataKonv.IkkeNullInteger(rsJournalRow.Fields("CodeX").Value),
                DataKonv.IkkeNullInteger(rsJournalRow.Fields("CodeY").Value),
                CDate(rsJournalRow.Fields("Dato").Value),
        DataKonv.IkkeNullDato(rsJournalRow.Fields("BehDato").Value),
                CStr(rsJournalRow.Fields("Tekst").Value),
                DataKonv.IkkeNullTall(rsJournalRow.Fields("Surface").Value),
                DataKonv.IkkeNull(rsJournalRow.Fields("InternalCode").Value),
        DataKonv.IkkeNullTall(rsJournalRow.Fields("Tann").Value),
        DataKonv.IkkeNull(rsJournalRow.Fields("Status").Value),
                DataKonv.IkkeNull(rsJournalRow.Fields("ICD10").Value),
        DataKonv.IkkeNull(rsJournalRow.Fields("MaterialText").Value))
    End Sub

    Private Sub AddSV3_1015_SecondPage(ByVal rptFiSV3_1015 As rptFiSV3_1015, printInSwedish As Boolean, activeCustomer As Patient, createdDate As Date)
        Dim subReportSVCard As Sv127Report = GetCorrectFiKelaSV127ReportVersion(createdDate)
        ' The phone number falls back from mobile to home to work.
        Dim telephone As String = activeCustomer.PhoneMobile
        If String.IsNullOrEmpty(telephone) Then
            telephone = activeCustomer.PhoneHome
        End If
        If String.IsNullOrEmpty(telephone) Then
            telephone = activeCustomer.PhoneWork
        End If
        subReportSVCard.PatientName = activeCustomer.DisplayedName
        subReportSVCard.BirthDateString = activeCustomer.BirthDate
        subReportSVCard.PhoneNumber = telephone
        subReportSVCard.BirthDateString = activeCustomer.City
        subReportSVCard.Email = activeCustomer.Email
        subReportSVCard.ShowInSwedish = printInSwedish
        ' The card is always printed as page 2 of 2 of the SV3 report.
        subReportSVCard.PageNumber = 2
        subReportSVCard.NumberOfPages = 2

        rptFiSV3_1015.SetSubReport(subReportSVCard)
    End Sub

    Public Function GetCorrectFiKelaSV3SHSReportVersion(journalDate As Date)
        If journalDate > FromDateToUseKelaReportVersion1015 Then
            Return New rptFiKelaSV3SHS_1015 With {
                .CreatedDate = journalDate
        }
        Else
            Return New rptFiKelaSV3SHS
        End If

    End Function

    Function GetCorrectFiKelaSV126ReportVersion(journalDate As Date)
        ' The comparison is strict and includes the time of day, so the new layout starts after
        ' midnight on the switch day.
        If journalDate > FromDateToUseKelaReportVersion1015 Then
            Return New rptFiKelaSV126_1015 With {
                .CreatedDate = journalDate
        }
        Else
            Return New rptFiKelaSV126
        End If
    End Function

    Sub PrintFDoctorCert(ByVal lngID As Integer, ByRef bPrintInSwedish As Boolean)
        Dim FDoctorCertificateReport As New rptFDoctorCertificate
        Dim sSQL As String
        Dim lngPatID As Integer
        Dim lngWorkerID As Integer
        Dim rs As Recordset
        Dim lngRecNo As Integer
        Dim strMsg As String
        Dim rs2 As Recordset
        Dim strAddress As String
        On Error GoTo ErrHandler
        strAddress = ""
        rs = New Recordset
        rs.CursorLocation = CursorLocationEnum.adUseClient
        rs.Open("SELECT * FROM rptFDoctorCert WHERE rptFDoctorCertID = " & lngID, AdoCon, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)
        ' The recordset is detached from the connection after opening, so later reads come from
        ' the client copy.
        rs.ActiveConnection = Nothing
        If Not rs.EOF Then
            WkrPrint.IniWorker(rs.Fields("BID").Value, rs.Fields("RID").Value)
            With FDoctorCertificateReport
                .bShowInSwedish = bPrintInSwedish
                ' The place name is added only when the worker has a postal number; otherwise the
                ' signature line starts with a space.
                If Not IsDBNull(WkrPrint.PostNo) And Trim(WkrPrint.PostNo) <> "" Then
                    strAddress = WkrPrint.PostAdr
                End If

                Dim rptFDoctorCertID As String = rs.Fields("rptFDoctorCertID").Value

                ' Print date
                rs2 = New Recordset
                rs2.CursorLocation = CursorLocationEnum.adUseClient
                rs2.Open("SELECT Dato FROM Journal WHERE RefTBID = " & rs.Fields("rptFDoctorCertID").Value & "AND Kode=" & CStr(22303), AdoCon, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)
                .txtSign1.Text = strAddress & " " & VB6.Format(Date.Parse(rs2.Fields("Dato").Value), "short date")

                ' Print sign and provider id
                .txtSign2.Text = FinnBehandlerNavn(WkrPrint.ID, False)
                ' The provider ID is preferred and the company number is the fallback. Both come
                ' from objWkr, while the name and phone come from WkrPrint.
                If objWkr.ProviderID <> "" Then
                    .txtSign2.Text = .txtSign2.Text & ", " & objWkr.ProviderID
                ElseIf objWkr.CompanySFNo <> "" Then
                    .txtSign2.Text = .txtSign2.Text & ", " & objWkr.CompanySFNo
                End If

                If WkrPrint.Tel1 <> "" Then .txtSign2.Text = .txtSign2.Text & ", " & LoadResString(1104) & " " & WkrPrint.Tel1

                ' Print patient name.
                .txtName.Text = objPas.PasFNavn & " " & objPas.PasENavn

                ' Print patient address.
                If objPas.PasAdr1 <> "" Then
                    .txtAddress.Text = objPas.PasAdr1
                ElseIf objPas.PasAdr2 <> "" Then
                    .txtAddress.Text = objPas.PasAdr2
                End If
                If objPas.PasPostNr <> "" Or objPas.PasPostSted <> "" Then
                    .txtAddress.Text = .txtAddress.Text & ", "
                    .txtAddress.Text = .txtAddress.Text & " " & objPas.PasPostNr
                    .txtAddress.Text = .txtAddress.Text & " " & objPas.PasPostSted
                End If

                ' Print patient phone.
                If objPas.PasTlfPrivat <> "" Then
                    .txtAddress.Text = .txtAddress.Text & ", " & objPas.PasTlfPrivat
                ElseIf objPas.PasTlfArbeid <> "" Then
                    .txtAddress.Text = .txtAddress.Text & ", " & objPas.PasTlfArbeid
                Else
                    ' IkkeNull turns a missing mobile number into empty text, so the ", "
                    ' separator is added even when no phone exists.
                    .txtAddress.Text = .txtAddress.Text & ", " & DataKonv.IkkeNull(objPas.PhoneMobile)
                End If

                ' Print patient social security number.
                If IsDate(objPas.PasFDato) Then
                    .txtSSN.Text = CreateFinnishSSN(objPas.PasFDato, objPas.PasPersNr)
                End If

                ' Print Interpretation of questions.
                .txtWork.Text = DataKonv.IkkeNull(rs.Fields("Employment").Value)
                .txtEmployeer.Text = DataKonv.IkkeNull(rs.Fields("Employeer").Value)
                .txtDisablement.Text = DataKonv.IkkeNull(rs.Fields("Handicap").Value)

                ' Print Work capicity od assesment.
                If Not IsDBNull(rs.Fields("WorkCapicityDate").Value) Then
                    .txtWorkCapacityDay.Text = DatePart(DateInterval.Day, rs.Fields("WorkCapicityDate").Value)
                    .txtWorkCapacityMonth.Text = DatePart(DateInterval.Month, rs.Fields("WorkCapicityDate").Value)
                    .txtWorkCapacityYear.Text = DatePart(DateInterval.Year, rs.Fields("WorkCapicityDate").Value)
                End If

                .txtWorkingCapicity.Text = DataKonv.IkkeNull(rs.Fields("WorkCapicityReduction").Value)
                .txtWorkingCapicityTime.Text = DataKonv.IkkeNull(rs.Fields("WorkCapicityPeriod").Value)

                ' Print Practice day-out date.
                If Not IsDBNull(rs.Fields("VehicleDate").Value) Then
                    .txtIllnessTypeDay.Text = DatePart(DateInterval.Day, rs.Fields("VehicleDate").Value)
                    .txtIllnessTypeMonth.Text = DatePart(DateInterval.Month, rs.Fields("VehicleDate").Value)
                    .txtIllnessTypeYear.Text = DatePart(DateInterval.Year, rs.Fields("VehicleDate").Value)
                End If

                .txtVehicleGeneralTurn.Text = SettX(DataKonv.IkkeNullBool(rs.Fields("VehicleGeneralTurn").Value))
                .txtVehicleTaxiTurn.Text = SettX(DataKonv.IkkeNullBool(rs.Fields("VehicleTaxiTurn").Value))
                .txtVehicleAmbulanceTurn.Text = SettX(DataKonv.IkkeNullBool(rs.Fields("VehicleAmbulanceTurn").Value))
                .txtVehicleOtherTurn.Text = SettX(DataKonv.IkkeNullBool(rs.Fields("VehicleOtherTurn").Value))
                .txtVehicleGeneralReturn.Text = SettX(DataKonv.IkkeNullBool(rs.Fields("VehicleGeneralReturn").Value))
                .txtVehicleTaxiReturn.Text = SettX(DataKonv.IkkeNullBool(rs.Fields("VehicleTaxiReturn").Value))
                .txtVehicleAmbulanceReturn.Text = SettX(DataKonv.IkkeNullBool(rs.Fields("VehicleAmbulanceReturn").Value))
                .txtVehicleOtherReturn.Text = SettX(DataKonv.IkkeNullBool(rs.Fields("VehicleOtherReturn").Value))

                ' Print Companion.
                If DataKonv.IkkeNullBool(rs.Fields("CompanionTurn").Value) Then
                    .txtCompanionTurnYes.Text = SettX(True)
                    .txtCompanionTurnNo.Text = SettX(False)
                Else
                    .txtCompanionTurnNo.Text = SettX(True)
                    .txtCompanionTurnYes.Text = SettX(False)
                End If
                If DataKonv.IkkeNullBool(rs.Fields("CompanionReturn").Value) Then
                    .txtCompanionReturnYes.Text = SettX(True)
                    .txtCompanionReturnNo.Text = SettX(False)
                Else
                    .txtCompanionReturnNo.Text = SettX(True)
                    .txtCompanionReturnYes.Text = SettX(False)
                End If

                ' Print type out of concern.
                Select Case DataKonv.IkkeNullTall(rs.Fields("Concern").Value)
                    Case 2 '  (1, 2 type concern)
                        .txtConcern2.Text = SettX(True)
                        .txtConcern1.Text = SettX(False)
                    Case 1 '  (1 type concern)
                        .txtConcern2.Text = SettX(False)
                        .txtConcern1.Text = SettX(True)
                    Case Else
                        .txtConcern2.Text = SettX(False)
                        .txtConcern1.Text = SettX(False)
                End Select

                ' Print Rehabilitation.
                .txtRehabNoNeed.Text = SettX(DataKonv.IkkeNullBool(rs.Fields("RehabNoNeed").Value))
                .txtRehabInvestigation.Text = SettX(DataKonv.IkkeNullBool(rs.Fields("RehabInvestigation").Value))
                .txtRehabReferred.Text = SettX(DataKonv.IkkeNullBool(rs.Fields("RehabReferred").Value))
                .lineMed.Visible = False
                .lineWork.Visible = False
                ' One box stands for both recommendations, and the two lines show which of them
                ' applies.
                If DataKonv.IkkeNullBool(rs.Fields("RehabRecommendedMed").Value) Or DataKonv.IkkeNullBool(rs.Fields("RehabRecommendedWork").Value) Then
                    .txtRehabRecommended.Text = SettX(True)
                    If DataKonv.IkkeNullBool(rs.Fields("RehabRecommendedMed").Value) Then
                        .lineMed.Visible = True
                    End If
                    If DataKonv.IkkeNullBool(rs.Fields("RehabRecommendedWork").Value) Then
                        .lineWork.Visible = True
                    End If
                Else
                    .txtRehabRecommended.Text = SettX(False)
                End If

                ' Print extra information.
                .txtNotes.Text = DataKonv.IkkeNull(rs.Fields("AdditionalInfo").Value)

                PrintUI.PrintReport(FDoctorCertificateReport, PrintType.Journal)
            End With
            FDoctorCertificateReport = Nothing
        End If

        rs.Close()
        rs = Nothing
        Exit Sub
ErrHandler:
        UserMessage.ShowError(Err.Number & " " & Err.Description & " modFinsk.bas: PrintFDoctorCert")
    End Sub

    ''' <summary>
    ''' Finds other rows sharing anbetid and RID with the non-22000 rows of this invoice, and prints
    ''' invoice and receipt for those that belong to an invoice. Rows that belong to a payment ('B')
    ''' are read but not printed.
    ''' </summary>
    Sub FiPrintAll(ByVal lngFaktID As Integer)
        Dim lngRID As Integer
        Dim lngBID As Integer
        Dim sSQL As String
        Dim rs As Recordset
        Dim lngPayID As Integer
        Dim lngCID As Integer
        Dim lngKelaID As Integer
        Dim strMsg As String
        Dim blnConnectionWasOpen As Boolean
        Dim dblActPayedHon As Double
        Dim ADOTempCon As ADODB.Connection
        On Error GoTo ErrHandler
        lngCID = pubCID


        sSQL = "(Select 'F' as Prefix,JPas.FaktID as TempID, JPas.PID,JOS.hon from Journal as JOS " & _
                "inner join journal as JPas on JOS.anbetid = JPas.anbetid AND JOS.RID = JPas.RID " & _
                "where JOS.Kode <> 22000 And JOS.FaktID = " & lngFaktID & " and JOS.id <> JPas.id and not JPas.FaktID is null) " & _
                "Union (Select 'B' as Prefix, JPas.BetID as TempID, JPas.PID,JOS.Hon from Journal as JOS " & _
                "inner join journal as JPas on JOS.anbetid = JPas.anbetid AND JOS.RID = JPas.RID " & _
                "where JOS.Kode <> 22000 And JOS.FaktID = " & lngFaktID & " and JOS.id <> JPas.id and not JPas.BetID is Null) order by TempID"
        rs = New Recordset
        rs.CursorLocation = CursorLocationEnum.adUseClient
        rs.Open(sSQL, AdoCon, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)

        Do While Not rs.EOF
            If rs.Fields("Prefix").Value = "F" Then
                ' PrintInvoice is given prnFaktId, so the shared value changes on every printed
                ' row.
                prnFaktId = rs.Fields("TempID").Value

                PrintInvoice(prnFaktId, EnumInvoiceType.InvoiceAndReceipt, EnumPaymentType.opEnumOther, Nothing, 0, Nothing)
            End If

            rs.MoveNext()
        Loop

        rs.Close()
        rs = Nothing
        Exit Sub
ErrHandler:
        ErrMod.VisErr("FiPrintAll")
        Err.Clear()
    End Sub

    ''' <summary>
    ''' Prints one KELA form for each Kode 32000 row that shares a TVRID with a non-22000 row of
    ''' invoice lngFaktID. Errors are shown and then cleared, so the caller does not see them.
    ''' </summary>
    Sub FIKelaPrintAll(ByRef lngFaktID As Integer)
        Dim lngRID As Integer
        Dim lngBID As Integer
        Dim sSQL As String
        Dim rs As Recordset
        Dim lngCID As Integer
        Dim lngKelaID As Integer
        Dim strMsg As String
        Dim bPrintSwedish As Boolean
        Dim kelaform As clsKelaTVR
        On Error GoTo ErrHandler

        lngCID = pubCID

        ' LCID 1053 is Swedish (Sweden) and 2077 is Swedish (Finland). Any other UI culture leaves
        ' PrintInSwedish False.
        If System.Threading.Thread.CurrentThread.CurrentUICulture.LCID = 1053 Or System.Threading.Thread.CurrentThread.CurrentUICulture.LCID = 2077 Then
            bPrintSwedish = True
        End If

        sSQL = "SELECT J.BID AS BID, J.RID AS RID, J.TVRID AS TVRID" & " FROM Journal AS J" & " LEFT JOIN Journal as J2 ON J.TVRID = J2.TVRID" & " WHERE J2.FaktID = " & lngFaktID & " AND J2.KODE <> " & CStr(22000) & " AND J.Kode = " & CStr(32000)

        rs = New Recordset
        rs.CursorLocation = CursorLocationEnum.adUseClient
        rs.Open(sSQL, AdoCon, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)
        Do While Not rs.EOF
            If Not IsDBNull(rs.Fields("TVRID").Value) Then
                ' The worker is reloaded for each row because rows can belong to different workers
                ' and clinics.
                WkrPrint.IniWorker(rs.Fields("BID").Value, rs.Fields("RID").Value)
                kelaform = New clsKelaTVR()
                kelaform.PrintInSwedish = bPrintSwedish
                kelaform.KelaID = rs.Fields("TVRID").Value
                kelaform.OpenKela(rs.Fields("TVRID").Value)
                kelaform.PrintKela()
            End If

            rs.MoveNext()
        Loop

        rs.Close()
        rs = Nothing
        Exit Sub
ErrHandler:
        ErrMod.VisErr("modFinsk,FIKelaPrintAll")
        Err.Clear()
    End Sub
End Module
