Partial Public Class ProjectResources

    Public Shared ReadOnly Property frm_StatusSok_gbTreatmentgroup() As String
        Get
            Return ResourceManager.GetString("frm_StatusSok_gbTreatmentgroup", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frm_StatusSok_GridHeader_Agreement() As String
        Get
            Return ResourceManager.GetString("frm_StatusSok_GridHeader_Agreement", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frm_StatusSok_GridHeader_Birth() As String
        Get
            Return ResourceManager.GetString("frm_StatusSok_GridHeader_Birth", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frm_StatusSok_GridHeader_CustomerNo() As String
        Get
            Return ResourceManager.GetString("frm_StatusSok_GridHeader_CustomerNo", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frm_StatusSok_GridHeader_HeadGroup() As String
        Get
            Return ResourceManager.GetString("frm_StatusSok_GridHeader_HeadGroup", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frm_StatusSok_GridHeader_Patient() As String
        Get
            Return ResourceManager.GetString("frm_StatusSok_GridHeader_Patient", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frm_StatusSok_GridHeader_Recall() As String
        Get
            Return ResourceManager.GetString("frm_StatusSok_GridHeader_Recall", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frm_StatusSok_GridHeader_RegistraionDate() As String
        Get
            Return ResourceManager.GetString("frm_StatusSok_GridHeader_RegistraionDate", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frm_StatusSok_GridHeader_ResponibleTreater() As String
        Get
            Return ResourceManager.GetString("frm_StatusSok_GridHeader_ResponibleTreater", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frm_StatusSok_GridHeader_Status() As String
        Get
            Return ResourceManager.GetString("frm_StatusSok_GridHeader_Status", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frm_StatusSok_GridHeader_SubGroup1() As String
        Get
            Return ResourceManager.GetString("frm_StatusSok_GridHeader_SubGroup1", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frm_StatusSok_GridHeader_SubGroup2() As String
        Get
            Return ResourceManager.GetString("frm_StatusSok_GridHeader_SubGroup2", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frm_StatusSok_GridHeader_SubGroup3() As String
        Get
            Return ResourceManager.GetString("frm_StatusSok_GridHeader_SubGroup3", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frm_StatusSok_GridHeader_Treater() As String
        Get
            Return ResourceManager.GetString("frm_StatusSok_GridHeader_Treater", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frm_StatusSok_GridHeader_TreatmentGroup() As String
        Get
            Return ResourceManager.GetString("frm_StatusSok_GridHeader_TreatmentGroup", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frm_StatusSok_lblBirthYear() As String
        Get
            Return ResourceManager.GetString("frm_StatusSok_lblBirthYear", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frm_StatusSok_lblChooseGroup() As String
        Get
            Return ResourceManager.GetString("frm_StatusSok_lblChooseGroup", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frm_StatusSok_lblChooseTreater() As String
        Get
            Return ResourceManager.GetString("frm_StatusSok_lblChooseTreater", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frm_StatusSok_lblCountPatients() As String
        Get
            Return ResourceManager.GetString("frm_StatusSok_lblCountPatients", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frm_StatusSok_lblHeadGroup() As String
        Get
            Return ResourceManager.GetString("frm_StatusSok_lblHeadGroup", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frm_StatusSok_lblStatus() As String
        Get
            Return ResourceManager.GetString("frm_StatusSok_lblStatus", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frm_StatusSok_lblSubGroup1() As String
        Get
            Return ResourceManager.GetString("frm_StatusSok_lblSubGroup1", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frm_StatusSok_lblSubGroup2() As String
        Get
            Return ResourceManager.GetString("frm_StatusSok_lblSubGroup2", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frm_StatusSok_lblSubGroup3() As String
        Get
            Return ResourceManager.GetString("frm_StatusSok_lblSubGroup3", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frm_StatusSok_lblUseGroup() As String
        Get
            Return ResourceManager.GetString("frm_StatusSok_lblUseGroup", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frm_StatusSok_optLastName() As String
        Get
            Return ResourceManager.GetString("frm_StatusSok_optLastName", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frm_StatusSok_optRegistrationDate() As String
        Get
            Return ResourceManager.GetString("frm_StatusSok_optRegistrationDate", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frm_StatusSok_PrintError() As String
        Get
            Return ResourceManager.GetString("frm_StatusSok_PrintError", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frm_StatusSok_PrintHeader_Clinic() As String
        Get
            Return ResourceManager.GetString("frm_StatusSok_PrintHeader_Clinic", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frm_StatusSok_PrintHeader_Date() As String
        Get
            Return ResourceManager.GetString("frm_StatusSok_PrintHeader_Date", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frm_StatusSok_Title() As String
        Get
            Return ResourceManager.GetString("frm_StatusSok_Title", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frm_Tekniker_lblPasMobile() As String
        Get
            Return ResourceManager.GetString("frm_Tekniker_lblPasMobile", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frm_Tekniker_lblPasTel() As String
        Get
            Return ResourceManager.GetString("frm_Tekniker_lblPasTel", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frm_TeknikerSetup_chkSSN_Text() As String
        Get
            Return ResourceManager.GetString("frm_TeknikerSetup_chkSSN_Text", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmAutoRead_Credicare_Text() As String
        Get
            Return ResourceManager.GetString("frmAutoRead_Credicare_Text", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmAutoRead_DownloadingFromCredicare() As String
        Get
            Return ResourceManager.GetString("frmAutoRead_DownloadingFromCredicare", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmAutoRead_DownloadingFromPayEx() As String
        Get
            Return ResourceManager.GetString("frmAutoRead_DownloadingFromPayEx", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmAutoRead_DownloadingFromPayzmart() As String
        Get
            Return ResourceManager.GetString("frmAutoRead_DownloadingFromPayzmart", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmAutoRead_DownloadingFromRivr() As String
        Get
            Return ResourceManager.GetString("frmAutoRead_DownloadingFromRivr", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmAutoRead_DownloadingFromSveaFinans() As String
        Get
            Return ResourceManager.GetString("frmAutoRead_DownloadingFromSveaFinans", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmAutoRead_FileName() As String
        Get
            Return ResourceManager.GetString("frmAutoRead_FileName", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmAutoRead_FileSavedToDisk() As String
        Get
            Return ResourceManager.GetString("frmAutoRead_FileSavedToDisk", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmAutoRead_InfoMessages() As String
        Get
            Return ResourceManager.GetString("frmAutoRead_InfoMessages", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmAutoRead_KIDID() As String
        Get
            Return ResourceManager.GetString("frmAutoRead_KIDID", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmAutoRead_NoFilesToRead() As String
        Get
            Return ResourceManager.GetString("frmAutoRead_NoFilesToRead", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmAutoRead_OnPC() As String
        Get
            Return ResourceManager.GetString("frmAutoRead_OnPC", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmAutoRead_PayEx_Text() As String
        Get
            Return ResourceManager.GetString("frmAutoRead_PayEx_Text", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmAutoRead_Payzmart_Text() As String
        Get
            Return ResourceManager.GetString("frmAutoRead_Payzmart_Text", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmAutoRead_ProblemToDownload() As String
        Get
            Return ResourceManager.GetString("frmAutoRead_ProblemToDownload", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmAutoRead_ProcessedFiles() As String
        Get
            Return ResourceManager.GetString("frmAutoRead_ProcessedFiles", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmAutoRead_ProcessingFile() As String
        Get
            Return ResourceManager.GetString("frmAutoRead_ProcessingFile", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmAutoRead_RejectedPayments() As String
        Get
            Return ResourceManager.GetString("frmAutoRead_RejectedPayments", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmAutoRead_ReportOfLoadedKidFiles() As String
        Get
            Return ResourceManager.GetString("frmAutoRead_ReportOfLoadedKidFiles", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmAutoRead_Rivr() As String
        Get
            Return ResourceManager.GetString("frmAutoRead_Rivr", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmAutoRead_Status() As String
        Get
            Return ResourceManager.GetString("frmAutoRead_Status", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmAutoRead_SumPaymentsInKIDFile() As String
        Get
            Return ResourceManager.GetString("frmAutoRead_SumPaymentsInKIDFile", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmAutoRead_SumPaymentsInOcrFile() As String
        Get
            Return ResourceManager.GetString("frmAutoRead_SumPaymentsInOcrFile", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmAutoRead_SumPaymentsNotRegisteredInOpus() As String
        Get
            Return ResourceManager.GetString("frmAutoRead_SumPaymentsNotRegisteredInOpus", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmAutoRead_SumPaymentsRegisteredInOpus() As String
        Get
            Return ResourceManager.GetString("frmAutoRead_SumPaymentsRegisteredInOpus", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmAutoRead_SveaFinans_Text() As String
        Get
            Return ResourceManager.GetString("frmAutoRead_SveaFinans_Text", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmAutoRead_WebServiceGetFile() As String
        Get
            Return ResourceManager.GetString("frmAutoRead_WebServiceGetFile", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmAutoReadReports_Message() As String
        Get
            Return ResourceManager.GetString("frmAutoReadReports_Message", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmAutoReadReports_TabLog() As String
        Get
            Return ResourceManager.GetString("frmAutoReadReports_TabLog", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmAutoReadReports_TabReport() As String
        Get
            Return ResourceManager.GetString("frmAutoReadReports_TabReport", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmChangeTechnicianAmount_InputError() As String
        Get
            Return ResourceManager.GetString("frmChangeTechnicianAmount_InputError", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmChangeTechnicianAmount_Label() As String
        Get
            Return ResourceManager.GetString("frmChangeTechnicianAmount_Label", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmChangeTechnicianAmount_PaymentNotification() As String
        Get
            Return ResourceManager.GetString("frmChangeTechnicianAmount_PaymentNotification", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmChangeTechnicianAmount_RepeatedChangeNotPossible() As String
        Get
            Return ResourceManager.GetString("frmChangeTechnicianAmount_RepeatedChangeNotPossible", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmChooseColumns_ChooseColumns() As String
        Get
            Return ResourceManager.GetString("frmChooseColumns_ChooseColumns", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmChooseColumns_ColumnMustBeSelected() As String
        Get
            Return ResourceManager.GetString("frmChooseColumns_ColumnMustBeSelected", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmClaimFK_FK65Plus_Patient() As String
        Get
            Return ResourceManager.GetString("frmClaimFK_FK65Plus_Patient", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmEpicrisis_MsgNoMedicines_Text() As String
        Get
            Return ResourceManager.GetString("frmEpicrisis_MsgNoMedicines_Text", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmExamination_Title() As String
        Get
            Return ResourceManager.GetString("frmExamination_Title", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmExaminationReportNoUS() As String
        Get
            Return ResourceManager.GetString("frmExaminationReportNoUS", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmExaminationRpt_chkRiskCaries_Text() As String
        Get
            Return ResourceManager.GetString("frmExaminationRpt_chkRiskCaries_Text", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmExaminationRpt_chkRiskErosion_Text() As String
        Get
            Return ResourceManager.GetString("frmExaminationRpt_chkRiskErosion_Text", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmExaminationRpt_chkRiskMalocclusion_Text() As String
        Get
            Return ResourceManager.GetString("frmExaminationRpt_chkRiskMalocclusion_Text", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmExaminationRpt_chkRiskPeriodontal_Text() As String
        Get
            Return ResourceManager.GetString("frmExaminationRpt_chkRiskPeriodontal_Text", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmExaminationRpt_cmd_Text() As String
        Get
            Return ResourceManager.GetString("frmExaminationRpt_cmd_Text", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmExaminationRpt_fraDiagnose_Text() As String
        Get
            Return ResourceManager.GetString("frmExaminationRpt_fraDiagnose_Text", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmExaminationRpt_fraHealth_Text() As String
        Get
            Return ResourceManager.GetString("frmExaminationRpt_fraHealth_Text", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmExaminationRpt_fraTherapy_Text() As String
        Get
            Return ResourceManager.GetString("frmExaminationRpt_fraTherapy_Text", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmExaminationRpt_gbIncreasedRisk_Text() As String
        Get
            Return ResourceManager.GetString("frmExaminationRpt_gbIncreasedRisk_Text", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmExaminationRpt_lblListDiagnose_Text() As String
        Get
            Return ResourceManager.GetString("frmExaminationRpt_lblListDiagnose_Text", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmExaminationRpt_lblListPlanlagt_Text() As String
        Get
            Return ResourceManager.GetString("frmExaminationRpt_lblListPlanlagt_Text", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmExaminationRpt_lblListUtført_Text() As String
        Get
            Return ResourceManager.GetString("frmExaminationRpt_lblListUtført_Text", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmExaminationRpt_lblValgtDiagnose_Text() As String
        Get
            Return ResourceManager.GetString("frmExaminationRpt_lblValgtDiagnose_Text", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmExaminationRpt_lblValgtPlanlagt_Text() As String
        Get
            Return ResourceManager.GetString("frmExaminationRpt_lblValgtPlanlagt_Text", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmExaminationRpt_lblValgtUtført_Text() As String
        Get
            Return ResourceManager.GetString("frmExaminationRpt_lblValgtUtført_Text", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmExaminationRpt_Tandnr() As String
        Get
            Return ResourceManager.GetString("frmExaminationRpt_Tandnr", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmExaminationRptFI_AdditionalInfoAttached() As String
        Get
            Return ResourceManager.GetString("frmExaminationRptFI_AdditionalInfoAttached", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmExaminationRptFI_City() As String
        Get
            Return ResourceManager.GetString("frmExaminationRptFI_City", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmExaminationRptFI_ExaminationAtHome() As String
        Get
            Return ResourceManager.GetString("frmExaminationRptFI_ExaminationAtHome", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmExaminationRptFI_FetchText() As String
        Get
            Return ResourceManager.GetString("frmExaminationRptFI_FetchText", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmExaminationRptFI_FrontVeteran() As String
        Get
            Return ResourceManager.GetString("frmExaminationRptFI_FrontVeteran", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmExaminationRptFI_ObserveExamination() As String
        Get
            Return ResourceManager.GetString("frmExaminationRptFI_ObserveExamination", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmExaminationRptFI_OrdinationDate() As String
        Get
            Return ResourceManager.GetString("frmExaminationRptFI_OrdinationDate", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmExaminationRptFI_Phone() As String
        Get
            Return ResourceManager.GetString("frmExaminationRptFI_Phone", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmExaminationRptFI_ReasonForVisit() As String
        Get
            Return ResourceManager.GetString("frmExaminationRptFI_ReasonForVisit", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmExaminationRptFI_SuggestedExamination() As String
        Get
            Return ResourceManager.GetString("frmExaminationRptFI_SuggestedExamination", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmExaminationRptFI_TreatmentOfGum() As String
        Get
            Return ResourceManager.GetString("frmExaminationRptFI_TreatmentOfGum", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmExaminationRptFI_Visits10To12() As String
        Get
            Return ResourceManager.GetString("frmExaminationRptFI_Visits10To12", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmExaminationRptFI_Visits13To15() As String
        Get
            Return ResourceManager.GetString("frmExaminationRptFI_Visits13To15", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmExaminationRptFI_Visits1To3() As String
        Get
            Return ResourceManager.GetString("frmExaminationRptFI_Visits1To3", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmExaminationRptFI_Visits4To6() As String
        Get
            Return ResourceManager.GetString("frmExaminationRptFI_Visits4To6", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmExaminationRptFI_Visits7To9() As String
        Get
            Return ResourceManager.GetString("frmExaminationRptFI_Visits7To9", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmFinCHangeReimbursement_lblAmount_Text() As String
        Get
            Return ResourceManager.GetString("frmFinCHangeReimbursement_lblAmount_Text", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmHenvList_GridColumn_AnswerSent() As String
        Get
            Return ResourceManager.GetString("frmHenvList_GridColumn_AnswerSent", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmHenvList_GridColumn_RecTreatCont() As String
        Get
            Return ResourceManager.GetString("frmHenvList_GridColumn_RecTreatCont", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmHenvList_GridColumn_Treater() As String
        Get
            Return ResourceManager.GetString("frmHenvList_GridColumn_Treater", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmHenvList_lblCount_Text() As String
        Get
            Return ResourceManager.GetString("frmHenvList_lblCount_Text", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmHenvList_optOption6_Text() As String
        Get
            Return ResourceManager.GetString("frmHenvList_optOption6_Text", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmHenvList_rbHygienistRemittal() As String
        Get
            Return ResourceManager.GetString("frmHenvList_rbHygienistRemittal", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmHenvListMottatteEpikriserUniversity() As String
        Get
            Return ResourceManager.GetString("frmHenvListMottatteEpikriserUniversity", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmHenvListSendteEpikriserUniversity() As String
        Get
            Return ResourceManager.GetString("frmHenvListSendteEpikriserUniversity", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmJournal_Adjusted() As String
        Get
            Return ResourceManager.GetString("frmJournal_Adjusted", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmJournal_Adjustment() As String
        Get
            Return ResourceManager.GetString("frmJournal_Adjustment", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmJournal_CannotDeleteRowInReimbursementClaim() As String
        Get
            Return ResourceManager.GetString("frmJournal_CannotDeleteRowInReimbursementClaim", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmJournal_ChangeReferral() As String
        Get
            Return ResourceManager.GetString("frmJournal_ChangeReferral", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmJournal_cmdEreceptNorwayStartPatient() As String
        Get
            Return ResourceManager.GetString("frmJournal_cmdEreceptNorwayStartPatient", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmJournal_cmdSFM() As String
        Get
            Return ResourceManager.GetString("frmJournal_cmdSFM", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmJournal_ConnectedInvoiceRowIsExported() As String
        Get
            Return ResourceManager.GetString("frmJournal_ConnectedInvoiceRowIsExported", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmJournal_connectToSv3TreatmentFi() As String
        Get
            Return ResourceManager.GetString("frmJournal_connectToSv3TreatmentFi", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmJournal_Dimaxis_Date() As String
        Get
            Return ResourceManager.GetString("frmJournal_Dimaxis_Date", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmJournal_Dimaxis_Teeth() As String
        Get
            Return ResourceManager.GetString("frmJournal_Dimaxis_Teeth", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmJournal_Dimaxis_Type() As String
        Get
            Return ResourceManager.GetString("frmJournal_Dimaxis_Type", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmJournal_errorItemHasSv3Connection() As String
        Get
            Return ResourceManager.GetString("frmJournal_errorItemHasSv3Connection", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmJournal_errorSv3FormHasConnections() As String
        Get
            Return ResourceManager.GetString("frmJournal_errorSv3FormHasConnections", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmJournal_ExaminationForm() As String
        Get
            Return ResourceManager.GetString("frmJournal_ExaminationForm", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmJournal_ExaminationFormFinland() As String
        Get
            Return ResourceManager.GetString("frmJournal_ExaminationFormFinland", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmJournal_Info_NoRemittane() As String
        Get
            Return ResourceManager.GetString("frmJournal_Info_NoRemittane", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmJournal_InvoiceExportFailed() As String
        Get
            Return ResourceManager.GetString("frmJournal_InvoiceExportFailed", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmJournal_InvoiceExportFinalInvoice() As String
        Get
            Return ResourceManager.GetString("frmJournal_InvoiceExportFinalInvoice", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmJournal_InvoiceExportSuccessful() As String
        Get
            Return ResourceManager.GetString("frmJournal_InvoiceExportSuccessful", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmJournal_InvoiceRowIsExported() As String
        Get
            Return ResourceManager.GetString("frmJournal_InvoiceRowIsExported", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmJournal_mDocSystemEdit_Text() As String
        Get
            Return ResourceManager.GetString("frmJournal_mDocSystemEdit_Text", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmJournal_mnuChangeBuyersReference() As String
        Get
            Return ResourceManager.GetString("frmJournal_mnuChangeBuyersReference", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmJournal_mnuChangeEHFReference() As String
        Get
            Return ResourceManager.GetString("frmJournal_mnuChangeEHFReference", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmJournal_mnuDeleteJournalLine() As String
        Get
            Return ResourceManager.GetString("frmJournal_mnuDeleteJournalLine", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmJournal_mnuDeleteJournalLinePermanent() As String
        Get
            Return ResourceManager.GetString("frmJournal_mnuDeleteJournalLinePermanent", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmJournal_mnuEditSv3FormFi() As String
        Get
            Return ResourceManager.GetString("frmJournal_mnuEditSv3FormFi", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmJournal_mnuExaminationFormSv3() As String
        Get
            Return ResourceManager.GetString("frmJournal_mnuExaminationFormSv3", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmJournal_mnuExaminationFormSv3Shm() As String
        Get
            Return ResourceManager.GetString("frmJournal_mnuExaminationFormSv3Shm", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmJournal_mnuGetSv3FormFi() As String
        Get
            Return ResourceManager.GetString("frmJournal_mnuGetSv3FormFi", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmJournal_mnuJournalPrintAnonymous() As String
        Get
            Return ResourceManager.GetString("frmJournal_mnuJournalPrintAnonymous", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmJournal_mnuLockJournalLine() As String
        Get
            Return ResourceManager.GetString("frmJournal_mnuLockJournalLine", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmJournal_mnuPrintSv3FormFi() As String
        Get
            Return ResourceManager.GetString("frmJournal_mnuPrintSv3FormFi", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmJournal_mnuRecOrthoTreatContInRet() As String
        Get
            Return ResourceManager.GetString("frmJournal_mnuRecOrthoTreatContInRet", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmJournal_mnuRequestXrayExamination() As String
        Get
            Return ResourceManager.GetString("frmJournal_mnuRequestXrayExamination", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmJournal_mnuShowJournalID() As String
        Get
            Return ResourceManager.GetString("frmJournal_mnuShowJournalID", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmJournal_mnuShowTreatmentRequest() As String
        Get
            Return ResourceManager.GetString("frmJournal_mnuShowTreatmentRequest", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmJournal_mnuTreatmentRequest() As String
        Get
            Return ResourceManager.GetString("frmJournal_mnuTreatmentRequest", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmJournal_mnuUnLockJournalLine() As String
        Get
            Return ResourceManager.GetString("frmJournal_mnuUnLockJournalLine", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmJournal_NewDeviation() As String
        Get
            Return ResourceManager.GetString("frmJournal_NewDeviation", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmJournal_NewEHFReference() As String
        Get
            Return ResourceManager.GetString("frmJournal_NewEHFReference", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmJournal_OpenDeviation() As String
        Get
            Return ResourceManager.GetString("frmJournal_OpenDeviation", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmJournal_PatientHasPrescriptionDraftInElectronicRemittance() As String
        Get
            Return ResourceManager.GetString("frmJournal_PatientHasPrescriptionDraftInElectronicRemittance", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmJournal_PatientHasPrescriptionDraftInElectronicRemittanceResponse() As String
        Get
            Return ResourceManager.GetString("frmJournal_PatientHasPrescriptionDraftInElectronicRemittanceResponse", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmJournal_PatientHasPrescriptionDraftInRemittance() As String
        Get
            Return ResourceManager.GetString("frmJournal_PatientHasPrescriptionDraftInRemittance", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmJournal_PatientHasPrescriptionDraftInRemittanceResponse() As String
        Get
            Return ResourceManager.GetString("frmJournal_PatientHasPrescriptionDraftInRemittanceResponse", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmJournal_PsychologistCompleted() As String
        Get
            Return ResourceManager.GetString("frmJournal_PsychologistCompleted", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmJournal_PsychologistDiagnose() As String
        Get
            Return ResourceManager.GetString("frmJournal_PsychologistDiagnose", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmJournal_PsychologistPlanned() As String
        Get
            Return ResourceManager.GetString("frmJournal_PsychologistPlanned", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmJournal_ReversedLine() As String
        Get
            Return ResourceManager.GetString("frmJournal_ReversedLine", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmJournal_ShowExaminationForm() As String
        Get
            Return ResourceManager.GetString("frmJournal_ShowExaminationForm", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmJournal_tooltipByEconomi_Text() As String
        Get
            Return ResourceManager.GetString("frmJournal_tooltipByEconomi_Text", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmJournal_tooltipByEmployee_Text() As String
        Get
            Return ResourceManager.GetString("frmJournal_tooltipByEmployee_Text", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmJournalRecallConfirmation() As String
        Get
            Return ResourceManager.GetString("frmJournalRecallConfirmation", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmJournalWarningMessageOpenRemittance() As String
        Get
            Return ResourceManager.GetString("frmJournalWarningMessageOpenRemittance", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmJournalWarningMessageOpenRemittanceEnterprise() As String
        Get
            Return ResourceManager.GetString("frmJournalWarningMessageOpenRemittanceEnterprise", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmJrLinje_PatientHasContractWithExternalCareProvider() As String
        Get
            Return ResourceManager.GetString("frmJrLinje_PatientHasContractWithExternalCareProvider", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmJrLinje_RootCanalFillingMaterialQuestion() As String
        Get
            Return ResourceManager.GetString("frmJrLinje_RootCanalFillingMaterialQuestion", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmJrLinje_TreatmentCodeRequiresMultipleSurfaceOnOneTooth() As String
        Get
            Return ResourceManager.GetString("frmJrLinje_TreatmentCodeRequiresMultipleSurfaceOnOneTooth", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmJrLinje_TreatmentCodeRequiresMultipleTeeth() As String
        Get
            Return ResourceManager.GetString("frmJrLinje_TreatmentCodeRequiresMultipleTeeth", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmKelaRpt_ReportHasErrors() As String
        Get
            Return ResourceManager.GetString("frmKelaRpt_ReportHasErrors", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmMotivation_EmptyText() As String
        Get
            Return ResourceManager.GetString("frmMotivation_EmptyText", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property frmMotivation_Text() As String
        Get
            Return ResourceManager.GetString("frmMotivation_Text", resourceCulture)
        End Get
    End Property
End Class
