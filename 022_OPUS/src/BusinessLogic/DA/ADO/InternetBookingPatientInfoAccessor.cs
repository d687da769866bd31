/*
 * Looks up and deletes internet-booking patient registrations in the
 * InternetBookingPatientRegistration table. A found row becomes a country-specific
 * InternetPatientRegistration subtype chosen by the Country given to the constructor. A lookup by
 * search criteria tries an exact PatientId match first, then two prefix matches combined with
 * other fields, and stops at the first that finds a row. Every lookup uses only the first row of
 * its result and returns null when nothing matches.
 */
using System;
using System.Collections.Generic;
using System.Data;
using OPUS.BusinessLogic.Entities;
using OPUS.Main;

namespace OPUS.BusinessLogic.DA.ADO {
    public class InternetBookingPatientInfoAccessor {
        public InternetBookingPatientInfoAccessor (OpusCountry country) {
            Country = country;
        }

        /// <summary>
        /// Fixed at construction and read by CreateRegistration for every found row.
        /// </summary>
        public OpusCountry Country {
            get;
            private set;
        }

        /// <summary>
        /// Only Norway, Sweden and Finland are handled; any other country throws
        /// NotSupportedException, but only when a row is actually found, since lookups that match
        /// nothing return null before this is called.
        /// </summary>
        private InternetPatientRegistration CreateRegistration (DataRow row) {
            switch (Country) {
                case OpusCountry.Norway:
                    return new Entities.InternetPatientRegistrationNorway (row);

                case OpusCountry.Sweden:
                    return new Entities.InternetPatientRegistrationSwedish (row);

                case OpusCountry.Finland:
                    return new Entities.InternetPatientRegistrationFinland (row);

                default:
                    throw new NotSupportedException ("Internet patient registration is not supported for the specified country");
            }
        }

        public InternetPatientRegistration GetRegistration (string patientId) {
            // Whitespace-only ids are rejected too, with ArgumentNullException rather than
            // ArgumentException.
            if (string.IsNullOrWhiteSpace (patientId)) {
                throw new ArgumentNullException ("patientId");
            }

            var parameters = new List<System.Data.SqlClient.SqlParameter> { new System.Data.SqlClient.SqlParameter ("@patientId", patientId) };
            var ds = DatabaseFactory.ExecuteDataSet ("SELECT * FROM InternetBookingPatientRegistration WHERE PatientId = @patientId", null, parameters);

            // With several matching rows only the first is used; without ORDER BY, which row comes
            // first is up to the database.
            if (ds != null && ds.Tables.Count == 1 && ds.Tables [0].Rows.Count > 0) {
                return CreateRegistration (ds.Tables [0].Rows [0]);
            }

            return null;
        }

        public InternetPatientRegistration GetRegistration (InternetPatientSearchCriteria searchCriteria) {
            if (searchCriteria == null) {
                throw new ArgumentNullException ("searchCriteria");
            }

            // try to find Registration By FullSSN
            InternetPatientRegistration internetPatientRegistration = null;
            // The full personal number is matched exactly against PatientId here; the two
            // fallbacks use the same value only as a PatientId prefix.
            internetPatientRegistration = FindByFullSSN (searchCriteria);

            // try to find Registration By BirthDay + PostalCode
            if (internetPatientRegistration == null) {
                internetPatientRegistration = FindByBirthDatePostalCode (searchCriteria);
            }

            // try to find Registration By BirthDay + Mobile + Email 
            if (internetPatientRegistration == null) {
                internetPatientRegistration = FindByBirthDateMobile (searchCriteria);
            }

            return internetPatientRegistration;
        }

        private InternetPatientRegistration FindByBirthDatePostalCode (InternetPatientSearchCriteria searchCriteria) {

            var parameters = new List<System.Data.SqlClient.SqlParameter> {
                new System.Data.SqlClient.SqlParameter ("@BirthDate", searchCriteria.DisplayedPersonalNumber),
                new System.Data.SqlClient.SqlParameter ("@FirstName", searchCriteria.FirstName),
                new System.Data.SqlClient.SqlParameter ("@LastName", searchCriteria.LastName),
                new System.Data.SqlClient.SqlParameter ("@PostalCode", searchCriteria.PostalCode)
            };

            // LIKE @BirthDate + '%' matches any PatientId that begins with
            // DisplayedPersonalNumber, e.g. 'ABC' matches 'ABC123', while name, surname and postal
            // code must match exactly. Wildcard characters inside the value also act as LIKE
            // patterns.
            var ds = DatabaseFactory.ExecuteDataSet ("SELECT * FROM InternetBookingPatientRegistration WHERE PatientId LIKE @BirthDate + '%' AND Name = @FirstName AND SurName = @LastName AND PostalCode = @PostalCode;", null, parameters);

            if (ds != null && ds.Tables.Count == 1 && ds.Tables [0].Rows.Count > 0) {
                return CreateRegistration (ds.Tables [0].Rows [0]);
            }

            return null;
        }

        private InternetPatientRegistration FindByBirthDateMobile (InternetPatientSearchCriteria searchCriteria) {

            var parameters = new List<System.Data.SqlClient.SqlParameter> {
                new System.Data.SqlClient.SqlParameter ("@BirthDate", searchCriteria.DisplayedPersonalNumber),
                new System.Data.SqlClient.SqlParameter ("@MobilePhoneNumber", searchCriteria.MobilePhoneNumber),
                new System.Data.SqlClient.SqlParameter ("@Email", searchCriteria.Email)
            };

            // Same prefix rule as the postal-code lookup, narrowed by exact MobileNr and Email
            // instead of name and postal code.
            var ds = DatabaseFactory.ExecuteDataSet ("SELECT * FROM InternetBookingPatientRegistration WHERE PatientId LIKE @BirthDate + '%' AND MobileNr = @MobilePhoneNumber AND Email = @Email", null, parameters);

            if (ds != null && ds.Tables.Count == 1 && ds.Tables [0].Rows.Count > 0) {
                return CreateRegistration (ds.Tables [0].Rows [0]);
            }

            return null;
        }

        private InternetPatientRegistration FindByFullSSN (InternetPatientSearchCriteria searchCriteria) {

            var parameters = new List<System.Data.SqlClient.SqlParameter> { new System.Data.SqlClient.SqlParameter ("@PatientId", searchCriteria.DisplayedPersonalNumber) };

            var ds = DatabaseFactory.ExecuteDataSet ("SELECT * FROM InternetBookingPatientRegistration WHERE PatientId=@PatientId", null, parameters);

            if (ds != null && ds.Tables.Count == 1 && ds.Tables [0].Rows.Count > 0) {
                return CreateRegistration (ds.Tables [0].Rows [0]);
            }

            return null;
        }

        public void DeleteRegistration (string patientId) {
            if (string.IsNullOrWhiteSpace (patientId)) {
                throw new ArgumentNullException ("patientId");
            }

            var parameters = new List<System.Data.SqlClient.SqlParameter> { new System.Data.SqlClient.SqlParameter ("patientId", patientId) };

            // Removes every row with that PatientId; nothing is returned, so an id with no rows
            // goes unnoticed.
            DatabaseFactory.ExecuteDataSet ("DELETE FROM InternetBookingPatientRegistration WHERE PatientId = @patientId", null, parameters);
        }
    }
}
