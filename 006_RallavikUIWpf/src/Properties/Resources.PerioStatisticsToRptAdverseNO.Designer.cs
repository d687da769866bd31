namespace Rallavik.UI.Wpf.Properties {
    public partial class Resources {
        
        public static string PerioStatistics_PocketsOnImplantsOver5Print {
            get {
                return ResourceManager.GetString("PerioStatistics_PocketsOnImplantsOver5Print", resourceCulture);
            }
        }
        
        public static string PerioStatistics_PocketsOver5 {
            get {
                return ResourceManager.GetString("PerioStatistics_PocketsOver5", resourceCulture);
            }
        }
        
        public static string PerioStatistics_School {
            get {
                return ResourceManager.GetString("PerioStatistics_School", resourceCulture);
            }
        }
        
        public static string PerioStatistics_Teeths45 {
            get {
                return ResourceManager.GetString("PerioStatistics_Teeths45", resourceCulture);
            }
        }
        
        public static string PerioStatistics_Teeths45Print {
            get {
                return ResourceManager.GetString("PerioStatistics_Teeths45Print", resourceCulture);
            }
        }
        
        public static string PerioStatistics_TeethsLess4 {
            get {
                return ResourceManager.GetString("PerioStatistics_TeethsLess4", resourceCulture);
            }
        }
        
        public static string PerioStatistics_TeethsLess4Print {
            get {
                return ResourceManager.GetString("PerioStatistics_TeethsLess4Print", resourceCulture);
            }
        }
        
        public static string PerioStatistics_TeethsOver5 {
            get {
                return ResourceManager.GetString("PerioStatistics_TeethsOver5", resourceCulture);
            }
        }
        
        public static string PerioStatistics_TeethsOver5Print {
            get {
                return ResourceManager.GetString("PerioStatistics_TeethsOver5Print", resourceCulture);
            }
        }
        
        public static string PerioStatistics_Title {
            get {
                return ResourceManager.GetString("PerioStatistics_Title", resourceCulture);
            }
        }
        
        public static string PerioStatistics_Total {
            get {
                return ResourceManager.GetString("PerioStatistics_Total", resourceCulture);
            }
        }
        
        public static string PerioStatisticsRow_PerioTypeString {
            get {
                return ResourceManager.GetString("PerioStatisticsRow_PerioTypeString", resourceCulture);
            }
        }
        
        public static string Permission_All {
            get {
                return ResourceManager.GetString("Permission_All", resourceCulture);
            }
        }
        
        public static string Permission_Create {
            get {
                return ResourceManager.GetString("Permission_Create", resourceCulture);
            }
        }
        
        public static string Permission_Delete {
            get {
                return ResourceManager.GetString("Permission_Delete", resourceCulture);
            }
        }
        
        public static string Permission_District {
            get {
                return ResourceManager.GetString("Permission_District", resourceCulture);
            }
        }
        
        public static string Permission_FullControl {
            get {
                return ResourceManager.GetString("Permission_FullControl", resourceCulture);
            }
        }
        
        public static string Permission_Modify {
            get {
                return ResourceManager.GetString("Permission_Modify", resourceCulture);
            }
        }
        
        public static string Permission_Own {
            get {
                return ResourceManager.GetString("Permission_Own", resourceCulture);
            }
        }
        
        public static string Permission_Read {
            get {
                return ResourceManager.GetString("Permission_Read", resourceCulture);
            }
        }
        
        public static string Permission_View {
            get {
                return ResourceManager.GetString("Permission_View", resourceCulture);
            }
        }
        
        public static string Permission_Yes {
            get {
                return ResourceManager.GetString("Permission_Yes", resourceCulture);
            }
        }
        
        public static string PermissionGrid_CategoryName {
            get {
                return ResourceManager.GetString("PermissionGrid_CategoryName", resourceCulture);
            }
        }
        
        public static string PermissionGrid_OpenFile {
            get {
                return ResourceManager.GetString("PermissionGrid_OpenFile", resourceCulture);
            }
        }
        
        public static string PermissionGrid_Permission {
            get {
                return ResourceManager.GetString("PermissionGrid_Permission", resourceCulture);
            }
        }
        
        public static string PermissionGrid_PermissionName {
            get {
                return ResourceManager.GetString("PermissionGrid_PermissionName", resourceCulture);
            }
        }
        
        public static string PermissionGridView_TitleWindow {
            get {
                return ResourceManager.GetString("PermissionGridView_TitleWindow", resourceCulture);
            }
        }
        
        public static System.Drawing.Bitmap Print {
            get {
                object obj = ResourceManager.GetObject("Print", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        public static System.Drawing.Bitmap printer3_24 {
            get {
                object obj = ResourceManager.GetObject("printer3_24", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        public static string ReceivedRemittancePatientMismatch {
            get {
                return ResourceManager.GetString("ReceivedRemittancePatientMismatch", resourceCulture);
            }
        }
        
        public static string Remittance_JournalText_Started {
            get {
                return ResourceManager.GetString("Remittance_JournalText_Started", resourceCulture);
            }
        }
        
        public static string RemittanceResponce_JournalText_Started {
            get {
                return ResourceManager.GetString("RemittanceResponce_JournalText_Started", resourceCulture);
            }
        }
        
        public static string RemittanceResponseSentTextStart {
            get {
                return ResourceManager.GetString("RemittanceResponseSentTextStart", resourceCulture);
            }
        }
        
        public static string RemittanceResponseValidationHeader {
            get {
                return ResourceManager.GetString("RemittanceResponseValidationHeader", resourceCulture);
            }
        }
        
        public static string RemittanceResponseValidationResponseRequired {
            get {
                return ResourceManager.GetString("RemittanceResponseValidationResponseRequired", resourceCulture);
            }
        }
        
        public static string RemittanceServiceType_ADDITIONAL {
            get {
                return ResourceManager.GetString("RemittanceServiceType_ADDITIONAL", resourceCulture);
            }
        }
        
        public static string RemittanceServiceType_CANCELLATION {
            get {
                return ResourceManager.GetString("RemittanceServiceType_CANCELLATION", resourceCulture);
            }
        }
        
        public static string RemittanceServiceType_MODIFICATION {
            get {
                return ResourceManager.GetString("RemittanceServiceType_MODIFICATION", resourceCulture);
            }
        }
        
        public static string RemittanceServiceType_NEW {
            get {
                return ResourceManager.GetString("RemittanceServiceType_NEW", resourceCulture);
            }
        }
        
        public static string RemittanceStatusEnum_CANCELLATION {
            get {
                return ResourceManager.GetString("RemittanceStatusEnum_CANCELLATION", resourceCulture);
            }
        }
        
        public static string ResText_Blocked {
            get {
                return ResourceManager.GetString("ResText_Blocked", resourceCulture);
            }
        }
        
        public static string ResText_Cancel {
            get {
                return ResourceManager.GetString("ResText_Cancel", resourceCulture);
            }
        }
        
        public static string ResText_Close {
            get {
                return ResourceManager.GetString("ResText_Close", resourceCulture);
            }
        }
        
        public static string Restext_Delete {
            get {
                return ResourceManager.GetString("Restext_Delete", resourceCulture);
            }
        }
        
        public static string ResText_New {
            get {
                return ResourceManager.GetString("ResText_New", resourceCulture);
            }
        }
        
        public static string ResText_Print {
            get {
                return ResourceManager.GetString("ResText_Print", resourceCulture);
            }
        }
        
        public static string ResText_Save {
            get {
                return ResourceManager.GetString("ResText_Save", resourceCulture);
            }
        }
        
        public static string ResText_Select {
            get {
                return ResourceManager.GetString("ResText_Select", resourceCulture);
            }
        }
        
        public static string rmlRemittance_MessageAddRecievers {
            get {
                return ResourceManager.GetString("rmlRemittance_MessageAddRecievers", resourceCulture);
            }
        }
        
        public static string rpt_AdverseNO_chkAdditionalFormsSent {
            get {
                return ResourceManager.GetString("rpt_AdverseNO_chkAdditionalFormsSent", resourceCulture);
            }
        }
        
        public static string rpt_AdverseNO_chkAppearanceAfterTreatmentDay {
            get {
                return ResourceManager.GetString("rpt_AdverseNO_chkAppearanceAfterTreatmentDay", resourceCulture);
            }
        }
        
        public static string rpt_AdverseNO_chkAppearanceAfterTreatmentImmediately {
            get {
                return ResourceManager.GetString("rpt_AdverseNO_chkAppearanceAfterTreatmentImmediately", resourceCulture);
            }
        }
        
        public static string rpt_AdverseNO_chkAppearanceAfterTreatmentMonth {
            get {
                return ResourceManager.GetString("rpt_AdverseNO_chkAppearanceAfterTreatmentMonth", resourceCulture);
            }
        }
        
        public static string rpt_AdverseNO_chkAppearanceAfterTreatmentUnknown {
            get {
                return ResourceManager.GetString("rpt_AdverseNO_chkAppearanceAfterTreatmentUnknown", resourceCulture);
            }
        }
        
        public static string rpt_AdverseNO_chkAppearanceAfterTreatmentWeek {
            get {
                return ResourceManager.GetString("rpt_AdverseNO_chkAppearanceAfterTreatmentWeek", resourceCulture);
            }
        }
        
        public static string rpt_AdverseNO_chkAppearanceAfterTreatmentYear {
            get {
                return ResourceManager.GetString("rpt_AdverseNO_chkAppearanceAfterTreatmentYear", resourceCulture);
            }
        }
        
        public static string rpt_AdverseNO_chkClinicTypeDentist {
            get {
                return ResourceManager.GetString("rpt_AdverseNO_chkClinicTypeDentist", resourceCulture);
            }
        }
        
        public static string rpt_AdverseNO_chkClinicTypeHygienist {
            get {
                return ResourceManager.GetString("rpt_AdverseNO_chkClinicTypeHygienist", resourceCulture);
            }
        }
        
        public static string rpt_AdverseNO_chkClinicTypePrivate {
            get {
                return ResourceManager.GetString("rpt_AdverseNO_chkClinicTypePrivate", resourceCulture);
            }
        }
        
        public static string rpt_AdverseNO_chkClinicTypePublic {
            get {
                return ResourceManager.GetString("rpt_AdverseNO_chkClinicTypePublic", resourceCulture);
            }
        }
        
        public static string rpt_AdverseNO_chkFindingsIntraoralAmalgamTattoo {
            get {
                return ResourceManager.GetString("rpt_AdverseNO_chkFindingsIntraoralAmalgamTattoo", resourceCulture);
            }
        }
        
        public static string rpt_AdverseNO_chkFindingsIntraoralAtropy {
            get {
                return ResourceManager.GetString("rpt_AdverseNO_chkFindingsIntraoralAtropy", resourceCulture);
            }
        }
        
        public static string rpt_AdverseNO_chkFindingsIntraoralImpressions {
            get {
                return ResourceManager.GetString("rpt_AdverseNO_chkFindingsIntraoralImpressions", resourceCulture);
            }
        }
        
        public static string rpt_AdverseNO_chkFindingsIntraoralLineaAlba {
            get {
                return ResourceManager.GetString("rpt_AdverseNO_chkFindingsIntraoralLineaAlba", resourceCulture);
            }
        }
        
        public static string rpt_AdverseNO_chkFindingsIntraoralOther {
            get {
                return ResourceManager.GetString("rpt_AdverseNO_chkFindingsIntraoralOther", resourceCulture);
            }
        }
        
        public static string rpt_AdverseNO_chkFindingsIntraoralRedness {
            get {
                return ResourceManager.GetString("rpt_AdverseNO_chkFindingsIntraoralRedness", resourceCulture);
            }
        }
        
        public static string rpt_AdverseNO_chkFindingsIntraoralSwellingEdema {
            get {
                return ResourceManager.GetString("rpt_AdverseNO_chkFindingsIntraoralSwellingEdema", resourceCulture);
            }
        }
        
        public static string rpt_AdverseNO_chkFindingsIntraoralWhiteLesions {
            get {
                return ResourceManager.GetString("rpt_AdverseNO_chkFindingsIntraoralWhiteLesions", resourceCulture);
            }
        }
        
        public static string rpt_AdverseNO_chkFindingsIntraoralWoundBlister {
            get {
                return ResourceManager.GetString("rpt_AdverseNO_chkFindingsIntraoralWoundBlister", resourceCulture);
            }
        }
        
        public static string rpt_AdverseNO_chkFindingsLipsFaceJawErythemaRedness {
            get {
                return ResourceManager.GetString("rpt_AdverseNO_chkFindingsLipsFaceJawErythemaRedness", resourceCulture);
            }
        }
        
        public static string rpt_AdverseNO_chkFindingsLipsFaceJawOther {
            get {
                return ResourceManager.GetString("rpt_AdverseNO_chkFindingsLipsFaceJawOther", resourceCulture);
            }
        }
        
        public static string rpt_AdverseNO_chkFindingsLipsFaceJawPalpableLymphNodes {
            get {
                return ResourceManager.GetString("rpt_AdverseNO_chkFindingsLipsFaceJawPalpableLymphNodes", resourceCulture);
            }
        }
        
        public static string rpt_AdverseNO_chkFindingsLipsFaceJawRashEczema {
            get {
                return ResourceManager.GetString("rpt_AdverseNO_chkFindingsLipsFaceJawRashEczema", resourceCulture);
            }
        }
        
        public static string rpt_AdverseNO_chkFindingsLipsFaceJawReducedSensibility {
            get {
                return ResourceManager.GetString("rpt_AdverseNO_chkFindingsLipsFaceJawReducedSensibility", resourceCulture);
            }
        }
        
        public static string rpt_AdverseNO_chkFindingsLipsFaceJawSwellingEdema {
            get {
                return ResourceManager.GetString("rpt_AdverseNO_chkFindingsLipsFaceJawSwellingEdema", resourceCulture);
            }
        }
        
        public static string rpt_AdverseNO_chkFindingsLipsFaceJawTMSDysfunction {
            get {
                return ResourceManager.GetString("rpt_AdverseNO_chkFindingsLipsFaceJawTMSDysfunction", resourceCulture);
            }
        }
        
        public static string rpt_AdverseNO_chkFindingsLipsFaceJawWoundBlister {
            get {
                return ResourceManager.GetString("rpt_AdverseNO_chkFindingsLipsFaceJawWoundBlister", resourceCulture);
            }
        }
        
        public static string rpt_AdverseNO_chkFindingsNone {
            get {
                return ResourceManager.GetString("rpt_AdverseNO_chkFindingsNone", resourceCulture);
            }
        }
        
        public static string rpt_AdverseNO_chkFindingsOtherErythemaRedness {
            get {
                return ResourceManager.GetString("rpt_AdverseNO_chkFindingsOtherErythemaRedness", resourceCulture);
            }
        }
        
        public static string rpt_AdverseNO_chkFindingsOtherOther {
            get {
                return ResourceManager.GetString("rpt_AdverseNO_chkFindingsOtherOther", resourceCulture);
            }
        }
        
        public static string rpt_AdverseNO_chkFindingsOtherRashEczema {
            get {
                return ResourceManager.GetString("rpt_AdverseNO_chkFindingsOtherRashEczema", resourceCulture);
            }
        }
        
        public static string rpt_AdverseNO_chkFindingsOtherSwellingEdema {
            get {
                return ResourceManager.GetString("rpt_AdverseNO_chkFindingsOtherSwellingEdema", resourceCulture);
            }
        }
        
        public static string rpt_AdverseNO_chkFindingsOtherUrticaria {
            get {
                return ResourceManager.GetString("rpt_AdverseNO_chkFindingsOtherUrticaria", resourceCulture);
            }
        }
        
        public static string rpt_AdverseNO_chkFindingsOtherWoundBlister {
            get {
                return ResourceManager.GetString("rpt_AdverseNO_chkFindingsOtherWoundBlister", resourceCulture);
            }
        }
        
        public static string rpt_AdverseNO_chkGenderMan {
            get {
                return ResourceManager.GetString("rpt_AdverseNO_chkGenderMan", resourceCulture);
            }
        }
        
        public static string rpt_AdverseNO_chkGenderWoman {
            get {
                return ResourceManager.GetString("rpt_AdverseNO_chkGenderWoman", resourceCulture);
            }
        }
        
        public static string rpt_AdverseNO_chkMaterialSecurityDentistHygienistDoctorNotSure {
            get {
                return ResourceManager.GetString("rpt_AdverseNO_chkMaterialSecurityDentistHygienistDoctorNotSure", resourceCulture);
            }
        }
        
        public static string rpt_AdverseNO_chkMaterialSecurityDentistHygienistDoctorPossible {
            get {
                return ResourceManager.GetString("rpt_AdverseNO_chkMaterialSecurityDentistHygienistDoctorPossible", resourceCulture);
            }
        }
        
        public static string rpt_AdverseNO_chkMaterialSecurityDentistHygienistDoctorSafe {
            get {
                return ResourceManager.GetString("rpt_AdverseNO_chkMaterialSecurityDentistHygienistDoctorSafe", resourceCulture);
            }
        }
        
        public static string rpt_AdverseNO_chkMaterialSecurityPatientNotSure {
            get {
                return ResourceManager.GetString("rpt_AdverseNO_chkMaterialSecurityPatientNotSure", resourceCulture);
            }
        }
        
        public static string rpt_AdverseNO_chkMaterialSecurityPatientPossible {
            get {
                return ResourceManager.GetString("rpt_AdverseNO_chkMaterialSecurityPatientPossible", resourceCulture);
            }
        }
        
        public static string rpt_AdverseNO_chkMaterialSecurityPatientSafe {
            get {
                return ResourceManager.GetString("rpt_AdverseNO_chkMaterialSecurityPatientSafe", resourceCulture);
            }
        }
        
        public static string rpt_AdverseNO_chkPatientAlertedNo {
            get {
                return ResourceManager.GetString("rpt_AdverseNO_chkPatientAlertedNo", resourceCulture);
            }
        }
        
        public static string rpt_AdverseNO_chkPatientAlertedYes {
            get {
                return ResourceManager.GetString("rpt_AdverseNO_chkPatientAlertedYes", resourceCulture);
            }
        }
        
        public static string rpt_AdverseNO_chkProfessionalResponse {
            get {
                return ResourceManager.GetString("rpt_AdverseNO_chkProfessionalResponse", resourceCulture);
            }
        }
        
        public static string rpt_AdverseNO_chkReactionMaterialAmalgam {
            get {
                return ResourceManager.GetString("rpt_AdverseNO_chkReactionMaterialAmalgam", resourceCulture);
            }
        }
        
        public static string rpt_AdverseNO_chkReactionMaterialCementing {
            get {
                return ResourceManager.GetString("rpt_AdverseNO_chkReactionMaterialCementing", resourceCulture);
            }
        }
        
        public static string rpt_AdverseNO_chkReactionMaterialCementingPlastic {
            get {
                return ResourceManager.GetString("rpt_AdverseNO_chkReactionMaterialCementingPlastic", resourceCulture);
            }
        }
        
        public static string rpt_AdverseNO_chkReactionMaterialCementingWater {
            get {
                return ResourceManager.GetString("rpt_AdverseNO_chkReactionMaterialCementingWater", resourceCulture);
            }
        }
        
        public static string rpt_AdverseNO_chkReactionMaterialCompomer {
            get {
                return ResourceManager.GetString("rpt_AdverseNO_chkReactionMaterialCompomer", resourceCulture);
            }
        }
        
        public static string rpt_AdverseNO_chkReactionMaterialComposite {
            get {
                return ResourceManager.GetString("rpt_AdverseNO_chkReactionMaterialComposite", resourceCulture);
            }
        }
        
        public static string rpt_AdverseNO_chkReactionMaterialConsumable {
            get {
                return ResourceManager.GetString("rpt_AdverseNO_chkReactionMaterialConsumable", resourceCulture);
            }
        }
        
        public static string rpt_AdverseNO_chkReactionMaterialCrownBridgeOnlays {
            get {
                return ResourceManager.GetString("rpt_AdverseNO_chkReactionMaterialCrownBridgeOnlays", resourceCulture);
            }
        }
        
        public static string rpt_AdverseNO_chkReactionMaterialCrownBridgeOnlaysCeramic {
            get {
                return ResourceManager.GetString("rpt_AdverseNO_chkReactionMaterialCrownBridgeOnlaysCeramic", resourceCulture);
            }
        }
        
        public static string rpt_AdverseNO_chkReactionMaterialCrownBridgeOnlaysMetal {
            get {
                return ResourceManager.GetString("rpt_AdverseNO_chkReactionMaterialCrownBridgeOnlaysMetal", resourceCulture);
            }
        }
        
        public static string rpt_AdverseNO_chkReactionMaterialCrownBridgeOnlaysPlastic {
            get {
                return ResourceManager.GetString("rpt_AdverseNO_chkReactionMaterialCrownBridgeOnlaysPlastic", resourceCulture);
            }
        }
        
        public static string rpt_AdverseNO_chkReactionMaterialEndodontic {
            get {
                return ResourceManager.GetString("rpt_AdverseNO_chkReactionMaterialEndodontic", resourceCulture);
            }
        }
        
        public static string rpt_AdverseNO_chkReactionMaterialExtraoralOrthodontics {
            get {
                return ResourceManager.GetString("rpt_AdverseNO_chkReactionMaterialExtraoralOrthodontics", resourceCulture);
            }
        }
        
        public static string rpt_AdverseNO_chkReactionMaterialExtraoralOrthodonticsMetal {
            get {
                return ResourceManager.GetString("rpt_AdverseNO_chkReactionMaterialExtraoralOrthodonticsMetal", resourceCulture);
            }
        }
        
        public static string rpt_AdverseNO_chkReactionMaterialExtraoralOrthodonticsPlastic {
            get {
                return ResourceManager.GetString("rpt_AdverseNO_chkReactionMaterialExtraoralOrthodonticsPlastic", resourceCulture);
            }
        }
        
        public static string rpt_AdverseNO_chkReactionMaterialGlassIonomer {
            get {
                return ResourceManager.GetString("rpt_AdverseNO_chkReactionMaterialGlassIonomer", resourceCulture);
            }
        }
        
        public static string rpt_AdverseNO_chkReactionMaterialGlassIonomerChemical {
            get {
                return ResourceManager.GetString("rpt_AdverseNO_chkReactionMaterialGlassIonomerChemical", resourceCulture);
            }
        }
        
        public static string rpt_AdverseNO_chkReactionMaterialGlassIonomerLight {
            get {
                return ResourceManager.GetString("rpt_AdverseNO_chkReactionMaterialGlassIonomerLight", resourceCulture);
            }
        }
        
        public static string rpt_AdverseNO_chkReactionMaterialImplants {
            get {
                return ResourceManager.GetString("rpt_AdverseNO_chkReactionMaterialImplants", resourceCulture);
            }
        }
        
        public static string rpt_AdverseNO_chkReactionMaterialImpression {
            get {
                return ResourceManager.GetString("rpt_AdverseNO_chkReactionMaterialImpression", resourceCulture);
            }
        }
        
        public static string rpt_AdverseNO_chkReactionMaterialImpressionElastomer {
            get {
                return ResourceManager.GetString("rpt_AdverseNO_chkReactionMaterialImpressionElastomer", resourceCulture);
            }
        }
        
        public static string rpt_AdverseNO_chkReactionMaterialImpressionHydrocolloid {
            get {
                return ResourceManager.GetString("rpt_AdverseNO_chkReactionMaterialImpressionHydrocolloid", resourceCulture);
            }
        }
        
        public static string rpt_AdverseNO_chkReactionMaterialIntraoralOrthodontics {
            get {
                return ResourceManager.GetString("rpt_AdverseNO_chkReactionMaterialIntraoralOrthodontics", resourceCulture);
            }
        }
        
        public static string rpt_AdverseNO_chkReactionMaterialIntraoralOrthodonticsMetal {
            get {
                return ResourceManager.GetString("rpt_AdverseNO_chkReactionMaterialIntraoralOrthodonticsMetal", resourceCulture);
            }
        }
        
        public static string rpt_AdverseNO_chkReactionMaterialIntraoralOrthodonticsPlastic {
            get {
                return ResourceManager.GetString("rpt_AdverseNO_chkReactionMaterialIntraoralOrthodonticsPlastic", resourceCulture);
            }
        }
        
        public static string rpt_AdverseNO_chkReactionMaterialIsolationLining {
            get {
                return ResourceManager.GetString("rpt_AdverseNO_chkReactionMaterialIsolationLining", resourceCulture);
            }
        }
        
        public static string rpt_AdverseNO_chkReactionMaterialMetalCeramic {
            get {
                return ResourceManager.GetString("rpt_AdverseNO_chkReactionMaterialMetalCeramic", resourceCulture);
            }
        }
        
        public static string rpt_AdverseNO_chkReactionMaterialMetalCeramicCeramic {
            get {
                return ResourceManager.GetString("rpt_AdverseNO_chkReactionMaterialMetalCeramicCeramic", resourceCulture);
            }
        }
        
        public static string rpt_AdverseNO_chkReactionMaterialMetalCeramicMetal {
            get {
                return ResourceManager.GetString("rpt_AdverseNO_chkReactionMaterialMetalCeramicMetal", resourceCulture);
            }
        }
        
        public static string rpt_AdverseNO_chkReactionMaterialOther {
            get {
                return ResourceManager.GetString("rpt_AdverseNO_chkReactionMaterialOther", resourceCulture);
            }
        }
        
        public static string rpt_AdverseNO_chkReactionMaterialOtherTemporary {
            get {
                return ResourceManager.GetString("rpt_AdverseNO_chkReactionMaterialOtherTemporary", resourceCulture);
            }
        }
        
        public static string rpt_AdverseNO_chkReactionMaterialPrimerBinding {
            get {
                return ResourceManager.GetString("rpt_AdverseNO_chkReactionMaterialPrimerBinding", resourceCulture);
            }
        }
        
        public static string rpt_AdverseNO_chkReactionMaterialProtectiveFilms {
            get {
                return ResourceManager.GetString("rpt_AdverseNO_chkReactionMaterialProtectiveFilms", resourceCulture);
            }
        }
        
        public static string rpt_AdverseNO_chkReactionMaterialPulpCapping {
            get {
                return ResourceManager.GetString("rpt_AdverseNO_chkReactionMaterialPulpCapping", resourceCulture);
            }
        }
        
        public static string rpt_AdverseNO_chkReactionMaterialRemovableProsthesis {
            get {
                return ResourceManager.GetString("rpt_AdverseNO_chkReactionMaterialRemovableProsthesis", resourceCulture);
            }
        }
        
        public static string rpt_AdverseNO_chkReactionMaterialRemovableProsthesisMetal {
            get {
                return ResourceManager.GetString("rpt_AdverseNO_chkReactionMaterialRemovableProsthesisMetal", resourceCulture);
            }
        }
        
        public static string rpt_AdverseNO_chkReactionMaterialRemovableProsthesisPlastic {
            get {
                return ResourceManager.GetString("rpt_AdverseNO_chkReactionMaterialRemovableProsthesisPlastic", resourceCulture);
            }
        }
        
        public static string rpt_AdverseNO_chkReactionMaterialSealant {
            get {
                return ResourceManager.GetString("rpt_AdverseNO_chkReactionMaterialSealant", resourceCulture);
            }
        }
        
        public static string rpt_AdverseNO_chkReactionMaterialStomatognatic {
            get {
                return ResourceManager.GetString("rpt_AdverseNO_chkReactionMaterialStomatognatic", resourceCulture);
            }
        }
        
        public static string rpt_AdverseNO_chkReactionMaterialTemporaryFixedProsthesis {
            get {
                return ResourceManager.GetString("rpt_AdverseNO_chkReactionMaterialTemporaryFixedProsthesis", resourceCulture);
            }
        }
        
        public static string rpt_AdverseNO_chkReactionMaterialTemporaryRemovableProsthesis {
            get {
                return ResourceManager.GetString("rpt_AdverseNO_chkReactionMaterialTemporaryRemovableProsthesis", resourceCulture);
            }
        }
        
        public static string rpt_AdverseNO_chkReactionTreatmentEndodontic {
            get {
                return ResourceManager.GetString("rpt_AdverseNO_chkReactionTreatmentEndodontic", resourceCulture);
            }
        }
        
        public static string rpt_AdverseNO_chkReactionTreatmentFillings {
            get {
                return ResourceManager.GetString("rpt_AdverseNO_chkReactionTreatmentFillings", resourceCulture);
            }
        }
        
        public static string rpt_AdverseNO_chkReactionTreatmentFixedProsthetic {
            get {
                return ResourceManager.GetString("rpt_AdverseNO_chkReactionTreatmentFixedProsthetic", resourceCulture);
            }
        }
        
        public static string rpt_AdverseNO_chkReactionTreatmentOnlaysFacade {
            get {
                return ResourceManager.GetString("rpt_AdverseNO_chkReactionTreatmentOnlaysFacade", resourceCulture);
            }
        }
        
        public static string rpt_AdverseNO_chkReactionTreatmentOralSurgery {
            get {
                return ResourceManager.GetString("rpt_AdverseNO_chkReactionTreatmentOralSurgery", resourceCulture);
            }
        }
        
        public static string rpt_AdverseNO_chkReactionTreatmentOrthodontics {
            get {
                return ResourceManager.GetString("rpt_AdverseNO_chkReactionTreatmentOrthodontics", resourceCulture);
            }
        }
        
        public static string rpt_AdverseNO_chkReactionTreatmentOther {
            get {
                return ResourceManager.GetString("rpt_AdverseNO_chkReactionTreatmentOther", resourceCulture);
            }
        }
        
        public static string rpt_AdverseNO_chkReactionTreatmentPeriodontal {
            get {
                return ResourceManager.GetString("rpt_AdverseNO_chkReactionTreatmentPeriodontal", resourceCulture);
            }
        }
        
        public static string rpt_AdverseNO_chkReactionTreatmentPreventive {
            get {
                return ResourceManager.GetString("rpt_AdverseNO_chkReactionTreatmentPreventive", resourceCulture);
            }
        }
        
        public static string rpt_AdverseNO_chkReactionTreatmentRemovableProsthetic {
            get {
                return ResourceManager.GetString("rpt_AdverseNO_chkReactionTreatmentRemovableProsthetic", resourceCulture);
            }
        }
        
        public static string rpt_AdverseNO_chkReactionTreatmentStomatognatic {
            get {
                return ResourceManager.GetString("rpt_AdverseNO_chkReactionTreatmentStomatognatic", resourceCulture);
            }
        }
        
        public static string rpt_AdverseNO_chkReactionTreatmentTemporary {
            get {
                return ResourceManager.GetString("rpt_AdverseNO_chkReactionTreatmentTemporary", resourceCulture);
            }
        }
        
        public static string rpt_AdverseNO_chkReferralsAdverseGroup {
            get {
                return ResourceManager.GetString("rpt_AdverseNO_chkReferralsAdverseGroup", resourceCulture);
            }
        }
        
        public static string rpt_AdverseNO_chkReferralsAlternativeTherapist {
            get {
                return ResourceManager.GetString("rpt_AdverseNO_chkReferralsAlternativeTherapist", resourceCulture);
            }
        }
        
        public static string rpt_AdverseNO_chkReferralsDentalSpecialist {
            get {
                return ResourceManager.GetString("rpt_AdverseNO_chkReferralsDentalSpecialist", resourceCulture);
            }
        }
        
        public static string rpt_AdverseNO_chkReferralsDentist {
            get {
                return ResourceManager.GetString("rpt_AdverseNO_chkReferralsDentist", resourceCulture);
            }
        }
        
        public static string rpt_AdverseNO_chkReferralsGP {
            get {
                return ResourceManager.GetString("rpt_AdverseNO_chkReferralsGP", resourceCulture);
            }
        }
        
        public static string rpt_AdverseNO_chkReferralsMedicalSpecialist {
            get {
                return ResourceManager.GetString("rpt_AdverseNO_chkReferralsMedicalSpecialist", resourceCulture);
            }
        }
        
        public static string rpt_AdverseNO_chkReferralsNo {
            get {
                return ResourceManager.GetString("rpt_AdverseNO_chkReferralsNo", resourceCulture);
            }
        }
        
        public static string rpt_AdverseNO_chkReferralsOther {
            get {
                return ResourceManager.GetString("rpt_AdverseNO_chkReferralsOther", resourceCulture);
            }
        }
        
        public static string rpt_AdverseNO_chkReferralsYes {
            get {
                return ResourceManager.GetString("rpt_AdverseNO_chkReferralsYes", resourceCulture);
            }
        }
        
        public static string rpt_AdverseNO_chkSpecializedDoctor {
            get {
                return ResourceManager.GetString("rpt_AdverseNO_chkSpecializedDoctor", resourceCulture);
            }
        }
    }
}
