namespace Rallavik.UI.Wpf.Properties {
    public partial class Resources {
        
        public static string ctrlRemittanceResponse_ServTypeItem_New {
            get {
                return ResourceManager.GetString("ctrlRemittanceResponse_ServTypeItem_New", resourceCulture);
            }
        }
        
        public static string ctrlRemittanceResponse_Status {
            get {
                return ResourceManager.GetString("ctrlRemittanceResponse_Status", resourceCulture);
            }
        }
        
        public static string ctrlRemittanceResponse_StatusItem_Final {
            get {
                return ResourceManager.GetString("ctrlRemittanceResponse_StatusItem_Final", resourceCulture);
            }
        }
        
        public static string ctrlRemittanceResponse_StatusItem_Final_KI {
            get {
                return ResourceManager.GetString("ctrlRemittanceResponse_StatusItem_Final_KI", resourceCulture);
            }
        }
        
        public static string ctrlRemittanceResponse_StatusItem_Preliminary {
            get {
                return ResourceManager.GetString("ctrlRemittanceResponse_StatusItem_Preliminary", resourceCulture);
            }
        }
        
        public static string ctrlRemittanceResponse_StatusItem_Preliminary_KI {
            get {
                return ResourceManager.GetString("ctrlRemittanceResponse_StatusItem_Preliminary_KI", resourceCulture);
            }
        }
        
        public static string ctrlRemittanceResponse_StatusItem_Supplement {
            get {
                return ResourceManager.GetString("ctrlRemittanceResponse_StatusItem_Supplement", resourceCulture);
            }
        }
        
        public static string ctrlRemittanceResponse_StatusItem_Supplement_KI {
            get {
                return ResourceManager.GetString("ctrlRemittanceResponse_StatusItem_Supplement_KI", resourceCulture);
            }
        }
        
        public static string ctrlRemittanceresponse_TreatmentEndDate {
            get {
                return ResourceManager.GetString("ctrlRemittanceresponse_TreatmentEndDate", resourceCulture);
            }
        }
        
        public static string ctrlRemittanceResponse_Treatments {
            get {
                return ResourceManager.GetString("ctrlRemittanceResponse_Treatments", resourceCulture);
            }
        }
        
        public static string ctrlRemittanceresponse_TreatmentStartDate {
            get {
                return ResourceManager.GetString("ctrlRemittanceresponse_TreatmentStartDate", resourceCulture);
            }
        }
        
        public static string ctrlReport_Feedback {
            get {
                return ResourceManager.GetString("ctrlReport_Feedback", resourceCulture);
            }
        }
        
        public static string ctrlSectionList_ActiveInactive {
            get {
                return ResourceManager.GetString("ctrlSectionList_ActiveInactive", resourceCulture);
            }
        }
        
        public static string ctrlSectionList_btnNewSection {
            get {
                return ResourceManager.GetString("ctrlSectionList_btnNewSection", resourceCulture);
            }
        }
        
        public static string ctrlSectionList_btnViewSection {
            get {
                return ResourceManager.GetString("ctrlSectionList_btnViewSection", resourceCulture);
            }
        }
        
        public static string ctrlTreatmentRequest_lblDiagnosis {
            get {
                return ResourceManager.GetString("ctrlTreatmentRequest_lblDiagnosis", resourceCulture);
            }
        }
        
        public static string ctrlTreatmentRequest_lblHealthHistory {
            get {
                return ResourceManager.GetString("ctrlTreatmentRequest_lblHealthHistory", resourceCulture);
            }
        }
        
        public static string ctrlTreatmentRequest_lblStatus {
            get {
                return ResourceManager.GetString("ctrlTreatmentRequest_lblStatus", resourceCulture);
            }
        }
        
        public static string ctrlTreatmentRequest_lblTreaterName {
            get {
                return ResourceManager.GetString("ctrlTreatmentRequest_lblTreaterName", resourceCulture);
            }
        }
        
        public static string ctrlTreatmentRequest_lblTreatmentNecessary {
            get {
                return ResourceManager.GetString("ctrlTreatmentRequest_lblTreatmentNecessary", resourceCulture);
            }
        }
        
