/*
 * Diagnosis rows add nothing beyond the journal columns they share with procedures.
 */
namespace Rallavik.Kpr.Models {
	public class DiagnosisRawData : JournalRawData {
	}
}
