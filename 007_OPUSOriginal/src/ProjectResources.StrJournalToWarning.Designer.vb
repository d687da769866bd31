Partial Public Class ProjectResources

    Public Shared ReadOnly Property strJournalPermissionToOpenDenied() As String
        Get
            Return resourceManager.GetString("strJournalPermissionToOpenDenied", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strJournalPermissionToSelectPatient() As String
        Get
            Return resourceManager.GetString("strJournalPermissionToSelectPatient", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strJournalRecallRow() As String
        Get
            Return resourceManager.GetString("strJournalRecallRow", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strJournalSetRecordsAsCompleted() As String
        Get
            Return resourceManager.GetString("strJournalSetRecordsAsCompleted", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strKirurgi() As String
        Get
            Return resourceManager.GetString("strKirurgi", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strLab() As String
        Get
            Return resourceManager.GetString("strLab", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strLengthNotFilledOut() As String
        Get
            Return resourceManager.GetString("strLengthNotFilledOut", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strLinerHeader() As String
        Get
            Return resourceManager.GetString("strLinerHeader", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strMark() As String
        Get
            Return resourceManager.GetString("strMark", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strMatArticleIDHeader() As String
        Get
            Return resourceManager.GetString("strMatArticleIDHeader", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strMatArticleNumberHeader() As String
        Get
            Return resourceManager.GetString("strMatArticleNumberHeader", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strMatBatchIDHeader() As String
        Get
            Return resourceManager.GetString("strMatBatchIDHeader", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strMaterialHeader() As String
        Get
            Return resourceManager.GetString("strMaterialHeader", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strMatManufacturer() As String
        Get
            Return resourceManager.GetString("strMatManufacturer", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strMeasurementHeader() As String
        Get
            Return resourceManager.GetString("strMeasurementHeader", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strMenuExportInoviceFromSettings() As String
        Get
            Return resourceManager.GetString("strMenuExportInoviceFromSettings", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strMenuExportInoviceSelected() As String
        Get
            Return resourceManager.GetString("strMenuExportInoviceSelected", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strMisc() As String
        Get
            Return resourceManager.GetString("strMisc", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strMiscText() As String
        Get
            Return resourceManager.GetString("strMiscText", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strMissing() As String
        Get
            Return resourceManager.GetString("strMissing", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strMnuExSuperfluousTooth() As String
        Get
            Return resourceManager.GetString("strMnuExSuperfluousTooth", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strMtFilter() As String
        Get
            Return resourceManager.GetString("strMtFilter", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strNekrose() As String
        Get
            Return resourceManager.GetString("strNekrose", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strNext() As String
        Get
            Return resourceManager.GetString("strNext", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strNone() As String
        Get
            Return resourceManager.GetString("strNone", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strNotConnectedToActiveEmployee() As String
        Get
            Return resourceManager.GetString("strNotConnectedToActiveEmployee", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strNotConnectedToActiveEmployeeOnlyOwnAccess() As String
        Get
            Return resourceManager.GetString("strNotConnectedToActiveEmployeeOnlyOwnAccess", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strObs() As String
        Get
            Return resourceManager.GetString("strObs", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strOpenCTakt() As String
        Get
            Return resourceManager.GetString("strOpenCTakt", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strOpenDenTool() As String
        Get
            Return resourceManager.GetString("strOpenDenTool", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strOpenXRay() As String
        Get
            Return resourceManager.GetString("strOpenXRay", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strOppdaterRecall() As String
        Get
            Return resourceManager.GetString("strOppdaterRecall", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strOppdaterUS() As String
        Get
            Return resourceManager.GetString("strOppdaterUS", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strOralm() As String
        Get
            Return resourceManager.GetString("strOralm", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strOrtho() As String
        Get
            Return resourceManager.GetString("strOrtho", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strOverheng() As String
        Get
            Return resourceManager.GetString("strOverheng", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strOvertalligtann() As String
        Get
            Return resourceManager.GetString("strOvertalligtann", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strPaym() As String
        Get
            Return resourceManager.GetString("strPaym", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strPaymentPlanShort() As String
        Get
            Return resourceManager.GetString("strPaymentPlanShort", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strPayTerminal_shopID_unknown() As String
        Get
            Return resourceManager.GetString("strPayTerminal_shopID_unknown", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strPayTerminalError_NoResponse() As String
        Get
            Return resourceManager.GetString("strPayTerminalError_NoResponse", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strPayTerminalError_NoResponseReceipt() As String
        Get
            Return resourceManager.GetString("strPayTerminalError_NoResponseReceipt", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strPelare() As String
        Get
            Return resourceManager.GetString("strPelare", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strPerio() As String
        Get
            Return resourceManager.GetString("strPerio", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strPlanned() As String
        Get
            Return resourceManager.GetString("strPlanned", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strPontic() As String
        Get
            Return resourceManager.GetString("strPontic", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strPopupRememberNotesOnAllPatients() As String
        Get
            Return resourceManager.GetString("strPopupRememberNotesOnAllPatients", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strPrevious() As String
        Get
            Return resourceManager.GetString("strPrevious", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strPreviousTempCrownText() As String
        Get
            Return resourceManager.GetString("strPreviousTempCrownText", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strPreviousTempEndoText() As String
        Get
            Return resourceManager.GetString("strPreviousTempEndoText", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strPreviousTraumaText() As String
        Get
            Return resourceManager.GetString("strPreviousTraumaText", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strPrint() As String
        Get
            Return resourceManager.GetString("strPrint", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strProdNo() As String
        Get
            Return resourceManager.GetString("strProdNo", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strProdNoShow() As String
        Get
            Return resourceManager.GetString("strProdNoShow", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strProphy() As String
        Get
            Return resourceManager.GetString("strProphy", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strProt() As String
        Get
            Return resourceManager.GetString("strProt", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strPulpitt() As String
        Get
            Return resourceManager.GetString("strPulpitt", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strRdioBtnActiveOrganisation() As String
        Get
            Return resourceManager.GetString("strRdioBtnActiveOrganisation", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strRecallMenu() As String
        Get
            Return resourceManager.GetString("strRecallMenu", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strRecordResetAllFiltersButton() As String
        Get
            Return resourceManager.GetString("strRecordResetAllFiltersButton", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strRecordSettings() As String
        Get
            Return resourceManager.GetString("strRecordSettings", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strRectified() As String
        Get
            Return resourceManager.GetString("strRectified", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strRectify() As String
        Get
            Return resourceManager.GetString("strRectify", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strRectifyQuestion() As String
        Get
            Return resourceManager.GetString("strRectifyQuestion", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strRectifyQuestionPeriodontal() As String
        Get
            Return resourceManager.GetString("strRectifyQuestionPeriodontal", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strRed() As String
        Get
            Return resourceManager.GetString("strRed", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strRefresh() As String
        Get
            Return resourceManager.GetString("strRefresh", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strRemoteAccess() As String
        Get
            Return resourceManager.GetString("strRemoteAccess", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strRemoveReportMenu() As String
        Get
            Return resourceManager.GetString("strRemoveReportMenu", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strRemoveReportQuestion() As String
        Get
            Return resourceManager.GetString("strRemoveReportQuestion", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strReportsMenu() As String
        Get
            Return resourceManager.GetString("strReportsMenu", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strRestTreatmentShort() As String
        Get
            Return resourceManager.GetString("strRestTreatmentShort", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strRet() As String
        Get
            Return resourceManager.GetString("strRet", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strRootRnm() As String
        Get
            Return resourceManager.GetString("strRootRnm", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strRootSeparation() As String
        Get
            Return resourceManager.GetString("strRootSeparation", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strRows() As String
        Get
            Return resourceManager.GetString("strRows", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strSales() As String
        Get
            Return resourceManager.GetString("strSales", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strSelectMedicin() As String
        Get
            Return resourceManager.GetString("strSelectMedicin", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strSelectMunicipality() As String
        Get
            Return resourceManager.GetString("strSelectMunicipality", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strSelectMunicipalityCriteria() As String
        Get
            Return resourceManager.GetString("strSelectMunicipalityCriteria", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strSetTeethToPermanentTeethset() As String
        Get
            Return resourceManager.GetString("strSetTeethToPermanentTeethset", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strSetTeethToPrimaryTeethset() As String
        Get
            Return resourceManager.GetString("strSetTeethToPrimaryTeethset", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strSettings() As String
        Get
            Return resourceManager.GetString("strSettings", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strShowInformationExportedInvoices() As String
        Get
            Return resourceManager.GetString("strShowInformationExportedInvoices", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strShowInformationSetStatusSetting() As String
        Get
            Return resourceManager.GetString("strShowInformationSetStatusSetting", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strShowInformationSmallerStatusSetting() As String
        Get
            Return resourceManager.GetString("strShowInformationSmallerStatusSetting", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strSIO() As String
        Get
            Return resourceManager.GetString("strSIO", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strSoskenModerasjon() As String
        Get
            Return resourceManager.GetString("strSoskenModerasjon", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strSoskenModerasjonQ() As String
        Get
            Return resourceManager.GetString("strSoskenModerasjonQ", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strStatus() As String
        Get
            Return resourceManager.GetString("strStatus", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strSum() As String
        Get
            Return resourceManager.GetString("strSum", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strSurgery() As String
        Get
            Return resourceManager.GetString("strSurgery", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strSurgeryEpicrisis() As String
        Get
            Return resourceManager.GetString("strSurgeryEpicrisis", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strSurgeryEpicrisis_cmdClear_Text() As String
        Get
            Return resourceManager.GetString("strSurgeryEpicrisis_cmdClear_Text", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strSurgeryEpicrisiscmdGetMedicine() As String
        Get
            Return resourceManager.GetString("strSurgeryEpicrisiscmdGetMedicine", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strSurgeryEpicrisisCopyToLabel() As String
        Get
            Return resourceManager.GetString("strSurgeryEpicrisisCopyToLabel", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strSurgeryEpicrisisGet() As String
        Get
            Return resourceManager.GetString("strSurgeryEpicrisisGet", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strSurgeryEpicrisisGetReceiver() As String
        Get
            Return resourceManager.GetString("strSurgeryEpicrisisGetReceiver", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strSurgeryEpicrisisMenu() As String
        Get
            Return resourceManager.GetString("strSurgeryEpicrisisMenu", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strSurgeryEpicrisisMsgChangingProvider() As String
        Get
            Return resourceManager.GetString("strSurgeryEpicrisisMsgChangingProvider", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strSurgeryEpicrisisMsgClearText() As String
        Get
            Return resourceManager.GetString("strSurgeryEpicrisisMsgClearText", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strSurgeryEpicrisisPrintPatientName() As String
        Get
            Return resourceManager.GetString("strSurgeryEpicrisisPrintPatientName", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strSurgeryEpicrisisReferringDentist() As String
        Get
            Return resourceManager.GetString("strSurgeryEpicrisisReferringDentist", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strSurgeryEpicrisisReferringDentistDoctor() As String
        Get
            Return resourceManager.GetString("strSurgeryEpicrisisReferringDentistDoctor", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strSurgeryEpicrisisSent() As String
        Get
            Return resourceManager.GetString("strSurgeryEpicrisisSent", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strSwitchTeethsetWarning() As String
        Get
            Return resourceManager.GetString("strSwitchTeethsetWarning", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strSwitchToPermanentTeethset() As String
        Get
            Return resourceManager.GetString("strSwitchToPermanentTeethset", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strSwitchToPrimaryTeethset() As String
        Get
            Return resourceManager.GetString("strSwitchToPrimaryTeethset", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strTemp() As String
        Get
            Return resourceManager.GetString("strTemp", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strText() As String
        Get
            Return resourceManager.GetString("strText", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strTherapy() As String
        Get
            Return resourceManager.GetString("strTherapy", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strTMD() As String
        Get
            Return resourceManager.GetString("strTMD", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strTmpDSName() As String
        Get
            Return resourceManager.GetString("strTmpDSName", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strTotalSum() As String
        Get
            Return resourceManager.GetString("strTotalSum", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strTransfer() As String
        Get
            Return resourceManager.GetString("strTransfer", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strTransferEndoToCompleted() As String
        Get
            Return resourceManager.GetString("strTransferEndoToCompleted", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strTrau() As String
        Get
            Return resourceManager.GetString("strTrau", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strTrauma() As String
        Get
            Return resourceManager.GetString("strTrauma", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strTraume() As String
        Get
            Return resourceManager.GetString("strTraume", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strUseLocalComputerSettings() As String
        Get
            Return resourceManager.GetString("strUseLocalComputerSettings", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strUseNewGraphicCalculation() As String
        Get
            Return resourceManager.GetString("strUseNewGraphicCalculation", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strUserMsgExportInvoice() As String
        Get
            Return resourceManager.GetString("strUserMsgExportInvoice", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strWarningNoActiveOrganisation() As String
        Get
            Return resourceManager.GetString("strWarningNoActiveOrganisation", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strWarningNoExportStatusSet() As String
        Get
            Return resourceManager.GetString("strWarningNoExportStatusSet", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strWarningNoRowsToExportForStatus() As String
        Get
            Return resourceManager.GetString("strWarningNoRowsToExportForStatus", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strWarningToothFiltered() As String
        Get
            Return resourceManager.GetString("strWarningToothFiltered", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property strXRay() As String
        Get
            Return resourceManager.GetString("strXRay", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property THDPAS_BI() As String
        Get
            Return resourceManager.GetString("THDPAS_BI", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property THDPas_Ferdig_1() As String
        Get
            Return resourceManager.GetString("THDPas_Ferdig_1", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property THDPas_Ferdig_2() As String
        Get
            Return resourceManager.GetString("THDPas_Ferdig_2", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property THDPas_Ferdig_3() As String
        Get
            Return resourceManager.GetString("THDPas_Ferdig_3", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property THDPas_Ferdig_4() As String
        Get
            Return resourceManager.GetString("THDPas_Ferdig_4", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property THDPas_Journal_IkkeMott() As String
        Get
            Return resourceManager.GetString("THDPas_Journal_IkkeMott", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property THDPas_Journal_NeiTakk() As String
        Get
            Return resourceManager.GetString("THDPas_Journal_NeiTakk", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property THDPAS_MissingBiOrSi() As String
        Get
            Return resourceManager.GetString("THDPAS_MissingBiOrSi", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property THDPAS_SI() As String
        Get
            Return resourceManager.GetString("THDPAS_SI", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property THDPas_Tilsyn_1() As String
        Get
            Return resourceManager.GetString("THDPas_Tilsyn_1", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property THDPas_Tilsyn_2() As String
        Get
            Return resourceManager.GetString("THDPas_Tilsyn_2", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property THDRpt_Hovedtall() As String
        Get
            Return resourceManager.GetString("THDRpt_Hovedtall", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property TLV_Logo() As System.Drawing.Bitmap
        Get
            Dim obj As Object = resourceManager.GetObject("TLV_Logo", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Public Shared ReadOnly Property TSkjema_ApprovedBy() As String
        Get
            Return resourceManager.GetString("TSkjema_ApprovedBy", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property TSkjema_ExpAndSign() As String
        Get
            Return resourceManager.GetString("TSkjema_ExpAndSign", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property TSkjema_Explanation() As String
        Get
            Return resourceManager.GetString("TSkjema_Explanation", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property TSkjema_WorkDoneBy() As String
        Get
            Return resourceManager.GetString("TSkjema_WorkDoneBy", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property Undo() As System.Drawing.Bitmap
        Get
            Dim obj As Object = resourceManager.GetObject("Undo", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Public Shared ReadOnly Property UnlockJournalRowConfirmation() As String
        Get
            Return resourceManager.GetString("UnlockJournalRowConfirmation", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property Up() As System.Drawing.Bitmap
        Get
            Dim obj As Object = resourceManager.GetObject("Up", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Public Shared ReadOnly Property USBW_XRay() As String
        Get
            Return resourceManager.GetString("USBW_XRay", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property Utest_chkShowSSN() As String
        Get
            Return resourceManager.GetString("Utest_chkShowSSN", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property Utest_chkShowZero_Text() As String
        Get
            Return resourceManager.GetString("Utest_chkShowZero_Text", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property Utest_ColumnTVR() As String
        Get
            Return resourceManager.GetString("Utest_ColumnTVR", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property Utest_ColumnTVRFIN() As String
        Get
            Return resourceManager.GetString("Utest_ColumnTVRFIN", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property Utest_SelectTVR() As String
        Get
            Return resourceManager.GetString("Utest_SelectTVR", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property Utest_SelectTVRFIN() As String
        Get
            Return resourceManager.GetString("Utest_SelectTVRFIN", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property Utest_SumNotTransferred() As String
        Get
            Return resourceManager.GetString("Utest_SumNotTransferred", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property Utest_SumNotTransferredFIN() As String
        Get
            Return resourceManager.GetString("Utest_SumNotTransferredFIN", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property Warning_BusinessInvalidOrgNoOrAddress() As String
        Get
            Return resourceManager.GetString("Warning_BusinessInvalidOrgNoOrAddress", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property Warning_GuardianIncompleteAddress() As String
        Get
            Return resourceManager.GetString("Warning_GuardianIncompleteAddress", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property Warning_GuardianMissingEmail() As String
        Get
            Return resourceManager.GetString("Warning_GuardianMissingEmail", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property Warning_GuardianMissingMobile() As String
        Get
            Return resourceManager.GetString("Warning_GuardianMissingMobile", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property Warning_GuardianMissingMobilePhone() As String
        Get
            Return resourceManager.GetString("Warning_GuardianMissingMobilePhone", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property Warning_InvalidSSNGuardian() As String
        Get
            Return resourceManager.GetString("Warning_InvalidSSNGuardian", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property Warning_InvalidSSNPatient() As String
        Get
            Return resourceManager.GetString("Warning_InvalidSSNPatient", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property Warning_NumberOfReturs() As String
        Get
            Return resourceManager.GetString("Warning_NumberOfReturs", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property Warning_PatientIncompletePersonalNoOrAddress() As String
        Get
            Return resourceManager.GetString("Warning_PatientIncompletePersonalNoOrAddress", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property Warning_PatientMissingEmail() As String
        Get
            Return resourceManager.GetString("Warning_PatientMissingEmail", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property Warning_PatientMissingMobile() As String
        Get
            Return resourceManager.GetString("Warning_PatientMissingMobile", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property Warning_PatientUnder16YearMissingGuardians() As String
        Get
            Return resourceManager.GetString("Warning_PatientUnder16YearMissingGuardians", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property WarningHasHelfoInvoices() As String
        Get
            Return resourceManager.GetString("WarningHasHelfoInvoices", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property WarningMultipleUnapprovedRemittances() As String
        Get
            Return resourceManager.GetString("WarningMultipleUnapprovedRemittances", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property WarningTechnicianFeeLargerThanFee() As String
        Get
            Return resourceManager.GetString("WarningTechnicianFeeLargerThanFee", resourceCulture)
        End Get
    End Property
End Class
