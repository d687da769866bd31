/*
 * Describes one structured content item of an archive entry section. It has identity fields (oid,
 * pmsid, edit_mode, type) plus one slot per content kind, each mapped to a snake_case wire name
 * for RestSharp serialization and deserialization. The second constructor sets only Type, and
 * nothing in the class checks that Type matches the slot that is filled. Most slots are plain
 * strings. The unknown_content, text, diagnosis, treatment, dental_prosthetic and dental_status
 * slots, and their second variants, are nested objects. ToStructuredContentContainer turns an item
 * into the container form, but it carries only the identity fields and a few of the slots.
 */
using RestSharp.Deserializers;
using RestSharp.Serializers;
using Rallavik.EPrescription.Finnish.Commands.Dental;

namespace Rallavik.EPrescription.Finnish.Commands.Archive
{
	/// <summary>
	/// Names the element content for serializers that use a class-level name, in the same lowercase
	/// style as the members.
	/// </summary>
	[SerializeAs(Name = "content")]
	[DeserializeAs(Name = "content")]
	public class EntrySectionContent
	{
		/// <summary>
		/// Leaves every member null, so a deserializer can create the object first and then set the
		/// properties whose wire names match.
		/// </summary>
		public EntrySectionContent()
		{

		}

		/// <summary>
		/// Sets only Type, using the argument's ToString() text lowercased under the current
		/// culture's casing rules. A value named Diagnosis would be sent as diagnosis, and the
		/// matching content slot still has to be assigned separately.
		/// </summary>
		public EntrySectionContent(StructuredContentType type)
		{
			this.Type = type.ToString().ToLower();
		}

		/// <summary>
		/// Oid and Pmsid are free strings with no format check here, and
		/// ToStructuredContentContainer passes both through unchanged.
		/// </summary>
		[SerializeAs(Name = "oid")]
		[DeserializeAs(Name = "oid")]
		public string Oid { get; set; }

		[SerializeAs(Name = "pmsid")]
		[DeserializeAs(Name = "pmsid")]
		public string Pmsid { get; set; }

		/// <summary>
		/// EditMode is a raw string rather than an enum, so whatever the caller puts here is sent
		/// as is.
		/// </summary>
		[SerializeAs(Name = "edit_mode")]
		[DeserializeAs(Name = "edit_mode")]
		public string EditMode { get; set; }

		/// <summary>
		/// Holds either the lowercased kind name from the second constructor or whatever text a
		/// response carried under type.
		/// </summary>
		[SerializeAs(Name = "type")]
		[DeserializeAs(Name = "type")]
		public string Type { get; set; }

		/// <summary>
		/// UnknownContent and Text are nested objects serialized under their own names, and
		/// ToStructuredContentContainer copies both.
		/// </summary>
		[SerializeAs(Name = "unknown_content")]
		[DeserializeAs(Name = "unknown_content")]
		public SCUnknownContent UnknownContent { get; set; }

		[SerializeAs(Name = "text")]
		[DeserializeAs(Name = "text")]
		public SCTextContent Text { get; set; }

		/// <summary>
		/// From here the imaging and labtest slots are plain strings, passed through as text with
		/// no structure checked by this class. Many of them come in pairs, where the second member
		/// ends in 2 and has its own wire name.
		/// </summary>
		[SerializeAs(Name = "imaging_request")]
		[DeserializeAs(Name = "imaging_request")]
		public string ImagingRequest { get; set; }

		[SerializeAs(Name = "imaging_request2")]
		[DeserializeAs(Name = "imaging_request2")]
		public string ImagingRequest2 { get; set; }

		[SerializeAs(Name = "imaging_result")]
		[DeserializeAs(Name = "imaging_result")]
		public string ImagingResult { get; set; }

		[SerializeAs(Name = "imaging_result2")]
		[DeserializeAs(Name = "imaging_result2")]
		public string ImagingResult2 { get; set; }

		[SerializeAs(Name = "imaging_report")]
		[DeserializeAs(Name = "imaging_report")]
		public string ImagingReport { get; set; }

		[SerializeAs(Name = "imaging_report2")]
		[DeserializeAs(Name = "imaging_report2")]
		public string ImagingReport2 { get; set; }

		[SerializeAs(Name = "labtest_request")]
		[DeserializeAs(Name = "labtest_request")]
		public string LabtestRequest { get; set; }

		[SerializeAs(Name = "labtest_request2")]
		[DeserializeAs(Name = "labtest_request2")]
		public string LabtestRequest2 { get; set; }

		[SerializeAs(Name = "labtest_result")]
		[DeserializeAs(Name = "labtest_result")]
		public string LabtestResult { get; set; }

		[SerializeAs(Name = "labtest_result2")]
		[DeserializeAs(Name = "labtest_result2")]
		public string LabtestResult2 { get; set; }

		[SerializeAs(Name = "labtest_report")]
		[DeserializeAs(Name = "labtest_report")]
		public string LabtestReport { get; set; }

