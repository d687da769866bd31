/*
 * Holds one procedure entry with the same coded fields and references as Diagnosis, plus
 * reimbursement code and amount, fee, item count and Healthgroup.
 */
using System;

namespace Rallavik.Kpr.Models
{
	public class Procedure
	{
		/// <summary>
		/// Text and ReimbursementCode default to empty strings; other references start null.
		/// </summary>
		public Procedure()
		{
			Text = string.Empty;
			ReimbursementCode = string.Empty;
		}
		public string Id { get; set; }
		public int Code { get; set; }
		public int CodeX { get; set; }
		public string CodeY { get; set; }
		public string Status { get; set; }
		public DateTime Date { get; set; }
		public string Text { get; set; }
		public string ReimbursementCode { get; set; }
		public decimal Reimbursement { get; set; }
		public decimal Fee { get; set; }
		/// <summary>
		/// Nullable, so an unset item count stays distinct from zero.
		/// </summary>
		public int? Items { get; set; }
		public string Healthgroup { get; set; }
		public string ProfessionType { get; set; }
		public string EntitlementGroup { get; set; }
		public Patient Patient { get; set; }
		public Clinic Clinic { get; set; }
		public Employee Employee { get; set; }
		public ToothAnatomy ToothAnatomy { get; set; }
	}
}
