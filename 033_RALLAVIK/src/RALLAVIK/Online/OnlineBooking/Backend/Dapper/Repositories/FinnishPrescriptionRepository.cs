/*
 * Reads one patient's prescriptions from Journal rows through the shared database context. The
 * query keeps only rows with code 22200 that are not invalidated. It joins the business and
 * employee actors to fill the clinic and prescriber ids, and left-joins the e-prescription table
 * so rows without a match are still returned.
 */
using System.Collections.Generic;

using Rallavik.Online.OnlineBooking.Model.Prescription;

namespace Rallavik.Online.OnlineBooking.Backend.Dapper.Repositories
{
    public sealed class FinnishPrescriptionRepository :RepositoryBase<Prescription, int>, IPrescriptionRepository
    {
        public FinnishPrescriptionRepository(IDbContext context)
            :base(context)
        { }

        public IEnumerable<Prescription> GetPatientPrescriptions(int patientId)
        {
            // ISNULL turns a missing e-prescription row, or a null CodeX, into 0, so the
            // electronic flag is never null.
            return _context.Query<Prescription>(
                @"
SELECT Id,
       PID AS PatientId,
	   Dato as IssueDate,
	   emp.ActorID AS PrescriberId,
       b.ActorId AS PrescribingClinicId,
       ISNULL(CodeX, 0) AS IsElectronicPresciption,
       Tekst AS PrescriptionText

FROM Journal
	JOIN BusinessActor b ON BusinessLicenseID = RID
	JOIN EmployeeActor emp ON EmployeeLicenseID = BID
	LEFT JOIN EPrescriptionFi ON Id = Journal_ID
WHERE pid = @patientId
    AND Kode = 22200
	AND Invalidated = 0", new
                {
                    patientId = patientId
                });
        }
    }
}
