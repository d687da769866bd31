/*
 * Stores a patient's link to an insurance provider in lnkInsuranceProviderPatient. The parameter
 * names are bound from NTHFInsuranceRegistration properties.
 */
using System;
using System.Collections.Generic;
using Rallavik.Online.OnlineBooking.Model.ToothInsurance;

namespace Rallavik.Online.OnlineBooking.Backend.Dapper.Repositories
{
    public class NTHFInsuranceRepository : RepositoryBase<NTHFInsuranceRegistration, Tuple<int, int>>, INTHFInsuranceRepository
    {
        public NTHFInsuranceRepository(IDbContext context) : base(context)
        {
        }

        public void Register(NTHFInsuranceRegistration registration)
        {
            // Every existing link for the patient is deleted before the insert. So right after
            // Register the patient has exactly one link row, and any earlier start or end dates
            // are lost.
            const string insertSql = @"
                DELETE FROM lnkInsuranceProviderPatient
                WHERE Patient_ID = @PatientId;
                INSERT INTO lnkInsuranceProviderPatient
                    (Patient_ID, InsuranceProvider_ID, StartDate)
                VALUES
                    (@PatientId, @CompanyId, @StartDate)
                ";

            _context.Execute(insertSql, registration);
        }

        public void Cancel(NTHFInsuranceRegistration registration)
        {
            // Only sets EndDate on the matching patient and provider row. If no row matches,
            // nothing changes and SQL raises no error.
            const string updateSql = @"
                UPDATE lnkInsuranceProviderPatient
                SET EndDate = @EndDate
                WHERE
                    Patient_ID = @PatientId
                    AND InsuranceProvider_ID = @CompanyId;
                ";

            _context.Execute(updateSql, registration);
        }

        public IEnumerable<NTHFInsuranceRegistration> GetInsuranceRegistration(int patientId)
        {
            const string sql = @"
                SELECT 
                    Patient_ID as PatientId,
                    InsuranceProvider_ID as CompanyId,
                    StartDate as StartDate,
                    EndDate as EndDate
                FROM lnkInsuranceProviderPatient
                WHERE
                    Patient_ID = @PatientId;
                ";

            // Returns every link row for the patient, possibly none. Cancel leaves the row in
            // place with EndDate set, so cancelled links are included.
            return _context.Query<NTHFInsuranceRegistration>(sql, new {PatientId = patientId});
        }
    }
}
