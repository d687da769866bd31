/*
 * Wraps one piece of structured content in a container with a Type string and many optional slots,
 * one for each content kind. The treatment2 constructor fills Type and the Treatment2 slot
 * together, which is how AddDentalTreatment sends a treatment. The parameterless constructor
 * leaves every slot null, for deserialization or for filling by hand. ToEntryContentSection turns
 * the container into an EntryContentSection holding one entry. It carries across only the ids,
 * type, edit mode, unknown content, text and diagnosis.
 */
using Rallavik.EPrescription.Finnish.Commands.Archive;
using RestSharp.Deserializers;
using RestSharp.Serializers;

namespace Rallavik.EPrescription.Finnish.Commands.Dental
{
    [SerializeAs(Name = "content")]
    [DeserializeAs(Name = "content")]
    public class StructuredContentContainer
    {
        /// <summary>
        /// Leaves Type and every slot null. Nothing here keeps Type in step with whichever slot
        /// ends up filled.
        /// </summary>
        public StructuredContentContainer()
        {
        }

        public StructuredContentContainer(SCTreatment2B treatment2)
        {
            // StructuredContentType.Treatment2 becomes treatment2 after ToString and ToLower,
            // which matches the element name of the Treatment2 slot.
            Type = StructuredContentType.Treatment2.ToString().ToLower();
            Treatment2 = treatment2;
        }

        [SerializeAs(Name = "oid")]
        [DeserializeAs(Name = "oid")]
        public string Oid { get; set; }
        
        [SerializeAs(Name = "pmsid")]
        [DeserializeAs(Name = "pmsid")]
        public string Pmsid { get; set; }
        
        [SerializeAs(Name = "type")]
        [DeserializeAs(Name = "type")]
        public string Type { get; set; }

        [SerializeAs(Name = "edit_mode")]
        [DeserializeAs(Name = "edit_mode")]
        public string EditMode { get; set; }

        [SerializeAs(Name = "unknown_content")]
        [DeserializeAs(Name = "unknown_content")]
        public SCUnknownContent UnknownContent { get; set; }

        [SerializeAs(Name = "text")]
        [DeserializeAs(Name = "text")]
        public SCTextContent Text { get; set; }

        /// <summary>
        /// From here on, the slots typed as string carry their content as raw text. Of the slots
        /// below, only Diagnosis, Diagnosis2, Treatment and Treatment2 are typed objects.
        /// </summary>
        [SerializeAs(Name = "imaging_request")]
        [DeserializeAs(Name = "imaging_request")]
        public string ImagingRequest { get; set; }

        [SerializeAs(Name = "imaging_result")]
        [DeserializeAs(Name = "imaging_result")]
        public string ImagingResult { get; set; }

        [SerializeAs(Name = "imaging_report")]
        [DeserializeAs(Name = "imaging_report")]
        public string ImagingReport { get; set; }

        [SerializeAs(Name = "labtest_request")]
        [DeserializeAs(Name = "labtest_request")]
        public string LabtestRequest { get; set; }

        [SerializeAs(Name = "labtest_result")]
        [DeserializeAs(Name = "labtest_result")]
        public string LabtestResult { get; set; }

        [SerializeAs(Name = "labtest_report")]
        [DeserializeAs(Name = "labtest_report")]
        public string LabtestReport { get; set; }

        [SerializeAs(Name = "diagnosis")]
        [DeserializeAs(Name = "diagnosis")]
        public SCDiagnosis Diagnosis { get; set; }

        [SerializeAs(Name = "diagnosis2")]
        [DeserializeAs(Name = "diagnosis2")]
        public SCDiagnosis2 Diagnosis2 { get; set; }

        [SerializeAs(Name = "treatment")]
        [DeserializeAs(Name = "treatment")]
        public SCTreatment Treatment { get; set; }

        /// <summary>
        /// Holds SCTreatment2B rather than SCTreatment2, so it takes the type that
        /// AddDentalTreatment passes in.
        /// </summary>
        [SerializeAs(Name = "treatment2")]
        [DeserializeAs(Name = "treatment2")]
        public SCTreatment2B Treatment2 { get; set; }

        [SerializeAs(Name = "risk_info")]
        [DeserializeAs(Name = "risk_info")]
        public string RiskInfo { get; set; }

        [SerializeAs(Name = "treatment_need")]
        [DeserializeAs(Name = "treatment_need")]
        public string TreatmentNeed { get; set; }

        [SerializeAs(Name = "medication")]
        [DeserializeAs(Name = "medication")]
        public string Medication { get; set; }

        [SerializeAs(Name = "vaccination")]
        [DeserializeAs(Name = "vaccination")]
        public string Vaccination { get; set; }

        [SerializeAs(Name = "physiological_measurement")]
        [DeserializeAs(Name = "physiological_measurement")]
        public string PhysiologicalMeasurement { get; set; }

        [SerializeAs(Name = "treatment_action")]
        [DeserializeAs(Name = "treatment_action")]
        public string TreatmentAction { get; set; }

        [SerializeAs(Name = "treatment_result")]
        [DeserializeAs(Name = "treatment_result")]
        public string TreatmentResult { get; set; }

        [SerializeAs(Name = "medication_check_status")]
        [DeserializeAs(Name = "medication_check_status")]
        public string MedicationCheckStatus { get; set; }

        [SerializeAs(Name = "excluded_diagnosis")]
        [DeserializeAs(Name = "excluded_diagnosis")]
        public string ExcludedDiagnosis { get; set; }

        /// <summary>
        /// The phase and title are not stored on the container, so the caller supplies them for the
        /// new section.
        /// </summary>
        public EntryContentSection ToEntryContentSection(HealthcareProcessPhase phase, EntrySectionTitle title)
        {
            // Each call builds a new section, and the content list handed in starts empty.
            var ecs = new EntryContentSection(phase, title, new System.Collections.Generic.List<EntrySectionContent>());

            // Only these seven members are copied. Diagnosis2, Treatment, Treatment2 and every
            // string slot from the imaging request through the excluded diagnosis are dropped. A
            // container built from a treatment therefore keeps its Type of treatment2 but loses
            // the treatment itself.
            var ecsContent = new EntrySectionContent
            {
                Oid = this.Oid,
                Pmsid = this.Pmsid,
                Type = this.Type,
                EditMode = this.EditMode,
                UnknownContent = this.UnknownContent,
                Text = this.Text,
                Diagnosis = this.Diagnosis
            };

            // Adds the single entry to the section's Contents before returning the section.
            ecs.Contents.Add(ecsContent);

            return ecs;
        }
    }
}
