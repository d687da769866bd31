' Records audit events as rows in an Audit table, using a second ADO connection that is opened
' with the main database's connection string. Init reads the Audit switch from the Ini table over
' the main connection and opens the audit connection. It then checks that the Audit table answers
' a query and writes a session-start row, whose identity becomes the SessionID stamped on every
' later row. AddRecord writes only while State is Active, so Init must succeed before any event is
' logged. GetAuditSQL and ExecAuditSQL run all the SQL and turn database errors into Nothing or
' False instead of raising them. Two collections hold the event codes as decimal strings and map
' them to localized descriptions.
Option Strict Off
Option Explicit On

Imports OPUS.[Global]
Imports OPUS.UI.General
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Friend Class clsAudit

	''' <summary>
	''' Replaced by a new, unopened connection on every Init, so any reference taken from CnnAuditDB
	''' before a later Init points at the old, closed object.
	''' </summary>
	Private m_cnnAuditDB As ADODB.Connection
	''' <summary>
	''' Supplied by the caller of Init. Ini settings and the server time for each row are read
	''' through it, not through the audit connection.
	''' </summary>
	Private m_cnnOpusDB As ADODB.Connection

    ''' <summary>
    ''' Identity of this session's start row. It is 0 until the first successful session start and
    ''' is written into the SessionID column of every row.
    ''' </summary>
    Private m_lSessionID As Integer
    ''' <summary>
    ''' Gate for AddRecord: rows are inserted only while this is Active.
    ''' </summary>
    Private m_State As AuditState

    ''' <summary>
    ''' Keyed by the event code as a decimal string, for example "1000", with the localized text as
    ''' the item.
    ''' </summary>
    Private m_colAuditEventDescriptions As Collection
    Private m_colAuditEventIDs As Collection



    ''' <summary>
    ''' Fills both collections from the AuditEvent enum. The properties must already hold new
    ''' Collection objects, which the constructor creates first.
    ''' </summary>
    Private Sub InitAuditEventCollections()
        Dim col As Collection

        ' Insertion order here is the order callers see when iterating. It is neither numeric nor
        ' declaration order: SessionStart (1000) comes before SessionEnd (1010), and 5050 comes
        ' last.
        col = AuditEventIDs
        ' CStr on an enum yields its underlying number, so this adds the string "1000", not the
        ' member name.
        col.Add(CStr(AuditEvent.SessionStart))
        col.Add(CStr(AuditEvent.SessionEnd))
        col.Add(CStr(AuditEvent.SessionAbort))
        col.Add(CStr(AuditEvent.LoginOK))
        col.Add(CStr(AuditEvent.LoginFail))
        col.Add(CStr(AuditEvent.LoginAbort))
        col.Add(CStr(AuditEvent.SelectWorker))
        col.Add(CStr(AuditEvent.SelectPatient))
        col.Add(CStr(AuditEvent.SelectPatientEmergency))
        col.Add(CStr(AuditEvent.LockedPatient))
        col.Add(CStr(AuditEvent.UnlockedPatient))
        col.Add(CStr(AuditEvent.ViewPatient))
        col.Add(CStr(AuditEvent.ViewRecord))
        col.Add(CStr(AuditEvent.ViewHealth))
        col.Add(CStr(AuditEvent.InsertHealth))
        col.Add(CStr(AuditEvent.UpdateHealth))
        col.Add(CStr(AuditEvent.DeleteHealth))
        col.Add(CStr(AuditEvent.ViewPerio))
        col.Add(CStr(AuditEvent.EndViewRecord))
        col.Add(CStr(AuditEvent.ViewTVR))
        col.Add(CStr(AuditEvent.ViewTVRCopy))
        col.Add(CStr(AuditEvent.ViewPivotReportData))
        col.Add(CStr(AuditEvent.InsertPatient))
        col.Add(CStr(AuditEvent.UpdatePatient))
        col.Add(CStr(AuditEvent.DeletePatient))
        col.Add(CStr(AuditEvent.InsertDentalRecord))
        col.Add(CStr(AuditEvent.UpdateDentalRecord))
        col.Add(CStr(AuditEvent.DeleteDentalRecord))
        col.Add(CStr(AuditEvent.BypassTodaysCodeFileDeletion))
        col.Add(CStr(AuditEvent.BypassTodaysCodeSSNChange))
        col.Add(CStr(AuditEvent.ResetDentalRecord))
        col.Add(CStr(AuditEvent.InsertPerioRecord))
        col.Add(CStr(AuditEvent.UpdatePerioRecord))
        col.Add(CStr(AuditEvent.DeletePerioRecord))
        col.Add(CStr(AuditEvent.InsertSMS))
        col.Add(CStr(AuditEvent.UpdateSMS))
        col.Add(CStr(AuditEvent.DeleteSMS))
        col.Add(CStr(AuditEvent.DeleteBookingPermanently))
        col.Add(CStr(AuditEvent.DeletePreblockPermanently))
        col.Add(CStr(AuditEvent.DeleteBooking))
        col.Add(CStr(AuditEvent.InsertExternalUser))
        col.Add(CStr(AuditEvent.InsertUserRole))
        col.Add(CStr(AuditEvent.UpdateExternalUser))
        col.Add(CStr(AuditEvent.UpdateUserRole))
        col.Add(CStr(AuditEvent.DeleteExternalUser))
        col.Add(CStr(AuditEvent.DeleteUserRole))
        col.Add(CStr(AuditEvent.DeleteUserGroup))
        col.Add(CStr(AuditEvent.DeleteUserUserGroup))
        col.Add(CStr(AuditEvent.InsertTVR))
        col.Add(CStr(AuditEvent.KRR_UpdatePatient))
        col.Add(CStr(AuditEvent.KRR_UpdatePatients))
        col.Add(CStr(AuditEvent.KRR_UpdatePatientsWithoutMobileAndEmail))
        col.Add(CStr(AuditEvent.TransferEconomy))
        col.Add(CStr(AuditEvent.TransferInvoices))
        col.Add(CStr(AuditEvent.InvoiceAsLoss))
        col.Add(CStr(AuditEvent.RegressRegistrationForInvoice))
        col.Add(CStr(AuditEvent.PrintDentalRecordAll))
        col.Add(CStr(AuditEvent.PrintDentalRecordDiag))
        col.Add(CStr(AuditEvent.PrintDentalRecordPlan))
        col.Add(CStr(AuditEvent.PrintDentalRecordProgNotes))
        col.Add(CStr(AuditEvent.PrintPerioChart))
        col.Add(CStr(AuditEvent.PrintTraumaDiagnoseChart))
        col.Add(CStr(AuditEvent.PrintTraumaTreatmentChart))
        col.Add(CStr(AuditEvent.PrintPaymentPlan))
        col.Add(CStr(AuditEvent.PrintPaymentPlanCopy))
        col.Add(CStr(AuditEvent.PrintInv))
        col.Add(CStr(AuditEvent.PrintInvCopy))
        col.Add(CStr(AuditEvent.PrintReceipt))
        col.Add(CStr(AuditEvent.PrintReceiptCopy))
        col.Add(CStr(AuditEvent.PrintTVR))
        col.Add(CStr(AuditEvent.PrintTVRCopy))
        col.Add(CStr(AuditEvent.PrintReferral))
        col.Add(CStr(AuditEvent.PrintReferralCopy))
        col.Add(CStr(AuditEvent.PrintEpicrisisGeneral))
        col.Add(CStr(AuditEvent.PrintEpicrisisGeneralCopy))
        col.Add(CStr(AuditEvent.PrintEpicrisisEndo))
        col.Add(CStr(AuditEvent.PrintEpicrisisEndoCopy))
        col.Add(CStr(AuditEvent.PrintEpicrisisPerio))
        col.Add(CStr(AuditEvent.PrintEpicrisisPerioCopy))
        col.Add(CStr(AuditEvent.PrintEpicrisisTrauma))
        col.Add(CStr(AuditEvent.PrintEpicrisisTraumaCopy))
        col.Add(CStr(AuditEvent.PrintDentalLabInstruction))
        col.Add(CStr(AuditEvent.PrintDentalLabInstructionCopy))
        col.Add(CStr(AuditEvent.PrintPrescription))
        col.Add(CStr(AuditEvent.PrintPrescriptionCopy))
        col.Add(CStr(AuditEvent.EPrescriptionRegistered))
        col.Add(CStr(AuditEvent.EPrescriptionSent))
        col.Add(CStr(AuditEvent.EPrescriptionPrinted))
        col.Add(CStr(AuditEvent.EPrescriptionFax))
        col.Add(CStr(AuditEvent.EPrescriptionPhone))
        col.Add(CStr(AuditEvent.EPrescriptionUnknown))
        col.Add(CStr(AuditEvent.EPrescriptionLocal))
        col.Add(CStr(AuditEvent.EPrescriptionLocalDraft))
        col.Add(CStr(AuditEvent.EPrescriptionDiscontinued))
        col.Add(CStr(AuditEvent.EPrescriptionRegisteredDraft))
        col.Add(CStr(AuditEvent.EPrescriptionPhoneDraft))
        col.Add(CStr(AuditEvent.EPrescriptionFaxDraft))
        col.Add(CStr(AuditEvent.EPrescriptionFMOpened))
        col.Add(CStr(AuditEvent.PrintTurnoverSurvey))
        col.Add(CStr(AuditEvent.PrintPayableSurvey))
        col.Add(CStr(AuditEvent.PrintPaymentSurvey))
        col.Add(CStr(AuditEvent.PrintViewPivotReport))
        col.Add(CStr(AuditEvent.PrintHealthDeclaration))
        col.Add(CStr(AuditEvent.PrintArchiveList))
        col.Add(CStr(AuditEvent.InsertFileHandling))
        col.Add(CStr(AuditEvent.UpdateFileHandling))
        col.Add(CStr(AuditEvent.DeleteFileHandling))
        col.Add(CStr(AuditEvent.PermanentDeleteFileHandling))
        col.Add(CStr(AuditEvent.ExportFileHandling))
        col.Add(CStr(AuditEvent.CopyFileHandling))
        col.Add(CStr(AuditEvent.OCRFileReading))
        col.Add(CStr(AuditEvent.PaymentRejectionDateOverride))

        ' Descriptions are added with the same decimal-string key. Read them by key, such as
        ' AuditEventDescriptions("4110"), never by position, because this list holds entries the
        ' ID list above lacks and the two collections do not line up.
        col = AuditEventDescriptions
        ' Collection.Add raises an error on a duplicate key, so each event code may appear only
        ' once in this list, or construction fails.
        col.Add(LoadResString("AuditEvent_SessionStart"), CStr(AuditEvent.SessionStart))
        col.Add(LoadResString("AuditEvent_SessionEnd"), CStr(AuditEvent.SessionEnd))
        col.Add(LoadResString("AuditEvent_SessionAbort"), CStr(AuditEvent.SessionAbort))
        col.Add(LoadResString("AuditEvent_LoginOK"), CStr(AuditEvent.LoginOK))
        col.Add(LoadResString("AuditEvent_LoginFail"), CStr(AuditEvent.LoginFail))
        col.Add(LoadResString("AuditEvent_LoginAbort"), CStr(AuditEvent.LoginAbort))
        col.Add(LoadResString("AuditEvent_SelectWorker"), CStr(AuditEvent.SelectWorker))
        col.Add(LoadResString("AuditEvent_SelectPatient"), CStr(AuditEvent.SelectPatient))
        col.Add(LoadResString("AuditEvent_SelectPatientEmergency"), CStr(AuditEvent.SelectPatientEmergency))
        col.Add(LoadResString("AuditEvent_LockedPatient"), CStr(AuditEvent.LockedPatient))
        col.Add(LoadResString("AuditEvent_UnlockedPatient"), CStr(AuditEvent.UnlockedPatient))
        col.Add(LoadResString("AuditEvent_ViewPatient"), CStr(AuditEvent.ViewPatient))
        col.Add(LoadResString("AuditEvent_ViewRecord"), CStr(AuditEvent.ViewRecord))
        col.Add(LoadResString("AuditEvent_ViewHealth"), CStr(AuditEvent.ViewHealth))
        col.Add(LoadResString("AuditEvent_InsertHealth"), CStr(AuditEvent.InsertHealth))
        col.Add(LoadResString("AuditEvent_UpdateHealth"), CStr(AuditEvent.UpdateHealth))
        col.Add(LoadResString("AuditEvent_DeleteHealth"), CStr(AuditEvent.DeleteHealth))
        col.Add(LoadResString("AuditEvent_ViewPerio"), CStr(AuditEvent.ViewPerio))
        col.Add(LoadResString("AuditEvent_EndViewRecord"), CStr(AuditEvent.EndViewRecord))
        col.Add(LoadResString("AuditEvent_ViewTVR"), CStr(AuditEvent.ViewTVR))
        col.Add(LoadResString("AuditEvent_ViewTVRCopy"), CStr(AuditEvent.ViewTVRCopy))
        col.Add(LoadResString("AuditEvent_ViewPivotReportData"), CStr(AuditEvent.ViewPivotReportData))
        col.Add(LoadResString("AuditEvent_InsertPatient"), CStr(AuditEvent.InsertPatient))
        col.Add(LoadResString("AuditEvent_UpdatePatient"), CStr(AuditEvent.UpdatePatient))
        col.Add(LoadResString("AuditEvent_DeletePatient"), CStr(AuditEvent.DeletePatient))
        col.Add(LoadResString("AuditEvent_InsertDentalRecord"), CStr(AuditEvent.InsertDentalRecord))
        col.Add(LoadResString("AuditEvent_UpdateDentalRecord"), CStr(AuditEvent.UpdateDentalRecord))
        col.Add(LoadResString("AuditEvent_DeleteDentalRecord"), CStr(AuditEvent.DeleteDentalRecord))
        col.Add(LoadResString("AuditEvent_BypassTodaysCodeFileDeletion"), CStr(AuditEvent.BypassTodaysCodeFileDeletion))
        col.Add(LoadResString("AuditEvent_BypassTodaysCodeSSNChange"), CStr(AuditEvent.BypassTodaysCodeSSNChange))
        col.Add(LoadResString("AuditEvent_ResetDentalRecord"), CStr(AuditEvent.ResetDentalRecord))
        col.Add(LoadResString("AuditEvent_InsertPerioRecord"), CStr(AuditEvent.InsertPerioRecord))
        col.Add(LoadResString("AuditEvent_UpdatePerioRecord"), CStr(AuditEvent.UpdatePerioRecord))
        col.Add(LoadResString("AuditEvent_DeletePerioRecord"), CStr(AuditEvent.DeletePerioRecord))
        col.Add(LoadResString("AuditEvent_InsertSMS"), CStr(AuditEvent.InsertSMS))
        col.Add(LoadResString("AuditEvent_UpdateSMS"), CStr(AuditEvent.UpdateSMS))
        col.Add(LoadResString("AuditEvent_DeleteSMS"), CStr(AuditEvent.DeleteSMS))
        col.Add(LoadResString("AuditEvent_DeleteBookingPermanently"), CStr(AuditEvent.DeleteBookingPermanently))
        col.Add(LoadResString("AuditEvent_DeletePreblockPermanently"), CStr(AuditEvent.DeletePreblockPermanently))
        col.Add(LoadResString("AuditEvent_DeleteBooking"), CStr(AuditEvent.DeleteBooking))
        col.Add(LoadResString("AuditEvent_InsertExternalUser"), CStr(AuditEvent.InsertExternalUser))
        col.Add(LoadResString("AuditEvent_InsertUserRole"), CStr(AuditEvent.InsertUserRole))
        col.Add(LoadResString("AuditEvent_UpdateExternalUser"), CStr(AuditEvent.UpdateExternalUser))
        col.Add(LoadResString("AuditEvent_UpdateUserRole"), CStr(AuditEvent.UpdateUserRole))
        col.Add(LoadResString("AuditEvent_DeleteExternalUser"), CStr(AuditEvent.DeleteExternalUser))
        col.Add(LoadResString("AuditEvent_DeleteUserRole"), CStr(AuditEvent.DeleteUserRole))
        col.Add(LoadResString("AuditEvent_DeleteUserGroup"), CStr(AuditEvent.DeleteUserGroup))
        col.Add(LoadResString("AuditEvent_DeleteUserUserGroup"), CStr(AuditEvent.DeleteUserUserGroup))
        col.Add(LoadResString("AuditEvent_InsertTVR"), CStr(AuditEvent.InsertTVR))
        col.Add(LoadResString("AuditEvent_KRR_UpdatePatient"), CStr(AuditEvent.KRR_UpdatePatient))
        col.Add(LoadResString("AuditEvent_KRR_UpdatePatients"), CStr(AuditEvent.KRR_UpdatePatients))
        col.Add(LoadResString("AuditEvent_KRR_UpdatePatientsWithoutMobileAndEmail"), CStr(AuditEvent.KRR_UpdatePatientsWithoutMobileAndEmail))
        col.Add(LoadResString("AuditEvent_TransferEconomy"), CStr(AuditEvent.TransferEconomy))
        col.Add(LoadResString("AuditEvent_TransferInvoices"), CStr(AuditEvent.TransferInvoices))
        col.Add(LoadResString("AuditEvent_InvoiceAsLoss"), CStr(AuditEvent.InvoiceAsLoss))
        col.Add(LoadResString("AuditEvent_RegressRegistrationForInvoice"), CStr(AuditEvent.RegressRegistrationForInvoice))
        col.Add(LoadResString("AuditEvent_PrintDentalRecordAll"), CStr(AuditEvent.PrintDentalRecordAll))
        col.Add(LoadResString("AuditEvent_PrintDentalRecordDiag"), CStr(AuditEvent.PrintDentalRecordDiag))
        col.Add(LoadResString("AuditEvent_PrintDentalRecordPlan"), CStr(AuditEvent.PrintDentalRecordPlan))
        col.Add(LoadResString("AuditEvent_PrintDentalRecordProgNotes"), CStr(AuditEvent.PrintDentalRecordProgNotes))
        col.Add(LoadResString("AuditEvent_PrintPerioChart"), CStr(AuditEvent.PrintPerioChart))
        col.Add(LoadResString("AuditEvent_PrintTraumaDiagnoseChart"), CStr(AuditEvent.PrintTraumaDiagnoseChart))
        col.Add(LoadResString("AuditEvent_PrintTraumaTreatmentChart"), CStr(AuditEvent.PrintTraumaTreatmentChart))
        col.Add(LoadResString("AuditEvent_PrintPaymentPlan"), CStr(AuditEvent.PrintPaymentPlan))
        col.Add(LoadResString("AuditEvent_PrintPaymentPlanCopy"), CStr(AuditEvent.PrintPaymentPlanCopy))
        col.Add(LoadResString("AuditEvent_PrintInv"), CStr(AuditEvent.PrintInv))
        col.Add(LoadResString("AuditEvent_PrintInvCopy"), CStr(AuditEvent.PrintInvCopy))
        col.Add(LoadResString("AuditEvent_PrintReceipt"), CStr(AuditEvent.PrintReceipt))
        col.Add(LoadResString("AuditEvent_PrintReceiptCopy"), CStr(AuditEvent.PrintReceiptCopy))
        col.Add(LoadResString("AuditEvent_PrintTVR"), CStr(AuditEvent.PrintTVR))
        col.Add(LoadResString("AuditEvent_PrintTVRCopy"), CStr(AuditEvent.PrintTVRCopy))
        col.Add(LoadResString("AuditEvent_PrintReferral"), CStr(AuditEvent.PrintReferral))
        col.Add(LoadResString("AuditEvent_PrintReferralCopy"), CStr(AuditEvent.PrintReferralCopy))
        col.Add(LoadResString("AuditEvent_PrintEpicrisisGeneral"), CStr(AuditEvent.PrintEpicrisisGeneral))
        col.Add(LoadResString("AuditEvent_PrintEpicrisisGeneralCopy"), CStr(AuditEvent.PrintEpicrisisGeneralCopy))
        col.Add(LoadResString("AuditEvent_PrintEpicrisisEndo"), CStr(AuditEvent.PrintEpicrisisEndo))
        col.Add(LoadResString("AuditEvent_PrintEpicrisisEndoCopy"), CStr(AuditEvent.PrintEpicrisisEndoCopy))
        col.Add(LoadResString("AuditEvent_PrintEpicrisisPerio"), CStr(AuditEvent.PrintEpicrisisPerio))
        col.Add(LoadResString("AuditEvent_PrintEpicrisisPerioCopy"), CStr(AuditEvent.PrintEpicrisisPerioCopy))
        col.Add(LoadResString("AuditEvent_PrintEpicrisisTrauma"), CStr(AuditEvent.PrintEpicrisisTrauma))
        col.Add(LoadResString("AuditEvent_PrintEpicrisisTraumaCopy"), CStr(AuditEvent.PrintEpicrisisTraumaCopy))
        col.Add(LoadResString("AuditEvent_PrintDentalLabInstruction"), CStr(AuditEvent.PrintDentalLabInstruction))
        col.Add(LoadResString("AuditEvent_PrintDentalLabInstructionCopy"), CStr(AuditEvent.PrintDentalLabInstructionCopy))
        col.Add(LoadResString("AuditEvent_PrintPrescription"), CStr(AuditEvent.PrintPrescription))
        col.Add(LoadResString("AuditEvent_PrintPrescriptionCopy"), CStr(AuditEvent.PrintPrescriptionCopy))
        col.Add(LoadResString("AuditEvent_EPrescriptionRegistered"), CStr(AuditEvent.EPrescriptionRegistered))
        col.Add(LoadResString("AuditEvent_EPrescriptionSent"), CStr(AuditEvent.EPrescriptionSent))
        col.Add(LoadResString("AuditEvent_EPrescriptionPrinted"), CStr(AuditEvent.EPrescriptionPrinted))
        col.Add(LoadResString("AuditEvent_EPrescriptionFax"), CStr(AuditEvent.EPrescriptionFax))
        col.Add(LoadResString("AuditEvent_EPrescriptionPhone"), CStr(AuditEvent.EPrescriptionPhone))
        col.Add(LoadResString("AuditEvent_EPrescriptionUnknown"), CStr(AuditEvent.EPrescriptionUnknown))
        col.Add(LoadResString("AuditEvent_EPrescriptionLocal"), CStr(AuditEvent.EPrescriptionLocal))
        col.Add(LoadResString("AuditEvent_EPrescriptionLocalDraft"), CStr(AuditEvent.EPrescriptionLocalDraft))
        col.Add(LoadResString("AuditEvent_EPrescriptionDiscontinued"), CStr(AuditEvent.EPrescriptionDiscontinued))
        col.Add(LoadResString("AuditEvent_EPrescriptionRegisteredDraft"), CStr(AuditEvent.EPrescriptionRegisteredDraft))
        col.Add(LoadResString("AuditEvent_EPrescriptionPhoneDraft"), CStr(AuditEvent.EPrescriptionPhoneDraft))
        col.Add(LoadResString("AuditEvent_EPrescriptionFaxDraft"), CStr(AuditEvent.EPrescriptionFaxDraft))
        col.Add(LoadResString("AuditEvent_EPrescriptionFMOpened"), CStr(AuditEvent.EPrescriptionFMOpened))
        col.Add(LoadResString("AuditEvent_PrintTurnoverSurvey"), CStr(AuditEvent.PrintTurnoverSurvey))
        col.Add(LoadResString("AuditEvent_PrintPayableSurvey"), CStr(AuditEvent.PrintPayableSurvey))
        col.Add(LoadResString("AuditEvent_PrintPaymentSurvey"), CStr(AuditEvent.PrintPaymentSurvey))
        col.Add(LoadResString("AuditEvent_PrintViewPivotReport"), CStr(AuditEvent.PrintViewPivotReport))
        col.Add(LoadResString("AuditEvent_PrintHealthDeclaration"), CStr(AuditEvent.PrintHealthDeclaration))
        col.Add(LoadResString("AuditEvent_PrintArchiveList"), CStr(AuditEvent.PrintArchiveList))
        col.Add(LoadResString("AuditEvent_InsertFileHandling"), CStr(AuditEvent.InsertFileHandling))
        col.Add(LoadResString("AuditEvent_UpdateFileHandling"), CStr(AuditEvent.UpdateFileHandling))
        col.Add(LoadResString("AuditEvent_DeleteFileHandling"), CStr(AuditEvent.DeleteFileHandling))
        col.Add(LoadResString("AuditEvent_PermanentDeleteFileHandling"), CStr(AuditEvent.PermanentDeleteFileHandling))
        col.Add(LoadResString("AuditEvent_ExportFileHandling"), CStr(AuditEvent.ExportFileHandling))
        col.Add(LoadResString("AuditEvent_CopyFileHandling"), CStr(AuditEvent.CopyFileHandling))
        ' These three web-booking codes (4520 to 4522) get descriptions but are not added to
        ' AuditEventIDs.
        col.Add(LoadResString("AuditEvent_InsertBookingFromWeb"), CStr(AuditEvent.InsertBookingFromWeb))
        col.Add(LoadResString("AuditEvent_UpdateBookingFromWeb"), CStr(AuditEvent.UpdateBookingFromWeb))
        col.Add(LoadResString("AuditEvent_DeleteBookingFromWeb"), CStr(AuditEvent.DeleteBookingFromWeb))
        ' The resource name used here differs from the enum member it is keyed under. Renaming
        ' either side must keep this pairing, or LoadResString will look up a different entry.
        col.Add(LoadResString("AuditEvent_KIDFileReading"), CStr(AuditEvent.OCRFileReading))
        col.Add(LoadResString("AuditEvent_PaymentRejectionDateOverride"), CStr(AuditEvent.PaymentRejectionDateOverride))
    End Sub


	''' <summary>
	''' Leaves the object usable but inert: both connections exist but are unopened, and State stays
	''' Inactive until Init succeeds.
	''' </summary>
	Public Sub New()
		MyBase.New()

        State = AuditState.Inactive
        CnnAuditDB = New ADODB.Connection
        CnnOpusDB = New ADODB.Connection
        ' The collections must exist before InitAuditEventCollections runs, because that method
        ' adds straight into these properties.
        AuditEventIDs = New Collection
        AuditEventDescriptions = New Collection

        InitAuditEventCollections()
	End Sub


    ''' <summary>
    ''' Turns auditing on only when Ini.Audit is "1", the audit connection opens, the Audit table
    ''' can be queried, and the session-start row has been written and stamped. Every other outcome
    ''' leaves State Inactive, except that an exception is raised again to the caller.
    ''' </summary>
    Friend Function Init(ByVal cnnOpus As ADODB.Connection) As AuditState
        Dim sValue As String
        Dim sSQLComm As String
        Dim bImpersonating As Boolean = False

        On Error GoTo ErrorHandler

        With Me
            ' Set first so that each early Exit Function below leaves auditing switched off unless
            ' a later step turns it on.
            .State = AuditState.Inactive

            .CnnOpusDB = cnnOpus
            ' A fresh connection is used so that a connection already opened by an earlier Init is
            ' not reopened. The old connection is closed before it is replaced.
            If .CnnAuditDB IsNot Nothing AndAlso .CnnAuditDB.State <> ADODB.ObjectStateEnum.adStateClosed Then
                .CnnAuditDB.Close()
            End If
            .CnnAuditDB = New ADODB.Connection

            ' GetAuditSQL returns an empty string when the row or value is missing, and Nothing
            ' when the query fails. Both fall into the first Case below and leave auditing off.
            sSQLComm = "select Audit from [dbo].[Ini]"
            sValue = CStr(.GetAuditSQL(.CnnOpusDB, sSQLComm))

            ' Only "1" enables auditing. Any other value, such as "2" or "yes", matches no Case
            ' and also leaves State Inactive.
            Select Case sValue
                Case Nothing, "", "0"
                Case "1"

                    ' Åbn database med autentificering
                    sSQLComm = "select ISNULL(AuditDB, '') from Ini"
                    ' ISNULL turns a NULL column into an empty string, so a NULL AuditDB takes the
                    ' Else branch below.
                    sValue = CStr(.GetAuditSQL(.CnnOpusDB, sSQLComm))
                    ' Both branches open the audit connection with the main database's connection
                    ' string. The only difference is that the Else branch wraps Open in
                    ' impersonation when the login info asks for it.
                    If sValue <> "" Then
                        .CnnAuditDB.ConnectionString = .CnnOpusDB.ConnectionString
                        .CnnAuditDB.Open()
                    Else
                        .CnnAuditDB.ConnectionString = String.Copy(.CnnOpusDB.ConnectionString)
                        With OpusGlobal.Instance.LoginInfo
                            If .Impersonation Then
                                ' Impersonation is held only around Open. The flag lets the error
                                ' handler undo it if Open throws before StopImpersonate runs.
                                .StartImpersonate()
                                bImpersonating = True
                            End If
                            CnnAuditDB.Open()
                            If .Impersonation Then
                                .StopImpersonate()
                                bImpersonating = False
                            End If
                        End With
                    End If

                    ' Er der nogen tabel med revisions data
                    sSQLComm = "select Top 1 ID FROM [dbo].[Audit]"
                    ' Nothing here means the query itself failed, for example because the table is
                    ' missing. An empty table returns an empty string, which is not Nothing, so it
                    ' passes this check.
                    If .GetAuditSQL(.CnnAuditDB, sSQLComm) Is Nothing Then
                        Exit Function
                    End If

                    ' Must come before AddRecord, which refuses to write unless State is already
                    ' Active.
                    .State = AuditState.Active
                    ' The start row is inserted with the SessionID held at that moment (0 on the
                    ' first Init, the previous session's ID on a later Init). setSessionID then
                    ' replaces SessionID with the new row's identity.
                    If (.AddRecord(pubWID, pubCID, GLBPID, AuditTable.NoTable, 0, 0, AuditType.Session, AuditEvent.SessionStart, AuditSeverity.Medium, "Session Started", True) <> AuditResult.Success) Then
                        Exit Function
                    End If

                    ' Stamps the start row with its own identity. For an identity of 57 this runs:
                    ' update [dbo].[Audit] set SessionID = 57, Comment = 'SessionID 57 Start'
                    ' where ID=57. Success exits with State Active.
                    sSQLComm = "update [dbo].[Audit] set SessionID = " & .SessionID.ToString & ", Comment = 'SessionID " & .SessionID.ToString & " Start' where ID=" & .SessionID.ToString
                    If .ExecAuditSQL(.CnnAuditDB, sSQLComm) Then
                        Exit Function
                    End If

                    ' Reached only when the stamping update fails, so auditing is switched off
                    ' again.
                    .State = AuditState.Inactive
            End Select

        End With

        Exit Function

