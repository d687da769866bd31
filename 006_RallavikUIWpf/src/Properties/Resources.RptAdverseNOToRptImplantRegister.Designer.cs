namespace Rallavik.UI.Wpf.Properties {
    
    
    public partial class Resources {
        
        public static string rpt_AdverseNO_chkSpecializedHospital {
            get {
                return ResourceManager.GetString("rpt_AdverseNO_chkSpecializedHospital", resourceCulture);
            }
        }
        
        public static string rpt_AdverseNO_chkSpecializedPrimaryPrivate {
            get {
                return ResourceManager.GetString("rpt_AdverseNO_chkSpecializedPrimaryPrivate", resourceCulture);
            }
        }
        
        public static string rpt_AdverseNO_chkSymptomsGeneralReactionsEarsNoseThroat {
            get {
                return ResourceManager.GetString("rpt_AdverseNO_chkSymptomsGeneralReactionsEarsNoseThroat", resourceCulture);
            }
        }
        
        public static string rpt_AdverseNO_chkSymptomsGeneralReactionsEyesSight {
            get {
                return ResourceManager.GetString("rpt_AdverseNO_chkSymptomsGeneralReactionsEyesSight", resourceCulture);
            }
        }
        
        public static string rpt_AdverseNO_chkSymptomsGeneralReactionsHeartCirculation {
            get {
                return ResourceManager.GetString("rpt_AdverseNO_chkSymptomsGeneralReactionsHeartCirculation", resourceCulture);
            }
        }
        
        public static string rpt_AdverseNO_chkSymptomsGeneralReactionsMusclesJoints {
            get {
                return ResourceManager.GetString("rpt_AdverseNO_chkSymptomsGeneralReactionsMusclesJoints", resourceCulture);
            }
        }
        
        public static string rpt_AdverseNO_chkSymptomsGeneralReactionsSkin {
            get {
                return ResourceManager.GetString("rpt_AdverseNO_chkSymptomsGeneralReactionsSkin", resourceCulture);
            }
        }
        
        public static string rpt_AdverseNO_chkSymptomsGeneralReactionsStomachIntestines {
            get {
                return ResourceManager.GetString("rpt_AdverseNO_chkSymptomsGeneralReactionsStomachIntestines", resourceCulture);
            }
        }
        
        public static string rpt_AdverseNO_chkSymptomsIntraoralBurn {
            get {
                return ResourceManager.GetString("rpt_AdverseNO_chkSymptomsIntraoralBurn", resourceCulture);
            }
        }
        
        public static string rpt_AdverseNO_chkSymptomsIntraoralDry {
            get {
                return ResourceManager.GetString("rpt_AdverseNO_chkSymptomsIntraoralDry", resourceCulture);
            }
        }
        
        public static string rpt_AdverseNO_chkSymptomsIntraoralHypersalivation {
            get {
                return ResourceManager.GetString("rpt_AdverseNO_chkSymptomsIntraoralHypersalivation", resourceCulture);
            }
        }
        
        public static string rpt_AdverseNO_chkSymptomsIntraoralNumb {
            get {
                return ResourceManager.GetString("rpt_AdverseNO_chkSymptomsIntraoralNumb", resourceCulture);
            }
        }
        
        public static string rpt_AdverseNO_chkSymptomsIntraoralPain {
            get {
                return ResourceManager.GetString("rpt_AdverseNO_chkSymptomsIntraoralPain", resourceCulture);
            }
        }
        
        public static string rpt_AdverseNO_chkSymptomsIntraoralTasteDisorder {
            get {
                return ResourceManager.GetString("rpt_AdverseNO_chkSymptomsIntraoralTasteDisorder", resourceCulture);
            }
        }
        
        public static string rpt_AdverseNO_chkSymptomsLipsFaceJawBurn {
            get {
                return ResourceManager.GetString("rpt_AdverseNO_chkSymptomsLipsFaceJawBurn", resourceCulture);
            }
        }
        
        public static string rpt_AdverseNO_chkSymptomsLipsFaceJawNumb {
            get {
                return ResourceManager.GetString("rpt_AdverseNO_chkSymptomsLipsFaceJawNumb", resourceCulture);
            }
        }
        
        public static string rpt_AdverseNO_chkSymptomsLipsFaceJawPain {
            get {
                return ResourceManager.GetString("rpt_AdverseNO_chkSymptomsLipsFaceJawPain", resourceCulture);
            }
        }
        
        public static string rpt_AdverseNO_chkSymptomsLipsFaceJawSkin {
            get {
                return ResourceManager.GetString("rpt_AdverseNO_chkSymptomsLipsFaceJawSkin", resourceCulture);
            }
        }
        
        public static string rpt_AdverseNO_chkSymptomsLipsFaceJawTMSProblems {
            get {
                return ResourceManager.GetString("rpt_AdverseNO_chkSymptomsLipsFaceJawTMSProblems", resourceCulture);
            }
        }
        
        public static string rpt_AdverseNO_chkSymptomsNone {
            get {
                return ResourceManager.GetString("rpt_AdverseNO_chkSymptomsNone", resourceCulture);
            }
        }
        
        public static string rpt_AdverseNO_chkSymptomsOtherAgitation {
            get {
                return ResourceManager.GetString("rpt_AdverseNO_chkSymptomsOtherAgitation", resourceCulture);
            }
        }
        
        public static string rpt_AdverseNO_chkSymptomsOtherAnxiety {
            get {
                return ResourceManager.GetString("rpt_AdverseNO_chkSymptomsOtherAnxiety", resourceCulture);
            }
        }
        
        public static string rpt_AdverseNO_chkSymptomsOtherConcentrationDisturbance {
            get {
                return ResourceManager.GetString("rpt_AdverseNO_chkSymptomsOtherConcentrationDisturbance", resourceCulture);
            }
        }
        
        public static string rpt_AdverseNO_chkSymptomsOtherDepression {
            get {
                return ResourceManager.GetString("rpt_AdverseNO_chkSymptomsOtherDepression", resourceCulture);
            }
        }
        
        public static string rpt_AdverseNO_chkSymptomsOtherDizziness {
            get {
                return ResourceManager.GetString("rpt_AdverseNO_chkSymptomsOtherDizziness", resourceCulture);
            }
        }
        
        public static string rpt_AdverseNO_chkSymptomsOtherHeadache {
            get {
                return ResourceManager.GetString("rpt_AdverseNO_chkSymptomsOtherHeadache", resourceCulture);
            }
        }
        
        public static string rpt_AdverseNO_chkSymptomsOtherMemoryDisturbance {
            get {
                return ResourceManager.GetString("rpt_AdverseNO_chkSymptomsOtherMemoryDisturbance", resourceCulture);
            }
        }
        
        public static string rpt_AdverseNO_chkSymptomsOtherOther {
            get {
                return ResourceManager.GetString("rpt_AdverseNO_chkSymptomsOtherOther", resourceCulture);
            }
        }
        
        public static string rpt_AdverseNO_grpProductNameAndManufacturer {
            get {
                return ResourceManager.GetString("rpt_AdverseNO_grpProductNameAndManufacturer", resourceCulture);
            }
        }
        
        public static string rpt_AdverseNO_lblAdditionalFormsAmount {
            get {
                return ResourceManager.GetString("rpt_AdverseNO_lblAdditionalFormsAmount", resourceCulture);
            }
        }
        
        public static string rpt_AdverseNO_lblAdverseEmail {
            get {
                return ResourceManager.GetString("rpt_AdverseNO_lblAdverseEmail", resourceCulture);
            }
        }
        
        public static string rpt_AdverseNO_lblAdverseFax {
            get {
                return ResourceManager.GetString("rpt_AdverseNO_lblAdverseFax", resourceCulture);
            }
        }
        
        public static string rpt_AdverseNO_lblAdverseInfo {
            get {
                return ResourceManager.GetString("rpt_AdverseNO_lblAdverseInfo", resourceCulture);
            }
        }
        
        public static string rpt_AdverseNO_lblAdversePhone {
            get {
                return ResourceManager.GetString("rpt_AdverseNO_lblAdversePhone", resourceCulture);
            }
        }
        
        public static string rpt_AdverseNO_lblAdverseReportDescription {
            get {
                return ResourceManager.GetString("rpt_AdverseNO_lblAdverseReportDescription", resourceCulture);
            }
        }
        
        public static string rpt_AdverseNO_lblAdverseReportHeader {
            get {
                return ResourceManager.GetString("rpt_AdverseNO_lblAdverseReportHeader", resourceCulture);
            }
        }
        
        public static string rpt_AdverseNO_lblAdverseResponsible {
            get {
                return ResourceManager.GetString("rpt_AdverseNO_lblAdverseResponsible", resourceCulture);
            }
        }
        
        public static string rpt_AdverseNO_lblAdverseThanks {
            get {
                return ResourceManager.GetString("rpt_AdverseNO_lblAdverseThanks", resourceCulture);
            }
        }
        
        public static string rpt_AdverseNO_lblAdverseWeb {
            get {
                return ResourceManager.GetString("rpt_AdverseNO_lblAdverseWeb", resourceCulture);
            }
        }
        
        public static string rpt_AdverseNO_lblAge {
            get {
                return ResourceManager.GetString("rpt_AdverseNO_lblAge", resourceCulture);
            }
        }
        
        public static string rpt_AdverseNO_lblAgeYears {
            get {
                return ResourceManager.GetString("rpt_AdverseNO_lblAgeYears", resourceCulture);
            }
        }
        
        public static string rpt_AdverseNO_lblAppearanceAfterTreatment {
            get {
                return ResourceManager.GetString("rpt_AdverseNO_lblAppearanceAfterTreatment", resourceCulture);
            }
        }
        
        public static string rpt_AdverseNO_lblBackground {
            get {
                return ResourceManager.GetString("rpt_AdverseNO_lblBackground", resourceCulture);
            }
        }
        
        public static string rpt_AdverseNO_lblBackgroundInfo {
            get {
                return ResourceManager.GetString("rpt_AdverseNO_lblBackgroundInfo", resourceCulture);
            }
        }
        
        public static string rpt_AdverseNO_lblBackgroundNote {
            get {
                return ResourceManager.GetString("rpt_AdverseNO_lblBackgroundNote", resourceCulture);
            }
        }
        
        public static string rpt_AdverseNO_lblClinicType {
            get {
                return ResourceManager.GetString("rpt_AdverseNO_lblClinicType", resourceCulture);
            }
        }
        
        public static string rpt_AdverseNO_lblClinicTypeSpecialization {
            get {
                return ResourceManager.GetString("rpt_AdverseNO_lblClinicTypeSpecialization", resourceCulture);
            }
        }
        
        public static string rpt_AdverseNO_lblCompletionDate {
            get {
                return ResourceManager.GetString("rpt_AdverseNO_lblCompletionDate", resourceCulture);
            }
        }
        
        public static string rpt_AdverseNO_lblFindings {
            get {
                return ResourceManager.GetString("rpt_AdverseNO_lblFindings", resourceCulture);
            }
        }
        
        public static string rpt_AdverseNO_lblFindingsIntraoral {
            get {
                return ResourceManager.GetString("rpt_AdverseNO_lblFindingsIntraoral", resourceCulture);
            }
        }
        
        public static string rpt_AdverseNO_lblFindingsLipsFaceJaw {
            get {
                return ResourceManager.GetString("rpt_AdverseNO_lblFindingsLipsFaceJaw", resourceCulture);
            }
        }
        
        public static string rpt_AdverseNO_lblFindingsOther {
            get {
                return ResourceManager.GetString("rpt_AdverseNO_lblFindingsOther", resourceCulture);
            }
        }
        
        public static string rpt_AdverseNO_lblFindingsOtherLocation {
            get {
                return ResourceManager.GetString("rpt_AdverseNO_lblFindingsOtherLocation", resourceCulture);
            }
        }
        
        public static string rpt_AdverseNO_lblFirstAppearanceReaction {
            get {
                return ResourceManager.GetString("rpt_AdverseNO_lblFirstAppearanceReaction", resourceCulture);
            }
        }
        
        public static string rpt_AdverseNO_lblGender {
            get {
                return ResourceManager.GetString("rpt_AdverseNO_lblGender", resourceCulture);
            }
        }
        
        public static string rpt_AdverseNO_lblGeneralDiseaseDiagnosis {
            get {
                return ResourceManager.GetString("rpt_AdverseNO_lblGeneralDiseaseDiagnosis", resourceCulture);
            }
        }
        
        public static string rpt_AdverseNO_lblGeneralInfo {
            get {
                return ResourceManager.GetString("rpt_AdverseNO_lblGeneralInfo", resourceCulture);
            }
        }
        
        public static string rpt_AdverseNO_lblGUISide1 {
            get {
                return ResourceManager.GetString("rpt_AdverseNO_lblGUISide1", resourceCulture);
            }
        }
        
        public static string rpt_AdverseNO_lblGUISide2 {
            get {
                return ResourceManager.GetString("rpt_AdverseNO_lblGUISide2", resourceCulture);
            }
        }
        
        public static string rpt_AdverseNO_lblHyperSensitivityAllergy {
            get {
                return ResourceManager.GetString("rpt_AdverseNO_lblHyperSensitivityAllergy", resourceCulture);
            }
        }
        
        public static string rpt_AdverseNO_lblMaterialSecurity {
            get {
                return ResourceManager.GetString("rpt_AdverseNO_lblMaterialSecurity", resourceCulture);
            }
        }
        
        public static string rpt_AdverseNO_lblMaterialSecurityDentistHygienistDoctor {
            get {
                return ResourceManager.GetString("rpt_AdverseNO_lblMaterialSecurityDentistHygienistDoctor", resourceCulture);
            }
        }
        
        public static string rpt_AdverseNO_lblMaterialSecurityPatient {
            get {
                return ResourceManager.GetString("rpt_AdverseNO_lblMaterialSecurityPatient", resourceCulture);
            }
        }
        
        public static string rpt_AdverseNO_lblMaterialSecurityText {
            get {
                return ResourceManager.GetString("rpt_AdverseNO_lblMaterialSecurityText", resourceCulture);
            }
        }
        
        public static string rpt_AdverseNO_lblMedicationUse {
            get {
                return ResourceManager.GetString("rpt_AdverseNO_lblMedicationUse", resourceCulture);
            }
        }
        
        public static string rpt_AdverseNO_lblNotes {
            get {
                return ResourceManager.GetString("rpt_AdverseNO_lblNotes", resourceCulture);
            }
        }
        
        public static string rpt_AdverseNO_lblNotesAnswered {
            get {
                return ResourceManager.GetString("rpt_AdverseNO_lblNotesAnswered", resourceCulture);
            }
        }
        
        public static string rpt_AdverseNO_lblNotesClassified {
            get {
                return ResourceManager.GetString("rpt_AdverseNO_lblNotesClassified", resourceCulture);
            }
        }
        
        public static string rpt_AdverseNO_lblNotesReceived {
            get {
                return ResourceManager.GetString("rpt_AdverseNO_lblNotesReceived", resourceCulture);
            }
        }
        
        public static string rpt_AdverseNO_lblNotesRegistered {
            get {
                return ResourceManager.GetString("rpt_AdverseNO_lblNotesRegistered", resourceCulture);
            }
        }
        
        public static string rpt_AdverseNO_lblNotesSigned {
            get {
                return ResourceManager.GetString("rpt_AdverseNO_lblNotesSigned", resourceCulture);
            }
        }
        
        public static string rpt_AdverseNO_lblPatientAlertHeader {
            get {
                return ResourceManager.GetString("rpt_AdverseNO_lblPatientAlertHeader", resourceCulture);
            }
        }
        
        public static string rpt_AdverseNO_lblPatientAlertText {
            get {
                return ResourceManager.GetString("rpt_AdverseNO_lblPatientAlertText", resourceCulture);
            }
        }
        
        public static string rpt_AdverseNO_lblPatientInfo {
            get {
                return ResourceManager.GetString("rpt_AdverseNO_lblPatientInfo", resourceCulture);
            }
        }
        
        public static string rpt_AdverseNO_lblProductNameAndManufacturer {
            get {
                return ResourceManager.GetString("rpt_AdverseNO_lblProductNameAndManufacturer", resourceCulture);
            }
        }
        
        public static string rpt_AdverseNO_lblProfessionalResponse {
            get {
                return ResourceManager.GetString("rpt_AdverseNO_lblProfessionalResponse", resourceCulture);
            }
        }
        
        public static string rpt_AdverseNO_lblRapporteurAddress {
            get {
                return ResourceManager.GetString("rpt_AdverseNO_lblRapporteurAddress", resourceCulture);
            }
        }
        
        public static string rpt_AdverseNO_lblRapporteurCity {
            get {
                return ResourceManager.GetString("rpt_AdverseNO_lblRapporteurCity", resourceCulture);
            }
        }
        
        public static string rpt_AdverseNO_lblRapporteurEmail {
            get {
                return ResourceManager.GetString("rpt_AdverseNO_lblRapporteurEmail", resourceCulture);
            }
        }
        
        public static string rpt_AdverseNO_lblRapporteurName {
            get {
                return ResourceManager.GetString("rpt_AdverseNO_lblRapporteurName", resourceCulture);
            }
        }
        
        public static string rpt_AdverseNO_lblRapporteurPhoneNo {
            get {
                return ResourceManager.GetString("rpt_AdverseNO_lblRapporteurPhoneNo", resourceCulture);
            }
        }
        
        public static string rpt_AdverseNO_lblRapporteurPostCode {
            get {
                return ResourceManager.GetString("rpt_AdverseNO_lblRapporteurPostCode", resourceCulture);
            }
        }
        
        public static string rpt_AdverseNO_lblReactionAndMaterial {
            get {
                return ResourceManager.GetString("rpt_AdverseNO_lblReactionAndMaterial", resourceCulture);
            }
        }
        
        public static string rpt_AdverseNO_lblReactionAndMaterialText {
            get {
                return ResourceManager.GetString("rpt_AdverseNO_lblReactionAndMaterialText", resourceCulture);
            }
        }
        
        public static string rpt_AdverseNO_lblReactionAndTreatmentHeader {
            get {
                return ResourceManager.GetString("rpt_AdverseNO_lblReactionAndTreatmentHeader", resourceCulture);
            }
        }
        
        public static string rpt_AdverseNO_lblReactionAndTreatmentText {
            get {
                return ResourceManager.GetString("rpt_AdverseNO_lblReactionAndTreatmentText", resourceCulture);
            }
        }
        
        public static string rpt_AdverseNO_lblReferrals {
            get {
                return ResourceManager.GetString("rpt_AdverseNO_lblReferrals", resourceCulture);
            }
        }
        
        public static string rpt_AdverseNO_lblReferralsText {
            get {
                return ResourceManager.GetString("rpt_AdverseNO_lblReferralsText", resourceCulture);
            }
        }
        
        public static string rpt_AdverseNO_lblSpecializedSpecialization {
            get {
                return ResourceManager.GetString("rpt_AdverseNO_lblSpecializedSpecialization", resourceCulture);
            }
        }
        
        public static string rpt_AdverseNO_lblSymptoms {
            get {
                return ResourceManager.GetString("rpt_AdverseNO_lblSymptoms", resourceCulture);
            }
        }
        
        public static string rpt_AdverseNO_lblSymptomsAndFindings {
            get {
                return ResourceManager.GetString("rpt_AdverseNO_lblSymptomsAndFindings", resourceCulture);
            }
        }
        
        public static string rpt_AdverseNO_lblSymptomsGeneralReactions {
            get {
                return ResourceManager.GetString("rpt_AdverseNO_lblSymptomsGeneralReactions", resourceCulture);
            }
        }
        
        public static string rpt_AdverseNO_lblSymptomsIntraoral {
            get {
                return ResourceManager.GetString("rpt_AdverseNO_lblSymptomsIntraoral", resourceCulture);
            }
        }
        
        public static string rpt_AdverseNO_lblSymptomsLipsFaceJaw {
            get {
                return ResourceManager.GetString("rpt_AdverseNO_lblSymptomsLipsFaceJaw", resourceCulture);
            }
        }
        
        public static string rpt_AdverseNO_lblSymptomsOther {
            get {
                return ResourceManager.GetString("rpt_AdverseNO_lblSymptomsOther", resourceCulture);
            }
        }
        
        public static string rpt_AdverseNO_SymptomsOtherFatigue {
            get {
                return ResourceManager.GetString("rpt_AdverseNO_SymptomsOtherFatigue", resourceCulture);
            }
        }
        
        public static string rpt_AdverseNO_txtAppearanceAfterTreatment {
            get {
                return ResourceManager.GetString("rpt_AdverseNO_txtAppearanceAfterTreatment", resourceCulture);
            }
        }
        
        public static string rpt_ImplantRegister_chkBoxBkgdMethodBoneRpl {
            get {
                return ResourceManager.GetString("rpt_ImplantRegister_chkBoxBkgdMethodBoneRpl", resourceCulture);
            }
        }
        
        public static string rpt_ImplantRegister_chkBoxBkgdMethodBoneTp {
            get {
                return ResourceManager.GetString("rpt_ImplantRegister_chkBoxBkgdMethodBoneTp", resourceCulture);
            }
        }
        
        public static string rpt_ImplantRegister_chkBoxBkgdMethodMembrane {
            get {
                return ResourceManager.GetString("rpt_ImplantRegister_chkBoxBkgdMethodMembrane", resourceCulture);
            }
        }
        
        public static string rpt_ImplantRegister_chkBoxCompInfection {
            get {
                return ResourceManager.GetString("rpt_ImplantRegister_chkBoxCompInfection", resourceCulture);
            }
        }
        
        public static string rpt_ImplantRegister_chkBoxCompInsatisfactoryPos {
            get {
                return ResourceManager.GetString("rpt_ImplantRegister_chkBoxCompInsatisfactoryPos", resourceCulture);
            }
        }
        
        public static string rpt_ImplantRegister_chkBoxCompNerveDamage {
            get {
                return ResourceManager.GetString("rpt_ImplantRegister_chkBoxCompNerveDamage", resourceCulture);
            }
        }
        
        public static string rpt_ImplantRegister_chkBoxCompOther {
            get {
                return ResourceManager.GetString("rpt_ImplantRegister_chkBoxCompOther", resourceCulture);
            }
        }
        
        public static string rpt_ImplantRegister_chkBoxGenInfoGenDisease {
            get {
                return ResourceManager.GetString("rpt_ImplantRegister_chkBoxGenInfoGenDisease", resourceCulture);
            }
        }
        
        public static string rpt_ImplantRegister_chkBoxGenInfoRegSmoking {
            get {
                return ResourceManager.GetString("rpt_ImplantRegister_chkBoxGenInfoRegSmoking", resourceCulture);
            }
        }
        
        public static string rpt_ImplantRegister_chkBoxGenInfoTherapy {
            get {
                return ResourceManager.GetString("rpt_ImplantRegister_chkBoxGenInfoTherapy", resourceCulture);
            }
        }
        
        public static string rpt_ImplantRegister_chkBoxImplantReasonLostTeeth {
            get {
                return ResourceManager.GetString("rpt_ImplantRegister_chkBoxImplantReasonLostTeeth", resourceCulture);
            }
        }
        
        public static string rpt_ImplantRegister_chkBoxImplantReasonMissingTeeth {
            get {
                return ResourceManager.GetString("rpt_ImplantRegister_chkBoxImplantReasonMissingTeeth", resourceCulture);
            }
        }
        
        public static string rpt_ImplantRegister_chkBoxImplantReasonNoOfTeeth {
            get {
                return ResourceManager.GetString("rpt_ImplantRegister_chkBoxImplantReasonNoOfTeeth", resourceCulture);
            }
        }
        
        public static string rpt_ImplantRegister_chkBoxImplantReasonOther {
            get {
                return ResourceManager.GetString("rpt_ImplantRegister_chkBoxImplantReasonOther", resourceCulture);
            }
        }
        
        public static string rpt_ImplantRegister_chkBoxImplantReasonProsProblem {
            get {
                return ResourceManager.GetString("rpt_ImplantRegister_chkBoxImplantReasonProsProblem", resourceCulture);
            }
        }
        
        public static string rpt_ImplantRegister_chkBoxImplantRemovalDetaching {
            get {
                return ResourceManager.GetString("rpt_ImplantRegister_chkBoxImplantRemovalDetaching", resourceCulture);
            }
        }
        
        public static string rpt_ImplantRegister_chkBoxImplantRemovalExtTrauma {
            get {
                return ResourceManager.GetString("rpt_ImplantRegister_chkBoxImplantRemovalExtTrauma", resourceCulture);
            }
        }
        
        public static string rpt_ImplantRegister_chkBoxImplantRemovalFalsePos {
            get {
                return ResourceManager.GetString("rpt_ImplantRegister_chkBoxImplantRemovalFalsePos", resourceCulture);
            }
        }
        
        public static string rpt_ImplantRegister_chkBoxImplantRemovalFracture {
            get {
                return ResourceManager.GetString("rpt_ImplantRegister_chkBoxImplantRemovalFracture", resourceCulture);
            }
        }
        
        public static string rpt_ImplantRegister_chkBoxImplantRemovalInfection {
            get {
                return ResourceManager.GetString("rpt_ImplantRegister_chkBoxImplantRemovalInfection", resourceCulture);
            }
        }
        
        public static string rpt_ImplantRegister_chkBoxImplantRemovalOther {
            get {
                return ResourceManager.GetString("rpt_ImplantRegister_chkBoxImplantRemovalOther", resourceCulture);
            }
        }
        
        public static string rpt_ImplantRegister_chkBoxMicrobialMedNo {
            get {
                return ResourceManager.GetString("rpt_ImplantRegister_chkBoxMicrobialMedNo", resourceCulture);
            }
        }
        
        public static string rpt_ImplantRegister_chkBoxMicrobialMedYes {
            get {
                return ResourceManager.GetString("rpt_ImplantRegister_chkBoxMicrobialMedYes", resourceCulture);
            }
        }
        
        public static string rpt_ImplantRegister_chkBoxMktgNameOnePhase {
            get {
                return ResourceManager.GetString("rpt_ImplantRegister_chkBoxMktgNameOnePhase", resourceCulture);
            }
        }
        
        public static string rpt_ImplantRegister_chkBoxMktgNameTwoPhase {
            get {
                return ResourceManager.GetString("rpt_ImplantRegister_chkBoxMktgNameTwoPhase", resourceCulture);
            }
        }
        
        public static string rpt_ImplantRegister_chkBoxProsTreatBoneOrImplantFix {
            get {
                return ResourceManager.GetString("rpt_ImplantRegister_chkBoxProsTreatBoneOrImplantFix", resourceCulture);
            }
        }
        
        public static string rpt_ImplantRegister_chkBoxProsTreatDetachable {
            get {
                return ResourceManager.GetString("rpt_ImplantRegister_chkBoxProsTreatDetachable", resourceCulture);
            }
        }
        
        public static string rpt_ImplantRegister_datePickerSelectDate {
            get {
                return ResourceManager.GetString("rpt_ImplantRegister_datePickerSelectDate", resourceCulture);
            }
        }
        
        public static string rpt_ImplantRegister_lblA1 {
            get {
                return ResourceManager.GetString("rpt_ImplantRegister_lblA1", resourceCulture);
            }
        }
        
        public static string rpt_ImplantRegister_lblA2 {
            get {
                return ResourceManager.GetString("rpt_ImplantRegister_lblA2", resourceCulture);
            }
        }
        
        public static string rpt_ImplantRegister_lblA3 {
            get {
                return ResourceManager.GetString("rpt_ImplantRegister_lblA3", resourceCulture);
            }
        }
        
        public static string rpt_ImplantRegister_lblAddress {
            get {
                return ResourceManager.GetString("rpt_ImplantRegister_lblAddress", resourceCulture);
            }
        }
        
        public static string rpt_ImplantRegister_lblB10 {
            get {
                return ResourceManager.GetString("rpt_ImplantRegister_lblB10", resourceCulture);
            }
        }
        
        public static string rpt_ImplantRegister_lblB4 {
            get {
                return ResourceManager.GetString("rpt_ImplantRegister_lblB4", resourceCulture);
            }
        }
        
        public static string rpt_ImplantRegister_lblB5 {
            get {
                return ResourceManager.GetString("rpt_ImplantRegister_lblB5", resourceCulture);
            }
        }
        
        public static string rpt_ImplantRegister_lblB6 {
            get {
                return ResourceManager.GetString("rpt_ImplantRegister_lblB6", resourceCulture);
            }
        }
        
        public static string rpt_ImplantRegister_lblB7 {
            get {
                return ResourceManager.GetString("rpt_ImplantRegister_lblB7", resourceCulture);
            }
        }
        
        public static string rpt_ImplantRegister_lblB8 {
            get {
                return ResourceManager.GetString("rpt_ImplantRegister_lblB8", resourceCulture);
            }
        }
        
        public static string rpt_ImplantRegister_lblB9 {
            get {
                return ResourceManager.GetString("rpt_ImplantRegister_lblB9", resourceCulture);
            }
        }
        
        public static string rpt_ImplantRegister_lblC11 {
            get {
                return ResourceManager.GetString("rpt_ImplantRegister_lblC11", resourceCulture);
            }
        }
        
        public static string rpt_ImplantRegister_lblC12 {
            get {
                return ResourceManager.GetString("rpt_ImplantRegister_lblC12", resourceCulture);
            }
        }
        
        public static string rpt_ImplantRegister_lblC13 {
            get {
                return ResourceManager.GetString("rpt_ImplantRegister_lblC13", resourceCulture);
            }
        }
        
        public static string rpt_ImplantRegister_lblCity {
            get {
                return ResourceManager.GetString("rpt_ImplantRegister_lblCity", resourceCulture);
            }
        }
        
        public static string rpt_ImplantRegister_lblClinicName {
            get {
                return ResourceManager.GetString("rpt_ImplantRegister_lblClinicName", resourceCulture);
            }
        }
        
        public static string rpt_ImplantRegister_lblCode {
            get {
                return ResourceManager.GetString("rpt_ImplantRegister_lblCode", resourceCulture);
            }
        }
        
        public static string rpt_ImplantRegister_lblDentalImplant {
            get {
                return ResourceManager.GetString("rpt_ImplantRegister_lblDentalImplant", resourceCulture);
            }
        }
        
        public static string rpt_ImplantRegister_lblImplantRegister {
            get {
                return ResourceManager.GetString("rpt_ImplantRegister_lblImplantRegister", resourceCulture);
            }
        }
        
        public static string rpt_ImplantRegister_lblImplantRemovedDate {
            get {
                return ResourceManager.GetString("rpt_ImplantRegister_lblImplantRemovedDate", resourceCulture);
            }
        }
        
        public static string rpt_ImplantRegister_lblImplantRemovedMktgName {
            get {
                return ResourceManager.GetString("rpt_ImplantRegister_lblImplantRemovedMktgName", resourceCulture);
            }
        }
        
        public static string rpt_ImplantRegister_lblImplantRemovedSettingDate {
            get {
                return ResourceManager.GetString("rpt_ImplantRegister_lblImplantRemovedSettingDate", resourceCulture);
            }
        }
        
        public static string rpt_ImplantRegister_lblLowerJaw {
            get {
                return ResourceManager.GetString("rpt_ImplantRegister_lblLowerJaw", resourceCulture);
            }
        }
        
        public static string rpt_ImplantRegister_lblMicrobialMedication {
            get {
                return ResourceManager.GetString("rpt_ImplantRegister_lblMicrobialMedication", resourceCulture);
            }
        }
        
        public static string rpt_ImplantRegister_lblMktgMethod {
            get {
                return ResourceManager.GetString("rpt_ImplantRegister_lblMktgMethod", resourceCulture);
            }
        }
        
        public static string rpt_ImplantRegister_lblMktgName {
            get {
                return ResourceManager.GetString("rpt_ImplantRegister_lblMktgName", resourceCulture);
            }
        }
        
        public static string rpt_ImplantRegister_lblNotesMonths {
            get {
                return ResourceManager.GetString("rpt_ImplantRegister_lblNotesMonths", resourceCulture);
            }
        }
        
        public static string rpt_ImplantRegister_lblNotesToothEx {
            get {
                return ResourceManager.GetString("rpt_ImplantRegister_lblNotesToothEx", resourceCulture);
            }
        }
        
        public static string rpt_ImplantRegister_lblPhone {
            get {
                return ResourceManager.GetString("rpt_ImplantRegister_lblPhone", resourceCulture);
            }
        }
        
        public static string rpt_ImplantRegister_lblProviderName {
            get {
                return ResourceManager.GetString("rpt_ImplantRegister_lblProviderName", resourceCulture);
            }
        }
        
        public static string rpt_ImplantRegister_lblTeeth {
            get {
                return ResourceManager.GetString("rpt_ImplantRegister_lblTeeth", resourceCulture);
            }
        }
    }
}
