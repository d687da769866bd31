/*
 * Reads a patient's prescriptions as Journal rows with Kode 22200, joined to the prescribing
 * clinic and employee actors through their license IDs.
 */
using System.Collections.Generic;
using Rallavik.Online.OnlineBooking.Model.Prescription;

namespace Rallavik.Online.OnlineBooking.Backend.Dapper.Repositories
{
    public class PrescriptionRepository : RepositoryBase<Prescription, int>, IPrescriptionRepository
    {
        public PrescriptionRepository(IDbContext context) : base(context)
        {
        }

        public virtual IEnumerable<Prescription> GetPatientPrescriptions(int patientId)
        {
            // The inner joins drop journal rows that have no matching clinic or employee, and
            // ISNULL turns a missing CodeX into 0 for IsElectronicPresciption.
            string sql = @"SELECT Id,
       PID AS PatientId,
	   Dato as IssueDate,
	   emp.ActorID AS PrescriberId,
       b.ActorId AS PrescribingClinicId,
       ISNULL(CodeX, 0) AS IsElectronicPresciption,
       Tekst AS PrescriptionText

FROM Journal
	JOIN BusinessActor b ON BusinessLicenseID = RID
	JOIN EmployeeActor emp ON EmployeeLicenseID = BID
WHERE pid = @patientId
    AND Kode = 22200";
            return _context.Query<Prescription>(sql, new { patientId });
        }
    }
}
