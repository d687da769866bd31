/*
 * Carries the MessageType and DataExtractionDate used by both post payload models.
 */
using System;

namespace Rallavik.Kpr.Models
{
	public class PostMetadata
	{
		public string MessageType { get; set; }
		public DateTime DataExtractionDate { get; set; }
	}
}
