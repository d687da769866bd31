/*
 * Reads the statistical-visit tables for the statistical module, joining visits and their
 * treatments to journal rows and patient actors. Each method builds one SQL SELECT, runs it
 * through DatabaseFactory.ExecuteDataSet and returns either the DataSet, its first table, or a
 * single visit ID. A treatment row with a null SeStatisticalVisit_ID counts as not yet grouped
 * into a visit, and a visit with Submitted = 0 as not yet sent. The queries filter on these two
 * states.
 */
using System;
using System.Data;
using System.Text;
using System.Collections.Generic;
using System.Data.SqlClient;
using OPUS.BusinessLogic.DA;
using OPUS.DataAccess.General;

namespace OPUS.DataAccess.Dental
{
    /// <summary>
    /// Class to fetch data from the database for the statistical module in OPUS
    /// </summary>
    public class StatisticalFetcher : OPUSFetcher
    {
        public StatisticalFetcher()
        {

        }

        /// <summary>
        /// Returns the treatments not yet linked to any visit for one patient and one RID, with
        /// each journal row's Dato and BehDato, ordered by Dato ascending. Returns an empty table
        /// when nothing matches.
        /// </summary>
        internal DataTable GetUnhandledTreatments(int patinetID, int rid){
            string query = "SELECT SeStatisticalVisitTreatments.*, Journal.Dato, Journal.BehDato FROM  SeStatisticalVisitTreatments ";
            query += "INNER JOIN Journal ";
            query += "ON Journal.ID = SeStatisticalVisitTreatments.Record_ID ";
            query += "WHERE  SeStatisticalVisit_ID IS NULL ";
            query += "AND Journal.PID = " + patinetID.ToString() + " ";
            query += "AND Journal.RID = " + rid.ToString() + " ";
            query += "ORDER BY Journal.Dato";

            try
            {
                // Only the first result table is returned, since the query produces a single one.
                return BusinessLogic.DA.DatabaseFactory.ExecuteDataSet(query).Tables[0];
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Lists the clinic's visits that are not marked deleted, each with the patient's first and
        /// last name, displayed personal number and sex taken from MainActor through
        /// PatientActor_ID.
        /// </summary>
        public DataSet GetStatisticalVisits(string clinicID)
        {
            string query = "SELECT SeStatisticalVisit.*, MainActor.FirstName, MainActor.LastName, MainActor.DisplayedPersonalNo, MainActor.Sex ";
            query += "FROM SeStatisticalVisit INNER JOIN MainActor ";
            query += "ON SeStatisticalVisit.PatientActor_ID = MainActor.ActorID ";
            query += "WHERE ClinicID = @ClinicID ";
            query += "AND Deleted = 0";

            List<SqlParameter> parameters = new List<SqlParameter>();
            parameters.Add(new SqlParameter("ClinicID", clinicID));

            return BusinessLogic.DA.DatabaseFactory.ExecuteDataSet(query, null, parameters);
        }

        /// <summary>
        /// Returns one visit's treatment rows, each carrying the visit's own columns as well
        /// through SELECT *. It yields rows only while the visit is unsubmitted, so a submitted
        /// visit gives an empty table.
        /// </summary>
        public DataSet GetStatisticalVisitsToSubmit(int seStatisticalVisit_ID)
        {
            StringBuilder query = new StringBuilder();
            query.Append("SELECT * \n");
            query.Append("FROM   SeStatisticalVisitTreatments \n");
            query.Append("       INNER JOIN SeStatisticalVisit \n");
            query.Append("         ON SeStatisticalVisit.SeStatisticalVisitID = SeStatisticalVisit_ID \n");
            query.Append("WHERE  SeStatisticalVisit_ID = @SeStatisticalVisit_ID \n");
            query.Append("       AND SeStatisticalVisit.Submitted = 0 ");

            List<SqlParameter> parameters = new List<SqlParameter>();
            parameters.Add(new SqlParameter("SeStatisticalVisit_ID", seStatisticalVisit_ID));

            return BusinessLogic.DA.DatabaseFactory.ExecuteDataSet(query.ToString(), null, parameters);
        }

        /// <summary>
        /// Finds an unsubmitted visit for the patient whose TreatmentDate equals today and returns
        /// its ID, or null when there is none.
        /// </summary>
        internal int? GetUnSendStatisticalVisitByPatientAndDay(int patientID){
            StringBuilder query = new StringBuilder();
            query.Append("SELECT SeStatisticalVisitID \n");
            query.Append("FROM   SeStatisticalVisit \n");
            query.Append("WHERE  PatientActor_ID = @PatientActor_ID \n");
            query.Append("       AND TreatmentDate = @TreatmentDate \n");
            query.Append("       AND Submitted = 0 ");

            List<SqlParameter> parameters = new List<SqlParameter>();
            parameters.Add(new SqlParameter("PatientActor_ID", patientID));
            // The date is sent as a typed DateTime value for today at midnight, so the match does
            // not depend on how SQL Server reads a date string.
            parameters.Add(new SqlParameter("TreatmentDate", DateTime.Today));

            DataSet ds = BusinessLogic.DA.DatabaseFactory.ExecuteDataSet(query.ToString(), null, parameters);

            // If several visits match, the first row read is used; the query sets no order, so
            // which one is returned is not fixed.
            if (ds.Tables[0].Rows.Count > 0){
                return (int)ds.Tables[0].Rows[0]["SeStatisticalVisitID"];
            }

            return null;
        }
    }
}
