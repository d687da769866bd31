/*
 * A journal row plus the four procedure-only columns that MapProcedure reads; both fee-like
 * doubles are nullable.
 */
namespace Rallavik.Kpr.Models {
	public class ProcedureRawData : JournalRawData {
		public string Journal_TakstID { get; set; }
		public string Journal_TakstIDText { get; set; }
		public double? Journal_FkHon { get; set; }
		public double? Journal_Hon { get; set; }
	}
}
