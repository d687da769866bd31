#pragma warning disable 1591

namespace Rallavik.UI.Wpf.UserControls
{
    #region Using Directives

    using System.Windows;
    using System.Windows.Controls;

    using Rallavik.UI.Wpf.Interfaces;
    using Rallavik.UI.Wpf.Reports;

    using OPUS.UI.General;
    using OPUS.BusinessLogic.Entities.DynamicPrintouts;
    using Rallavik.UI.Wpf.Properties;

        #endregion

    public partial class ctrlAdverseReport : Rallavik.UI.Wpf.Base.ctrlBase, iDynamicReports
    {
        #region Constructors

        /// <summary>
        /// Builds the control tree, then sets the captions. _adverse already holds an empty model
        /// from its field initializer, so GetXML or Print work on a newly built control even if
        /// Show has never been called.
        /// </summary>
        public ctrlAdverseReport()
            {
                // Must run first because it creates the named controls that Translate writes to.
                // Swapping the two calls would dereference controls that are still null.
                InitializeComponent();
                // Translate is private and is called only here, so captions are fixed at
                // construction. Changing the UI culture later does not refresh them.
                Translate();
            }

        #endregion

        #region Private

        /// <summary>
        /// The single model shared by the public methods. CreateAdverse changes this instance in
        /// place and GetAdverse only reads it. Show is the one place that replaces the reference
        /// with a newly parsed instance.
        /// </summary>
        private AdversePrintoutNO _adverse = new AdversePrintoutNO();