        public static string ctrlViewXml_Element_CopyDest {
            get {
                return ResourceManager.GetString("ctrlViewXml_Element_CopyDest", resourceCulture);
            }
        }
        
        public static string ctrlViewXml_Element_Event {
            get {
                return ResourceManager.GetString("ctrlViewXml_Element_Event", resourceCulture);
            }
        }
        
        public static string ctrlViewXml_Element_Message {
            get {
                return ResourceManager.GetString("ctrlViewXml_Element_Message", resourceCulture);
            }
        }
        
        public static string ctrlViewXml_Element_Patient {
            get {
                return ResourceManager.GetString("ctrlViewXml_Element_Patient", resourceCulture);
            }
        }
        
        public static string ctrlViewXml_Element_Requester {
            get {
                return ResourceManager.GetString("ctrlViewXml_Element_Requester", resourceCulture);
            }
        }
        
        public static string ctrlViewXml_Element_ServProvider {
            get {
                return ResourceManager.GetString("ctrlViewXml_Element_ServProvider", resourceCulture);
            }
        }
        
        public static string ctrlViewXml_Element_ServReq {
            get {
                return ResourceManager.GetString("ctrlViewXml_Element_ServReq", resourceCulture);
            }
        }
        
        public static string ctrlViewXml_Element_ServRprt {
            get {
                return ResourceManager.GetString("ctrlViewXml_Element_ServRprt", resourceCulture);
            }
        }

        public static string Deviation_btnCancel {
            get {
                return ResourceManager.GetString("Deviation_btnCancel", resourceCulture);
            }
        }

        public static string Deviation_btnOk {
            get {
                return ResourceManager.GetString("Deviation_btnOk", resourceCulture);
            }
        }

        public static string Deviation_btnPrint {
            get {
                return ResourceManager.GetString("Deviation_btnPrint", resourceCulture);
            }
        }

        public static string Deviation_CustomerCareAudit {
            get {
                return ResourceManager.GetString("Deviation_CustomerCareAudit", resourceCulture);
            }
        }

        public static string Deviation_CustomerCareCalculations {
            get {
                return ResourceManager.GetString("Deviation_CustomerCareCalculations", resourceCulture);
            }
        }

        public static string Deviation_CustomerCareDissatisfaction {
            get {
                return ResourceManager.GetString("Deviation_CustomerCareDissatisfaction", resourceCulture);
            }
        }

        public static string Deviation_CustomerCareNew {
            get {
                return ResourceManager.GetString("Deviation_CustomerCareNew", resourceCulture);
            }
        }

        public static string Deviation_CustomercareOther {
            get {
                return ResourceManager.GetString("Deviation_CustomercareOther", resourceCulture);
            }
        }

        public static string Deviation_EndodonticsCrownRootFracture {
            get {
                return ResourceManager.GetString("Deviation_EndodonticsCrownRootFracture", resourceCulture);
            }
        }

        public static string Deviation_EndodonticsInstrumentFracture {
            get {
                return ResourceManager.GetString("Deviation_EndodonticsInstrumentFracture", resourceCulture);
            }
        }

        public static string Deviation_EndodonticsOther {
            get {
                return ResourceManager.GetString("Deviation_EndodonticsOther", resourceCulture);
            }
        }

        public static string Deviation_EndodonticsPerforation {
            get {
                return ResourceManager.GetString("Deviation_EndodonticsPerforation", resourceCulture);
            }
        }

        public static string Deviation_EndodonticsProvisoriumDislodged {
            get {
                return ResourceManager.GetString("Deviation_EndodonticsProvisoriumDislodged", resourceCulture);
            }
        }

        public static string Deviation_EndodonticsRootFillingExcess {
            get {
                return ResourceManager.GetString("Deviation_EndodonticsRootFillingExcess", resourceCulture);
            }
        }

        public static string Deviation_EndodonticsShortRootFilling {
            get {
                return ResourceManager.GetString("Deviation_EndodonticsShortRootFilling", resourceCulture);
            }
        }

        public static string Deviation_EndodonticsSymptomatic {
            get {
                return ResourceManager.GetString("Deviation_EndodonticsSymptomatic", resourceCulture);
            }
        }

