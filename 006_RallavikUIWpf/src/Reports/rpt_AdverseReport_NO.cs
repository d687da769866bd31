/*
 * Declares the layout controls of an ActiveReports report for a Norwegian-suffixed
 * adverse-reaction form. The controls are three report sections plus the text boxes, check boxes,
 * lines and one shape that sit on them, and a private property typed as the `AdversePrintoutNO`
 * printout entity. Each field is explicitly initialized to null, so any code that reads a control
 * before it is assigned gets a `NullReferenceException`. Because the class is partial, these
 * fields are shared by every part of the class. Fields are declared roughly in form order:
 * reporter, clinic, patient, symptoms, findings, treatment, material, assessment, referrals, notes
 * and contact details.
 */
using System.ComponentModel;
using DataDynamics.ActiveReports;
using DataDynamics.ActiveReports.Document;
using OPUS.BusinessLogic.Entities.DynamicPrintouts;


namespace Rallavik.UI.Wpf.Reports
{
    public partial class rpt_AdverseReport_NO : ActiveReport
	{
		#region ActiveReports Designer generated code
        /// <summary>
        /// These are the three bands of the report. In ActiveReports, a `PageHeader` prints at the
        /// top of every page, the `Detail` band prints once per data record, and a `PageFooter`
        /// prints at the bottom of every page, so a control placed in the wrong band repeats or
        /// disappears accordingly.
        /// </summary>
        private PageHeader pageHeader = null;
        private Detail detail = null;
        private PageFooter pageFooter = null;
        /// <summary>
        /// The header, description and adverse text boxes sit above the first separator line. Their
        /// content is whatever is assigned to their `Text` or bound via `DataField`, since nothing
        /// here sets either.
        /// </summary>
        private TextBox txtAdverseReportHeader = null;
        private TextBox txtAdverseReportDescription = null;
        private TextBox txtAdverse = null;
        private Line line1 = null;
        private TextBox txtInfo = null;
        private TextBox txtNote = null;
        /// <summary>
        /// Fields prefixed `lbl` are typed `TextBox`, not `Label`, so they can hold data-bound or
        /// changed text just like their `txt` counterparts. Don't assume a label is static when
        /// editing it.
        /// </summary>
        private TextBox lblName = null;
        private TextBox txtName = null;
        private TextBox lblCompletionDate = null;
        private TextBox txtCompletionDate = null;
        private TextBox lblClinicType = null;
        /// <summary>
        /// There are four clinic-type check boxes. Each `CheckBox` keeps its own `Checked` state,
        /// and nothing in these declarations groups them. Any exclusivity between dentist/hygienist
        /// or public/private must come from the code that sets them.
        /// </summary>
        private CheckBox chkClinicTypeDentist = null;
        private CheckBox chkClinicTypePublic = null;
        private CheckBox chkClinicTypeHygienist = null;
        private CheckBox chkClinicTypePrivate = null;
        private TextBox lblClinicTypeSpecialization = null;
        private TextBox txtClinicTypeSpecialization = null;
        private TextBox lblSpecializedSpecialization = null;
        private TextBox txtSpecializedSpecialization = null;
        /// <summary>
        /// The specialist check boxes pair with `lblSpecializedSpecialization` and
        /// `txtSpecializedSpecialization` above. The same one-label, one-value pattern is used for
        /// the clinic specialization.
        /// </summary>
        private CheckBox chkSpecializedDoctor = null;
        private CheckBox chkSpecializedPrimaryPrivate = null;
        private CheckBox chkSpecializedHospital = null;
        private Line line2 = null;
        private TextBox lblPatientInformation = null;
        private TextBox txtBackground = null;
        /// <summary>
        /// Patient background fields mix free text (age, diagnoses, medication, allergy) with check
        /// boxes. `lblGender` has no matching text box; gender is carried by `chkGenderWoman` and
        /// `chkGenderMan`, declared near the end of the class.
        /// </summary>
        private TextBox lblGender = null;
        private TextBox txtAge = null;
        private TextBox lblGeneralDiseasesDiagnosis = null;
        private TextBox txtMedicationUse = null;
        private TextBox lblMedicationUse = null;
        private TextBox txtHypersensitivityAllergy = null;
        private TextBox lblHypersensitivityAllergy = null;
        private TextBox txtGeneralDiseasesDiagnosis = null;
        /// <summary>
        /// Yes and No are two independent check boxes rather than one boolean. Both, or neither,
        /// can be checked unless the populating code prevents it.
        /// </summary>
        private CheckBox chkPatientAlertYes = null;
        private CheckBox chkPatientAlertNo = null;
        private TextBox lblFirstAppearanceReaction = null;
        private TextBox txtFirstAppearanceReactionYear = null;
        private TextBox lblPatientAlert = null;
        private TextBox lblAppearanceAfterTreatment = null;
        /// <summary>
        /// There are six time-after-treatment options, from immediately to unknown. As with the
        /// other check box groups, these are separate controls, so several can print as checked at
        /// once.
        /// </summary>
        private CheckBox chkAppearanceAfterTreatmentImmediately = null;
        private CheckBox chkAppearanceAfterTreatmentDay = null;
        private CheckBox chkAppearanceAfterTreatmentWeek = null;
        private CheckBox chkAppearanceAfterTreatmentMonth = null;
        private CheckBox chkAppearanceAfterTreatmentYear = null;
        private CheckBox chkAppearanceAfterTreatmentUnknown = null;
        private Line line3 = null;
        /// <summary>
        /// The symptom area is split into intraoral, lips/face/jaw, general reactions and other.
        /// Each subgroup has a `lbl` heading followed by its check boxes. The symptom groups and
        /// the later findings groups each include a "none" box declared alongside them.
        /// </summary>
        private TextBox lblSymptomsAndFindings = null;
        private TextBox lblSymptoms = null;
        private CheckBox chkFindingsNone = null;
        private TextBox lblSymptomsIntraoral = null;
        private CheckBox chkSymptomsLipsFaceJawBurn = null;
        private CheckBox chkSymptomsIntraoralPain = null;
        private CheckBox chkSymptomsIntraoralTasteDisorder = null;
        private CheckBox chkSymptomsLipsFaceJawNumb = null;
        private CheckBox chkSymptomsIntraoralDry = null;
        private CheckBox chkSymptomsIntraoralHypersalivation = null;
        private TextBox lblSymptomsLipsFaceJaw = null;
        private CheckBox chkSymptomsIntraoralBurn = null;
        private CheckBox chkSymptomsLipsFaceJawPain = null;
        private CheckBox chkSymptomsIntraoralNumb = null;
        private CheckBox chkSymptomsLipsFaceJawSkin = null;
        private CheckBox chkSymptomsLipsFaceJawTMSProblems = null;
        private TextBox lblSymptomsGeneralReactions = null;
        private CheckBox chkSymptomsGeneralReactionsMusclesJoints = null;
        private CheckBox chkSymptomsGeneralReactionsStomachIntestines = null;
        private CheckBox chkSymptomsGeneralReactionsHeartCirculation = null;
        private CheckBox chkSymptomsGeneralReactionsEyesSight = null;
        private CheckBox chkSymptomsGeneralReactionsSkin = null;
        private CheckBox chkSymptomsGeneralReactionsEarsNoseThroat = null;
        private TextBox lblSymptomsOther = null;
        private CheckBox chkSymptomsOtherFatigue = null;
        private CheckBox chkSymptomsOtherDizziness = null;
        private CheckBox chkSymptomsOtherHeadache = null;
        private CheckBox chkSymptomsOtherMemoryDisturbance = null;
        private CheckBox chkSymptomsOtherConcentrationDisturbance = null;
        private CheckBox chkSymptomsOtherAnxiety = null;
        private CheckBox chkSymptomsOtherDepression = null;
        private CheckBox chkSymptomsOtherAgitation = null;
        /// <summary>
        /// A trailing "other" check box is paired with a free-text box. The same
        /// check-box-plus-text pattern recurs for intraoral findings, lips/face/jaw findings, other
        /// findings, treatment and referrals. When adding an option of this kind, both controls
        /// must be declared.
        /// </summary>
        private CheckBox chkSymptomsOtherOther = null;
        private TextBox txtSymptomsOtherOtherText = null;
        private TextBox lblFindings = null;
        private CheckBox chkSymptomsNone = null;
        private TextBox lblFindingsIntraoral = null;
        private CheckBox chkFindingsIntraoralOther = null;
        private TextBox txtFindingsIntraoralOtherText = null;
        private CheckBox chkFindingsIntraoralLineaAlba = null;
        private CheckBox chkFindingsIntraoralAmalgamTattoo = null;
        private CheckBox chkFindingsIntraoralImpressions = null;
        private CheckBox chkFindingsIntraoralAtropy = null;
        private CheckBox chkFindingsIntraoralRedness = null;
        private CheckBox chkFindingsLipsFaceJawWoundBlister = null;
        private CheckBox chkFindingsIntraoralWhiteLesions = null;
        private CheckBox chkFindingsIntraoralSwellingEdema = null;
        private TextBox lblFindingsLipsFaceJaw = null;
        private CheckBox chkFindingsLipsFaceJawSwellingEdema = null;
        private CheckBox chkFindingsIntraoralWoundBlister = null;
        private CheckBox chkFindingsLipsFaceJawErythemaRedness = null;
        private CheckBox chkFindingsLipsFaceJawRashEczema = null;
        private CheckBox chkFindingsLipsFaceJawPalpableLymphNodes = null;
        private CheckBox chkFindingsLipsFaceJawTMSDysfunction = null;
        private CheckBox chkFindingsLipsFaceJawReducedSensibility = null;
        private CheckBox chkFindingsLipsFaceJawOther = null;
        private TextBox txtFindingsLipsFaceJawOtherText = null;
        /// <summary>
        /// The other-findings rows each pair a condition check box with a text box under
        /// `lblFindingsOtherLocation`. The text box holds where on the body the finding was seen,
        /// so each row has two controls to keep in step.
        /// </summary>
        private TextBox lblOtherFindings = null;
        private TextBox lblFindingsOtherLocation = null;
        private CheckBox chkFindingsOtherSwellingEdema = null;
        private TextBox txtFindingsOtherSwellingEdemaText = null;
        private CheckBox chkFindingsOtherUrticaria = null;
        private TextBox txtFindingsOtherUrticariaText = null;
        private CheckBox chkFindingsOtherWoundBlister = null;
        private TextBox txtFindingsOtherWoundBlisterText = null;
        private CheckBox chkFindingsOtherRashEczema = null;
        private TextBox txtFindingsOtherRashEczemaText = null;
        private CheckBox chkFindingsOtherErythemaRedness = null;
        private TextBox txtFindingsOtherErythemaRednessText = null;
        private Line line4 = null;
        private TextBox lblReactionTreatment = null;
        /// <summary>
        /// Treatment categories thought to have caused the reaction are listed here.
        /// `chkReactionTreatmentOther` and `txtReactionTreatmentOtherText` close the group.
        /// </summary>
        private CheckBox chkReactionTreatmentFillings = null;
        private CheckBox chkReactionTreatmentOnlaysFacade = null;
        private CheckBox chkReactionTreatmentFixedProsthetic = null;
        private CheckBox chkReactionTreatmentRemovableProsthetic = null;
        private CheckBox chkReactionTreatmentStomatognatic = null;
        private CheckBox chkReactionTreatmentTemporary = null;
        private CheckBox chkReactionTreatmentEndodontic = null;
        private CheckBox chkReactionTreatmentPeriodontal = null;
        private CheckBox chkReactionTreatmentOralSurgery = null;
        private CheckBox chkReactionTreatmentOrthodontics = null;
        private CheckBox chkReactionTreatmentPreventive = null;
        private CheckBox chkReactionTreatmentOther = null;
        private TextBox txtReactionTreatmentOtherText = null;
        private Line line5 = null;
        private TextBox lblReactionMaterial = null;
        /// <summary>
        /// Material check boxes form a two-level list. A parent such as
        /// `chkReactionMaterialGlassIonomer` is followed by sub-options (chemical or light curing;
        /// metal, plastic or ceramic for crowns and prostheses). The declarations create no link
        /// between parent and children, so checking a child does not check its parent.
        /// </summary>
        private CheckBox chkReactionMaterialAmalgam = null;
        private CheckBox chkReactionMaterialComposite = null;
        private CheckBox chkReactionMaterialCompomer = null;
        private CheckBox chkReactionMaterialGlassIonomer = null;
        private CheckBox chkReactionMaterialGlassIonomerChemical = null;
        private CheckBox chkReactionMaterialGlassIonomerLight = null;
        private CheckBox chkReactionMaterialPrimerBinding = null;
        private CheckBox chkReactionMaterialIsolationLining = null;
        private CheckBox chkReactionMaterialSealant = null;
        private CheckBox chkReactionMaterialProtectiveFilms = null;
        private CheckBox chkReactionMaterialPulpCapping = null;
        private CheckBox chkReactionMaterialEndodontic = null;
        private CheckBox chkReactionMaterialCementing = null;
        private CheckBox chkReactionMaterialCementingWater = null;
        private CheckBox chkReactionMaterialMetalCeramicCeramic = null;
        private CheckBox chkReactionMaterialMetalCeramic = null;
        private CheckBox chkReactionMaterialMetalCeramicMetal = null;
        private CheckBox chkReactionMaterialCementingPlastic = null;
        private CheckBox chkReactionMaterialCrownBridgeOnlays = null;
        private CheckBox chkReactionMaterialCrownBridgeOnlaysMetal = null;
        private CheckBox chkReactionMaterialCrownBridgeOnlaysPlastic = null;
        private CheckBox chkReactionMaterialCrownBridgeOnlaysCeramic = null;
        private CheckBox chkReactionMaterialRemovableProsthesis = null;
        private CheckBox chkReactionMaterialRemovableProsthesisMetal = null;
        private CheckBox chkReactionMaterialRemovableProsthesisPlastic = null;
        private CheckBox chkReactionMaterialIntraoralOrthodontics = null;
        private CheckBox chkReactionMaterialIntraoralOrthodonticsMetal = null;
        private CheckBox chkReactionMaterialIntraoralOrthodonticsPlastic = null;
        private CheckBox chkReactionMaterialExtraoralOrthodontics = null;
        private CheckBox chkReactionMaterialExtraoralOrthodonticsMetal = null;
        private CheckBox chkReactionMaterialExtraoralOrthodonticsPlastic = null;
        private CheckBox chkReactionMaterialOtherTemporary = null;
        private CheckBox chkReactionMaterialTemporaryRemovableProsthesis = null;
        private CheckBox chkReactionMaterialTemporaryFixedProsthesis = null;
        private CheckBox chkReactionMaterialImpression = null;
        private CheckBox chkReactionMaterialImplants = null;
        private CheckBox chkReactionMaterialStomatognatic = null;
        private CheckBox chkReactionMaterialConsumable = null;
        private CheckBox chkReactionMaterialOther = null;
        private CheckBox chkReactionMaterialImpressionHydrocolloid = null;
        private CheckBox chkReactionMaterialImpressionElastomer = null;
        /// <summary>
        /// `grpProductNameAndManufacturer` is a `TextBox` despite its `grp` prefix. It does not
        /// contain the label and value declared after it; ActiveReports controls in a section are
        /// positioned independently.
        /// </summary>
        private TextBox grpProductNameAndManufacturer = null;
        private Line line6 = null;
        private TextBox lblProductNameAndManufacturer = null;
        private TextBox txtProductNameAndManufacturer = null;
        private Line line7 = null;
        private Line line8 = null;
        /// <summary>
        /// Material safety is assessed twice, once by the clinician and once by the patient. Each
        /// assessment has the same three choices, giving parallel rows of check boxes that must be
        /// changed together.
        /// </summary>
        private TextBox lblMaterialSecurity = null;
        private TextBox lblReferrals = null;
        private TextBox lblMaterialSecurityDentistHygienistDoctor = null;
        private TextBox lblMaterialSecurityPatient = null;
        private CheckBox chkMaterialSecurityDentistHygienistDoctorSafe = null;
        private CheckBox chkMaterialSecurityDentistHygienistDoctorPossible = null;
        private CheckBox chkMaterialSecurityDentistHygienistDoctorNotSure = null;
        private CheckBox chkMaterialSecurityPatientSafe = null;
        private CheckBox chkMaterialSecurityPatientPossible = null;
        private CheckBox chkMaterialSecurityPatientNotSure = null;
        private TextBox lblReferralsText = null;
        /// <summary>
        /// Referral No and Yes are followed by the referral targets. Like the other groups, these
        /// are independent check boxes, so the targets can be checked even when No is checked
        /// unless the filling code forbids it.
        /// </summary>
        private CheckBox chkReferralsNo = null;
        private CheckBox chkReferralsYes = null;
        private CheckBox chkReferralsAdverseGroup = null;
        private CheckBox chkReferralsDentist = null;
        private CheckBox chkReferralsDentalSpecialist = null;
        private CheckBox chkReferralsGP = null;
        private CheckBox chkReferralsMedicalSpecialist = null;
        private CheckBox chkReferralsAlternativeTherapist = null;
        private CheckBox chkReferralsOther = null;
        private TextBox txtReferralOtherText = null;
        private TextBox lblNotes = null;
        /// <summary>
        /// Handling notes are five `lbl`/`txt` pairs covering received, answered, registered,
        /// classified and signed.
        /// </summary>
        private TextBox lblNotesReceived = null;
        private TextBox txtNotesReceivedText = null;
        private TextBox lblNotesAnswered = null;
        private TextBox txtNotesAnsweredText = null;
        private TextBox lblNotesRegistered = null;
        private TextBox txtNotesRegisteredText = null;
        private TextBox lblNotesClassified = null;
        private TextBox txtNotesClassifiedText = null;
        private TextBox lblNotesSigned = null;
        private TextBox txtNotesSignedText = null;
        /// <summary>
        /// `shape1` is the only `Shape` in the report and likely frames part of the form. Its size
        /// and position are not set in these declarations.
        /// </summary>
        private Shape shape1 = null;
        /// <summary>
        /// The professional-response and additional-forms check boxes go with a text box for the
        /// number of forms sent. The count is a `TextBox`, so it prints as text with no numeric
        /// validation.
        /// </summary>
        private TextBox lblProfessionalResponse = null;
        private CheckBox chkProfessionalResponse = null;
        private CheckBox chkAdditionalFormsSent = null;
        private TextBox lblAdditionalFormsAmount = null;
        private TextBox txtAdditionalFormsAmountText = null;
        private TextBox lblResponsible = null;
        private TextBox textBox85 = null;
        private TextBox lblPhonenumber = null;
        private TextBox lblFax = null;
        private TextBox lblEmailAddress = null;
        private TextBox lblWebsite = null;
        private TextBox lblThanks = null;
        private TextBox textBox91 = null;
        private TextBox textBox92 = null;
        private TextBox textBox93 = null;
        private TextBox textBox94 = null;
        /// <summary>
        /// Reporter contact details are label/value pairs for address, postal code, city, phone and
        /// email. `txtEmail` is declared after the findings-other controls rather than beside
        /// `lblEmail`; declaration order does not affect where a control prints.
        /// </summary>
        private TextBox lblAddress = null;
        private TextBox txtAddress = null;
        private TextBox lblPostalCode = null;
        private TextBox txtPostalCode = null;
        private TextBox lblCity = null;
        private TextBox txtCity = null;
        private TextBox lblPhone = null;
        private TextBox txtPhone = null;
        private TextBox lblEmail = null;
        private TextBox lblAge = null;
        private CheckBox chkFindingsOtherOther = null;
        private TextBox txtFindingsOtherOtherText = null;
        private TextBox txtEmail = null;
        private CheckBox chkGenderWoman = null;
        private CheckBox chkGenderMan = null;
        private Line line9 = null;
        private TextBox lblAgeYears = null;
        /// <summary>
        /// Holds the printout entity for this report. Being private, only members of this partial
        /// class can read or set it. It has no initializer, so until assigned it holds the type's
        /// default value.
        /// </summary>
        private AdversePrintoutNO adv { get; set; }
        #endregion
	}
}
