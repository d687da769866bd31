/*
 * Reads patient merge history for a viewer: one method loads the full detail of a single merge and
 * the other searches merge events. Both are static, keep no state and return raw DataSets from
 * single batches run through DatabaseFactory without a transaction. A search hit's MergeID is the
 * value GetMergeDetail takes as input.
 */
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using OPUS.BusinessLogic.DA;

namespace OPUS.BusinessLogic.Controllers
{
    /// <summary>
    /// Data access for the patient merge history viewer.
    /// </summary>
    public static class MergeHistoryDataAccess
    {
        /// <summary>
        /// Get full merge detail for one merge event.
        /// Returns two result sets:
        ///   [0] header  — PatientMerge + names/customer numbers for both patients
        ///   [1] rows    — PatientMergeRow ordered by TableName
        /// </summary>
        public static DataSet GetMergeDetail(int mergeID)
        {
            // The header uses inner joins to MainActor and CustomerActor for both patients, so a
            // merge whose patient lacks either row gives an empty header table; a missing Business
            // row only leaves the clinic name NULL.
            string sql = @"
                SELECT pm.MergeID, pm.PrimaryActor_ID, pm.SecondaryActor_ID,
                       pm.MergeDate, pm.User_ID,
                       CAST(ca_p.CustomerNo AS VARCHAR(20)) AS CustomerNo,
                       ma_p.FirstName,
                       ma_p.LastName,
                       ma_p.DisplayedPersonalNo,
                       biz_p.CompanyName AS ClinicName,
                       CAST(ca_s.CustomerNo AS VARCHAR(20)) AS SecCustomerNo,
                       ma_s.FirstName  AS SecFirstName,
                       ma_s.LastName   AS SecLastName,
                       ma_s.DisplayedPersonalNo AS SecDisplayedPersonalNo,
                       biz_s.CompanyName AS SecClinicName
                FROM PatientMerge pm
                JOIN MainActor ma_p       ON ma_p.ActorID = pm.PrimaryActor_ID
                JOIN CustomerActor ca_p   ON ca_p.ActorID = pm.PrimaryActor_ID
                LEFT JOIN Business biz_p  ON biz_p.ActorID = ca_p.RespBusiness_ID
                JOIN MainActor ma_s       ON ma_s.ActorID = pm.SecondaryActor_ID
                JOIN CustomerActor ca_s   ON ca_s.ActorID = pm.SecondaryActor_ID
                LEFT JOIN Business biz_s  ON biz_s.ActorID = ca_s.RespBusiness_ID
                WHERE pm.MergeID = @MergeID;

                SELECT pmr.MergeRowID, pmr.MergeID, pmr.TableName,
                       pmr.RecordID, pmr.RecordGUID, pmr.Dato,
                       pmr.Status, pmr.Tann, pmr.Kode, pmr.Tekst,
                       pmr.Hon, pmr.FkHon, pmr.RefHon, pmr.AHon,
                       j.RID, j.Debitering, j.Skjult
                FROM PatientMergeRow pmr
                LEFT JOIN Journal j ON j.ID = pmr.RecordID AND pmr.TableName = 'Journal'
                WHERE pmr.MergeID = @MergeID
                ORDER BY pmr.TableName;";
            var parms = new List<SqlParameter>()
            {
                new SqlParameter("@MergeID", mergeID)
            };
            return DatabaseFactory.ExecuteDataSet(sql, null, parms);
        }

        /// <summary>
        /// Search merge events by customer number, last name, first name, or a previously merged patient number/name.
        /// </summary>
        public static DataSet SearchMergeEvents(string searchText)
        {
            // Prefix search that returns at most the 100 newest merges by MergeDate, e.g. "Han"
            // matches last names, first names or stored names starting with Han; an empty string
            // matches every merge.
            string sql = @"
                SELECT TOP 100
                    pm.MergeID,
                    pm.MergeDate,
                    CAST(ca_p.CustomerNo AS VARCHAR(20)) AS CustomerNo,
                    ma_p.FirstName,
                    ma_p.LastName,
                    ma_p.DisplayedPersonalNo,
                    pm.PatientNumber,
                    pm.PatientName
                FROM PatientMerge pm
                JOIN MainActor ma_p     ON ma_p.ActorID = pm.PrimaryActor_ID
                JOIN CustomerActor ca_p ON ca_p.ActorID = pm.PrimaryActor_ID
                WHERE @Search = ''
                   OR CAST(ca_p.CustomerNo AS VARCHAR(20)) LIKE @Search + '%'
                   OR ma_p.LastName    LIKE @Search + '%'
                   OR ma_p.FirstName   LIKE @Search + '%'
                   OR pm.PatientNumber LIKE @Search + '%'
                   OR pm.PatientName   LIKE @Search + '%'
                ORDER BY pm.MergeDate DESC;";
            // A null searchText is sent as "", which hits the @Search = '' branch and lists the
            // latest 100 merges.
            return DatabaseFactory.ExecuteDataSet(sql, null, new List<SqlParameter>
            {
                new SqlParameter("@Search", searchText ?? "")
            });
        }
    }
}