        public static string Deviation_FillingDroppedFractured {
            get {
                return ResourceManager.GetString("Deviation_FillingDroppedFractured", resourceCulture);
            }
        }

        public static string Deviation_FillingGrinding {
            get {
                return ResourceManager.GetString("Deviation_FillingGrinding", resourceCulture);
            }
        }

        public static string Deviation_FillingHypersensibilityPercussion {
            get {
                return ResourceManager.GetString("Deviation_FillingHypersensibilityPercussion", resourceCulture);
            }
        }

        public static string Deviation_FillingOther {
            get {
                return ResourceManager.GetString("Deviation_FillingOther", resourceCulture);
            }
        }

        public static string Deviation_FillingRemake {
            get {
                return ResourceManager.GetString("Deviation_FillingRemake", resourceCulture);
            }
        }

        public static string Deviation_HeaderDeviationStatisticsSums {
            get {
                return ResourceManager.GetString("Deviation_HeaderDeviationStatisticsSums", resourceCulture);
            }
        }

        public static string Deviation_HeaderIndividualData {
            get {
                return ResourceManager.GetString("Deviation_HeaderIndividualData", resourceCulture);
            }
        }

        public static string Deviation_ITBackUp {
            get {
                return ResourceManager.GetString("Deviation_ITBackUp", resourceCulture);
            }
        }

        public static string Deviation_ITInfringementPrivacy {
            get {
                return ResourceManager.GetString("Deviation_ITInfringementPrivacy", resourceCulture);
            }
        }

        public static string Deviation_ItOther {
            get {
                return ResourceManager.GetString("Deviation_ItOther", resourceCulture);
            }
        }

        public static string Deviation_ITSystemOutOfOrder {
            get {
                return ResourceManager.GetString("Deviation_ITSystemOutOfOrder", resourceCulture);
            }
        }

        public static string Deviation_lblBirthDate {
            get {
                return ResourceManager.GetString("Deviation_lblBirthDate", resourceCulture);
            }
        }

        public static string Deviation_lblBusiness {
            get {
                return ResourceManager.GetString("Deviation_lblBusiness", resourceCulture);
            }
        }

        public static string Deviation_lblCustomerCare {
            get {
                return ResourceManager.GetString("Deviation_lblCustomerCare", resourceCulture);
            }
        }

        public static string Deviation_lblCustomerNo {
            get {
                return ResourceManager.GetString("Deviation_lblCustomerNo", resourceCulture);
            }
        }

        public static string Deviation_lblDateIntervall {
            get {
                return ResourceManager.GetString("Deviation_lblDateIntervall", resourceCulture);
            }
        }

        public static string Deviation_lblDateOfRegistration {
            get {
                return ResourceManager.GetString("Deviation_lblDateOfRegistration", resourceCulture);
            }
        }

        public static string Deviation_lblDeviationReport {
            get {
                return ResourceManager.GetString("Deviation_lblDeviationReport", resourceCulture);
            }
        }

        public static string Deviation_lblEmployee {
            get {
                return ResourceManager.GetString("Deviation_lblEmployee", resourceCulture);
            }
        }

        public static string Deviation_lblEndodontics {
            get {
                return ResourceManager.GetString("Deviation_lblEndodontics", resourceCulture);
            }
        }

        public static string Deviation_lblEnterprise {
            get {
                return ResourceManager.GetString("Deviation_lblEnterprise", resourceCulture);
            }
        }

        public static string Deviation_lblFilling {
            get {
                return ResourceManager.GetString("Deviation_lblFilling", resourceCulture);
            }
        }

        public static string Deviation_lblIT {
            get {
                return ResourceManager.GetString("Deviation_lblIT", resourceCulture);
            }
        }

        public static string Deviation_lblOrthodontics {
            get {
                return ResourceManager.GetString("Deviation_lblOrthodontics", resourceCulture);
            }
        }

        public static string Deviation_lblOther {
            get {
                return ResourceManager.GetString("Deviation_lblOther", resourceCulture);
            }
        }

        public static string Deviation_lblPatientName {
            get {
                return ResourceManager.GetString("Deviation_lblPatientName", resourceCulture);
            }
        }