' Errors inside GetAuditSQL, ExecAuditSQL and AddRecord are handled there, so this handler sees
' failures from Close, Open, impersonation and the connection-string assignments.
ErrorHandler:
        If bImpersonating Then
            OpusGlobal.Instance.LoginInfo.StopImpersonate()
        End If
        ' Appends " OPUS" on a new line to the message and raises the error again with its
        ' original number and source.
        Err.Description = Err.Description & vbLf & " OPUS"
        Err.Raise(Err.Number, Err.Source, Err.Description)
    End Function


    ''' <summary>
    ''' Returns the first column of the first row as a string. It returns an empty string when there
    ''' is no recordset, no row, or a DBNull value, and Nothing when the command fails. Callers rely
    ''' on this difference between Nothing and an empty string.
    ''' </summary>
    Friend Function GetAuditSQL(ByVal cnnDB As ADODB.Connection, ByVal sqlCommandText As String, Optional ByVal bShowErr As Boolean = False) As Object

        Dim o As Object
        Dim rst As ADODB.Recordset
        Dim o_Error As ADODB.Error
        Dim value As String

        On Error GoTo ErrorHandler
        rst = Nothing
        With cnnDB
            value = ""

            ' The second argument is ADO's records-affected output. It is only filled in and never
            ' read.
            rst = .Execute(sqlCommandText, o)

            If Not (rst Is Nothing) Then
                If Not rst.EOF Then
                    If Not IsDbNull(rst.Fields.Item(0).Value) Then
                        value = CStr(rst.Fields.Item(0).Value)
                    End If
                End If
                ' The recordset is closed right after its single value is read, so no cursor stays
                ' open on the connection between calls.
                rst.Close()
                rst = Nothing
            Else
                rst = Nothing
            End If

            Return value
        End With

' Unless bShowErr is set, the failure is silent. When it is set, every error in the connection's
' Errors collection is shown to the user, one message each.
ErrorHandler:
        If bShowErr Then
            For Each o_Error In cnnDB.Errors
                UserMessage.ShowError(o_Error.Description & vbCrLf & "Error #: " & CStr(o_Error.Number) & vbCrLf & "State: " & o_Error.SQLState)
            Next o_Error
        End If
        ' Clearing the error and returning Nothing lets callers test for failure without an On
        ' Error block of their own.
        Err.Clear()
        Return Nothing
    End Function


    ''' <summary>
    ''' Runs a command that returns no rows. It yields True on success and False on any error,
    ''' optionally showing each ADO error to the user first.
    ''' </summary>
    Friend Function ExecAuditSQL(ByVal cnnDB As ADODB.Connection, ByVal sqlCommandText As String, Optional ByVal lRecords As Integer = 0, Optional ByVal bShowErr As Boolean = False) As Boolean
        Dim errLoop As ADODB.Error

        On Error GoTo ErrorHandler

        With cnnDB
            ' lRecords is passed ByVal, so the affected-row count written by Execute stays inside
            ' this method and never reaches the caller.
            .Execute(sqlCommandText, lRecords)
        End With

        Return True

ErrorHandler:
        If bShowErr Then
            For Each errLoop In cnnDB.Errors
                UserMessage.ShowError(errLoop.Description & vbCrLf & "Error #: " & errLoop.Number.ToString & vbCrLf & "State: " & errLoop.SQLState.ToString)
            Next errLoop
        End If
        Err.Clear()

        Return False
    End Function


    ''' <summary>
    ''' Inserts one audit row stamped with the current SessionID, computer ID and login user ID. It
    ''' returns Success or Failure, and every path overwrites the initial None, including the catch
    ''' block.
    ''' </summary>
    Friend Function AddRecord(ByVal workerID As Integer, ByVal companyID As Integer, ByVal patientID As Integer, ByVal tableID As AuditTable, ByVal recordID As Integer, _
                              ByVal codeID As Integer, ByVal typeID As AuditType, ByVal eventID As AuditEvent, ByVal severityID As AuditSeverity, _
                              Optional ByVal comment As String = "", Optional ByVal setSessionID As Boolean = False) As AuditResult

        Dim TimeStamp As Date = Nothing
        Dim Strings As String = ""
        Dim sSQLComm As String = ""

        AddRecord = AuditResult.None
        Try
            With OpusGlobal.Instance
                ' Doubles single quotes so the comment can sit inside a SQL string literal. For
                ' example, it's becomes it''s and is stored back as it's.
                comment = comment.Replace("'", "''")

                ' When auditing is off, nothing is written and Failure is returned, so callers
                ' cannot tell a disabled audit from a failed insert by the result alone.
                If State = clsAudit.AuditState.Active Then
                    ' The time comes from the main database server's getdate(), not the client
                    ' clock, so rows from different workstations share one time source.
                    TimeStamp = CDate(GetAuditSQL(CnnOpusDB, "select getdate()"))
                    ' In this format pattern, mm after yyyy is the month, mm after hh is the
                    ' minutes, and hh is the hour on a 24-hour clock.
                    Strings = "'" & VB6.Format(TimeStamp, "yyyy.mm.dd hh:mm:ss") & "', "
                    Strings = Strings & SessionID.ToString & ", "
                    Strings = Strings & .ActiveComputer.ComputerID.ToString & ", "
                    Strings = Strings & .ActiveUser.UserID.ToString & ", "
                    Strings = Strings & workerID.ToString & ", "
                    Strings = Strings & companyID.ToString & ", "
                    Strings = Strings & patientID.ToString & ", "
                    ' GetHashCode on an Integer-based enum returns its underlying value, so
                    ' AuditTable.Health writes "2" and AuditEvent.UpdatePatient writes "4110". On
                    ' the Integer codeID it returns the number itself.
                    Strings = Strings & tableID.GetHashCode.ToString & ", "
                    Strings = Strings & recordID.ToString & ", "
                    Strings = Strings & codeID.GetHashCode.ToString & ", "
                    Strings = Strings & typeID.GetHashCode.ToString & ", "
                    Strings = Strings & eventID.GetHashCode.ToString & ", "
                    Strings = Strings & severityID.GetHashCode.ToString & ", "
                    ' Only the comment is quoted and escaped. Every other value is a number built
                    ' from integers, so only the comment is written as a quoted string in the SQL.
                    Strings = Strings & "'" & comment & "'"

                    ' The column list must stay in the same order as the values built above:
                    ' TimeStamp, SessionID, ClientID, LoginID, WorkerID, CompanyID, PatientID,
                    ' TableID, RecordID, CodeID, TypeID, EventID, SeverityID, Comment.
                    sSQLComm = "insert into [dbo].[Audit] (TimeStamp, SessionID, ClientID, LoginID, WorkerID, CompanyID, PatientID, TableID, RecordID, CodeID, TypeID, EventID, SeverityID, Comment) values(" & Strings & ")"
                    ' bShowErr is True, so a failed insert shows the database errors to the user
                    ' before Failure is returned.
                    If ExecAuditSQL(CnnAuditDB, sSQLComm, 0, True) Then
                        AddRecord = AuditResult.Success
                        If setSessionID Then
                            ' @@IDENTITY is scoped to the connection, so it must be read on the
                            ' same audit connection straight after the insert. ISNULL turns a
                            ' missing identity into 0.
                            sSQLComm = "SELECT ISNULL(@@IDENTITY,0)"
                            SessionID = CInt(GetAuditSQL(CnnAuditDB, sSQLComm))
                        End If
                    Else
                        AddRecord = AuditResult.Failure
                    End If
                Else
                    AddRecord = AuditResult.Failure
                End If
            End With
        Catch ex As System.Exception
            System.Diagnostics.Trace.WriteLine(String.Format("Exception: {0}", ex.Message))
            AddRecord = AuditResult.Failure
        End Try
    End Function






    ''' <summary>
    ''' Issues a CREATE TABLE whose columns match the ones AddRecord inserts. The name is placed
    ''' into the SQL unquoted, so it must already be a valid identifier, bracketed if needed.
    ''' </summary>
    Friend Function CreateAuditTable(ByVal cnnAudit As ADODB.Connection, ByVal tblAudit As String) As AuditResult
        Dim tmpString As String = ""
        Dim tmpLong As Integer = 0

        CreateAuditTable = AuditResult.Failure
        Try
            ' ID is an identity column starting at 1 and stepping by 1. AddRecord reads it back
            ' through @@IDENTITY to obtain the session ID. Every other numeric column defaults to
            ' 0.
            tmpString = "create table " & tblAudit & "(" & _
                        "ID int IDENTITY (1, 1) NOT NULL, " & _
                        "TimeStamp datetime NOT NULL, " & _
                        "ClientID int NOT NULL DEFAULT 0, " & _
                        "SessionID int NOT NULL DEFAULT 0, " & _
                        "LoginID int NOT NULL DEFAULT 0, " & _
                        "TypeID int NOT NULL DEFAULT 0, " & _
                        "EventID int NOT NULL DEFAULT 0, " & _
                        "SeverityID int NOT NULL DEFAULT 0, " & _
                        "Comment nvarchar (256) NOT NULL, " & _
                        "WorkerID int NOT NULL DEFAULT 0, " & _
                        "CompanyID int NOT NULL DEFAULT 0, " & _
                        "PatientID int NOT NULL DEFAULT 0, " & _
                        "TableID int NOT NULL DEFAULT 0, " & _
                        "RecordID int NOT NULL DEFAULT 0, " & _
                        "CodeID int NOT NULL DEFAULT 0" & _
                        ")"
            ' Database errors are shown to the user by ExecAuditSQL and come back here as Failure.
            If ExecAuditSQL(cnnAudit, tmpString, tmpLong, True) Then
                CreateAuditTable = clsAudit.AuditResult.Success
            Else
                CreateAuditTable = clsAudit.AuditResult.Failure
            End If
        Catch ex As System.Exception
            System.Diagnostics.Trace.WriteLine(String.Format("Exception: {0}", ex.Message))
            CreateAuditTable = AuditResult.Failure
        End Try

    End Function

    ''' <summary>
    ''' Each form field refers to its dialog only while that dialog is open. It is disposed and set
    ''' to Nothing once the dialog returns.
    ''' </summary>
    Private WithEvents _frmQuery As frmQueryAuditDB

    Private WithEvents _frmAdmin As frmAdminAuditDB

    ''' <summary>
    ''' Shows the audit administration dialog modally. Only an OK result re-runs Init on the current
    ''' main connection, so changed settings take effect without restarting.
    ''' </summary>
    Friend Function AdminAuditDB() As Integer

        On Error GoTo ErrorHandler
        _frmAdmin = New frmAdminAuditDB
        If _frmAdmin.ShowDialog() = DialogResult.OK Then
            ' Init can raise an error. The On Error jump sends it to the label at the end, where
            ' it is dropped.
            Init(CnnOpusDB)
        End If
        _frmAdmin.Dispose()
        _frmAdmin = Nothing
