/*
 * Fills a landscape ActiveReports form about a patient's adverse reaction to dental treatment or
 * materials by copying values into its controls. The contact block shows the active employee's
 * name and the active business's address and contacts. The age and gender come from the active
 * customer. All three are read from the OpusGlobal singleton, and every clinical field comes from
 * the AdversePrintoutNO passed to the constructor. The constructor holds all the logic: it builds
 * the layout, stores the printout object, calls Translate, sets up the page, then fills the
 * controls in form order. Only the age and the completion date's visibility are derived; every
 * other value is copied as it stands.
 */
using System;
using DataDynamics.ActiveReports;
using DataDynamics.ActiveReports.Document;
using OPUS.BusinessLogic.Entities.DynamicPrintouts;
using OpusEnums = OPUS.Main;
using OPUS.Global;
using OPUS.Data.Main;

namespace Rallavik.UI.Wpf.Reports
{
    public partial class rpt_AdverseReport_NO : DataDynamics.ActiveReports.ActiveReport
    {
        /// <summary>
        /// Needs the OpusGlobal singleton to have an active employee, business and customer when
        /// called, because their properties are read directly. A null one makes the property access
        /// throw before the report is built.
        /// </summary>
        public rpt_AdverseReport_NO(AdversePrintoutNO adv)
        {
            // Must come first, since every assignment below writes to designer controls that are
            // created here.
            InitializeComponent();
            // The field keeps the printout object for the rest of the class, but the assignments
            // below read the parameter directly.
            this.adv = adv;
            // Runs after the controls exist and before any data is written into them.
            Translate();

            // ActiveReports margins are given in inches. A tight 0.3 by 0.2 border leaves as much
            // room as possible for the dense checkbox layout.
            this.PageSettings.Margins.Right = 0.3F;
            this.PageSettings.Margins.Left = 0.3F;
            this.PageSettings.Margins.Top = 0.2F;
            this.PageSettings.Margins.Bottom = 0.2F;

            // Landscape orientation goes with the narrow margins above. The form's columns are
            // laid out for a wide page.
            this.PageSettings.Orientation = DataDynamics.ActiveReports.Document.PageOrientation.Landscape;

            // The sender block is taken from the current session, not from the printout object.
            // Printing a stored printout later therefore shows whoever is logged in at that time.
            this.txtName.Text = OpusGlobal.Instance().ActiveEmployee.DisplayedName;

            // The address is split into street, postal code and city fields that match the form's
            // separate boxes.
            this.txtAddress.Text = OpusGlobal.Instance().ActiveBusiness.Address1;
            this.txtPostalCode.Text = OpusGlobal.Instance().ActiveBusiness.PostalCode;
            this.txtCity.Text = OpusGlobal.Instance().ActiveBusiness.City;


            // Phone uses the business's work number, and email comes from the business record
            // rather than the employee.
            this.txtPhone.Text = OpusGlobal.Instance().ActiveBusiness.PhoneWork;
            this.txtEmail.Text = OpusGlobal.Instance().ActiveBusiness.Email;

            // The customer is the session's active customer, not one linked to the printout
            // object. The two must refer to the same patient for the form to be consistent.
            DateTime birthdate = OpusGlobal.Instance().ActiveCustomer.BirthDate;

            // Starts as the sentinel -1, which is then overwritten by the year difference on the
            // next line.
            Int32 age = -1;
            // Subtracts calendar years only, ignoring month and day. For example, a birth date of
            // 20 Dec 1990 printed on 5 Jan 2024 gives 2024 - 1990 = 34, though the birthday has
            // not yet come that year.
            age = DateTime.Now.Year - birthdate.Year;



            // Accepts only 0 to 119. A future birth date gives a negative value, and an unset
            // DateTime.MinValue (year 1) gives about two thousand. Both fall back to -1.
            if (age < 0 || age >= 120)
            {
                age = -1;
            }
            // The sentinel is printed as the literal text "-1"; the field is not blanked or
            // hidden.
            this.txtAge.Text = age.ToString();
            // Sex is compared with the enum values cast to Byte, so the stored code must match the
            // enum's numeric value exactly. Any other code, including an unset one, reaches the
            // else branch.
            if (OpusGlobal.Instance().ActiveCustomer.Sex.Equals((Byte)OpusEnums.Gender.male))
            {
                this.chkGenderMan.Checked = true;
            }
            else if (OpusGlobal.Instance().ActiveCustomer.Sex.Equals((Byte)OpusEnums.Gender.female))
            {
                this.chkGenderWoman.Checked = true;
            }
            else
            {
                // For an unknown gender both boxes are cleared explicitly, instead of relying on
                // their designer defaults.
                this.chkGenderMan.Checked = false;
                this.chkGenderWoman.Checked = false;
            }

            // DateTime.MinValue is the marker for "no completion date". The text box is hidden
            // instead of printing year 1.
            if (adv.CompletionDate == DateTime.MinValue)
                this.txtCompletionDate.Visible = false;
            else
                this.txtCompletionDate.Text = adv.CompletionDate.ToShortDateString();

            // The clinic type flags are copied independently. Several may be checked at once, and
            // the free-text field is filled whether or not any flag is set.
            this.chkClinicTypeDentist.Checked = adv.ClinicTypeDentist;
            this.chkClinicTypeHygienist.Checked = adv.ClinicTypeHygienist;
            this.chkClinicTypePublic.Checked = adv.ClinicTypePublic;
            this.chkClinicTypePrivate.Checked = adv.ClinicTypePrivate;
            this.txtClinicTypeSpecialization.Text = adv.ClinicTypeSpecialization;

            // As with clinic type, the specialist-care flags are independent booleans plus one
            // specialization text.
            this.chkSpecializedDoctor.Checked = adv.SpecializedDoctor;
            this.chkSpecializedHospital.Checked = adv.SpecializedHospital;
            this.chkSpecializedPrimaryPrivate.Checked = adv.SpecializedPrimaryPrivate;
            this.txtSpecializedSpecialization.Text = adv.SpecializedSpecialization;

            // The medical-history text fields are copied verbatim. A null value leaves the
            // control's text unset instead of failing.
            this.txtGeneralDiseasesDiagnosis.Text = adv.GeneralDiseaseDiagnosis;
            this.txtMedicationUse.Text = adv.MedicationUse;
            this.txtHypersensitivityAllergy.Text = adv.HyperSensitivityAllergy;
            // No and Yes are separate flags on the printout object. Nothing here stops both, or
            // neither, from being checked.
            this.chkPatientAlertNo.Checked = adv.PatientAlertedNo;
            this.chkPatientAlertYes.Checked = adv.PatientAlertedYes;

            // The year of the first reaction is already a string on the printout object and is
            // printed without parsing or validation.
            this.txtFirstAppearanceReactionYear.Text = adv.FirstAppearanceReactionYear;

            // The six timing options are mapped one to one. Exclusivity, including "Unknown"
            // against the others, is left to whatever filled the printout object.
            this.chkAppearanceAfterTreatmentImmediately.Checked = adv.AppearanceAfterTreatmentImmediately;
            this.chkAppearanceAfterTreatmentDay.Checked = adv.AppearanceAfterTreatmentDay;
            this.chkAppearanceAfterTreatmentWeek.Checked = adv.AppearanceAfterTreatmentWeek;
            this.chkAppearanceAfterTreatmentMonth.Checked = adv.AppearanceAfterTreatmentMonth;
            this.chkAppearanceAfterTreatmentYear.Checked = adv.AppearanceAfterTreatmentYear;
            this.chkAppearanceAfterTreatmentUnknown.Checked = adv.AppearanceAfterTreatmentUnknown;

            // "None" is independent of the symptom flags below. A form may show "None" alongside
            // checked symptoms if the data says so.
            this.chkSymptomsNone.Checked = adv.SymptomsNone;

            // Intraoral symptoms form the first group. The groups that follow cover lips, face and
            // jaw, then general reactions, then other symptoms, each mapped flag by flag.
            this.chkSymptomsIntraoralBurn.Checked = adv.SymptomsIntraoralBurn;
            this.chkSymptomsIntraoralPain.Checked = adv.SymptomsIntraoralPain;
            this.chkSymptomsIntraoralTasteDisorder.Checked = adv.SymptomsIntraoralTasteDisorder;
            this.chkSymptomsIntraoralNumb.Checked = adv.SymptomsIntraoralNumb;
            this.chkSymptomsIntraoralDry.Checked = adv.SymptomsIntraoralDry;
            this.chkSymptomsIntraoralHypersalivation.Checked = adv.SymptomsIntraoralHypersalivation;

            this.chkSymptomsLipsFaceJawBurn.Checked = adv.SymptomsLipsFaceJawBurn;
            this.chkSymptomsLipsFaceJawPain.Checked = adv.SymptomsLipsFaceJawPain;
            this.chkSymptomsLipsFaceJawNumb.Checked = adv.SymptomsLipsFaceJawNumb;
            this.chkSymptomsLipsFaceJawSkin.Checked = adv.SymptomsLipsFaceJawSkin;
            this.chkSymptomsLipsFaceJawTMSProblems.Checked = adv.SymptomsLipsFaceJawTMSProblems;

            this.chkSymptomsGeneralReactionsMusclesJoints.Checked = adv.SymptomsGeneralReactionsMusclesJoints;
            this.chkSymptomsGeneralReactionsStomachIntestines.Checked = adv.SymptomsGeneralReactionsStomachIntestines;
            this.chkSymptomsGeneralReactionsHeartCirculation.Checked = adv.SymptomsGeneralReactionsHeartCirculation;
            this.chkSymptomsGeneralReactionsSkin.Checked = adv.SymptomsGeneralReactionsSkin;
            this.chkSymptomsGeneralReactionsEyesSight.Checked = adv.SymptomsGeneralReactionsEyesSight;
            this.chkSymptomsGeneralReactionsEarsNoseThroat.Checked = adv.SymptomsGeneralReactionsEarsNoseThroat;

            this.chkSymptomsOtherFatigue.Checked = adv.SymptomsOtherFatigue;
            this.chkSymptomsOtherDizziness.Checked = adv.SymptomsOtherDizziness;
            this.chkSymptomsOtherHeadache.Checked = adv.SymptomsOtherHeadache;
            this.chkSymptomsOtherMemoryDisturbance.Checked = adv.SymptomsOtherMemoryDisturbance;
            this.chkSymptomsOtherConcentrationDisturbance.Checked = adv.SymptomsOtherConcentrationDisturbance;
            this.chkSymptomsOtherAnxiety.Checked = adv.SymptomsOtherAnxiety;
            this.chkSymptomsOtherAgitation.Checked = adv.SymptomsOtherAgitation;
            this.chkSymptomsOtherDepression.Checked = adv.SymptomsOtherDepression;
            // The "Other" checkbox and its text are separate values, so text can print beside an
            // unchecked box.
            this.chkSymptomsOtherOther.Checked = adv.SymptomsOtherOther;
            this.txtSymptomsOtherOtherText.Text = adv.SymptomsOtherOtherText;

            // Findings follow the same pattern as symptoms: a standalone "None" flag, then grouped
            // flags each ending with an "Other" plus free text.
            this.chkFindingsNone.Checked = adv.FindingsNone;

            this.chkFindingsIntraoralSwellingEdema.Checked = adv.FindingsIntraoralSwellingEdema;
            this.chkFindingsIntraoralWhiteLesions.Checked = adv.FindingsIntraoralWhiteLesions;
            this.chkFindingsIntraoralWoundBlister.Checked = adv.FindingsIntraoralWoundBlister;
            this.chkFindingsIntraoralRedness.Checked = adv.FindingsIntraoralRedness;
            this.chkFindingsIntraoralAtropy.Checked = adv.FindingsIntraoralAtropy;
            this.chkFindingsIntraoralImpressions.Checked = adv.FindingsIntraoralImpressions;
            this.chkFindingsIntraoralAmalgamTattoo.Checked = adv.FindingsIntraoralAmalgamTattoo;
            this.chkFindingsIntraoralLineaAlba.Checked = adv.FindingsIntraoralLineaAlba;
            this.chkFindingsIntraoralOther.Checked = adv.FindingsIntraoralOther;
            this.txtFindingsIntraoralOtherText.Text = adv.FindingsIntraoralOtherText;

            this.chkFindingsLipsFaceJawSwellingEdema.Checked = adv.FindingsLipsFaceJawSwellingEdema;
            this.chkFindingsLipsFaceJawWoundBlister.Checked = adv.FindingsLipsFaceJawWoundBlister;
            this.chkFindingsLipsFaceJawErythemaRedness.Checked = adv.FindingsLipsFaceJawErythemaRedness;
            this.chkFindingsLipsFaceJawRashEczema.Checked = adv.FindingsLipsFaceJawRashEczema;
            this.chkFindingsLipsFaceJawPalpableLymphNodes.Checked = adv.FindingsLipsFaceJawPalpableLymphNodes;
            this.chkFindingsLipsFaceJawTMSDysfunction.Checked = adv.FindingsLipsFaceJawTMSDysfunction;
            this.chkFindingsLipsFaceJawReducedSensibility.Checked = adv.FindingsLipsFaceJawReducedSensibility;

            this.chkFindingsLipsFaceJawOther.Checked = adv.FindingsLipsFaceJawOther;
            this.txtFindingsLipsFaceJawOtherText.Text = adv.FindingsLipsFaceJawOtherText;

            // In this group every finding has its own text field next to the checkbox, unlike the
            // intraoral and lips, face and jaw groups, which have a single "Other" text.
            this.chkFindingsOtherSwellingEdema.Checked = adv.FindingsOtherSwellingEdema;
            this.txtFindingsOtherSwellingEdemaText.Text = adv.FindingsOtherSwellingEdemaText;
            this.chkFindingsOtherUrticaria.Checked = adv.FindingsOtherUrticaria;
            this.txtFindingsOtherUrticariaText.Text = adv.FindingsOtherUrticariaText;
            this.chkFindingsOtherWoundBlister.Checked = adv.FindingsOtherWoundBlister;
            this.txtFindingsOtherWoundBlisterText.Text = adv.FindingsOtherWoundBlisterText;
            this.chkFindingsOtherRashEczema.Checked = adv.FindingsOtherRashEczema;
            this.txtFindingsOtherRashEczemaText.Text = adv.FindingsOtherRashEczemaText;
            this.chkFindingsOtherErythemaRedness.Checked = adv.FindingsOtherErythemaRedness;
            this.txtFindingsOtherErythemaRednessText.Text = adv.FindingsOtherErythemaRednessText;
            this.chkFindingsOtherOther.Checked = adv.FindingsOtherOther;
            this.txtFindingsOtherOtherText.Text = adv.FindingsOtherOtherText;

            // The treatment flags tell which kind of dental work the reaction is tied to; only
            // "Other" carries free text.
            this.chkReactionTreatmentFillings.Checked = adv.ReactionTreatmentFillings;
            this.chkReactionTreatmentOnlaysFacade.Checked = adv.ReactionTreatmentOnlaysFacade;
            this.chkReactionTreatmentFixedProsthetic.Checked = adv.ReactionTreatmentFixedProsthetic;
            this.chkReactionTreatmentRemovableProsthetic.Checked = adv.ReactionTreatmentRemovableProsthetic;
            this.chkReactionTreatmentStomatognatic.Checked = adv.ReactionTreatmentStomatognatic;
            this.chkReactionTreatmentTemporary.Checked = adv.ReactionTreatmentTemporary;
            this.chkReactionTreatmentEndodontic.Checked = adv.ReactionTreatmentEndodontic;
            this.chkReactionTreatmentPeriodontal.Checked = adv.ReactionTreatmentPeriodontal;
            this.chkReactionTreatmentOralSurgery.Checked = adv.ReactionTreatmentOralSurgery;
            this.chkReactionTreatmentOrthodontics.Checked = adv.ReactionTreatmentOrthodontics;
            this.chkReactionTreatmentPreventive.Checked = adv.ReactionTreatmentPreventive;
            this.chkReactionTreatmentOther.Checked = adv.ReactionTreatmentOther;
            this.txtReactionTreatmentOtherText.Text = adv.ReactionTreatmentOtherText;

            // The material options include parent entries with sub-options, such as Cementing with
            // Water and Plastic. Parent and child flags are copied separately, so a sub-option can
            // be checked without its parent.
            this.chkReactionMaterialAmalgam.Checked = adv.ReactionMaterialAmalgam;
            this.chkReactionMaterialComposite.Checked = adv.ReactionMaterialComposite;
            this.chkReactionMaterialCompomer.Checked = adv.ReactionMaterialCompomer;
            this.chkReactionMaterialGlassIonomer.Checked = adv.ReactionMaterialGlassIonomer;
            this.chkReactionMaterialGlassIonomerChemical.Checked = adv.ReactionMaterialGlassIonomerChemical;
            this.chkReactionMaterialGlassIonomerLight.Checked = adv.ReactionMaterialGlassIonomerLight;
            this.chkReactionMaterialPrimerBinding.Checked = adv.ReactionMaterialPrimerBinding;
            this.chkReactionMaterialIsolationLining.Checked = adv.ReactionMaterialIsolationLining;
            this.chkReactionMaterialSealant.Checked = adv.ReactionMaterialSealant;
            this.chkReactionMaterialProtectiveFilms.Checked = adv.ReactionMaterialProtectiveFilms;
            this.chkReactionMaterialPulpCapping.Checked = adv.ReactionMaterialPulpCapping;
            this.chkReactionMaterialEndodontic.Checked = adv.ReactionMaterialEndodontic;
            this.chkReactionMaterialCementing.Checked = adv.ReactionMaterialCementing;
            this.chkReactionMaterialCementingWater.Checked = adv.ReactionMaterialCementingWater;
            this.chkReactionMaterialCementingPlastic.Checked = adv.ReactionMaterialCementingPlastic;
            this.chkReactionMaterialMetalCeramic.Checked = adv.ReactionMaterialMetalCeramic;
            this.chkReactionMaterialMetalCeramicMetal.Checked = adv.ReactionMaterialMetalCeramicMetal;
            this.chkReactionMaterialMetalCeramicCeramic.Checked = adv.ReactionMaterialMetalCeramicCeramic;
            this.chkReactionMaterialCrownBridgeOnlays.Checked = adv.ReactionMaterialCrownBridgeOnlays;
            this.chkReactionMaterialCrownBridgeOnlaysMetal.Checked = adv.ReactionMaterialCrownBridgeOnlaysMetal;
            this.chkReactionMaterialCrownBridgeOnlaysPlastic.Checked = adv.ReactionMaterialCrownBridgeOnlaysPlastic;
            this.chkReactionMaterialCrownBridgeOnlaysCeramic.Checked = adv.ReactionMaterialCrownBridgeOnlaysCeramic;
            this.chkReactionMaterialRemovableProsthesis.Checked = adv.ReactionMaterialRemovableProsthesis;
            this.chkReactionMaterialRemovableProsthesisMetal.Checked = adv.ReactionMaterialRemovableProsthesisMetal;
            this.chkReactionMaterialRemovableProsthesisPlastic.Checked = adv.ReactionMaterialRemovableProsthesisPlastic;
            this.chkReactionMaterialIntraoralOrthodontics.Checked = adv.ReactionMaterialIntraoralOrthodontics;
            this.chkReactionMaterialIntraoralOrthodonticsMetal.Checked = adv.ReactionMaterialIntraoralOrthodonticsMetal;
            this.chkReactionMaterialIntraoralOrthodonticsPlastic.Checked = adv.ReactionMaterialIntraoralOrthodonticsPlastic;
            this.chkReactionMaterialExtraoralOrthodontics.Checked = adv.ReactionMaterialExtraoralOrthodontics;
            this.chkReactionMaterialExtraoralOrthodonticsMetal.Checked = adv.ReactionMaterialExtraoralOrthodonticsMetal;
            this.chkReactionMaterialExtraoralOrthodonticsPlastic.Checked = adv.ReactionMaterialExtraoralOrthodonticsPlastic;
            this.chkReactionMaterialStomatognatic.Checked = adv.ReactionMaterialStomatognatic;
            this.chkReactionMaterialImplants.Checked = adv.ReactionMaterialImplants;
            this.chkReactionMaterialImpression.Checked = adv.ReactionMaterialImpression;
            this.chkReactionMaterialImpressionHydrocolloid.Checked = adv.ReactionMaterialImpressionHydrocolloid;
            this.chkReactionMaterialImpressionElastomer.Checked = adv.ReactionMaterialImpressionElastomer;
            this.chkReactionMaterialTemporaryFixedProsthesis.Checked = adv.ReactionMaterialTemporaryFixedProsthesis;
            this.chkReactionMaterialTemporaryRemovableProsthesis.Checked = adv.ReactionMaterialTemporaryRemovableProsthesis;
            this.chkReactionMaterialOtherTemporary.Checked = adv.ReactionMaterialOtherTemporary;
            this.chkReactionMaterialConsumable.Checked = adv.ReactionMaterialConsumable;
            // Unlike the other groups, material "Other" has no text of its own here. The product
            // name field below is the only free text for materials.
            this.chkReactionMaterialOther.Checked = adv.ReactionMaterialOther;

            // A single free-text field holds both the product name and the manufacturer, copied as
            // given.
            this.txtProductNameAndManufacturer.Text = adv.ProductNameAndManufacturerText;

            // The safety assessment has two rows of three options, one for the clinician and one
            // for the patient. Each option is a separate flag, so one choice per row is not
            // enforced here.
            this.chkMaterialSecurityDentistHygienistDoctorSafe.Checked = adv.MaterialSecurityDentistHygienistDoctorSafe;
            this.chkMaterialSecurityDentistHygienistDoctorPossible.Checked = adv.MaterialSecurityDentistHygienistDoctorPossible;
            this.chkMaterialSecurityDentistHygienistDoctorNotSure.Checked = adv.MaterialSecurityDentistHygienistDoctorNotSure;
            this.chkMaterialSecurityPatientSafe.Checked = adv.MaterialSecurityPatientSafe;
            this.chkMaterialSecurityPatientPossible.Checked = adv.MaterialSecurityPatientPossible;
            this.chkMaterialSecurityPatientNotSure.Checked = adv.MaterialSecurityPatientNotSure;

            // The referral No and Yes flags are independent of each other and of the referral
            // targets listed after them.
            this.chkReferralsNo.Checked = adv.ReferralsNo;
            this.chkReferralsYes.Checked = adv.ReferralsYes;
            this.chkReferralsAdverseGroup.Checked = adv.ReferralsAdverseGroup;
            this.chkReferralsDentist.Checked = adv.ReferralsDentist;
            this.chkReferralsDentalSpecialist.Checked = adv.ReferralsDentalSpecialist;
            this.chkReferralsGP.Checked = adv.ReferralsGP;
            this.chkReferralsMedicalSpecialist.Checked = adv.ReferralsMedicalSpecialist;
            this.chkReferralsAlternativeTherapist.Checked = adv.ReferralsAlternativeTherapist;
            this.chkReferralsOther.Checked = adv.ReferralsOther;
            this.txtReferralOtherText.Text = adv.ReferralsOtherText;

            // The administrative note fields (received, answered, registered, classified, signed)
            // are plain strings with no date formatting applied.
            this.txtNotesReceivedText.Text = adv.NotesReceivedText;
            this.txtNotesAnsweredText.Text = adv.NotesAnsweredText;
            this.txtNotesRegisteredText.Text = adv.NotesRegisteredText;
            this.txtNotesClassifiedText.Text = adv.NotesClassifiedText;
            this.txtNotesSignedText.Text = adv.NotesSignedText;
            // This single checkbox sits among the note fields on the form, not with the referral
            // options.
            this.chkProfessionalResponse.Checked = adv.ProfessionalResponse;

            // The count of additional forms is copied as text, so any value the printout object
            // holds is printed unchanged.
            this.chkAdditionalFormsSent.Checked = adv.AdditionalFormsSent;
            this.txtAdditionalFormsAmountText.Text = adv.AdditionalFormsAmountText;
        }
    }
}
