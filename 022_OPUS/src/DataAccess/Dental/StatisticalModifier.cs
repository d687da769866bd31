/*
 * Writes the statistical-visit tables. It creates visits and their treatment rows, links
 * treatments to visits, stores submission results, and removes deleted or orphaned data. Each
 * method sends one SQL batch through DatabaseFactory. A treatment either carries a visit ID or
 * leaves it out until UpdateSeStatisticalVisitTreatment links it. When run after
 * DeleteStatisticalVisitTreatmentsByRecordID, DeleteStatisticalVisitByRecordID removes the visits
 * that step left empty, along with any other visit that has no treatments.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using System.Text;
using OPUS.BusinessLogic.DA;

namespace OPUS.DataAccess.Dental
{
    /// <summary>
    /// Class to update and save the modified statistions to the database
    /// </summary>
    public class StatisticalModifier
    {
        public StatisticalModifier()
        {

        }

        public int CreateSeStatisticalVisit(int patientActorID, string clinicID, int teethCount, int untreatedTeethCount, DateTime treatmentDate, string cause){
            string query = "INSERT INTO SeStatisticalVisit (PatientActor_ID, RequestID, ClinicID, TeethCount, UntreatedTeethCount, Cause, TreatmentDate, Submitted, FKResponse, CreatedDate, Deleted) ";
            query += "VALUES (@PatientActor_ID, @RequestID, @ClinicID, @TeethCount, @UntreatedTeethCount, @Cause, @TreatmentDate, @Submitted, @FKResponse, @CreatedDate, @Deleted) ";
            query += "SELECT @@IDENTITY";

            List<SqlParameter> parameters = new List<SqlParameter>();
            parameters.Add(new SqlParameter("PatientActor_ID", patientActorID));
            // Each call gets its own new GUID as RequestID.
            parameters.Add(new SqlParameter("RequestID", Guid.NewGuid()));
            parameters.Add(new SqlParameter("ClinicID", clinicID));
            parameters.Add(new SqlParameter("TeethCount", teethCount));
            parameters.Add(new SqlParameter("UntreatedTeethCount", untreatedTeethCount));
            parameters.Add(new SqlParameter("Cause", cause));
            parameters.Add(new SqlParameter("TreatmentDate", treatmentDate));
            parameters.Add(new SqlParameter("Submitted", false));
            parameters.Add(new SqlParameter("FKResponse", ""));
            parameters.Add(new SqlParameter("CreatedDate", DateTime.Now));
            parameters.Add(new SqlParameter("Deleted", false));

            return DatabaseFactory.ExecuteScalar(query, null, parameters);
        }

        /// <summary>
        /// Copies a submission outcome from a DataRow back to its visit. The row must have
        /// SubmittedDate, Submitted, FKResponse, FKResponseMessage, Deleted and
        /// SeStatisticalVisitID columns, or the DataRow indexer throws ArgumentException. Values go
        /// in as they are, so a DBNull.Value cell writes NULL.
        /// </summary>
        internal void UpdateSeStatisticalVisit(DataRow row){
            string query = "UPDATE SeStatisticalVisit SET SubmittedDate=@SubmittedDate, Submitted=@Submitted, FKResponse=@FKResponse, FKResponseMessage=@FKResponseMessage, Deleted=@Deleted ";
            query += "WHERE SeStatisticalVisitID=@SeStatisticalVisitID";


            List<SqlParameter> parameters = new List<SqlParameter>();
            parameters.Add(new SqlParameter("SubmittedDate", row["SubmittedDate"]));
            parameters.Add(new SqlParameter("Submitted", row["Submitted"]));
            parameters.Add(new SqlParameter("FKResponse", row["FKResponse"]));
            parameters.Add(new SqlParameter("FKResponseMessage", row["FKResponseMessage"]));
            parameters.Add(new SqlParameter("Deleted", row["Deleted"]));
            parameters.Add(new SqlParameter("SeStatisticalVisitID", row["SeStatisticalVisitID"]));

            DatabaseFactory.ExecuteNonQuery(query, null, parameters, 30);
        }

        /// <summary>
        /// Inserts one treatment row for a journal record. When no visit ID is given,
        /// SeStatisticalVisit_ID is left out of the INSERT, so the row takes the column's default.
        /// If that default is NULL, the row is one GetUnhandledTreatments in StatisticalFetcher
        /// picks up.
        /// </summary>
        internal void CreateSeStatisticalVisitTreatment(int record_ID, int? seStatisticalVisit_ID, string diagnosisCode, string treatmentCode, string tooth, string position){
            string query = "INSERT INTO SeStatisticalVisitTreatments(Record_ID, DiagnosisCode, TreatmentCode, Tooth, Position ";

            if (seStatisticalVisit_ID.HasValue)
            {
                query += ", SeStatisticalVisit_ID) ";
            }
            else
            {
                query += ") ";
            }

            query += "VALUES (@Record_ID, @DiagnosisCode, @TreatmentCode, @Tooth, @Position ";

            // This must repeat the same HasValue test as the column list, so the number of columns
            // and values stays equal; a mismatch would make SQL Server reject the INSERT.
            if (seStatisticalVisit_ID.HasValue)
            {
                query += ", @SeStatisticalVisit_ID) ";
            }
            else
            {
                query += ") ";
            }

            List<SqlParameter> parameters = new List<SqlParameter>();
            parameters.Add(new SqlParameter("Record_ID", record_ID));
            parameters.Add(new SqlParameter("DiagnosisCode", diagnosisCode));
            parameters.Add(new SqlParameter("TreatmentCode", treatmentCode));
            parameters.Add(new SqlParameter("Tooth", tooth));
            parameters.Add(new SqlParameter("Position", position));
            // The parameter is added only when its placeholder is in the text.
            if (seStatisticalVisit_ID.HasValue)
            {
                parameters.Add(new SqlParameter("SeStatisticalVisit_ID", seStatisticalVisit_ID));
            }

            DatabaseFactory.ExecuteNonQuery(query, null, parameters, 30);
        }

        /// <summary>
        /// Links an existing treatment row to a visit by overwriting its SeStatisticalVisit_ID, for
        /// example to group rows that were inserted without one.
        /// </summary>
        internal void UpdateSeStatisticalVisitTreatment(int seStatisticalVisitTreatmentsID, int seStatisticalVisit_ID){
            string query = "UPDATE SeStatisticalVisitTreatments SET SeStatisticalVisit_ID=@SeStatisticalVisit_ID ";
            query += "WHERE SeStatisticalVisitTreatmentsID = @SeStatisticalVisitTreatmentsID";

            List<SqlParameter> parameters = new List<SqlParameter>();
            parameters.Add(new SqlParameter("SeStatisticalVisit_ID", seStatisticalVisit_ID));
            parameters.Add(new SqlParameter("SeStatisticalVisitTreatmentsID", seStatisticalVisitTreatmentsID));

            DatabaseFactory.ExecuteNonQuery(query, null, parameters, 30);
        }

        /// <summary>
        /// Marks every submitted visit as deleted, across all patients and clinics. The rows stay
        /// in the table, and GetStatisticalVisits stops listing them because it filters on Deleted
        /// = 0.
        /// </summary>
        public void SetSubmittedStatisticalVisitAsDeleted()
        {
            string query = "UPDATE SeStatisticalVisit SET Deleted = 1 WHERE Submitted = 1";

            DatabaseFactory.ExecuteNonQuery(query);
        }

        /// <summary>
        /// Deletes the statistical visit treatments for a specific recordid when they're not submitted
        /// </summary>
        /// <param name="recordID">The RecordID (Record_ID of the treatment)</param>
        public void DeleteStatisticalVisitTreatmentsByRecordID(int recordID)
        {
            // Builds two DELETE statements that run in one batch.
            StringBuilder query = new StringBuilder();
            // The first statement removes the record's treatments whose visit is still
            // unsubmitted. Treatments belonging to submitted visits are kept.
            query.Append("DELETE SeStatisticalVisitTreatments \n");
            query.Append("FROM   SeStatisticalVisitTreatments treatment \n");
            query.Append("       INNER JOIN SeStatisticalVisit \n");
            query.Append("         ON treatment.SeStatisticalVisit_ID = SeStatisticalVisit.SeStatisticalVisitID \n");
            query.Append("WHERE  SeStatisticalVisit.Submitted = 0 \n");
            query.Append("       AND treatment.Record_ID = " + recordID.ToString() + " \n");
            // The second statement removes the record's treatments that have no visit yet. The
            // inner join in the first statement cannot reach these rows, because a NULL
            // SeStatisticalVisit_ID matches no visit.
            query.Append("DELETE FROM SeStatisticalVisitTreatments \n");
            query.Append("WHERE  Record_ID = " + recordID.ToString() + " \n");
            query.Append("       AND SeStatisticalVisit_ID IS NULL ");

            DatabaseFactory.ExecuteNonQuery(query.ToString());
        }

        /// <summary>
        /// Deletes the statistical visits that have no treatments left
        /// </summary>
        /// <param name="recordID">Not used</param>
        public void DeleteStatisticalVisitByRecordID(int recordID)
        {
            StringBuilder query = new StringBuilder();
            // Anti-join: for a visit with no treatment rows, the LEFT JOIN leaves the treatment
            // columns NULL, and only those visits are deleted, whatever their Submitted or Deleted
            // flags and for every patient.
            query.Append("DELETE b \n");
            query.Append("FROM   SeStatisticalVisit b \n");
            query.Append("       LEFT JOIN SeStatisticalVisitTreatments treatment \n");
            query.Append("         ON treatment.SeStatisticalVisit_ID = b.SeStatisticalVisitID \n");
            query.Append("WHERE  treatment.SeStatisticalVisit_ID IS NULL ");

            DatabaseFactory.ExecuteNonQuery(query.ToString());
        }
    }
}