        public static string Deviation_lblPedodontics {
            get {
                return ResourceManager.GetString("Deviation_lblPedodontics", resourceCulture);
            }
        }

        public static string Deviation_lblProsthetics {
            get {
                return ResourceManager.GetString("Deviation_lblProsthetics", resourceCulture);
            }
        }

        public static string Deviation_lblReportYear {
            get {
                return ResourceManager.GetString("Deviation_lblReportYear", resourceCulture);
            }
        }

        public static string Deviation_lblSum {
            get {
                return ResourceManager.GetString("Deviation_lblSum", resourceCulture);
            }
        }

        public static string Deviation_lblSurgery {
            get {
                return ResourceManager.GetString("Deviation_lblSurgery", resourceCulture);
            }
        }

        public static string Deviation_lblXRay {
            get {
                return ResourceManager.GetString("Deviation_lblXRay", resourceCulture);
            }
        }

        public static string Deviation_OrthodonticsCaries {
            get {
                return ResourceManager.GetString("Deviation_OrthodonticsCaries", resourceCulture);
            }
        }

        public static string Deviation_OrthodonticsOther {
            get {
                return ResourceManager.GetString("Deviation_OrthodonticsOther", resourceCulture);
            }
        }

        public static string Deviation_OrthodonticsPulpaNecrosis {
            get {
                return ResourceManager.GetString("Deviation_OrthodonticsPulpaNecrosis", resourceCulture);
            }
        }

        public static string Deviation_OrthodonticsRootResorption {
            get {
                return ResourceManager.GetString("Deviation_OrthodonticsRootResorption", resourceCulture);
            }
        }

        public static string Deviation_OtherText {
            get {
                return ResourceManager.GetString("Deviation_OtherText", resourceCulture);
            }
        }

        public static string Deviation_Pedodontics {
            get {
                return ResourceManager.GetString("Deviation_Pedodontics", resourceCulture);
            }
        }

        public static string Deviation_PedodonticsOther {
            get {
                return ResourceManager.GetString("Deviation_PedodonticsOther", resourceCulture);
            }
        }

        public static string Deviation_ProstheticsDentalLab {
            get {
                return ResourceManager.GetString("Deviation_ProstheticsDentalLab", resourceCulture);
            }
        }

        public static string Deviation_ProstheticsFitting {
            get {
                return ResourceManager.GetString("Deviation_ProstheticsFitting", resourceCulture);
            }
        }

        public static string Deviation_ProstheticsFracture {
            get {
                return ResourceManager.GetString("Deviation_ProstheticsFracture", resourceCulture);
            }
        }

        public static string Deviation_ProstheticsHypersensibilityPercussion {
            get {
                return ResourceManager.GetString("Deviation_ProstheticsHypersensibilityPercussion", resourceCulture);
            }
        }

        public static string Deviation_ProstheticsImpression {
            get {
                return ResourceManager.GetString("Deviation_ProstheticsImpression", resourceCulture);
            }
        }

        public static string Deviation_ProstheticsOther {
            get {
                return ResourceManager.GetString("Deviation_ProstheticsOther", resourceCulture);
            }
        }

        public static string Deviation_ProstheticsProvisorium {
            get {
                return ResourceManager.GetString("Deviation_ProstheticsProvisorium", resourceCulture);
            }
        }

        public static string Deviation_ProstheticsScan {
            get {
                return ResourceManager.GetString("Deviation_ProstheticsScan", resourceCulture);
            }
        }

        public static string Deviation_SurgeryOther {
            get {
                return ResourceManager.GetString("Deviation_SurgeryOther", resourceCulture);
            }
        }

        public static string Deviation_SurgeryParesthesia {
            get {
                return ResourceManager.GetString("Deviation_SurgeryParesthesia", resourceCulture);
            }
        }

        public static string Deviation_SurgeryPostOpSymptom {
            get {
                return ResourceManager.GetString("Deviation_SurgeryPostOpSymptom", resourceCulture);
            }
        }

        public static string Deviation_XRayCBCT {
            get {
                return ResourceManager.GetString("Deviation_XRayCBCT", resourceCulture);
            }
        }

        public static string Deviation_XRayIO {
            get {
                return ResourceManager.GetString("Deviation_XRayIO", resourceCulture);
            }
        }

