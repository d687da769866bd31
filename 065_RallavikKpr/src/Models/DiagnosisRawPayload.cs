/*
 * Pairs one batch's metadata with its diagnosis rows, as GetDiagnosisDataAsync returns them.
 */
using System.Collections.Generic;

namespace Rallavik.Kpr.Models {
	public class DiagnosisRawPayload {
		public PayloadMetadata Metadata { get; set; }
		public List<DiagnosisRawData> Diagnoses { get; set; }
	}
}
