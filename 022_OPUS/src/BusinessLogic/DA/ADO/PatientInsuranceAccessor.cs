using System;
using System.Collections.Generic;
using System.Data.SqlClient;
using OPUS.BusinessLogic.Entities;

namespace OPUS.BusinessLogic.DA.ADO
{
    /// <summary>
    /// ADO accessor for the patient insurance assignment and the insurer reference list.
    /// Backed by the lnkInsuranceProviderPatient association and InsuranceProvider table.
    /// </summary>
    public class PatientInsuranceAccessor
    {
        public IList<InsuranceProviderItem> GetInsurers()
        {
            var ds = DatabaseFactory.ExecuteDataSet(@"
SELECT InsuranceProviderID, Name, Active
FROM InsuranceProvider
ORDER BY Name");

            var result = new List<InsuranceProviderItem>();
            foreach (System.Data.DataRow row in ds.Tables[0].Rows)
            {
                result.Add(new InsuranceProviderItem
                {
                    Id = (int)row["InsuranceProviderID"],
                    Name = (string)row["Name"],
                    Active = (bool)row["Active"]
                });
            }
            return result;
        }

        /// <summary>
        /// Inserts the link or updates it in place. Only one insurance per patient exists at a time.
        /// The open-ended state is EndDate IS NULL.
        /// </summary>
        public void Save(int patientId, int insurerId, DateTime from, DateTime? to, string policyNumber)
        {
            // A blank or whitespace-only policy number is stored as NULL. Any other value is
            // stored trimmed.
            string trimmedPolicyNumber = string.IsNullOrWhiteSpace(policyNumber) ? null : policyNumber.Trim();

            var sqlParameters = new List<SqlParameter>
            {
                new SqlParameter("@PatientID", patientId),
                new SqlParameter("@InsurerID", insurerId),
                new SqlParameter("@StartDate", from.Date),
                new SqlParameter("@EndDate", to.HasValue ? to.Value.Date : DBNull.Value),
                new SqlParameter("@PolicyNumber", (object)trimmedPolicyNumber ?? DBNull.Value)
            };

            // At most one row exists per patient. An existing row is overwritten, so no history of
            // earlier insurers is kept.
            DatabaseFactory.ExecuteNonQuery(@"
IF EXISTS (SELECT 1 FROM lnkInsuranceProviderPatient WHERE Patient_Id = @PatientID)
    UPDATE lnkInsuranceProviderPatient
    SET InsuranceProvider_ID = @InsurerID, StartDate = @StartDate, EndDate = @EndDate, PolicyNumber = @PolicyNumber
    WHERE Patient_Id = @PatientID
ELSE
    INSERT INTO lnkInsuranceProviderPatient (Patient_Id, InsuranceProvider_ID, StartDate, EndDate, PolicyNumber)
    VALUES (@PatientID, @InsurerID, @StartDate, @EndDate, @PolicyNumber)", null, sqlParameters);
        }

        /// <summary>
        /// Removes the patient's insurance link.
        /// </summary>
        public void Delete(int patientId)
        {
            var sqlParameters = new List<SqlParameter>
            {
                new SqlParameter("@PatientID", patientId)
            };

            // Deleting a patient with no link does nothing and raises no error.
            DatabaseFactory.ExecuteNonQuery(
                @"DELETE FROM lnkInsuranceProviderPatient WHERE Patient_Id = @PatientID", null, sqlParameters);
        }
    }
}
