Partial Public Class ProjectResources

    Public Shared ReadOnly Property FAKTKVIT_ExportOtherPayersNotAllowed() As String
        Get
            Return ResourceManager.GetString("FAKTKVIT_ExportOtherPayersNotAllowed", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property FAKTKVIT_ExportToProvider() As String
        Get
            Return ResourceManager.GetString("FAKTKVIT_ExportToProvider", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property FAKTKVIT_FI_NoValidSSN() As String
        Get
            Return ResourceManager.GetString("FAKTKVIT_FI_NoValidSSN", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property FAKTKVIT_HasExported() As String
        Get
            Return ResourceManager.GetString("FAKTKVIT_HasExported", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property FAKTKVIT_InvoiceAmountOutOfRange() As String
        Get
            Return ResourceManager.GetString("FAKTKVIT_InvoiceAmountOutOfRange", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property FAKTKVIT_InvoiceExport() As String
        Get
            Return ResourceManager.GetString("FAKTKVIT_InvoiceExport", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property FAKTKVIT_InvoiceFeeMessage() As String
        Get
            Return ResourceManager.GetString("FAKTKVIT_InvoiceFeeMessage", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property FAKTKVIT_InvoiceNothingSelected() As String
        Get
            Return ResourceManager.GetString("FAKTKVIT_InvoiceNothingSelected", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property FAKTKVIT_KELAInvoiceMsg() As String
        Get
            Return ResourceManager.GetString("FAKTKVIT_KELAInvoiceMsg", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property FAKTKVIT_MakeSignatureNow() As String
        Get
            Return ResourceManager.GetString("FAKTKVIT_MakeSignatureNow", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property FAKTKVIT_MissingBuyerAndOrderReference() As String
        Get
            Return ResourceManager.GetString("FAKTKVIT_MissingBuyerAndOrderReference", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property FAKTKVIT_MoreUnpaidRowsInSameCompany() As String
        Get
            Return ResourceManager.GetString("FAKTKVIT_MoreUnpaidRowsInSameCompany", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property FAKTKVIT_NoFeeReductionNorway() As String
        Get
            Return ResourceManager.GetString("FAKTKVIT_NoFeeReductionNorway", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property FAKTKVIT_OnlyOneInvoiceToExport() As String
        Get
            Return ResourceManager.GetString("FAKTKVIT_OnlyOneInvoiceToExport", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property FAKTKVIT_OnlyPositiveAmountInvoiceExport() As String
        Get
            Return ResourceManager.GetString("FAKTKVIT_OnlyPositiveAmountInvoiceExport", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property FAKTKVIT_OptinExportInfo() As String
        Get
            Return ResourceManager.GetString("FAKTKVIT_OptinExportInfo", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property FAKTKVIT_PartPaymentSwish() As String
        Get
            Return ResourceManager.GetString("FAKTKVIT_PartPaymentSwish", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property FAKTKVIT_PatientMissingValidMobile() As String
        Get
            Return ResourceManager.GetString("FAKTKVIT_PatientMissingValidMobile", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property FAKTKVIT_PaymentSwish() As String
        Get
            Return ResourceManager.GetString("FAKTKVIT_PaymentSwish", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property FAKTKVIT_SelectionHasInvoicedRows() As String
        Get
            Return ResourceManager.GetString("FAKTKVIT_SelectionHasInvoicedRows", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property FAKTKVIT_ServiceFee() As String
        Get
            Return ResourceManager.GetString("FAKTKVIT_ServiceFee", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property FAKTKVIT_ServiceFeeMessage() As String
        Get
            Return ResourceManager.GetString("FAKTKVIT_ServiceFeeMessage", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property FAKTKVIT_SjukraEalmRowsAutoChanged() As String
        Get
            Return ResourceManager.GetString("FAKTKVIT_SjukraEalmRowsAutoChanged", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property FAKTKVIT_Swish() As String
        Get
            Return ResourceManager.GetString("FAKTKVIT_Swish", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property FAKTKVIT_UnspecPaymentSwish() As String
        Get
            Return ResourceManager.GetString("FAKTKVIT_UnspecPaymentSwish", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property FAKTKVIT_VAT_Swedish() As String
        Get
            Return ResourceManager.GetString("FAKTKVIT_VAT_Swedish", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property FinlandChangeReimbursementForm_FromJournalRow() As String
        Get
            Return ResourceManager.GetString("FinlandChangeReimbursementForm_FromJournalRow", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property FinlandChangeReimbursementForm_PatientClass() As String
        Get
            Return ResourceManager.GetString("FinlandChangeReimbursementForm_PatientClass", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property FinlandChangeReimbursementForm_Title() As String
        Get
            Return ResourceManager.GetString("FinlandChangeReimbursementForm_Title", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property FinnishExaminationCantBeReimbursed() As String
        Get
            Return ResourceManager.GetString("FinnishExaminationCantBeReimbursed", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frm_BehGrupper_cmdClose() As String
        Get
            Return ResourceManager.GetString("frm_BehGrupper_cmdClose", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frm_BehGrupper_cmdDelete() As String
        Get
            Return ResourceManager.GetString("frm_BehGrupper_cmdDelete", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frm_BehGrupper_cmdNew() As String
        Get
            Return ResourceManager.GetString("frm_BehGrupper_cmdNew", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frm_BehGrupper_lstItem_MainGroup() As String
        Get
            Return ResourceManager.GetString("frm_BehGrupper_lstItem_MainGroup", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frm_BehGrupper_lstItem_SubGroup() As String
        Get
            Return ResourceManager.GetString("frm_BehGrupper_lstItem_SubGroup", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frm_BehGrupper_lText() As String
        Get
            Return ResourceManager.GetString("frm_BehGrupper_lText", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frm_BehGrupper_txtDeleteErrorMessage() As String
        Get
            Return ResourceManager.GetString("frm_BehGrupper_txtDeleteErrorMessage", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frm_BehGrupper_txtDeleteQuestion() As String
        Get
            Return ResourceManager.GetString("frm_BehGrupper_txtDeleteQuestion", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frm_BehGrupper_txtNewErrorMessage() As String
        Get
            Return ResourceManager.GetString("frm_BehGrupper_txtNewErrorMessage", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frm_BehGrupper_txtStore() As String
        Get
            Return ResourceManager.GetString("frm_BehGrupper_txtStore", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frm_BehGrupper_txtUndo() As String
        Get
            Return ResourceManager.GetString("frm_BehGrupper_txtUndo", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frm_JournalStat_StudentRow() As String
        Get
            Return ResourceManager.GetString("frm_JournalStat_StudentRow", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frm_JournalStat_StudentRowAll() As String
        Get
            Return ResourceManager.GetString("frm_JournalStat_StudentRowAll", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frm_JournalStat_StudentRowApproved() As String
        Get
            Return ResourceManager.GetString("frm_JournalStat_StudentRowApproved", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frm_JournalStat_StudentRowNotApproved() As String
        Get
            Return ResourceManager.GetString("frm_JournalStat_StudentRowNotApproved", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frm_JRLinje_ExaminationInterval() As String
        Get
            Return ResourceManager.GetString("frm_JRLinje_ExaminationInterval", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frm_JRLinje_ExaminationInterval1Year() As String
        Get
            Return ResourceManager.GetString("frm_JRLinje_ExaminationInterval1Year", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frm_JRLinje_ExaminationInterval2Years() As String
        Get
            Return ResourceManager.GetString("frm_JRLinje_ExaminationInterval2Years", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frm_JRLinje_ExaminationIntervalNotSelected() As String
        Get
            Return ResourceManager.GetString("frm_JRLinje_ExaminationIntervalNotSelected", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frm_JRLinje_ExaminationIntervalReminder1Year() As String
        Get
            Return ResourceManager.GetString("frm_JRLinje_ExaminationIntervalReminder1Year", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frm_JRLinje_ExaminationIntervalReminder1Year2017() As String
        Get
            Return ResourceManager.GetString("frm_JRLinje_ExaminationIntervalReminder1Year2017", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frm_JRLinje_ExaminationIntervalReminder2Years() As String
        Get
            Return ResourceManager.GetString("frm_JRLinje_ExaminationIntervalReminder2Years", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frm_JRLinje_ExaminationIntervalReminder2Years2017() As String
        Get
            Return ResourceManager.GetString("frm_JRLinje_ExaminationIntervalReminder2Years2017", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frm_JRLinje_ExpandCollapseToolTipText() As String
        Get
            Return ResourceManager.GetString("frm_JRLinje_ExpandCollapseToolTipText", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frm_JRLinje_IncorrectKelaInsuranceList() As String
        Get
            Return ResourceManager.GetString("frm_JRLinje_IncorrectKelaInsuranceList", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frm_KjOrtBehAvtale_Agreement() As String
        Get
            Return ResourceManager.GetString("frm_KjOrtBehAvtale_Agreement", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frm_KjOrtBehAvtale_Agreement_Date() As String
        Get
            Return ResourceManager.GetString("frm_KjOrtBehAvtale_Agreement_Date", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frm_KjOrtBehAvtale_IsNothingMessage() As String
        Get
            Return ResourceManager.GetString("frm_KjOrtBehAvtale_IsNothingMessage", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frm_KjOrtBilder_Close() As String
        Get
            Return ResourceManager.GetString("frm_KjOrtBilder_Close", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frm_KjOrtBilder_Comments() As String
        Get
            Return ResourceManager.GetString("frm_KjOrtBilder_Comments", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frm_KjOrtBilder_Date() As String
        Get
            Return ResourceManager.GetString("frm_KjOrtBilder_Date", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frm_KjOrtBilder_Delete_Image() As String
        Get
            Return ResourceManager.GetString("frm_KjOrtBilder_Delete_Image", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frm_KjOrtBilder_ImageRegisterForTreatment() As String
        Get
            Return ResourceManager.GetString("frm_KjOrtBilder_ImageRegisterForTreatment", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frm_KjOrtBilder_Less() As String
        Get
            Return ResourceManager.GetString("frm_KjOrtBilder_Less", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frm_KjOrtBilder_More() As String
        Get
            Return ResourceManager.GetString("frm_KjOrtBilder_More", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frm_KjOrtBilder_New_Image() As String
        Get
            Return ResourceManager.GetString("frm_KjOrtBilder_New_Image", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frm_KjOrtBilder_Question_Delete_Image() As String
        Get
            Return ResourceManager.GetString("frm_KjOrtBilder_Question_Delete_Image", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frm_KjOrtBilder_Save() As String
        Get
            Return ResourceManager.GetString("frm_KjOrtBilder_Save", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frm_LockLine_ActivateLock() As String
        Get
            Return ResourceManager.GetString("frm_LockLine_ActivateLock", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frm_LockLine_ActivateLockPatient() As String
        Get
            Return ResourceManager.GetString("frm_LockLine_ActivateLockPatient", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frm_LockLine_AuditInitiated() As String
        Get
            Return ResourceManager.GetString("frm_LockLine_AuditInitiated", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frm_LockLine_DeactivateLock() As String
        Get
            Return ResourceManager.GetString("frm_LockLine_DeactivateLock", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frm_LockLine_DeactivateLockPatient() As String
        Get
            Return ResourceManager.GetString("frm_LockLine_DeactivateLockPatient", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frm_LockLine_DeleteLine() As String
        Get
            Return ResourceManager.GetString("frm_LockLine_DeleteLine", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frm_LockLine_DeleteLinePerm() As String
        Get
            Return ResourceManager.GetString("frm_LockLine_DeleteLinePerm", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frm_LockLine_GroupPatientHeader() As String
        Get
            Return ResourceManager.GetString("frm_LockLine_GroupPatientHeader", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frm_LockLine_GroupReasonDocumentationHeader() As String
        Get
            Return ResourceManager.GetString("frm_LockLine_GroupReasonDocumentationHeader", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frm_LockLine_GroupReasonHeader() As String
        Get
            Return ResourceManager.GetString("frm_LockLine_GroupReasonHeader", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frm_LockLine_LockPatientDentalRecord() As String
        Get
            Return ResourceManager.GetString("frm_LockLine_LockPatientDentalRecord", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frm_LockLine_LockPatientDentalRecordInformation() As String
        Get
            Return ResourceManager.GetString("frm_LockLine_LockPatientDentalRecordInformation", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frm_LockLine_OtherReason() As String
        Get
            Return ResourceManager.GetString("frm_LockLine_OtherReason", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frm_LockLine_PatientAgreed() As String
        Get
            Return ResourceManager.GetString("frm_LockLine_PatientAgreed", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frm_LockLine_Reason_Cannot_Be_Empty() As String
        Get
            Return ResourceManager.GetString("frm_LockLine_Reason_Cannot_Be_Empty", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frm_LockLineByPatient() As String
        Get
            Return ResourceManager.GetString("frm_LockLineByPatient", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frm_LockLineDelete() As String
        Get
            Return ResourceManager.GetString("frm_LockLineDelete", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frm_LockLineLock() As String
        Get
            Return ResourceManager.GetString("frm_LockLineLock", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frm_LockLinePermLock() As String
        Get
            Return ResourceManager.GetString("frm_LockLinePermLock", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frm_LockLineReason() As String
        Get
            Return ResourceManager.GetString("frm_LockLineReason", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frm_LockLineUnlock() As String
        Get
            Return ResourceManager.GetString("frm_LockLineUnlock", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frm_LockLineUser() As String
        Get
            Return ResourceManager.GetString("frm_LockLineUser", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frm_RptJourLabel_TinyFormat() As String
        Get
            Return ResourceManager.GetString("frm_RptJourLabel_TinyFormat", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frm_rptJournal_chkAnonymize_Journal() As String
        Get
            Return ResourceManager.GetString("frm_rptJournal_chkAnonymize_Journal", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frm_rptJournal_chkEventHistory() As String
        Get
            Return ResourceManager.GetString("frm_rptJournal_chkEventHistory", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frm_rptJournal_chkUsername() As String
        Get
            Return ResourceManager.GetString("frm_rptJournal_chkUsername", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frm_SelectBRO_EnterSearchCriteria() As String
        Get
            Return ResourceManager.GetString("frm_SelectBRO_EnterSearchCriteria", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frm_StatusAjour_cboAnsBeh_Text() As String
        Get
            Return ResourceManager.GetString("frm_StatusAjour_cboAnsBeh_Text", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frm_StatusAjour_cboBeh_Text() As String
        Get
            Return ResourceManager.GetString("frm_StatusAjour_cboBeh_Text", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frm_StatusAjour_cmdBehGrupper_Text() As String
        Get
            Return ResourceManager.GetString("frm_StatusAjour_cmdBehGrupper_Text", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frm_StatusAjour_cmdClose_Text() As String
        Get
            Return ResourceManager.GetString("frm_StatusAjour_cmdClose_Text", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frm_StatusAjour_cmdDelete_Text() As String
        Get
            Return ResourceManager.GetString("frm_StatusAjour_cmdDelete_Text", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frm_StatusAjour_cmdEdit_Text() As String
        Get
            Return ResourceManager.GetString("frm_StatusAjour_cmdEdit_Text", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frm_StatusAjour_cmdNew_Text() As String
        Get
            Return ResourceManager.GetString("frm_StatusAjour_cmdNew_Text", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frm_StatusAjour_cmdPrint_Text() As String
        Get
            Return ResourceManager.GetString("frm_StatusAjour_cmdPrint_Text", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frm_StatusAjour_cmdRegret_Text() As String
        Get
            Return ResourceManager.GetString("frm_StatusAjour_cmdRegret_Text", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frm_StatusAjour_cmdSearch_Text() As String
        Get
            Return ResourceManager.GetString("frm_StatusAjour_cmdSearch_Text", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frm_StatusAjour_cmdStore_Text() As String
        Get
            Return ResourceManager.GetString("frm_StatusAjour_cmdStore_Text", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frm_StatusAjour_cmdTimeBok_Text() As String
        Get
            Return ResourceManager.GetString("frm_StatusAjour_cmdTimeBok_Text", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frm_StatusAjour_DataGridColumnCareTaker() As String
        Get
            Return ResourceManager.GetString("frm_StatusAjour_DataGridColumnCareTaker", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frm_StatusAjour_DataGridColumnClinic() As String
        Get
            Return ResourceManager.GetString("frm_StatusAjour_DataGridColumnClinic", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frm_StatusAjour_DataGridColumnMainGroup() As String
        Get
            Return ResourceManager.GetString("frm_StatusAjour_DataGridColumnMainGroup", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frm_StatusAjour_DataGridColumnNBooking() As String
        Get
            Return ResourceManager.GetString("frm_StatusAjour_DataGridColumnNBooking", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frm_StatusAjour_DataGridColumnNRecall() As String
        Get
            Return ResourceManager.GetString("frm_StatusAjour_DataGridColumnNRecall", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frm_StatusAjour_DataGridColumnPr() As String
        Get
            Return ResourceManager.GetString("frm_StatusAjour_DataGridColumnPr", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frm_StatusAjour_DataGridColumnRegDate() As String
        Get
            Return ResourceManager.GetString("frm_StatusAjour_DataGridColumnRegDate", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frm_StatusAjour_DataGridColumnResCareTaker() As String
        Get
            Return ResourceManager.GetString("frm_StatusAjour_DataGridColumnResCareTaker", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frm_StatusAjour_DataGridColumnStatus() As String
        Get
            Return ResourceManager.GetString("frm_StatusAjour_DataGridColumnStatus", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frm_StatusAjour_DataGridColumnSubGroup() As String
        Get
            Return ResourceManager.GetString("frm_StatusAjour_DataGridColumnSubGroup", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frm_StatusAjour_DataGridColumnSubGroup2() As String
        Get
            Return ResourceManager.GetString("frm_StatusAjour_DataGridColumnSubGroup2", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frm_StatusAjour_DataGridColumnSubGroup3() As String
        Get
            Return ResourceManager.GetString("frm_StatusAjour_DataGridColumnSubGroup3", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frm_StatusAjour_DataGridColumnTreatGroup() As String
        Get
            Return ResourceManager.GetString("frm_StatusAjour_DataGridColumnTreatGroup", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frm_StatusAjour_EmptyRow() As String
        Get
            Return ResourceManager.GetString("frm_StatusAjour_EmptyRow", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frm_StatusAjour_Frame1_Text() As String
        Get
            Return ResourceManager.GetString("frm_StatusAjour_Frame1_Text", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frm_StatusAjour_Frame2_Text() As String
        Get
            Return ResourceManager.GetString("frm_StatusAjour_Frame2_Text", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frm_StatusAjour_Frame4_Text() As String
        Get
            Return ResourceManager.GetString("frm_StatusAjour_Frame4_Text", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frm_StatusAjour_Frame5_Text() As String
        Get
            Return ResourceManager.GetString("frm_StatusAjour_Frame5_Text", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frm_StatusAjour_Label1_Text() As String
        Get
            Return ResourceManager.GetString("frm_StatusAjour_Label1_Text", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frm_StatusAjour_Label10_Text() As String
        Get
            Return ResourceManager.GetString("frm_StatusAjour_Label10_Text", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frm_StatusAjour_Label11_Text() As String
        Get
            Return ResourceManager.GetString("frm_StatusAjour_Label11_Text", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frm_StatusAjour_Label12_Text() As String
        Get
            Return ResourceManager.GetString("frm_StatusAjour_Label12_Text", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frm_StatusAjour_Label13_Text() As String
        Get
            Return ResourceManager.GetString("frm_StatusAjour_Label13_Text", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frm_StatusAjour_Label14_Text() As String
        Get
            Return ResourceManager.GetString("frm_StatusAjour_Label14_Text", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frm_StatusAjour_Label15_Text() As String
        Get
            Return ResourceManager.GetString("frm_StatusAjour_Label15_Text", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frm_StatusAjour_Label16_Text() As String
        Get
            Return ResourceManager.GetString("frm_StatusAjour_Label16_Text", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frm_StatusAjour_Label17_Text() As String
        Get
            Return ResourceManager.GetString("frm_StatusAjour_Label17_Text", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frm_StatusAjour_Label18_Text() As String
        Get
            Return ResourceManager.GetString("frm_StatusAjour_Label18_Text", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frm_StatusAjour_Label19_Text() As String
        Get
            Return ResourceManager.GetString("frm_StatusAjour_Label19_Text", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frm_StatusAjour_Label2_Text() As String
        Get
            Return ResourceManager.GetString("frm_StatusAjour_Label2_Text", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frm_StatusAjour_Label20_Text() As String
        Get
            Return ResourceManager.GetString("frm_StatusAjour_Label20_Text", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frm_StatusAjour_Label3_Text() As String
        Get
            Return ResourceManager.GetString("frm_StatusAjour_Label3_Text", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frm_StatusAjour_Label4_Text() As String
        Get
            Return ResourceManager.GetString("frm_StatusAjour_Label4_Text", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frm_StatusAjour_Label5_Text() As String
        Get
            Return ResourceManager.GetString("frm_StatusAjour_Label5_Text", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frm_StatusAjour_Label6_Text() As String
        Get
            Return ResourceManager.GetString("frm_StatusAjour_Label6_Text", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frm_StatusAjour_Label7_Text() As String
        Get
            Return ResourceManager.GetString("frm_StatusAjour_Label7_Text", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frm_StatusAjour_Label8_Text() As String
        Get
            Return ResourceManager.GetString("frm_StatusAjour_Label8_Text", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frm_StatusAjour_Label9_Text() As String
        Get
            Return ResourceManager.GetString("frm_StatusAjour_Label9_Text", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frm_StatusAjour_msgBoxChoosePatient() As String
        Get
            Return ResourceManager.GetString("frm_StatusAjour_msgBoxChoosePatient", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frm_StatusAjour_msgBoxDeleteRow() As String
        Get
            Return ResourceManager.GetString("frm_StatusAjour_msgBoxDeleteRow", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frm_StatusAjour_msgBoxSaveChanges() As String
        Get
            Return ResourceManager.GetString("frm_StatusAjour_msgBoxSaveChanges", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frm_StatusAjour_msgBoxSelectARow() As String
        Get
            Return ResourceManager.GetString("frm_StatusAjour_msgBoxSelectARow", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frm_StatusAjour_msgBoxSelectRow() As String
        Get
            Return ResourceManager.GetString("frm_StatusAjour_msgBoxSelectRow", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frm_StatusAjour_SaveChanges() As String
        Get
            Return ResourceManager.GetString("frm_StatusAjour_SaveChanges", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frm_StatusAjour_Text_Text() As String
        Get
            Return ResourceManager.GetString("frm_StatusAjour_Text_Text", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frm_StatusAjour_txtID_Text() As String
        Get
            Return ResourceManager.GetString("frm_StatusAjour_txtID_Text", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frm_StatusAjourFrame1() As String
        Get
            Return ResourceManager.GetString("frm_StatusAjourFrame1", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frm_statusAjourFrmName() As String
        Get
            Return ResourceManager.GetString("frm_statusAjourFrmName", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frm_StatusAjourLabel1() As String
        Get
            Return ResourceManager.GetString("frm_StatusAjourLabel1", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frm_StatusAjourLabel2() As String
        Get
            Return ResourceManager.GetString("frm_StatusAjourLabel2", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frm_StatusAjourLabel3() As String
        Get
            Return ResourceManager.GetString("frm_StatusAjourLabel3", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frm_StatusAjourLabel4() As String
        Get
            Return ResourceManager.GetString("frm_StatusAjourLabel4", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frm_StatusAjourLabel8() As String
        Get
            Return ResourceManager.GetString("frm_StatusAjourLabel8", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frm_StatusSok_cbo_All() As String
        Get
            Return ResourceManager.GetString("frm_StatusSok_cbo_All", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frm_StatusSok_cboAnsBehUtvalg_Active() As String
        Get
            Return ResourceManager.GetString("frm_StatusSok_cboAnsBehUtvalg_Active", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frm_StatusSok_cboAnsBehUtvalg_Previous() As String
        Get
            Return ResourceManager.GetString("frm_StatusSok_cboAnsBehUtvalg_Previous", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frm_StatusSok_cboBehUtvalg_AllCurrent() As String
        Get
            Return ResourceManager.GetString("frm_StatusSok_cboBehUtvalg_AllCurrent", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frm_StatusSok_cboBehUtvalg_AllPrevious() As String
        Get
            Return ResourceManager.GetString("frm_StatusSok_cboBehUtvalg_AllPrevious", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frm_StatusSok_cboBehUtvalg_ChoosenTreater() As String
        Get
            Return ResourceManager.GetString("frm_StatusSok_cboBehUtvalg_ChoosenTreater", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frm_StatusSok_cboBehUtvalg_Current() As String
        Get
            Return ResourceManager.GetString("frm_StatusSok_cboBehUtvalg_Current", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frm_StatusSok_chkAddressProtection() As String
        Get
            Return ResourceManager.GetString("frm_StatusSok_chkAddressProtection", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frm_StatusSok_chkRecall() As String
        Get
            Return ResourceManager.GetString("frm_StatusSok_chkRecall", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frm_StatusSok_cmdClose() As String
        Get
            Return ResourceManager.GetString("frm_StatusSok_cmdClose", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frm_StatusSok_cmdPrint() As String
        Get
            Return ResourceManager.GetString("frm_StatusSok_cmdPrint", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frm_StatusSok_cmdSearch() As String
        Get
            Return ResourceManager.GetString("frm_StatusSok_cmdSearch", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frm_StatusSok_gbRecall() As String
        Get
            Return ResourceManager.GetString("frm_StatusSok_gbRecall", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frm_StatusSok_gbResponsibleTreater() As String
        Get
            Return ResourceManager.GetString("frm_StatusSok_gbResponsibleTreater", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frm_StatusSok_gbSearchCriterions() As String
        Get
            Return ResourceManager.GetString("frm_StatusSok_gbSearchCriterions", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frm_StatusSok_gbSortBy() As String
        Get
            Return ResourceManager.GetString("frm_StatusSok_gbSortBy", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frm_StatusSok_gbTreater() As String
        Get
            Return ResourceManager.GetString("frm_StatusSok_gbTreater", resourceCulture)
        End Get
    End Property
End Class
