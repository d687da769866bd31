using DataDynamics.ActiveReports;
using DataDynamics.ActiveReports.Document;
using System.Collections.Generic;
namespace Rallavik.UI.Wpf.Reports
{
    public partial class rpt_AdverseReport_NO : ActiveReport
    {
        /// <summary>
        /// Builds the form layout; setup continues in InitializeComponentPart2 and
        /// InitializeComponentPart3.
        /// </summary>
        private void InitializeComponent()
        {
            this.pageHeader = new DataDynamics.ActiveReports.PageHeader();
            this.txtAdverse = new DataDynamics.ActiveReports.TextBox();
            this.txtAdverseReportHeader = new DataDynamics.ActiveReports.TextBox();
            this.txtAdverseReportDescription = new DataDynamics.ActiveReports.TextBox();
            this.detail = new DataDynamics.ActiveReports.Detail();
            this.txtProductNameAndManufacturer = new DataDynamics.ActiveReports.TextBox();
            this.line1 = new DataDynamics.ActiveReports.Line();
            this.txtInfo = new DataDynamics.ActiveReports.TextBox();
            this.txtNote = new DataDynamics.ActiveReports.TextBox();
            this.lblName = new DataDynamics.ActiveReports.TextBox();
            this.txtName = new DataDynamics.ActiveReports.TextBox();
            this.lblCompletionDate = new DataDynamics.ActiveReports.TextBox();
            this.txtCompletionDate = new DataDynamics.ActiveReports.TextBox();
            this.lblClinicType = new DataDynamics.ActiveReports.TextBox();
            this.chkClinicTypeDentist = new DataDynamics.ActiveReports.CheckBox();
            this.chkClinicTypePublic = new DataDynamics.ActiveReports.CheckBox();
            this.chkClinicTypeHygienist = new DataDynamics.ActiveReports.CheckBox();
            this.chkClinicTypePrivate = new DataDynamics.ActiveReports.CheckBox();
            this.lblClinicTypeSpecialization = new DataDynamics.ActiveReports.TextBox();
            this.txtClinicTypeSpecialization = new DataDynamics.ActiveReports.TextBox();
            this.lblSpecializedSpecialization = new DataDynamics.ActiveReports.TextBox();
            this.txtSpecializedSpecialization = new DataDynamics.ActiveReports.TextBox();
            this.chkSpecializedDoctor = new DataDynamics.ActiveReports.CheckBox();
            this.chkSpecializedPrimaryPrivate = new DataDynamics.ActiveReports.CheckBox();
            this.chkSpecializedHospital = new DataDynamics.ActiveReports.CheckBox();
            this.line2 = new DataDynamics.ActiveReports.Line();
            this.lblPatientInformation = new DataDynamics.ActiveReports.TextBox();
            this.txtBackground = new DataDynamics.ActiveReports.TextBox();
            this.lblGender = new DataDynamics.ActiveReports.TextBox();
            this.txtAge = new DataDynamics.ActiveReports.TextBox();
            this.lblGeneralDiseasesDiagnosis = new DataDynamics.ActiveReports.TextBox();
            this.txtMedicationUse = new DataDynamics.ActiveReports.TextBox();
            this.lblMedicationUse = new DataDynamics.ActiveReports.TextBox();
            this.txtHypersensitivityAllergy = new DataDynamics.ActiveReports.TextBox();
            this.lblHypersensitivityAllergy = new DataDynamics.ActiveReports.TextBox();
            this.txtGeneralDiseasesDiagnosis = new DataDynamics.ActiveReports.TextBox();
            this.chkPatientAlertYes = new DataDynamics.ActiveReports.CheckBox();
            this.chkPatientAlertNo = new DataDynamics.ActiveReports.CheckBox();
            this.lblFirstAppearanceReaction = new DataDynamics.ActiveReports.TextBox();
            this.txtFirstAppearanceReactionYear = new DataDynamics.ActiveReports.TextBox();
            this.lblPatientAlert = new DataDynamics.ActiveReports.TextBox();
            this.lblAppearanceAfterTreatment = new DataDynamics.ActiveReports.TextBox();
            this.chkAppearanceAfterTreatmentImmediately = new DataDynamics.ActiveReports.CheckBox();
            this.chkAppearanceAfterTreatmentDay = new DataDynamics.ActiveReports.CheckBox();
            this.chkAppearanceAfterTreatmentWeek = new DataDynamics.ActiveReports.CheckBox();
            this.chkAppearanceAfterTreatmentMonth = new DataDynamics.ActiveReports.CheckBox();
            this.chkAppearanceAfterTreatmentYear = new DataDynamics.ActiveReports.CheckBox();
            this.chkAppearanceAfterTreatmentUnknown = new DataDynamics.ActiveReports.CheckBox();
            this.line3 = new DataDynamics.ActiveReports.Line();
            this.lblSymptomsAndFindings = new DataDynamics.ActiveReports.TextBox();
            this.lblSymptoms = new DataDynamics.ActiveReports.TextBox();
            this.chkFindingsNone = new DataDynamics.ActiveReports.CheckBox();
            this.lblSymptomsIntraoral = new DataDynamics.ActiveReports.TextBox();
            this.chkSymptomsLipsFaceJawBurn = new DataDynamics.ActiveReports.CheckBox();
            this.chkSymptomsIntraoralPain = new DataDynamics.ActiveReports.CheckBox();
            this.chkSymptomsIntraoralTasteDisorder = new DataDynamics.ActiveReports.CheckBox();
            this.chkSymptomsLipsFaceJawNumb = new DataDynamics.ActiveReports.CheckBox();
            this.chkSymptomsIntraoralDry = new DataDynamics.ActiveReports.CheckBox();
            this.chkSymptomsIntraoralHypersalivation = new DataDynamics.ActiveReports.CheckBox();
            this.lblSymptomsLipsFaceJaw = new DataDynamics.ActiveReports.TextBox();
            this.chkSymptomsIntraoralBurn = new DataDynamics.ActiveReports.CheckBox();
            this.chkSymptomsLipsFaceJawPain = new DataDynamics.ActiveReports.CheckBox();
            this.chkSymptomsIntraoralNumb = new DataDynamics.ActiveReports.CheckBox();
            this.chkSymptomsLipsFaceJawSkin = new DataDynamics.ActiveReports.CheckBox();
            this.chkSymptomsLipsFaceJawTMSProblems = new DataDynamics.ActiveReports.CheckBox();
            this.lblSymptomsGeneralReactions = new DataDynamics.ActiveReports.TextBox();
            this.chkSymptomsGeneralReactionsMusclesJoints = new DataDynamics.ActiveReports.CheckBox();
            this.chkSymptomsGeneralReactionsStomachIntestines = new DataDynamics.ActiveReports.CheckBox();
            this.chkSymptomsGeneralReactionsHeartCirculation = new DataDynamics.ActiveReports.CheckBox();
            this.chkSymptomsGeneralReactionsEyesSight = new DataDynamics.ActiveReports.CheckBox();
            this.chkSymptomsGeneralReactionsSkin = new DataDynamics.ActiveReports.CheckBox();
            this.chkSymptomsGeneralReactionsEarsNoseThroat = new DataDynamics.ActiveReports.CheckBox();
            this.lblSymptomsOther = new DataDynamics.ActiveReports.TextBox();
            this.chkSymptomsOtherFatigue = new DataDynamics.ActiveReports.CheckBox();
            this.chkSymptomsOtherDizziness = new DataDynamics.ActiveReports.CheckBox();
            this.chkSymptomsOtherHeadache = new DataDynamics.ActiveReports.CheckBox();
            this.chkSymptomsOtherMemoryDisturbance = new DataDynamics.ActiveReports.CheckBox();
            this.chkSymptomsOtherConcentrationDisturbance = new DataDynamics.ActiveReports.CheckBox();
            this.chkSymptomsOtherAnxiety = new DataDynamics.ActiveReports.CheckBox();
            this.chkSymptomsOtherDepression = new DataDynamics.ActiveReports.CheckBox();
            this.chkSymptomsOtherAgitation = new DataDynamics.ActiveReports.CheckBox();
            this.chkSymptomsOtherOther = new DataDynamics.ActiveReports.CheckBox();
            this.txtSymptomsOtherOtherText = new DataDynamics.ActiveReports.TextBox();
            this.lblFindings = new DataDynamics.ActiveReports.TextBox();
            this.chkSymptomsNone = new DataDynamics.ActiveReports.CheckBox();
            this.lblFindingsIntraoral = new DataDynamics.ActiveReports.TextBox();
            this.chkFindingsIntraoralOther = new DataDynamics.ActiveReports.CheckBox();
            this.txtFindingsIntraoralOtherText = new DataDynamics.ActiveReports.TextBox();
            this.chkFindingsIntraoralLineaAlba = new DataDynamics.ActiveReports.CheckBox();
            this.chkFindingsIntraoralAmalgamTattoo = new DataDynamics.ActiveReports.CheckBox();
            this.chkFindingsIntraoralImpressions = new DataDynamics.ActiveReports.CheckBox();
            this.chkFindingsIntraoralAtropy = new DataDynamics.ActiveReports.CheckBox();
            this.chkFindingsIntraoralRedness = new DataDynamics.ActiveReports.CheckBox();
            this.chkFindingsLipsFaceJawWoundBlister = new DataDynamics.ActiveReports.CheckBox();
            this.chkFindingsIntraoralWhiteLesions = new DataDynamics.ActiveReports.CheckBox();
            this.chkFindingsIntraoralSwellingEdema = new DataDynamics.ActiveReports.CheckBox();
            this.lblFindingsLipsFaceJaw = new DataDynamics.ActiveReports.TextBox();
            this.chkFindingsLipsFaceJawSwellingEdema = new DataDynamics.ActiveReports.CheckBox();
            this.chkFindingsIntraoralWoundBlister = new DataDynamics.ActiveReports.CheckBox();
            this.chkFindingsLipsFaceJawErythemaRedness = new DataDynamics.ActiveReports.CheckBox();
            this.chkFindingsLipsFaceJawRashEczema = new DataDynamics.ActiveReports.CheckBox();
            this.chkFindingsLipsFaceJawPalpableLymphNodes = new DataDynamics.ActiveReports.CheckBox();
            this.chkFindingsLipsFaceJawTMSDysfunction = new DataDynamics.ActiveReports.CheckBox();
            this.chkFindingsLipsFaceJawReducedSensibility = new DataDynamics.ActiveReports.CheckBox();
            this.chkFindingsLipsFaceJawOther = new DataDynamics.ActiveReports.CheckBox();
            this.txtFindingsLipsFaceJawOtherText = new DataDynamics.ActiveReports.TextBox();
            this.lblOtherFindings = new DataDynamics.ActiveReports.TextBox();
            this.lblFindingsOtherLocation = new DataDynamics.ActiveReports.TextBox();
            this.chkFindingsOtherSwellingEdema = new DataDynamics.ActiveReports.CheckBox();
            this.txtFindingsOtherSwellingEdemaText = new DataDynamics.ActiveReports.TextBox();
            this.chkFindingsOtherUrticaria = new DataDynamics.ActiveReports.CheckBox();
            this.txtFindingsOtherUrticariaText = new DataDynamics.ActiveReports.TextBox();
            this.chkFindingsOtherWoundBlister = new DataDynamics.ActiveReports.CheckBox();
            this.txtFindingsOtherWoundBlisterText = new DataDynamics.ActiveReports.TextBox();
            this.chkFindingsOtherRashEczema = new DataDynamics.ActiveReports.CheckBox();
            this.txtFindingsOtherRashEczemaText = new DataDynamics.ActiveReports.TextBox();
            this.chkFindingsOtherErythemaRedness = new DataDynamics.ActiveReports.CheckBox();
            this.txtFindingsOtherErythemaRednessText = new DataDynamics.ActiveReports.TextBox();
            this.line4 = new DataDynamics.ActiveReports.Line();
            this.lblReactionTreatment = new DataDynamics.ActiveReports.TextBox();
            this.chkReactionTreatmentFillings = new DataDynamics.ActiveReports.CheckBox();
            this.chkReactionTreatmentOnlaysFacade = new DataDynamics.ActiveReports.CheckBox();
            this.chkReactionTreatmentFixedProsthetic = new DataDynamics.ActiveReports.CheckBox();
            this.chkReactionTreatmentRemovableProsthetic = new DataDynamics.ActiveReports.CheckBox();
            this.chkReactionTreatmentStomatognatic = new DataDynamics.ActiveReports.CheckBox();
            this.chkReactionTreatmentTemporary = new DataDynamics.ActiveReports.CheckBox();
            this.chkReactionTreatmentEndodontic = new DataDynamics.ActiveReports.CheckBox();
            this.chkReactionTreatmentPeriodontal = new DataDynamics.ActiveReports.CheckBox();
            this.chkReactionTreatmentOralSurgery = new DataDynamics.ActiveReports.CheckBox();
            this.chkReactionTreatmentOrthodontics = new DataDynamics.ActiveReports.CheckBox();
            this.chkReactionTreatmentPreventive = new DataDynamics.ActiveReports.CheckBox();
            this.chkReactionTreatmentOther = new DataDynamics.ActiveReports.CheckBox();
            this.txtReactionTreatmentOtherText = new DataDynamics.ActiveReports.TextBox();
            this.line5 = new DataDynamics.ActiveReports.Line();
            this.lblReactionMaterial = new DataDynamics.ActiveReports.TextBox();
            this.chkReactionMaterialAmalgam = new DataDynamics.ActiveReports.CheckBox();
            this.chkReactionMaterialComposite = new DataDynamics.ActiveReports.CheckBox();
            this.chkReactionMaterialCompomer = new DataDynamics.ActiveReports.CheckBox();
            this.chkReactionMaterialGlassIonomer = new DataDynamics.ActiveReports.CheckBox();
            this.chkReactionMaterialGlassIonomerChemical = new DataDynamics.ActiveReports.CheckBox();
            this.chkReactionMaterialGlassIonomerLight = new DataDynamics.ActiveReports.CheckBox();
            this.chkReactionMaterialPrimerBinding = new DataDynamics.ActiveReports.CheckBox();
            this.chkReactionMaterialIsolationLining = new DataDynamics.ActiveReports.CheckBox();
            this.chkReactionMaterialSealant = new DataDynamics.ActiveReports.CheckBox();
            this.chkReactionMaterialProtectiveFilms = new DataDynamics.ActiveReports.CheckBox();
            this.chkReactionMaterialPulpCapping = new DataDynamics.ActiveReports.CheckBox();
            this.chkReactionMaterialEndodontic = new DataDynamics.ActiveReports.CheckBox();
            this.chkReactionMaterialCementing = new DataDynamics.ActiveReports.CheckBox();
            this.chkReactionMaterialCementingWater = new DataDynamics.ActiveReports.CheckBox();
            this.chkReactionMaterialMetalCeramicCeramic = new DataDynamics.ActiveReports.CheckBox();
            this.chkReactionMaterialMetalCeramic = new DataDynamics.ActiveReports.CheckBox();
            this.chkReactionMaterialMetalCeramicMetal = new DataDynamics.ActiveReports.CheckBox();
            this.chkReactionMaterialCementingPlastic = new DataDynamics.ActiveReports.CheckBox();
            this.chkReactionMaterialCrownBridgeOnlays = new DataDynamics.ActiveReports.CheckBox();
            this.chkReactionMaterialCrownBridgeOnlaysMetal = new DataDynamics.ActiveReports.CheckBox();
            this.chkReactionMaterialCrownBridgeOnlaysPlastic = new DataDynamics.ActiveReports.CheckBox();
            this.chkReactionMaterialCrownBridgeOnlaysCeramic = new DataDynamics.ActiveReports.CheckBox();
            this.chkReactionMaterialRemovableProsthesis = new DataDynamics.ActiveReports.CheckBox();
            this.chkReactionMaterialRemovableProsthesisMetal = new DataDynamics.ActiveReports.CheckBox();
            this.chkReactionMaterialRemovableProsthesisPlastic = new DataDynamics.ActiveReports.CheckBox();
            this.chkReactionMaterialIntraoralOrthodontics = new DataDynamics.ActiveReports.CheckBox();
            this.chkReactionMaterialIntraoralOrthodonticsMetal = new DataDynamics.ActiveReports.CheckBox();
            this.chkReactionMaterialIntraoralOrthodonticsPlastic = new DataDynamics.ActiveReports.CheckBox();
            this.chkReactionMaterialExtraoralOrthodontics = new DataDynamics.ActiveReports.CheckBox();
            this.chkReactionMaterialExtraoralOrthodonticsMetal = new DataDynamics.ActiveReports.CheckBox();
            this.chkReactionMaterialExtraoralOrthodonticsPlastic = new DataDynamics.ActiveReports.CheckBox();
            this.chkReactionMaterialOtherTemporary = new DataDynamics.ActiveReports.CheckBox();
            this.chkReactionMaterialTemporaryRemovableProsthesis = new DataDynamics.ActiveReports.CheckBox();
            this.chkReactionMaterialTemporaryFixedProsthesis = new DataDynamics.ActiveReports.CheckBox();
            this.chkReactionMaterialImpression = new DataDynamics.ActiveReports.CheckBox();
            this.chkReactionMaterialImplants = new DataDynamics.ActiveReports.CheckBox();
            this.chkReactionMaterialStomatognatic = new DataDynamics.ActiveReports.CheckBox();
            this.chkReactionMaterialConsumable = new DataDynamics.ActiveReports.CheckBox();
            this.chkReactionMaterialOther = new DataDynamics.ActiveReports.CheckBox();
            this.chkReactionMaterialImpressionHydrocolloid = new DataDynamics.ActiveReports.CheckBox();
            this.chkReactionMaterialImpressionElastomer = new DataDynamics.ActiveReports.CheckBox();
            this.grpProductNameAndManufacturer = new DataDynamics.ActiveReports.TextBox();
            this.line6 = new DataDynamics.ActiveReports.Line();
            this.lblProductNameAndManufacturer = new DataDynamics.ActiveReports.TextBox();
            this.line7 = new DataDynamics.ActiveReports.Line();
            this.line8 = new DataDynamics.ActiveReports.Line();
            this.lblMaterialSecurity = new DataDynamics.ActiveReports.TextBox();
            this.lblReferrals = new DataDynamics.ActiveReports.TextBox();
            this.lblMaterialSecurityDentistHygienistDoctor = new DataDynamics.ActiveReports.TextBox();
            this.lblMaterialSecurityPatient = new DataDynamics.ActiveReports.TextBox();
            this.chkMaterialSecurityDentistHygienistDoctorSafe = new DataDynamics.ActiveReports.CheckBox();
            this.chkMaterialSecurityDentistHygienistDoctorPossible = new DataDynamics.ActiveReports.CheckBox();
            this.chkMaterialSecurityDentistHygienistDoctorNotSure = new DataDynamics.ActiveReports.CheckBox();
            this.chkMaterialSecurityPatientSafe = new DataDynamics.ActiveReports.CheckBox();
            this.chkMaterialSecurityPatientPossible = new DataDynamics.ActiveReports.CheckBox();
            this.chkMaterialSecurityPatientNotSure = new DataDynamics.ActiveReports.CheckBox();
            this.lblReferralsText = new DataDynamics.ActiveReports.TextBox();
            this.chkReferralsNo = new DataDynamics.ActiveReports.CheckBox();
            this.chkReferralsYes = new DataDynamics.ActiveReports.CheckBox();
            this.chkReferralsAdverseGroup = new DataDynamics.ActiveReports.CheckBox();
            this.chkReferralsDentist = new DataDynamics.ActiveReports.CheckBox();
            this.chkReferralsDentalSpecialist = new DataDynamics.ActiveReports.CheckBox();
            this.chkReferralsGP = new DataDynamics.ActiveReports.CheckBox();
            this.chkReferralsMedicalSpecialist = new DataDynamics.ActiveReports.CheckBox();
            this.chkReferralsAlternativeTherapist = new DataDynamics.ActiveReports.CheckBox();
            this.chkReferralsOther = new DataDynamics.ActiveReports.CheckBox();
            this.txtReferralOtherText = new DataDynamics.ActiveReports.TextBox();
            this.lblNotes = new DataDynamics.ActiveReports.TextBox();
            this.lblNotesReceived = new DataDynamics.ActiveReports.TextBox();
            this.txtNotesReceivedText = new DataDynamics.ActiveReports.TextBox();
            this.lblNotesAnswered = new DataDynamics.ActiveReports.TextBox();
            this.txtNotesAnsweredText = new DataDynamics.ActiveReports.TextBox();
            this.lblNotesRegistered = new DataDynamics.ActiveReports.TextBox();
            this.txtNotesRegisteredText = new DataDynamics.ActiveReports.TextBox();
            this.lblNotesClassified = new DataDynamics.ActiveReports.TextBox();
            this.txtNotesClassifiedText = new DataDynamics.ActiveReports.TextBox();
            this.lblNotesSigned = new DataDynamics.ActiveReports.TextBox();
            this.txtNotesSignedText = new DataDynamics.ActiveReports.TextBox();
            this.shape1 = new DataDynamics.ActiveReports.Shape();
            this.lblProfessionalResponse = new DataDynamics.ActiveReports.TextBox();
            this.chkProfessionalResponse = new DataDynamics.ActiveReports.CheckBox();
            this.chkAdditionalFormsSent = new DataDynamics.ActiveReports.CheckBox();
            this.lblAdditionalFormsAmount = new DataDynamics.ActiveReports.TextBox();
            this.txtAdditionalFormsAmountText = new DataDynamics.ActiveReports.TextBox();
            this.lblResponsible = new DataDynamics.ActiveReports.TextBox();
            this.textBox85 = new DataDynamics.ActiveReports.TextBox();
            this.lblPhonenumber = new DataDynamics.ActiveReports.TextBox();
            this.lblFax = new DataDynamics.ActiveReports.TextBox();
            this.lblEmailAddress = new DataDynamics.ActiveReports.TextBox();
            this.lblWebsite = new DataDynamics.ActiveReports.TextBox();
            this.lblThanks = new DataDynamics.ActiveReports.TextBox();
            this.textBox91 = new DataDynamics.ActiveReports.TextBox();
            this.textBox92 = new DataDynamics.ActiveReports.TextBox();
            this.textBox93 = new DataDynamics.ActiveReports.TextBox();
            this.textBox94 = new DataDynamics.ActiveReports.TextBox();
            this.lblAddress = new DataDynamics.ActiveReports.TextBox();
            this.txtAddress = new DataDynamics.ActiveReports.TextBox();
            this.lblPostalCode = new DataDynamics.ActiveReports.TextBox();
            this.txtPostalCode = new DataDynamics.ActiveReports.TextBox();
            this.lblCity = new DataDynamics.ActiveReports.TextBox();
            this.txtCity = new DataDynamics.ActiveReports.TextBox();
            this.lblPhone = new DataDynamics.ActiveReports.TextBox();
            this.txtPhone = new DataDynamics.ActiveReports.TextBox();
            this.lblEmail = new DataDynamics.ActiveReports.TextBox();
            this.txtEmail = new DataDynamics.ActiveReports.TextBox();
            this.lblAge = new DataDynamics.ActiveReports.TextBox();
            this.chkFindingsOtherOther = new DataDynamics.ActiveReports.CheckBox();
            this.txtFindingsOtherOtherText = new DataDynamics.ActiveReports.TextBox();
            this.chkGenderWoman = new DataDynamics.ActiveReports.CheckBox();
            this.chkGenderMan = new DataDynamics.ActiveReports.CheckBox();
            this.line9 = new DataDynamics.ActiveReports.Line();
            this.pageFooter = new DataDynamics.ActiveReports.PageFooter();
            this.lblAgeYears = new DataDynamics.ActiveReports.TextBox();
            ((System.ComponentModel.ISupportInitialize)(this.txtAdverse)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtAdverseReportHeader)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtAdverseReportDescription)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtProductNameAndManufacturer)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtInfo)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtNote)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblName)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtName)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblCompletionDate)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtCompletionDate)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblClinicType)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkClinicTypeDentist)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkClinicTypePublic)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkClinicTypeHygienist)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkClinicTypePrivate)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblClinicTypeSpecialization)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtClinicTypeSpecialization)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblSpecializedSpecialization)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtSpecializedSpecialization)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkSpecializedDoctor)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkSpecializedPrimaryPrivate)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkSpecializedHospital)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblPatientInformation)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtBackground)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblGender)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtAge)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblGeneralDiseasesDiagnosis)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtMedicationUse)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblMedicationUse)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtHypersensitivityAllergy)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblHypersensitivityAllergy)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtGeneralDiseasesDiagnosis)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkPatientAlertYes)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkPatientAlertNo)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblFirstAppearanceReaction)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtFirstAppearanceReactionYear)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblPatientAlert)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblAppearanceAfterTreatment)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkAppearanceAfterTreatmentImmediately)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkAppearanceAfterTreatmentDay)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkAppearanceAfterTreatmentWeek)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkAppearanceAfterTreatmentMonth)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkAppearanceAfterTreatmentYear)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkAppearanceAfterTreatmentUnknown)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblSymptomsAndFindings)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblSymptoms)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkFindingsNone)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblSymptomsIntraoral)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkSymptomsLipsFaceJawBurn)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkSymptomsIntraoralPain)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkSymptomsIntraoralTasteDisorder)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkSymptomsLipsFaceJawNumb)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkSymptomsIntraoralDry)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkSymptomsIntraoralHypersalivation)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblSymptomsLipsFaceJaw)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkSymptomsIntraoralBurn)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkSymptomsLipsFaceJawPain)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkSymptomsIntraoralNumb)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkSymptomsLipsFaceJawSkin)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkSymptomsLipsFaceJawTMSProblems)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblSymptomsGeneralReactions)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkSymptomsGeneralReactionsMusclesJoints)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkSymptomsGeneralReactionsStomachIntestines)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkSymptomsGeneralReactionsHeartCirculation)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkSymptomsGeneralReactionsEyesSight)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkSymptomsGeneralReactionsSkin)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkSymptomsGeneralReactionsEarsNoseThroat)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblSymptomsOther)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkSymptomsOtherFatigue)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkSymptomsOtherDizziness)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkSymptomsOtherHeadache)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkSymptomsOtherMemoryDisturbance)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkSymptomsOtherConcentrationDisturbance)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkSymptomsOtherAnxiety)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkSymptomsOtherDepression)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkSymptomsOtherAgitation)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkSymptomsOtherOther)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtSymptomsOtherOtherText)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblFindings)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkSymptomsNone)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblFindingsIntraoral)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkFindingsIntraoralOther)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtFindingsIntraoralOtherText)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkFindingsIntraoralLineaAlba)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkFindingsIntraoralAmalgamTattoo)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkFindingsIntraoralImpressions)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkFindingsIntraoralAtropy)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkFindingsIntraoralRedness)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkFindingsLipsFaceJawWoundBlister)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkFindingsIntraoralWhiteLesions)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkFindingsIntraoralSwellingEdema)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblFindingsLipsFaceJaw)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkFindingsLipsFaceJawSwellingEdema)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkFindingsIntraoralWoundBlister)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkFindingsLipsFaceJawErythemaRedness)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkFindingsLipsFaceJawRashEczema)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkFindingsLipsFaceJawPalpableLymphNodes)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkFindingsLipsFaceJawTMSDysfunction)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkFindingsLipsFaceJawReducedSensibility)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkFindingsLipsFaceJawOther)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtFindingsLipsFaceJawOtherText)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblOtherFindings)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblFindingsOtherLocation)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkFindingsOtherSwellingEdema)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtFindingsOtherSwellingEdemaText)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkFindingsOtherUrticaria)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtFindingsOtherUrticariaText)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkFindingsOtherWoundBlister)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtFindingsOtherWoundBlisterText)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkFindingsOtherRashEczema)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtFindingsOtherRashEczemaText)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkFindingsOtherErythemaRedness)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtFindingsOtherErythemaRednessText)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblReactionTreatment)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkReactionTreatmentFillings)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkReactionTreatmentOnlaysFacade)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkReactionTreatmentFixedProsthetic)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkReactionTreatmentRemovableProsthetic)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkReactionTreatmentStomatognatic)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkReactionTreatmentTemporary)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkReactionTreatmentEndodontic)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkReactionTreatmentPeriodontal)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkReactionTreatmentOralSurgery)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkReactionTreatmentOrthodontics)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkReactionTreatmentPreventive)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkReactionTreatmentOther)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtReactionTreatmentOtherText)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblReactionMaterial)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkReactionMaterialAmalgam)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkReactionMaterialComposite)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkReactionMaterialCompomer)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkReactionMaterialGlassIonomer)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkReactionMaterialGlassIonomerChemical)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkReactionMaterialGlassIonomerLight)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkReactionMaterialPrimerBinding)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkReactionMaterialIsolationLining)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkReactionMaterialSealant)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkReactionMaterialProtectiveFilms)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkReactionMaterialPulpCapping)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkReactionMaterialEndodontic)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkReactionMaterialCementing)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkReactionMaterialCementingWater)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkReactionMaterialMetalCeramicCeramic)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkReactionMaterialMetalCeramic)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkReactionMaterialMetalCeramicMetal)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkReactionMaterialCementingPlastic)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkReactionMaterialCrownBridgeOnlays)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkReactionMaterialCrownBridgeOnlaysMetal)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkReactionMaterialCrownBridgeOnlaysPlastic)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkReactionMaterialCrownBridgeOnlaysCeramic)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkReactionMaterialRemovableProsthesis)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkReactionMaterialRemovableProsthesisMetal)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkReactionMaterialRemovableProsthesisPlastic)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkReactionMaterialIntraoralOrthodontics)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkReactionMaterialIntraoralOrthodonticsMetal)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkReactionMaterialIntraoralOrthodonticsPlastic)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkReactionMaterialExtraoralOrthodontics)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkReactionMaterialExtraoralOrthodonticsMetal)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkReactionMaterialExtraoralOrthodonticsPlastic)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkReactionMaterialOtherTemporary)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkReactionMaterialTemporaryRemovableProsthesis)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkReactionMaterialTemporaryFixedProsthesis)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkReactionMaterialImpression)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkReactionMaterialImplants)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkReactionMaterialStomatognatic)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkReactionMaterialConsumable)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkReactionMaterialOther)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkReactionMaterialImpressionHydrocolloid)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkReactionMaterialImpressionElastomer)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.grpProductNameAndManufacturer)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblProductNameAndManufacturer)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblMaterialSecurity)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblReferrals)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblMaterialSecurityDentistHygienistDoctor)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblMaterialSecurityPatient)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkMaterialSecurityDentistHygienistDoctorSafe)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkMaterialSecurityDentistHygienistDoctorPossible)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkMaterialSecurityDentistHygienistDoctorNotSure)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkMaterialSecurityPatientSafe)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkMaterialSecurityPatientPossible)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkMaterialSecurityPatientNotSure)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblReferralsText)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkReferralsNo)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkReferralsYes)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkReferralsAdverseGroup)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkReferralsDentist)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkReferralsDentalSpecialist)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkReferralsGP)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkReferralsMedicalSpecialist)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkReferralsAlternativeTherapist)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkReferralsOther)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtReferralOtherText)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblNotes)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblNotesReceived)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtNotesReceivedText)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblNotesAnswered)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtNotesAnsweredText)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblNotesRegistered)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtNotesRegisteredText)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblNotesClassified)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtNotesClassifiedText)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblNotesSigned)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtNotesSignedText)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblProfessionalResponse)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkProfessionalResponse)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkAdditionalFormsSent)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblAdditionalFormsAmount)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtAdditionalFormsAmountText)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblResponsible)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.textBox85)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblPhonenumber)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblFax)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblEmailAddress)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblWebsite)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblThanks)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.textBox91)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.textBox92)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.textBox93)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.textBox94)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblAddress)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtAddress)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblPostalCode)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtPostalCode)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblCity)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtCity)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblPhone)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtPhone)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblEmail)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtEmail)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblAge)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkFindingsOtherOther)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtFindingsOtherOtherText)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkGenderWoman)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkGenderMan)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblAgeYears)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this)).BeginInit();
            // 
            // pageHeader
            // 
            this.pageHeader.Height = 0F;
            this.pageHeader.Name = "pageHeader";
            // 
            // txtAdverse
            // 
            this.txtAdverse.Height = 0.39F;
            this.txtAdverse.Left = 9.240001F;
            this.txtAdverse.Name = "txtAdverse";
            this.txtAdverse.Style = "color: Black; font-size: 8pt; text-align: right";
            this.txtAdverse.Text = "Adverse reaction group for dental biomaterials";
            this.txtAdverse.Top = 0.111F;
            this.txtAdverse.Width = 1.635F;
            // 
            // txtAdverseReportHeader
            // 
            this.txtAdverseReportHeader.Height = 0.271F;
            this.txtAdverseReportHeader.Left = 4.002F;
            this.txtAdverseReportHeader.Name = "txtAdverseReportHeader";
            this.txtAdverseReportHeader.Style = "color: Black; font-size: 16pt; font-weight: bold; text-align: center; ddo-char-s" +
            "et: 0";
            this.txtAdverseReportHeader.Text = "ADVERSE EVENT REPORT";
            this.txtAdverseReportHeader.Top = 0.03F;
            this.txtAdverseReportHeader.Width = 3.021F;
            // 
            // txtAdverseReportDescription
            // 
            this.txtAdverseReportDescription.Height = 0.2F;
            this.txtAdverseReportDescription.Left = 2F;
            this.txtAdverseReportDescription.Name = "txtAdverseReportDescription";
            this.txtAdverseReportDescription.Style = "color: Black; text-align: center";
            this.txtAdverseReportDescription.Text = "REPORT OF ADVERSE REACTIONS/SIDE EFFECTS ASSOCIATED WITH DENTAL MATERIALS";
            this.txtAdverseReportDescription.Top = 0.301F;
            this.txtAdverseReportDescription.Width = 6.615F;
            // 
            // detail
            // 
            this.detail.ColumnSpacing = 0F;
            this.detail.Controls.AddRange(new DataDynamics.ActiveReports.ARControl[] {
            this.txtProductNameAndManufacturer,
            this.line1,
            this.txtInfo,
            this.txtNote,
            this.lblName,
            this.txtName,
            this.lblCompletionDate,
            this.txtCompletionDate,
            this.lblClinicType,
            this.chkClinicTypeDentist,
            this.chkClinicTypePublic,
            this.chkClinicTypeHygienist,
            this.chkClinicTypePrivate,
            this.lblClinicTypeSpecialization,
            this.txtClinicTypeSpecialization,
            this.lblSpecializedSpecialization,
            this.txtSpecializedSpecialization,
            this.chkSpecializedDoctor,
            this.chkSpecializedPrimaryPrivate,
            this.chkSpecializedHospital,
            this.line2,
            this.lblPatientInformation,
            this.txtBackground,
            this.lblGender,
            this.txtAge,
            this.lblGeneralDiseasesDiagnosis,
            this.txtMedicationUse,
            this.lblMedicationUse,
            this.txtHypersensitivityAllergy,
            this.lblHypersensitivityAllergy,
            this.txtGeneralDiseasesDiagnosis,
            this.chkPatientAlertYes,
            this.chkPatientAlertNo,
            this.lblFirstAppearanceReaction,
            this.txtFirstAppearanceReactionYear,
            this.lblPatientAlert,
            this.lblAppearanceAfterTreatment,
            this.chkAppearanceAfterTreatmentImmediately,
            this.chkAppearanceAfterTreatmentDay,
            this.chkAppearanceAfterTreatmentWeek,
            this.chkAppearanceAfterTreatmentMonth,
            this.chkAppearanceAfterTreatmentYear,
            this.chkAppearanceAfterTreatmentUnknown,
            this.line3,
            this.lblSymptomsAndFindings,
            this.lblSymptoms,
            this.chkFindingsNone,
            this.lblSymptomsIntraoral,
            this.chkSymptomsLipsFaceJawBurn,
            this.chkSymptomsIntraoralPain,
            this.chkSymptomsIntraoralTasteDisorder,
            this.chkSymptomsLipsFaceJawNumb,
            this.chkSymptomsIntraoralDry,
            this.chkSymptomsIntraoralHypersalivation,
            this.lblSymptomsLipsFaceJaw,
            this.chkSymptomsIntraoralBurn,
            this.chkSymptomsLipsFaceJawPain,
            this.chkSymptomsIntraoralNumb,
            this.chkSymptomsLipsFaceJawSkin,
            this.chkSymptomsLipsFaceJawTMSProblems,
            this.lblSymptomsGeneralReactions,
            this.chkSymptomsGeneralReactionsMusclesJoints,
            this.chkSymptomsGeneralReactionsStomachIntestines,
            this.chkSymptomsGeneralReactionsHeartCirculation,
            this.chkSymptomsGeneralReactionsEyesSight,
            this.chkSymptomsGeneralReactionsSkin,
            this.chkSymptomsGeneralReactionsEarsNoseThroat,
            this.lblSymptomsOther,
            this.chkSymptomsOtherFatigue,
            this.chkSymptomsOtherDizziness,
            this.chkSymptomsOtherHeadache,
            this.chkSymptomsOtherMemoryDisturbance,
            this.chkSymptomsOtherConcentrationDisturbance,
            this.chkSymptomsOtherAnxiety,
            this.chkSymptomsOtherDepression,
            this.chkSymptomsOtherAgitation,
            this.chkSymptomsOtherOther,
            this.txtSymptomsOtherOtherText,
            this.lblFindings,
            this.chkSymptomsNone,
            this.lblFindingsIntraoral,
            this.chkFindingsIntraoralOther,
            this.txtFindingsIntraoralOtherText,
            this.chkFindingsIntraoralLineaAlba,
            this.chkFindingsIntraoralAmalgamTattoo,
            this.chkFindingsIntraoralImpressions,
            this.chkFindingsIntraoralAtropy,
            this.chkFindingsIntraoralRedness,
            this.chkFindingsLipsFaceJawWoundBlister,
            this.chkFindingsIntraoralWhiteLesions,
            this.chkFindingsIntraoralSwellingEdema,
            this.lblFindingsLipsFaceJaw,
            this.chkFindingsLipsFaceJawSwellingEdema,
            this.chkFindingsIntraoralWoundBlister,
            this.chkFindingsLipsFaceJawErythemaRedness,
            this.chkFindingsLipsFaceJawRashEczema,
            this.chkFindingsLipsFaceJawPalpableLymphNodes,
            this.chkFindingsLipsFaceJawTMSDysfunction,
            this.chkFindingsLipsFaceJawReducedSensibility,
            this.chkFindingsLipsFaceJawOther,
            this.txtFindingsLipsFaceJawOtherText,
            this.lblOtherFindings,
            this.lblFindingsOtherLocation,
            this.chkFindingsOtherSwellingEdema,
            this.txtFindingsOtherSwellingEdemaText,
            this.chkFindingsOtherUrticaria,
            this.txtFindingsOtherUrticariaText,
            this.chkFindingsOtherWoundBlister,
            this.txtFindingsOtherWoundBlisterText,
            this.chkFindingsOtherRashEczema,
            this.txtFindingsOtherRashEczemaText,
            this.chkFindingsOtherErythemaRedness,
            this.txtFindingsOtherErythemaRednessText,
            this.line4,
            this.txtAdverseReportHeader,
            this.txtAdverseReportDescription,
            this.txtAdverse,
            this.lblReactionTreatment,
            this.chkReactionTreatmentFillings,
            this.chkReactionTreatmentOnlaysFacade,
            this.chkReactionTreatmentFixedProsthetic,
            this.chkReactionTreatmentRemovableProsthetic,
            this.chkReactionTreatmentStomatognatic,
            this.chkReactionTreatmentTemporary,
            this.chkReactionTreatmentEndodontic,
            this.chkReactionTreatmentPeriodontal,
            this.chkReactionTreatmentOralSurgery,
            this.chkReactionTreatmentOrthodontics,
            this.chkReactionTreatmentPreventive,
            this.chkReactionTreatmentOther,
            this.txtReactionTreatmentOtherText,
            this.line5,
            this.lblReactionMaterial,
            this.chkReactionMaterialAmalgam,
            this.chkReactionMaterialComposite,
            this.chkReactionMaterialCompomer,
            this.chkReactionMaterialGlassIonomer,
            this.chkReactionMaterialGlassIonomerChemical,
            this.chkReactionMaterialGlassIonomerLight,
            this.chkReactionMaterialPrimerBinding,
            this.chkReactionMaterialIsolationLining,
            this.chkReactionMaterialSealant,
            this.chkReactionMaterialProtectiveFilms,
            this.chkReactionMaterialPulpCapping,
            this.chkReactionMaterialEndodontic,
            this.chkReactionMaterialCementing,
            this.chkReactionMaterialCementingWater,
            this.chkReactionMaterialMetalCeramicCeramic,
            this.chkReactionMaterialMetalCeramic,
            this.chkReactionMaterialMetalCeramicMetal,
            this.chkReactionMaterialCementingPlastic,
            this.chkReactionMaterialCrownBridgeOnlays,
            this.chkReactionMaterialCrownBridgeOnlaysMetal,
            this.chkReactionMaterialCrownBridgeOnlaysPlastic,
            this.chkReactionMaterialCrownBridgeOnlaysCeramic,
            this.chkReactionMaterialRemovableProsthesis,
            this.chkReactionMaterialRemovableProsthesisMetal,
            this.chkReactionMaterialRemovableProsthesisPlastic,
            this.chkReactionMaterialIntraoralOrthodontics,
            this.chkReactionMaterialIntraoralOrthodonticsMetal,
            this.chkReactionMaterialIntraoralOrthodonticsPlastic,
            this.chkReactionMaterialExtraoralOrthodontics,
            this.chkReactionMaterialExtraoralOrthodonticsMetal,
            this.chkReactionMaterialExtraoralOrthodonticsPlastic,
            this.chkReactionMaterialOtherTemporary,
            this.chkReactionMaterialTemporaryRemovableProsthesis,
            this.chkReactionMaterialTemporaryFixedProsthesis,
            this.chkReactionMaterialImpression,
            this.chkReactionMaterialImplants,
            this.chkReactionMaterialStomatognatic,
            this.chkReactionMaterialConsumable,
            this.chkReactionMaterialOther,
            this.chkReactionMaterialImpressionHydrocolloid,
            this.chkReactionMaterialImpressionElastomer,
            this.grpProductNameAndManufacturer,
            this.line6,
            this.lblProductNameAndManufacturer,
            this.line7,
            this.line8,
            this.lblMaterialSecurity,
            this.lblReferrals,
            this.lblMaterialSecurityDentistHygienistDoctor,
            this.lblMaterialSecurityPatient,
            this.chkMaterialSecurityDentistHygienistDoctorSafe,
            this.chkMaterialSecurityDentistHygienistDoctorPossible,
            this.chkMaterialSecurityDentistHygienistDoctorNotSure,
            this.chkMaterialSecurityPatientSafe,
            this.chkMaterialSecurityPatientPossible,
            this.chkMaterialSecurityPatientNotSure,
            this.lblReferralsText,
            this.chkReferralsNo,
            this.chkReferralsYes,
            this.chkReferralsAdverseGroup,
            this.chkReferralsDentist,
            this.chkReferralsDentalSpecialist,
            this.chkReferralsGP,
            this.chkReferralsMedicalSpecialist,
            this.chkReferralsAlternativeTherapist,
            this.chkReferralsOther,
            this.txtReferralOtherText,
            this.lblNotes,
            this.lblNotesReceived,
            this.txtNotesReceivedText,
            this.lblNotesAnswered,
            this.txtNotesAnsweredText,
            this.lblNotesRegistered,
            this.txtNotesRegisteredText,
            this.lblNotesClassified,
            this.txtNotesClassifiedText,
            this.lblNotesSigned,
            this.txtNotesSignedText,
            this.shape1,
            this.lblProfessionalResponse,
            this.chkProfessionalResponse,
            this.chkAdditionalFormsSent,
            this.lblAdditionalFormsAmount,
            this.txtAdditionalFormsAmountText,
            this.lblResponsible,
            this.textBox85,
            this.lblPhonenumber,
            this.lblFax,
            this.lblEmailAddress,
            this.lblWebsite,
            this.lblThanks,
            this.textBox91,
            this.textBox92,
            this.textBox93,
            this.textBox94,
            this.lblAddress,
            this.txtAddress,
            this.lblPostalCode,
            this.txtPostalCode,
            this.lblCity,
            this.txtCity,
            this.lblPhone,
            this.txtPhone,
            this.lblEmail,
            this.txtEmail,
            this.lblAge,
            this.chkFindingsOtherOther,
            this.txtFindingsOtherOtherText,
            this.chkGenderWoman,
            this.chkGenderMan,
            this.line9,
            this.lblAgeYears});
            this.detail.Height = 15.40833F;
            this.detail.Name = "detail";
            // 
            // txtProductNameAndManufacturer
            // 
            this.txtProductNameAndManufacturer.Height = 4F;
            this.txtProductNameAndManufacturer.Left = 3.69F;
            this.txtProductNameAndManufacturer.Name = "txtProductNameAndManufacturer";
            this.txtProductNameAndManufacturer.Style = "font-size: 7.5pt";
            this.txtProductNameAndManufacturer.Text = null;
            this.txtProductNameAndManufacturer.Top = 8.314F;
            this.txtProductNameAndManufacturer.Width = 4.190001F;
            // 
            // line1
            // 
            this.line1.Height = 6.72F;
            this.line1.Left = 2.75F;
            this.line1.LineWeight = 1F;
            this.line1.Name = "line1";
            this.line1.Top = 1F;
            this.line1.Width = 0F;
            this.line1.X1 = 2.75F;
            this.line1.X2 = 2.75F;
            this.line1.Y1 = 1F;
            this.line1.Y2 = 7.72F;
            // 
            // txtInfo
            // 
            this.txtInfo.Height = 2.05F;
            this.txtInfo.Left = 0.06F;
            this.txtInfo.Name = "txtInfo";
            this.txtInfo.Style = "font-size: 8pt; font-style: italic";
            InitializeComponentPart2();
            InitializeComponentPart3();
        }
    }
}
