/*
 * Inserts a patient into a Swedish clinic database. The birth date, four extra digits and sex come
 * from a validated personal number and are added to the parameters the base class builds, and then
 * the Insertpatient stored procedure is called. Its result set is passed to the guardian insert,
 * so a guardian is written only after the patient call and uses that result. Each number is
 * validated just before its own procedure runs.
 */
using BELSAVEL.DesktopApplication;
using Rallavik.Online.OnlineBooking.Model;
using Rallavik.Online.OnlineBooking.Validation;
using System;
using System.Data;
using System.Data.SqlClient;

namespace Rallavik.Online.OnlineBooking.Backend.Data
{
    /// <summary>
    /// Patient insert of a Swedish database: the shared patient row with the personal number split
    /// into birth date and the four last digits, the sex taken from the number; a guardian given by
    /// personal number (yyyyMMdd-XXXX) is inserted after the patient.
    /// </summary>
    internal sealed class SwedishPatientDAC : PatientDAC
    {
        private readonly PersonalNumberValidation _personalNumberValidation = new SwedishPersonalNumberValidation();

        internal SwedishPatientDAC(ConnectionString connectionString)
            : base(connectionString)
        {
        }

        internal override bool InsertPatient(int clinicID, int clinicianID, Patient patient)
        {
            // An invalid number throws here, before any database call, so nothing is inserted.
            if (!_personalNumberValidation.Validate(patient.PersonalNumber))
                throw new ArgumentException("Could not validate personal identification number.");

            var parameters = CreateInsertPatientInvariantParams(clinicID, clinicianID, patient);
            parameters.Add(new SqlParameter("@BirthDate", patient.PersonalNumber.BirthDate));
            parameters.Add(new SqlParameter("@PersonalNo", patient.PersonalNumber.ExtraDigits));
            parameters.Add(new SqlParameter("@Sex", GetGender(patient)));

            // An empty first result table is reported as false, and no guardian is inserted.
            var ds = ExecuteQuery("[Insertpatient]", parameters, CommandType.StoredProcedure);
            if (ds.Tables[0].Rows.Count == 0)
                return false;

            if (!string.IsNullOrEmpty(patient.GuardianPersonalNumber))
                InsertGuardian(patient, ds);

            return true;
        }

        protected override void InsertGuardian(Patient patient, DataSet ds)
        {
            // This check runs after Insertpatient has already executed, so a bad guardian number
            // throws once the patient call is done.
            if (!_personalNumberValidation.Validate(patient.GuardianPersonalNumber))
                throw new ArgumentException("Could not parse guardians personal identification number/SSN.");

            // The guardian string is parsed with the "sv-SE" culture to get its birth date and
            // extra digits.
            var guardianNumber = PersonalIdentification.Parse(patient.GuardianPersonalNumber, "sv-SE");
            var parameters = CreateInsertGuardianInvariantParams(patient, ds);
            parameters.Add(new SqlParameter("@Sex", _personalNumberValidation.GetSex(guardianNumber)));
            parameters.Add(new SqlParameter("@BirthDate", guardianNumber.BirthDate));
            parameters.Add(new SqlParameter("@PersonalNo", guardianNumber.ExtraDigits));

            ExecuteQuery("[Insertguardian]", parameters, CommandType.StoredProcedure);
        }

        public override int GetGender(Patient patient)
        {
            return _personalNumberValidation.GetSex(patient.PersonalNumber);
        }
    }
}