        /// <summary>
        /// Copies control state into _adverse field by field, in the order of the form's sections,
        /// then shows a confirmation box. Check boxes map through IsChecked == true, and text boxes
        /// are copied only when Text is non-null. When Text is null, the model keeps whatever that
        /// field held before, from the initializer or from an earlier Show. Adding a field means
        /// touching this method, GetAdverse and Translate together.
        /// </summary>
        private void CreateAdverse()
        {
            // SelectedDate is a nullable DateTime, and both null and DateTime.MinValue count as no
            // date. MinValue is the value GetAdverse tests for when deciding to blank the picker,
            // so the two methods share this sentinel.
            if (dtpCompletionDate.SelectedDate != null && dtpCompletionDate.SelectedDate != System.DateTime.MinValue)
            {
                // Null has already been excluded, so Convert.ToDateTime only unwraps the boxed
                // value. Whatever time part SelectedDate carries is stored with it.
                _adverse.CompletionDate = System.Convert.ToDateTime(dtpCompletionDate.SelectedDate);
            }
            else
            {
                // Writing MinValue explicitly clears a date loaded by an earlier Show. If the
                // field were left alone, a cleared picker would still save the old date.
                _adverse.CompletionDate = System.DateTime.MinValue;
            }

            // IsChecked is bool?, so comparing it with true folds three states into two. Checked
            // gives true, while unchecked (false) and indeterminate (null) both give false. A box
            // left indeterminate therefore comes back unchecked after a GetXML and Show round
            // trip.
            _adverse.ClinicTypeDentist = chkClinicTypeDentist.IsChecked == true;
            _adverse.ClinicTypeHygienist = chkClinicTypeHygienist.IsChecked == true;
            _adverse.ClinicTypePublic = chkClinicTypePublic.IsChecked == true;
            _adverse.ClinicTypePrivate = chkClinicTypePrivate.IsChecked == true;
            // Only null is filtered out; an empty string passes and overwrites the stored value
            // with empty. GetAdverse later treats that empty value as nothing to show.
            if (txtClinicTypeSpecialization.Text != null)
            {
                _adverse.ClinicTypeSpecialization = txtClinicTypeSpecialization.Text;
            }

            // The specialization flags are stored independently of the clinic-type flags above.
            // Nothing in this method makes one group depend on the other.
            _adverse.SpecializedDoctor = chkSpecializationDoctor.IsChecked == true;
            _adverse.SpecializedHospital = chkSpecializationHospital.IsChecked == true;
            _adverse.SpecializedPrimaryPrivate = chkSpecializationPrimaryPrivate.IsChecked == true;
            if (txtSpecializedSpecialization.Text != null)
            {
                _adverse.SpecializedSpecialization = txtSpecializedSpecialization.Text;
            }

            // The three patient free-text fields have no check box, and each is copied under the
            // same non-null rule. An empty box stores an empty string.
            if (txtGeneralDiseaseDiagnosis.Text != null)
            {
                _adverse.GeneralDiseaseDiagnosis = txtGeneralDiseaseDiagnosis.Text;
            }

            if (txtMedicationUse.Text != null)
            {
                _adverse.MedicationUse = txtMedicationUse.Text;
            }

            if (txtHyperSensitivityAllergy.Text != null)
            {
                _adverse.HyperSensitivityAllergy = txtHyperSensitivityAllergy.Text;
            }

            // Yes and No are separate booleans, not a radio pair. Both, neither or one can be
            // stored, because this method copies each box without reconciling them.
            _adverse.PatientAlertedYes = chkPatientAlertedYes.IsChecked == true;
            _adverse.PatientAlertedNo = chkPatientAlertedNo.IsChecked == true;
            // The year is kept as text, so any typed string is stored unchanged. There is no
            // numeric parsing and no range check here; "soon" would be saved just like a
            // four-digit year.
            if (txtFirstAppearanceReactionYear.Text != null)
            {
                _adverse.FirstAppearanceReactionYear = txtFirstAppearanceReactionYear.Text;
            }

            // Each timing box is an independent flag, so several timings can be stored as true at
            // the same moment.
            _adverse.AppearanceAfterTreatmentImmediately = chkAppearanceAfterTreatmentImmediately.IsChecked == true;
            _adverse.AppearanceAfterTreatmentDay = chkAppearanceAfterTreatmentDay.IsChecked == true;
            _adverse.AppearanceAfterTreatmentWeek = chkAppearanceAfterTreatmentWeek.IsChecked == true;
            _adverse.AppearanceAfterTreatmentMonth = chkAppearanceAfterTreatmentMonth.IsChecked == true;
            _adverse.AppearanceAfterTreatmentYear = chkAppearanceAfterTreatmentYear.IsChecked == true;
            _adverse.AppearanceAfterTreatmentUnknown = chkAppearanceAfterTreatmentUnknown.IsChecked == true;
            // SymptomsNone is stored next to the individual symptom flags and does not clear them.
            // A form with None and Pain both ticked saves both as true.
            _adverse.SymptomsNone = chkSymptomsNone.IsChecked == true;
            _adverse.SymptomsIntraoralBurn = chkSymptomsIntraoralBurn.IsChecked == true;
            _adverse.SymptomsIntraoralPain = chkSymptomsIntraoralPain.IsChecked == true;
            _adverse.SymptomsIntraoralTasteDisorder = chkSymptomsIntraoralTasteDisorder.IsChecked == true;
            _adverse.SymptomsIntraoralNumb = chkSymptomsIntraoralNumb.IsChecked == true;
            _adverse.SymptomsIntraoralDry = chkSymptomsIntraoralDry.IsChecked == true;
            _adverse.SymptomsIntraoralHypersalivation = chkSymptomsIntraoralHypersalivation.IsChecked == true;
            _adverse.SymptomsLipsFaceJawBurn = chkSymptomsLipsFaceJawBurn.IsChecked == true;
            _adverse.SymptomsLipsFaceJawPain = chkSymptomsLipsFaceJawPain.IsChecked == true;
            _adverse.SymptomsLipsFaceJawNumb = chkSymptomsLipsFaceJawNumb.IsChecked == true;
            _adverse.SymptomsLipsFaceJawSkin = chkSymptomsLipsFaceJawSkin.IsChecked == true;
            _adverse.SymptomsLipsFaceJawTMSProblems = chkSymptomsLipsFaceJawTMSProblems.IsChecked == true;
            _adverse.SymptomsGeneralReactionsMusclesJoints = chkSymptomsGeneralReactionsMusclesJoints.IsChecked == true;
            _adverse.SymptomsGeneralReactionsStomachIntestines = chkSymptomsGeneralReactionsStomachIntestines.IsChecked == true;
            _adverse.SymptomsGeneralReactionsHeartCirculation = chkSymptomsGeneralReactionsHeartCirculation.IsChecked == true;
            _adverse.SymptomsGeneralReactionsSkin = chkSymptomsGeneralReactionsSkin.IsChecked == true;
            _adverse.SymptomsGeneralReactionsEyesSight = chkSymptomsGeneralReactionsEyesSight.IsChecked == true;
            _adverse.SymptomsGeneralReactionsEarsNoseThroat = chkSymptomsGeneralReactionsEarsNoseThroat.IsChecked == true;
            _adverse.SymptomsOtherFatigue = chkSymptomsOtherFatigue.IsChecked == true;
            _adverse.SymptomsOtherDizziness = chkSymptomsOtherDizziness.IsChecked == true;
            _adverse.SymptomsOtherHeadache = chkSymptomsOtherHeadache.IsChecked == true;
            _adverse.SymptomsOtherMemoryDisturbance = chkSymptomsOtherMemoryDisturbance.IsChecked == true;
            _adverse.SymptomsOtherConcentrationDisturbance = chkSymptomsOtherConcentrationDisturbance.IsChecked == true;
            _adverse.SymptomsOtherAnxiety = chkSymptomsOtherAnxiety.IsChecked == true;
            _adverse.SymptomsOtherAgitation = chkSymptomsOtherAgitation.IsChecked == true;
            _adverse.SymptomsOtherDepression = chkSymptomsOtherDepression.IsChecked == true;
            _adverse.SymptomsOtherOther = chkSymptomsOtherOther.IsChecked == true;
            // The Other text is copied whether or not chkSymptomsOtherOther is ticked. Text typed
            // and left behind after unticking the box still reaches the model.
            if (txtSymptomsOtherOtherText.Text != null)
            {
                _adverse.SymptomsOtherOtherText = txtSymptomsOtherOtherText.Text;
            }

            // Findings follow the pattern used for symptoms: a None flag, then per-area flags,
            // with each area ending in an Other flag and a free-text box.
            _adverse.FindingsNone = chkFindingsNone.IsChecked == true;
            _adverse.FindingsIntraoralSwellingEdema = chkFindingsIntraoralSwellingEdema.IsChecked == true;
            _adverse.FindingsIntraoralWhiteLesions = chkFindingsIntraoralWhiteLesions.IsChecked == true;
            _adverse.FindingsIntraoralWoundBlister = chkFindingsIntraoralWoundBlister.IsChecked == true;
            _adverse.FindingsIntraoralRedness = chkFindingsIntraoralRedness.IsChecked == true;
            _adverse.FindingsIntraoralAtropy = chkFindingsIntraoralAtropy.IsChecked == true;
            _adverse.FindingsIntraoralImpressions = chkFindingsIntraoralImpressions.IsChecked == true;
            _adverse.FindingsIntraoralAmalgamTattoo = chkFindingsIntraoralAmalgamTattoo.IsChecked == true;
            _adverse.FindingsIntraoralLineaAlba = chkFindingsIntraoralLineaAlba.IsChecked == true;
            _adverse.FindingsIntraoralOther = chkFindingsIntraoralOther.IsChecked == true;
            if (txtFindingsIntraoralOtherText.Text != null)
            {
                _adverse.FindingsIntraoralOtherText = txtFindingsIntraoralOtherText.Text;
            }

            // The lips, face and jaw findings, including the TMS and sensibility flags, are plain
            // independent booleans like the intraoral ones.
            _adverse.FindingsLipsFaceJawSwellingEdema = chkFindingsLipsFaceJawSwellingEdema.IsChecked == true;
            _adverse.FindingsLipsFaceJawWoundBlister = chkFindingsLipsFaceJawWoundBlister.IsChecked == true;
            _adverse.FindingsLipsFaceJawErythemaRedness = chkFindingsLipsFaceJawErythemaRedness.IsChecked == true;
            _adverse.FindingsLipsFaceJawRashEczema = chkFindingsLipsFaceJawRashEczema.IsChecked == true;
            _adverse.FindingsLipsFaceJawPalpableLymphNodes = chkFindingsLipsFaceJawPalpableLymphNodes.IsChecked == true;
            _adverse.FindingsLipsFaceJawTMSDysfunction = chkFindingsLipsFaceJawTMSDysfunction.IsChecked == true;
            _adverse.FindingsLipsFaceJawReducedSensibility = chkFindingsLipsFaceJawReducedSensibility.IsChecked == true;
            _adverse.FindingsLipsFaceJawOther = chkFindingsLipsFaceJawOther.IsChecked == true;
            if (txtFindingsLipsFaceJawOtherText.Text != null)
            {
                _adverse.FindingsLipsFaceJawOtherText = txtFindingsLipsFaceJawOtherText.Text;
            }

            // In the Other findings area, each flag has its own text box. The flag and its text go
            // to separate model fields, so either can be set without the other. For example, text
            // typed beside an unticked urticaria box is still saved.
            _adverse.FindingsOtherSwellingEdema = chkFindingsOtherSwellingEdema.IsChecked == true;
            if (txtFindingsOtherSwellingEdemaText.Text != null)
            {
                _adverse.FindingsOtherSwellingEdemaText = txtFindingsOtherSwellingEdemaText.Text;
            }

            _adverse.FindingsOtherUrticaria = chkFindingsOtherUrticaria.IsChecked == true;
            if (txtFindingsOtherUrticariaText.Text != null)
            {
                _adverse.FindingsOtherUrticariaText = txtFindingsOtherUrticariaText.Text;
            }

            _adverse.FindingsOtherWoundBlister = chkFindingsOtherWoundBlister.IsChecked == true;
            if (txtFindingsOtherWoundBlisterText.Text != null)
            {
                _adverse.FindingsOtherWoundBlisterText = txtFindingsOtherWoundBlisterText.Text;
            }

            _adverse.FindingsOtherRashEczema = chkFindingsOtherRashEczema.IsChecked == true;
            if (txtFindingsOtherRashEczemaText.Text != null)
            {
                _adverse.FindingsOtherRashEczemaText = txtFindingsOtherRashEczemaText.Text;
            }

            _adverse.FindingsOtherErythemaRedness = chkFindingsOtherErythemaRedness.IsChecked == true;
            if (txtFindingsOtherErythemaRednessText.Text != null)
            {
                _adverse.FindingsOtherErythemaRednessText = txtFindingsOtherErythemaRednessText.Text;
            }

            _adverse.FindingsOtherOther = chkFindingsOtherOther.IsChecked == true;
            if (txtFindingsOtherOtherText.Text != null)
            {
                _adverse.FindingsOtherOtherText = txtFindingsOtherOtherText.Text;
            }

            // Eleven named treatment flags come first, followed by an Other flag with text. Each
            // is copied on its own with no rule linking them.
            _adverse.ReactionTreatmentFillings = chkReactionTreatmentFillings.IsChecked == true;
            _adverse.ReactionTreatmentOnlaysFacade = chkReactionTreatmentOnlaysFacade.IsChecked == true;
            _adverse.ReactionTreatmentFixedProsthetic = chkReactionTreatmentFixedProsthetic.IsChecked == true;
            _adverse.ReactionTreatmentRemovableProsthetic = chkReactionTreatmentRemovableProsthetic.IsChecked == true;
            _adverse.ReactionTreatmentStomatognatic = chkReactionTreatmentStomatognatic.IsChecked == true;
            _adverse.ReactionTreatmentTemporary = chkReactionTreatmentTemporary.IsChecked == true;
            _adverse.ReactionTreatmentEndodontic = chkReactionTreatmentEndodontic.IsChecked == true;
            _adverse.ReactionTreatmentPeriodontal = chkReactionTreatmentPeriodontal.IsChecked == true;
            _adverse.ReactionTreatmentOralSurgery = chkReactionTreatmentOralSurgery.IsChecked == true;
            _adverse.ReactionTreatmentOrthodontics = chkReactionTreatmentOrthodontics.IsChecked == true;
            _adverse.ReactionTreatmentPreventive = chkReactionTreatmentPreventive.IsChecked == true;

            // As in the other sections, the Other flag and its text are stored independently of
            // each other.
            _adverse.ReactionTreatmentOther = chkReactionTreatmentOther.IsChecked == true;
            if (txtReactionTreatmentOtherText.Text != null)
            {
                _adverse.ReactionTreatmentOtherText = txtReactionTreatmentOtherText.Text;
            }

            // Material flags form two levels: a parent box such as GlassIonomer is followed by its
            // sub-type boxes. Parent and children are separate booleans, and no rule here ties a
            // child to its parent. A sub-type can therefore be saved while its parent is
            // unchecked.
            _adverse.ReactionMaterialAmalgam = chkReactionMaterialAmalgam.IsChecked == true;
            _adverse.ReactionMaterialComposite = chkReactionMaterialComposite.IsChecked == true;
            _adverse.ReactionMaterialCompomer = chkReactionMaterialCompomer.IsChecked == true;
            _adverse.ReactionMaterialGlassIonomer = chkReactionMaterialGlassIonomer.IsChecked == true;
            _adverse.ReactionMaterialGlassIonomerChemical = chkReactionMaterialGlassIonomerChemical.IsChecked == true;
            _adverse.ReactionMaterialGlassIonomerLight = chkReactionMaterialGlassIonomerLight.IsChecked == true;
            _adverse.ReactionMaterialPrimerBinding = chkReactionMaterialPrimerBinding.IsChecked == true;
            _adverse.ReactionMaterialIsolationLining = chkReactionMaterialIsolationLining.IsChecked == true;
            _adverse.ReactionMaterialSealant = chkReactionMaterialSealant.IsChecked == true;
            _adverse.ReactionMaterialProtectiveFilms = chkReactionMaterialProtectiveFilms.IsChecked == true;
            _adverse.ReactionMaterialPulpCapping = chkReactionMaterialPulpCapping.IsChecked == true;
            _adverse.ReactionMaterialEndodontic = chkReactionMaterialEndodontic.IsChecked == true;

            // Cementing and its water and plastic sub-types follow the parent-then-children
            // layout, each copied as its own flag.
            _adverse.ReactionMaterialCementing = chkReactionMaterialCementing.IsChecked == true;
            _adverse.ReactionMaterialCementingWater = chkReactionMaterialCementingWater.IsChecked == true;
            _adverse.ReactionMaterialCementingPlastic = chkReactionMaterialCementingPlastic.IsChecked == true;

            _adverse.ReactionMaterialMetalCeramic = chkReactionMaterialMetalCeramic.IsChecked == true;
            _adverse.ReactionMaterialMetalCeramicMetal = chkReactionMaterialMetalCeramicMetal.IsChecked == true;
            _adverse.ReactionMaterialMetalCeramicCeramic = chkReactionMaterialMetalCeramicCeramic.IsChecked == true;

            // The crown, bridge and onlay parent has three sub-types, stored one to one like the
            // other material groups.
            _adverse.ReactionMaterialCrownBridgeOnlays = chkReactionMaterialCrownBridgeOnlays.IsChecked == true;
            _adverse.ReactionMaterialCrownBridgeOnlaysMetal = chkReactionMaterialCrownBridgeOnlaysMetal.IsChecked == true;
            _adverse.ReactionMaterialCrownBridgeOnlaysPlastic = chkReactionMaterialCrownBridgeOnlaysPlastic.IsChecked == true;
            _adverse.ReactionMaterialCrownBridgeOnlaysCeramic = chkReactionMaterialCrownBridgeOnlaysCeramic.IsChecked == true;

            _adverse.ReactionMaterialRemovableProsthesis = chkReactionMaterialRemovableProsthesis.IsChecked == true;
            _adverse.ReactionMaterialRemovableProsthesisMetal = chkReactionMaterialRemovableProsthesisMetal.IsChecked == true;
            _adverse.ReactionMaterialRemovableProsthesisPlastic = chkReactionMaterialRemovableProsthesisPlastic.IsChecked == true;

            _adverse.ReactionMaterialIntraoralOrthodontics = chkReactionMaterialIntraoralOrthodontics.IsChecked == true;
            _adverse.ReactionMaterialIntraoralOrthodonticsMetal = chkReactionMaterialIntraoralOrthodonticsMetal.IsChecked == true;
            _adverse.ReactionMaterialIntraoralOrthodonticsPlastic = chkReactionMaterialIntraoralOrthodonticsPlastic.IsChecked == true;

            _adverse.ReactionMaterialExtraoralOrthodontics = chkReactionMaterialExtraoralOrthodontics.IsChecked == true;
            _adverse.ReactionMaterialExtraoralOrthodonticsMetal = chkReactionMaterialExtraoralOrthodonticsMetal.IsChecked == true;
            _adverse.ReactionMaterialExtraoralOrthodonticsPlastic = chkReactionMaterialExtraoralOrthodonticsPlastic.IsChecked == true;

            _adverse.ReactionMaterialStomatognatic = chkReactionMaterialStomatognatic.IsChecked == true;
            _adverse.ReactionMaterialImplants = chkReactionMaterialImplants.IsChecked == true;

            // Impression material and its two sub-types are handled the same way as the groups
            // above.
            _adverse.ReactionMaterialImpression = chkReactionMaterialImpression.IsChecked == true;
            _adverse.ReactionMaterialImpressionHydrocolloid = chkReactionMaterialImpressionHydrocolloid.IsChecked == true;
            _adverse.ReactionMaterialImpressionElastomer = chkReactionMaterialImpressionElastomer.IsChecked == true;

            // The temporary prosthesis flags have no parent box in this method, so each stands
            // alone.
            _adverse.ReactionMaterialTemporaryFixedProsthesis = chkReactionMaterialTemporaryFixedProsthesis.IsChecked == true;
            _adverse.ReactionMaterialTemporaryRemovableProsthesis = chkReactionMaterialTemporaryRemovableProsthesis.IsChecked == true;
            _adverse.ReactionMaterialOtherTemporary = chkReactionMaterialOtherTemporary.IsChecked == true;

            // The Other material flag has no text box of its own. The
            // product-name-and-manufacturer text that follows is the only free text in the
            // material section, and it is copied whether or not any material is ticked.
            _adverse.ReactionMaterialConsumable = chkReactionMaterialConsumable.IsChecked == true;
            _adverse.ReactionMaterialOther = chkReactionMaterialOther.IsChecked == true;
            if (txtProductNameAndManufacturerText.Text != null)
            {
                _adverse.ProductNameAndManufacturerText = txtProductNameAndManufacturerText.Text;
            }

            // Two three-way assessments are stored, one by the clinician and one by the patient,
            // each as three flags. Nothing enforces that only one of safe, possible and not sure
            // is true. The clinician's Safe box is referenced by its long control name, which must
            // match the XAML declaration.
            _adverse.MaterialSecurityDentistHygienistDoctorSafe = chkMaterialSecurityDentistHygienistDoctorDentistHygienistDoctorSafe.IsChecked == true;
            _adverse.MaterialSecurityDentistHygienistDoctorPossible = chkMaterialSecurityDentistHygienistDoctorPossible.IsChecked == true;
            _adverse.MaterialSecurityDentistHygienistDoctorNotSure = chkMaterialSecurityDentistHygienistDoctorNotSure.IsChecked == true;
            _adverse.MaterialSecurityPatientSafe = chkMaterialSecurityPatientSafe.IsChecked == true;
            _adverse.MaterialSecurityPatientPossible = chkMaterialSecurityPatientPossible.IsChecked == true;
            _adverse.MaterialSecurityPatientNotSure = chkMaterialSecurityPatientNotSure.IsChecked == true;

            // Referral No and Yes are independent flags, like the patient-alert pair. The
            // destination flags after them are stored whether or not Yes is ticked.
            _adverse.ReferralsNo = chkReferralsNo.IsChecked == true;
            _adverse.ReferralsYes = chkReferralsYes.IsChecked == true;
            _adverse.ReferralsAdverseGroup = chkReferralsAdverseGroup.IsChecked == true;
            _adverse.ReferralsDentist = chkReferralsDentist.IsChecked == true;
            _adverse.ReferralsDentalSpecialist = chkReferralsDentalSpecialist.IsChecked == true;
            _adverse.ReferralsGP = chkReferralsGP.IsChecked == true;
            _adverse.ReferralsMedicalSpecialist = chkReferralsMedicalSpecialist.IsChecked == true;
            _adverse.ReferralsAlternativeTherapist = chkReferralsAlternativeTherapist.IsChecked == true;
            _adverse.ReferralsOther = chkReferralsOther.IsChecked == true;
            if (txtReferralsOtherText.Text != null)
            {
                _adverse.ReferralsOtherText = txtReferralsOtherText.Text;
            }

            // The five notes fields are plain text with no check box. Each overwrites its model
            // field whenever Text is non-null.
            if (txtNotesReceivedText.Text != null)
            {
                _adverse.NotesReceivedText = txtNotesReceivedText.Text;
            }

            if (txtNotesAnsweredText.Text != null)
            {
                _adverse.NotesAnsweredText = txtNotesAnsweredText.Text;
            }

            if (txtNotesRegisteredText.Text != null)
            {
                _adverse.NotesRegisteredText = txtNotesRegisteredText.Text;
            }

            if (txtNotesClassifiedText.Text != null)
            {
                _adverse.NotesClassifiedText = txtNotesClassifiedText.Text;
            }

            if (txtNotesSignedText.Text != null)
            {
                _adverse.NotesSignedText = txtNotesSignedText.Text;
            }

            // The last section holds the professional-response flag, the additional-forms flag and
            // the amount. The amount is kept as text, not parsed as a number.
            _adverse.ProfessionalResponse = chkProfessionalResponse.IsChecked == true;
            _adverse.AdditionalFormsSent = chkAdditionalFormsSent.IsChecked == true;
            if (txtAdditionalFormsAmountText.Text != null)
            {
                _adverse.AdditionalFormsAmountText = txtAdditionalFormsAmountText.Text;
            }

            // A modal box is shown on every call, after all fields are copied. GetXML calls this
            // method, so GetXML does not return its XML until the user dismisses the box. Callers
            // that serialise silently would still trigger it.
            MessageBox.Show(Properties.Resources.ctrlReport_Feedback);
        }

