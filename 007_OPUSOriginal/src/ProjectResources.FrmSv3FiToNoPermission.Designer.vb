Partial Public Class ProjectResources

    Public Shared ReadOnly Property frmSv3Fi_WithinPrivateHealthcare() As String
        Get
            Return ResourceManager.GetString("frmSv3Fi_WithinPrivateHealthcare", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmSv3Fi_WithinPublicHealthcare() As String
        Get
            Return ResourceManager.GetString("frmSv3Fi_WithinPublicHealthcare", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmTannlanradex_ChewingAbility() As String
        Get
            Return ResourceManager.GetString("frmTannlanradex_ChewingAbility", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmTannlanradex_FissureSealingSurface() As String
        Get
            Return ResourceManager.GetString("frmTannlanradex_FissureSealingSurface", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmTannlanradex_FissureSealingTooth() As String
        Get
            Return ResourceManager.GetString("frmTannlanradex_FissureSealingTooth", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmTannlanradex_FluorineCoated() As String
        Get
            Return ResourceManager.GetString("frmTannlanradex_FluorineCoated", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmTannlanradex_FluorineCoatedTreatment() As String
        Get
            Return ResourceManager.GetString("frmTannlanradex_FluorineCoatedTreatment", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmTannlanradex_InfoAbRisk() As String
        Get
            Return ResourceManager.GetString("frmTannlanradex_InfoAbRisk", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmTannlanradex_InfoBI() As String
        Get
            Return ResourceManager.GetString("frmTannlanradex_InfoBI", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmTannlanradex_InfoCaries() As String
        Get
            Return ResourceManager.GetString("frmTannlanradex_InfoCaries", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmTannlanradex_InfoChewingAbility() As String
        Get
            Return ResourceManager.GetString("frmTannlanradex_InfoChewingAbility", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmTannlanradex_InfoCPITN() As String
        Get
            Return ResourceManager.GetString("frmTannlanradex_InfoCPITN", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmTannlanradex_InfoFluor() As String
        Get
            Return ResourceManager.GetString("frmTannlanradex_InfoFluor", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmTannlanradex_InfoGeneral() As String
        Get
            Return ResourceManager.GetString("frmTannlanradex_InfoGeneral", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmTannlanradex_InfoHygB() As String
        Get
            Return ResourceManager.GetString("frmTannlanradex_InfoHygB", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmTannlanradex_InfoHygI() As String
        Get
            Return ResourceManager.GetString("frmTannlanradex_InfoHygI", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmTannlanradex_InfoKost() As String
        Get
            Return ResourceManager.GetString("frmTannlanradex_InfoKost", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmTannlanradex_InfoOI() As String
        Get
            Return ResourceManager.GetString("frmTannlanradex_InfoOI", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmTannlanradex_InfoOral() As String
        Get
            Return ResourceManager.GetString("frmTannlanradex_InfoOral", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmTannlanradex_InfoParodontitis() As String
        Get
            Return ResourceManager.GetString("frmTannlanradex_InfoParodontitis", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmTannlanradex_InfoRisiko() As String
        Get
            Return ResourceManager.GetString("frmTannlanradex_InfoRisiko", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmTannlanradex_InfoSelfPerceivedOralHealth() As String
        Get
            Return ResourceManager.GetString("frmTannlanradex_InfoSelfPerceivedOralHealth", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmTannlanradex_InfoSI() As String
        Get
            Return ResourceManager.GetString("frmTannlanradex_InfoSI", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmTannlanradex_InfoTechnical() As String
        Get
            Return ResourceManager.GetString("frmTannlanradex_InfoTechnical", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmTannlanradex_InfoTMDS() As String
        Get
            Return ResourceManager.GetString("frmTannlanradex_InfoTMDS", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmTannlanradex_JournalChewingAbility() As String
        Get
            Return ResourceManager.GetString("frmTannlanradex_JournalChewingAbility", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmTannlanradex_JournalSelfPerceivedOralHealth() As String
        Get
            Return ResourceManager.GetString("frmTannlanradex_JournalSelfPerceivedOralHealth", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmTannlanradex_JournalTMDS() As String
        Get
            Return ResourceManager.GetString("frmTannlanradex_JournalTMDS", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmTannlanradex_PatientsWithDMFT0AndInitialCaries() As String
        Get
            Return ResourceManager.GetString("frmTannlanradex_PatientsWithDMFT0AndInitialCaries", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmTannlanradex_ReferralFromHealthCenter() As String
        Get
            Return ResourceManager.GetString("frmTannlanradex_ReferralFromHealthCenter", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmTannlanradex_SelfPerceivedOralHealth() As String
        Get
            Return ResourceManager.GetString("frmTannlanradex_SelfPerceivedOralHealth", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmTannlanradex_TMDS() As String
        Get
            Return ResourceManager.GetString("frmTannlanradex_TMDS", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmTHDPas_CPIindexChanged() As String
        Get
            Return ResourceManager.GetString("frmTHDPas_CPIindexChanged", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmTHDPas_CPIindexCombination() As String
        Get
            Return ResourceManager.GetString("frmTHDPas_CPIindexCombination", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmTHDPas_CPIindexIsSet() As String
        Get
            Return ResourceManager.GetString("frmTHDPas_CPIindexIsSet", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmUtskriftFakturor_AlreadyExported() As String
        Get
            Return ResourceManager.GetString("frmUtskriftFakturor_AlreadyExported", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmUtskriftFakturor_AlreadyPaid() As String
        Get
            Return ResourceManager.GetString("frmUtskriftFakturor_AlreadyPaid", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmUtskriftFakturor_BusinessWithoutOCR() As String
        Get
            Return ResourceManager.GetString("frmUtskriftFakturor_BusinessWithoutOCR", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmUtskriftFakturor_colExportNotes() As String
        Get
            Return ResourceManager.GetString("frmUtskriftFakturor_colExportNotes", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmUtskriftFakturor_DueDateHasPassed() As String
        Get
            Return ResourceManager.GetString("frmUtskriftFakturor_DueDateHasPassed", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmUtskriftFakturor_DueDateMoreThanXDays() As String
        Get
            Return ResourceManager.GetString("frmUtskriftFakturor_DueDateMoreThanXDays", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmUtskriftFakturor_HideExportedInvoices() As String
        Get
            Return ResourceManager.GetString("frmUtskriftFakturor_HideExportedInvoices", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmUtskriftFakturor_NegativeAmount() As String
        Get
            Return ResourceManager.GetString("frmUtskriftFakturor_NegativeAmount", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmUtskriftFakturor_NoInvoicesExported() As String
        Get
            Return ResourceManager.GetString("frmUtskriftFakturor_NoInvoicesExported", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmUtskriftFakturor_NoInvoiceToExport() As String
        Get
            Return ResourceManager.GetString("frmUtskriftFakturor_NoInvoiceToExport", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmUtskriftFakturor_NumberExportedInvoices() As String
        Get
            Return ResourceManager.GetString("frmUtskriftFakturor_NumberExportedInvoices", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmUtskriftFakturor_PrintAndExportInvoices() As String
        Get
            Return ResourceManager.GetString("frmUtskriftFakturor_PrintAndExportInvoices", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GetHealthCenter() As String
        Get
            Return ResourceManager.GetString("GetHealthCenter", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property Information_Kela_InvoiceAlreadySent() As String
        Get
            Return ResourceManager.GetString("Information_Kela_InvoiceAlreadySent", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property Information_Kela_InvoiceAlreadySent_CantRemove() As String
        Get
            Return ResourceManager.GetString("Information_Kela_InvoiceAlreadySent_CantRemove", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property Information_SetExportStatusOrganisation() As String
        Get
            Return ResourceManager.GetString("Information_SetExportStatusOrganisation", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property InvoiceSumChanged() As String
        Get
            Return ResourceManager.GetString("InvoiceSumChanged", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property IssuingDoctorSfNumber() As String
        Get
            Return ResourceManager.GetString("IssuingDoctorSfNumber", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property Journal_CannotBeLocked() As String
        Get
            Return ResourceManager.GetString("Journal_CannotBeLocked", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property Journal_CannotChangeEmployeeOnInvoicedRow() As String
        Get
            Return ResourceManager.GetString("Journal_CannotChangeEmployeeOnInvoicedRow", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property Journal_CannotDeleteExportedInvoice() As String
        Get
            Return ResourceManager.GetString("Journal_CannotDeleteExportedInvoice", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property Journal_CannotDeleteMainInvoice() As String
        Get
            Return ResourceManager.GetString("Journal_CannotDeleteMainInvoice", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property Journal_CannotDeleteSubmittedApplication() As String
        Get
            Return ResourceManager.GetString("Journal_CannotDeleteSubmittedApplication", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property Journal_CannotFindRowsToIncludeInClaim() As String
        Get
            Return ResourceManager.GetString("Journal_CannotFindRowsToIncludeInClaim", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property Journal_CannotLockLine_IsPartOfUnpaidInvoice() As String
        Get
            Return ResourceManager.GetString("Journal_CannotLockLine_IsPartOfUnpaidInvoice", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property Journal_CannotLockLine_IsPartOfUnsentInsuranceClaim() As String
        Get
            Return ResourceManager.GetString("Journal_CannotLockLine_IsPartOfUnsentInsuranceClaim", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property Journal_CannotRemoveReversalRowWarning() As String
        Get
            Return ResourceManager.GetString("Journal_CannotRemoveReversalRowWarning", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property Journal_CannotTransferApplication() As String
        Get
            Return ResourceManager.GetString("Journal_CannotTransferApplication", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property Journal_CopiedFile_Message() As String
        Get
            Return ResourceManager.GetString("Journal_CopiedFile_Message", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property Journal_DeleteFileInfo() As String
        Get
            Return ResourceManager.GetString("Journal_DeleteFileInfo", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property Journal_EArchive_UngradedCariesWarning() As String
        Get
            Return ResourceManager.GetString("Journal_EArchive_UngradedCariesWarning", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property Journal_Error_CantDeleteSentRemittance() As String
        Get
            Return ResourceManager.GetString("Journal_Error_CantDeleteSentRemittance", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property Journal_Error_CantDeleteSentRemittanceResponse() As String
        Get
            Return ResourceManager.GetString("Journal_Error_CantDeleteSentRemittanceResponse", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property Journal_Error_CantDeleteXrayExaminationOrder() As String
        Get
            Return ResourceManager.GetString("Journal_Error_CantDeleteXrayExaminationOrder", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property Journal_Error_MissingOcxComponent() As String
        Get
            Return ResourceManager.GetString("Journal_Error_MissingOcxComponent", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property Journal_Error_PatientHasIncompleteSSN() As String
        Get
            Return ResourceManager.GetString("Journal_Error_PatientHasIncompleteSSN", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property Journal_Error_SectraPacsAccessionNumberNotConfigured() As String
        Get
            Return ResourceManager.GetString("Journal_Error_SectraPacsAccessionNumberNotConfigured", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property Journal_Error_SectraPacsServiceNotConfigured() As String
        Get
            Return ResourceManager.GetString("Journal_Error_SectraPacsServiceNotConfigured", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property Journal_ErrorCannotDeleteSfmRow() As String
        Get
            Return ResourceManager.GetString("Journal_ErrorCannotDeleteSfmRow", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property Journal_ExportedInvoiceDeleted() As String
        Get
            Return ResourceManager.GetString("Journal_ExportedInvoiceDeleted", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property Journal_HelfoKELAMsg() As String
        Get
            Return ResourceManager.GetString("Journal_HelfoKELAMsg", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property Journal_InsuranceClaimSaved() As String
        Get
            Return ResourceManager.GetString("Journal_InsuranceClaimSaved", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property Journal_InsuranceClaimSavedShort() As String
        Get
            Return ResourceManager.GetString("Journal_InsuranceClaimSavedShort", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property Journal_IslandApplication() As String
        Get
            Return ResourceManager.GetString("Journal_IslandApplication", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property Journal_IslandApplication1() As String
        Get
            Return ResourceManager.GetString("Journal_IslandApplication1", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property Journal_IslandApplication2() As String
        Get
            Return ResourceManager.GetString("Journal_IslandApplication2", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property Journal_IslandApplication3() As String
        Get
            Return ResourceManager.GetString("Journal_IslandApplication3", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property Journal_IslandApplication4() As String
        Get
            Return ResourceManager.GetString("Journal_IslandApplication4", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property Journal_IslandApplication5() As String
        Get
            Return ResourceManager.GetString("Journal_IslandApplication5", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property Journal_KjHenvisningsDateMissing() As String
        Get
            Return ResourceManager.GetString("Journal_KjHenvisningsDateMissing", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property Journal_KjHenvisningsDatoToolTip() As String
        Get
            Return ResourceManager.GetString("Journal_KjHenvisningsDatoToolTip", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property Journal_lblInactive() As String
        Get
            Return ResourceManager.GetString("Journal_lblInactive", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property Journal_lblLoading() As String
        Get
            Return ResourceManager.GetString("Journal_lblLoading", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property Journal_MissingSelectedPlannedTreatment() As String
        Get
            Return ResourceManager.GetString("Journal_MissingSelectedPlannedTreatment", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property Journal_mnuMottattHenvisningAddDate() As String
        Get
            Return ResourceManager.GetString("Journal_mnuMottattHenvisningAddDate", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property Journal_mnuPrintReminder() As String
        Get
            Return ResourceManager.GetString("Journal_mnuPrintReminder", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property Journal_Msg_DeletePayTerminalCardPayment() As String
        Get
            Return ResourceManager.GetString("Journal_Msg_DeletePayTerminalCardPayment", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property Journal_OpenApplication() As String
        Get
            Return ResourceManager.GetString("Journal_OpenApplication", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property Journal_OrtoReferralDate() As String
        Get
            Return ResourceManager.GetString("Journal_OrtoReferralDate", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property Journal_PrintRelatedInvoices() As String
        Get
            Return ResourceManager.GetString("Journal_PrintRelatedInvoices", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property Journal_ReceipeCannotDeleteDateTooLate() As String
        Get
            Return ResourceManager.GetString("Journal_ReceipeCannotDeleteDateTooLate", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property Journal_RemoveRegressInOrderMsg() As String
        Get
            Return ResourceManager.GetString("Journal_RemoveRegressInOrderMsg", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property Journal_ResignInvoice() As String
        Get
            Return ResourceManager.GetString("Journal_ResignInvoice", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property Journal_ShowSignature() As String
        Get
            Return ResourceManager.GetString("Journal_ShowSignature", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property Journal_SignAllLines() As String
        Get
            Return ResourceManager.GetString("Journal_SignAllLines", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property Journal_SignInvoice() As String
        Get
            Return ResourceManager.GetString("Journal_SignInvoice", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property Journal_TodaysCodeToDeleteExportedInvoice() As String
        Get
            Return ResourceManager.GetString("Journal_TodaysCodeToDeleteExportedInvoice", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property Journal_TreatmentOnInactiveToothQuestion() As String
        Get
            Return ResourceManager.GetString("Journal_TreatmentOnInactiveToothQuestion", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property Journal_TreatmentOnMissingOrExtQuestion() As String
        Get
            Return ResourceManager.GetString("Journal_TreatmentOnMissingOrExtQuestion", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property Journal_uni_mnuAccept() As String
        Get
            Return ResourceManager.GetString("Journal_uni_mnuAccept", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property Journal_uni_mnuAcceptActivateSign() As String
        Get
            Return ResourceManager.GetString("Journal_uni_mnuAcceptActivateSign", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property Journal_uni_mnuAcceptAndActivate() As String
        Get
            Return ResourceManager.GetString("Journal_uni_mnuAcceptAndActivate", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property Journal_uni_mnuReject() As String
        Get
            Return ResourceManager.GetString("Journal_uni_mnuReject", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property Journal_uni_mnuStudentOK() As String
        Get
            Return ResourceManager.GetString("Journal_uni_mnuStudentOK", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property Journal_uni_mnuStudentRemove() As String
        Get
            Return ResourceManager.GetString("Journal_uni_mnuStudentRemove", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property Journal_WrongAccessCode() As String
        Get
            Return ResourceManager.GetString("Journal_WrongAccessCode", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property JournalChangeReason() As String
        Get
            Return ResourceManager.GetString("JournalChangeReason", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property JournalChangeReasonRequired() As String
        Get
            Return ResourceManager.GetString("JournalChangeReasonRequired", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property JournalEditedBy() As String
        Get
            Return ResourceManager.GetString("JournalEditedBy", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property JournalEditedPrefix() As String
        Get
            Return ResourceManager.GetString("JournalEditedPrefix", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property JournalFinished() As String
        Get
            Return ResourceManager.GetString("JournalFinished", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property JournalFinishedToday() As String
        Get
            Return ResourceManager.GetString("JournalFinishedToday", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property JournalMnuRemittanceHalsonet() As String
        Get
            Return ResourceManager.GetString("JournalMnuRemittanceHalsonet", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property JournalMnuRemittanceKI() As String
        Get
            Return ResourceManager.GetString("JournalMnuRemittanceKI", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property JournalMnuRemittanceRespons() As String
        Get
            Return ResourceManager.GetString("JournalMnuRemittanceRespons", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property JournalMnuRemittanceResponsKI() As String
        Get
            Return ResourceManager.GetString("JournalMnuRemittanceResponsKI", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property JournalPrintDialogue() As String
        Get
            Return ResourceManager.GetString("JournalPrintDialogue", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property JournalShowDialogue() As String
        Get
            Return ResourceManager.GetString("JournalShowDialogue", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property JournalStat_ActiveEmployeeAllBusiness() As String
        Get
            Return ResourceManager.GetString("JournalStat_ActiveEmployeeAllBusiness", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property JournalStat_ActiveEmployeeBusiness() As String
        Get
            Return ResourceManager.GetString("JournalStat_ActiveEmployeeBusiness", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property KelaConfirmGatheredInvoice() As String
        Get
            Return ResourceManager.GetString("KelaConfirmGatheredInvoice", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property KelaReimbursementMustChoose() As String
        Get
            Return ResourceManager.GetString("KelaReimbursementMustChoose", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property KelaValidation_ErrorsExist() As String
        Get
            Return ResourceManager.GetString("KelaValidation_ErrorsExist", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property KelaValidationCode() As String
        Get
            Return ResourceManager.GetString("KelaValidationCode", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property KelaValidationFee() As String
        Get
            Return ResourceManager.GetString("KelaValidationFee", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property KelaValidationKelaPatientFee() As String
        Get
            Return ResourceManager.GetString("KelaValidationKelaPatientFee", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property KelaValidationKelaReimbursement() As String
        Get
            Return ResourceManager.GetString("KelaValidationKelaReimbursement", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property KelaValidationRegisteredDate() As String
        Get
            Return ResourceManager.GetString("KelaValidationRegisteredDate", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property KelaValidationText() As String
        Get
            Return ResourceManager.GetString("KelaValidationText", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property KelaValidationToothNumber() As String
        Get
            Return ResourceManager.GetString("KelaValidationToothNumber", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property KelaValidationToothSurface() As String
        Get
            Return ResourceManager.GetString("KelaValidationToothSurface", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property KelaValidationTreatmentDate() As String
        Get
            Return ResourceManager.GetString("KelaValidationTreatmentDate", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property KOSTOV_AddedVAT() As String
        Get
            Return ResourceManager.GetString("KOSTOV_AddedVAT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property KOSTOV_FeeExclVat() As String
        Get
            Return ResourceManager.GetString("KOSTOV_FeeExclVat", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property KOSTOV_FeeInclVat() As String
        Get
            Return ResourceManager.GetString("KOSTOV_FeeInclVat", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property KOSTOV_PatientFeeIncludingVAT() As String
        Get
            Return ResourceManager.GetString("KOSTOV_PatientFeeIncludingVAT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property KOSTOV_PatientShare() As String
        Get
            Return ResourceManager.GetString("KOSTOV_PatientShare", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property KOSTOV_SocialInsuranceShare() As String
        Get
            Return ResourceManager.GetString("KOSTOV_SocialInsuranceShare", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property KOSTOV_TotalPatientFeeIncludingVAT() As String
        Get
            Return ResourceManager.GetString("KOSTOV_TotalPatientFeeIncludingVAT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property KOSTOV_TotalPatientShare() As String
        Get
            Return ResourceManager.GetString("KOSTOV_TotalPatientShare", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property KOSTOV_Vat() As String
        Get
            Return ResourceManager.GetString("KOSTOV_Vat", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property KOSTOV_VatRate() As String
        Get
            Return ResourceManager.GetString("KOSTOV_VatRate", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property Left() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Left", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    Public Shared ReadOnly Property LockJournalRowConfirmation() As String
        Get
            Return ResourceManager.GetString("LockJournalRowConfirmation", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property LSTREGN_SignDate() As String
        Get
            Return ResourceManager.GetString("LSTREGN_SignDate", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property mnuPreRequest_Text() As String
        Get
            Return ResourceManager.GetString("mnuPreRequest_Text", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property mnuPreRequestTVR2008_Text() As String
        Get
            Return ResourceManager.GetString("mnuPreRequestTVR2008_Text", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property mnuShowMotivation_Text() As String
        Get
            Return ResourceManager.GetString("mnuShowMotivation_Text", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property mnuValidateTVR2008_Text() As String
        Get
            Return ResourceManager.GetString("mnuValidateTVR2008_Text", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property modCAT_CardPaymentCanceled() As String
        Get
            Return ResourceManager.GetString("modCAT_CardPaymentCanceled", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property modCAT_CardPaymentIsNotPossible() As String
        Get
            Return ResourceManager.GetString("modCAT_CardPaymentIsNotPossible", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property modCAT_ErrorDatabaseUpdate() As String
        Get
            Return ResourceManager.GetString("modCAT_ErrorDatabaseUpdate", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property modCAT_ErrorDeletingPostInDatabase() As String
        Get
            Return ResourceManager.GetString("modCAT_ErrorDeletingPostInDatabase", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property modCAT_PayTerminalIsNotAvailablePaymentCanceled() As String
        Get
            Return ResourceManager.GetString("modCAT_PayTerminalIsNotAvailablePaymentCanceled", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property modCAT_PosPayErrorChangingCustomer() As String
        Get
            Return ResourceManager.GetString("modCAT_PosPayErrorChangingCustomer", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property modCAT_PosPayInitializationProblem() As String
        Get
            Return ResourceManager.GetString("modCAT_PosPayInitializationProblem", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property modCAT_PosPayPayment() As String
        Get
            Return ResourceManager.GetString("modCAT_PosPayPayment", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property modCAT_PosPayRefund() As String
        Get
            Return ResourceManager.GetString("modCAT_PosPayRefund", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property modDigitalNorrador_Warning_CouldNotGetSettingFromRegistry() As String
        Get
            Return ResourceManager.GetString("modDigitalNorrador_Warning_CouldNotGetSettingFromRegistry", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property modFaktura_Label14_Text() As String
        Get
            Return ResourceManager.GetString("modFaktura_Label14_Text", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property modFaktura_msgKidNotActive() As String
        Get
            Return ResourceManager.GetString("modFaktura_msgKidNotActive", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property modFaktura_msgOcrNotActive() As String
        Get
            Return ResourceManager.GetString("modFaktura_msgOcrNotActive", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property modOdont_PStatusNumToTxt_Control() As String
        Get
            Return ResourceManager.GetString("modOdont_PStatusNumToTxt_Control", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property modOdont_PStatusNumToTxt_ControlSe() As String
        Get
            Return ResourceManager.GetString("modOdont_PStatusNumToTxt_ControlSe", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property modOdont_PStatusNumToTxt_Finished() As String
        Get
            Return ResourceManager.GetString("modOdont_PStatusNumToTxt_Finished", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property modOdont_PStatusNumToTxt_NotArrived() As String
        Get
            Return ResourceManager.GetString("modOdont_PStatusNumToTxt_NotArrived", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property modOdont_PStatusNumToTxt_NotMet() As String
        Get
            Return ResourceManager.GetString("modOdont_PStatusNumToTxt_NotMet", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property modOdont_PStatusNumToTxt_NoTreatment() As String
        Get
            Return ResourceManager.GetString("modOdont_PStatusNumToTxt_NoTreatment", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property modOdont_PStatusNumToTxt_PlacedInQueue() As String
        Get
            Return ResourceManager.GetString("modOdont_PStatusNumToTxt_PlacedInQueue", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property modOdont_PStatusNumToTxt_Printed() As String
        Get
            Return ResourceManager.GetString("modOdont_PStatusNumToTxt_Printed", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property modOdont_PStatusNumToTxt_Register() As String
        Get
            Return ResourceManager.GetString("modOdont_PStatusNumToTxt_Register", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property modOdont_PStatusNumToTxt_Released() As String
        Get
            Return ResourceManager.GetString("modOdont_PStatusNumToTxt_Released", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property modOdont_PStatusNumToTxt_SelfCaller() As String
        Get
            Return ResourceManager.GetString("modOdont_PStatusNumToTxt_SelfCaller", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property modOdont_PStatusNumToTxt_Treatment() As String
        Get
            Return ResourceManager.GetString("modOdont_PStatusNumToTxt_Treatment", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property modOdont_PStatusNumToTxt_UnderTreatment() As String
        Get
            Return ResourceManager.GetString("modOdont_PStatusNumToTxt_UnderTreatment", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property modOdont_PStatusNumToTxt_Unknown() As String
        Get
            Return ResourceManager.GetString("modOdont_PStatusNumToTxt_Unknown", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property modOdont_PStatusNumToTxt_WaitingList() As String
        Get
            Return ResourceManager.GetString("modOdont_PStatusNumToTxt_WaitingList", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property NeedsExaminationInterval() As String
        Get
            Return ResourceManager.GetString("NeedsExaminationInterval", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property NoPermissionReferenceRegistration() As String
        Get
            Return ResourceManager.GetString("NoPermissionReferenceRegistration", resourceCulture)
        End Get
    End Property

End Class
