/*
 * Loads invoice data for one patient with a single Dapper multi-mapping query, attaching the
 * guardian's contact details to the patient record.
 */
using Dapper;
using Rallavik.Online.OnlineBooking.Model.Invoices;
using System.Linq;

namespace Rallavik.Online.OnlineBooking.Backend.Dapper.Repositories
{
	public class PatientInvoiceDataRepository : RepositoryBase<PatientInvoiceData, int>, IPatientInvoiceDataRepository
	{
		/// <summary>
		/// Columns up to Fax fill PatientInvoiceData; those from SSN onward fill
		/// GuardianContactInfo, so their repeated names do not clash. The LEFT JOINs leave address
		/// and guardian fields null when no row matches.
		/// </summary>
		private const string SelectQuery = @"SELECT customer.CustomerNo AS Number,
       patientMain.FirstName AS FirstName,
       patientMain.LastName AS LastName,
       ad.Address1 AS Address,
       ad.Address2 AS Address2,
       ad.PostalCode AS PostalCode,
       ad.city AS City,
       patientMain.Home AS PhoneHome,
       patientMain.Fax AS Fax,
       guardianMain.DisplayedPersonalNo AS SSN,
       guardianMain.FirstName FirstName,
       guardianMain.LastName LastName,
       guardianAddress.Address1,
       guardianAddress.Address2,
       guardianAddress.PostalCode,
       guardianAddress.City,
       guardianMain.Home
FROM MainActor patientMain
     INNER JOIN CustomerActor customer ON patientMain.ActorID = customer.ActorID
     INNER JOIN PatientActor patient ON patientMain.ActorID = patient.ActorID
     LEFT JOIN Address ad ON patientMain.ActorID = ad.Actor_ID
     LEFT JOIN MainActor guardianMain ON patient.EconomicResp_ID = guardianMain.ActorID
     LEFT JOIN Address guardianAddress ON patient.EconomicResp_ID = guardianAddress.Actor_ID
WHERE patientMain.ActorID = @PatientId;";

		public PatientInvoiceDataRepository(IDbContext context) :
			base(context)
		{
		}

		public override PatientInvoiceData FindById(int id)
		{
			// The "SSN" split value is what divides each row between the two objects, so SSN must
			// stay the first guardian column. FirstOrDefault returns null for an unknown id and
			// keeps only the first row if the joins yield several.
			return _context.Query<PatientInvoiceData,GuardianContactInfo,PatientInvoiceData>(SelectQuery,
				(patientData,guardianInfo) =>
				{
					patientData.EconomicResposnsible = guardianInfo;
					return patientData;
				}, new { @PatientId = id },"SSN")
				.FirstOrDefault();
		}
	}
}
