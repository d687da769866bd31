/*
 * Maps between journal row IDs (DentalRecord_ID) and e-prescription identifiers stored in
 * EprescriptionNorway, lists a patient's visible prescriptions with their journal text, and reads
 * the latest ExternalCaveDate from Health. Each method runs one parameterized query through
 * DatabaseFactory and keeps no state.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Text;
using System.Data.SqlClient;
using System.Data;

namespace OPUS.BusinessLogic.DA.ADO
{
    public class EprescriptionAccessor
    {
        /// <summary>
        /// Matches on LibID. An unknown guid gives a table with no rows rather than null.
        /// </summary>
        public DataSet GetRecordIDFromPrescriptionID(Guid guid)
        {
            StringBuilder query = new StringBuilder();
            query.Append("SELECT DentalRecord_ID ");
            query.Append("FROM   EprescriptionNorway ");
            query.Append("WHERE (LibID = @LibID)");

            List<SqlParameter> pars = new List<SqlParameter>();
            pars.Add(new SqlParameter("LibID", guid));

            return DatabaseFactory.ExecuteDataSet(query.ToString(), null, pars);
        }

        public Guid GetPrescriptionID(int RecordID)
        {
            StringBuilder query = new StringBuilder();
            query.Append("SELECT ExternalPrescriptionID ");
            query.Append("FROM   EprescriptionNorway ");
            query.Append("WHERE  DentalRecord_ID = @RecordID");

            List<SqlParameter> pars = new List<SqlParameter>();
            pars.Add(new SqlParameter("RecordID", RecordID));

            // Rows[0] throws when the record has no EprescriptionNorway row, and a NULL
            // ExternalPrescriptionID becomes an empty string here.
            string ID = DatabaseFactory.ExecuteDataSet(query.ToString(), null, pars).Tables[0].Rows[0]["ExternalPrescriptionID"].ToString();

            Guid id;
            // Empty or non-GUID text fails TryParse, so Guid.Empty is returned both for a missing
            // value and for a malformed one.
            if(Guid.TryParse(ID, out id))
            {
                return id;
            }

            return Guid.Empty;
        }

        public DataSet GetEprescriptionRecordsForPatient(int patientID)
        {
            StringBuilder query = new StringBuilder();
            query.Append("");
            query.Append("SELECT epn.ExternalPrescriptionID, \n");
            query.Append("       epn.ExternalPrescriptionStatus, \n");
            query.Append("       epn.DentalRecord_ID, \n");
            query.Append("       epn.LibID, \n");
            query.Append("       j.Tekst AS JournalText, \n");
            query.Append("       j.CodeX \n");
            query.Append("FROM   EprescriptionNorway epn \n");
            query.Append("       INNER JOIN Journal j \n");
            query.Append("               ON epn.DentalRecord_ID = j.ID \n");
            query.Append("WHERE  j.PID = @PID \n");
            // Under SQL three-valued logic, NOT x = 1 is not true when x is NULL. Rows with a NULL
            // Skjult or ExternalPrescriptionStatus are therefore excluded, along with those equal
            // to 1 or 8.
            query.Append("       AND NOT j.Skjult = 1 \n");
            query.Append("       AND NOT epn.ExternalPrescriptionStatus = 8 ");

            List<SqlParameter> pars = new List<SqlParameter>();
            pars.Add(new SqlParameter("PID", patientID));

            return DatabaseFactory.ExecuteDataSet(query.ToString(), null, pars);
        }

        internal DateTime GetLatestExternalCaveDate(int patientActorId)
        {
            List<SqlParameter> pars = new List<SqlParameter>();
            pars.Add(new SqlParameter("@Patient_ID", patientActorId));

            // MAX without GROUP BY always yields exactly one row, holding NULL when the patient
            // has no Health rows, so Rows[0] exists and only the DBNull check below is needed.
            DataRow row = DatabaseFactory.ExecuteDataSet("SELECT MAX(ExternalCaveDate) AS MaxDate FROM Health WHERE Patient_ID = @Patient_ID ",null, pars).Tables[0].Rows[0];

            if (row[0] != DBNull.Value)
                return (DateTime)row[0];

            return DateTime.MinValue;
        }
    }
}
