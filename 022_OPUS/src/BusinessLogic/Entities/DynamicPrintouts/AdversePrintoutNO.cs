/*
 * Holds the answers of one report form, mostly checkbox flags and free-text fields, as flat public
 * properties and turns them into one XML text and back. ToXml writes a comment node and then a
 * Root element with one child per property, each named exactly like its property. The string
 * constructor parses such text and fills each property from the child of the same name. The two
 * directions are linked only by those element names, so a property that is added, renamed or
 * removed must be changed in the property list, the constructor and ToXml together. The
 * parameterless constructor leaves every value at its default, for callers that set the properties
 * themselves before calling ToXml.
 */
using System;
using System.Xml.Linq;

namespace OPUS.BusinessLogic.Entities.DynamicPrintouts
{
    /// <summary>
    /// A plain data holder with no validation. Any mix of flags can be set, including both halves
    /// of a yes/no pair, and no code links a group flag to its sub-flags. Whatever the properties
    /// hold is what ToXml writes and what the XML constructor restores.
    /// </summary>
    public class AdversePrintoutNO
    {
        /// <summary>
        /// ToXml passes this to XElement, which writes a DateTime in the XML round-trip form and
        /// keeps its Kind marker. The constructor reads it back with DateTime.Parse. An Unspecified
        /// value is written with no suffix and comes back Unspecified. A Local value is written
        /// with its offset and comes back as local time. A Utc value gets a trailing Z and comes
        /// back converted to local time, not as UTC. A value that was never set stays at
        /// DateTime.MinValue and is still written.
        /// </summary>
        public DateTime CompletionDate { get; set; }
        /// <summary>
        /// Clinic type is stored as four independent flags, not as one choice, so any number of
        /// them can be true at once. Each maps to an element of the same name.
        /// </summary>
        public bool ClinicTypeDentist { get; set; }
        public bool ClinicTypeHygienist { get; set; }
        public bool ClinicTypePublic { get; set; }
        public bool ClinicTypePrivate { get; set; }
        /// <summary>
        /// Free text next to the clinic-type flags. A null value is written as an empty element,
        /// and the constructor reads that back as an empty string, not null.
        /// </summary>
        public string ClinicTypeSpecialization { get; set; }
        /// <summary>
        /// Same shape as the clinic-type group: three independent flags followed by a free-text
        /// specialization field.
        /// </summary>
        public bool SpecializedDoctor { get; set; }
        public bool SpecializedHospital { get; set; }
        public bool SpecializedPrimaryPrivate { get; set; }
        public string SpecializedSpecialization { get; set; }
        /// <summary>
        /// Free-text answers kept exactly as given. XElement escapes markup characters when writing
        /// and Value unescapes them when reading, so text containing angle brackets or ampersands
        /// survives a round trip unchanged.
        /// </summary>
        public string GeneralDiseaseDiagnosis { get; set; }
        public string MedicationUse { get; set; }
        public string HyperSensitivityAllergy { get; set; }
        /// <summary>
        /// The yes/no answer is stored as two separate bools. Both can be false, and nothing in
        /// this class stops both from being true.
        /// </summary>
        public bool PatientAlertedYes { get; set; }
        public bool PatientAlertedNo { get; set; }
        /// <summary>
        /// Kept as a string, not a number. The constructor copies the element text without parsing
        /// it, so non-numeric or empty text is accepted and left for the caller to interpret.
        /// </summary>
        public string FirstAppearanceReactionYear { get; set; }
        /// <summary>
        /// Six independent flags for when the reaction appeared. As in the other flag groups, more
        /// than one can be true.
        /// </summary>
        public bool AppearanceAfterTreatmentImmediately { get; set; }
        public bool AppearanceAfterTreatmentDay { get; set; }
        public bool AppearanceAfterTreatmentWeek { get; set; }
        public bool AppearanceAfterTreatmentMonth { get; set; }
        public bool AppearanceAfterTreatmentYear { get; set; }
        /// <summary>
        /// Unknown is just another independent flag beside the timing flags. Setting it does not
        /// clear the others, and setting them does not clear it.
        /// </summary>
        public bool AppearanceAfterTreatmentUnknown { get; set; }
        /// <summary>
        /// SymptomsNone sits beside the symptom flags with no rule tying them together, so it can
        /// be true while specific symptoms are also set. The intraoral, lips/face/jaw,
        /// general-reaction and other sub-groups exist only as name prefixes; the class has no
        /// grouping structure.
        /// </summary>
        public bool SymptomsNone { get; set; }
        public bool SymptomsIntraoralBurn { get; set; }
        public bool SymptomsIntraoralPain { get; set; }
        public bool SymptomsIntraoralTasteDisorder { get; set; }
        public bool SymptomsIntraoralNumb { get; set; }
        public bool SymptomsIntraoralDry { get; set; }
        public bool SymptomsIntraoralHypersalivation { get; set; }
        public bool SymptomsLipsFaceJawBurn { get; set; }
        public bool SymptomsLipsFaceJawPain { get; set; }
        public bool SymptomsLipsFaceJawNumb { get; set; }
        public bool SymptomsLipsFaceJawSkin { get; set; }
        public bool SymptomsLipsFaceJawTMSProblems { get; set; }
        public bool SymptomsGeneralReactionsMusclesJoints { get; set; }
        public bool SymptomsGeneralReactionsStomachIntestines { get; set; }
        public bool SymptomsGeneralReactionsHeartCirculation { get; set; }
        public bool SymptomsGeneralReactionsSkin { get; set; }
        public bool SymptomsGeneralReactionsEyesSight { get; set; }
        public bool SymptomsGeneralReactionsEarsNoseThroat { get; set; }
        /// <summary>
        /// The Other-prefixed symptom flags are plain bools like the rest. Their name prefix has no
        /// effect on how they are stored or written.
        /// </summary>
        public bool SymptomsOtherFatigue { get; set; }
        public bool SymptomsOtherDizziness { get; set; }
        public bool SymptomsOtherHeadache { get; set; }
        public bool SymptomsOtherMemoryDisturbance { get; set; }
        public bool SymptomsOtherConcentrationDisturbance { get; set; }
        public bool SymptomsOtherAnxiety { get; set; }
        public bool SymptomsOtherAgitation { get; set; }
        public bool SymptomsOtherDepression { get; set; }
        /// <summary>
        /// SymptomsOtherOther marks the free-text symptom held in SymptomsOtherOtherText. The flag
        /// and the text are stored and written independently, so the text element is written even
        /// when the flag is false, and vice versa.
        /// </summary>
        public bool SymptomsOtherOther { get; set; }
        public string SymptomsOtherOtherText { get; set; }
        /// <summary>
        /// FindingsNone has no link to the finding flags after it. A document can hold FindingsNone
        /// true alongside specific findings, and it is restored that way.
        /// </summary>
        public bool FindingsNone { get; set; }
        /// <summary>
        /// Intraoral findings end with an Other flag plus one shared text field. Unlike the
        /// other-findings sub-group, the specific intraoral findings have no text of their own.
        /// </summary>
        public bool FindingsIntraoralSwellingEdema { get; set; }
        public bool FindingsIntraoralWhiteLesions { get; set; }
        public bool FindingsIntraoralWoundBlister { get; set; }
        public bool FindingsIntraoralRedness { get; set; }
        public bool FindingsIntraoralAtropy { get; set; }
        public bool FindingsIntraoralImpressions { get; set; }
        public bool FindingsIntraoralAmalgamTattoo { get; set; }
        public bool FindingsIntraoralLineaAlba { get; set; }
        public bool FindingsIntraoralOther { get; set; }
        public string FindingsIntraoralOtherText { get; set; }
        /// <summary>
        /// Lips/face/jaw findings follow the same pattern as the intraoral ones: specific flags,
        /// then an Other flag and a single text field.
        /// </summary>
        public bool FindingsLipsFaceJawSwellingEdema { get; set; }
        public bool FindingsLipsFaceJawWoundBlister { get; set; }
        public bool FindingsLipsFaceJawErythemaRedness { get; set; }
        public bool FindingsLipsFaceJawRashEczema { get; set; }
        public bool FindingsLipsFaceJawPalpableLymphNodes { get; set; }
        public bool FindingsLipsFaceJawTMSDysfunction { get; set; }
        public bool FindingsLipsFaceJawReducedSensibility { get; set; }
        public bool FindingsLipsFaceJawOther { get; set; }
        public string FindingsLipsFaceJawOtherText { get; set; }
        /// <summary>
        /// In this sub-group each finding flag has its own text field. These flag/text pairs are
        /// written as adjacent elements, but lookup is by name, so only the names matter when
        /// reading.
        /// </summary>
        public bool FindingsOtherSwellingEdema { get; set; }
        public string FindingsOtherSwellingEdemaText { get; set; }
        public bool FindingsOtherUrticaria { get; set; }
        public string FindingsOtherUrticariaText { get; set; }
        public bool FindingsOtherWoundBlister { get; set; }
        public string FindingsOtherWoundBlisterText { get; set; }
        public bool FindingsOtherRashEczema { get; set; }
        public string FindingsOtherRashEczemaText { get; set; }
        public bool FindingsOtherErythemaRedness { get; set; }
        public string FindingsOtherErythemaRednessText { get; set; }
        public bool FindingsOtherOther { get; set; }
        public string FindingsOtherOtherText { get; set; }
        /// <summary>
        /// Treatment flags, each independent, closed by an Other flag and its text. More than one
        /// treatment can be marked.
        /// </summary>
        public bool ReactionTreatmentFillings { get; set; }
        public bool ReactionTreatmentOnlaysFacade { get; set; }
        public bool ReactionTreatmentFixedProsthetic { get; set; }
        public bool ReactionTreatmentRemovableProsthetic { get; set; }
        public bool ReactionTreatmentStomatognatic { get; set; }
        public bool ReactionTreatmentTemporary { get; set; }
        public bool ReactionTreatmentEndodontic { get; set; }
        public bool ReactionTreatmentPeriodontal { get; set; }
        public bool ReactionTreatmentOralSurgery { get; set; }
        public bool ReactionTreatmentOrthodontics { get; set; }
        public bool ReactionTreatmentPreventive { get; set; }
        public bool ReactionTreatmentOther { get; set; }
        public string ReactionTreatmentOtherText { get; set; }
        /// <summary>
        /// Material flags. Some names extend a parent name, such as GlassIonomer with Chemical and
        /// Light, or CrownBridgeOnlays with Metal, Plastic and Ceramic. These are separate bools,
        /// and no code links a sub-flag to its parent, so setting a sub-flag leaves the parent as
        /// it is.
        /// </summary>
        public bool ReactionMaterialAmalgam { get; set; }
        public bool ReactionMaterialComposite { get; set; }
        public bool ReactionMaterialCompomer { get; set; }
        public bool ReactionMaterialGlassIonomer { get; set; }
        public bool ReactionMaterialGlassIonomerChemical { get; set; }
        public bool ReactionMaterialGlassIonomerLight { get; set; }
        public bool ReactionMaterialPrimerBinding { get; set; }
        public bool ReactionMaterialIsolationLining { get; set; }
        public bool ReactionMaterialSealant { get; set; }
        public bool ReactionMaterialProtectiveFilms { get; set; }
        public bool ReactionMaterialPulpCapping { get; set; }
        public bool ReactionMaterialEndodontic { get; set; }
        public bool ReactionMaterialCementing { get; set; }
        /// <summary>
        /// CementingWater and CementingPlastic are sub-flags of Cementing only by name. Each is
        /// written and read on its own element.
        /// </summary>
        public bool ReactionMaterialCementingWater { get; set; }
        public bool ReactionMaterialCementingPlastic { get; set; }
        /// <summary>
        /// The parent flag MetalCeramic and its Metal and Ceramic sub-flags are three separate
        /// bools. A reader must check the sub-flags directly, because the parent being false says
        /// nothing about them.
        /// </summary>
        public bool ReactionMaterialMetalCeramic { get; set; }
        public bool ReactionMaterialMetalCeramicMetal { get; set; }
        public bool ReactionMaterialMetalCeramicCeramic { get; set; }
        public bool ReactionMaterialCrownBridgeOnlays { get; set; }
        public bool ReactionMaterialCrownBridgeOnlaysMetal { get; set; }
        public bool ReactionMaterialCrownBridgeOnlaysPlastic { get; set; }
        public bool ReactionMaterialCrownBridgeOnlaysCeramic { get; set; }
        public bool ReactionMaterialRemovableProsthesis { get; set; }
        public bool ReactionMaterialRemovableProsthesisMetal { get; set; }
        public bool ReactionMaterialRemovableProsthesisPlastic { get; set; }
        /// <summary>
        /// Intraoral and extraoral orthodontics each have a parent flag with Metal and Plastic
        /// sub-flags, named in parallel so they map to distinct elements.
        /// </summary>
        public bool ReactionMaterialIntraoralOrthodontics { get; set; }
        public bool ReactionMaterialIntraoralOrthodonticsMetal { get; set; }
        public bool ReactionMaterialIntraoralOrthodonticsPlastic { get; set; }
        public bool ReactionMaterialExtraoralOrthodontics { get; set; }
        public bool ReactionMaterialExtraoralOrthodonticsMetal { get; set; }
        public bool ReactionMaterialExtraoralOrthodonticsPlastic { get; set; }
        public bool ReactionMaterialStomatognatic { get; set; }
        public bool ReactionMaterialImplants { get; set; }
        public bool ReactionMaterialImpression { get; set; }
        /// <summary>
        /// The impression sub-flags are written and read like every other flag. Their parent
        /// ReactionMaterialImpression is not derived from them.
        /// </summary>
        public bool ReactionMaterialImpressionHydrocolloid { get; set; }
        public bool ReactionMaterialImpressionElastomer { get; set; }
        /// <summary>
        /// The temporary-material flags are independent of ReactionTreatmentTemporary in the
        /// treatment group. Neither is set from the other.
        /// </summary>
        public bool ReactionMaterialTemporaryFixedProsthesis { get; set; }
        public bool ReactionMaterialTemporaryRemovableProsthesis { get; set; }
        public bool ReactionMaterialOtherTemporary { get; set; }
        /// <summary>
        /// Consumable and Other close the material group. Unlike the treatment group, there is no
        /// material-specific Other text; free text for materials goes into
        /// ProductNameAndManufacturerText.
        /// </summary>
        public bool ReactionMaterialConsumable { get; set; }
        public bool ReactionMaterialOther { get; set; }
        /// <summary>
        /// One free-text field for product and manufacturer. There is no text per material, so this
        /// single string covers every material flag that is set.
        /// </summary>
        public string ProductNameAndManufacturerText { get; set; }
        /// <summary>
        /// Two three-way answers, one for the clinician and one for the patient, each stored as
        /// three separate flags. Nothing makes the three flags of one answer mutually exclusive.
        /// </summary>
        public bool MaterialSecurityDentistHygienistDoctorSafe { get; set; }
        public bool MaterialSecurityDentistHygienistDoctorPossible { get; set; }
        public bool MaterialSecurityDentistHygienistDoctorNotSure { get; set; }
        public bool MaterialSecurityPatientSafe { get; set; }
        public bool MaterialSecurityPatientPossible { get; set; }
        public bool MaterialSecurityPatientNotSure { get; set; }
        /// <summary>
        /// ReferralsNo and ReferralsYes form a two-flag answer like PatientAlerted. The destination
        /// flags after them are independent of both, so a destination can be set while ReferralsNo
        /// is true.
        /// </summary>
        public bool ReferralsNo { get; set; }
        public bool ReferralsYes { get; set; }
        public bool ReferralsAdverseGroup { get; set; }
        public bool ReferralsDentist { get; set; }
        public bool ReferralsDentalSpecialist { get; set; }
        public bool ReferralsGP { get; set; }
        public bool ReferralsMedicalSpecialist { get; set; }
        public bool ReferralsAlternativeTherapist { get; set; }
        public bool ReferralsOther { get; set; }
        public string ReferralsOtherText { get; set; }
        /// <summary>
        /// Five free-text note fields. They are plain strings with no format check, so any text is
        /// written and read back unchanged, except that null comes back as an empty string.
        /// </summary>
        public string NotesReceivedText { get; set; }
        public string NotesAnsweredText { get; set; }
        public string NotesRegisteredText { get; set; }
        public string NotesClassifiedText { get; set; }
        public string NotesSignedText { get; set; }
        /// <summary>
        /// Two more independent flags, each with its own element.
        /// </summary>
        public bool ProfessionalResponse { get; set; }
        public bool AdditionalFormsSent { get; set; }
        /// <summary>
        /// The amount is kept as text, not parsed as a number, so the constructor accepts any
        /// content, including empty.
        /// </summary>
        public string AdditionalFormsAmountText { get; set; }

