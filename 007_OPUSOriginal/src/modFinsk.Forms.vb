Option Strict Off
Option Explicit On
' Left out: members moved unchanged out of modFinsk.vb; they wait for the forms/reports Journal, Sv127Report, rptFDoctorCertificate, rptFDoctorCertificate2, rptFiKelaSV126, rptFiKelaSV126_1015, rptFiKelaSV127, rptFiKelaSV127_0117, rptFiKelaSV3SHS, rptFiKelaSV3SHS_1015 (issues 14, 15); members of left-out code clsKelaTVR.PrintKela (clsKelaTVR.Forms.vb), CreateFinnishSSN, FromDateToUseKelaReportVersion0117, FromDateToUseKelaReportVersion1015, PrintInvoice, PrintReport, SettX, modFinsk; what stands nowhere: Day, EArchiveFunctions, rptFiSV3_1015.
' Re-checked s6-e4 (clsKelaTVR.PrintKela builds now, and with it FIKelaPrintAll and PrintFDoctorCert): SetEArchiveFinlandData waits for 032's EArchiveFunctions, AddSV3_1015_SecondPage for Patient.PhoneMobile, FiPrintAll for PrintInvoice.
' Re-checked s7-T (with today's forms in): 3 wait, none compiles yet; first errors: SetEArchiveFinlandData: BC30002 Type 'EArchiveFunctions' is not defined; AddSV3_1015_SecondPage: BC30456 'PhoneMobile' is not a member of 'Patient'; FiPrintAll: BC30451 'PrintInvoice' is not declared.
' s8-journal2: FiPrintAll is back in modFinsk.vb (PrintInvoice builds); SetEArchiveFinlandData compiles now (032's EArchiveFunctions builds) but nothing in the build calls it; AddSV3_1015_SecondPage waits for Patient.PhoneMobile.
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
End Module