        /// <summary>
        /// Writes _adverse into the controls, the mirror of CreateAdverse. Every check box listed
        /// is overwritten from its boolean. A text box is written only when the model string
        /// differs from string.Empty, so an empty model string leaves the control's current text in
        /// place. For example, if NotesSignedText is empty and the box shows abc, the box still
        /// shows abc afterwards.
        /// </summary>
        private void GetAdverse()
        {
            // MinValue is the no-date sentinel that CreateAdverse writes, so an empty date
            // round-trips as an empty picker.
            if (_adverse.CompletionDate != System.DateTime.MinValue)
            {
                // The date is set through Text rather than SelectedDate. It is formatted with the
                // current culture's short date pattern, which the picker must parse back, and the
                // time part is dropped by that formatting.
                dtpCompletionDate.Text = _adverse.CompletionDate.ToShortDateString();
            }
            else
            {
                // An empty Text clears the picker, so a model with no date removes any date shown
                // before.
                dtpCompletionDate.Text = "";
            }

            // Assigning a plain bool to the nullable IsChecked gives checked or unchecked only. No
            // box is left indeterminate after this method.
            chkClinicTypeDentist.IsChecked = _adverse.ClinicTypeDentist;
            chkClinicTypeHygienist.IsChecked = _adverse.ClinicTypeHygienist;
            chkClinicTypePublic.IsChecked = _adverse.ClinicTypePublic;
            chkClinicTypePrivate.IsChecked = _adverse.ClinicTypePrivate;
            // The test is against string.Empty, not IsNullOrEmpty. A null model string is
            // therefore not equal to Empty and is passed on to the box.
            if (_adverse.ClinicTypeSpecialization != string.Empty)
            {
                txtClinicTypeSpecialization.Text = _adverse.ClinicTypeSpecialization;
            }

            chkSpecializationDoctor.IsChecked = _adverse.SpecializedDoctor;
            chkSpecializationHospital.IsChecked = _adverse.SpecializedHospital;
            chkSpecializationPrimaryPrivate.IsChecked = _adverse.SpecializedPrimaryPrivate;
            if (_adverse.SpecializedSpecialization != string.Empty)
            {
                txtSpecializedSpecialization.Text = _adverse.SpecializedSpecialization;
            }

            if (_adverse.GeneralDiseaseDiagnosis != string.Empty)
            {
                txtGeneralDiseaseDiagnosis.Text = _adverse.GeneralDiseaseDiagnosis;
            }

            if (_adverse.MedicationUse != string.Empty)
            {
                txtMedicationUse.Text = _adverse.MedicationUse;
            }

            if (_adverse.HyperSensitivityAllergy != string.Empty)
            {
                txtHyperSensitivityAllergy.Text = _adverse.HyperSensitivityAllergy;
            }

            // Both alert flags are restored as stored, so a model with both true shows both boxes
            // ticked.
            chkPatientAlertedYes.IsChecked = _adverse.PatientAlertedYes;
            chkPatientAlertedNo.IsChecked = _adverse.PatientAlertedNo;
            // The year string is shown exactly as stored, with no formatting or validation.
            if (_adverse.FirstAppearanceReactionYear != string.Empty)
            {
                txtFirstAppearanceReactionYear.Text = _adverse.FirstAppearanceReactionYear;
            }

            chkAppearanceAfterTreatmentImmediately.IsChecked = _adverse.AppearanceAfterTreatmentImmediately;
            chkAppearanceAfterTreatmentDay.IsChecked = _adverse.AppearanceAfterTreatmentDay;
            chkAppearanceAfterTreatmentWeek.IsChecked = _adverse.AppearanceAfterTreatmentWeek;
            chkAppearanceAfterTreatmentMonth.IsChecked = _adverse.AppearanceAfterTreatmentMonth;
            chkAppearanceAfterTreatmentYear.IsChecked = _adverse.AppearanceAfterTreatmentYear;
            chkAppearanceAfterTreatmentUnknown.IsChecked = _adverse.AppearanceAfterTreatmentUnknown;
            // Symptom flags are restored one to one, in the order CreateAdverse reads them. Adding
            // a symptom means a line here, one in CreateAdverse and one in Translate.
            chkSymptomsNone.IsChecked = _adverse.SymptomsNone;
            chkSymptomsIntraoralBurn.IsChecked = _adverse.SymptomsIntraoralBurn;
            chkSymptomsIntraoralPain.IsChecked = _adverse.SymptomsIntraoralPain;
            chkSymptomsIntraoralTasteDisorder.IsChecked = _adverse.SymptomsIntraoralTasteDisorder;
            chkSymptomsIntraoralNumb.IsChecked = _adverse.SymptomsIntraoralNumb;
            chkSymptomsIntraoralDry.IsChecked = _adverse.SymptomsIntraoralDry;
            chkSymptomsIntraoralHypersalivation.IsChecked = _adverse.SymptomsIntraoralHypersalivation;
            chkSymptomsLipsFaceJawBurn.IsChecked = _adverse.SymptomsLipsFaceJawBurn;
            chkSymptomsLipsFaceJawPain.IsChecked = _adverse.SymptomsLipsFaceJawPain;
            chkSymptomsLipsFaceJawNumb.IsChecked = _adverse.SymptomsLipsFaceJawNumb;
            chkSymptomsLipsFaceJawSkin.IsChecked = _adverse.SymptomsLipsFaceJawSkin;
            chkSymptomsLipsFaceJawTMSProblems.IsChecked = _adverse.SymptomsLipsFaceJawTMSProblems;
            chkSymptomsGeneralReactionsMusclesJoints.IsChecked = _adverse.SymptomsGeneralReactionsMusclesJoints;
            chkSymptomsGeneralReactionsStomachIntestines.IsChecked = _adverse.SymptomsGeneralReactionsStomachIntestines;
            chkSymptomsGeneralReactionsHeartCirculation.IsChecked = _adverse.SymptomsGeneralReactionsHeartCirculation;
            chkSymptomsGeneralReactionsSkin.IsChecked = _adverse.SymptomsGeneralReactionsSkin;
            chkSymptomsGeneralReactionsEyesSight.IsChecked = _adverse.SymptomsGeneralReactionsEyesSight;
            chkSymptomsGeneralReactionsEarsNoseThroat.IsChecked = _adverse.SymptomsGeneralReactionsEarsNoseThroat;
            chkSymptomsOtherFatigue.IsChecked = _adverse.SymptomsOtherFatigue;
            chkSymptomsOtherDizziness.IsChecked = _adverse.SymptomsOtherDizziness;
            chkSymptomsOtherHeadache.IsChecked = _adverse.SymptomsOtherHeadache;
            chkSymptomsOtherMemoryDisturbance.IsChecked = _adverse.SymptomsOtherMemoryDisturbance;
            chkSymptomsOtherConcentrationDisturbance.IsChecked = _adverse.SymptomsOtherConcentrationDisturbance;
            chkSymptomsOtherAnxiety.IsChecked = _adverse.SymptomsOtherAnxiety;
            chkSymptomsOtherAgitation.IsChecked = _adverse.SymptomsOtherAgitation;
            chkSymptomsOtherDepression.IsChecked = _adverse.SymptomsOtherDepression;
            chkSymptomsOtherOther.IsChecked = _adverse.SymptomsOtherOther;
            // Each Other text follows the empty-skip rule regardless of its check box, so stored
            // text appears even when its flag is false.
            if (_adverse.SymptomsOtherOtherText != string.Empty)
            {
                txtSymptomsOtherOtherText.Text = _adverse.SymptomsOtherOtherText;
            }

            // Findings are restored in the same grouping CreateAdverse uses: None, intraoral,
            // lips/face/jaw, then the Other area with a text box for each flag.
            chkFindingsNone.IsChecked = _adverse.FindingsNone;
            chkFindingsIntraoralSwellingEdema.IsChecked = _adverse.FindingsIntraoralSwellingEdema;
            chkFindingsIntraoralWhiteLesions.IsChecked = _adverse.FindingsIntraoralWhiteLesions;
            chkFindingsIntraoralWoundBlister.IsChecked = _adverse.FindingsIntraoralWoundBlister;
            chkFindingsIntraoralRedness.IsChecked = _adverse.FindingsIntraoralRedness;
            chkFindingsIntraoralAtropy.IsChecked = _adverse.FindingsIntraoralAtropy;
            chkFindingsIntraoralImpressions.IsChecked = _adverse.FindingsIntraoralImpressions;
            chkFindingsIntraoralAmalgamTattoo.IsChecked = _adverse.FindingsIntraoralAmalgamTattoo;
            chkFindingsIntraoralLineaAlba.IsChecked = _adverse.FindingsIntraoralLineaAlba;
            chkFindingsIntraoralOther.IsChecked = _adverse.FindingsIntraoralOther;
            if (_adverse.FindingsIntraoralOtherText != string.Empty)
            {
                txtFindingsIntraoralOtherText.Text = _adverse.FindingsIntraoralOtherText;
            }

            chkFindingsLipsFaceJawSwellingEdema.IsChecked = _adverse.FindingsLipsFaceJawSwellingEdema;
            chkFindingsLipsFaceJawWoundBlister.IsChecked = _adverse.FindingsLipsFaceJawWoundBlister;
            chkFindingsLipsFaceJawErythemaRedness.IsChecked = _adverse.FindingsLipsFaceJawErythemaRedness;
            chkFindingsLipsFaceJawRashEczema.IsChecked = _adverse.FindingsLipsFaceJawRashEczema;
            chkFindingsLipsFaceJawPalpableLymphNodes.IsChecked = _adverse.FindingsLipsFaceJawPalpableLymphNodes;
            chkFindingsLipsFaceJawTMSDysfunction.IsChecked = _adverse.FindingsLipsFaceJawTMSDysfunction;
            chkFindingsLipsFaceJawReducedSensibility.IsChecked = _adverse.FindingsLipsFaceJawReducedSensibility;
            chkFindingsLipsFaceJawOther.IsChecked = _adverse.FindingsLipsFaceJawOther;
            if (_adverse.FindingsLipsFaceJawOtherText != string.Empty)
            {
                txtFindingsLipsFaceJawOtherText.Text = _adverse.FindingsLipsFaceJawOtherText;
            }

            // In the Other area, each flag and its own text are restored separately. The text is
            // written only when it is non-empty.
            chkFindingsOtherSwellingEdema.IsChecked = _adverse.FindingsOtherSwellingEdema;
            if (_adverse.FindingsOtherSwellingEdemaText != string.Empty)
            {
                txtFindingsOtherSwellingEdemaText.Text = _adverse.FindingsOtherSwellingEdemaText;
            }

            chkFindingsOtherUrticaria.IsChecked = _adverse.FindingsOtherUrticaria;
            if (_adverse.FindingsOtherUrticariaText != string.Empty)
            {
                txtFindingsOtherUrticariaText.Text = _adverse.FindingsOtherUrticariaText;
            }

            chkFindingsOtherWoundBlister.IsChecked = _adverse.FindingsOtherWoundBlister;
            if (_adverse.FindingsOtherWoundBlisterText != string.Empty)
            {
                txtFindingsOtherWoundBlisterText.Text = _adverse.FindingsOtherWoundBlisterText;
            }

            chkFindingsOtherRashEczema.IsChecked = _adverse.FindingsOtherRashEczema;
            if (_adverse.FindingsOtherRashEczemaText != string.Empty)
            {
                txtFindingsOtherRashEczemaText.Text = _adverse.FindingsOtherRashEczemaText;
            }

            chkFindingsOtherErythemaRedness.IsChecked = _adverse.FindingsOtherErythemaRedness;
            if (_adverse.FindingsOtherErythemaRednessText != string.Empty)
            {
                txtFindingsOtherErythemaRednessText.Text = _adverse.FindingsOtherErythemaRednessText;
            }

            chkFindingsOtherOther.IsChecked = _adverse.FindingsOtherOther;
            if (_adverse.FindingsOtherOtherText != string.Empty)
            {
                txtFindingsOtherOtherText.Text = _adverse.FindingsOtherOtherText;
            }

            // Treatment flags are restored one to one. The Other text that closes the section
            // follows the empty-skip rule.
            chkReactionTreatmentFillings.IsChecked = _adverse.ReactionTreatmentFillings;
            chkReactionTreatmentOnlaysFacade.IsChecked = _adverse.ReactionTreatmentOnlaysFacade;
            chkReactionTreatmentFixedProsthetic.IsChecked = _adverse.ReactionTreatmentFixedProsthetic;
            chkReactionTreatmentRemovableProsthetic.IsChecked = _adverse.ReactionTreatmentRemovableProsthetic;
            chkReactionTreatmentStomatognatic.IsChecked = _adverse.ReactionTreatmentStomatognatic;
            chkReactionTreatmentTemporary.IsChecked = _adverse.ReactionTreatmentTemporary;
            chkReactionTreatmentEndodontic.IsChecked = _adverse.ReactionTreatmentEndodontic;
            chkReactionTreatmentPeriodontal.IsChecked = _adverse.ReactionTreatmentPeriodontal;
            chkReactionTreatmentOralSurgery.IsChecked = _adverse.ReactionTreatmentOralSurgery;
            chkReactionTreatmentOrthodontics.IsChecked = _adverse.ReactionTreatmentOrthodontics;
            chkReactionTreatmentPreventive.IsChecked = _adverse.ReactionTreatmentPreventive;
            chkReactionTreatmentOther.IsChecked = _adverse.ReactionTreatmentOther;
            if (_adverse.ReactionTreatmentOtherText != string.Empty)
            {
                txtReactionTreatmentOtherText.Text = _adverse.ReactionTreatmentOtherText;
            }

            // Material flags, parents and sub-types alike, are restored as independent booleans. A
            // saved sub-type with an unticked parent therefore comes back exactly that way.
            chkReactionMaterialAmalgam.IsChecked = _adverse.ReactionMaterialAmalgam;
            chkReactionMaterialComposite.IsChecked = _adverse.ReactionMaterialComposite;
            chkReactionMaterialCompomer.IsChecked = _adverse.ReactionMaterialCompomer;
            chkReactionMaterialGlassIonomer.IsChecked = _adverse.ReactionMaterialGlassIonomer;
            chkReactionMaterialGlassIonomerChemical.IsChecked = _adverse.ReactionMaterialGlassIonomerChemical;
            chkReactionMaterialGlassIonomerLight.IsChecked = _adverse.ReactionMaterialGlassIonomerLight;
            chkReactionMaterialPrimerBinding.IsChecked = _adverse.ReactionMaterialPrimerBinding;
            chkReactionMaterialIsolationLining.IsChecked = _adverse.ReactionMaterialIsolationLining;
            chkReactionMaterialSealant.IsChecked = _adverse.ReactionMaterialSealant;
            chkReactionMaterialProtectiveFilms.IsChecked = _adverse.ReactionMaterialProtectiveFilms;
            chkReactionMaterialPulpCapping.IsChecked = _adverse.ReactionMaterialPulpCapping;
            chkReactionMaterialEndodontic.IsChecked = _adverse.ReactionMaterialEndodontic;
            chkReactionMaterialCementing.IsChecked = _adverse.ReactionMaterialCementing;
            chkReactionMaterialCementingWater.IsChecked = _adverse.ReactionMaterialCementingWater;
            chkReactionMaterialCementingPlastic.IsChecked = _adverse.ReactionMaterialCementingPlastic;
            chkReactionMaterialMetalCeramic.IsChecked = _adverse.ReactionMaterialMetalCeramic;
            chkReactionMaterialMetalCeramicMetal.IsChecked = _adverse.ReactionMaterialMetalCeramicMetal;
            chkReactionMaterialMetalCeramicCeramic.IsChecked = _adverse.ReactionMaterialMetalCeramicCeramic;
            chkReactionMaterialCrownBridgeOnlays.IsChecked = _adverse.ReactionMaterialCrownBridgeOnlays;
            chkReactionMaterialCrownBridgeOnlaysMetal.IsChecked = _adverse.ReactionMaterialCrownBridgeOnlaysMetal;
            chkReactionMaterialCrownBridgeOnlaysPlastic.IsChecked = _adverse.ReactionMaterialCrownBridgeOnlaysPlastic;
            chkReactionMaterialCrownBridgeOnlaysCeramic.IsChecked = _adverse.ReactionMaterialCrownBridgeOnlaysCeramic;
            chkReactionMaterialRemovableProsthesis.IsChecked = _adverse.ReactionMaterialRemovableProsthesis;
            chkReactionMaterialRemovableProsthesisMetal.IsChecked = _adverse.ReactionMaterialRemovableProsthesisMetal;
            chkReactionMaterialRemovableProsthesisPlastic.IsChecked = _adverse.ReactionMaterialRemovableProsthesisPlastic;
            chkReactionMaterialIntraoralOrthodontics.IsChecked = _adverse.ReactionMaterialIntraoralOrthodontics;
            chkReactionMaterialIntraoralOrthodonticsMetal.IsChecked = _adverse.ReactionMaterialIntraoralOrthodonticsMetal;
            chkReactionMaterialIntraoralOrthodonticsPlastic.IsChecked = _adverse.ReactionMaterialIntraoralOrthodonticsPlastic;
            chkReactionMaterialExtraoralOrthodontics.IsChecked = _adverse.ReactionMaterialExtraoralOrthodontics;
            chkReactionMaterialExtraoralOrthodonticsMetal.IsChecked = _adverse.ReactionMaterialExtraoralOrthodonticsMetal;
            chkReactionMaterialExtraoralOrthodonticsPlastic.IsChecked = _adverse.ReactionMaterialExtraoralOrthodonticsPlastic;
            chkReactionMaterialStomatognatic.IsChecked = _adverse.ReactionMaterialStomatognatic;
            chkReactionMaterialImplants.IsChecked = _adverse.ReactionMaterialImplants;
            chkReactionMaterialImpression.IsChecked = _adverse.ReactionMaterialImpression;
            chkReactionMaterialImpressionHydrocolloid.IsChecked = _adverse.ReactionMaterialImpressionHydrocolloid;
            chkReactionMaterialImpressionElastomer.IsChecked = _adverse.ReactionMaterialImpressionElastomer;
            chkReactionMaterialTemporaryFixedProsthesis.IsChecked = _adverse.ReactionMaterialTemporaryFixedProsthesis;
            chkReactionMaterialTemporaryRemovableProsthesis.IsChecked = _adverse.ReactionMaterialTemporaryRemovableProsthesis;
            chkReactionMaterialOtherTemporary.IsChecked = _adverse.ReactionMaterialOtherTemporary;
            chkReactionMaterialConsumable.IsChecked = _adverse.ReactionMaterialConsumable;
            chkReactionMaterialOther.IsChecked = _adverse.ReactionMaterialOther;
            // The product-and-manufacturer text is the only material-section text restored here.
            // It stays untouched when the stored value is empty.
            if (_adverse.ProductNameAndManufacturerText != string.Empty)
            {
                txtProductNameAndManufacturerText.Text = _adverse.ProductNameAndManufacturerText;
            }

            // The assessment flags are restored as stored. The clinician's Safe box is addressed
            // by the same long control name used in CreateAdverse.
            chkMaterialSecurityDentistHygienistDoctorDentistHygienistDoctorSafe.IsChecked = _adverse.MaterialSecurityDentistHygienistDoctorSafe;
            chkMaterialSecurityDentistHygienistDoctorPossible.IsChecked = _adverse.MaterialSecurityDentistHygienistDoctorPossible;
            chkMaterialSecurityDentistHygienistDoctorNotSure.IsChecked = _adverse.MaterialSecurityDentistHygienistDoctorNotSure;
            chkMaterialSecurityPatientSafe.IsChecked = _adverse.MaterialSecurityPatientSafe;
            chkMaterialSecurityPatientPossible.IsChecked = _adverse.MaterialSecurityPatientPossible;
            chkMaterialSecurityPatientNotSure.IsChecked = _adverse.MaterialSecurityPatientNotSure;

            // Referral flags are restored first, then the Other referral text under the empty-skip
            // rule.
            chkReferralsNo.IsChecked = _adverse.ReferralsNo;
            chkReferralsYes.IsChecked = _adverse.ReferralsYes;
            chkReferralsAdverseGroup.IsChecked = _adverse.ReferralsAdverseGroup;
            chkReferralsDentist.IsChecked = _adverse.ReferralsDentist;
            chkReferralsDentalSpecialist.IsChecked = _adverse.ReferralsDentalSpecialist;
            chkReferralsGP.IsChecked = _adverse.ReferralsGP;
            chkReferralsMedicalSpecialist.IsChecked = _adverse.ReferralsMedicalSpecialist;
            chkReferralsAlternativeTherapist.IsChecked = _adverse.ReferralsAlternativeTherapist;
            chkReferralsOther.IsChecked = _adverse.ReferralsOther;
            if (_adverse.ReferralsOtherText != string.Empty)
            {
                txtReferralsOtherText.Text = _adverse.ReferralsOtherText;
            }

            // Each notes box keeps its current text when the stored note is empty, as with the
            // other text fields.
            if (_adverse.NotesReceivedText != string.Empty)
            {
                txtNotesReceivedText.Text = _adverse.NotesReceivedText;
            }

            if (_adverse.NotesAnsweredText != string.Empty)
            {
                txtNotesAnsweredText.Text = _adverse.NotesAnsweredText;
            }

            if (_adverse.NotesRegisteredText != string.Empty)
            {
                txtNotesRegisteredText.Text = _adverse.NotesRegisteredText;
            }

            if (_adverse.NotesClassifiedText != string.Empty)
            {
                txtNotesClassifiedText.Text = _adverse.NotesClassifiedText;
            }

            if (_adverse.NotesSignedText != string.Empty)
            {
                txtNotesSignedText.Text = _adverse.NotesSignedText;
            }

            // The final section mirrors the end of CreateAdverse, and the forms amount is restored
            // as text.
            chkProfessionalResponse.IsChecked = _adverse.ProfessionalResponse;
            chkAdditionalFormsSent.IsChecked = _adverse.AdditionalFormsSent;
            if (_adverse.AdditionalFormsAmountText != string.Empty)
            {
                txtAdditionalFormsAmountText.Text = _adverse.AdditionalFormsAmountText;
            }
        }