        /// <summary>
        /// Leaves every flag false, every string null and CompletionDate at DateTime.MinValue.
        /// ToXml can serialize such an instance directly, writing each null string as an empty
        /// element.
        /// </summary>
        public AdversePrintoutNO() { }

        /// <summary>
        /// Rebuilds an instance from text shaped like ToXml output. Each property is read from the
        /// child of Root with exactly its name. Lookup is by name, so element order does not
        /// matter, but names are case-sensitive and must have no namespace. A missing Root or a
        /// missing child makes Element return null, and the next call then throws
        /// NullReferenceException. A bad bool or date value throws FormatException. Either way the
        /// constructor throws, so a partial or hand-edited document yields no instance at all.
        /// </summary>
        public AdversePrintoutNO(string xml)
        {
            // XDocument.Parse throws XmlException when the text is not well-formed XML, and
            // ArgumentNullException when it is null. The Element lookups below match only
            // elements, so they skip the leading comment node that ToXml writes.
            var doc = XDocument.Parse(xml);
            bool b = true;

            // DateTime.Parse uses the current culture. The ISO round-trip form that ToXml writes
            // parses under any culture, but a hand-written date in a local format may parse
            // differently on another machine, or fail with FormatException.
            if (CompletionDate.ToShortDateString() != null) { CompletionDate = DateTime.Parse(doc.Element("Root").Element("CompletionDate").Value); }
            // Boolean.Parse ignores case and surrounding white space. It accepts the lowercase
            // true and false that ToXml writes, and also True or FALSE. Text such as 1, yes, or an
            // empty element throws FormatException, and the same holds for every Boolean.Parse
            // line below.
            if (ClinicTypeDentist = b) { ClinicTypeDentist = Boolean.Parse(doc.Element("Root").Element("ClinicTypeDentist").Value); }
            if (ClinicTypeHygienist = b) { ClinicTypeHygienist = Boolean.Parse(doc.Element("Root").Element("ClinicTypeHygienist").Value); }
            if (ClinicTypePublic = b) { ClinicTypePublic = Boolean.Parse(doc.Element("Root").Element("ClinicTypePublic").Value); }
            if (ClinicTypePrivate = b) { ClinicTypePrivate = Boolean.Parse(doc.Element("Root").Element("ClinicTypePrivate").Value); }
            // String fields take the element's Value, which is all the text inside the element
            // joined together. An empty element gives an empty string, so a property that was null
            // when written comes back as an empty string.
            if (ClinicTypeSpecialization != String.Empty) { ClinicTypeSpecialization = doc.Element("Root").Element("ClinicTypeSpecialization").Value; }
            if (SpecializedDoctor = b) { SpecializedDoctor = Boolean.Parse(doc.Element("Root").Element("SpecializedDoctor").Value); }
            if (SpecializedHospital = b) { SpecializedHospital = Boolean.Parse(doc.Element("Root").Element("SpecializedHospital").Value); }
            if (SpecializedPrimaryPrivate = b) { SpecializedPrimaryPrivate = Boolean.Parse(doc.Element("Root").Element("SpecializedPrimaryPrivate").Value); }
            if (SpecializedSpecialization != String.Empty) { SpecializedSpecialization = doc.Element("Root").Element("SpecializedSpecialization").Value; }
            if (GeneralDiseaseDiagnosis != String.Empty) { GeneralDiseaseDiagnosis = doc.Element("Root").Element("GeneralDiseaseDiagnosis").Value; }
            if (MedicationUse != String.Empty) { MedicationUse = doc.Element("Root").Element("MedicationUse").Value; }
            if (HyperSensitivityAllergy != String.Empty) { HyperSensitivityAllergy = doc.Element("Root").Element("HyperSensitivityAllergy").Value; }
            // The Yes and No flags are read one at a time. A document with both set to true
            // produces an instance with both true, because nothing reconciles them here.
            if (PatientAlertedYes = b) { PatientAlertedYes = Boolean.Parse(doc.Element("Root").Element("PatientAlertedYes").Value); }
            if (PatientAlertedNo = b) { PatientAlertedNo = Boolean.Parse(doc.Element("Root").Element("PatientAlertedNo").Value); }
            // Copied as raw text without any numeric parsing, so the year can be anything the
            // document holds.
            if (FirstAppearanceReactionYear != String.Empty) { FirstAppearanceReactionYear = doc.Element("Root").Element("FirstAppearanceReactionYear").Value; }
            if (AppearanceAfterTreatmentImmediately = b) { AppearanceAfterTreatmentImmediately = Boolean.Parse(doc.Element("Root").Element("AppearanceAfterTreatmentImmediately").Value); }
            if (AppearanceAfterTreatmentDay = b) { AppearanceAfterTreatmentDay = Boolean.Parse(doc.Element("Root").Element("AppearanceAfterTreatmentDay").Value); }
            if (AppearanceAfterTreatmentWeek = b) { AppearanceAfterTreatmentWeek = Boolean.Parse(doc.Element("Root").Element("AppearanceAfterTreatmentWeek").Value); }
            if (AppearanceAfterTreatmentMonth = b) { AppearanceAfterTreatmentMonth = Boolean.Parse(doc.Element("Root").Element("AppearanceAfterTreatmentMonth").Value); }
            if (AppearanceAfterTreatmentYear = b) { AppearanceAfterTreatmentYear = Boolean.Parse(doc.Element("Root").Element("AppearanceAfterTreatmentYear").Value); }
            if (AppearanceAfterTreatmentUnknown = b) { AppearanceAfterTreatmentUnknown = Boolean.Parse(doc.Element("Root").Element("AppearanceAfterTreatmentUnknown").Value); }
            // Symptom flags are read in the same order as ToXml writes them, although order has no
            // effect on lookup. Each one requires its element to be present.
            if (SymptomsNone = b) { SymptomsNone = Boolean.Parse(doc.Element("Root").Element("SymptomsNone").Value); }
            if (SymptomsIntraoralBurn = b) { SymptomsIntraoralBurn = Boolean.Parse(doc.Element("Root").Element("SymptomsIntraoralBurn").Value); }
            if (SymptomsIntraoralPain = b) { SymptomsIntraoralPain = Boolean.Parse(doc.Element("Root").Element("SymptomsIntraoralPain").Value); }
            if (SymptomsIntraoralTasteDisorder = b) { SymptomsIntraoralTasteDisorder = Boolean.Parse(doc.Element("Root").Element("SymptomsIntraoralTasteDisorder").Value); }
            if (SymptomsIntraoralNumb = b) { SymptomsIntraoralNumb = Boolean.Parse(doc.Element("Root").Element("SymptomsIntraoralNumb").Value); }
            if (SymptomsIntraoralDry = b) { SymptomsIntraoralDry = Boolean.Parse(doc.Element("Root").Element("SymptomsIntraoralDry").Value); }
            if (SymptomsIntraoralHypersalivation = b) { SymptomsIntraoralHypersalivation = Boolean.Parse(doc.Element("Root").Element("SymptomsIntraoralHypersalivation").Value); }
            if (SymptomsLipsFaceJawBurn = b) { SymptomsLipsFaceJawBurn = Boolean.Parse(doc.Element("Root").Element("SymptomsLipsFaceJawBurn").Value); }
            if (SymptomsLipsFaceJawPain = b) { SymptomsLipsFaceJawPain = Boolean.Parse(doc.Element("Root").Element("SymptomsLipsFaceJawPain").Value); }
            if (SymptomsLipsFaceJawNumb = b) { SymptomsLipsFaceJawNumb = Boolean.Parse(doc.Element("Root").Element("SymptomsLipsFaceJawNumb").Value); }
            if (SymptomsLipsFaceJawSkin = b) { SymptomsLipsFaceJawSkin = Boolean.Parse(doc.Element("Root").Element("SymptomsLipsFaceJawSkin").Value); }
            if (SymptomsLipsFaceJawTMSProblems = b) { SymptomsLipsFaceJawTMSProblems = Boolean.Parse(doc.Element("Root").Element("SymptomsLipsFaceJawTMSProblems").Value); }
            if (SymptomsGeneralReactionsMusclesJoints = b) { SymptomsGeneralReactionsMusclesJoints = Boolean.Parse(doc.Element("Root").Element("SymptomsGeneralReactionsMusclesJoints").Value); }
            if (SymptomsGeneralReactionsStomachIntestines = b) { SymptomsGeneralReactionsStomachIntestines = Boolean.Parse(doc.Element("Root").Element("SymptomsGeneralReactionsStomachIntestines").Value); }
            if (SymptomsGeneralReactionsHeartCirculation = b) { SymptomsGeneralReactionsHeartCirculation = Boolean.Parse(doc.Element("Root").Element("SymptomsGeneralReactionsHeartCirculation").Value); }
            if (SymptomsGeneralReactionsSkin = b) { SymptomsGeneralReactionsSkin = Boolean.Parse(doc.Element("Root").Element("SymptomsGeneralReactionsSkin").Value); }
            if (SymptomsGeneralReactionsEyesSight = b) { SymptomsGeneralReactionsEyesSight = Boolean.Parse(doc.Element("Root").Element("SymptomsGeneralReactionsEyesSight").Value); }
            if (SymptomsGeneralReactionsEarsNoseThroat = b) { SymptomsGeneralReactionsEarsNoseThroat = Boolean.Parse(doc.Element("Root").Element("SymptomsGeneralReactionsEarsNoseThroat").Value); }
            if (SymptomsOtherFatigue = b) { SymptomsOtherFatigue = Boolean.Parse(doc.Element("Root").Element("SymptomsOtherFatigue").Value); }
            if (SymptomsOtherDizziness = b) { SymptomsOtherDizziness = Boolean.Parse(doc.Element("Root").Element("SymptomsOtherDizziness").Value); }
            if (SymptomsOtherHeadache = b) { SymptomsOtherHeadache = Boolean.Parse(doc.Element("Root").Element("SymptomsOtherHeadache").Value); }
            if (SymptomsOtherMemoryDisturbance = b) { SymptomsOtherMemoryDisturbance = Boolean.Parse(doc.Element("Root").Element("SymptomsOtherMemoryDisturbance").Value); }
            if (SymptomsOtherConcentrationDisturbance = b) { SymptomsOtherConcentrationDisturbance = Boolean.Parse(doc.Element("Root").Element("SymptomsOtherConcentrationDisturbance").Value); }
            if (SymptomsOtherAnxiety = b) { SymptomsOtherAnxiety = Boolean.Parse(doc.Element("Root").Element("SymptomsOtherAnxiety").Value); }
            if (SymptomsOtherAgitation = b) { SymptomsOtherAgitation = Boolean.Parse(doc.Element("Root").Element("SymptomsOtherAgitation").Value); }
            if (SymptomsOtherDepression = b) { SymptomsOtherDepression = Boolean.Parse(doc.Element("Root").Element("SymptomsOtherDepression").Value); }
            // The Other flag and its text are read separately, so text is restored even when the
            // flag is false, matching how ToXml writes the pair.
            if (SymptomsOtherOther = b) { SymptomsOtherOther = Boolean.Parse(doc.Element("Root").Element("SymptomsOtherOther").Value); }
            if (SymptomsOtherOtherText != String.Empty) { SymptomsOtherOtherText = doc.Element("Root").Element("SymptomsOtherOtherText").Value; }
            // Findings are read element by element in the order they are declared. A document
            // written before a finding property existed lacks that element and makes this
            // constructor throw.
            if (FindingsNone = b) { FindingsNone = Boolean.Parse(doc.Element("Root").Element("FindingsNone").Value); }
            if (FindingsIntraoralSwellingEdema = b) { FindingsIntraoralSwellingEdema = Boolean.Parse(doc.Element("Root").Element("FindingsIntraoralSwellingEdema").Value); }
            if (FindingsIntraoralWhiteLesions = b) { FindingsIntraoralWhiteLesions = Boolean.Parse(doc.Element("Root").Element("FindingsIntraoralWhiteLesions").Value); }
            if (FindingsIntraoralWoundBlister = b) { FindingsIntraoralWoundBlister = Boolean.Parse(doc.Element("Root").Element("FindingsIntraoralWoundBlister").Value); }
            if (FindingsIntraoralRedness = b) { FindingsIntraoralRedness = Boolean.Parse(doc.Element("Root").Element("FindingsIntraoralRedness").Value); }
            if (FindingsIntraoralAtropy = b) { FindingsIntraoralAtropy = Boolean.Parse(doc.Element("Root").Element("FindingsIntraoralAtropy").Value); }
            if (FindingsIntraoralImpressions = b) { FindingsIntraoralImpressions = Boolean.Parse(doc.Element("Root").Element("FindingsIntraoralImpressions").Value); }
            if (FindingsIntraoralAmalgamTattoo = b) { FindingsIntraoralAmalgamTattoo = Boolean.Parse(doc.Element("Root").Element("FindingsIntraoralAmalgamTattoo").Value); }
            if (FindingsIntraoralLineaAlba = b) { FindingsIntraoralLineaAlba = Boolean.Parse(doc.Element("Root").Element("FindingsIntraoralLineaAlba").Value); }
            if (FindingsIntraoralOther = b) { FindingsIntraoralOther = Boolean.Parse(doc.Element("Root").Element("FindingsIntraoralOther").Value); }
            if (FindingsIntraoralOtherText != String.Empty) { FindingsIntraoralOtherText = doc.Element("Root").Element("FindingsIntraoralOtherText").Value; }
            if (FindingsLipsFaceJawSwellingEdema = b) { FindingsLipsFaceJawSwellingEdema = Boolean.Parse(doc.Element("Root").Element("FindingsLipsFaceJawSwellingEdema").Value); }
            if (FindingsLipsFaceJawWoundBlister = b) { FindingsLipsFaceJawWoundBlister = Boolean.Parse(doc.Element("Root").Element("FindingsLipsFaceJawWoundBlister").Value); }
            if (FindingsLipsFaceJawErythemaRedness = b) { FindingsLipsFaceJawErythemaRedness = Boolean.Parse(doc.Element("Root").Element("FindingsLipsFaceJawErythemaRedness").Value); }
            if (FindingsLipsFaceJawRashEczema = b) { FindingsLipsFaceJawRashEczema = Boolean.Parse(doc.Element("Root").Element("FindingsLipsFaceJawRashEczema").Value); }
            if (FindingsLipsFaceJawPalpableLymphNodes = b) { FindingsLipsFaceJawPalpableLymphNodes = Boolean.Parse(doc.Element("Root").Element("FindingsLipsFaceJawPalpableLymphNodes").Value); }
            if (FindingsLipsFaceJawTMSDysfunction = b) { FindingsLipsFaceJawTMSDysfunction = Boolean.Parse(doc.Element("Root").Element("FindingsLipsFaceJawTMSDysfunction").Value); }
            if (FindingsLipsFaceJawReducedSensibility = b) { FindingsLipsFaceJawReducedSensibility = Boolean.Parse(doc.Element("Root").Element("FindingsLipsFaceJawReducedSensibility").Value); }
            if (FindingsLipsFaceJawOther = b) { FindingsLipsFaceJawOther = Boolean.Parse(doc.Element("Root").Element("FindingsLipsFaceJawOther").Value); }
            if (FindingsLipsFaceJawOtherText != String.Empty) { FindingsLipsFaceJawOtherText = doc.Element("Root").Element("FindingsLipsFaceJawOtherText").Value; }
            // Both elements of each flag/text pair in this sub-group must exist. A missing text
            // element throws even when its flag is false.
            if (FindingsOtherSwellingEdema = b) { FindingsOtherSwellingEdema = Boolean.Parse(doc.Element("Root").Element("FindingsOtherSwellingEdema").Value); }
            if (FindingsOtherSwellingEdemaText != String.Empty) { FindingsOtherSwellingEdemaText = doc.Element("Root").Element("FindingsOtherSwellingEdemaText").Value; }
            if (FindingsOtherUrticaria = b) { FindingsOtherUrticaria = Boolean.Parse(doc.Element("Root").Element("FindingsOtherUrticaria").Value); }
            if (FindingsOtherUrticariaText != String.Empty) { FindingsOtherUrticariaText = doc.Element("Root").Element("FindingsOtherUrticariaText").Value; }
            if (FindingsOtherWoundBlister = b) { FindingsOtherWoundBlister = Boolean.Parse(doc.Element("Root").Element("FindingsOtherWoundBlister").Value); }
            if (FindingsOtherWoundBlisterText != String.Empty) { FindingsOtherWoundBlisterText = doc.Element("Root").Element("FindingsOtherWoundBlisterText").Value; }
            if (FindingsOtherRashEczema = b) { FindingsOtherRashEczema = Boolean.Parse(doc.Element("Root").Element("FindingsOtherRashEczema").Value); }
            if (FindingsOtherRashEczemaText != String.Empty) { FindingsOtherRashEczemaText = doc.Element("Root").Element("FindingsOtherRashEczemaText").Value; }
            if (FindingsOtherErythemaRedness = b) { FindingsOtherErythemaRedness = Boolean.Parse(doc.Element("Root").Element("FindingsOtherErythemaRedness").Value); }
            if (FindingsOtherErythemaRednessText != String.Empty) { FindingsOtherErythemaRednessText = doc.Element("Root").Element("FindingsOtherErythemaRednessText").Value; }
            if (FindingsOtherOther = b) { FindingsOtherOther = Boolean.Parse(doc.Element("Root").Element("FindingsOtherOther").Value); }
            if (FindingsOtherOtherText != String.Empty) { FindingsOtherOtherText = doc.Element("Root").Element("FindingsOtherOtherText").Value; }
            // Treatment flags. A property added only to ToXml is never read here and stays false
            // after a round trip. A property added only here makes the constructor throw on every
            // document that ToXml wrote without it.
            if (ReactionTreatmentFillings = b) { ReactionTreatmentFillings = Boolean.Parse(doc.Element("Root").Element("ReactionTreatmentFillings").Value); }
            if (ReactionTreatmentOnlaysFacade = b) { ReactionTreatmentOnlaysFacade = Boolean.Parse(doc.Element("Root").Element("ReactionTreatmentOnlaysFacade").Value); }
            if (ReactionTreatmentFixedProsthetic = b) { ReactionTreatmentFixedProsthetic = Boolean.Parse(doc.Element("Root").Element("ReactionTreatmentFixedProsthetic").Value); }
            if (ReactionTreatmentRemovableProsthetic = b) { ReactionTreatmentRemovableProsthetic = Boolean.Parse(doc.Element("Root").Element("ReactionTreatmentRemovableProsthetic").Value); }
            if (ReactionTreatmentStomatognatic = b) { ReactionTreatmentStomatognatic = Boolean.Parse(doc.Element("Root").Element("ReactionTreatmentStomatognatic").Value); }
            if (ReactionTreatmentTemporary = b) { ReactionTreatmentTemporary = Boolean.Parse(doc.Element("Root").Element("ReactionTreatmentTemporary").Value); }
            if (ReactionTreatmentEndodontic = b) { ReactionTreatmentEndodontic = Boolean.Parse(doc.Element("Root").Element("ReactionTreatmentEndodontic").Value); }
            if (ReactionTreatmentPeriodontal = b) { ReactionTreatmentPeriodontal = Boolean.Parse(doc.Element("Root").Element("ReactionTreatmentPeriodontal").Value); }
            if (ReactionTreatmentOralSurgery = b) { ReactionTreatmentOralSurgery = Boolean.Parse(doc.Element("Root").Element("ReactionTreatmentOralSurgery").Value); }
            if (ReactionTreatmentOrthodontics = b) { ReactionTreatmentOrthodontics = Boolean.Parse(doc.Element("Root").Element("ReactionTreatmentOrthodontics").Value); }
            if (ReactionTreatmentPreventive = b) { ReactionTreatmentPreventive = Boolean.Parse(doc.Element("Root").Element("ReactionTreatmentPreventive").Value); }
            if (ReactionTreatmentOther = b) { ReactionTreatmentOther = Boolean.Parse(doc.Element("Root").Element("ReactionTreatmentOther").Value); }
            if (ReactionTreatmentOtherText != String.Empty) { ReactionTreatmentOtherText = doc.Element("Root").Element("ReactionTreatmentOtherText").Value; }
            // Material flags, sub-flags included, are each read from their own element. A true
            // sub-flag leaves its parent flag false when read, just as it does in ToXml.
            if (ReactionMaterialAmalgam = b) { ReactionMaterialAmalgam = Boolean.Parse(doc.Element("Root").Element("ReactionMaterialAmalgam").Value); }
            if (ReactionMaterialComposite = b) { ReactionMaterialComposite = Boolean.Parse(doc.Element("Root").Element("ReactionMaterialComposite").Value); }
            if (ReactionMaterialCompomer = b) { ReactionMaterialCompomer = Boolean.Parse(doc.Element("Root").Element("ReactionMaterialCompomer").Value); }
            if (ReactionMaterialGlassIonomer = b) { ReactionMaterialGlassIonomer = Boolean.Parse(doc.Element("Root").Element("ReactionMaterialGlassIonomer").Value); }
            if (ReactionMaterialGlassIonomerChemical = b) { ReactionMaterialGlassIonomerChemical = Boolean.Parse(doc.Element("Root").Element("ReactionMaterialGlassIonomerChemical").Value); }
            if (ReactionMaterialGlassIonomerLight = b) { ReactionMaterialGlassIonomerLight = Boolean.Parse(doc.Element("Root").Element("ReactionMaterialGlassIonomerLight").Value); }
            if (ReactionMaterialPrimerBinding = b) { ReactionMaterialPrimerBinding = Boolean.Parse(doc.Element("Root").Element("ReactionMaterialPrimerBinding").Value); }
            if (ReactionMaterialIsolationLining = b) { ReactionMaterialIsolationLining = Boolean.Parse(doc.Element("Root").Element("ReactionMaterialIsolationLining").Value); }
            if (ReactionMaterialSealant = b) { ReactionMaterialSealant = Boolean.Parse(doc.Element("Root").Element("ReactionMaterialSealant").Value); }
            if (ReactionMaterialProtectiveFilms = b) { ReactionMaterialProtectiveFilms = Boolean.Parse(doc.Element("Root").Element("ReactionMaterialProtectiveFilms").Value); }
            if (ReactionMaterialPulpCapping = b) { ReactionMaterialPulpCapping = Boolean.Parse(doc.Element("Root").Element("ReactionMaterialPulpCapping").Value); }
            if (ReactionMaterialEndodontic = b) { ReactionMaterialEndodontic = Boolean.Parse(doc.Element("Root").Element("ReactionMaterialEndodontic").Value); }
            if (ReactionMaterialCementing = b) { ReactionMaterialCementing = Boolean.Parse(doc.Element("Root").Element("ReactionMaterialCementing").Value); }
            if (ReactionMaterialCementingWater = b) { ReactionMaterialCementingWater = Boolean.Parse(doc.Element("Root").Element("ReactionMaterialCementingWater").Value); }
            if (ReactionMaterialCementingPlastic = b) { ReactionMaterialCementingPlastic = Boolean.Parse(doc.Element("Root").Element("ReactionMaterialCementingPlastic").Value); }
            if (ReactionMaterialMetalCeramic = b) { ReactionMaterialMetalCeramic = Boolean.Parse(doc.Element("Root").Element("ReactionMaterialMetalCeramic").Value); }
            if (ReactionMaterialMetalCeramicMetal = b) { ReactionMaterialMetalCeramicMetal = Boolean.Parse(doc.Element("Root").Element("ReactionMaterialMetalCeramicMetal").Value); }
            if (ReactionMaterialMetalCeramicCeramic = b) { ReactionMaterialMetalCeramicCeramic = Boolean.Parse(doc.Element("Root").Element("ReactionMaterialMetalCeramicCeramic").Value); }
            if (ReactionMaterialCrownBridgeOnlays = b) { ReactionMaterialCrownBridgeOnlays = Boolean.Parse(doc.Element("Root").Element("ReactionMaterialCrownBridgeOnlays").Value); }
            if (ReactionMaterialCrownBridgeOnlaysMetal = b) { ReactionMaterialCrownBridgeOnlaysMetal = Boolean.Parse(doc.Element("Root").Element("ReactionMaterialCrownBridgeOnlaysMetal").Value); }
            if (ReactionMaterialCrownBridgeOnlaysPlastic = b) { ReactionMaterialCrownBridgeOnlaysPlastic = Boolean.Parse(doc.Element("Root").Element("ReactionMaterialCrownBridgeOnlaysPlastic").Value); }
            if (ReactionMaterialCrownBridgeOnlaysCeramic = b) { ReactionMaterialCrownBridgeOnlaysCeramic = Boolean.Parse(doc.Element("Root").Element("ReactionMaterialCrownBridgeOnlaysCeramic").Value); }
            if (ReactionMaterialRemovableProsthesis = b) { ReactionMaterialRemovableProsthesis = Boolean.Parse(doc.Element("Root").Element("ReactionMaterialRemovableProsthesis").Value); }
            if (ReactionMaterialRemovableProsthesisMetal = b) { ReactionMaterialRemovableProsthesisMetal = Boolean.Parse(doc.Element("Root").Element("ReactionMaterialRemovableProsthesisMetal").Value); }
            if (ReactionMaterialRemovableProsthesisPlastic = b) { ReactionMaterialRemovableProsthesisPlastic = Boolean.Parse(doc.Element("Root").Element("ReactionMaterialRemovableProsthesisPlastic").Value); }
            if (ReactionMaterialIntraoralOrthodontics = b) { ReactionMaterialIntraoralOrthodontics = Boolean.Parse(doc.Element("Root").Element("ReactionMaterialIntraoralOrthodontics").Value); }
            if (ReactionMaterialIntraoralOrthodonticsMetal = b) { ReactionMaterialIntraoralOrthodonticsMetal = Boolean.Parse(doc.Element("Root").Element("ReactionMaterialIntraoralOrthodonticsMetal").Value); }
            if (ReactionMaterialIntraoralOrthodonticsPlastic = b) { ReactionMaterialIntraoralOrthodonticsPlastic = Boolean.Parse(doc.Element("Root").Element("ReactionMaterialIntraoralOrthodonticsPlastic").Value); }
            if (ReactionMaterialExtraoralOrthodontics = b) { ReactionMaterialExtraoralOrthodontics = Boolean.Parse(doc.Element("Root").Element("ReactionMaterialExtraoralOrthodontics").Value); }
            if (ReactionMaterialExtraoralOrthodonticsMetal = b) { ReactionMaterialExtraoralOrthodonticsMetal = Boolean.Parse(doc.Element("Root").Element("ReactionMaterialExtraoralOrthodonticsMetal").Value); }
            if (ReactionMaterialExtraoralOrthodonticsPlastic = b) { ReactionMaterialExtraoralOrthodonticsPlastic = Boolean.Parse(doc.Element("Root").Element("ReactionMaterialExtraoralOrthodonticsPlastic").Value); }
            if (ReactionMaterialStomatognatic = b) { ReactionMaterialStomatognatic = Boolean.Parse(doc.Element("Root").Element("ReactionMaterialStomatognatic").Value); }
            if (ReactionMaterialImplants = b) { ReactionMaterialImplants = Boolean.Parse(doc.Element("Root").Element("ReactionMaterialImplants").Value); }
            if (ReactionMaterialImpression = b) { ReactionMaterialImpression = Boolean.Parse(doc.Element("Root").Element("ReactionMaterialImpression").Value); }
            if (ReactionMaterialImpressionHydrocolloid = b) { ReactionMaterialImpressionHydrocolloid = Boolean.Parse(doc.Element("Root").Element("ReactionMaterialImpressionHydrocolloid").Value); }
            if (ReactionMaterialImpressionElastomer = b) { ReactionMaterialImpressionElastomer = Boolean.Parse(doc.Element("Root").Element("ReactionMaterialImpressionElastomer").Value); }
            if (ReactionMaterialTemporaryFixedProsthesis = b) { ReactionMaterialTemporaryFixedProsthesis = Boolean.Parse(doc.Element("Root").Element("ReactionMaterialTemporaryFixedProsthesis").Value); }
            if (ReactionMaterialTemporaryRemovableProsthesis = b) { ReactionMaterialTemporaryRemovableProsthesis = Boolean.Parse(doc.Element("Root").Element("ReactionMaterialTemporaryRemovableProsthesis").Value); }
            if (ReactionMaterialOtherTemporary = b) { ReactionMaterialOtherTemporary = Boolean.Parse(doc.Element("Root").Element("ReactionMaterialOtherTemporary").Value); }
            if (ReactionMaterialConsumable = b) { ReactionMaterialConsumable = Boolean.Parse(doc.Element("Root").Element("ReactionMaterialConsumable").Value); }
            if (ReactionMaterialOther = b) { ReactionMaterialOther = Boolean.Parse(doc.Element("Root").Element("ReactionMaterialOther").Value); }
            // The only material-related text field, read like the other strings. Null on the
            // writing side becomes an empty string here.
            if (ProductNameAndManufacturerText != String.Empty) { ProductNameAndManufacturerText = doc.Element("Root").Element("ProductNameAndManufacturerText").Value; }
            // The six material-security flags are read independently. If a document has several of
            // one three-way answer set, all of them stay set.
            if (MaterialSecurityDentistHygienistDoctorSafe = b) { MaterialSecurityDentistHygienistDoctorSafe = Boolean.Parse(doc.Element("Root").Element("MaterialSecurityDentistHygienistDoctorSafe").Value); }
            if (MaterialSecurityDentistHygienistDoctorPossible = b) { MaterialSecurityDentistHygienistDoctorPossible = Boolean.Parse(doc.Element("Root").Element("MaterialSecurityDentistHygienistDoctorPossible").Value); }
            if (MaterialSecurityDentistHygienistDoctorNotSure = b) { MaterialSecurityDentistHygienistDoctorNotSure = Boolean.Parse(doc.Element("Root").Element("MaterialSecurityDentistHygienistDoctorNotSure").Value); }
            if (MaterialSecurityPatientSafe = b) { MaterialSecurityPatientSafe = Boolean.Parse(doc.Element("Root").Element("MaterialSecurityPatientSafe").Value); }
            if (MaterialSecurityPatientPossible = b) { MaterialSecurityPatientPossible = Boolean.Parse(doc.Element("Root").Element("MaterialSecurityPatientPossible").Value); }
            if (MaterialSecurityPatientNotSure = b) { MaterialSecurityPatientNotSure = Boolean.Parse(doc.Element("Root").Element("MaterialSecurityPatientNotSure").Value); }
            // Referral flags are read without regard to ReferralsNo or ReferralsYes, so the
            // destination flags keep whatever the document holds.
            if (ReferralsNo = b) { ReferralsNo = Boolean.Parse(doc.Element("Root").Element("ReferralsNo").Value); }
            if (ReferralsYes = b) { ReferralsYes = Boolean.Parse(doc.Element("Root").Element("ReferralsYes").Value); }
            if (ReferralsAdverseGroup = b) { ReferralsAdverseGroup = Boolean.Parse(doc.Element("Root").Element("ReferralsAdverseGroup").Value); }
            if (ReferralsDentist = b) { ReferralsDentist = Boolean.Parse(doc.Element("Root").Element("ReferralsDentist").Value); }
            if (ReferralsDentalSpecialist = b) { ReferralsDentalSpecialist = Boolean.Parse(doc.Element("Root").Element("ReferralsDentalSpecialist").Value); }
            if (ReferralsGP = b) { ReferralsGP = Boolean.Parse(doc.Element("Root").Element("ReferralsGP").Value); }
            if (ReferralsMedicalSpecialist = b) { ReferralsMedicalSpecialist = Boolean.Parse(doc.Element("Root").Element("ReferralsMedicalSpecialist").Value); }
            if (ReferralsAlternativeTherapist = b) { ReferralsAlternativeTherapist = Boolean.Parse(doc.Element("Root").Element("ReferralsAlternativeTherapist").Value); }
            if (ReferralsOther = b) { ReferralsOther = Boolean.Parse(doc.Element("Root").Element("ReferralsOther").Value); }
            if (ReferralsOtherText != String.Empty) { ReferralsOtherText = doc.Element("Root").Element("ReferralsOtherText").Value; }
            // The note texts are copied as they are. Any structure inside them, such as a date or
            // a name, is not checked or parsed here.
            if (NotesReceivedText != String.Empty) { NotesReceivedText = doc.Element("Root").Element("NotesReceivedText").Value; }
            if (NotesAnsweredText != String.Empty) { NotesAnsweredText = doc.Element("Root").Element("NotesAnsweredText").Value; }
            if (NotesRegisteredText != String.Empty) { NotesRegisteredText = doc.Element("Root").Element("NotesRegisteredText").Value; }
            if (NotesClassifiedText != String.Empty) { NotesClassifiedText = doc.Element("Root").Element("NotesClassifiedText").Value; }
            if (NotesSignedText != String.Empty) { NotesSignedText = doc.Element("Root").Element("NotesSignedText").Value; }
            // The last two flags use the same Boolean.Parse path as every other bool, and they
            // fail the same way on empty or non-boolean text.
            if (ProfessionalResponse = b) { ProfessionalResponse = Boolean.Parse(doc.Element("Root").Element("ProfessionalResponse").Value); }
            if (AdditionalFormsSent = b) { AdditionalFormsSent = Boolean.Parse(doc.Element("Root").Element("AdditionalFormsSent").Value); }
            // This is the last element read. No cross-field check runs after the properties are
            // filled, so the instance holds exactly what the document held, apart from null
            // strings becoming empty.
            if (AdditionalFormsAmountText != String.Empty) { AdditionalFormsAmountText = doc.Element("Root").Element("AdditionalFormsAmountText").Value; }
        }

