/*
 * Returns a patient's referrals with each one's clinician filled in, and throws
 * KeyNotFoundException when the identification matches no patient.
 */
using BELSAVEL.DesktopApplication;
using Rallavik.Online.OnlineBooking.Backend.Dapper;
using Rallavik.Online.OnlineBooking.Backend.Dapper.Repositories;
using Rallavik.Online.OnlineBooking.Backend.Data;
using Rallavik.Online.OnlineBooking.Model;
using System.Collections.Generic;
using System.Data.SqlClient;
using System.Linq;

namespace Rallavik.Online.OnlineBooking.Backend.Business
{
    public sealed class ReferralsController : BaseController, IReferralsController
    {
        public ReferralsController(ConnectionString connectionString)
            : base(connectionString)
        {
        }

        /// <summary>
        /// The patient lookup must succeed before any referrals are read, because referrals are
        /// fetched by the internal patient id.
        /// </summary>
        public IEnumerable<Referral> GetReferralsForPatient(PersonalIdentification personalIdentification)
        {
            using (var conn = new SqlConnection(this.ConnectionString.ToString()))
            using (var context = new DbContext(conn))
            {
                var patientRepository = RepositoryFactory.CreatePatientRepository(context);
                var repository = RepositoryFactory.CreateReferralsRepository(context);

                var patient = patientRepository.FindBySSN(personalIdentification);

                if (patient == null)
                    throw new KeyNotFoundException("Patient not found.");

                var referrals = repository.GetReferrals(patient.Id);

                var clinicianDAC = DACFactory.CreateClinicianDAC(this.ConnectionString);

                // Each referral triggers its own GetClinicianById call through a ClinicianDAC
                // built from the connection string rather than the open DbContext. Ten referrals
                // therefore mean ten clinician lookups.
                referrals.ToList().ForEach(x => { x.Clinician = clinicianDAC.GetClinicianById(x.ClinicianID); });

                return referrals;
            }
        }
    }
}
