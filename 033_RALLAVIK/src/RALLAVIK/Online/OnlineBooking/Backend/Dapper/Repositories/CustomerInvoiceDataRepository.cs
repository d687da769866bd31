/*
 * Loads one patient's invoice contact data in a single round trip that returns two result sets.
 * The first holds the patient's customer number, name, address and phone fields. The second lists
 * every guardian linked to that patient. The second set is used only to pick the guardian whose
 * actor id equals the patient's economic-responsible id.
 */
using System.Linq;
using Rallavik.Online.OnlineBooking.Model.Invoices;

namespace Rallavik.Online.OnlineBooking.Backend.Dapper.Repositories
{
    public class CustomerInvoiceDataRepository : RepositoryBase<CustomerInvoiceData, int>, ICustomerInvoiceDataRepository
    {
        public CustomerInvoiceDataRepository(IDbContext context) : base(context)
        {
        }

        public override CustomerInvoiceData FindById(int id)
        {
            const string SelectQuery2 = @"
SELECT customer.CustomerNo AS Number,
     patientMain.FirstName AS FirstName,
     patientMain.LastName AS LastName,
     ad.Address1 AS Address,
     ad.Address2 AS Address2,
     ad.PostalCode AS PostalCode,
     ad.city AS City,
     patientMain.Home AS HomePhone,
     patientMain.Fax AS Fax,
     patientMain.Mobile AS Mobile,
     patientMain.Work AS WorkPhone,
	 patient.EconomicResp_ID AS EconomicResposnsibleId
FROM MainActor patientMain
     INNER JOIN CustomerActor customer ON patientMain.ActorID = customer.ActorID
     LEFT JOIN PatientActor patient ON patientMain.ActorID = patient.ActorID
     LEFT JOIN Address ad ON patientMain.ActorID = ad.Actor_ID
WHERE patientMain.ActorID = @PatientId;

SELECT guardianMain.DisplayedPersonalNo AS SSN,
      guardianMain.FirstName FirstName,
      guardianMain.LastName LastName,
      guardianAddress.Address1,
      guardianAddress.Address2,
      guardianAddress.PostalCode,
      guardianAddress.City,
      guardianMain.Home,
      guardianMain.ActorId AS Id
FROM MainActor guardianMain 
     INNER JOIN lnkPatientGuardian lnk ON guardianMain.ActorID = lnk.Guardian_ID 
     LEFT JOIN Address guardianAddress ON guardianMain.ActorID = guardianAddress.Actor_ID
WHERE lnk.Patient_ID = @PatientId
";

            using (var gridReader = _context.QueryMultiple(SelectQuery2, new { PatientId = id }))
            {
                // The patient query inner-joins CustomerActor, so a patient without a customer row
                // yields no row and the method returns null. The left joins leave address and
                // patient fields null when those rows are absent.
                CustomerInvoiceData data = gridReader.Read<CustomerInvoiceData>().FirstOrDefault();

                if (data != null && data.EconomicResposnsibleId != null)
                {
                    // The guardian set is read only when it is needed. If no linked guardian has a
                    // matching Id, EconomicResposnsible is set to null.
                    var guardians = gridReader.Read<GuardianContactInfo>();
                    data.EconomicResposnsible = guardians.FirstOrDefault(g => g.Id == data.EconomicResposnsibleId);
                }
                return data;
            }
        }
    }
}
