/*
 * Builds a patient's prescription list. The patient is found by personal number, and the
 * prescriptions are read through a repository that is given the database's two-letter culture.
 * Each prescription is then given its patient, prescribing clinic and prescriber. The culture is
 * read from the database once per controller instance and cached, while the database ID is read
 * once per call and stamped on every attached clinic and prescriber.
 */
using Dapper.FluentMap;
using BELSAVEL.DesktopApplication;
using Rallavik.Online.OnlineBooking.Backend.Data;
using Rallavik.Online.OnlineBooking.Backend.Dapper;
using Rallavik.Online.OnlineBooking.Backend.Dapper.Repositories;
using Rallavik.Online.OnlineBooking.Model;
using Rallavik.Online.OnlineBooking.Model.Prescription;
using System;
using System.Collections.Generic;
using System.Data.SqlClient;
using System.Linq;

namespace Rallavik.Online.OnlineBooking.Backend.Business
{
    public class PrescriptionController : BaseController, IPrescriptionController
    {
        /// <summary>
        /// Null until CurrentCulture is first read, then holds the cached two-letter code for the
        /// life of this instance.
        /// </summary>
        private string _currentCulture;

        private string CurrentCulture
        {
            get
            {
                if (_currentCulture == null)
                {
                    // if it is the first time we need it,
                    // retrieve the culture from the DB
                    IDatabaseCompatibilityDAC databaseDAC = new DatabaseCompatibilityDAC(ConnectionString);
                    // Lower-cases the culture and keeps its first two characters, so "en-US"
                    // becomes "en"; a culture string shorter than two characters makes Substring
                    // throw.
                    _currentCulture = databaseDAC.GetDatabaseCulture().ToLowerInvariant().Substring(0, 2);
                }
                return _currentCulture;
            }
        }

        public PrescriptionController(ConnectionString connectionString)
            : base(connectionString)
        {
        }

        public IEnumerable<Prescription> GetPatientPrescriptions(PersonalIdentification personalNumber)
        {
            using (SqlConnection conn = new SqlConnection(this.ConnectionString.ToString()))
            using (DbContext context = new DbContext(conn))
            {
                IPatientRepository patientRepo = RepositoryFactory.CreatePatientRepository(context);
                IClinicianDAC clinicianDac = DACFactory.CreateClinicianDAC(base.ConnectionString);
                Patient patient = patientRepo.FindBySSN(personalNumber);

                // Get prescriptions
                IPrescriptionRepository prescriptionRepo = RepositoryFactory.CreatePrescriptionRepository(context, this.CurrentCulture);

                IEnumerable<Prescription> pres = prescriptionRepo.GetPatientPrescriptions(patient.Id);
                var prescriptions = pres.ToList();
                // Fetched once per call and reused for every prescription below.
                Guid databaseId = GetGeneralSettings().DatabaseID;

                //Get prescribing clinics
                IClinicDAC clinicDac = DACFactory.CreateClinicDAC(base.ConnectionString);
                IQueryable<Clinic> clinics = clinicDac.GetClinics(true);

                // Each prescription costs one GetClinicianById call, so the number of lookups
                // grows with the number of prescriptions.
                prescriptions.ForEach(x =>
                {
                    x.Patient = patient;
                    // FirstOrDefault yields null when the prescribing clinic is not in the list,
                    // and the clinic is then left null.
                    x.PrescribingClinic = clinics.FirstOrDefault(c => c.ID == x.PrescribingClinicId);
                    if (x.PrescribingClinic != null)
                        x.PrescribingClinic.RallavikDatabaseID = databaseId;
                    // A prescriber id with no clinician leaves the prescriber null.
                    x.Prescriber = clinicianDac.GetClinicianById(x.PrescriberId);
                    if (x.Prescriber != null)
                    {
                        if (x.PrescribingClinic != null)
                            x.Prescriber.ClinicID = x.PrescribingClinic.ID;
                        x.Prescriber.RallavikDatabaseID = databaseId;
                    }
                });

                return pres;
            }
        }

        /// <summary>
        /// Creates a fresh DAC on every call and reads culture, version and ID with three separate
        /// calls.
        /// </summary>
        private DatabaseInformation GetGeneralSettings()
        {
            IDatabaseCompatibilityDAC databaseDac = DACFactory.CreateDatabaseCompatibilityDAC(ConnectionString);
            return new DatabaseInformation
            {
                DatabaseCulture = databaseDac.GetDatabaseCulture(),
                DatabaseVersion = databaseDac.GetDatabaseVersion(),
                DatabaseID = databaseDac.GetDatabaseID()
            };
        }
    }
}
