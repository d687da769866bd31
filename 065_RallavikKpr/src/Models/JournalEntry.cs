/*
 * Holds first and last journal ids as strings, plus a timestamp and a count; it serves as the
 * Watermark of a WatermarkResponse.
 */
using System;

namespace Rallavik.Kpr.Models {
	public class JournalEntry {
		public string FirstSentJournalId { get; set; }
		public string LastSentJournalId { get; set; }
		public DateTimeOffset Timestamp { get; set; }
		public int Count { get; set; }
	}
}
