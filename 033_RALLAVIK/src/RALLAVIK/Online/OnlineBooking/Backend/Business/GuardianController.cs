/*
 * Reads guardians and the bookings of the patients they may act for. GetGuardian loads the
 * guardian's patients and builds the guardian from them. GetGuardianBookings keeps only the
 * patients with guardian access and hands them to BookingControllerDrabevik. Each repository call
 * opens its own connection and context.
 */
using System.Collections.Generic;
using System.Data.SqlClient;
using System.Linq;
using BELSAVEL.DesktopApplication;
using Rallavik.Online.OnlineBooking.Backend.Dapper;
using Rallavik.Online.OnlineBooking.Backend.Dapper.Repositories;
using Rallavik.Online.OnlineBooking.Model;

namespace Rallavik.Online.OnlineBooking.Backend.Business
{
    public sealed class GuardianController : BaseController, IGuardianController
    {
        private string _currentCulture;

        public GuardianController(ConnectionString connectionString) : base(connectionString)
        {
        }

        /// <summary>
        /// Loaded once per controller instance from the database culture, lowercased with invariant
        /// rules and cached in _currentCulture.
        /// </summary>
        private string CurrentCulture {
            get
            {
                if (_currentCulture == null)
                {                   
                    var databaseDAC = new Data.DatabaseCompatibilityDAC(ConnectionString);
                    _currentCulture = databaseDAC.GetDatabaseCulture().ToLowerInvariant();
                }
                return _currentCulture;
            }
        }

        public Guardian GetGuardian(PersonalIdentification guardianPersonalNumber)
        {
            using (var connection = new SqlConnection(ConnectionString.ToString()))
            using (var dbContext = new DbContext(connection))
            {
                var patientRepository = RepositoryFactory.CreatePatientRepository(dbContext);
                var guardianRepository = RepositoryFactory.CreateGuardianRepository(dbContext);
                var patients = patientRepository.GetGuardianPatients(guardianPersonalNumber);
                return guardianRepository.GetGuardian(guardianPersonalNumber, patients);
            }
        }

        public IEnumerable<BookingDrabevik> GetGuardianBookings(PersonalIdentification guardianSSN, Enums.BookingSelectionModeEnum selectionMode)
        {
            var bookingController = new BookingControllerDrabevik(ConnectionString);

            // Only patients whose link has GuardianAccess set are kept, and their IDs decide which
            // patients are passed on.
            var patientGuardian = GetGuardian(guardianSSN).Patients.Where(x => x.GuardianAccess).ToList();
            var patientIds = new List<int>();
            patientGuardian.ToList().ForEach(x =>
            {
                patientIds.Add(x.Patient.Id);
            });

            // The guardian's patients are read again as Patient entities and then filtered by the
            // IDs collected above. Patients without guardian access therefore get no bookings.
            List<Patient> ssns;
            using (var connection = new SqlConnection(ConnectionString.ToString()))
            using (var dbContext = new DbContext(connection))
            {
                ssns = RepositoryFactory.CreatePatientRepository(dbContext).GetGuardianPatients(guardianSSN).ToList();
            }

            // This filter is deferred and runs when GetBookings enumerates it. That happens after
            // the connection above has closed, which is fine because ssns is already a list.
            var patients = ssns.Where(x => patientIds.Contains(x.Id));

            return bookingController.GetBookings(patients, selectionMode);
        }
    }
}
