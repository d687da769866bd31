using System;
using System.Collections.Generic;
using RestSharp.Deserializers;
using RestSharp.Serializers;
using Rallavik.EPrescription.Finnish.Commands.ServiceEvents;

namespace Rallavik.EPrescription.Finnish.Commands.Archive
{
	/// <summary>
	/// One diagnosis of a structured content item, read and written under the name "diagnosis".
	/// Dates are held as text, so StartTime and EndTime are whatever string was set or received.
	/// </summary>
	[SerializeAs(Name = "diagnosis")]
	[DeserializeAs(Name = "diagnosis")]
	public class SCDiagnosis
	{
		/// <summary>
		/// Needed so the deserializer can create an empty instance before filling the properties by
		/// their wire names.
		/// </summary>
		public SCDiagnosis()
		{

		}

		/// <summary>
		/// Fills only Code, Primarity, Permanence and StartTime. Name, Certainty, Episodes, the
		/// author fields and EndTime stay null until set separately.
		/// </summary>
		public SCDiagnosis(SCNamedCode code, 
			DiagnosisPrimarity primarity, 
			Permanence permanence,
			DateTime startTime)
		{
			Code = code;		
			// Enum member names in lower case, so renaming a DiagnosisPrimarity or Permanence
			// member changes the text the service receives.
			Primarity = primarity.ToString().ToLower();
			Permanence = permanence.ToString().ToLower();
			// Keeps the calendar date only and drops the time of day. The result is a four-digit
			// year, a two-digit month and a two-digit day joined by hyphens, with month and day
			// zero-padded.
			StartTime = startTime.ToString("yyyy-MM-dd");
		}


		//Structured content common element Code
		[SerializeAs(Name = "code")]
		[DeserializeAs(Name = "code")]
		public SCNamedCode Code { get; set; }

		//Structured content common element Name
		[SerializeAs(Name = "name")]
		[DeserializeAs(Name = "name")]
		public string Name { get; set; }

		//Structured content common element Primarity
		[SerializeAs(Name = "primarity")]
		[DeserializeAs(Name = "primarity")]
		public string Primarity { get; set; }

		//Structured content common element ExternalReasonCode
		[SerializeAs(Name = "external_reason_code")]
		[DeserializeAs(Name = "external_reason_code")]
		public SCNamedCode ExternalReasonCode { get; set; }

		//Structured content common element ExternalReasonDescription
		[SerializeAs(Name = "external_reason_description")]
		[DeserializeAs(Name = "external_reason_description")]
		public string ExternalReasonDescription { get; set; }

		//Structured content common element InjuryTypeCode
		[SerializeAs(Name = "injury_type_code")]
		[DeserializeAs(Name = "injury_type_code")]
		public SCNamedCode InjuryTypeCode { get; set; }

		//Structured content common element InjuryTypeDescription
		[SerializeAs(Name = "injury_type_description")]
		[DeserializeAs(Name = "injury_type_description")]
		public string InjuryTypeDescription { get; set; }

		//Structured content common element AdverseEffectReasonCode
		[SerializeAs(Name = "adverse_effect_reason_code")]
		[DeserializeAs(Name = "adverse_effect_reason_code")]
		public SCNamedCode AdverseEffectReasonCode { get; set; }

		//Structured content common element AdverseEffectReasonDescription
		[SerializeAs(Name = "adverse_effect_reason_description")]
		[DeserializeAs(Name = "adverse_effect_reason_description")]
		public string AdverseEffectReasonDescription { get; set; }

		//Structured content common element Icd10RelationCode
		[SerializeAs(Name = "icd10_relation_code")]
		[DeserializeAs(Name = "icd10_relation_code")]
		public SCNamedCode Icd10RelationCode { get; set; }

		//Structured content common element Certainty
		[SerializeAs(Name = "certainty")]
		[DeserializeAs(Name = "certainty")]
		public string Certainty { get; set; }

		//Structured content common element Permanence
		[SerializeAs(Name = "permanence")]
		[DeserializeAs(Name = "permanence")]
		public string Permanence { get; set; }

		//Structured content common element Episodes
		[SerializeAs(Name = "episodes")]
		[DeserializeAs(Name = "episodes")]
		public List<SCDiagnosisEpisode> Episodes { get; set; }

		//Structured content common element Source
		[SerializeAs(Name = "source")]
		[DeserializeAs(Name = "source")]
		public string Source { get; set; }

		//Structured content common element StartTime
		[SerializeAs(Name = "start_time")]
		[DeserializeAs(Name = "start_time")]
		public string StartTime { get; set; }

		//Structured content common element EndTime
		[SerializeAs(Name = "end_time")]
		[DeserializeAs(Name = "end_time")]
		public string EndTime { get; set; }

		//Structured content common element Author
		[SerializeAs(Name = "author")]
		[DeserializeAs(Name = "author")]
		public ContentAuthor Author { get; set; }

		//Structured content common element AuthorOrganization
		[SerializeAs(Name = "author_organization")]
		[DeserializeAs(Name = "author_organization")]
		public ContentProducerOrganization AuthorOrganization { get; set; }

		//Structured content common element ConclusionAuthor
		[SerializeAs(Name = "conclusion_author")]
		[DeserializeAs(Name = "conclusion_author")]
		public ContentAuthor ConclusionAuthor { get; set; }

		//Structured content common element ConclusionAuthorOrganization
		[SerializeAs(Name = "conclusion_author_organization")]
		[DeserializeAs(Name = "conclusion_author_organization")]
		public ContentProducerOrganization ConclusionAuthorOrganization { get; set; }

		//Structured content common element ConclusionReason
		[SerializeAs(Name = "conclusion_reason")]
		[DeserializeAs(Name = "conclusion_reason")]
		public string ConclusionReason { get; set; }

		//Structured content common element ConclusionDescription
		[SerializeAs(Name = "conclusion_description")]
		[DeserializeAs(Name = "conclusion_description")]
		public string ConclusionDescription { get; set; }
	}
}
