/*
 * Validates and writes free-text journal entries, and reads yearly patient revenue; each call
 * opens its own SqlConnection and DbContext, and both are disposed when the call returns.
 * AddFreeTextEntry resolves the patient by identification, confirms that the clinician and clinic
 * are active and that a BELSAVEL user exists, then passes the resolved ids to the journal printout
 * repository. GetPatientRevenue hands the year straight to that same repository.
 */
using System.Collections.Generic;
using System.Web;
using BELSAVEL.DesktopApplication;
using Rallavik.Online.OnlineBooking.Model;
using Rallavik.Online.OnlineBooking.Backend.Entities;
using Rallavik.Online.OnlineBooking.Backend.Services;
using Rallavik.Online.OnlineBooking.Backend.Data;
using log4net;
using Rallavik.Online.OnlineBooking.Backend.Authentication;
using System.Security.Cryptography;
using Rallavik.Online.Infrastructure.Exceptions;
using Rallavik.Online.OnlineBooking.Model.Journal;
using System.Data.SqlClient;
using Rallavik.Online.OnlineBooking.Backend.Dapper.Repositories;
using Rallavik.Online.OnlineBooking.Backend.Dapper;
using Rallavik.Online.OnlineBooking.Enums;

namespace Rallavik.Online.OnlineBooking.Backend.Business
{
    /// <summary>
    /// Gets its connection string through BaseController and holds no other state, so each call
    /// stands on its own.
    /// </summary>
    public class JournalController : BaseController
    {
        public JournalController(ConnectionString connectionString)
            : base(connectionString)
        {
        }

        /// <summary>
        /// Checks run in a fixed order: patient, clinician, clinic, then BELSAVEL user. The first
        /// one that fails throws CoreException before the insert, so a rejected entry writes
        /// nothing.
        /// </summary>
        public void AddFreeTextEntry(JournalFreeTextEntry entry)
        {
            using (var conn = new SqlConnection(this.ConnectionString.ToString()))
            {
                using (var context = new DbContext(conn))
                {
                    var patientRepo = RepositoryFactory.CreatePatientRepository(context);
                    var patient = patientRepo.FindBySSN(entry.PatientIdentification);
                    if (patient == null)
                    {
                        throw new CoreException("The specified patient could not found in the database.");
                    }

                    if (!DbUtils.ActiveClinicianExists(entry.ClinicianId, context))
                    {
                        throw new CoreException("There exists no active clinician with the specified id.");
                    }

                    if (!DbUtils.ActiveClinicExists(entry.ClinicId, context))
                    {
                        throw new CoreException("There exists no active clinic with the specified id.");
                    }

                    // Entries are recorded under the BELSAVEL user, so that user must exist or the
                    // insert cannot be attributed.
                    var belsavelUserId = DbUtils.GetBELSAVELUserId(context);
                    if (!belsavelUserId.HasValue)
                    {
                        throw new CoreException("There exists no BELSAVEL user in the database. Make sure there is such a user.");
                    }

                    var journalRepo = RepositoryFactory.CreateJournalPrintoutRepository(context);

                    // The text is stored against the internal patient.Id found by the lookup, not
                    // against the identification carried in the entry.
                    journalRepo.AddFreeText(patient.Id, entry.ClinicId, entry.ClinicianId, belsavelUserId.Value, entry.Text);
                }
            }
        }

        public IEnumerable<PatientRevenue> GetPatientRevenue(int year)
        {
            using (var conn = new SqlConnection(this.ConnectionString.ToString()))
            {
                using (var context = new DbContext(conn))
                {
                    var journalRepo = RepositoryFactory.CreateJournalPrintoutRepository(context);
                    // The year is forwarded unchanged; any range or filtering rules for it belong
                    // to the repository.
                    return journalRepo.GetPatientRevenue(year);
                }
            }
        }
    }
}