        public static string Deviation_XRayLostRadiograph {
            get {
                return ResourceManager.GetString("Deviation_XRayLostRadiograph", resourceCulture);
            }
        }

        public static string Deviation_XRayOPG {
            get {
                return ResourceManager.GetString("Deviation_XRayOPG", resourceCulture);
            }
        }

        public static string Deviation_XrayOther {
            get {
                return ResourceManager.GetString("Deviation_XrayOther", resourceCulture);
            }
        }

        public static string DeviationHeader {
            get {
                return ResourceManager.GetString("DeviationHeader", resourceCulture);
            }
        }

        public static string DeviationsHistory_BtnClose {
            get {
                return ResourceManager.GetString("DeviationsHistory_BtnClose", resourceCulture);
            }
        }

        public static string DeviationsHistory_BtnGetChosen {
            get {
                return ResourceManager.GetString("DeviationsHistory_BtnGetChosen", resourceCulture);
            }
        }

        public static string DeviationsHistory_BtnSaveToDisk {
            get {
                return ResourceManager.GetString("DeviationsHistory_BtnSaveToDisk", resourceCulture);
            }
        }

        public static string DeviationsHistory_BtnSendAgain {
            get {
                return ResourceManager.GetString("DeviationsHistory_BtnSendAgain", resourceCulture);
            }
        }

        public static string DeviationsHistory_BtnShowReport {
            get {
                return ResourceManager.GetString("DeviationsHistory_BtnShowReport", resourceCulture);
            }
        }

        public static string DeviationsHistory_lblChooseDate {
            get {
                return ResourceManager.GetString("DeviationsHistory_lblChooseDate", resourceCulture);
            }
        }

        public static string DeviationsHistory_lblChooseFile {
            get {
                return ResourceManager.GetString("DeviationsHistory_lblChooseFile", resourceCulture);
            }
        }

        public static string DeviationsHistory_msgWhenNoChosenFile {
            get {
                return ResourceManager.GetString("DeviationsHistory_msgWhenNoChosenFile", resourceCulture);
            }
        }

        public static string DeviationsHistory_TitleWindow {
            get {
                return ResourceManager.GetString("DeviationsHistory_TitleWindow", resourceCulture);
            }
        }

        public static string DeviationStatistics_BtnClose {
            get {
                return ResourceManager.GetString("DeviationStatistics_BtnClose", resourceCulture);
            }
        }

        public static string DeviationStatistics_BtnExport {
            get {
                return ResourceManager.GetString("DeviationStatistics_BtnExport", resourceCulture);
            }
        }

        public static string DeviationStatistics_BtnGetData {
            get {
                return ResourceManager.GetString("DeviationStatistics_BtnGetData", resourceCulture);
            }
        }

        public static string DeviationStatistics_BtnHistory {
            get {
                return ResourceManager.GetString("DeviationStatistics_BtnHistory", resourceCulture);
            }
        }

        public static string DeviationStatistics_chkOnlyRowsExport {
            get {
                return ResourceManager.GetString("DeviationStatistics_chkOnlyRowsExport", resourceCulture);
            }
        }

        public static string DeviationStatistics_radioAll {
            get {
                return ResourceManager.GetString("DeviationStatistics_radioAll", resourceCulture);
            }
        }

        public static string DeviationStatistics_radioFromTo {
            get {
                return ResourceManager.GetString("DeviationStatistics_radioFromTo", resourceCulture);
            }
        }

        public static string DeviationStatistics_radioYear {
            get {
                return ResourceManager.GetString("DeviationStatistics_radioYear", resourceCulture);
            }
        }

        public static string DeviationStatistics_SumConcepts {
            get {
                return ResourceManager.GetString("DeviationStatistics_SumConcepts", resourceCulture);
            }
        }

        public static string DeviationStatistics_SumNumber {
            get {
                return ResourceManager.GetString("DeviationStatistics_SumNumber", resourceCulture);
            }
        }

        public static string DeviationStatistics_tabIndividualData {
            get {
                return ResourceManager.GetString("DeviationStatistics_tabIndividualData", resourceCulture);
            }
        }

