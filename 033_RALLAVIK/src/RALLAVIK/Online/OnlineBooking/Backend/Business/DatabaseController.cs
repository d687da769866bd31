/*
 * Reads database-level information through DAC factories: the complete or barebone database model,
 * and the database ID taken from the compatibility settings. Private helpers load treatments,
 * clinics and each clinic's clinicians from their DACs.
 */
using System.Collections.Generic;
using System.Linq;
using BELSAVEL.DesktopApplication;
using Rallavik.Online.OnlineBooking.Backend.Data;
using Rallavik.Online.OnlineBooking.Model;

namespace Rallavik.Online.OnlineBooking.Backend.Business
{
    public sealed class DatabaseController : BaseController, IDatabaseController
    {
        public DatabaseController(ConnectionString connectionString) : base(connectionString)
        {
        }

        /// <summary>
        /// The complete and barebone reads differ only in which DAC read method they call.
        /// </summary>
        public RallavikDatabase GetComplete()
        {
            var rallavikDatabaseDAC = DACFactory.CreateRallavikDatabaseDAC(ConnectionString);
            return rallavikDatabaseDAC.ReadComplete();
        }

        public RallavikDatabase GetBarebone()
        {
            var rallavikDatabaseDAC = DACFactory.CreateRallavikDatabaseDAC(ConnectionString);
            return rallavikDatabaseDAC.ReadBarebone();
        }

        /// <summary>
        /// Builds the whole settings object, so culture, version and ID are all queried and then
        /// the ID is returned.
        /// </summary>
        public System.Guid GetRallavikDatabaseID()
        {
            return GetGeneralSettings().DatabaseID;
        }

        /// <summary>
        /// Copies the DAC's treatments into a list, so the returned queryable runs in memory.
        /// </summary>
        private IQueryable<Treatment> GetTreatments()
        {
            var treatments = new List<Treatment>();
            var treatmentDac = DACFactory.CreateTreatmentDAC(ConnectionString);

            treatments.AddRange(treatmentDac.GetTreatments());

            return treatments.AsQueryable();
        }

        /// <summary>
        /// Changes the given clinics in place by adding each clinic's clinicians to it.
        /// </summary>
        private void GetCliniciansForClinic(IEnumerable<Clinic> clinics)
        {
            var llc = DACFactory.CreateClinicianDAC(ConnectionString);

            foreach (var clinic in clinics)
            {
                var resources = llc.GetCliniciansByClinic(clinic);
                clinic.AddClinicians(resources);
            }
        }

        private IQueryable<Clinic> GetClinics()
        {
            var dac = DACFactory.CreateClinicDAC(ConnectionString);
            return dac.GetClinics(false);
        }

        /// <summary>
        /// Makes three separate DAC calls, one for each property.
        /// </summary>
        private DatabaseInformation GetGeneralSettings()
        {
            var databaseDAC = DACFactory.CreateDatabaseCompatibilityDAC(ConnectionString);
            return new DatabaseInformation
            {
                DatabaseCulture = databaseDAC.GetDatabaseCulture(),
                DatabaseVersion = databaseDAC.GetDatabaseVersion(),
                DatabaseID = databaseDAC.GetDatabaseID(),
            };
        }
    }
}
