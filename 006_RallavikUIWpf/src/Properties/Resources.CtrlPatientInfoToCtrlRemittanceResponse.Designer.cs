namespace Rallavik.UI.Wpf.Properties {
    public partial class Resources {
        
        public static string ctrlPatientInfo_lbl_Reciever_OrgNo_No1 {
            get {
                return ResourceManager.GetString("ctrlPatientInfo_lbl_Reciever_OrgNo_No1", resourceCulture);
            }
        }
        
        public static string ctrlPatientInfo_lbl_Reciever_PersonId_Id {
            get {
                return ResourceManager.GetString("ctrlPatientInfo_lbl_Reciever_PersonId_Id", resourceCulture);
            }
        }
        
        public static string ctrlPatientInfo_lbl_Reciever_PersonName_Name {
            get {
                return ResourceManager.GetString("ctrlPatientInfo_lbl_Reciever_PersonName_Name", resourceCulture);
            }
        }
        
        public static string ctrlPatientInfo_lblAddress {
            get {
                return ResourceManager.GetString("ctrlPatientInfo_lblAddress", resourceCulture);
            }
        }
        
        public static string ctrlPatientInfo_lblAddress1 {
            get {
                return ResourceManager.GetString("ctrlPatientInfo_lblAddress1", resourceCulture);
            }
        }
        
        public static string ctrlPatientInfo_lblAddress11 {
            get {
                return ResourceManager.GetString("ctrlPatientInfo_lblAddress11", resourceCulture);
            }
        }
        
        public static string ctrlPatientInfo_lblAddress2 {
            get {
                return ResourceManager.GetString("ctrlPatientInfo_lblAddress2", resourceCulture);
            }
        }
        
        public static string ctrlPatientInfo_lblAddress21 {
            get {
                return ResourceManager.GetString("ctrlPatientInfo_lblAddress21", resourceCulture);
            }
        }
        
        public static string ctrlPatientInfo_lblBoxPhone {
            get {
                return ResourceManager.GetString("ctrlPatientInfo_lblBoxPhone", resourceCulture);
            }
        }
        
        public static string ctrlPatientInfo_lblCity {
            get {
                return ResourceManager.GetString("ctrlPatientInfo_lblCity", resourceCulture);
            }
        }
        
        public static string ctrlPatientInfo_lblCity1 {
            get {
                return ResourceManager.GetString("ctrlPatientInfo_lblCity1", resourceCulture);
            }
        }
        
        public static string ctrlPatientInfo_lblCopy {
            get {
                return ResourceManager.GetString("ctrlPatientInfo_lblCopy", resourceCulture);
            }
        }
        
        public static string ctrlPatientInfo_lblDepartmentName_Name {
            get {
                return ResourceManager.GetString("ctrlPatientInfo_lblDepartmentName_Name", resourceCulture);
            }
        }
        
        public static string ctrlPatientInfo_lblDepartmentOrgNumber_Number {
            get {
                return ResourceManager.GetString("ctrlPatientInfo_lblDepartmentOrgNumber_Number", resourceCulture);
            }
        }
        
        public static string ctrlPatientInfo_lblName {
            get {
                return ResourceManager.GetString("ctrlPatientInfo_lblName", resourceCulture);
            }
        }
        
        public static string ctrlPatientInfo_lblOrganisation {
            get {
                return ResourceManager.GetString("ctrlPatientInfo_lblOrganisation", resourceCulture);
            }
        }
        
        public static string ctrlPatientInfo_lblOrganisation_Name_Name {
            get {
                return ResourceManager.GetString("ctrlPatientInfo_lblOrganisation_Name_Name", resourceCulture);
            }
        }
        
        public static string ctrlPatientInfo_lblOrganisation_Number_Number {
            get {
                return ResourceManager.GetString("ctrlPatientInfo_lblOrganisation_Number_Number", resourceCulture);
            }
        }
        
        public static string ctrlPatientInfo_lblPatient_BirthNumber_BirthNumber {
            get {
                return ResourceManager.GetString("ctrlPatientInfo_lblPatient_BirthNumber_BirthNumber", resourceCulture);
            }
        }
        
        public static string ctrlPatientInfo_lblPatient_City_City {
            get {
                return ResourceManager.GetString("ctrlPatientInfo_lblPatient_City_City", resourceCulture);
            }
        }
        
        public static string ctrlPatientInfo_lblPatient_StreetAddress_StreetAddress {
            get {
                return ResourceManager.GetString("ctrlPatientInfo_lblPatient_StreetAddress_StreetAddress", resourceCulture);
            }
        }
        
        public static string ctrlPatientInfo_lblPatientInformation {
            get {
                return ResourceManager.GetString("ctrlPatientInfo_lblPatientInformation", resourceCulture);
            }
        }
        
        public static string ctrlPatientInfo_lblPatientNo {
            get {
                return ResourceManager.GetString("ctrlPatientInfo_lblPatientNo", resourceCulture);
            }
        }
        
        public static string ctrlPatientInfo_lblPatientNo1 {
            get {
                return ResourceManager.GetString("ctrlPatientInfo_lblPatientNo1", resourceCulture);
            }
        }
        
        public static string ctrlPatientInfo_lblPatientNumber {
            get {
                return ResourceManager.GetString("ctrlPatientInfo_lblPatientNumber", resourceCulture);
            }
        }
        
        public static string ctrlPatientInfo_lblPatientPatient_Phone_Phone {
            get {
                return ResourceManager.GetString("ctrlPatientInfo_lblPatientPatient_Phone_Phone", resourceCulture);
            }
        }
        
        public static string ctrlPatientInfo_lblPatientPatient_Zip_ZIp {
            get {
                return ResourceManager.GetString("ctrlPatientInfo_lblPatientPatient_Zip_ZIp", resourceCulture);
            }
        }
        
        public static string ctrlPatientInfo_lblPatientSSN {
            get {
                return ResourceManager.GetString("ctrlPatientInfo_lblPatientSSN", resourceCulture);
            }
        }
        
        public static string ctrlPatientInfo_lblPhone {
            get {
                return ResourceManager.GetString("ctrlPatientInfo_lblPhone", resourceCulture);
            }
        }
        
        public static string ctrlPatientInfo_lblPostcode {
            get {
                return ResourceManager.GetString("ctrlPatientInfo_lblPostcode", resourceCulture);
            }
        }
        
        public static string ctrlPatientInfo_lblReciever {
            get {
                return ResourceManager.GetString("ctrlPatientInfo_lblReciever", resourceCulture);
            }
        }
        
        public static string ctrlPatientInfo_lblReferringTreater {
            get {
                return ResourceManager.GetString("ctrlPatientInfo_lblReferringTreater", resourceCulture);
            }
        }
        
        public static string ctrlPatientInfo_lblReferringTreater_HerID_HerID {
            get {
                return ResourceManager.GetString("ctrlPatientInfo_lblReferringTreater_HerID_HerID", resourceCulture);
            }
        }
        
        public static string ctrlPatientInfo_lblReferringTreater_Name_Name {
            get {
                return ResourceManager.GetString("ctrlPatientInfo_lblReferringTreater_Name_Name", resourceCulture);
            }
        }
        
        public static string ctrlPatientInfo_lblRemittanceTo {
            get {
                return ResourceManager.GetString("ctrlPatientInfo_lblRemittanceTo", resourceCulture);
            }
        }
        
        public static string ctrlPatientInfo_lblResponsibleTreater {
            get {
                return ResourceManager.GetString("ctrlPatientInfo_lblResponsibleTreater", resourceCulture);
            }
        }
        
        public static string ctrlPatientInfo_lblResponsibleTreater_HPR_HPR {
            get {
                return ResourceManager.GetString("ctrlPatientInfo_lblResponsibleTreater_HPR_HPR", resourceCulture);
            }
        }
        
        public static string ctrlPatientInfo_lblResponsibleTreater_Name_Name {
            get {
                return ResourceManager.GetString("ctrlPatientInfo_lblResponsibleTreater_Name_Name", resourceCulture);
            }
        }
        
        public static string ctrlPatientInfo_lblSender {
            get {
                return ResourceManager.GetString("ctrlPatientInfo_lblSender", resourceCulture);
            }
        }
        
        public static string ctrlPatientInfo_lblService {
            get {
                return ResourceManager.GetString("ctrlPatientInfo_lblService", resourceCulture);
            }
        }
        
        public static string ctrlPatientInfo_lblServiceHerId {
            get {
                return ResourceManager.GetString("ctrlPatientInfo_lblServiceHerId", resourceCulture);
            }
        }
        
        public static string ctrlPatientInfo_lblSSN {
            get {
                return ResourceManager.GetString("ctrlPatientInfo_lblSSN", resourceCulture);
            }
        }
        
        public static string ctrlPatientInfo_lblSSN1 {
            get {
                return ResourceManager.GetString("ctrlPatientInfo_lblSSN1", resourceCulture);
            }
        }
        
        public static string ctrlPatientInfo_lblToAdress1 {
            get {
                return ResourceManager.GetString("ctrlPatientInfo_lblToAdress1", resourceCulture);
            }
        }
        
        public static string ctrlPatientInfo_lblToAdress2 {
            get {
                return ResourceManager.GetString("ctrlPatientInfo_lblToAdress2", resourceCulture);
            }
        }
        
        public static string ctrlPatientInfo_lblToCity {
            get {
                return ResourceManager.GetString("ctrlPatientInfo_lblToCity", resourceCulture);
            }
        }
        
        public static string ctrlPatientInfo_lblToName {
            get {
                return ResourceManager.GetString("ctrlPatientInfo_lblToName", resourceCulture);
            }
        }
        
        public static string ctrlPatientInfo_lblZipCode {
            get {
                return ResourceManager.GetString("ctrlPatientInfo_lblZipCode", resourceCulture);
            }
        }
        
        public static string ctrlPatientInfo_lblZipCode1 {
            get {
                return ResourceManager.GetString("ctrlPatientInfo_lblZipCode1", resourceCulture);
            }
        }
        
        public static string ctrlPatientInfo_llbl_Reciever_DepName_Name {
            get {
                return ResourceManager.GetString("ctrlPatientInfo_llbl_Reciever_DepName_Name", resourceCulture);
            }
        }
        
        public static string ctrlPatientInfo_OnlyOneServiceAvailable {
            get {
                return ResourceManager.GetString("ctrlPatientInfo_OnlyOneServiceAvailable", resourceCulture);
            }
        }
        
        public static string ctrlRemittance_btnDrugAdd {
            get {
                return ResourceManager.GetString("ctrlRemittance_btnDrugAdd", resourceCulture);
            }
        }
        
        public static string ctrlRemittance_btnDrugRemove {
            get {
                return ResourceManager.GetString("ctrlRemittance_btnDrugRemove", resourceCulture);
            }
        }
        
        public static string ctrlRemittance_btnGetOrtho {
            get {
                return ResourceManager.GetString("ctrlRemittance_btnGetOrtho", resourceCulture);
            }
        }
        
        public static string ctrlRemittance_btnGetOrthoReason {
            get {
                return ResourceManager.GetString("ctrlRemittance_btnGetOrthoReason", resourceCulture);
            }
        }
        
        public static string ctrlRemittance_btnOrthoClose {
            get {
                return ResourceManager.GetString("ctrlRemittance_btnOrthoClose", resourceCulture);
            }
        }
        
        public static string ctrlRemittance_btnOrthoDone {
            get {
                return ResourceManager.GetString("ctrlRemittance_btnOrthoDone", resourceCulture);
            }
        }
        
        public static string ctrlRemittance_cboRemittanceType_BUPReferral {
            get {
                return ResourceManager.GetString("ctrlRemittance_cboRemittanceType_BUPReferral", resourceCulture);
            }
        }
        
        public static string ctrlRemittance_cboRemittanceType_Checkup {
            get {
                return ResourceManager.GetString("ctrlRemittance_cboRemittanceType_Checkup", resourceCulture);
            }
        }
        
        public static string ctrlRemittance_cboRemittanceType_GeneratedForPatient {
            get {
                return ResourceManager.GetString("ctrlRemittance_cboRemittanceType_GeneratedForPatient", resourceCulture);
            }
        }
        
        public static string ctrlRemittance_cboRemittanceType_HealthyNewborn {
            get {
                return ResourceManager.GetString("ctrlRemittance_cboRemittanceType_HealthyNewborn", resourceCulture);
            }
        }
        
        public static string ctrlRemittance_cboRemittanceType_Report {
            get {
                return ResourceManager.GetString("ctrlRemittance_cboRemittanceType_Report", resourceCulture);
            }
        }
        
        public static string ctrlRemittance_cboRemittanceType_Treatment {
            get {
                return ResourceManager.GetString("ctrlRemittance_cboRemittanceType_Treatment", resourceCulture);
            }
        }
        
        public static string ctrlRemittance_grdDiagnosis_Code {
            get {
                return ResourceManager.GetString("ctrlRemittance_grdDiagnosis_Code", resourceCulture);
            }
        }
        
        public static string ctrlRemittance_grdDiagnosis_Name {
            get {
                return ResourceManager.GetString("ctrlRemittance_grdDiagnosis_Name", resourceCulture);
            }
        }
        
        public static string ctrlRemittance_lblAckDeadline {
            get {
                return ResourceManager.GetString("ctrlRemittance_lblAckDeadline", resourceCulture);
            }
        }
        
        public static string ctrlRemittance_lblCave {
            get {
                return ResourceManager.GetString("ctrlRemittance_lblCave", resourceCulture);
            }
        }
        
        public static string ctrlRemittance_lblCurrentProblem {
            get {
                return ResourceManager.GetString("ctrlRemittance_lblCurrentProblem", resourceCulture);
            }
        }
        
        public static string ctrlRemittance_lblDiagnosis {
            get {
                return ResourceManager.GetString("ctrlRemittance_lblDiagnosis", resourceCulture);
            }
        }
        
        public static string ctrlRemittance_lblDiagnosisMainCode {
            get {
                return ResourceManager.GetString("ctrlRemittance_lblDiagnosisMainCode", resourceCulture);
            }
        }
        
        public static string ctrlRemittance_lblDiagnosisSubCode {
            get {
                return ResourceManager.GetString("ctrlRemittance_lblDiagnosisSubCode", resourceCulture);
            }
        }
        
        public static string ctrlRemittance_lblEarlierDiseases {
            get {
                return ResourceManager.GetString("ctrlRemittance_lblEarlierDiseases", resourceCulture);
            }
        }
        
        public static string ctrlRemittance_lblFamily {
            get {
                return ResourceManager.GetString("ctrlRemittance_lblFamily", resourceCulture);
            }
        }
        
        public static string ctrlRemittance_lblFastLege {
            get {
                return ResourceManager.GetString("ctrlRemittance_lblFastLege", resourceCulture);
            }
        }
        
        public static string ctrlRemittance_lblFastLegeHPR {
            get {
                return ResourceManager.GetString("ctrlRemittance_lblFastLegeHPR", resourceCulture);
            }
        }
        
        public static string ctrlRemittance_lblFastLegeName {
            get {
                return ResourceManager.GetString("ctrlRemittance_lblFastLegeName", resourceCulture);
            }
        }
        
        public static string ctrlRemittance_lblFindings {
            get {
                return ResourceManager.GetString("ctrlRemittance_lblFindings", resourceCulture);
            }
        }
        
        public static string ctrlRemittance_lblPharmaceuticals {
            get {
                return ResourceManager.GetString("ctrlRemittance_lblPharmaceuticals", resourceCulture);
            }
        }
        
        public static string ctrlRemittance_lblPharmaceuticalsDiscontinuationDate {
            get {
                return ResourceManager.GetString("ctrlRemittance_lblPharmaceuticalsDiscontinuationDate", resourceCulture);
            }
        }
        
        public static string ctrlRemittance_lblPharmaceuticalsDosage {
            get {
                return ResourceManager.GetString("ctrlRemittance_lblPharmaceuticalsDosage", resourceCulture);
            }
        }
        
        public static string ctrlRemittance_lblPharmaceuticalsForm {
            get {
                return ResourceManager.GetString("ctrlRemittance_lblPharmaceuticalsForm", resourceCulture);
            }
        }
        
        public static string ctrlRemittance_lblPharmaceuticalsName {
            get {
                return ResourceManager.GetString("ctrlRemittance_lblPharmaceuticalsName", resourceCulture);
            }
        }
        
        public static string ctrlRemittance_lblPharmaceuticalsStatus {
            get {
                return ResourceManager.GetString("ctrlRemittance_lblPharmaceuticalsStatus", resourceCulture);
            }
        }
        
        public static string ctrlRemittance_lblPharmaceuticalsStrenght {
            get {
                return ResourceManager.GetString("ctrlRemittance_lblPharmaceuticalsStrenght", resourceCulture);
            }
        }
        
        public static string ctrlRemittance_lblPharmaceuticalsUnit {
            get {
                return ResourceManager.GetString("ctrlRemittance_lblPharmaceuticalsUnit", resourceCulture);
            }
        }
        
        public static string ctrlRemittance_lblPharmaceuticalsUsageArea {
            get {
                return ResourceManager.GetString("ctrlRemittance_lblPharmaceuticalsUsageArea", resourceCulture);
            }
        }
        
        public static string ctrlRemittance_lblPriority {
            get {
                return ResourceManager.GetString("ctrlRemittance_lblPriority", resourceCulture);
            }
        }
        
        public static string ctrlRemittance_lblRemittanceStatus {
            get {
                return ResourceManager.GetString("ctrlRemittance_lblRemittanceStatus", resourceCulture);
            }
        }
        
        public static string ctrlRemittance_lblResponseDeadline {
            get {
                return ResourceManager.GetString("ctrlRemittance_lblResponseDeadline", resourceCulture);
            }
        }
        
        public static string ctrlRemittance_lblSetDeadlines {
            get {
                return ResourceManager.GetString("ctrlRemittance_lblSetDeadlines", resourceCulture);
            }
        }
        
        public static string ctrlRemittance_lblSetFee1 {
            get {
                return ResourceManager.GetString("ctrlRemittance_lblSetFee1", resourceCulture);
            }
        }
        
        public static string ctrlRemittance_lblSetFee2 {
            get {
                return ResourceManager.GetString("ctrlRemittance_lblSetFee2", resourceCulture);
            }
        }
        
        public static string ctrlRemittance_lblSetPriority {
            get {
                return ResourceManager.GetString("ctrlRemittance_lblSetPriority", resourceCulture);
            }
        }
        
        public static string ctrlRemittance_lblSetRemittanceType {
            get {
                return ResourceManager.GetString("ctrlRemittance_lblSetRemittanceType", resourceCulture);
            }
        }
        
        public static string ctrlRemittance_lblSubDiagnosis {
            get {
                return ResourceManager.GetString("ctrlRemittance_lblSubDiagnosis", resourceCulture);
            }
        }
        
        public static string ctrlRemittance_lblWishedTreatment {
            get {
                return ResourceManager.GetString("ctrlRemittance_lblWishedTreatment", resourceCulture);
            }
        }
        
        public static string ctrlRemittance_MessageStrenght {
            get {
                return ResourceManager.GetString("ctrlRemittance_MessageStrenght", resourceCulture);
            }
        }
        
        public static string ctrlRemittance_Pharma_Name {
            get {
                return ResourceManager.GetString("ctrlRemittance_Pharma_Name", resourceCulture);
            }
        }
        
        public static string ctrlRemittance_Pharma_Status {
            get {
                return ResourceManager.GetString("ctrlRemittance_Pharma_Status", resourceCulture);
            }
        }
        
        public static string ctrlRemittance_PharmastatusAndName {
            get {
                return ResourceManager.GetString("ctrlRemittance_PharmastatusAndName", resourceCulture);
            }
        }
        
        public static string ctrlRemittanceCboPharma_Allergicto {
            get {
                return ResourceManager.GetString("ctrlRemittanceCboPharma_Allergicto", resourceCulture);
            }
        }
        
        public static string ctrlRemittanceCboPharma_Included {
            get {
                return ResourceManager.GetString("ctrlRemittanceCboPharma_Included", resourceCulture);
            }
        }
        
        public static string ctrlRemittanceCboPharma_Prescribed {
            get {
                return ResourceManager.GetString("ctrlRemittanceCboPharma_Prescribed", resourceCulture);
            }
        }
        
        public static string ctrlRemittanceCboPharma_Recommendedtostoptotake {
            get {
                return ResourceManager.GetString("ctrlRemittanceCboPharma_Recommendedtostoptotake", resourceCulture);
            }
        }
        
        public static string ctrlRemittanceCboPharma_Recommendedtotake {
            get {
                return ResourceManager.GetString("ctrlRemittanceCboPharma_Recommendedtotake", resourceCulture);
            }
        }
        
        public static string ctrlRemittanceCboPharma_Usedregularly {
            get {
                return ResourceManager.GetString("ctrlRemittanceCboPharma_Usedregularly", resourceCulture);
            }
        }
        
        public static string ctrlRemittanceCboPharma_Usedsporadically {
            get {
                return ResourceManager.GetString("ctrlRemittanceCboPharma_Usedsporadically", resourceCulture);
            }
        }
        
        public static string ctrlRemittanceCboPrio_Cancel {
            get {
                return ResourceManager.GetString("ctrlRemittanceCboPrio_Cancel", resourceCulture);
            }
        }
        
        public static string ctrlRemittanceCboPrio_New {
            get {
                return ResourceManager.GetString("ctrlRemittanceCboPrio_New", resourceCulture);
            }
        }
        
        public static string ctrlRemittanceCboPrio_None {
            get {
                return ResourceManager.GetString("ctrlRemittanceCboPrio_None", resourceCulture);
            }
        }
        
        public static string ctrlRemittanceCboPrio_RightAway {
            get {
                return ResourceManager.GetString("ctrlRemittanceCboPrio_RightAway", resourceCulture);
            }
        }
        
        public static string ctrlRemittanceCboPrio_Within12months {
            get {
                return ResourceManager.GetString("ctrlRemittanceCboPrio_Within12months", resourceCulture);
            }
        }
        
        public static string ctrlRemittanceCboPrio_Within1hour {
            get {
                return ResourceManager.GetString("ctrlRemittanceCboPrio_Within1hour", resourceCulture);
            }
        }
        
        public static string ctrlRemittanceCboPrio_Within1month {
            get {
                return ResourceManager.GetString("ctrlRemittanceCboPrio_Within1month", resourceCulture);
            }
        }
        
        public static string ctrlRemittanceCboPrio_Within24hours {
            get {
                return ResourceManager.GetString("ctrlRemittanceCboPrio_Within24hours", resourceCulture);
            }
        }
        
        public static string ctrlRemittanceCboPrio_Within2days {
            get {
                return ResourceManager.GetString("ctrlRemittanceCboPrio_Within2days", resourceCulture);
            }
        }
        
        public static string ctrlRemittanceCboPrio_Within2hours {
            get {
                return ResourceManager.GetString("ctrlRemittanceCboPrio_Within2hours", resourceCulture);
            }
        }
        
        public static string ctrlRemittanceCboPrio_Within3months {
            get {
                return ResourceManager.GetString("ctrlRemittanceCboPrio_Within3months", resourceCulture);
            }
        }
        
        public static string ctrlRemittanceCboPrio_Within4hours {
            get {
                return ResourceManager.GetString("ctrlRemittanceCboPrio_Within4hours", resourceCulture);
            }
        }
        
        public static string ctrlRemittanceCboPrio_Within6months {
            get {
                return ResourceManager.GetString("ctrlRemittanceCboPrio_Within6months", resourceCulture);
            }
        }
        
        public static string ctrlRemittanceCboPrio_Within8hours {
            get {
                return ResourceManager.GetString("ctrlRemittanceCboPrio_Within8hours", resourceCulture);
            }
        }
        
        public static string ctrlRemittanceCboPrio_Withinaweek {
            get {
                return ResourceManager.GetString("ctrlRemittanceCboPrio_Withinaweek", resourceCulture);
            }
        }
        
        public static string ctrlRemittanceOrthoReason_BothSide {
            get {
                return ResourceManager.GetString("ctrlRemittanceOrthoReason_BothSide", resourceCulture);
            }
        }
        
        public static string ctrlRemittanceOrthoReason_Cosmetic_reason {
            get {
                return ResourceManager.GetString("ctrlRemittanceOrthoReason_Cosmetic_reason", resourceCulture);
            }
        }
        
        public static string ctrlRemittanceOrthoReason_CrossBite {
            get {
                return ResourceManager.GetString("ctrlRemittanceOrthoReason_CrossBite", resourceCulture);
            }
        }
        
        public static string ctrlRemittanceOrthoReason_Crowding {
            get {
                return ResourceManager.GetString("ctrlRemittanceOrthoReason_Crowding", resourceCulture);
            }
        }
        
        public static string ctrlRemittanceOrthoReason_Deep_bite {
            get {
                return ResourceManager.GetString("ctrlRemittanceOrthoReason_Deep_bite", resourceCulture);
            }
        }
        
        public static string ctrlRemittanceOrthoReason_Forced_occlusion {
            get {
                return ResourceManager.GetString("ctrlRemittanceOrthoReason_Forced_occlusion", resourceCulture);
            }
        }
        
        public static string ctrlRemittanceOrthoReason_Gingival {
            get {
                return ResourceManager.GetString("ctrlRemittanceOrthoReason_Gingival", resourceCulture);
            }
        }
        
        public static string ctrlRemittanceOrthoReason_Gingival2 {
            get {
                return ResourceManager.GetString("ctrlRemittanceOrthoReason_Gingival2", resourceCulture);
            }
        }
        
        public static string ctrlRemittanceOrthoReason_Horizontal_Overbite {
            get {
                return ResourceManager.GetString("ctrlRemittanceOrthoReason_Horizontal_Overbite", resourceCulture);
            }
        }
        
        public static string ctrlRemittanceOrthoReason_Inversion {
            get {
                return ResourceManager.GetString("ctrlRemittanceOrthoReason_Inversion", resourceCulture);
            }
        }
        
        public static string ctrlRemittanceOrthoReason_lblReasonForRemittance {
            get {
                return ResourceManager.GetString("ctrlRemittanceOrthoReason_lblReasonForRemittance", resourceCulture);
            }
        }
        
        public static string ctrlRemittanceOrthoReason_lblRegistredFunn {
            get {
                return ResourceManager.GetString("ctrlRemittanceOrthoReason_lblRegistredFunn", resourceCulture);
            }
        }
        
        public static string ctrlRemittanceOrthoReason_LeftSide {
            get {
                return ResourceManager.GetString("ctrlRemittanceOrthoReason_LeftSide", resourceCulture);
            }
        }
        
        public static string ctrlRemittanceOrthoReason_Midline_translation {
            get {
                return ResourceManager.GetString("ctrlRemittanceOrthoReason_Midline_translation", resourceCulture);
            }
        }
        
        public static string ctrlRemittanceOrthoReason_Misaligned {
            get {
                return ResourceManager.GetString("ctrlRemittanceOrthoReason_Misaligned", resourceCulture);
            }
        }
        
        public static string ctrlRemittanceOrthoReason_Missing_teeth {
            get {
                return ResourceManager.GetString("ctrlRemittanceOrthoReason_Missing_teeth", resourceCulture);
            }
        }
        
        public static string ctrlRemittanceOrthoReason_Mouth_breather {
            get {
                return ResourceManager.GetString("ctrlRemittanceOrthoReason_Mouth_breather", resourceCulture);
            }
        }
        
        public static string ctrlRemittanceOrthoReason_Nose_breather {
            get {
                return ResourceManager.GetString("ctrlRemittanceOrthoReason_Nose_breather", resourceCulture);
            }
        }
        
        public static string ctrlRemittanceOrthoReason_Open_bite {
            get {
                return ResourceManager.GetString("ctrlRemittanceOrthoReason_Open_bite", resourceCulture);
            }
        }
        
        public static string ctrlRemittanceOrthoReason_Overbite {
            get {
                return ResourceManager.GetString("ctrlRemittanceOrthoReason_Overbite", resourceCulture);
            }
        }
        
        public static string ctrlRemittanceOrthoReason_RightSide {
            get {
                return ResourceManager.GetString("ctrlRemittanceOrthoReason_RightSide", resourceCulture);
            }
        }
        
        public static string ctrlRemittanceOrthoReason_ScissorBite {
            get {
                return ResourceManager.GetString("ctrlRemittanceOrthoReason_ScissorBite", resourceCulture);
            }
        }
        
        public static string ctrlRemittanceOrthoReason_single {
            get {
                return ResourceManager.GetString("ctrlRemittanceOrthoReason_single", resourceCulture);
            }
        }
        
        public static string ctrlRemittanceOrthoReason_Underbite {
            get {
                return ResourceManager.GetString("ctrlRemittanceOrthoReason_Underbite", resourceCulture);
            }
        }
        
        public static string ctrlRemittanceOrthoReason_Unerupted_teeth {
            get {
                return ResourceManager.GetString("ctrlRemittanceOrthoReason_Unerupted_teeth", resourceCulture);
            }
        }
        
        public static string ctrlRemittanceOrthoReason_Vertical_overbite {
            get {
                return ResourceManager.GetString("ctrlRemittanceOrthoReason_Vertical_overbite", resourceCulture);
            }
        }
        
        public static string ctrlRemittanceresponse_btnDiagnosisRemove {
            get {
                return ResourceManager.GetString("ctrlRemittanceresponse_btnDiagnosisRemove", resourceCulture);
            }
        }
        
        public static string ctrlRemittanceResponse_CAVE {
            get {
                return ResourceManager.GetString("ctrlRemittanceResponse_CAVE", resourceCulture);
            }
        }
        
        public static string ctrlRemittanceResponse_Diagnosis {
            get {
                return ResourceManager.GetString("ctrlRemittanceResponse_Diagnosis", resourceCulture);
            }
        }
        
        public static string ctrlRemittanceResponse_DiagnosisTable_Code {
            get {
                return ResourceManager.GetString("ctrlRemittanceResponse_DiagnosisTable_Code", resourceCulture);
            }
        }
        
        public static string ctrlRemittanceResponse_DiagnosisTable_Name {
            get {
                return ResourceManager.GetString("ctrlRemittanceResponse_DiagnosisTable_Name", resourceCulture);
            }
        }
        
        public static string ctrlRemittanceResponse_EarlierDiseases {
            get {
                return ResourceManager.GetString("ctrlRemittanceResponse_EarlierDiseases", resourceCulture);
            }
        }
        
        public static string ctrlRemittanceResponse_EndDateMessage {
            get {
                return ResourceManager.GetString("ctrlRemittanceResponse_EndDateMessage", resourceCulture);
            }
        }
        
        public static string ctrlRemittanceResponse_Family {
            get {
                return ResourceManager.GetString("ctrlRemittanceResponse_Family", resourceCulture);
            }
        }
        
        public static string ctrlRemittanceResponse_Findings {
            get {
                return ResourceManager.GetString("ctrlRemittanceResponse_Findings", resourceCulture);
            }
        }
        
        public static string ctrlRemittanceresponse_grdDiagnosis_Code {
            get {
                return ResourceManager.GetString("ctrlRemittanceresponse_grdDiagnosis_Code", resourceCulture);
            }
        }
        
        public static string ctrlRemittanceresponse_grdDiagnosis_Name {
            get {
                return ResourceManager.GetString("ctrlRemittanceresponse_grdDiagnosis_Name", resourceCulture);
            }
        }
        
        public static string ctrlRemittanceResponse_InformationToPatient {
            get {
                return ResourceManager.GetString("ctrlRemittanceResponse_InformationToPatient", resourceCulture);
            }
        }
        
        public static string ctrlRemittanceResponse_Judgment {
            get {
                return ResourceManager.GetString("ctrlRemittanceResponse_Judgment", resourceCulture);
            }
        }
        
        public static string ctrlRemittanceresponse_lblDiagnosis_Findings {
            get {
                return ResourceManager.GetString("ctrlRemittanceresponse_lblDiagnosis_Findings", resourceCulture);
            }
        }
        
        public static string ctrlRemittanceResponse_MainDiagnos {
            get {
                return ResourceManager.GetString("ctrlRemittanceResponse_MainDiagnos", resourceCulture);
            }
        }
        
        public static string ctrlRemittanceResponse_ReasonForRemittance {
            get {
                return ResourceManager.GetString("ctrlRemittanceResponse_ReasonForRemittance", resourceCulture);
            }
        }
        
        public static string ctrlRemittanceResponse_ServType {
            get {
                return ResourceManager.GetString("ctrlRemittanceResponse_ServType", resourceCulture);
            }
        }
        
        public static string ctrlRemittanceResponse_ServTypeItem_Cancel {
            get {
                return ResourceManager.GetString("ctrlRemittanceResponse_ServTypeItem_Cancel", resourceCulture);
            }
        }
        
        public static string ctrlRemittanceResponse_ServTypeItem_Edit {
            get {
                return ResourceManager.GetString("ctrlRemittanceResponse_ServTypeItem_Edit", resourceCulture);
            }
        }
    }
}
