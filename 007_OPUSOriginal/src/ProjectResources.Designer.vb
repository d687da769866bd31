Option Strict On
Option Explicit On

Imports System


'''<summary>
'''  A strongly-typed resource class, for looking up localized strings, etc.
'''</summary>
<Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "18.0.0.0"),  _
 Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
 Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()>  _
Partial Public Class ProjectResources
    
    Private Shared resourceMan As Global.System.Resources.ResourceManager
    
    Private Shared resourceCulture As Global.System.Globalization.CultureInfo
    
    <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")>  _
    Friend Sub New()
        MyBase.New
    End Sub
    
    '''<summary>
    '''  Returns the cached ResourceManager instance used by this class.
    '''</summary>
    <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Public Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
        Get
            If Object.ReferenceEquals(resourceMan, Nothing) Then
                Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("OPUS.Original.ProjectResources", GetType(ProjectResources).Assembly)
                resourceMan = temp
            End If
            Return resourceMan
        End Get
    End Property
    
    '''<summary>
    '''  Overrides the current thread's CurrentUICulture property for all
    '''  resource lookups using this strongly typed resource class.
    '''</summary>
    <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Public Shared Property Culture() As Global.System.Globalization.CultureInfo
        Get
            Return resourceCulture
        End Get
        Set
            resourceCulture = value
        End Set
    End Property
    
    Public Shared ReadOnly Property _New() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("New", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    Public Shared ReadOnly Property ACCLINK_DF_Bank() As String
        Get
            Return ResourceManager.GetString("ACCLINK_DF_Bank", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property ACCLINK_DF_Card() As String
        Get
            Return ResourceManager.GetString("ACCLINK_DF_Card", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property ACCLINK_DF_Cash() As String
        Get
            Return ResourceManager.GetString("ACCLINK_DF_Cash", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property ACCLINK_DF_County() As String
        Get
            Return ResourceManager.GetString("ACCLINK_DF_County", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property ACCLINK_DF_Discount() As String
        Get
            Return ResourceManager.GetString("ACCLINK_DF_Discount", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property ACCLINK_DF_Fee() As String
        Get
            Return ResourceManager.GetString("ACCLINK_DF_Fee", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property ACCLINK_DF_FinanceInc() As String
        Get
            Return ResourceManager.GetString("ACCLINK_DF_FinanceInc", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property ACCLINK_DF_HonRedGrpG() As String
        Get
            Return ResourceManager.GetString("ACCLINK_DF_HonRedGrpG", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property ACCLINK_DF_Interest() As String
        Get
            Return ResourceManager.GetString("ACCLINK_DF_Interest", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property ACCLINK_DF_Loss() As String
        Get
            Return ResourceManager.GetString("ACCLINK_DF_Loss", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property ACCLINK_DF_Loss12() As String
        Get
            Return ResourceManager.GetString("ACCLINK_DF_Loss12", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property ACCLINK_DF_Loss25() As String
        Get
            Return ResourceManager.GetString("ACCLINK_DF_Loss25", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property ACCLINK_DF_Outstanding() As String
        Get
            Return ResourceManager.GetString("ACCLINK_DF_Outstanding", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property ACCLINK_DF_Post() As String
        Get
            Return ResourceManager.GetString("ACCLINK_DF_Post", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property ACCLINK_DF_Sales() As String
        Get
            Return ResourceManager.GetString("ACCLINK_DF_Sales", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property ACCLINK_DF_Sales12() As String
        Get
            Return ResourceManager.GetString("ACCLINK_DF_Sales12", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property ACCLINK_DF_Sales25() As String
        Get
            Return ResourceManager.GetString("ACCLINK_DF_Sales25", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property ACCLINK_DF_Technician() As String
        Get
            Return ResourceManager.GetString("ACCLINK_DF_Technician", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property ACCLINK_Dimension() As String
        Get
            Return ResourceManager.GetString("ACCLINK_Dimension", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property ACCLINK_Dimensions() As String
        Get
            Return ResourceManager.GetString("ACCLINK_Dimensions", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property ACCLINK_lblDimensionAccount_Text() As String
        Get
            Return ResourceManager.GetString("ACCLINK_lblDimensionAccount_Text", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property ACCLINK_lblDimensionProject_Text() As String
        Get
            Return ResourceManager.GetString("ACCLINK_lblDimensionProject_Text", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property ACCLINK_Project() As String
        Get
            Return ResourceManager.GetString("ACCLINK_Project", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property ACCLINK_UseOfDailyCashRecordDemandsCode() As String
        Get
            Return ResourceManager.GetString("ACCLINK_UseOfDailyCashRecordDemandsCode", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property ACCLINK_VatCode() As String
        Get
            Return ResourceManager.GetString("ACCLINK_VatCode", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property AddKelaInvoiceFee() As String
        Get
            Return ResourceManager.GetString("AddKelaInvoiceFee", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property AgressoExportLogNoRowsToExport() As String
        Get
            Return ResourceManager.GetString("AgressoExportLogNoRowsToExport", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property AgressoExportLogTextPrefix() As String
        Get
            Return ResourceManager.GetString("AgressoExportLogTextPrefix", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property AlertLineDelete() As String
        Get
            Return ResourceManager.GetString("AlertLineDelete", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property AuditEvent_AttemptSelectPatientCode6or7NoAccess() As String
        Get
            Return ResourceManager.GetString("AuditEvent_AttemptSelectPatientCode6or7NoAccess", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property AuditEvent_BypassTodaysCodeFileDeletion() As String
        Get
            Return ResourceManager.GetString("AuditEvent_BypassTodaysCodeFileDeletion", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property AuditEvent_BypassTodaysCodeSSNChange() As String
        Get
            Return ResourceManager.GetString("AuditEvent_BypassTodaysCodeSSNChange", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property AuditEvent_ChangeStatusManualSettlement() As String
        Get
            Return ResourceManager.GetString("AuditEvent_ChangeStatusManualSettlement", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property AuditEvent_CloseEeaDocument() As String
        Get
            Return ResourceManager.GetString("AuditEvent_CloseEeaDocument", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property AuditEvent_ConsentToInsuranceRegistration() As String
        Get
            Return ResourceManager.GetString("AuditEvent_ConsentToInsuranceRegistration", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property AuditEvent_CopyFileHandling() As String
        Get
            Return ResourceManager.GetString("AuditEvent_CopyFileHandling", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property AuditEvent_CreditingSettlement() As String
        Get
            Return ResourceManager.GetString("AuditEvent_CreditingSettlement", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property AuditEvent_DeleteBooking() As String
        Get
            Return ResourceManager.GetString("AuditEvent_DeleteBooking", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property AuditEvent_DeleteBookingFromWeb() As String
        Get
            Return ResourceManager.GetString("AuditEvent_DeleteBookingFromWeb", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property AuditEvent_DeleteBookingPermanently() As String
        Get
            Return ResourceManager.GetString("AuditEvent_DeleteBookingPermanently", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property AuditEvent_DeleteDentalRecord() As String
        Get
            Return ResourceManager.GetString("AuditEvent_DeleteDentalRecord", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property AuditEvent_DeleteEeaDocument() As String
        Get
            Return ResourceManager.GetString("AuditEvent_DeleteEeaDocument", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property AuditEvent_DeleteEmail() As String
        Get
            Return ResourceManager.GetString("AuditEvent_DeleteEmail", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property AuditEvent_DeleteExternalUser() As String
        Get
            Return ResourceManager.GetString("AuditEvent_DeleteExternalUser", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property AuditEvent_DeleteFileHandling() As String
        Get
            Return ResourceManager.GetString("AuditEvent_DeleteFileHandling", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property AuditEvent_DeleteHealth() As String
        Get
            Return ResourceManager.GetString("AuditEvent_DeleteHealth", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property AuditEvent_DeletePatient() As String
        Get
            Return ResourceManager.GetString("AuditEvent_DeletePatient", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property AuditEvent_DeletePerioRecord() As String
        Get
            Return ResourceManager.GetString("AuditEvent_DeletePerioRecord", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property AuditEvent_DeletePreblockPermanently() As String
        Get
            Return ResourceManager.GetString("AuditEvent_DeletePreblockPermanently", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property AuditEvent_DeleteSMS() As String
        Get
            Return ResourceManager.GetString("AuditEvent_DeleteSMS", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property AuditEvent_DeleteUserGroup() As String
        Get
            Return ResourceManager.GetString("AuditEvent_DeleteUserGroup", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property AuditEvent_DeleteUserRole() As String
        Get
            Return ResourceManager.GetString("AuditEvent_DeleteUserRole", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property AuditEvent_DeleteUserUserGroup() As String
        Get
            Return ResourceManager.GetString("AuditEvent_DeleteUserUserGroup", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property AuditEvent_Electronic_Dialogue_Print() As String
        Get
            Return ResourceManager.GetString("AuditEvent_Electronic_Dialogue_Print", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property AuditEvent_Electronic_Dialogue_Register() As String
        Get
            Return ResourceManager.GetString("AuditEvent_Electronic_Dialogue_Register", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property AuditEvent_Electronic_Dialogue_Saved() As String
        Get
            Return ResourceManager.GetString("AuditEvent_Electronic_Dialogue_Saved", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property AuditEvent_Electronic_Dialogue_Send() As String
        Get
            Return ResourceManager.GetString("AuditEvent_Electronic_Dialogue_Send", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property AuditEvent_Electronic_Remittance_Cancel() As String
        Get
            Return ResourceManager.GetString("AuditEvent_Electronic_Remittance_Cancel", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property AuditEvent_Electronic_Remittance_ChangeStatus() As String
        Get
            Return ResourceManager.GetString("AuditEvent_Electronic_Remittance_ChangeStatus", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property AuditEvent_Electronic_Remittance_Print() As String
        Get
            Return ResourceManager.GetString("AuditEvent_Electronic_Remittance_Print", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property AuditEvent_Electronic_Remittance_Register() As String
        Get
            Return ResourceManager.GetString("AuditEvent_Electronic_Remittance_Register", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property AuditEvent_Electronic_Remittance_Saved() As String
        Get
            Return ResourceManager.GetString("AuditEvent_Electronic_Remittance_Saved", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property AuditEvent_Electronic_Remittance_Send() As String
        Get
            Return ResourceManager.GetString("AuditEvent_Electronic_Remittance_Send", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property AuditEvent_Electronic_RemittanceReponse_Cancel() As String
        Get
            Return ResourceManager.GetString("AuditEvent_Electronic_RemittanceReponse_Cancel", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property AuditEvent_Electronic_RemittanceResponse_Print() As String
        Get
            Return ResourceManager.GetString("AuditEvent_Electronic_RemittanceResponse_Print", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property AuditEvent_Electronic_RemittanceResponse_Register() As String
        Get
            Return ResourceManager.GetString("AuditEvent_Electronic_RemittanceResponse_Register", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property AuditEvent_Electronic_RemittanceResponse_Saved() As String
        Get
            Return ResourceManager.GetString("AuditEvent_Electronic_RemittanceResponse_Saved", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property AuditEvent_Electronic_RemittanceResponse_Send() As String
        Get
            Return ResourceManager.GetString("AuditEvent_Electronic_RemittanceResponse_Send", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property AuditEvent_EndViewRecord() As String
        Get
            Return ResourceManager.GetString("AuditEvent_EndViewRecord", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property AuditEvent_EPrescriptionDiscontinued() As String
        Get
            Return ResourceManager.GetString("AuditEvent_EPrescriptionDiscontinued", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property AuditEvent_EPrescriptionFax() As String
        Get
            Return ResourceManager.GetString("AuditEvent_EPrescriptionFax", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property AuditEvent_EPrescriptionFaxDraft() As String
        Get
            Return ResourceManager.GetString("AuditEvent_EPrescriptionFaxDraft", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property AuditEvent_EPrescriptionFMOpened() As String
        Get
            Return ResourceManager.GetString("AuditEvent_EPrescriptionFMOpened", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property AuditEvent_EPrescriptionLocal() As String
        Get
            Return ResourceManager.GetString("AuditEvent_EPrescriptionLocal", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property AuditEvent_EPrescriptionLocalDraft() As String
        Get
            Return ResourceManager.GetString("AuditEvent_EPrescriptionLocalDraft", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property AuditEvent_EPrescriptionPhone() As String
        Get
            Return ResourceManager.GetString("AuditEvent_EPrescriptionPhone", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property AuditEvent_EPrescriptionPhoneDraft() As String
        Get
            Return ResourceManager.GetString("AuditEvent_EPrescriptionPhoneDraft", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property AuditEvent_EPrescriptionPrinted() As String
        Get
            Return ResourceManager.GetString("AuditEvent_EPrescriptionPrinted", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property AuditEvent_EPrescriptionRegistered() As String
        Get
            Return ResourceManager.GetString("AuditEvent_EPrescriptionRegistered", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property AuditEvent_EPrescriptionRegisteredDraft() As String
        Get
            Return ResourceManager.GetString("AuditEvent_EPrescriptionRegisteredDraft", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property AuditEvent_EPrescriptionSent() As String
        Get
            Return ResourceManager.GetString("AuditEvent_EPrescriptionSent", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property AuditEvent_EPrescriptionUnknown() As String
        Get
            Return ResourceManager.GetString("AuditEvent_EPrescriptionUnknown", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property AuditEvent_ExportFileHandling() As String
        Get
            Return ResourceManager.GetString("AuditEvent_ExportFileHandling", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property AuditEvent_ExportPatientToSkapa() As String
        Get
            Return ResourceManager.GetString("AuditEvent_ExportPatientToSkapa", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property AuditEvent_HL7MergePatient() As String
        Get
            Return ResourceManager.GetString("AuditEvent_HL7MergePatient", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property AuditEvent_HL7OrderMessage() As String
        Get
            Return ResourceManager.GetString("AuditEvent_HL7OrderMessage", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property AuditEvent_HL7UpdatePatient() As String
        Get
            Return ResourceManager.GetString("AuditEvent_HL7UpdatePatient", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property AuditEvent_InsertAnnouncement() As String
        Get
            Return ResourceManager.GetString("AuditEvent_InsertAnnouncement", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property AuditEvent_InsertBookingFromWeb() As String
        Get
            Return ResourceManager.GetString("AuditEvent_InsertBookingFromWeb", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property AuditEvent_InsertDentalRecord() As String
        Get
            Return ResourceManager.GetString("AuditEvent_InsertDentalRecord", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property AuditEvent_InsertEeaDocument() As String
        Get
            Return ResourceManager.GetString("AuditEvent_InsertEeaDocument", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property AuditEvent_InsertEmail() As String
        Get
            Return ResourceManager.GetString("AuditEvent_InsertEmail", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property AuditEvent_InsertExternalUser() As String
        Get
            Return ResourceManager.GetString("AuditEvent_InsertExternalUser", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property AuditEvent_InsertFileHandling() As String
        Get
            Return ResourceManager.GetString("AuditEvent_InsertFileHandling", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property AuditEvent_InsertHealth() As String
        Get
            Return ResourceManager.GetString("AuditEvent_InsertHealth", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property AuditEvent_InsertPatient() As String
        Get
            Return ResourceManager.GetString("AuditEvent_InsertPatient", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property AuditEvent_InsertPatientFromPersonRegister() As String
        Get
            Return ResourceManager.GetString("AuditEvent_InsertPatientFromPersonRegister", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property AuditEvent_InsertPerioRecord() As String
        Get
            Return ResourceManager.GetString("AuditEvent_InsertPerioRecord", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property AuditEvent_InsertSMS() As String
        Get
            Return ResourceManager.GetString("AuditEvent_InsertSMS", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property AuditEvent_InsertSMSToUnverifiedGuardian() As String
        Get
            Return ResourceManager.GetString("AuditEvent_InsertSMSToUnverifiedGuardian", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property AuditEvent_InsertTVR() As String
        Get
            Return ResourceManager.GetString("AuditEvent_InsertTVR", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property AuditEvent_InsertUserRole() As String
        Get
            Return ResourceManager.GetString("AuditEvent_InsertUserRole", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property AuditEvent_InvoiceAsLoss() As String
        Get
            Return ResourceManager.GetString("AuditEvent_InvoiceAsLoss", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property AuditEvent_InvoiceResigned() As String
        Get
            Return ResourceManager.GetString("AuditEvent_InvoiceResigned", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property AuditEvent_InvoiceSelectedNotToSign() As String
        Get
            Return ResourceManager.GetString("AuditEvent_InvoiceSelectedNotToSign", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property AuditEvent_InvoiceSigned() As String
        Get
            Return ResourceManager.GetString("AuditEvent_InvoiceSigned", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property AuditEvent_JournalAccessApproved() As String
        Get
            Return ResourceManager.GetString("AuditEvent_JournalAccessApproved", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property AuditEvent_JournalAccessRevoked() As String
        Get
            Return ResourceManager.GetString("AuditEvent_JournalAccessRevoked", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property AuditEvent_KIDFileReading() As String
        Get
            Return ResourceManager.GetString("AuditEvent_KIDFileReading", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property AuditEvent_KRR_UpdatePatient() As String
        Get
            Return ResourceManager.GetString("AuditEvent_KRR_UpdatePatient", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property AuditEvent_KRR_UpdatePatients() As String
        Get
            Return ResourceManager.GetString("AuditEvent_KRR_UpdatePatients", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property AuditEvent_KRR_UpdatePatientsWithoutMobileAndEmail() As String
        Get
            Return ResourceManager.GetString("AuditEvent_KRR_UpdatePatientsWithoutMobileAndEmail", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property AuditEvent_ListPatientCode6or7() As String
        Get
            Return ResourceManager.GetString("AuditEvent_ListPatientCode6or7", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property AuditEvent_LockedPatient() As String
        Get
            Return ResourceManager.GetString("AuditEvent_LockedPatient", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property AuditEvent_LoginAbort() As String
        Get
            Return ResourceManager.GetString("AuditEvent_LoginAbort", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property AuditEvent_LoginFail() As String
        Get
            Return ResourceManager.GetString("AuditEvent_LoginFail", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property AuditEvent_LoginOK() As String
        Get
            Return ResourceManager.GetString("AuditEvent_LoginOK", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property AuditEvent_MessageCentral_Close() As String
        Get
            Return ResourceManager.GetString("AuditEvent_MessageCentral_Close", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property AuditEvent_MessageCentral_Open() As String
        Get
            Return ResourceManager.GetString("AuditEvent_MessageCentral_Open", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property AuditEvent_OCRFileReading() As String
        Get
            Return ResourceManager.GetString("AuditEvent_OCRFileReading", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property AuditEvent_PaymentRejectionDateOverride() As String
        Get
            Return ResourceManager.GetString("AuditEvent_PaymentRejectionDateOverride", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property AuditEvent_PermanentDeleteFileHandling() As String
        Get
            Return ResourceManager.GetString("AuditEvent_PermanentDeleteFileHandling", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property AuditEvent_PrintArchiveList() As String
        Get
            Return ResourceManager.GetString("AuditEvent_PrintArchiveList", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property AuditEvent_PrintDentalLabInstruction() As String
        Get
            Return ResourceManager.GetString("AuditEvent_PrintDentalLabInstruction", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property AuditEvent_PrintDentalLabInstructionCopy() As String
        Get
            Return ResourceManager.GetString("AuditEvent_PrintDentalLabInstructionCopy", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property AuditEvent_PrintDentalRecordAll() As String
        Get
            Return ResourceManager.GetString("AuditEvent_PrintDentalRecordAll", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property AuditEvent_PrintDentalRecordDiag() As String
        Get
            Return ResourceManager.GetString("AuditEvent_PrintDentalRecordDiag", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property AuditEvent_PrintDentalRecordPlan() As String
        Get
            Return ResourceManager.GetString("AuditEvent_PrintDentalRecordPlan", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property AuditEvent_PrintDentalRecordProgNotes() As String
        Get
            Return ResourceManager.GetString("AuditEvent_PrintDentalRecordProgNotes", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property AuditEvent_PrintEpicrisisEndo() As String
        Get
            Return ResourceManager.GetString("AuditEvent_PrintEpicrisisEndo", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property AuditEvent_PrintEpicrisisEndoCopy() As String
        Get
            Return ResourceManager.GetString("AuditEvent_PrintEpicrisisEndoCopy", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property AuditEvent_PrintEpicrisisGeneral() As String
        Get
            Return ResourceManager.GetString("AuditEvent_PrintEpicrisisGeneral", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property AuditEvent_PrintEpicrisisGeneralCopy() As String
        Get
            Return ResourceManager.GetString("AuditEvent_PrintEpicrisisGeneralCopy", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property AuditEvent_PrintEpicrisisPerio() As String
        Get
            Return ResourceManager.GetString("AuditEvent_PrintEpicrisisPerio", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property AuditEvent_PrintEpicrisisPerioCopy() As String
        Get
            Return ResourceManager.GetString("AuditEvent_PrintEpicrisisPerioCopy", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property AuditEvent_PrintEpicrisisTrauma() As String
        Get
            Return ResourceManager.GetString("AuditEvent_PrintEpicrisisTrauma", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property AuditEvent_PrintEpicrisisTraumaCopy() As String
        Get
            Return ResourceManager.GetString("AuditEvent_PrintEpicrisisTraumaCopy", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property AuditEvent_PrintHealthDeclaration() As String
        Get
            Return ResourceManager.GetString("AuditEvent_PrintHealthDeclaration", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property AuditEvent_PrintInv() As String
        Get
            Return ResourceManager.GetString("AuditEvent_PrintInv", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property AuditEvent_PrintInvCopy() As String
        Get
            Return ResourceManager.GetString("AuditEvent_PrintInvCopy", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property AuditEvent_PrintInvList() As String
        Get
            Return ResourceManager.GetString("AuditEvent_PrintInvList", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property AuditEvent_PrintPayableSurvey() As String
        Get
            Return ResourceManager.GetString("AuditEvent_PrintPayableSurvey", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property AuditEvent_PrintPayment() As String
        Get
            Return ResourceManager.GetString("AuditEvent_PrintPayment", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property AuditEvent_PrintPaymentCopy() As String
        Get
            Return ResourceManager.GetString("AuditEvent_PrintPaymentCopy", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property AuditEvent_PrintPaymentPlan() As String
        Get
            Return ResourceManager.GetString("AuditEvent_PrintPaymentPlan", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property AuditEvent_PrintPaymentPlanCopy() As String
        Get
            Return ResourceManager.GetString("AuditEvent_PrintPaymentPlanCopy", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property AuditEvent_PrintPaymentSurvey() As String
        Get
            Return ResourceManager.GetString("AuditEvent_PrintPaymentSurvey", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property AuditEvent_PrintPerioChart() As String
        Get
            Return ResourceManager.GetString("AuditEvent_PrintPerioChart", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property AuditEvent_PrintPrescription() As String
        Get
            Return ResourceManager.GetString("AuditEvent_PrintPrescription", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property AuditEvent_PrintPrescriptionCopy() As String
        Get
            Return ResourceManager.GetString("AuditEvent_PrintPrescriptionCopy", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property AuditEvent_PrintProtectedPatientCode6or7() As String
        Get
            Return ResourceManager.GetString("AuditEvent_PrintProtectedPatientCode6or7", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property AuditEvent_PrintReceipt() As String
        Get
            Return ResourceManager.GetString("AuditEvent_PrintReceipt", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property AuditEvent_PrintReceiptCopy() As String
        Get
            Return ResourceManager.GetString("AuditEvent_PrintReceiptCopy", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property AuditEvent_PrintReceiptList() As String
        Get
            Return ResourceManager.GetString("AuditEvent_PrintReceiptList", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property AuditEvent_PrintReferral() As String
        Get
            Return ResourceManager.GetString("AuditEvent_PrintReferral", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property AuditEvent_PrintReferralCopy() As String
        Get
            Return ResourceManager.GetString("AuditEvent_PrintReferralCopy", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property AuditEvent_PrintTraumaDiagnoseChart() As String
        Get
            Return ResourceManager.GetString("AuditEvent_PrintTraumaDiagnoseChart", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property AuditEvent_PrintTraumaTreatmentChart() As String
        Get
            Return ResourceManager.GetString("AuditEvent_PrintTraumaTreatmentChart", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property AuditEvent_PrintTurnoverSurvey() As String
        Get
            Return ResourceManager.GetString("AuditEvent_PrintTurnoverSurvey", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property AuditEvent_PrintTVR() As String
        Get
            Return ResourceManager.GetString("AuditEvent_PrintTVR", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property AuditEvent_PrintTVRCopy() As String
        Get
            Return ResourceManager.GetString("AuditEvent_PrintTVRCopy", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property AuditEvent_PrintViewPivotReport() As String
        Get
            Return ResourceManager.GetString("AuditEvent_PrintViewPivotReport", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property AuditEvent_RegressRegistrationForInvoice() As String
        Get
            Return ResourceManager.GetString("AuditEvent_RegressRegistrationForInvoice", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property AuditEvent_ResetDentalRecord() As String
        Get
            Return ResourceManager.GetString("AuditEvent_ResetDentalRecord", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property AuditEvent_ReversalSettlement() As String
        Get
            Return ResourceManager.GetString("AuditEvent_ReversalSettlement", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property AuditEvent_SearchInPersonRegister() As String
        Get
            Return ResourceManager.GetString("AuditEvent_SearchInPersonRegister", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property AuditEvent_SearchInHprRegister() As String
        Get
            Return ResourceManager.GetString("AuditEvent_SearchInHprRegister", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property AuditEvent_SearchPatientCode6or7() As String
        Get
            Return ResourceManager.GetString("AuditEvent_SearchPatientCode6or7", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property AuditEvent_SearchPersonRegisterPatientCode6or7() As String
        Get
            Return ResourceManager.GetString("AuditEvent_SearchPersonRegisterPatientCode6or7", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property AuditEvent_SelectPatient() As String
        Get
            Return ResourceManager.GetString("AuditEvent_SelectPatient", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property AuditEvent_SelectPatientCode6or7() As String
        Get
            Return ResourceManager.GetString("AuditEvent_SelectPatientCode6or7", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property AuditEvent_SelectPatientEmergency() As String
        Get
            Return ResourceManager.GetString("AuditEvent_SelectPatientEmergency", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property AuditEvent_SelectWorker() As String
        Get
            Return ResourceManager.GetString("AuditEvent_SelectWorker", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property AuditEvent_SendSmsEmailCode6or7() As String
        Get
            Return ResourceManager.GetString("AuditEvent_SendSmsEmailCode6or7", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property AuditEvent_SentEmail() As String
        Get
            Return ResourceManager.GetString("AuditEvent_SentEmail", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property AuditEvent_SessionAbort() As String
        Get
            Return ResourceManager.GetString("AuditEvent_SessionAbort", resourceCulture)
        End Get
    End Property
    
End Class
