/*
 * Groups a Diagnoses list with PostMetadata and an integer OrgNr as one payload.
 */
using System.Collections.Generic;

namespace Rallavik.Kpr.Models
{
	public class PostDiagnosisModel
	{
		public PostMetadata PostMetadata { get; set; }
		public int OrgNr { get; set; }
		public List<Diagnosis> Diagnoses { get; set; }
	}
}
