/*
 * Inserts Icelandic patients and guardians through stored procedures. It adds the parsed personal
 * number's birth date and extra digits, plus the sex, to the shared parameters built by
 * PatientDAC. A patient insert takes two steps: InsertPatient must return a row, and that row's
 * ActorID then feeds InsertPatientIs along with fixed country-specific defaults.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using BELSAVEL.DesktopApplication;
using Rallavik.Online.OnlineBooking.Model;

namespace Rallavik.Online.OnlineBooking.Backend.Data
{
    sealed class IcelandicPatientDac : PatientDAC
    {
        public IcelandicPatientDac(ConnectionString connectionString) : base(connectionString)
        {
        }

        /// <summary>
        /// Returns true only when both procedures return at least one row; if InsertPatient returns
        /// none, the second step is skipped and false is returned.
        /// </summary>
        internal override bool InsertPatient(int clinicID, int clinicianID, Patient patient)
        {
            var parameters = base.CreateInsertPatientInvariantParams(clinicID, clinicianID, patient);

            PersonalIdentification personalNumber = patient.PersonalNumber;
            parameters.Add(new SqlParameter("@BirthDate", personalNumber.BirthDate));
            parameters.Add(new SqlParameter("@PersonalNo", personalNumber.ExtraDigits));
            parameters.Add(new SqlParameter("@Sex", GetGender(patient)));

            DataSet ds = base.ExecuteQuery("[InsertPatient]", parameters, CommandType.StoredProcedure);
            
            return ds.Tables[0].Rows.Count == 0 ? false : this.InsertPatientIs(ds);
        }

        private bool InsertPatientIs(DataSet ds)
        {
            // The value is the last argument of the long SqlParameter constructor. ActorID is read
            // from the first row of the InsertPatient result, both bit flags are 0, the remaining
            // fields are NULL and the country code is fixed to IS.
            List<SqlParameter> args = new List<SqlParameter>()
            {
                new SqlParameter("@ActorID", SqlDbType.Int, 4, ParameterDirection.Input, false, 10, 0, "ActorID", DataRowVersion.Current, ds.Tables[0].Rows[0]["ActorID"]),
                new SqlParameter("@SpecialDisease", SqlDbType.Bit, 1, ParameterDirection.Input, false, 10, 0, "SpecialDisease", DataRowVersion.Current, 0),
                new SqlParameter("@HandleInsurance", SqlDbType.Bit, 1, ParameterDirection.Input, false, 10, 0, "HandleInsurance", DataRowVersion.Current, 0),
                new SqlParameter("@HealthGroup", DBNull.Value),
                new SqlParameter("@MunicipalityName", DBNull.Value),
                new SqlParameter("@PatientClass", DBNull.Value),
                new SqlParameter("@OrthoRefund", DBNull.Value),
                new SqlParameter("@FamilySSN", DBNull.Value),
                new SqlParameter("@CountryCode", "IS"),
                new SqlParameter("@School_ID", DBNull.Value)
            };

            return base.ExecuteQuery("[InsertPatientIs]", args, CommandType.StoredProcedure).Tables[0].Rows.Count != 0;
        }

        protected override void InsertGuardian(Patient pPatient, DataSet ds)
        {
            var parameters = CreateInsertGuardianInvariantParams(pPatient, ds);

            var GuardianPersonalNumber = PersonalIdentification.Parse(pPatient.GuardianPersonalNumber, "is-IS");

            parameters.Add(new SqlParameter("@Sex", base.GetGender(pPatient)));
            parameters.Add(new SqlParameter("@BirthDate", GuardianPersonalNumber.BirthDate));
            parameters.Add(new SqlParameter("@PersonalNo", GuardianPersonalNumber.ExtraDigits));

            base.ExecuteQuery("[Insertguardian]", parameters, CommandType.StoredProcedure);
        }
    }
}