		[SerializeAs(Name = "labtest_report2")]
		[DeserializeAs(Name = "labtest_report2")]
		public string LabtestReport2 { get; set; }

		/// <summary>
		/// Diagnosis and Diagnosis2 use different classes, so the two wire names carry differently
		/// shaped objects. Both are copied by ToStructuredContentContainer.
		/// </summary>
		[SerializeAs(Name = "diagnosis")]
		[DeserializeAs(Name = "diagnosis")]
		public SCDiagnosis Diagnosis { get; set; }

		[SerializeAs(Name = "diagnosis2")]
		[DeserializeAs(Name = "diagnosis2")]
		public SCDiagnosis2 Diagnosis2 { get; set; }

		/// <summary>
		/// Treatment and Treatment2 are nested objects, but ToStructuredContentContainer does not
		/// copy them.
		/// </summary>
		[SerializeAs(Name = "treatment")]
		[DeserializeAs(Name = "treatment")]
		public SCTreatment Treatment { get; set; }

		[SerializeAs(Name = "treatment2")]
		[DeserializeAs(Name = "treatment2")]
		public SCTreatment2B Treatment2 { get; set; }

		/// <summary>
		/// The risk, treatment need, medication and vaccination slots are strings, each mapped one
		/// to one to its wire name.
		/// </summary>
		[SerializeAs(Name = "risk_info")]
		[DeserializeAs(Name = "risk_info")]
		public string RiskInfo { get; set; }

		[SerializeAs(Name = "risk_info2")]
		[DeserializeAs(Name = "risk_info2")]
		public string RiskInfo2 { get; set; }

		[SerializeAs(Name = "treatment_need")]
		[DeserializeAs(Name = "treatment_need")]
		public string TreatmentNeed { get; set; }

		[SerializeAs(Name = "medication")]
		[DeserializeAs(Name = "medication")]
		public string Medication { get; set; }

		[SerializeAs(Name = "vaccination")]
		[DeserializeAs(Name = "vaccination")]
		public string Vaccination { get; set; }

		[SerializeAs(Name = "vaccination2")]
		[DeserializeAs(Name = "vaccination2")]
		public string Vaccination2 { get; set; }

		/// <summary>
		/// The physiological measurement slots, like the oral measurement ones further down, are
		/// strings, so any numbers in them travel as text.
		/// </summary>
		[SerializeAs(Name = "physiological_measurement")]
		[DeserializeAs(Name = "physiological_measurement")]
		public string PhysiologicalMeasurement { get; set; }

		[SerializeAs(Name = "physiological_measurement2")]
		[DeserializeAs(Name = "physiological_measurement2")]
		public string PhysiologicalMeasurement2 { get; set; }

		[SerializeAs(Name = "treatment_action")]
		[DeserializeAs(Name = "treatment_action")]
		public string TreatmentAction { get; set; }

		[SerializeAs(Name = "treatment_result")]
		[DeserializeAs(Name = "treatment_result")]
		public string TreatmentResult { get; set; }

		[SerializeAs(Name = "physiological_measurement_report")]
		[DeserializeAs(Name = "physiological_measurement_report")]
		public string PhysiologicalMeasurementReport { get; set; }

		/// <summary>
		/// DentalProsthetic and DentalProsthetic2 are nested objects, and
		/// ToStructuredContentContainer leaves them out.
		/// </summary>
		[SerializeAs(Name = "dental_prosthetic")]
		[DeserializeAs(Name = "dental_prosthetic")]
		public SCDentalProsthetic DentalProsthetic { get; set; }

		[SerializeAs(Name = "dental_prosthetic2")]
		[DeserializeAs(Name = "dental_prosthetic2")]
		public SCDentalProsthetic2 DentalProsthetic2 { get; set; }

		[SerializeAs(Name = "oral_anamnesis")]
		[DeserializeAs(Name = "oral_anamnesis")]
		public string OralAnamnesis { get; set; }

		/// <summary>
		/// DentalStatus and DentalStatus2 are the last nested slots. The observation fields after
		/// them are strings again.
		/// </summary>
		[SerializeAs(Name = "dental_status")]
		[DeserializeAs(Name = "dental_status")]
		public SCDentalStatus DentalStatus { get; set; }

		[SerializeAs(Name = "dental_status2")]
		[DeserializeAs(Name = "dental_status2")]
		public SCDentalStatus2 DentalStatus2 { get; set; }

		[SerializeAs(Name = "occlusion_status")]
		[DeserializeAs(Name = "occlusion_status")]
		public string OcclusionStatus { get; set; }

		[SerializeAs(Name = "frontal_teeth_observation")]
		[DeserializeAs(Name = "frontal_teeth_observation")]
		public string FrontalTeethObservation { get; set; }

		[SerializeAs(Name = "upper_teeth_observation")]
		[DeserializeAs(Name = "upper_teeth_observation")]
		public string UpperTeethObservation { get; set; }

