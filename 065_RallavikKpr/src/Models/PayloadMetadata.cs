/*
 * Header for one payload; KprDataHandler sets MessageType, a UTC DataExtractionDate and ClinicRID.
 */
using System;

namespace Rallavik.Kpr.Models {
	public class PayloadMetadata {
		public string MessageType { get; set; }
		public DateTime DataExtractionDate { get; set; }
		public string OrgNo { get; set; }
		public string SubunitNumber { get; set; }
		public int ClinicRID { get; set; }
	}
}
