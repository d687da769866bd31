/*
 * Per-clinic state passed into the data reads. KprDataHandler fills EarliestDate when it is null
 * and passes the object to KprDataHelpers.AddBatchParameters.
 */
using System;

namespace Rallavik.Kpr.Models {
	public class WatermarkResponse {
		public JournalEntry Watermark { get; set; }
		public string Token { get; set; }
		public int? BatchSize { get; set; }
		public DateTimeOffset? EarliestDate { get; set; }
		public bool KprServiceActive { get; set; }
		public bool ExpandedLogging { get; set; }
		public string Message { get; set; }
		public string MessageLevel { get; set; }
	}
}