		[SerializeAs(Name = "spee_curve_observation")]
		[DeserializeAs(Name = "spee_curve_observation")]
		public string SpeeCurveObservation { get; set; }

		[SerializeAs(Name = "temporomandibular_joint_observation")]
		[DeserializeAs(Name = "temporomandibular_joint_observation")]
		public string TemporomandibularJointObservation { get; set; }

		[SerializeAs(Name = "temporomandibular_muscle_observation")]
		[DeserializeAs(Name = "temporomandibular_muscle_observation")]
		public string TemporomandibularMuscleObservation { get; set; }

		[SerializeAs(Name = "face_observation")]
		[DeserializeAs(Name = "face_observation")]
		public string FaceObservation { get; set; }

		[SerializeAs(Name = "occlusion_text_info")]
		[DeserializeAs(Name = "occlusion_text_info")]
		public string OcclusionTextInfo { get; set; }

		[SerializeAs(Name = "mouth_area_observation")]
		[DeserializeAs(Name = "mouth_area_observation")]
		public string MouthAreaObservation { get; set; }

		[SerializeAs(Name = "lip_area_observation")]
		[DeserializeAs(Name = "lip_area_observation")]
		public string LipAreaObservation { get; set; }

		[SerializeAs(Name = "lymph_node_observation")]
		[DeserializeAs(Name = "lymph_node_observation")]
		public string LymphNodeObservation { get; set; }

		[SerializeAs(Name = "adenoid_and_tonsil_observation")]
		[DeserializeAs(Name = "adenoid_and_tonsil_observation")]
		public string AdenoidAndTonsilObservation { get; set; }

		[SerializeAs(Name = "salivary_gland_observation")]
		[DeserializeAs(Name = "salivary_gland_observation")]
		public string SalivaryGlandObservation { get; set; }

		[SerializeAs(Name = "mouth_area_other_tissue_observation")]
		[DeserializeAs(Name = "mouth_area_other_tissue_observation")]
		public string MouthAreaOtherTissueObservation { get; set; }

		[SerializeAs(Name = "oral_tissue_text")]
		[DeserializeAs(Name = "oral_tissue_text")]
		public string OralTissueText { get; set; }

		[SerializeAs(Name = "teeth_periodontium_observation")]
		[DeserializeAs(Name = "teeth_periodontium_observation")]
		public string TeethPeriodontiumObservation { get; set; }

		[SerializeAs(Name = "oral_measurement")]
		[DeserializeAs(Name = "oral_measurement")]
		public string OralMeasurement { get; set; }

		[SerializeAs(Name = "oral_measurement2")]
		[DeserializeAs(Name = "oral_measurement2")]
		public string OralMeasurement2 { get; set; }

		[SerializeAs(Name = "community_periodontal_index")]
		[DeserializeAs(Name = "community_periodontal_index")]
		public string CommunityPeriodontalIndex { get; set; }

		[SerializeAs(Name = "saliva_measurement")]
		[DeserializeAs(Name = "saliva_measurement")]
		public string SalivaMeasurement { get; set; }

		[SerializeAs(Name = "lower_teeth_observation")]
		[DeserializeAs(Name = "lower_teeth_observation")]
		public string LowerTeethObservation { get; set; }

		[SerializeAs(Name = "caries_damage_index")]
		[DeserializeAs(Name = "caries_damage_index")]
		public string CariesDamageIndex { get; set; }

		/// <summary>
		/// MedicationCheckStatus is a free string. No fixed set of values is enforced here.
		/// </summary>
		[SerializeAs(Name = "medication_check_status")]
		[DeserializeAs(Name = "medication_check_status")]
		public string MedicationCheckStatus { get; set; }

		[SerializeAs(Name = "excluded_diagnosis")]
		[DeserializeAs(Name = "excluded_diagnosis")]
		public string ExcludedDiagnosis { get; set; }

		/// <summary>
		/// HiddenContent is the final slot. Like every string slot other than the identity fields,
		/// it is left out of ToStructuredContentContainer.
		/// </summary>
		[SerializeAs(Name = "hidden_content")]
		[DeserializeAs(Name = "hidden_content")]
		public string HiddenContent { get; set; }

		/// <summary>
		/// Builds a StructuredContentContainer by copying Oid, Pmsid, Type, EditMode,
		/// UnknownContent, Text, Diagnosis and Diagnosis2 from this object. No other member is
		/// carried over. For example, an item whose content sits only in Treatment or DentalStatus
		/// comes out with just its identity fields set.
		/// </summary>
		public StructuredContentContainer ToStructuredContentContainer()
		{
			return new StructuredContentContainer()
			{
				Oid = this.Oid,
				Pmsid = this.Pmsid,
				Type = this.Type,
				EditMode = this.EditMode,
				UnknownContent = this.UnknownContent,
				Text = this.Text,
				Diagnosis = this.Diagnosis,
				Diagnosis2 = this.Diagnosis2,
			};
		}
	}
}