' The label sits at the very end, so both the normal path and any error end the function here
' without further action.
ErrorHandler:
    End Function

    ''' <summary>
    ''' Shows the audit query dialog modally and disposes it afterwards. Errors are swallowed by the
    ''' trailing label, as in AdminAuditDB.
    ''' </summary>
    Friend Function QueryAuditDB() As Integer

        On Error GoTo ErrorHandler
        _frmQuery = New frmQueryAuditDB
        _frmQuery.ShowDialog()
        _frmQuery.Dispose()
        _frmQuery = Nothing
ErrorHandler:
    End Function


    ''' <summary>
    ''' Numeric event codes are stored in the EventID column, so changing a value changes what new
    ''' rows record and breaks matching against rows already written. Codes are grouped by
    ''' thousands: 1xxx session, login and selection; 2xxx viewing; 4xxx inserts, updates and
    ''' deletes; 5xxx economy; 6xxx printing and prescriptions; 7xxx file handling.
    ''' </summary>
    Public Enum AuditEvent
        SessionEnd = 1010
        SessionStart = 1000
        SessionAbort = 1020
        LoginOK = 1050
        LoginFail = 1060
        LoginAbort = 1070

        SelectWorker = 1100
        SelectPatient = 1110
        SelectPatientEmergency = 1115
        LockedPatient = 1120
        UnlockedPatient = 1130

        ViewPatient = 2000
        ViewRecord = 2010
        ViewHealth = 2020
        InsertHealth = 2021
        UpdateHealth = 2022
        DeleteHealth = 2023
        ViewPerio = 2030
        EndViewRecord = 2040
        ViewTVR = 2140
        ViewTVRCopy = 2141
        ViewPivotReportData = 2150

        ''' <summary>
        ''' These three codes, like 4800, 6112, 6122 and 9500, have no entry in either collection,
        ''' so a description lookup by their key fails.
        ''' </summary>
        InvoiceSigned = 2200
        InvoiceSelectedNotToSign = 2210
        InvoiceResigned = 2220

        InsertPatient = 4100
        UpdatePatient = 4110
        DeletePatient = 4120
        InsertDentalRecord = 4200
        UpdateDentalRecord = 4210
        DeleteDentalRecord = 4220
        BypassTodaysCodeFileDeletion = 4225
        BypassTodaysCodeSSNChange = 4226
        ResetDentalRecord = 4230
        InsertPerioRecord = 4300
        UpdatePerioRecord = 4310
        DeletePerioRecord = 4320
        InsertSMS = 4400
        UpdateSMS = 4410
        DeleteSMS = 4420
        DeleteBookingPermanently = 4500
        DeletePreblockPermanently = 4501
        DeleteBooking = 4510
        InsertBookingFromWeb = 4520
        UpdateBookingFromWeb = 4521
        DeleteBookingFromWeb = 4522
        InsertExternalUser = 4600
        InsertUserRole = 4601
        UpdateExternalUser = 4610
        UpdateUserRole = 4611
        DeleteExternalUser = 4620
        DeleteUserRole = 4621
        DeleteUserGroup = 4630
        DeleteUserUserGroup = 4640
        InsertTVR = 4700
        InsertAnnouncement = 4800
        KRR_UpdatePatient = 4900
        KRR_UpdatePatients = 4901
        KRR_UpdatePatientsWithoutMobileAndEmail = 4902

        TransferEconomy = 5000
        TransferInvoices = 5010
        InvoiceAsLoss = 5030
        RegressRegistrationForInvoice = 5040
        PaymentRejectionDateOverride = 5050

        PrintDentalRecordAll = 6000
        PrintDentalRecordDiag = 6010
        PrintDentalRecordPlan = 6020
        PrintDentalRecordProgNotes = 6025
        PrintPerioChart = 6030
        PrintTraumaDiagnoseChart = 6040
        PrintTraumaTreatmentChart = 6050
        PrintPaymentPlan = 6100
        PrintPaymentPlanCopy = 6101
        PrintInv = 6110
        PrintInvCopy = 6111
        PrintInvList = 6112
        PrintReceipt = 6120
        PrintReceiptCopy = 6121
        PrintReceiptList = 6122
        PrintTVR = 6140
        PrintTVRCopy = 6141
        PrintReferral = 6200
        PrintReferralCopy = 6201
        PrintEpicrisisGeneral = 6210
        PrintEpicrisisGeneralCopy = 6211
        PrintEpicrisisEndo = 6220
        PrintEpicrisisEndoCopy = 6221
        PrintEpicrisisPerio = 6230
        PrintEpicrisisPerioCopy = 6231
        PrintEpicrisisTrauma = 6240
        PrintEpicrisisTraumaCopy = 6241
        PrintDentalLabInstruction = 6250
        PrintDentalLabInstructionCopy = 6251
        PrintPrescription = 6260
        PrintPrescriptionCopy = 6261
        EPrescriptionRegistered = 6262
        EPrescriptionSent = 6263
        EPrescriptionPrinted = 6264
        EPrescriptionFax = 6265
        EPrescriptionPhone = 6266
        EPrescriptionUnknown = 6267
        EPrescriptionLocal = 6268
        EPrescriptionLocalDraft = 6269
        EPrescriptionDiscontinued = 6270
        EPrescriptionRegisteredDraft = 6271
        EPrescriptionPhoneDraft = 6272
        EPrescriptionFaxDraft = 6273
        EPrescriptionFMOpened = 6274
        PrintTurnoverSurvey = 6300
        PrintPayableSurvey = 6310
        PrintPaymentSurvey = 6320
        PrintViewPivotReport = 6330
        PrintHealthDeclaration = 6400
        PrintArchiveList = 6500

        InsertFileHandling = 7000
        UpdateFileHandling = 7010
        DeleteFileHandling = 7030
        PermanentDeleteFileHandling = 7031
        ExportFileHandling = 7040
        CopyFileHandling = 7050

        ExportPatientToSkapa = 9500
        OCRFileReading = 9700
    End Enum

    ''' <summary>
    ''' None is only the initial value inside AddRecord. Every return path of AddRecord and
    ''' CreateAuditTable yields Failure or Success.
    ''' </summary>
    Public Enum AuditResult
        None = -1
        Failure = 0
        Success = 1
    End Enum

    ''' <summary>
    ''' Stored as its number in the SeverityID column.
    ''' </summary>
    Public Enum AuditSeverity
        NoSeverity = 0
        Low = 1
        Medium = 2
        High = 3
    End Enum

    ''' <summary>
    ''' Init is the only method here that sets Active. AddRecord checks this state before every
    ''' insert.
    ''' </summary>
    Public Enum AuditState
        Inactive = 0
        Active = 1
    End Enum

    ''' <summary>
    ''' Stored as its number in the TableID column. NoTable (0) marks events that are not tied to a
    ''' record, such as the session start.
    ''' </summary>
    Public Enum AuditTable
        NoTable = 0
        Patient = 1
        Health = 2
        Record = 3
        SMS = 4
    End Enum

    ''' <summary>
    ''' Stored as its number in the TypeID column. Init uses Session (1) for the start row.
    ''' </summary>
    Public Enum AuditType
        NoType = 0
        Session = 1
        View = 2
        Update = 3
        PrintOut = 4
    End Enum


    ''' <summary>
    ''' Writable from outside, so a caller can switch auditing off at any time and make AddRecord
    ''' return Failure.
    ''' </summary>
    Public Property State() As AuditState
        Get
            State = m_State
        End Get
        Set(ByVal value As AuditState)
            m_State = value
        End Set
    End Property

    ''' <summary>
    ''' Holds event codes as decimal strings in the order built by InitAuditEventCollections.
    ''' Assigning a new collection replaces that list entirely.
    ''' </summary>
    Public Property AuditEventIDs() As Collection
        Get
            AuditEventIDs = m_colAuditEventIDs
        End Get
        Set(ByVal value As Collection)
            m_colAuditEventIDs = value
        End Set
    End Property

    ''' <summary>
    ''' Keyed by event code as a decimal string. A lookup with a key that was never added raises an
    ''' error.
    ''' </summary>
    Public Property AuditEventDescriptions() As Collection
        Get
            AuditEventDescriptions = m_colAuditEventDescriptions
        End Get
        Set(ByVal value As Collection)
            m_colAuditEventDescriptions = value
        End Set
    End Property

    ''' <summary>
    ''' Assigning here does not close the previous connection. Init closes an open one before
    ''' replacing it.
    ''' </summary>
    Public Property CnnAuditDB() As ADODB.Connection
        Get
            CnnAuditDB = m_cnnAuditDB
        End Get
        Set(ByVal value As ADODB.Connection)
            m_cnnAuditDB = value
        End Set
    End Property

    ''' <summary>
    ''' Must be open before Init runs, since the Ini reads and every row's timestamp go through it.
    ''' </summary>
    Public Property CnnOpusDB() As ADODB.Connection
        Get
            CnnOpusDB = m_cnnOpusDB
        End Get
        Set(ByVal value As ADODB.Connection)
            m_cnnOpusDB = value
        End Set
    End Property

    ''' <summary>
    ''' Set by AddRecord when setSessionID is True. Every row written afterwards carries this value.
    ''' </summary>
    Public Property SessionID() As Integer
        Get
            SessionID = m_lSessionID
        End Get
        Set(ByVal value As Integer)
            m_lSessionID = value
        End Set
    End Property


End Class