        public static string DeviationStatistics_tabSums {
            get {
                return ResourceManager.GetString("DeviationStatistics_tabSums", resourceCulture);
            }
        }

        public static string DeviationStatistics_TitleWindow {
            get {
                return ResourceManager.GetString("DeviationStatistics_TitleWindow", resourceCulture);
            }
        }

        public static string District_NewName {
            get {
                return ResourceManager.GetString("District_NewName", resourceCulture);
            }
        }

        public static string DistrictView_Close {
            get {
                return ResourceManager.GetString("DistrictView_Close", resourceCulture);
            }
        }

        public static string DistrictView_ConnectedBusinesses {
            get {
                return ResourceManager.GetString("DistrictView_ConnectedBusinesses", resourceCulture);
            }
        }

        public static string DistrictView_FreeBusinesses {
            get {
                return ResourceManager.GetString("DistrictView_FreeBusinesses", resourceCulture);
            }
        }

        public static string DistrictView_Name {
            get {
                return ResourceManager.GetString("DistrictView_Name", resourceCulture);
            }
        }

        public static string DistrictView_Title {
            get {
                return ResourceManager.GetString("DistrictView_Title", resourceCulture);
            }
        }

        public static string DistrictViewModel_ChangeName {
            get {
                return ResourceManager.GetString("DistrictViewModel_ChangeName", resourceCulture);
            }
        }

        public static string DistrictViewModel_ConfirmDelete {
            get {
                return ResourceManager.GetString("DistrictViewModel_ConfirmDelete", resourceCulture);
            }
        }

        public static string DistrictViewModel_ConfirmSave {
            get {
                return ResourceManager.GetString("DistrictViewModel_ConfirmSave", resourceCulture);
            }
        }

        public static string DistrictViewModelCloseDialog_DiscardChanges {
            get {
                return ResourceManager.GetString("DistrictViewModelCloseDialog_DiscardChanges", resourceCulture);
            }
        }

        public static string EprescriptionNorwayViewModel_PresNotFound_Information {
            get {
                return ResourceManager.GetString("EprescriptionNorwayViewModel_PresNotFound_Information", resourceCulture);
            }
        }
        
        public static string ExaminationDateMustBeSpecified {
            get {
                return ResourceManager.GetString("ExaminationDateMustBeSpecified", resourceCulture);
            }
        }
        
        public static string ExaminationLocationMustBeSpecified {
            get {
                return ResourceManager.GetString("ExaminationLocationMustBeSpecified", resourceCulture);
            }
        }
        
        public static string ExaminationProviderMustBeSpecified {
            get {
                return ResourceManager.GetString("ExaminationProviderMustBeSpecified", resourceCulture);
            }
        }
        
