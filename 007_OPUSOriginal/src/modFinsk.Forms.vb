Option Strict Off
Option Explicit On
' Left out: members moved unchanged out of modFinsk.vb; they wait for the forms/reports Journal, Sv127Report, rptFDoctorCertificate, rptFDoctorCertificate2, rptFiKelaSV126, rptFiKelaSV126_1015, rptFiKelaSV127, rptFiKelaSV127_0117, rptFiKelaSV3SHS, rptFiKelaSV3SHS_1015 (issues 14, 15); members of left-out code clsKelaTVR.PrintKela (clsKelaTVR.Forms.vb), CreateFinnishSSN, FromDateToUseKelaReportVersion0117, FromDateToUseKelaReportVersion1015, PrintInvoice, PrintReport, SettX, modFinsk; what stands nowhere: Day, EArchiveFunctions, rptFiSV3_1015.
' Re-checked s6-e4 (clsKelaTVR.PrintKela builds now, and with it FIKelaPrintAll and PrintFDoctorCert): SetEArchiveFinlandData waits for 032's EArchiveFunctions, AddSV3_1015_SecondPage for Patient.PhoneMobile, FiPrintAll for PrintInvoice.
' Re-checked s7-T (with today's forms in): 3 wait, none compiles yet; first errors: SetEArchiveFinlandData: BC30002 Type 'EArchiveFunctions' is not defined; AddSV3_1015_SecondPage: BC30456 'PhoneMobile' is not a member of 'Patient'; FiPrintAll: BC30451 'PrintInvoice' is not declared.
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
End Module