        /// <summary>
        /// Sets captions from the Resources class, section by section in the form's layout order.
        /// Header is used for headered containers such as the two tabs, Content for labels and
        /// check boxes, and Text for static text blocks. No check state or entered text is touched,
        /// and _adverse is never read, so captions are independent of the loaded report.
        /// </summary>
        private void Translate()
        {
            // The captions for the two tabs that split the form into two pages.
            tabAdverseSide1.Header = Properties.Resources.rpt_AdverseNO_lblGUISide1;
            tabAdverseSide2.Header = Properties.Resources.rpt_AdverseNO_lblGUISide2;

            // General section captions: completion date, clinic type and specialization.
            lblGeneralInfo.Header = Properties.Resources.rpt_AdverseNO_lblGeneralInfo;
            lblCompletionDate.Content = Properties.Resources.rpt_AdverseNO_lblCompletionDate;
            lblClinicType.Header = Properties.Resources.rpt_AdverseNO_lblClinicType;
            chkClinicTypeDentist.Content = Properties.Resources.rpt_AdverseNO_chkClinicTypeDentist;
            chkClinicTypeHygienist.Content = Properties.Resources.rpt_AdverseNO_chkClinicTypeHygienist;
            chkClinicTypePublic.Content = Properties.Resources.rpt_AdverseNO_chkClinicTypePublic;
            chkClinicTypePrivate.Content = Properties.Resources.rpt_AdverseNO_chkClinicTypePrivate;
            lblClinicTypeSpecialization.Content = Properties.Resources.rpt_AdverseNO_lblClinicTypeSpecialization;
            chkSpecializationDoctor.Content = Properties.Resources.rpt_AdverseNO_chkSpecializedDoctor;
            chkSpecializationHospital.Content = Properties.Resources.rpt_AdverseNO_chkSpecializedHospital;
            chkSpecializationPrimaryPrivate.Content = Properties.Resources.rpt_AdverseNO_chkSpecializedPrimaryPrivate;
            lblSpecializedSpecialization.Content = Properties.Resources.rpt_AdverseNO_lblSpecializedSpecialization;

            // Patient info
            lblPatientInfo.Header = Properties.Resources.rpt_AdverseNO_lblPatientInfo;
            // These three captions are set through Header, so each control named here is a
            // headered container around its text box rather than a plain label.
            lblGeneralDiseaseDiagnosis.Header = Properties.Resources.rpt_AdverseNO_lblGeneralDiseaseDiagnosis;
            lblMedicationUse.Header = Properties.Resources.rpt_AdverseNO_lblMedicationUse;
            lblHypersensitivityAllergy.Header = Properties.Resources.rpt_AdverseNO_lblHyperSensitivityAllergy;

            lblPatientAlertHeader.Header = Properties.Resources.rpt_AdverseNO_lblPatientAlertHeader;
            // Explanatory passages like this one are static text blocks filled from resources.
            // They are distinct from the text boxes that GetAdverse fills from the model.
            lblPatientAlertText.Text = Properties.Resources.rpt_AdverseNO_lblPatientAlertText;
            chkPatientAlertedYes.Content = Properties.Resources.rpt_AdverseNO_chkPatientAlertedYes;
            chkPatientAlertedNo.Content = Properties.Resources.rpt_AdverseNO_chkPatientAlertedNo;
            lblFirstAppearanceReaction.Text = Properties.Resources.rpt_AdverseNO_lblFirstAppearanceReaction;

            // The timing section gets its header, its explanatory text and one caption per timing
            // box.
            lblAppearanceAfterTreatment.Header = Properties.Resources.rpt_AdverseNO_lblAppearanceAfterTreatment;
            txtAppearanceAfterTreatment.Text = Properties.Resources.rpt_AdverseNO_txtAppearanceAfterTreatment;
            chkAppearanceAfterTreatmentImmediately.Content = Properties.Resources.rpt_AdverseNO_chkAppearanceAfterTreatmentImmediately;
            chkAppearanceAfterTreatmentDay.Content = Properties.Resources.rpt_AdverseNO_chkAppearanceAfterTreatmentDay;
            chkAppearanceAfterTreatmentWeek.Content = Properties.Resources.rpt_AdverseNO_chkAppearanceAfterTreatmentWeek;
            chkAppearanceAfterTreatmentMonth.Content = Properties.Resources.rpt_AdverseNO_chkAppearanceAfterTreatmentMonth;
            chkAppearanceAfterTreatmentYear.Content = Properties.Resources.rpt_AdverseNO_chkAppearanceAfterTreatmentYear;
            chkAppearanceAfterTreatmentUnknown.Content = Properties.Resources.rpt_AdverseNO_chkAppearanceAfterTreatmentUnknown;

            // The symptom captions follow the four groups read in CreateAdverse: intraoral,
            // lips/face/jaw, general reactions and other.
            lblSymptoms.Header = Properties.Resources.rpt_AdverseNO_lblSymptoms;
            chkSymptomsNone.Content = Properties.Resources.rpt_AdverseNO_chkSymptomsNone;
            lblSymptomsIntraoral.Header = Properties.Resources.rpt_AdverseNO_lblSymptomsIntraoral;
            chkSymptomsIntraoralBurn.Content = Properties.Resources.rpt_AdverseNO_chkSymptomsIntraoralBurn;
            chkSymptomsIntraoralPain.Content = Properties.Resources.rpt_AdverseNO_chkSymptomsIntraoralPain;
            chkSymptomsIntraoralTasteDisorder.Content = Properties.Resources.rpt_AdverseNO_chkSymptomsIntraoralTasteDisorder;
            chkSymptomsIntraoralNumb.Content = Properties.Resources.rpt_AdverseNO_chkSymptomsIntraoralNumb;
            chkSymptomsIntraoralDry.Content = Properties.Resources.rpt_AdverseNO_chkSymptomsIntraoralDry;
            chkSymptomsIntraoralHypersalivation.Content = Properties.Resources.rpt_AdverseNO_chkSymptomsIntraoralHypersalivation;
            lblSymptomsLipsFaceJaw.Header = Properties.Resources.rpt_AdverseNO_lblSymptomsLipsFaceJaw;
            chkSymptomsLipsFaceJawBurn.Content = Properties.Resources.rpt_AdverseNO_chkSymptomsLipsFaceJawBurn;
            chkSymptomsLipsFaceJawPain.Content = Properties.Resources.rpt_AdverseNO_chkSymptomsLipsFaceJawPain;
            chkSymptomsLipsFaceJawNumb.Content = Properties.Resources.rpt_AdverseNO_chkSymptomsLipsFaceJawNumb;
            chkSymptomsLipsFaceJawSkin.Content = Properties.Resources.rpt_AdverseNO_chkSymptomsLipsFaceJawSkin;
            chkSymptomsLipsFaceJawTMSProblems.Content = Properties.Resources.rpt_AdverseNO_chkSymptomsLipsFaceJawTMSProblems;
            lblSymptomsGeneralReactions.Header = Properties.Resources.rpt_AdverseNO_lblSymptomsGeneralReactions;
            chkSymptomsGeneralReactionsMusclesJoints.Content = Properties.Resources.rpt_AdverseNO_chkSymptomsGeneralReactionsMusclesJoints;
            chkSymptomsGeneralReactionsStomachIntestines.Content = Properties.Resources.rpt_AdverseNO_chkSymptomsGeneralReactionsStomachIntestines;
            chkSymptomsGeneralReactionsHeartCirculation.Content = Properties.Resources.rpt_AdverseNO_chkSymptomsGeneralReactionsHeartCirculation;
            chkSymptomsGeneralReactionsSkin.Content = Properties.Resources.rpt_AdverseNO_chkSymptomsGeneralReactionsSkin;
            chkSymptomsGeneralReactionsEyesSight.Content = Properties.Resources.rpt_AdverseNO_chkSymptomsGeneralReactionsEyesSight;
            chkSymptomsGeneralReactionsEarsNoseThroat.Content = Properties.Resources.rpt_AdverseNO_chkSymptomsGeneralReactionsEarsNoseThroat;
            lblSymptomsOther.Header = Properties.Resources.rpt_AdverseNO_lblSymptomsOther;
            // This resource key lacks the chk prefix its neighbours have, so any renaming of
            // resources must keep this exact key.
            chkSymptomsOtherFatigue.Content = Properties.Resources.rpt_AdverseNO_SymptomsOtherFatigue;
            chkSymptomsOtherDizziness.Content = Properties.Resources.rpt_AdverseNO_chkSymptomsOtherDizziness;
            chkSymptomsOtherHeadache.Content = Properties.Resources.rpt_AdverseNO_chkSymptomsOtherHeadache;
            chkSymptomsOtherMemoryDisturbance.Content = Properties.Resources.rpt_AdverseNO_chkSymptomsOtherMemoryDisturbance;
            chkSymptomsOtherConcentrationDisturbance.Content = Properties.Resources.rpt_AdverseNO_chkSymptomsOtherConcentrationDisturbance;
            chkSymptomsOtherAnxiety.Content = Properties.Resources.rpt_AdverseNO_chkSymptomsOtherAnxiety;
            chkSymptomsOtherAgitation.Content = Properties.Resources.rpt_AdverseNO_chkSymptomsOtherAgitation;
            chkSymptomsOtherDepression.Content = Properties.Resources.rpt_AdverseNO_chkSymptomsOtherDepression;
            chkSymptomsOtherOther.Content = Properties.Resources.rpt_AdverseNO_chkSymptomsOtherOther;

            // Findings captions come in the same grouping as the model fields: None, intraoral,
            // lips/face/jaw and the Other area.
            lblFindings.Header = Properties.Resources.rpt_AdverseNO_lblFindings;
            chkFindingsNone.Content = Properties.Resources.rpt_AdverseNO_chkFindingsNone;
            lblFindingsIntraoral.Header = Properties.Resources.rpt_AdverseNO_lblFindingsIntraoral;
            chkFindingsIntraoralSwellingEdema.Content = Properties.Resources.rpt_AdverseNO_chkFindingsIntraoralSwellingEdema;
            chkFindingsIntraoralWhiteLesions.Content = Properties.Resources.rpt_AdverseNO_chkFindingsIntraoralWhiteLesions;
            chkFindingsIntraoralWoundBlister.Content = Properties.Resources.rpt_AdverseNO_chkFindingsIntraoralWoundBlister;
            chkFindingsIntraoralRedness.Content = Properties.Resources.rpt_AdverseNO_chkFindingsIntraoralRedness;
            chkFindingsIntraoralAtropy.Content = Properties.Resources.rpt_AdverseNO_chkFindingsIntraoralAtropy;
            chkFindingsIntraoralImpressions.Content = Properties.Resources.rpt_AdverseNO_chkFindingsIntraoralImpressions;
            chkFindingsIntraoralAmalgamTattoo.Content = Properties.Resources.rpt_AdverseNO_chkFindingsIntraoralAmalgamTattoo;
            chkFindingsIntraoralLineaAlba.Content = Properties.Resources.rpt_AdverseNO_chkFindingsIntraoralLineaAlba;
            chkFindingsIntraoralOther.Content = Properties.Resources.rpt_AdverseNO_chkFindingsIntraoralOther;
            lblFindingsLipsFaceJaw.Header = Properties.Resources.rpt_AdverseNO_lblFindingsLipsFaceJaw;
            chkFindingsLipsFaceJawSwellingEdema.Content = Properties.Resources.rpt_AdverseNO_chkFindingsLipsFaceJawSwellingEdema;
            chkFindingsLipsFaceJawWoundBlister.Content = Properties.Resources.rpt_AdverseNO_chkFindingsLipsFaceJawWoundBlister;
            chkFindingsLipsFaceJawErythemaRedness.Content = Properties.Resources.rpt_AdverseNO_chkFindingsLipsFaceJawErythemaRedness;
            chkFindingsLipsFaceJawRashEczema.Content = Properties.Resources.rpt_AdverseNO_chkFindingsLipsFaceJawRashEczema;
            chkFindingsLipsFaceJawPalpableLymphNodes.Content = Properties.Resources.rpt_AdverseNO_chkFindingsLipsFaceJawPalpableLymphNodes;
            chkFindingsLipsFaceJawTMSDysfunction.Content = Properties.Resources.rpt_AdverseNO_chkFindingsLipsFaceJawTMSDysfunction;
            chkFindingsLipsFaceJawReducedSensibility.Content = Properties.Resources.rpt_AdverseNO_chkFindingsLipsFaceJawReducedSensibility;
            chkFindingsLipsFaceJawOther.Content = Properties.Resources.rpt_AdverseNO_chkFindingsLipsFaceJawOther;
            lblFindingsOther.Header = Properties.Resources.rpt_AdverseNO_lblFindingsOther;
            // The column caption for the Other findings area, where each box is paired with a text
            // field.
            lblFindingsOtherLocation.Content = Properties.Resources.rpt_AdverseNO_lblFindingsOtherLocation;
            chkFindingsOtherSwellingEdema.Content = Properties.Resources.rpt_AdverseNO_chkFindingsOtherSwellingEdema;
            chkFindingsOtherUrticaria.Content = Properties.Resources.rpt_AdverseNO_chkFindingsOtherUrticaria;
            chkFindingsOtherWoundBlister.Content = Properties.Resources.rpt_AdverseNO_chkFindingsOtherWoundBlister;
            chkFindingsOtherRashEczema.Content = Properties.Resources.rpt_AdverseNO_chkFindingsOtherRashEczema;
            chkFindingsOtherErythemaRedness.Content = Properties.Resources.rpt_AdverseNO_chkFindingsOtherErythemaRedness;
            chkFindingsOtherOther.Content = Properties.Resources.rpt_AdverseNO_chkFindingsOtherOther;

            // The treatment section gets its header, its explanatory text block and one caption
            // per treatment box.
            lblReactionAndTreatmentHeader.Header = Properties.Resources.rpt_AdverseNO_lblReactionAndTreatmentHeader;
            txtReactionAndTreatmentText.Text = Properties.Resources.rpt_AdverseNO_lblReactionAndTreatmentText;
            chkReactionTreatmentFillings.Content = Properties.Resources.rpt_AdverseNO_chkReactionTreatmentFillings;
            chkReactionTreatmentOnlaysFacade.Content = Properties.Resources.rpt_AdverseNO_chkReactionTreatmentOnlaysFacade;
            chkReactionTreatmentFixedProsthetic.Content = Properties.Resources.rpt_AdverseNO_chkReactionTreatmentFixedProsthetic;
            chkReactionTreatmentRemovableProsthetic.Content = Properties.Resources.rpt_AdverseNO_chkReactionTreatmentRemovableProsthetic;
            chkReactionTreatmentStomatognatic.Content = Properties.Resources.rpt_AdverseNO_chkReactionTreatmentStomatognatic;
            chkReactionTreatmentTemporary.Content = Properties.Resources.rpt_AdverseNO_chkReactionTreatmentTemporary;
            chkReactionTreatmentEndodontic.Content = Properties.Resources.rpt_AdverseNO_chkReactionTreatmentEndodontic;
            chkReactionTreatmentPeriodontal.Content = Properties.Resources.rpt_AdverseNO_chkReactionTreatmentPeriodontal;
            chkReactionTreatmentOralSurgery.Content = Properties.Resources.rpt_AdverseNO_chkReactionTreatmentOralSurgery;
            chkReactionTreatmentOrthodontics.Content = Properties.Resources.rpt_AdverseNO_chkReactionTreatmentOrthodontics;
            chkReactionTreatmentPreventive.Content = Properties.Resources.rpt_AdverseNO_chkReactionTreatmentPreventive;
            chkReactionTreatmentOther.Content = Properties.Resources.rpt_AdverseNO_chkReactionTreatmentOther;

            // Material captions follow the model's order, with each parent caption followed by its
            // sub-type captions.
            lblReactionAndMaterial.Header = Properties.Resources.rpt_AdverseNO_lblReactionAndMaterial;
            lblReactionMaterial.Text = Properties.Resources.rpt_AdverseNO_lblReactionAndMaterialText;
            chkReactionMaterialAmalgam.Content = Properties.Resources.rpt_AdverseNO_chkReactionMaterialAmalgam;
            chkReactionMaterialComposite.Content = Properties.Resources.rpt_AdverseNO_chkReactionMaterialComposite;
            chkReactionMaterialCompomer.Content = Properties.Resources.rpt_AdverseNO_chkReactionMaterialCompomer;
            chkReactionMaterialGlassIonomer.Content = Properties.Resources.rpt_AdverseNO_chkReactionMaterialGlassIonomer;
            chkReactionMaterialGlassIonomerChemical.Content = Properties.Resources.rpt_AdverseNO_chkReactionMaterialGlassIonomerChemical;
            chkReactionMaterialGlassIonomerLight.Content = Properties.Resources.rpt_AdverseNO_chkReactionMaterialGlassIonomerLight;
            chkReactionMaterialPrimerBinding.Content = Properties.Resources.rpt_AdverseNO_chkReactionMaterialPrimerBinding;
            chkReactionMaterialIsolationLining.Content = Properties.Resources.rpt_AdverseNO_chkReactionMaterialIsolationLining;
            chkReactionMaterialSealant.Content = Properties.Resources.rpt_AdverseNO_chkReactionMaterialSealant;
            chkReactionMaterialProtectiveFilms.Content = Properties.Resources.rpt_AdverseNO_chkReactionMaterialProtectiveFilms;
            chkReactionMaterialPulpCapping.Content = Properties.Resources.rpt_AdverseNO_chkReactionMaterialPulpCapping;
            chkReactionMaterialEndodontic.Content = Properties.Resources.rpt_AdverseNO_chkReactionMaterialEndodontic;
            chkReactionMaterialCementing.Content = Properties.Resources.rpt_AdverseNO_chkReactionMaterialCementing;
            chkReactionMaterialCementingWater.Content = Properties.Resources.rpt_AdverseNO_chkReactionMaterialCementingWater;
            chkReactionMaterialCementingPlastic.Content = Properties.Resources.rpt_AdverseNO_chkReactionMaterialCementingPlastic;
            chkReactionMaterialMetalCeramic.Content = Properties.Resources.rpt_AdverseNO_chkReactionMaterialMetalCeramic;
            chkReactionMaterialMetalCeramicMetal.Content = Properties.Resources.rpt_AdverseNO_chkReactionMaterialMetalCeramicMetal;
            chkReactionMaterialMetalCeramicCeramic.Content = Properties.Resources.rpt_AdverseNO_chkReactionMaterialMetalCeramicCeramic;
            chkReactionMaterialCrownBridgeOnlays.Content = Properties.Resources.rpt_AdverseNO_chkReactionMaterialCrownBridgeOnlays;
            chkReactionMaterialCrownBridgeOnlaysMetal.Content = Properties.Resources.rpt_AdverseNO_chkReactionMaterialCrownBridgeOnlaysMetal;
            chkReactionMaterialCrownBridgeOnlaysPlastic.Content = Properties.Resources.rpt_AdverseNO_chkReactionMaterialCrownBridgeOnlaysPlastic;
            chkReactionMaterialCrownBridgeOnlaysCeramic.Content = Properties.Resources.rpt_AdverseNO_chkReactionMaterialCrownBridgeOnlaysCeramic;
            chkReactionMaterialRemovableProsthesis.Content = Properties.Resources.rpt_AdverseNO_chkReactionMaterialRemovableProsthesis;
            chkReactionMaterialRemovableProsthesisMetal.Content = Properties.Resources.rpt_AdverseNO_chkReactionMaterialRemovableProsthesisMetal;
            chkReactionMaterialRemovableProsthesisPlastic.Content = Properties.Resources.rpt_AdverseNO_chkReactionMaterialRemovableProsthesisPlastic;
            chkReactionMaterialIntraoralOrthodontics.Content = Properties.Resources.rpt_AdverseNO_chkReactionMaterialIntraoralOrthodontics;
            chkReactionMaterialIntraoralOrthodonticsMetal.Content = Properties.Resources.rpt_AdverseNO_chkReactionMaterialIntraoralOrthodonticsMetal;
            chkReactionMaterialIntraoralOrthodonticsPlastic.Content = Properties.Resources.rpt_AdverseNO_chkReactionMaterialIntraoralOrthodonticsPlastic;
            chkReactionMaterialExtraoralOrthodontics.Content = Properties.Resources.rpt_AdverseNO_chkReactionMaterialExtraoralOrthodontics;
            chkReactionMaterialExtraoralOrthodonticsMetal.Content = Properties.Resources.rpt_AdverseNO_chkReactionMaterialExtraoralOrthodonticsMetal;
            chkReactionMaterialExtraoralOrthodonticsPlastic.Content = Properties.Resources.rpt_AdverseNO_chkReactionMaterialExtraoralOrthodonticsPlastic;
            chkReactionMaterialStomatognatic.Content = Properties.Resources.rpt_AdverseNO_chkReactionMaterialStomatognatic;
            chkReactionMaterialImplants.Content = Properties.Resources.rpt_AdverseNO_chkReactionMaterialImplants;
            chkReactionMaterialImpression.Content = Properties.Resources.rpt_AdverseNO_chkReactionMaterialImpression;
            chkReactionMaterialImpressionHydrocolloid.Content = Properties.Resources.rpt_AdverseNO_chkReactionMaterialImpressionHydrocolloid;
            chkReactionMaterialImpressionElastomer.Content = Properties.Resources.rpt_AdverseNO_chkReactionMaterialImpressionElastomer;
            chkReactionMaterialTemporaryFixedProsthesis.Content = Properties.Resources.rpt_AdverseNO_chkReactionMaterialTemporaryFixedProsthesis;
            chkReactionMaterialTemporaryRemovableProsthesis.Content = Properties.Resources.rpt_AdverseNO_chkReactionMaterialTemporaryRemovableProsthesis;
            chkReactionMaterialOtherTemporary.Content = Properties.Resources.rpt_AdverseNO_chkReactionMaterialOtherTemporary;
            chkReactionMaterialConsumable.Content = Properties.Resources.rpt_AdverseNO_chkReactionMaterialConsumable;
            chkReactionMaterialOther.Content = Properties.Resources.rpt_AdverseNO_chkReactionMaterialOther;
            // The product-name group gets a header and explanatory text. The entry box itself,
            // txtProductNameAndManufacturerText, is not captioned here.
            grpProductNameAndManufacturer.Header = Properties.Resources.rpt_AdverseNO_grpProductNameAndManufacturer;
            txtProductNameAndManufacturer.Text = Properties.Resources.rpt_AdverseNO_lblProductNameAndManufacturer;
            // The assessment section gets explanatory text, then a label and three captions for
            // each of the two assessors.
            lblMaterialSecurity.Header = Properties.Resources.rpt_AdverseNO_lblMaterialSecurity;
            txtMaterialSecurity.Text = Properties.Resources.rpt_AdverseNO_lblMaterialSecurityText;
            lblMaterialSecurityDentistHygienistDoctor.Content = Properties.Resources.rpt_AdverseNO_lblMaterialSecurityDentistHygienistDoctor;
            chkMaterialSecurityDentistHygienistDoctorDentistHygienistDoctorSafe.Content = Properties.Resources.rpt_AdverseNO_chkMaterialSecurityDentistHygienistDoctorSafe;
            chkMaterialSecurityDentistHygienistDoctorPossible.Content = Properties.Resources.rpt_AdverseNO_chkMaterialSecurityDentistHygienistDoctorPossible;
            chkMaterialSecurityDentistHygienistDoctorNotSure.Content = Properties.Resources.rpt_AdverseNO_chkMaterialSecurityDentistHygienistDoctorNotSure;
            lblMaterialSecurityPatient.Content = Properties.Resources.rpt_AdverseNO_lblMaterialSecurityPatient;
            chkMaterialSecurityPatientSafe.Content = Properties.Resources.rpt_AdverseNO_chkMaterialSecurityPatientSafe;
            chkMaterialSecurityPatientPossible.Content = Properties.Resources.rpt_AdverseNO_chkMaterialSecurityPatientPossible;
            chkMaterialSecurityPatientNotSure.Content = Properties.Resources.rpt_AdverseNO_chkMaterialSecurityPatientNotSure;

            // Referral captions come next, with the No/Yes pair first and the destinations after.
            lblReferrals.Header = Properties.Resources.rpt_AdverseNO_lblReferrals;
            lblReferralsText.Text = Properties.Resources.rpt_AdverseNO_lblReferralsText;
            chkReferralsNo.Content = Properties.Resources.rpt_AdverseNO_chkReferralsNo;
            chkReferralsYes.Content = Properties.Resources.rpt_AdverseNO_chkReferralsYes;
            chkReferralsAdverseGroup.Content = Properties.Resources.rpt_AdverseNO_chkReferralsAdverseGroup;
            chkReferralsDentist.Content = Properties.Resources.rpt_AdverseNO_chkReferralsDentist;
            chkReferralsDentalSpecialist.Content = Properties.Resources.rpt_AdverseNO_chkReferralsDentalSpecialist;
            chkReferralsGP.Content = Properties.Resources.rpt_AdverseNO_chkReferralsGP;
            chkReferralsMedicalSpecialist.Content = Properties.Resources.rpt_AdverseNO_chkReferralsMedicalSpecialist;
            chkReferralsAlternativeTherapist.Content = Properties.Resources.rpt_AdverseNO_chkReferralsAlternativeTherapist;
            chkReferralsOther.Content = Properties.Resources.rpt_AdverseNO_chkReferralsOther;

            // The notes labels caption the five notes text boxes that the other two methods read
            // and write.
            lblNotes.Header = Properties.Resources.rpt_AdverseNO_lblNotes;
            lblNotesReceived.Content = Properties.Resources.rpt_AdverseNO_lblNotesReceived;
            lblNotesAnswered.Content = Properties.Resources.rpt_AdverseNO_lblNotesAnswered;
            lblNotesRegistered.Content = Properties.Resources.rpt_AdverseNO_lblNotesRegistered;
            lblNotesClassified.Content = Properties.Resources.rpt_AdverseNO_lblNotesClassified;
            lblNotesSigned.Content = Properties.Resources.rpt_AdverseNO_lblNotesSigned;
            // The response flag's caption and its explanatory text block are set separately, one
            // through Content and one through Text.
            chkProfessionalResponse.Content = Properties.Resources.rpt_AdverseNO_chkProfessionalResponse;
            txtProfessionalResponse.Text = Properties.Resources.rpt_AdverseNO_lblProfessionalResponse;
            chkAdditionalFormsSent.Content = Properties.Resources.rpt_AdverseNO_chkAdditionalFormsSent;
            lblAdditionalFormsAmount.Content = Properties.Resources.rpt_AdverseNO_lblAdditionalFormsAmount;
        }

