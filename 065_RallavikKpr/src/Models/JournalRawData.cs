/*
 * Base for one journal row as filled by KprDataHandler.MapJournalRawData. The property names match
 * the query's column aliases exactly. Nullability follows the reader calls: Journal_ID,
 * Patient_ActorID and Business_BusinessLicenseID are the only non-nullable values, read with
 * GetInt32.
 */
namespace Rallavik.Kpr.Models {
	public abstract class JournalRawData {
		public int Business_BusinessLicenseID { get; set; }
		public string Business_OrgNo { get; set; }
		public string Business_SubunitNumber { get; set; }
		public string Business_CompanyName { get; set; }
		public int Journal_ID { get; set; }
		public short? Journal_Kode { get; set; }
		public short? Journal_CodeX { get; set; }
		public short? Journal_CodeY { get; set; }
		public string Journal_Status { get; set; }
		public System.DateTime? Journal_BehDato { get; set; }
		public string Journal_Tekst { get; set; }
		public System.DateTime? Journal_Dato { get; set; }
		public string Historical_HealthGroup { get; set; }
		public System.DateTime? Historical_ToDate { get; set; }
		public short? Journal_Tann { get; set; }
		public int? Journal_Surface { get; set; }
		/// <summary>
		/// Always filled from a non-NULL column, because the query keeps only rows with a matched
		/// patient.
		/// </summary>
		public int Patient_ActorID { get; set; }
		public string Patient_HasDNumber { get; set; }
		public string Patient_PersonalNo { get; set; }
		public System.DateTime? Patient_BirthDate { get; set; }
		public string Patient_DisplayedPersonalNo { get; set; }
		public string Patient_HealthGroup { get; set; }
		public int? Employee_EmployeeLicenseID { get; set; }
		public string Employee_ProviderID { get; set; }
		public string Employee_PrescriptionID { get; set; }
		public string Employee_Title { get; set; }
	}
}