        public static string ExaminationProviderMustStartWithSixDigitNumber {
            get {
                return ResourceManager.GetString("ExaminationProviderMustStartWithSixDigitNumber", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        public static System.Drawing.Bitmap Excel {
            get {
                object obj = ResourceManager.GetObject("Excel", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        public static string ExternalMessageTypeEnum_DIALOGUE_NOTE {
            get {
                return ResourceManager.GetString("ExternalMessageTypeEnum_DIALOGUE_NOTE", resourceCulture);
            }
        }
        
        public static string ExternalMessageTypeEnum_DIALOGUE_QUESTION {
            get {
                return ResourceManager.GetString("ExternalMessageTypeEnum_DIALOGUE_QUESTION", resourceCulture);
            }
        }
        
        public static string ExternalMessageTypeEnum_DIALOGUE_RESPONSE {
            get {
                return ResourceManager.GetString("ExternalMessageTypeEnum_DIALOGUE_RESPONSE", resourceCulture);
            }
        }
        
        public static string ExternalMessageTypeEnum_DIALOGUE_UPDATE {
            get {
                return ResourceManager.GetString("ExternalMessageTypeEnum_DIALOGUE_UPDATE", resourceCulture);
            }
        }
        
        public static string ExternalMessageTypeEnum_REMITTANCE_KITH {
            get {
                return ResourceManager.GetString("ExternalMessageTypeEnum_REMITTANCE_KITH", resourceCulture);
            }
        }
        
        public static string ExternalMessageTypeEnum_REMITTANCE_RESPONSE {
            get {
                return ResourceManager.GetString("ExternalMessageTypeEnum_REMITTANCE_RESPONSE", resourceCulture);
            }
        }
        
        public static string ExternalMessageTypeEnum_TIMEBOOKING {
            get {
                return ResourceManager.GetString("ExternalMessageTypeEnum_TIMEBOOKING", resourceCulture);
            }
        }
        
        public static string ExternalMessageTypeEnum_TIMEBOOKING_CANCELLATION {
            get {
                return ResourceManager.GetString("ExternalMessageTypeEnum_TIMEBOOKING_CANCELLATION", resourceCulture);
            }
        }
        
        public static string ExternalMessageTypeEnum_TIMEBOOKING_RESPONSE {
            get {
                return ResourceManager.GetString("ExternalMessageTypeEnum_TIMEBOOKING_RESPONSE", resourceCulture);
            }
        }
        
        public static string ExternalMessageTypeEnum_TIMEREQUEST {
            get {
                return ResourceManager.GetString("ExternalMessageTypeEnum_TIMEREQUEST", resourceCulture);
            }
        }
        
        public static string ExternalMessageTypeEnum_TIMESLOT_EXPORT {
            get {
                return ResourceManager.GetString("ExternalMessageTypeEnum_TIMESLOT_EXPORT", resourceCulture);
            }
        }
        
        public static string ExternalMessageTypeEnum_TIMESLOT_EXPORT_RECEIPT {
            get {
                return ResourceManager.GetString("ExternalMessageTypeEnum_TIMESLOT_EXPORT_RECEIPT", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Icon.
        /// </summary>
        public static System.Drawing.Icon fkassan {
            get {
                object obj = ResourceManager.GetObject("fkassan", resourceCulture);
                return ((System.Drawing.Icon)(obj));
            }
        }
        
        public static string frmActivityAudit_chkUseFromDate {
            get {
                return ResourceManager.GetString("frmActivityAudit_chkUseFromDate", resourceCulture);
            }
        }
        
        public static string frmActivityAudit_chkUseSimpleGrid {
            get {
                return ResourceManager.GetString("frmActivityAudit_chkUseSimpleGrid", resourceCulture);
            }
        }
        
        public static string frmActivityAudit_chkUseToDate {
            get {
                return ResourceManager.GetString("frmActivityAudit_chkUseToDate", resourceCulture);
            }
        }
        
        public static string frmActivityAudit_cmdAdd {
            get {
                return ResourceManager.GetString("frmActivityAudit_cmdAdd", resourceCulture);
            }
        }
        
        public static string frmActivityAudit_cmdClear {
            get {
                return ResourceManager.GetString("frmActivityAudit_cmdClear", resourceCulture);
            }
        }
        
        public static string frmActivityAudit_cmdSelectPatient {
            get {
                return ResourceManager.GetString("frmActivityAudit_cmdSelectPatient", resourceCulture);
            }
        }
        
        public static string frmActivityAudit_DateValidationError_NoDateSelected {
            get {
                return ResourceManager.GetString("frmActivityAudit_DateValidationError_NoDateSelected", resourceCulture);
            }
        }
        
        public static string frmActivityAudit_DateValidationError_ToMustBeLaterThenFrom {
            get {
                return ResourceManager.GetString("frmActivityAudit_DateValidationError_ToMustBeLaterThenFrom", resourceCulture);
            }
        }
        
        public static string frmActivityAudit_headerCode {
            get {
                return ResourceManager.GetString("frmActivityAudit_headerCode", resourceCulture);
            }
        }
        
        public static string frmActivityAudit_headerEmployee {
            get {
                return ResourceManager.GetString("frmActivityAudit_headerEmployee", resourceCulture);
            }
        }
        
        public static string frmActivityAudit_headerEventID {
            get {
                return ResourceManager.GetString("frmActivityAudit_headerEventID", resourceCulture);
            }
        }
        
        public static string frmActivityAudit_headerEventText {
            get {
                return ResourceManager.GetString("frmActivityAudit_headerEventText", resourceCulture);
            }
        }
        
        public static string frmActivityAudit_headerLogin {
            get {
                return ResourceManager.GetString("frmActivityAudit_headerLogin", resourceCulture);
            }
        }
        
        public static string frmActivityAudit_headerPatient {
            get {
                return ResourceManager.GetString("frmActivityAudit_headerPatient", resourceCulture);
            }
        }
        
        public static string frmActivityAudit_headerSession {
            get {
                return ResourceManager.GetString("frmActivityAudit_headerSession", resourceCulture);
            }
        }
        
        public static string frmActivityAudit_headerSeverity {
            get {
                return ResourceManager.GetString("frmActivityAudit_headerSeverity", resourceCulture);
            }
        }
        
        public static string frmActivityAudit_headerTable {
            get {
                return ResourceManager.GetString("frmActivityAudit_headerTable", resourceCulture);
            }
        }
        
        public static string frmActivityAudit_headerTableRecord {
            get {
                return ResourceManager.GetString("frmActivityAudit_headerTableRecord", resourceCulture);
            }
        }
        
        public static string frmActivityAudit_headerTime {
            get {
                return ResourceManager.GetString("frmActivityAudit_headerTime", resourceCulture);
            }
        }
        
        public static string frmActivityAudit_lblEvents {
            get {
                return ResourceManager.GetString("frmActivityAudit_lblEvents", resourceCulture);
            }
        }
        
        public static string frmActivityAudit_lblLogin {
            get {
                return ResourceManager.GetString("frmActivityAudit_lblLogin", resourceCulture);
            }
        }
        
        public static string frmActivityAudit_lblPatients {
            get {
                return ResourceManager.GetString("frmActivityAudit_lblPatients", resourceCulture);
            }
        }
        
        public static string frmActivityAudit_lblUserGroup {
            get {
                return ResourceManager.GetString("frmActivityAudit_lblUserGroup", resourceCulture);
            }
        }
        
        public static string frmActivityAudit_lblWorker {
            get {
                return ResourceManager.GetString("frmActivityAudit_lblWorker", resourceCulture);
            }
        }
        
        public static string frmActivityAudit_Title {
            get {
                return ResourceManager.GetString("frmActivityAudit_Title", resourceCulture);
            }
        }
        
        public static string frmAddEmployeeConnection_btnCancel {
            get {
                return ResourceManager.GetString("frmAddEmployeeConnection_btnCancel", resourceCulture);
            }
        }
        
        public static string frmAddEmployeeConnection_btnConnect {
            get {
                return ResourceManager.GetString("frmAddEmployeeConnection_btnConnect", resourceCulture);
            }
        }
        
        public static string frmAddEmployeeConnection_WindowTitle {
            get {
                return ResourceManager.GetString("frmAddEmployeeConnection_WindowTitle", resourceCulture);
            }
        }
        
        public static string frmAddEmployeeStudent_chkActive {
            get {
                return ResourceManager.GetString("frmAddEmployeeStudent_chkActive", resourceCulture);
            }
        }
        
        public static string frmAddEmployeeStudent_chkOrtho {
            get {
                return ResourceManager.GetString("frmAddEmployeeStudent_chkOrtho", resourceCulture);
            }
        }
        
        public static string frmAddEmployeeStudent_CreateNew_errMsg1 {
            get {
                return ResourceManager.GetString("frmAddEmployeeStudent_CreateNew_errMsg1", resourceCulture);
            }
        }
        
        public static string frmAddEmployeeStudent_CreateNew_errMsg2 {
            get {
                return ResourceManager.GetString("frmAddEmployeeStudent_CreateNew_errMsg2", resourceCulture);
            }
        }
        
        public static string frmAddEmployeeStudent_CreateNew_qst {
            get {
                return ResourceManager.GetString("frmAddEmployeeStudent_CreateNew_qst", resourceCulture);
            }
        }
        
        public static string frmAddEmployeeStudent_lblClass {
            get {
                return ResourceManager.GetString("frmAddEmployeeStudent_lblClass", resourceCulture);
            }
        }
        
        public static string frmAddEmployeeStudent_lblFirstname {
            get {
                return ResourceManager.GetString("frmAddEmployeeStudent_lblFirstname", resourceCulture);
            }
        }
    }
}