        #endregion

        #region Public

        /// <summary>
        /// Refreshes the controls from _adverse, then builds rpt_AdverseReport_NO over that same
        /// model and hands it to PrintUI with landscape pages. The printout shows _adverse as last
        /// set by Show or GetXML, because control edits are not read here. GetAdverse also resets
        /// each check box to its stored value.
        /// </summary>
        public void Print()
        {
            // Runs before printing so the visible form matches what is printed. It only reads the
            // model and does not capture control edits.
            GetAdverse();
            // The report receives the model object itself. Orientation is set through a nested
            // object initializer on PageSettings, which runs before PrintReport is called.
            PrintUI.PrintReport(new rpt_AdverseReport_NO(_adverse)
            {
                PageSettings = {Orientation = DataDynamics.ActiveReports.Document.PageOrientation.Landscape}
            }, PrintType.DynamicPrintout, true);
        }

        /// <summary>
        /// Loads a saved report: it parses xml into a new model, drops the previous one, and writes
        /// the new model into the controls. Text boxes whose stored value is empty keep their
        /// current text. Calling Show on a control that already displays a report can therefore
        /// leave earlier text visible beside the new flags.
        /// </summary>
        public void Show(string xml)
        {
            // Parsing happens in the model's constructor. If it throws, the exception leaves Show
            // before the assignment, so _adverse and the controls keep their previous state.
            _adverse = new AdversePrintoutNO(xml);
            // The model is written into the controls only after it is fully built, so the controls
            // never show a half-parsed report.
            GetAdverse();
        }

        /// <summary>
        /// Reads the controls into _adverse and returns its XML. CreateAdverse ends with a modal
        /// message box, so each call shows that box before returning. Fields whose text box had a
        /// null Text keep the model's prior value, so the XML can carry values from the last Show.
        /// </summary>
        public string GetXML()
        {
            CreateAdverse();
            // Serialisation is done by the model, the same type whose constructor parses XML in
            // Show.
            return _adverse.ToXml();
        }

        /// <summary>
        /// Returns a fixed resource string that depends on neither _adverse nor the form's state,
        /// so it can be called before Show or GetXML.
        /// </summary>
        public string GtalsaNixText()
        {
            return Properties.Resources.strAdverseJournalLine;
        }
        #endregion
    }
}

#pragma warning restore 1591
