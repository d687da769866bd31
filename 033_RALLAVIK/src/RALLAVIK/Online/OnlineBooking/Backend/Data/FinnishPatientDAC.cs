/*
 * Inserts a Finnish patient through the Insertpatient stored procedure, optionally inserts a
 * guardian through Insertguardian, and then writes a FiPatientActor row keyed by the returned
 * ActorID. The shared parameters come from the PatientDAC helpers, and this class adds the birth
 * date, personal number digits and sex. A patient number that fails validation throws
 * ArgumentException before any database call.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;

using BELSAVEL.DesktopApplication;

using Rallavik.Online.OnlineBooking.Enums;
using Rallavik.Online.OnlineBooking.Model;
using Rallavik.Online.OnlineBooking.Validation;

namespace Rallavik.Online.OnlineBooking.Backend.Data
{
    internal sealed class FinnishPatientDAC : PatientDAC
    {
        /// <summary>
        /// Used by both InsertPatient and InsertGuardian; the constructor always sets it to a
        /// Finnish validator.
        /// </summary>
        private readonly PersonalNumberValidation _personalNumberValidation;

        internal FinnishPatientDAC(ConnectionString connectionString)
            : base(connectionString)
        {
            _personalNumberValidation = new FinnishPersonalNumberValidation();
        }

        internal override bool InsertPatient(int clinicID, int clinicianID, Patient patient)
        {
            if (!_personalNumberValidation.Validate(patient.PersonalNumber))
                throw new ArgumentException("Could not validate personal identification number.");

            var parameters = CreateInsertPatientInvariantParams(clinicID, clinicianID, patient);

            //Add country specific cases

            //Insert BirthDate
            parameters.Add(new SqlParameter("@BirthDate", patient.PersonalNumber.BirthDate));

            //Insert FI PersonalNumber            
            parameters.Add(new SqlParameter("@PersonalNo", patient.PersonalNumber.ExtraDigits));

            //Sex
            parameters.Add(new SqlParameter("@Sex", GetGender(patient)));

            var ds = ExecuteQuery("[Insertpatient]", parameters, CommandType.StoredProcedure);

            // An empty result means the procedure returned no patient row, so the method returns
            // false and writes neither the guardian row nor the Finnish row.
            if (ds.Tables[0].Rows.Count > 0)
            {
                // The guardian is inserted before the FiPatientActor row, so a guardian number
                // that fails validation throws after the patient row already exists.
                if (patient.GuardianPersonalNumber != null)
                {
                    InsertGuardian(patient, ds);
                }

                return InsertPatientFi(ds);
            }

            return false;
        }

        protected override void InsertGuardian(Patient patient, DataSet ds)
        {
            string guardianPersonalNumber = patient.GuardianPersonalNumber;

            if (!_personalNumberValidation.Validate(guardianPersonalNumber))
                throw new ArgumentException("Could not parse guardians personal identification number/SSN.");

            DateTime birthDayGuardian;

            if (!_personalNumberValidation.TryGetDate(guardianPersonalNumber, out birthDayGuardian))
                throw new ArgumentException("Could not parse patient personal identification number/SSN.");

            // The Insertpatient result set is passed on so the invariant parameters can be built
            // from the new patient's row.
            var parameters = CreateInsertGuardianInvariantParams(patient, ds);

            //Sex
            parameters.Add(new SqlParameter("@Sex", new FinnishPersonalNumberValidation().GetSex(guardianPersonalNumber)));

            //Birthday
            parameters.Add(new SqlParameter("@BirthDate", birthDayGuardian));

            //Insert FI Personalnumber
            parameters.Add(new SqlParameter("@PersonalNo", guardianPersonalNumber.Substring(7,4)));

            ExecuteQuery("[Insertguardian]", parameters, CommandType.StoredProcedure);
        }

        private bool InsertPatientFi(DataSet ds)
        {
            // ActorID comes from the first row returned by Insertpatient; every new Finnish row
            // starts with no special disease, no insurance handling and the Public class.
            var sqlParams = new List<SqlParameter>
                    {
                        new SqlParameter("@ActorID", ds.Tables[0].Rows[0]["ActorID"]),
                        new SqlParameter("@SpecialDisease", false),
                        new SqlParameter("@HandleInsurance", false),
                        new SqlParameter("@PatientClass", (int)PatientClass.Public)
                    };

            const string insertPatientFi = "INSERT INTO FiPatientActor (\r\n    ActorID, \r\n    SpecialDisease, \r\n    HandleInsurance, \r\n    PatientClass)\r\n" +
                                           "VALUES (\r\n    @ActorID, \r\n    @SpecialDisease, \r\n    @HandleInsurance, \r\n    @PatientClass )";

            // Returns true only when the insert affected at least one row.
            return (ExecuteNonQuery(insertPatientFi, sqlParams, CommandType.Text) > 0);
        }

        public override int GetGender(Patient patient)
        {
            var personalNumberValidation = new FinnishPersonalNumberValidation();
            return personalNumberValidation.GetSex(patient.PersonalNumber);
        }
    }
}
