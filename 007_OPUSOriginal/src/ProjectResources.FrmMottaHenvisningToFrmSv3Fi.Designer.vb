Option Strict On
Option Explicit On


Partial Public Class ProjectResources
    
    Public Shared ReadOnly Property frmMottaHenvisning_btnAddFiles() As String
        Get
            Return ResourceManager.GetString("frmMottaHenvisning_btnAddFiles", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmMottaHenvisning_DentalHygienist() As String
        Get
            Return ResourceManager.GetString("frmMottaHenvisning_DentalHygienist", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmMottaHenvisning_Dentist() As String
        Get
            Return ResourceManager.GetString("frmMottaHenvisning_Dentist", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmMottaHenvisning_GetDentalHygienist() As String
        Get
            Return ResourceManager.GetString("frmMottaHenvisning_GetDentalHygienist", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmMottaHenvisning_GetDentist() As String
        Get
            Return ResourceManager.GetString("frmMottaHenvisning_GetDentist", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmMottaHenvisning_GetHealthCenter() As String
        Get
            Return ResourceManager.GetString("frmMottaHenvisning_GetHealthCenter", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmMottaHenvisning_GetSpecialist() As String
        Get
            Return ResourceManager.GetString("frmMottaHenvisning_GetSpecialist", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmMottaHenvisning_HealthCenter() As String
        Get
            Return ResourceManager.GetString("frmMottaHenvisning_HealthCenter", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmMottaHenvisning_lblHenvisningsDato() As String
        Get
            Return ResourceManager.GetString("frmMottaHenvisning_lblHenvisningsDato", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmMottaHenvisning_Specialist() As String
        Get
            Return ResourceManager.GetString("frmMottaHenvisning_Specialist", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmMottaHenvisning_WarningMissingReferralDate() As String
        Get
            Return ResourceManager.GetString("frmMottaHenvisning_WarningMissingReferralDate", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmMottKjeveorto_Text() As String
        Get
            Return ResourceManager.GetString("frmMottKjeveorto_Text", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmOmsent_Discount() As String
        Get
            Return ResourceManager.GetString("frmOmsent_Discount", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmOmsent_Info_ExportedToFolder() As String
        Get
            Return ResourceManager.GetString("frmOmsent_Info_ExportedToFolder", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmOmsent_Info_NoExportFolder() As String
        Get
            Return ResourceManager.GetString("frmOmsent_Info_NoExportFolder", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmOmsent_Message_NothingToTransfer() As String
        Get
            Return ResourceManager.GetString("frmOmsent_Message_NothingToTransfer", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmOmsent_Question_UpdateKassaDagbok() As String
        Get
            Return ResourceManager.GetString("frmOmsent_Question_UpdateKassaDagbok", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmOmsetn_DataOutsideFinancialYear() As String
        Get
            Return ResourceManager.GetString("frmOmsetn_DataOutsideFinancialYear", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmOmsetn_FinancialYearIsMissing() As String
        Get
            Return ResourceManager.GetString("frmOmsetn_FinancialYearIsMissing", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmOmsetn_HonRedGrpG() As String
        Get
            Return ResourceManager.GetString("frmOmsetn_HonRedGrpG", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmOmsetn_NoTransactionToTransferToCashDiary() As String
        Get
            Return ResourceManager.GetString("frmOmsetn_NoTransactionToTransferToCashDiary", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmOmsetn_NoTransferToCashDiaryToday() As String
        Get
            Return ResourceManager.GetString("frmOmsetn_NoTransferToCashDiaryToday", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmOmsetn_NotTransferredTransactionsToCashDiaryExist() As String
        Get
            Return ResourceManager.GetString("frmOmsetn_NotTransferredTransactionsToCashDiaryExist", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmOmsetn_Question_SaveFolder() As String
        Get
            Return ResourceManager.GetString("frmOmsetn_Question_SaveFolder", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmOmsetn_Question_SaveFolder_Confirm() As String
        Get
            Return ResourceManager.GetString("frmOmsetn_Question_SaveFolder_Confirm", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmOmsetn_RemainingDataFromPreviousFiscalYear() As String
        Get
            Return ResourceManager.GetString("frmOmsetn_RemainingDataFromPreviousFiscalYear", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmOmsetn_Seprate_SIE_Files_Data_Next() As String
        Get
            Return ResourceManager.GetString("frmOmsetn_Seprate_SIE_Files_Data_Next", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmOmsetn_Seprate_SIE_Files_Data_Previous() As String
        Get
            Return ResourceManager.GetString("frmOmsetn_Seprate_SIE_Files_Data_Previous", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmOmsetn_Seprate_SIE_Files_Data_Split() As String
        Get
            Return ResourceManager.GetString("frmOmsetn_Seprate_SIE_Files_Data_Split", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmOmsetnAvskrKela() As String
        Get
            Return ResourceManager.GetString("frmOmsetnAvskrKela", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmOmsetnBetKela() As String
        Get
            Return ResourceManager.GetString("frmOmsetnBetKela", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmOmsetnKelaArvode() As String
        Get
            Return ResourceManager.GetString("frmOmsetnKelaArvode", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmOmsetnKelaFakt() As String
        Get
            Return ResourceManager.GetString("frmOmsetnKelaFakt", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmOverfor_AllBusiness() As String
        Get
            Return ResourceManager.GetString("frmOverfor_AllBusiness", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmOverfor_Business() As String
        Get
            Return ResourceManager.GetString("frmOverfor_Business", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmOverfor_Close() As String
        Get
            Return ResourceManager.GetString("frmOverfor_Close", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmOverfor_msg_noexports() As String
        Get
            Return ResourceManager.GetString("frmOverfor_msg_noexports", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmOverfor_SaveToFile() As String
        Get
            Return ResourceManager.GetString("frmOverfor_SaveToFile", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmOverfor_SendAgain() As String
        Get
            Return ResourceManager.GetString("frmOverfor_SendAgain", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmOverfor_SendAgainAskTodaysCode() As String
        Get
            Return ResourceManager.GetString("frmOverfor_SendAgainAskTodaysCode", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmOverfor_SendAgainNoFileSelected() As String
        Get
            Return ResourceManager.GetString("frmOverfor_SendAgainNoFileSelected", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmOverfor_SendAgainWasSuccessful() As String
        Get
            Return ResourceManager.GetString("frmOverfor_SendAgainWasSuccessful", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmOverfor_ShowReport() As String
        Get
            Return ResourceManager.GetString("frmOverfor_ShowReport", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmPasientStat_lblDays() As String
        Get
            Return ResourceManager.GetString("frmPasientStat_lblDays", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmPaymentView_HeaderPrivate() As String
        Get
            Return ResourceManager.GetString("frmPaymentView_HeaderPrivate", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmPaymentView_PrintError() As String
        Get
            Return ResourceManager.GetString("frmPaymentView_PrintError", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmPaymentView_rptPaymetViewPrivate_Header_Employee() As String
        Get
            Return ResourceManager.GetString("frmPaymentView_rptPaymetViewPrivate_Header_Employee", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmPaymentViewSettings_LockSelection() As String
        Get
            Return ResourceManager.GetString("frmPaymentViewSettings_LockSelection", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmPaymentViewSettings_Title() As String
        Get
            Return ResourceManager.GetString("frmPaymentViewSettings_Title", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmPrintRecallCardFromJournal_errMess() As String
        Get
            Return ResourceManager.GetString("frmPrintRecallCardFromJournal_errMess", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmPrivate_PaymentView_RangeMsgBox() As String
        Get
            Return ResourceManager.GetString("frmPrivate_PaymentView_RangeMsgBox", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmPublic_PaymentView_RangeMsgBox() As String
        Get
            Return ResourceManager.GetString("frmPublic_PaymentView_RangeMsgBox", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmQueryAuditDB_BusinessName() As String
        Get
            Return ResourceManager.GetString("frmQueryAuditDB_BusinessName", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmQueryAuditDB_ConsentStatus() As String
        Get
            Return ResourceManager.GetString("frmQueryAuditDB_ConsentStatus", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmQueryAuditDB_JournalDateInterval() As String
        Get
            Return ResourceManager.GetString("frmQueryAuditDB_JournalDateInterval", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmReseptNoListAccess() As String
        Get
            Return ResourceManager.GetString("frmReseptNoListAccess", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmReseptNoListsMessage() As String
        Get
            Return ResourceManager.GetString("frmReseptNoListsMessage", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmReseptNoListWhenSave() As String
        Get
            Return ResourceManager.GetString("frmReseptNoListWhenSave", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmReseptResepter() As String
        Get
            Return ResourceManager.GetString("frmReseptResepter", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmReseptReseptListor() As String
        Get
            Return ResourceManager.GetString("frmReseptReseptListor", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmRptFDoctor_chkAccidentOther_Text() As String
        Get
            Return ResourceManager.GetString("frmRptFDoctor_chkAccidentOther_Text", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmRptFDoctor_chkAdditionalInfoInSeparateDocument_Text() As String
        Get
            Return ResourceManager.GetString("frmRptFDoctor_chkAdditionalInfoInSeparateDocument_Text", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmRptFDoctor_chkOrganDonation() As String
        Get
            Return ResourceManager.GetString("frmRptFDoctor_chkOrganDonation", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmRptFDoctor_chkRehabExamination_Text() As String
        Get
            Return ResourceManager.GetString("frmRptFDoctor_chkRehabExamination_Text", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmRptFDoctor_chkRehabMedical_Text() As String
        Get
            Return ResourceManager.GetString("frmRptFDoctor_chkRehabMedical_Text", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmRptFDoctor_chkTrafficInjury_Text() As String
        Get
            Return ResourceManager.GetString("frmRptFDoctor_chkTrafficInjury_Text", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmRptFDoctor_chkWorkInjury() As String
        Get
            Return ResourceManager.GetString("frmRptFDoctor_chkWorkInjury", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmRptFDoctor_grpAdditionalInfo_Text() As String
        Get
            Return ResourceManager.GetString("frmRptFDoctor_grpAdditionalInfo_Text", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmRptFDoctor_grpAffliction_text() As String
        Get
            Return ResourceManager.GetString("frmRptFDoctor_grpAffliction_text", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmRptFDoctor_grpCertificatePurpose_Text() As String
        Get
            Return ResourceManager.GetString("frmRptFDoctor_grpCertificatePurpose_Text", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmRptFDoctor_grpWorkCapacity_Text() As String
        Get
            Return ResourceManager.GetString("frmRptFDoctor_grpWorkCapacity_Text", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmRptFDoctor_lblAdvocatedRehab_Text() As String
        Get
            Return ResourceManager.GetString("frmRptFDoctor_lblAdvocatedRehab_Text", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmRptFDoctor_lblDonationDate_Text() As String
        Get
            Return ResourceManager.GetString("frmRptFDoctor_lblDonationDate_Text", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmRptFDoctor_lblDonorExaminationDate_Text() As String
        Get
            Return ResourceManager.GetString("frmRptFDoctor_lblDonorExaminationDate_Text", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmRptFDoctor_lblOccupation_Text() As String
        Get
            Return ResourceManager.GetString("frmRptFDoctor_lblOccupation_Text", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmRptFDoctor_Purpose_Benefit() As String
        Get
            Return ResourceManager.GetString("frmRptFDoctor_Purpose_Benefit", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmRptFDoctor_Purpose_Other() As String
        Get
            Return ResourceManager.GetString("frmRptFDoctor_Purpose_Other", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmRptFDoctor_Purpose_Statement() As String
        Get
            Return ResourceManager.GetString("frmRptFDoctor_Purpose_Statement", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmRptFDoctorCert_chkAccidentSpareTime_Text() As String
        Get
            Return ResourceManager.GetString("frmRptFDoctorCert_chkAccidentSpareTime_Text", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmRptFDoctorCert_chkAccidentWork_Text() As String
        Get
            Return ResourceManager.GetString("frmRptFDoctorCert_chkAccidentWork_Text", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmRptFdoctorCert_chkRehabVocational_Text() As String
        Get
            Return ResourceManager.GetString("frmRptFdoctorCert_chkRehabVocational_Text", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmRptFDoctorCert_grpStatement_Text() As String
        Get
            Return ResourceManager.GetString("frmRptFDoctorCert_grpStatement_Text", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmRptFdoctorCert_lblCapacityInvestigation_Text() As String
        Get
            Return ResourceManager.GetString("frmRptFdoctorCert_lblCapacityInvestigation_Text", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmRptFdoctorCert_lblEmployment_Text() As String
        Get
            Return ResourceManager.GetString("frmRptFdoctorCert_lblEmployment_Text", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmRptFDoctorCert_lblIncapacityPeriodAssessment_Text() As String
        Get
            Return ResourceManager.GetString("frmRptFDoctorCert_lblIncapacityPeriodAssessment_Text", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmRptFdoctorCert_lblStatementCapacity_Text() As String
        Get
            Return ResourceManager.GetString("frmRptFdoctorCert_lblStatementCapacity_Text", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmRptTHD_colNumberOfToothWithCariesRequiringFilling() As String
        Get
            Return ResourceManager.GetString("frmRptTHD_colNumberOfToothWithCariesRequiringFilling", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmRptTHD_colNumberOfToothWithInitialCaries() As String
        Get
            Return ResourceManager.GetString("frmRptTHD_colNumberOfToothWithInitialCaries", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmRptTHD_FissureSealing_Text() As String
        Get
            Return ResourceManager.GetString("frmRptTHD_FissureSealing_Text", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmRptTHD_fscAge() As String
        Get
            Return ResourceManager.GetString("frmRptTHD_fscAge", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmRptTHD_fscExamCount() As String
        Get
            Return ResourceManager.GetString("frmRptTHD_fscExamCount", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmRptTHD_fscPatientCount() As String
        Get
            Return ResourceManager.GetString("frmRptTHD_fscPatientCount", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmRptTHD_fscSurfaceCount() As String
        Get
            Return ResourceManager.GetString("frmRptTHD_fscSurfaceCount", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmRptTHD_fscToothCount() As String
        Get
            Return ResourceManager.GetString("frmRptTHD_fscToothCount", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmRptTHD_GroupA() As String
        Get
            Return ResourceManager.GetString("frmRptTHD_GroupA", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmRptTHD_GroupA1() As String
        Get
            Return ResourceManager.GetString("frmRptTHD_GroupA1", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmRptTHD_GroupA2() As String
        Get
            Return ResourceManager.GetString("frmRptTHD_GroupA2", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmRptTHD_GroupB() As String
        Get
            Return ResourceManager.GetString("frmRptTHD_GroupB", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmRptTHD_GroupC1() As String
        Get
            Return ResourceManager.GetString("frmRptTHD_GroupC1", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmRptTHD_GroupC2() As String
        Get
            Return ResourceManager.GetString("frmRptTHD_GroupC2", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmRptTHD_GroupC3() As String
        Get
            Return ResourceManager.GetString("frmRptTHD_GroupC3", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmRptTHD_GroupD() As String
        Get
            Return ResourceManager.GetString("frmRptTHD_GroupD", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmRptTHD_GroupD1() As String
        Get
            Return ResourceManager.GetString("frmRptTHD_GroupD1", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmRptTHD_GroupD2() As String
        Get
            Return ResourceManager.GetString("frmRptTHD_GroupD2", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmRptTHD_GroupD3() As String
        Get
            Return ResourceManager.GetString("frmRptTHD_GroupD3", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmRptTHD_GroupE() As String
        Get
            Return ResourceManager.GetString("frmRptTHD_GroupE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmRptTHD_GroupE1() As String
        Get
            Return ResourceManager.GetString("frmRptTHD_GroupE1", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmRptTHD_GroupE2() As String
        Get
            Return ResourceManager.GetString("frmRptTHD_GroupE2", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmRptTHD_GroupE3() As String
        Get
            Return ResourceManager.GetString("frmRptTHD_GroupE3", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmRptTHD_GroupE4() As String
        Get
            Return ResourceManager.GetString("frmRptTHD_GroupE4", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmRptTHD_GroupE5() As String
        Get
            Return ResourceManager.GetString("frmRptTHD_GroupE5", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmRptTHD_GroupE6() As String
        Get
            Return ResourceManager.GetString("frmRptTHD_GroupE6", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmRptTHD_GroupE7() As String
        Get
            Return ResourceManager.GetString("frmRptTHD_GroupE7", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmRptTHD_GroupE8() As String
        Get
            Return ResourceManager.GetString("frmRptTHD_GroupE8", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmRptTHD_GroupE9() As String
        Get
            Return ResourceManager.GetString("frmRptTHD_GroupE9", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmRptTHD_GroupF() As String
        Get
            Return ResourceManager.GetString("frmRptTHD_GroupF", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmRptTHD_GroupG() As String
        Get
            Return ResourceManager.GetString("frmRptTHD_GroupG", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmRptTHD_GroupG1() As String
        Get
            Return ResourceManager.GetString("frmRptTHD_GroupG1", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmRptTHD_GroupG2() As String
        Get
            Return ResourceManager.GetString("frmRptTHD_GroupG2", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmRptTHD_GroupG3() As String
        Get
            Return ResourceManager.GetString("frmRptTHD_GroupG3", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmRptTHD_GroupG4() As String
        Get
            Return ResourceManager.GetString("frmRptTHD_GroupG4", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmRptTHD_GroupG5() As String
        Get
            Return ResourceManager.GetString("frmRptTHD_GroupG5", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmRptTHD_GroupT() As String
        Get
            Return ResourceManager.GetString("frmRptTHD_GroupT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmRptTHD_GroupT1() As String
        Get
            Return ResourceManager.GetString("frmRptTHD_GroupT1", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmRptTHD_GroupT2() As String
        Get
            Return ResourceManager.GetString("frmRptTHD_GroupT2", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmRptTHD_GroupV() As String
        Get
            Return ResourceManager.GetString("frmRptTHD_GroupV", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmRptTHD_Home() As String
        Get
            Return ResourceManager.GetString("frmRptTHD_Home", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmRptTHD_LagBetweenTwoAndSixMonths() As String
        Get
            Return ResourceManager.GetString("frmRptTHD_LagBetweenTwoAndSixMonths", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmRptTHD_LagByClinic() As String
        Get
            Return ResourceManager.GetString("frmRptTHD_LagByClinic", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmRptTHD_LagLargerThanSixMonths() As String
        Get
            Return ResourceManager.GetString("frmRptTHD_LagLargerThanSixMonths", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmRptTHD_LagLessThanTwoMonths() As String
        Get
            Return ResourceManager.GetString("frmRptTHD_LagLessThanTwoMonths", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmRptTHD_NationalRegistryId() As String
        Get
            Return ResourceManager.GetString("frmRptTHD_NationalRegistryId", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmRptTHD_NoOfPatientsWithInitialCariesDT12AndDMFT0() As String
        Get
            Return ResourceManager.GetString("frmRptTHD_NoOfPatientsWithInitialCariesDT12AndDMFT0", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmRptTHD_PatientCaries() As String
        Get
            Return ResourceManager.GetString("frmRptTHD_PatientCaries", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmRptTHD_PatientChewingAbilityCode() As String
        Get
            Return ResourceManager.GetString("frmRptTHD_PatientChewingAbilityCode", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmRptTHD_PatientDryMouth() As String
        Get
            Return ResourceManager.GetString("frmRptTHD_PatientDryMouth", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmRptTHD_PatientGroup() As String
        Get
            Return ResourceManager.GetString("frmRptTHD_PatientGroup", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmRptTHD_PatientHasPermanentContact() As String
        Get
            Return ResourceManager.GetString("frmRptTHD_PatientHasPermanentContact", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmRptTHD_PatientImplantsLowerJaw() As String
        Get
            Return ResourceManager.GetString("frmRptTHD_PatientImplantsLowerJaw", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmRptTHD_PatientImplantsUpperJaw() As String
        Get
            Return ResourceManager.GetString("frmRptTHD_PatientImplantsUpperJaw", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmRptTHD_PatientMucousMembrane() As String
        Get
            Return ResourceManager.GetString("frmRptTHD_PatientMucousMembrane", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmRptTHD_PatientOralAssessmentPerformed() As String
        Get
            Return ResourceManager.GetString("frmRptTHD_PatientOralAssessmentPerformed", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmRptTHD_PatientOralHygieneCode() As String
        Get
            Return ResourceManager.GetString("frmRptTHD_PatientOralHygieneCode", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmRptTHD_PatientPeriodontal() As String
        Get
            Return ResourceManager.GetString("frmRptTHD_PatientPeriodontal", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmRptTHD_PatientProsthesisLowerJaw() As String
        Get
            Return ResourceManager.GetString("frmRptTHD_PatientProsthesisLowerJaw", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmRptTHD_PatientProsthesisUpperJaw() As String
        Get
            Return ResourceManager.GetString("frmRptTHD_PatientProsthesisUpperJaw", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmRptTHD_PatientProtetics() As String
        Get
            Return ResourceManager.GetString("frmRptTHD_PatientProtetics", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmRptTHD_PatientToothCountLowerJaw() As String
        Get
            Return ResourceManager.GetString("frmRptTHD_PatientToothCountLowerJaw", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmRptTHD_PatientToothCountUpperJaw() As String
        Get
            Return ResourceManager.GetString("frmRptTHD_PatientToothCountUpperJaw", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmRptTHD_PatientWantsTreatment() As String
        Get
            Return ResourceManager.GetString("frmRptTHD_PatientWantsTreatment", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmRptTHD_PercentOfUnderSurveilance() As String
        Get
            Return ResourceManager.GetString("frmRptTHD_PercentOfUnderSurveilance", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmRptTHD_ReferralFromHealthCenter() As String
        Get
            Return ResourceManager.GetString("frmRptTHD_ReferralFromHealthCenter", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmRptTHD_Sum() As String
        Get
            Return ResourceManager.GetString("frmRptTHD_Sum", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmRptTHD_Total() As String
        Get
            Return ResourceManager.GetString("frmRptTHD_Total", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmRptTHD_Years() As String
        Get
            Return ResourceManager.GetString("frmRptTHD_Years", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmSplitSIEView_Split_Change_Dates() As String
        Get
            Return ResourceManager.GetString("frmSplitSIEView_Split_Change_Dates", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmSplitSIEView_Split_Information() As String
        Get
            Return ResourceManager.GetString("frmSplitSIEView_Split_Information", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmSplitSIEView_Split_Information_Closing() As String
        Get
            Return ResourceManager.GetString("frmSplitSIEView_Split_Information_Closing", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmSplitSIEView_Split_Information_Current() As String
        Get
            Return ResourceManager.GetString("frmSplitSIEView_Split_Information_Current", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmSplitSIEView_Split_Information_Next() As String
        Get
            Return ResourceManager.GetString("frmSplitSIEView_Split_Information_Next", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmSplitSIEView_Split_Information_Previous() As String
        Get
            Return ResourceManager.GetString("frmSplitSIEView_Split_Information_Previous", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmSplitSIEView_Split_No_Dates() As String
        Get
            Return ResourceManager.GetString("frmSplitSIEView_Split_No_Dates", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmSplitSIEView_Text() As String
        Get
            Return ResourceManager.GetString("frmSplitSIEView_Text", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmSv3Fi_AddTreatment() As String
        Get
            Return ResourceManager.GetString("frmSv3Fi_AddTreatment", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmSv3Fi_Close() As String
        Get
            Return ResourceManager.GetString("frmSv3Fi_Close", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmSv3Fi_EmployeeName() As String
        Get
            Return ResourceManager.GetString("frmSv3Fi_EmployeeName", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmSv3Fi_EmployeeTypeNotValid() As String
        Get
            Return ResourceManager.GetString("frmSv3Fi_EmployeeTypeNotValid", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmSv3Fi_errorTreatmentRemoveNotPossible() As String
        Get
            Return ResourceManager.GetString("frmSv3Fi_errorTreatmentRemoveNotPossible", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmSv3Fi_ExaminationType() As String
        Get
            Return ResourceManager.GetString("frmSv3Fi_ExaminationType", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmSv3Fi_Illness() As String
        Get
            Return ResourceManager.GetString("frmSv3Fi_Illness", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmSv3Fi_MaxNoOfTreatmentsReached() As String
        Get
            Return ResourceManager.GetString("frmSv3Fi_MaxNoOfTreatmentsReached", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmSv3Fi_PatientIdentity() As String
        Get
            Return ResourceManager.GetString("frmSv3Fi_PatientIdentity", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmSv3Fi_PatientName() As String
        Get
            Return ResourceManager.GetString("frmSv3Fi_PatientName", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmSv3Fi_PatientNotRegisteredVeteran() As String
        Get
            Return ResourceManager.GetString("frmSv3Fi_PatientNotRegisteredVeteran", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmSv3Fi_PrescriptionDate() As String
        Get
            Return ResourceManager.GetString("frmSv3Fi_PrescriptionDate", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmSv3Fi_PrescriptionGiven() As String
        Get
            Return ResourceManager.GetString("frmSv3Fi_PrescriptionGiven", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmSv3Fi_Print() As String
        Get
            Return ResourceManager.GetString("frmSv3Fi_Print", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmSv3Fi_RemoveTreatment() As String
        Get
            Return ResourceManager.GetString("frmSv3Fi_RemoveTreatment", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmSv3Fi_SaveChangesQuestion() As String
        Get
            Return ResourceManager.GetString("frmSv3Fi_SaveChangesQuestion", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmSv3Fi_SelectTreatments() As String
        Get
            Return ResourceManager.GetString("frmSv3Fi_SelectTreatments", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmSv3Fi_Veteran() As String
        Get
            Return ResourceManager.GetString("frmSv3Fi_Veteran", resourceCulture)
        End Get
    End Property
End Class