        /// <summary>
        /// Serializes the properties into one XML text that the string constructor can read: a
        /// comment node, then a Root element with one child per property, named exactly like the
        /// property. XElement writes bools as lowercase true or false and dates in the XML
        /// round-trip form, escapes strings as needed and writes null strings as empty elements.
        /// Each listed element is added unconditionally, even for false or empty values, because
        /// the constructor needs every element to be present.
        /// </summary>
        public string ToXml()
        {
            // The XComment is only a label in the output. The constructor's Element lookups skip
            // it, so changing or removing it does not affect reading.
            var doc = new XDocument(
                new XComment("Adverse report"),
                new XElement("Root",
                    new XElement("CompletionDate", CompletionDate),
                    new XElement("ClinicTypeDentist", ClinicTypeDentist),
                    new XElement("ClinicTypeHygienist", ClinicTypeHygienist),
                    new XElement("ClinicTypePublic", ClinicTypePublic),
                    new XElement("ClinicTypePrivate", ClinicTypePrivate),
                    new XElement("ClinicTypeSpecialization", ClinicTypeSpecialization),
                    new XElement("SpecializedDoctor", SpecializedDoctor),
                    new XElement("SpecializedHospital", SpecializedHospital),
                    new XElement("SpecializedPrimaryPrivate", SpecializedPrimaryPrivate),
                    new XElement("SpecializedSpecialization", SpecializedSpecialization),
                    new XElement("GeneralDiseaseDiagnosis", GeneralDiseaseDiagnosis),
                    new XElement("MedicationUse", MedicationUse),
                    new XElement("HyperSensitivityAllergy", HyperSensitivityAllergy),
                    new XElement("PatientAlertedYes", PatientAlertedYes),
                    new XElement("PatientAlertedNo", PatientAlertedNo),
                    new XElement("FirstAppearanceReactionYear", FirstAppearanceReactionYear),
                    new XElement("AppearanceAfterTreatmentImmediately", AppearanceAfterTreatmentImmediately),
                    new XElement("AppearanceAfterTreatmentDay", AppearanceAfterTreatmentDay),
                    new XElement("AppearanceAfterTreatmentWeek", AppearanceAfterTreatmentWeek),
                    new XElement("AppearanceAfterTreatmentMonth", AppearanceAfterTreatmentMonth),
                    new XElement("AppearanceAfterTreatmentYear", AppearanceAfterTreatmentYear),
                    new XElement("AppearanceAfterTreatmentUnknown", AppearanceAfterTreatmentUnknown),
                    new XElement("SymptomsNone", SymptomsNone),
                    new XElement("SymptomsIntraoralBurn", SymptomsIntraoralBurn),
                    new XElement("SymptomsIntraoralPain", SymptomsIntraoralPain),
                    new XElement("SymptomsIntraoralTasteDisorder", SymptomsIntraoralTasteDisorder),
                    new XElement("SymptomsIntraoralNumb", SymptomsIntraoralNumb),
                    new XElement("SymptomsIntraoralDry", SymptomsIntraoralDry),
                    new XElement("SymptomsIntraoralHypersalivation", SymptomsIntraoralHypersalivation),
                    new XElement("SymptomsLipsFaceJawBurn", SymptomsLipsFaceJawBurn),
                    new XElement("SymptomsLipsFaceJawPain", SymptomsLipsFaceJawPain),
                    new XElement("SymptomsLipsFaceJawNumb", SymptomsLipsFaceJawNumb),
                    new XElement("SymptomsLipsFaceJawSkin", SymptomsLipsFaceJawSkin),
                    new XElement("SymptomsLipsFaceJawTMSProblems", SymptomsLipsFaceJawTMSProblems),
                    new XElement("SymptomsGeneralReactionsMusclesJoints", SymptomsGeneralReactionsMusclesJoints),
                    new XElement("SymptomsGeneralReactionsStomachIntestines", SymptomsGeneralReactionsStomachIntestines),
                    new XElement("SymptomsGeneralReactionsHeartCirculation", SymptomsGeneralReactionsHeartCirculation),
                    new XElement("SymptomsGeneralReactionsSkin", SymptomsGeneralReactionsSkin),
                    new XElement("SymptomsGeneralReactionsEyesSight", SymptomsGeneralReactionsEyesSight),
                    new XElement("SymptomsGeneralReactionsEarsNoseThroat", SymptomsGeneralReactionsEarsNoseThroat),
                    new XElement("SymptomsOtherFatigue", SymptomsOtherFatigue),
                    new XElement("SymptomsOtherDizziness", SymptomsOtherDizziness),
                    new XElement("SymptomsOtherHeadache", SymptomsOtherHeadache),
                    new XElement("SymptomsOtherMemoryDisturbance", SymptomsOtherMemoryDisturbance),
                    new XElement("SymptomsOtherConcentrationDisturbance", SymptomsOtherConcentrationDisturbance),
                    new XElement("SymptomsOtherAnxiety", SymptomsOtherAnxiety),
                    new XElement("SymptomsOtherAgitation", SymptomsOtherAgitation),
                    new XElement("SymptomsOtherDepression", SymptomsOtherDepression),
                    new XElement("SymptomsOtherOther", SymptomsOtherOther),
                    new XElement("SymptomsOtherOtherText", SymptomsOtherOtherText),
                    new XElement("FindingsNone", FindingsNone),
                    new XElement("FindingsIntraoralSwellingEdema", FindingsIntraoralSwellingEdema),
                    new XElement("FindingsIntraoralWhiteLesions", FindingsIntraoralWhiteLesions),
                    new XElement("FindingsIntraoralWoundBlister", FindingsIntraoralWoundBlister),
                    new XElement("FindingsIntraoralRedness", FindingsIntraoralRedness),
                    new XElement("FindingsIntraoralAtropy", FindingsIntraoralAtropy),
                    new XElement("FindingsIntraoralImpressions", FindingsIntraoralImpressions),
                    new XElement("FindingsIntraoralAmalgamTattoo", FindingsIntraoralAmalgamTattoo),
                    new XElement("FindingsIntraoralLineaAlba", FindingsIntraoralLineaAlba),
                    new XElement("FindingsIntraoralOther", FindingsIntraoralOther),
                    new XElement("FindingsIntraoralOtherText", FindingsIntraoralOtherText),
                    new XElement("FindingsLipsFaceJawSwellingEdema", FindingsLipsFaceJawSwellingEdema),
                    new XElement("FindingsLipsFaceJawWoundBlister", FindingsLipsFaceJawWoundBlister),
                    new XElement("FindingsLipsFaceJawErythemaRedness", FindingsLipsFaceJawErythemaRedness),
                    new XElement("FindingsLipsFaceJawRashEczema", FindingsLipsFaceJawRashEczema),
                    new XElement("FindingsLipsFaceJawPalpableLymphNodes", FindingsLipsFaceJawPalpableLymphNodes),
                    new XElement("FindingsLipsFaceJawTMSDysfunction", FindingsLipsFaceJawTMSDysfunction),
                    new XElement("FindingsLipsFaceJawReducedSensibility", FindingsLipsFaceJawReducedSensibility),
                    new XElement("FindingsLipsFaceJawOther", FindingsLipsFaceJawOther),
                    new XElement("FindingsLipsFaceJawOtherText", FindingsLipsFaceJawOtherText),
                    new XElement("FindingsOtherSwellingEdema", FindingsOtherSwellingEdema),
                    new XElement("FindingsOtherSwellingEdemaText", FindingsOtherSwellingEdemaText),
                    new XElement("FindingsOtherUrticaria", FindingsOtherUrticaria),
                    new XElement("FindingsOtherUrticariaText", FindingsOtherUrticariaText),
                    new XElement("FindingsOtherWoundBlister", FindingsOtherWoundBlister),
                    new XElement("FindingsOtherWoundBlisterText", FindingsOtherWoundBlisterText),
                    new XElement("FindingsOtherRashEczema", FindingsOtherRashEczema),
                    new XElement("FindingsOtherRashEczemaText", FindingsOtherRashEczemaText),
                    new XElement("FindingsOtherErythemaRedness", FindingsOtherErythemaRedness),
                    new XElement("FindingsOtherErythemaRednessText", FindingsOtherErythemaRednessText),
                    new XElement("FindingsOtherOther", FindingsOtherOther),
                    new XElement("FindingsOtherOtherText", FindingsOtherOtherText),
                    new XElement("ReactionTreatmentFillings", ReactionTreatmentFillings),
                    new XElement("ReactionTreatmentOnlaysFacade", ReactionTreatmentOnlaysFacade),
                    new XElement("ReactionTreatmentFixedProsthetic", ReactionTreatmentFixedProsthetic),
                    new XElement("ReactionTreatmentRemovableProsthetic", ReactionTreatmentRemovableProsthetic),
                    new XElement("ReactionTreatmentStomatognatic", ReactionTreatmentStomatognatic),
                    new XElement("ReactionTreatmentTemporary", ReactionTreatmentTemporary),
                    new XElement("ReactionTreatmentEndodontic", ReactionTreatmentEndodontic),
                    new XElement("ReactionTreatmentPeriodontal", ReactionTreatmentPeriodontal),
                    new XElement("ReactionTreatmentOralSurgery", ReactionTreatmentOralSurgery),
                    new XElement("ReactionTreatmentOrthodontics", ReactionTreatmentOrthodontics),
                    new XElement("ReactionTreatmentPreventive", ReactionTreatmentPreventive),
                    new XElement("ReactionTreatmentOther", ReactionTreatmentOther),
                    new XElement("ReactionTreatmentOtherText", ReactionTreatmentOtherText),
                    new XElement("ReactionMaterialAmalgam", ReactionMaterialAmalgam),
                    new XElement("ReactionMaterialComposite", ReactionMaterialComposite),
                    new XElement("ReactionMaterialCompomer", ReactionMaterialCompomer),
                    new XElement("ReactionMaterialGlassIonomer", ReactionMaterialGlassIonomer),
                    new XElement("ReactionMaterialGlassIonomerChemical", ReactionMaterialGlassIonomerChemical),
                    new XElement("ReactionMaterialGlassIonomerLight", ReactionMaterialGlassIonomerLight),
                    new XElement("ReactionMaterialPrimerBinding", ReactionMaterialPrimerBinding),
                    new XElement("ReactionMaterialIsolationLining", ReactionMaterialIsolationLining),
                    new XElement("ReactionMaterialSealant", ReactionMaterialSealant),
                    new XElement("ReactionMaterialProtectiveFilms", ReactionMaterialProtectiveFilms),
                    new XElement("ReactionMaterialPulpCapping", ReactionMaterialPulpCapping),
                    new XElement("ReactionMaterialEndodontic", ReactionMaterialEndodontic),
                    new XElement("ReactionMaterialCementing", ReactionMaterialCementing),
                    new XElement("ReactionMaterialCementingWater", ReactionMaterialCementingWater),
                    new XElement("ReactionMaterialCementingPlastic", ReactionMaterialCementingPlastic),
                    new XElement("ReactionMaterialMetalCeramic", ReactionMaterialMetalCeramic),
                    new XElement("ReactionMaterialMetalCeramicMetal", ReactionMaterialMetalCeramicMetal),
                    new XElement("ReactionMaterialMetalCeramicCeramic", ReactionMaterialMetalCeramicCeramic),
                    new XElement("ReactionMaterialCrownBridgeOnlays", ReactionMaterialCrownBridgeOnlays),
                    new XElement("ReactionMaterialCrownBridgeOnlaysMetal", ReactionMaterialCrownBridgeOnlaysMetal),
                    new XElement("ReactionMaterialCrownBridgeOnlaysPlastic", ReactionMaterialCrownBridgeOnlaysPlastic),
                    new XElement("ReactionMaterialCrownBridgeOnlaysCeramic", ReactionMaterialCrownBridgeOnlaysCeramic),
                    new XElement("ReactionMaterialRemovableProsthesis", ReactionMaterialRemovableProsthesis),
                    new XElement("ReactionMaterialRemovableProsthesisMetal", ReactionMaterialRemovableProsthesisMetal),
                    new XElement("ReactionMaterialRemovableProsthesisPlastic", ReactionMaterialRemovableProsthesisPlastic),
                    new XElement("ReactionMaterialIntraoralOrthodontics", ReactionMaterialIntraoralOrthodontics),
                    new XElement("ReactionMaterialIntraoralOrthodonticsMetal", ReactionMaterialIntraoralOrthodonticsMetal),
                    new XElement("ReactionMaterialIntraoralOrthodonticsPlastic", ReactionMaterialIntraoralOrthodonticsPlastic),
                    new XElement("ReactionMaterialExtraoralOrthodontics", ReactionMaterialExtraoralOrthodontics),
                    new XElement("ReactionMaterialExtraoralOrthodonticsMetal", ReactionMaterialExtraoralOrthodonticsMetal),
                    new XElement("ReactionMaterialExtraoralOrthodonticsPlastic", ReactionMaterialExtraoralOrthodonticsPlastic),
                    new XElement("ReactionMaterialStomatognatic", ReactionMaterialStomatognatic),
                    new XElement("ReactionMaterialImplants", ReactionMaterialImplants),
                    new XElement("ReactionMaterialImpression", ReactionMaterialImpression),
                    new XElement("ReactionMaterialImpressionHydrocolloid", ReactionMaterialImpressionHydrocolloid),
                    new XElement("ReactionMaterialImpressionElastomer", ReactionMaterialImpressionElastomer),
                    new XElement("ReactionMaterialTemporaryFixedProsthesis", ReactionMaterialTemporaryFixedProsthesis),
                    new XElement("ReactionMaterialTemporaryRemovableProsthesis", ReactionMaterialTemporaryRemovableProsthesis),
                    new XElement("ReactionMaterialOtherTemporary", ReactionMaterialOtherTemporary),
                    new XElement("ReactionMaterialConsumable", ReactionMaterialConsumable),
                    new XElement("ReactionMaterialOther", ReactionMaterialOther),
                    new XElement("ProductNameAndManufacturerText", ProductNameAndManufacturerText),
                    new XElement("MaterialSecurityDentistHygienistDoctorSafe", MaterialSecurityDentistHygienistDoctorSafe),
                    new XElement("MaterialSecurityDentistHygienistDoctorPossible", MaterialSecurityDentistHygienistDoctorPossible),
                    new XElement("MaterialSecurityDentistHygienistDoctorNotSure", MaterialSecurityDentistHygienistDoctorNotSure),
                    new XElement("MaterialSecurityPatientSafe", MaterialSecurityPatientSafe),
                    new XElement("MaterialSecurityPatientPossible", MaterialSecurityPatientPossible),
                    new XElement("MaterialSecurityPatientNotSure", MaterialSecurityPatientNotSure),
                    new XElement("ReferralsNo", ReferralsNo),
                    new XElement("ReferralsYes", ReferralsYes),
                    new XElement("ReferralsAdverseGroup", ReferralsAdverseGroup),
                    new XElement("ReferralsDentist", ReferralsDentist),
                    new XElement("ReferralsDentalSpecialist", ReferralsDentalSpecialist),
                    new XElement("ReferralsGP", ReferralsGP),
                    new XElement("ReferralsMedicalSpecialist", ReferralsMedicalSpecialist),
                    new XElement("ReferralsAlternativeTherapist", ReferralsAlternativeTherapist),
                    new XElement("ReferralsOther", ReferralsOther),
                    new XElement("ReferralsOtherText", ReferralsOtherText),
                    new XElement("NotesReceivedText", NotesReceivedText),
                    new XElement("NotesAnsweredText", NotesAnsweredText),
                    new XElement("NotesRegisteredText", NotesRegisteredText),
                    new XElement("NotesClassifiedText", NotesClassifiedText),
                    new XElement("NotesSignedText", NotesSignedText),
                    new XElement("ProfessionalResponse", ProfessionalResponse),
                    new XElement("AdditionalFormsSent", AdditionalFormsSent),
                    new XElement("AdditionalFormsAmountText", AdditionalFormsAmountText)
                )
            );

            // XDocument.ToString returns indented XML without an XML declaration. The text
            // therefore carries no encoding line, can be stored as an ordinary string and can be
            // passed straight back to the string constructor.
            return doc.ToString();
        }
    }
}
