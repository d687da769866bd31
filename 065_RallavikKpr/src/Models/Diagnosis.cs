/*
 * Holds one diagnosis entry: its codes, status, date and text, plus the Patient, Clinic, Employee
 * and ToothAnatomy it refers to.
 */
using System;

namespace Rallavik.Kpr.Models
{
	public class Diagnosis
	{
		/// <summary>
		/// Only Text gets a default, the empty string; other references start null.
		/// </summary>
		public Diagnosis()
		{
			this.Text = string.Empty;
		}
		public string Id { get; set; }
		public int Code { get; set; }
		public int CodeX { get; set; }
		public string CodeY { get; set; }
		public string Status { get; set; }
		public DateTime Date { get; set; }
		public string Text { get; set; }
		public string ProfessionType { get; set; }
		public string EntitlementGroup { get; set; }
		public Patient Patient { get; set; }
		public Clinic Clinic { get; set; }
		public Employee Employee { get; set; }
		public ToothAnatomy ToothAnatomy { get; set; }
	}
}
