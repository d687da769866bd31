namespace Rallavik.UI.Wpf.Properties {
    public partial class Resources {
        
        public static string rpt_ImplantRegister_lblTHLAddress {
            get {
                return ResourceManager.GetString("rpt_ImplantRegister_lblTHLAddress", resourceCulture);
            }
        }
        
        public static string rpt_ImplantRegister_lblUpperJaw {
            get {
                return ResourceManager.GetString("rpt_ImplantRegister_lblUpperJaw", resourceCulture);
            }
        }
        
        public static string rpt_ImplantRegister_SaveFirst {
            get {
                return ResourceManager.GetString("rpt_ImplantRegister_SaveFirst", resourceCulture);
            }
        }
        
        public static string rpt_ImplantRegister_txtBkgdMethodMktgName1 {
            get {
                return ResourceManager.GetString("rpt_ImplantRegister_txtBkgdMethodMktgName1", resourceCulture);
            }
        }
        
        public static string rpt_ImplantRegister_txtBkgdMethodMktgName2 {
            get {
                return ResourceManager.GetString("rpt_ImplantRegister_txtBkgdMethodMktgName2", resourceCulture);
            }
        }
        
        public static string rpt_ImplantRegister_txtMicrobialMedName {
            get {
                return ResourceManager.GetString("rpt_ImplantRegister_txtMicrobialMedName", resourceCulture);
            }
        }
        
        public static string Schools_BtnCancel {
            get {
                return ResourceManager.GetString("Schools_BtnCancel", resourceCulture);
            }
        }
        
        public static string Schools_BtnOK {
            get {
                return ResourceManager.GetString("Schools_BtnOK", resourceCulture);
            }
        }
        
        public static string Schools_Kommune {
            get {
                return ResourceManager.GetString("Schools_Kommune", resourceCulture);
            }
        }
        
        public static string Schools_Kretsnavn {
            get {
                return ResourceManager.GetString("Schools_Kretsnavn", resourceCulture);
            }
        }
        
        public static string Schools_Kretsnummer {
            get {
                return ResourceManager.GetString("Schools_Kretsnummer", resourceCulture);
            }
        }
        
        public static string Schools_TitleWindow {
            get {
                return ResourceManager.GetString("Schools_TitleWindow", resourceCulture);
            }
        }
        
        public static string strAdverseJournalLine {
            get {
                return ResourceManager.GetString("strAdverseJournalLine", resourceCulture);
            }
        }
        
        public static string strImplantJournalLine {
            get {
                return ResourceManager.GetString("strImplantJournalLine", resourceCulture);
            }
        }
        
        public static string UserPKILoginListView_BtnClose {
            get {
                return ResourceManager.GetString("UserPKILoginListView_BtnClose", resourceCulture);
            }
        }
        
        public static string UserPKILoginListView_BtnGetData {
            get {
                return ResourceManager.GetString("UserPKILoginListView_BtnGetData", resourceCulture);
            }
        }
        
        public static string UserPKILoginListView_ForceUpdateCard {
            get {
                return ResourceManager.GetString("UserPKILoginListView_ForceUpdateCard", resourceCulture);
            }
        }
        
        public static string UserPKILoginListView_HasPKIData {
            get {
                return ResourceManager.GetString("UserPKILoginListView_HasPKIData", resourceCulture);
            }
        }
        
        public static string UserPKILoginListView_Login {
            get {
                return ResourceManager.GetString("UserPKILoginListView_Login", resourceCulture);
            }
        }
        
        public static string UserPKILoginListView_LoginName {
            get {
                return ResourceManager.GetString("UserPKILoginListView_LoginName", resourceCulture);
            }
        }
        
        public static string UserPKILoginListView_Name {
            get {
                return ResourceManager.GetString("UserPKILoginListView_Name", resourceCulture);
            }
        }
        
        public static string UserPKILoginListView_PKIlogin {
            get {
                return ResourceManager.GetString("UserPKILoginListView_PKIlogin", resourceCulture);
            }
        }
        
        public static string UserPKILoginListView_tab {
            get {
                return ResourceManager.GetString("UserPKILoginListView_tab", resourceCulture);
            }
        }
        
        public static string UserPKILoginListView_TitleWindow {
            get {
                return ResourceManager.GetString("UserPKILoginListView_TitleWindow", resourceCulture);
            }
        }
        
        public static string ViewBusinessDimensions_Active {
            get {
                return ResourceManager.GetString("ViewBusinessDimensions_Active", resourceCulture);
            }
        }
        
        public static string ViewBusinessDimensions_ConnectionInOpus {
            get {
                return ResourceManager.GetString("ViewBusinessDimensions_ConnectionInOpus", resourceCulture);
            }
        }
        
        public static string ViewBusinessDimensions_Dimension {
            get {
                return ResourceManager.GetString("ViewBusinessDimensions_Dimension", resourceCulture);
            }
        }
        
        public static string ViewBusinessDimensions_DuplicateConnectionType {
            get {
                return ResourceManager.GetString("ViewBusinessDimensions_DuplicateConnectionType", resourceCulture);
            }
        }
        
        public static string ViewBusinessDimensions_MissingAccountingSystemName {
            get {
                return ResourceManager.GetString("ViewBusinessDimensions_MissingAccountingSystemName", resourceCulture);
            }
        }
        
        public static string ViewBusinessDimensions_NameInAccountingSystem {
            get {
                return ResourceManager.GetString("ViewBusinessDimensions_NameInAccountingSystem", resourceCulture);
            }
        }
        
        public static string ViewBusinessDimensions_Title {
            get {
                return ResourceManager.GetString("ViewBusinessDimensions_Title", resourceCulture);
            }
        }
        
        public static string ViewConnectToSv3_AnalyzingUnitName {
            get {
                return ResourceManager.GetString("ViewConnectToSv3_AnalyzingUnitName", resourceCulture);
            }
        }
        
        public static string ViewConnectToSv3_Cancel {
            get {
                return ResourceManager.GetString("ViewConnectToSv3_Cancel", resourceCulture);
            }
        }
        
        public static string ViewConnectToSv3_Connect {
            get {
                return ResourceManager.GetString("ViewConnectToSv3_Connect", resourceCulture);
            }
        }
        
        public static string ViewConnectToSv3_Date {
            get {
                return ResourceManager.GetString("ViewConnectToSv3_Date", resourceCulture);
            }
        }
        
        public static string ViewConnectToSv3_EmployeeNameAndId {
            get {
                return ResourceManager.GetString("ViewConnectToSv3_EmployeeNameAndId", resourceCulture);
            }
        }
        
        public static string ViewConnectToSv3_ExaminationDate {
            get {
                return ResourceManager.GetString("ViewConnectToSv3_ExaminationDate", resourceCulture);
            }
        }
        
        public static string ViewConnectToSv3_ExaminationLocation {
            get {
                return ResourceManager.GetString("ViewConnectToSv3_ExaminationLocation", resourceCulture);
            }
        }
        
        public static string ViewConnectToSv3_ExaminationProvider {
            get {
                return ResourceManager.GetString("ViewConnectToSv3_ExaminationProvider", resourceCulture);
            }
        }
        
        public static string ViewConnectToSv3_FoundTreatments {
            get {
                return ResourceManager.GetString("ViewConnectToSv3_FoundTreatments", resourceCulture);
            }
        }
        
        public static string ViewConnectToSv3_IsPublicProvider {
            get {
                return ResourceManager.GetString("ViewConnectToSv3_IsPublicProvider", resourceCulture);
            }
        }
        
        public static string ViewConnectToSv3_IsUnitWithSfNumber {
            get {
                return ResourceManager.GetString("ViewConnectToSv3_IsUnitWithSfNumber", resourceCulture);
            }
        }
        
        public static string ViewConnectToSv3_KelaCode {
            get {
                return ResourceManager.GetString("ViewConnectToSv3_KelaCode", resourceCulture);
            }
        }
        
        public static string ViewConnectToSv3_KelaTreatmentName {
            get {
                return ResourceManager.GetString("ViewConnectToSv3_KelaTreatmentName", resourceCulture);
            }
        }
        
        public static string ViewConnectToSv3_NoTreatmentsFound {
            get {
                return ResourceManager.GetString("ViewConnectToSv3_NoTreatmentsFound", resourceCulture);
            }
        }
        
        public static string ViewConnectToSv3_PatientIdentity {
            get {
                return ResourceManager.GetString("ViewConnectToSv3_PatientIdentity", resourceCulture);
            }
        }
        
        public static string ViewConnectToSv3_PatientName {
            get {
                return ResourceManager.GetString("ViewConnectToSv3_PatientName", resourceCulture);
            }
        }
        
        public static string ViewConnectToSv3_ProviderTypeNotSelected {
            get {
                return ResourceManager.GetString("ViewConnectToSv3_ProviderTypeNotSelected", resourceCulture);
            }
        }
        
        public static string ViewConnectToSv3_Show {
            get {
                return ResourceManager.GetString("ViewConnectToSv3_Show", resourceCulture);
            }
        }
        
        public static string ViewConnectToSv3_Title {
            get {
                return ResourceManager.GetString("ViewConnectToSv3_Title", resourceCulture);
            }
        }
        
        public static string ViewConnectToSv3_UnitSfNumberMissing {
            get {
                return ResourceManager.GetString("ViewConnectToSv3_UnitSfNumberMissing", resourceCulture);
            }
        }
        
        public static string ViewConnectToSv3_VisitDate {
            get {
                return ResourceManager.GetString("ViewConnectToSv3_VisitDate", resourceCulture);
            }
        }
        
        public static string ViewSmsStatus_Message {
            get {
                return ResourceManager.GetString("ViewSmsStatus_Message", resourceCulture);
            }
        }
        
        public static string ViewSmsStatus_MobileNumber {
            get {
                return ResourceManager.GetString("ViewSmsStatus_MobileNumber", resourceCulture);
            }
        }
        
        public static string ViewSmsStatus_Ok {
            get {
                return ResourceManager.GetString("ViewSmsStatus_Ok", resourceCulture);
            }
        }
        
        public static string ViewSmsStatus_Sent {
            get {
                return ResourceManager.GetString("ViewSmsStatus_Sent", resourceCulture);
            }
        }
        
        public static string ViewSmsStatus_Status {
            get {
                return ResourceManager.GetString("ViewSmsStatus_Status", resourceCulture);
            }
        }
        
        public static string ViewSmsStatus_Title {
            get {
                return ResourceManager.GetString("ViewSmsStatus_Title", resourceCulture);
            }
        }
        
        public static string VisitDateMustBeSpecified {
            get {
                return ResourceManager.GetString("VisitDateMustBeSpecified", resourceCulture);
            }
        }
    }
}
