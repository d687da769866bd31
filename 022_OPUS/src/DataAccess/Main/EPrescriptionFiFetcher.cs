/*
 * Reads e-archive, e-prescription, treatment and insurance data for the Finnish tables, one
 * parameterised SQL query per method. Every method follows the same sequence on inherited state:
 * create a fresh DataSetToUse, set SelectString, selectParamsArrList and tableMapArray, then call
 * the base GetData, after which results are read from DataSetToUse.Tables. Because these fields
 * belong to the instance, each call overwrites what the previous one set, so two calls on one
 * instance must not run at the same time. A DataSet returned earlier stays intact, because the
 * next call assigns a new one rather than clearing it.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Linq;
using System.Text;
using System.Web;
using System.Data;
using System.Data.SqlClient;
using System.Data.Common;

namespace OPUS.DataAccess.Main
{
    public class EPrescriptionFiFetcher : OPUS.DataAccess.General.OPUSFetcher
    {


        /// <summary>
        /// Maps the adapter's default result name "Table" to "EPrescriptionFi". Only the two
        /// EPrescriptionFi queries call this; the other methods build their own mapping inline.
        /// Because it is virtual, a subclass that overrides it changes the table name those two
        /// queries read through Tables[0].
        /// </summary>
        protected virtual void SetTableMapArray()
        {
            tableMapArray = new ArrayList();
            tableMapArray.Add(new DataTableMapping("Table", "EPrescriptionFi"));
        }

        internal bool GetEPrescriptionFiInvalidated(int journalId)
        {
            DataSetToUse = new System.Data.DataSet();
            SelectString = "SELECT Invalidated FROM EPrescriptionFi WHERE Journal_ID = @JournalId";
            selectParamsArrList = new System.Collections.ArrayList();
            selectParamsArrList.Add(new System.Data.SqlClient.SqlParameter("@JournalId", journalId));
            this.SetTableMapArray();
            UpdRowSource = System.Data.UpdateRowSource.OutputParameters;
            CmdType = System.Data.CommandType.Text;
            this.GetData();
            // Only the first matching row is read. A journal with no EPrescriptionFi row reports
            // false, the same as a row whose Invalidated is false.
            return DataSetToUse.Tables[0].Rows.Count > 0 ? (bool)DataSetToUse.Tables[0].Rows[0]["Invalidated"] : false;
        }

        internal bool HasPrescriptionForVersionId(string versionId)
        {
            DataSetToUse = new System.Data.DataSet();
            // The selected columns are never read; only the row count decides the result, so any
            // number of matches above zero gives true.
            SelectString = "SELECT * FROM EPrescriptionFi WHERE VersionId = @VersionId";
            selectParamsArrList = new System.Collections.ArrayList();
            selectParamsArrList.Add(new System.Data.SqlClient.SqlParameter("@VersionId", versionId));
            this.SetTableMapArray();
            UpdRowSource = System.Data.UpdateRowSource.OutputParameters;
            CmdType = System.Data.CommandType.Text;
            this.GetData();
            if (DataSetToUse.Tables[0].Rows.Count > 0)
            {
                return true;
            }
            return false;
        }



        internal DataSet GetEArchiveCodeSystemTables()
        {
            DataSetToUse = new System.Data.DataSet();

            // AppendLine puts each SELECT on its own line. The batch returns five result sets in
            // this order, and the mappings below depend on that order.
            StringBuilder sqlString = new StringBuilder();
            sqlString.AppendLine("SELECT * FROM CodedItemFi ");
            sqlString.AppendLine("SELECT * FROM CodedItemFlagFi ");
            sqlString.AppendLine("SELECT * FROM lnkCodedItemFlagFi ");
            sqlString.AppendLine("SELECT * FROM CodedItemRelatedCodeFi ");
            sqlString.AppendLine("SELECT * FROM CodedSystemVersionFi ");

            SelectString = sqlString.ToString();

            this.selectParamsArrList = new ArrayList();

            tableMapArray = new ArrayList();
            tableMapArray.Add(new DataTableMapping("Table", "CodedItemFi"));
            // tableMapArray.Count is read before Add, so the source names come out as "Table1"
            // through "Table4". For example, when CodedItemFlagFi is added the list already holds
            // one entry, which gives "Table1". These are the adapter's default names for the
            // second to fifth result sets, so moving a SELECT above without moving its mapping
            // would label the tables wrongly.
            tableMapArray.Add(new DataTableMapping("Table" + tableMapArray.Count.ToString(), "CodedItemFlagFi"));
            tableMapArray.Add(new DataTableMapping("Table" + tableMapArray.Count.ToString(), "lnkCodedItemFlagFi"));
            tableMapArray.Add(new DataTableMapping("Table" + tableMapArray.Count.ToString(), "CodedItemRelatedCodeFi"));
            tableMapArray.Add(new DataTableMapping("Table" + tableMapArray.Count.ToString(), "CodedSystemVersionFi"));

            UpdRowSource = System.Data.UpdateRowSource.OutputParameters;
            CmdType = System.Data.CommandType.Text;
            this.GetData();
            return DataSetToUse;
        }

        /// <summary>
        /// Copies the first matching row's archive identifiers and flags into the ref arguments and
        /// returns true. When no row exists it returns false and leaves every ref argument as the
        /// caller passed it, so callers should only trust them on a true result.
        /// </summary>
        internal bool HasHealthSchemeInEArchive(int healthID, ref string entryOid, ref string serviceEventOid, ref bool isUpdated, ref bool isDeleted)
        {
            DataSetToUse = new System.Data.DataSet();
            SelectString = "SELECT * FROM HealthEArchiveFi WHERE Health_ID = @Health_ID ";
            selectParamsArrList = new System.Collections.ArrayList();
            selectParamsArrList.Add(new System.Data.SqlClient.SqlParameter("@Health_ID", healthID));

            tableMapArray = new ArrayList();
            tableMapArray.Add(new DataTableMapping("Table", "HealthEArchiveFi"));
            UpdRowSource = System.Data.UpdateRowSource.OutputParameters;
            CmdType = System.Data.CommandType.Text;
            this.GetData();
            if (DataSetToUse.Tables[0].Rows.Count > 0)
            {
                DataRow dr = DataSetToUse.Tables[0].Rows[0];
                // NullToString and NullToBool convert database NULLs before assignment, because a
                // direct cast of DBNull.Value would throw.
                entryOid = OPUS.General.OpusConvertDBNull.NullToString(dr["Entry_OID"]);
                serviceEventOid = OPUS.General.OpusConvertDBNull.NullToString(dr["ServiceEvent_OID"]);
                isUpdated = OPUS.General.OpusConvertDBNull.NullToBool(dr["IsUpdated"]);
                isDeleted = OPUS.General.OpusConvertDBNull.NullToBool(dr["IsDeleted"]);
                return true;
            }
            else
            {
                return false;
            }
        }

        internal bool HasJournalRowInEArchive(int journalId, ref string statusId, ref string specificOid, ref bool isUpdated)
        {
            DataSetToUse = new System.Data.DataSet();
            SelectString = "SELECT * FROM JournalEArchiveFi WHERE Journal_ID = @Journal_ID ";
            selectParamsArrList = new System.Collections.ArrayList();
            selectParamsArrList.Add(new System.Data.SqlClient.SqlParameter("@Journal_ID", journalId));

            tableMapArray = new ArrayList();
            tableMapArray.Add(new DataTableMapping("Table", "JournalEArchiveFi"));
            UpdRowSource = System.Data.UpdateRowSource.OutputParameters;
            CmdType = System.Data.CommandType.Text;
            this.GetData();
            if (DataSetToUse.Tables[0].Rows.Count > 0)
            {
                DataRow dr = DataSetToUse.Tables[0].Rows[0];
                // As in the health scheme lookup, the ref values are assigned only on this found
                // path.
                statusId = OPUS.General.OpusConvertDBNull.NullToString(dr["Status_ID"]);
                specificOid = OPUS.General.OpusConvertDBNull.NullToString(dr["Specific_OID"]);
                isUpdated = OPUS.General.OpusConvertDBNull.NullToBool(dr["IsUpdated"]);
                return true;
            }
            else
            {
                return false;
            }
        }

        internal DataSet GetUnsentHealthSchemes(int patientActorId, int employeeActorId)
        {
            DataSetToUse = new System.Data.DataSet();
            // Selects archive rows still to be sent: rows never archived (no Entry_OID), or rows
            // flagged as updated or deleted. The filters on H.Patient_ID and H.Employee_ID mean a
            // HealthEArchiveFi row passes only when it has a matching Health row, even though the
            // join is LEFT.
            SelectString = "SELECT HA.*, H.Patient_ID, H.RegDate "
                + "FROM HealthEArchiveFi HA "
                + "LEFT JOIN Health H ON H.HealthID = HA.Health_ID "
                + "WHERE H.Patient_ID = @Patient_ID "
                + "AND H.Employee_ID = @EmployeeID "
                + "AND (HA.Entry_OID IS NULL OR HA.IsUpdated = 1 OR HA.IsDeleted = 1) ";
            selectParamsArrList = new System.Collections.ArrayList();
            selectParamsArrList.Add(new System.Data.SqlClient.SqlParameter("@Patient_ID", patientActorId));
            selectParamsArrList.Add(new System.Data.SqlClient.SqlParameter("@EmployeeID", employeeActorId));

            tableMapArray = new ArrayList();
            tableMapArray.Add(new DataTableMapping("Table", "HealthEArchiveFi"));
            UpdRowSource = System.Data.UpdateRowSource.OutputParameters;
            CmdType = System.Data.CommandType.Text;
            this.GetData();
            return DataSetToUse;
        }

        internal DataSet GetUnsentJournalRows(int patientActorId, string pendingStatusId, int employeeLicenceId)
        {
            DataSetToUse = new System.Data.DataSet();

            StringBuilder sqlString = new StringBuilder();
            // Journal columns BID and Dato come from a LEFT JOIN, so an archive row with no
            // matching Journal row still appears, with both values NULL.
            sqlString.AppendLine("SELECT JEA.*, J.BID, J.Dato FROM JournalEArchiveFi JEA ");
            sqlString.AppendLine("LEFT JOIN Journal J ON J.ID = JEA.Journal_ID ");
            sqlString.AppendLine("WHERE JEA.PID = @Patient_ID ");
            // A NULL BID passes this filter, so archive rows without a journal are kept for any
            // licence.
            sqlString.AppendLine("  AND (J.BID IS NULL OR J.BID = @EmployeeLicenceId) ");
            sqlString.AppendLine("  AND (TreatmentPlanStatus IS NULL OR TreatmentPlanStatus = 0) ");
            // Starts a parenthesised OR group that the branch below closes with "))". Both
            // branches must keep that double parenthesis, or the SQL will not parse.
            sqlString.AppendLine("  AND (Status_ID IS NULL ");
            sqlString.AppendLine("    OR (Status_ID IS NOT NULL AND (IsUpdated = 1 OR IsDeleted = 1)) ");
            // With no pending status, every row lacking an Entry_OID counts as unsent. With a
            // pending status, such rows are kept only when Status_ID differs from it. A NULL
            // Status_ID fails the <> test under SQL NULL comparison, but those rows are already
            // admitted by the Status_ID IS NULL branch.
            if(String.IsNullOrWhiteSpace(pendingStatusId))
            {
                sqlString.AppendLine("    OR (Entry_OID IS NULL)) ");
            }
            else
            {
                sqlString.AppendLine("    OR (Entry_OID IS NULL AND Status_ID <> @PendingStatus_ID)) ");
            }
            // In SQL Server NULLs sort first in ascending order, so rows without an Entry_OID come
            // before archived ones. Rows with the same entry, status, service event and treatment
            // then stay next to each other.
            sqlString.AppendLine("  ORDER BY Entry_OID, Status_ID, ServiceEvent_OID, TreatmentGuid, Journal_ID ");

            SelectString = sqlString.ToString();

            this.selectParamsArrList = new ArrayList();
            selectParamsArrList.Add(new System.Data.SqlClient.SqlParameter("@Patient_ID", patientActorId));
            // The parameter is always added, even when the SQL text above does not reference it. A
            // null string is sent as DBNull.Value, because a SqlParameter with a null value would
            // not be sent at all. A whitespace-only value is passed unchanged but is unused, since
            // that case takes the first branch.
            selectParamsArrList.Add(new System.Data.SqlClient.SqlParameter("@PendingStatus_ID", (object)pendingStatusId ?? DBNull.Value));
            selectParamsArrList.Add(new System.Data.SqlClient.SqlParameter("@EmployeeLicenceId", employeeLicenceId));

            tableMapArray = new ArrayList();
            tableMapArray.Add(new DataTableMapping("Table", "JournalEArchiveFi"));
            UpdRowSource = System.Data.UpdateRowSource.OutputParameters;
            CmdType = System.Data.CommandType.Text;
            this.GetData();
            return DataSetToUse;
        }

        /// <summary>
        /// Returns all archive rows for one treatment. A treatment plan request keeps only rows
        /// with TreatmentPlanStatus 2. Otherwise it keeps rows where the status is absent or 0, the
        /// same condition GetUnsentJournalRows uses.
        /// </summary>
        internal DataSet GetEArchiveRowsFor(Guid treatmentGuid, bool isTreatmentPlan)
        {
            DataSetToUse = new DataSet();

            SelectString = "SELECT * FROM JournalEArchiveFi WHERE TreatmentGuid = @TreatmentGuid AND ";
            if(isTreatmentPlan)
            {
                SelectString += "TreatmentPlanStatus = 2";
            }
            else
            {
                SelectString += "(TreatmentPlanStatus IS NULL OR TreatmentPlanStatus = 0)";
            }

            selectParamsArrList = new ArrayList();
            selectParamsArrList.Add(new SqlParameter("@TreatmentGuid", treatmentGuid));

            tableMapArray = new ArrayList();
            tableMapArray.Add(new DataTableMapping("Table", "JournalEArchiveFi"));
            UpdRowSource = UpdateRowSource.OutputParameters;
            CmdType = CommandType.Text;
            this.GetData();

            return DataSetToUse;
        }

        internal DataSet GetRowsForEntryOid(string entryOid)
        {
            DataSetToUse = new System.Data.DataSet();
            SelectString = "SELECT * FROM JournalEArchiveFi WHERE Entry_OID = @Entry_OID ";
            selectParamsArrList = new System.Collections.ArrayList();
            selectParamsArrList.Add(new System.Data.SqlClient.SqlParameter("@Entry_OID", entryOid));

            tableMapArray = new ArrayList();
            tableMapArray.Add(new DataTableMapping("Table", "JournalEArchiveFi"));
            UpdRowSource = System.Data.UpdateRowSource.OutputParameters;
            CmdType = System.Data.CommandType.Text;
            this.GetData();
            return DataSetToUse;
        }

        internal DataSet GetRowsForSpecificOid(string specificOid)
        {
            DataSetToUse = new System.Data.DataSet();
            SelectString = "SELECT * FROM JournalEArchiveFi WHERE Specific_OID = @Specific_OID ";
            selectParamsArrList = new System.Collections.ArrayList();
            selectParamsArrList.Add(new System.Data.SqlClient.SqlParameter("@Specific_OID", specificOid));

            tableMapArray = new ArrayList();
            tableMapArray.Add(new DataTableMapping("Table", "JournalEArchiveFi"));
            UpdRowSource = System.Data.UpdateRowSource.OutputParameters;
            CmdType = System.Data.CommandType.Text;
            this.GetData();
            return DataSetToUse;
        }

        internal DataSet GetRowsForStatusId(string statusId)
        {
            DataSetToUse = new System.Data.DataSet();
            SelectString = "SELECT * FROM JournalEArchiveFi WHERE Status_ID = @Status_ID ";
            selectParamsArrList = new System.Collections.ArrayList();
            selectParamsArrList.Add(new System.Data.SqlClient.SqlParameter("@Status_ID", statusId));

            tableMapArray = new ArrayList();
            tableMapArray.Add(new DataTableMapping("Table", "JournalEArchiveFi"));
            UpdRowSource = System.Data.UpdateRowSource.OutputParameters;
            CmdType = System.Data.CommandType.Text;
            this.GetData();
            return DataSetToUse;
        }

        /// <summary>
        /// Returns true only when neither archive table references the service event. The
        /// &amp;&amp; short-circuits, so the HealthEArchiveFi query runs only if JournalEArchiveFi
        /// has no rows with that identifier.
        /// </summary>
        public bool IsServiceEventEmpty(string serviceEventOid)
        {
            return NotExistServiceEventInTable("JournalEArchiveFi", serviceEventOid)
                   && NotExistServiceEventInTable("HealthEArchiveFi", serviceEventOid);
        }

        /// <summary>
        /// The table name is spliced into the SQL text because identifiers cannot be parameters.
        /// Within this class it is called only with the two literal archive table names.
        /// </summary>
        private bool NotExistServiceEventInTable(string tableName, string serviceEventOid)
        {
            DataSetToUse = new System.Data.DataSet();
            SelectString = "SELECT COUNT(ServiceEvent_OID) AS RowsCount FROM " + tableName
                            + " WHERE ServiceEvent_OID = @ServiceEvent_OID";
            selectParamsArrList = new System.Collections.ArrayList();
            selectParamsArrList.Add(new System.Data.SqlClient.SqlParameter("@ServiceEvent_OID", serviceEventOid));

            tableMapArray = new ArrayList();
            tableMapArray.Add(new DataTableMapping("Table", tableName));
            UpdRowSource = System.Data.UpdateRowSource.OutputParameters;
            CmdType = System.Data.CommandType.Text;
            this.GetData();
            // COUNT without GROUP BY returns exactly one row even when nothing matches, so Rows[0]
            // exists. SQL Server COUNT yields an int, which makes the unboxing cast valid.
            return (int)DataSetToUse.Tables[0].Rows[0]["RowsCount"] == 0;
        }

        internal Guid? GetTreatmentGuidForJournalID(int journalID)
        {
            DataSetToUse = new System.Data.DataSet();
            SelectString = "SELECT TreatmentGuid FROM JournalEArchiveFi WHERE Journal_ID = @Journal_ID";
            selectParamsArrList = new System.Collections.ArrayList();
            selectParamsArrList.Add(new System.Data.SqlClient.SqlParameter("@Journal_ID", journalID));

            tableMapArray = new ArrayList();
            tableMapArray.Add(new DataTableMapping("Table", "JournalEArchiveFi"));
            this.UpdRowSource = System.Data.UpdateRowSource.OutputParameters;
            this.CmdType = System.Data.CommandType.Text;
            GetData();
            // Requires exactly one row. A journal with no archive row, with two or more rows, or
            // with a NULL TreatmentGuid all give null, so callers cannot tell these cases apart.
            if (DataSetToUse.Tables[0].Rows.Count == 1 && DataSetToUse.Tables[0].Rows[0]["TreatmentGuid"] != DBNull.Value)
            {
                return (Guid)DataSetToUse.Tables[0].Rows[0]["TreatmentGuid"];
            }

            return null;
        }

        /// <summary>
        /// Returns true, if the provided treatment plan is ready to be sent to e-archive
        /// </summary>
        internal bool IsExecutedTreatmentPlanReadyForSync(Guid treatmentGuid)
        {
            // Counts rows with plan status 2 and with plan status 1, and treats the plan as ready
            // only when there is at least one status-2 row and the two counts are equal. For
            // example, counts 3 and 3 give true, 3 and 2 give false, and 0 and 0 give false
            // because of the greater-than-zero check.
            int treatmentPlanRows = GetTreatmentPlanRowsCount(treatmentGuid, 2);
            int unexecutedTreatmentPlanRows = GetTreatmentPlanRowsCount(treatmentGuid, 1);
            if (treatmentPlanRows > 0 && (treatmentPlanRows) == unexecutedTreatmentPlanRows)
            {
                return true;
            }
            return false;
        }

        /// <summary>
        /// Each call runs its own COUNT query and replaces DataSetToUse, so the two counts above
        /// come from two separate round trips.
        /// </summary>
        private int GetTreatmentPlanRowsCount(Guid treatmentGuid, short treatmentPlanStatus)
        {
            DataSetToUse = new System.Data.DataSet();
            SelectString = "SELECT COUNT(TreatmentGuid) AS RowsCount FROM JournalEArchiveFi "
                            + "WHERE TreatmentGuid = @TreatmentGuid AND TreatmentPlanStatus = @TreatmentPlanStatus";
            selectParamsArrList = new System.Collections.ArrayList();
            selectParamsArrList.Add(new System.Data.SqlClient.SqlParameter("@TreatmentGuid", treatmentGuid));
            selectParamsArrList.Add(new System.Data.SqlClient.SqlParameter("@TreatmentPlanStatus", treatmentPlanStatus));

            tableMapArray = new ArrayList();
            tableMapArray.Add(new DataTableMapping("Table", "JournalEArchiveFi"));
            UpdRowSource = System.Data.UpdateRowSource.OutputParameters;
            CmdType = System.Data.CommandType.Text;
            this.GetData();
            return (int)DataSetToUse.Tables[0].Rows[0]["RowsCount"];
        }

        /// <summary>
        ///  Returns true, if the list of unsent journal items contains either full or follow up visit.
        /// </summary>
        internal bool HasUnsetExamsForFullDentalStatus(DataRow[] unsentExams)
        {
            // Collects each row's Journal_ID. The int cast requires every row to carry a non-null
            // integer Journal_ID.
            List<int> listOfIds = new List<int>();
            foreach(DataRow dr in unsentExams)
            {
                listOfIds.Add((int)dr["Journal_ID"]);
            }
            // Joins the IDs into the IN list text. For example, IDs 5 and 8 become "5, 8", giving
            // "ID IN (5, 8)". Because the values are ints, only digits and separators reach the
            // SQL.
            string jouranlIds = String.Join(", ", listOfIds);
            DataSetToUse = new System.Data.DataSet();
            SelectString = "SELECT InternalCode FROM Journal WHERE InternalCode IN ('SAA02', 'SAA03') " +
                           "AND ID IN (" + jouranlIds + ")";
            selectParamsArrList = new System.Collections.ArrayList();

            tableMapArray = new ArrayList();
            tableMapArray.Add(new DataTableMapping("Table", "Journal"));
            UpdRowSource = System.Data.UpdateRowSource.OutputParameters;
            CmdType = System.Data.CommandType.Text;
            this.GetData();
            // Any row found means at least one of the given journals has one of the two listed
            // internal codes. The codes themselves are not returned.
            return DataSetToUse.Tables[0].Rows.Count > 0;
        }

        /// <summary>
        /// Returns Insurance Guid for code, if exists
        /// </summary>
        private Guid GetInsuranceGuidFromCode(string code)
        {
            DataSetToUse = new System.Data.DataSet();
            SelectString = "SELECT Insurance_GUID FROM Treatment WHERE InternalCode = @InternalCode";
            selectParamsArrList = new System.Collections.ArrayList();
            selectParamsArrList.Add(new System.Data.SqlClient.SqlParameter("@InternalCode", code));

            tableMapArray = new ArrayList();
            tableMapArray.Add(new DataTableMapping("Table", "Treatment"));
            UpdRowSource = System.Data.UpdateRowSource.OutputParameters;
            CmdType = System.Data.CommandType.Text;
            this.GetData();
            // Guid.Empty acts as the not-found marker for both a missing Treatment row and a NULL
            // Insurance_GUID. IsKelaCode and GetKelaCodeFromInternalCode both test against it.
            // When several Treatment rows share the code, only the first row returned is used.
            if(DataSetToUse.Tables[0].Rows.Count == 0)
            {
                return Guid.Empty;
            }
            if(DataSetToUse.Tables[0].Rows[0]["Insurance_GUID"] == DBNull.Value)
            {
                return Guid.Empty;
            }

            return (Guid)DataSetToUse.Tables[0].Rows[0]["Insurance_GUID"];
        }

        /// <summary>
        ///  Returns true if provided code corresponds to a Kela code
        /// </summary>
        internal bool IsKelaCode(string code)
        {
            return GetInsuranceGuidFromCode(code) != Guid.Empty;
        }

        /// <summary>
        /// Converts an internal code to its insurance code in two lookups: code to Insurance_GUID
        /// through Treatment, then GUID to InsuranceCode through Insurance. If either step finds
        /// nothing, the input code is returned unchanged, so callers always get a usable code
        /// string.
        /// </summary>
        internal string GetKelaCodeFromInternalCode(string code)
        {
            Guid insuranceGuid = GetInsuranceGuidFromCode(code);
            if(insuranceGuid == Guid.Empty)
            {
                return code;
            }

            // GetInsuranceGuidFromCode has already replaced DataSetToUse, and this second query
            // replaces it again. The Guid had to be copied into a local before this point.
            DataSetToUse = new System.Data.DataSet();
            SelectString = "SELECT InsuranceCode FROM Insurance WHERE InsuranceGUID = @InsuranceGUID";
            selectParamsArrList = new System.Collections.ArrayList();
            selectParamsArrList.Add(new System.Data.SqlClient.SqlParameter("@InsuranceGUID", insuranceGuid));

            tableMapArray = new ArrayList();
            tableMapArray.Add(new DataTableMapping("Table", "Insurance"));
            UpdRowSource = System.Data.UpdateRowSource.OutputParameters;
            CmdType = System.Data.CommandType.Text;
            this.GetData();

            if(DataSetToUse.Tables[0].Rows.Count == 0)
            {
                return code;
            }
            // The cast assumes InsuranceCode is not NULL once a matching Insurance row exists.
            return (string)DataSetToUse.Tables[0].Rows[0]["InsuranceCode"];
        }

        internal DataSet GetOpusCodesForInternalCode(string internalCode)
        {
            DataSetToUse = new System.Data.DataSet();

            // Keeps treatment code IDs from 24000 up to but not including 30000, excluding 24100.
            // DISTINCT collapses repeated IDs when several Treatment rows share the internal code.
            SelectString = "SELECT DISTINCT TreatmentCode_ID FROM Treatment WHERE InternalCode = @InternalCode "
                           + "AND TreatmentCode_ID <> 24100"
                           + " AND TreatmentCode_ID >= 24000"
                           + " AND TreatmentCode_ID < 30000;";

            selectParamsArrList = new System.Collections.ArrayList();
            selectParamsArrList.Add(new System.Data.SqlClient.SqlParameter("@InternalCode", internalCode));

            tableMapArray = new ArrayList();
            tableMapArray.Add(new DataTableMapping("Table", "Treatment"));
            UpdRowSource = System.Data.UpdateRowSource.OutputParameters;
            CmdType = System.Data.CommandType.Text;
            this.GetData();

            return DataSetToUse;
        }

        /// <summary>
        /// Collects the service event identifiers already used for a patient on the day of the
        /// given date, from both journal and health archive rows. UNION removes duplicates, so an
        /// identifier present in both tables appears once.
        /// </summary>
        internal DataSet GetExistingServiceEventsForPatientAndDate(int patientID, DateTime date)
        {
            DataSetToUse = new System.Data.DataSet();

            StringBuilder sqlString = new StringBuilder();
            sqlString.AppendLine("SELECT JEA.ServiceEvent_OID FROM JournalEArchiveFi JEA ");
            sqlString.AppendLine("LEFT JOIN Journal J ON J.ID = JEA.Journal_ID ");
            sqlString.AppendLine("WHERE JEA.PID = @Patient_ID ");
            // CONVERT(DATE, ...) drops the time on both sides, so the comparison is by calendar
            // day. For example, a journal dated at 08:00 matches a @Date parameter carrying 17:45
            // on the same day.
            sqlString.AppendLine("  AND (CONVERT(DATE, J.Dato) = CONVERT(DATE, @Date)) ");
            sqlString.AppendLine("  AND (JEA.ServiceEvent_OID IS NOT NULL) ");

            sqlString.AppendLine("UNION ");

            sqlString.AppendLine("SELECT HEA.ServiceEvent_OID FROM HealthEArchiveFi HEA ");
            sqlString.AppendLine("LEFT JOIN Health H ON H.HealthID = HEA.Health_ID ");
            sqlString.AppendLine("WHERE H.Patient_ID = @Patient_ID ");
            sqlString.AppendLine("  AND (CONVERT(DATE, H.RegDate) = CONVERT(DATE, @Date)) ");
            sqlString.AppendLine("  AND (HEA.ServiceEvent_OID IS NOT NULL); ");
            SelectString = sqlString.ToString();

            this.selectParamsArrList = new ArrayList();
            selectParamsArrList.Add(new System.Data.SqlClient.SqlParameter("@Patient_ID", patientID));
            selectParamsArrList.Add(new System.Data.SqlClient.SqlParameter("@Date", date));

            tableMapArray = new ArrayList();
            // The UNION yields a single result set, so one mapping covers both halves. All the
            // service events land in a table named JournalEArchiveFi, even those that came from
            // HealthEArchiveFi.
            tableMapArray.Add(new DataTableMapping("Table", "JournalEArchiveFi"));
            UpdRowSource = System.Data.UpdateRowSource.OutputParameters;
            CmdType = System.Data.CommandType.Text;
            this.GetData();
            return DataSetToUse;
        }
    }
}
