/*
 * Queries the dental journal table (Journal) and related patient, claim, contract and export
 * tables, and hands the results back as DataSets, DataTables, counts or flags. Most methods follow
 * one pattern. They set the inherited SelectString, selectParamsArrList, tableMapArray,
 * UpdRowSource and CmdType, call the inherited GetData, and return what it left in DataSetToUse.
 * Their DataTableMapping entries rename the adapter's default result-set names Table and Table1.
 * The jaw and tooth counters and a few lookups skip those fields and call DatabaseFactory with
 * their own parameter lists. IsReferralFromHealthCenter runs a manual journal check first, then an
 * electronic check that parses each linked XML message and looks up the sender's department by its
 * HER id.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Data.Common;
using System.Data.SqlClient;
using System.Data;
using System.Globalization;
using System.Linq;
using System.Text;
using System.Xml.Linq;
using OPUS.General;
using OPUS.BusinessLogic.DA;

namespace OPUS.DataAccess.Dental
{
    /// <summary>
    /// Adds no fields of its own and works entirely through the inherited query fields. Every
    /// GetData-based call assigns a new DataSet to DataSetToUse, so a DataSet returned by an
    /// earlier call is not emptied by a later one. GetEndoTable is the exception: it removes its
    /// table from the set it created.
    /// </summary>
    public class RecordFetcher : OPUS.DataAccess.General.OPUSFetcher
    {
        public RecordFetcher() : base()
        {
        }

        
        #region GetTablesData Methods

        /// <summary>
        /// recordID is a ready-made comma-separated list of journal IDs pasted into the IN clause,
        /// so "17" and "17, 18" both work, but an empty string produces "IN()", which SQL Server
        /// rejects. Only rows whose fakturert column is 0 come back, and only with ID and Hon. The
        /// query runs on the caller's connection and transaction, so it sees changes already made
        /// inside that transaction.
        /// </summary>
        public DataSet CheckTVRRecords(ref SqlConnection sqlConn, ref SqlTransaction sqlTransaction, string recordID)
        {
            DataSetToUse = new DataSet();

            SelectString = "SELECT ID, Hon FROM Journal WHERE fakturert = 0 and ID IN(" + recordID + ")";

            selectParamsArrList = new ArrayList();
            tableMapArray = new ArrayList();
            // The adapter names the first result set "Table"; this mapping renames it so callers
            // read DataSetToUse.Tables["Journal"].
            tableMapArray.Add(new DataTableMapping("Table", "Journal"));
            UpdRowSource = UpdateRowSource.FirstReturnedRecord;
            CmdType = CommandType.Text;

            // Uses the GetData overload that takes the caller's connection and transaction, unlike
            // the parameterless GetData calls used elsewhere in this class.
            GetData(ref sqlConn, ref sqlTransaction);

            return DataSetToUse;
        }

        /// <summary>
        /// Fetches the Betaling row and the Journal row that share the same ID value in one batch.
        /// The two SELECT statements are separated only by a space; SQL Server runs them as one
        /// batch and returns two result sets in order.
        /// </summary>
        public DataSet GetPaymentJournalByID(ref SqlConnection sqlConn, ref SqlTransaction sqlTransaction, int id)
        {
            DataSetToUse = new DataSet();

            SelectString = "SELECT TOP 1 * FROM Betaling WHERE ID = " + id.ToString();
            SelectString += " SELECT TOP 1 * FROM Journal WHERE ID = " + id.ToString();

            selectParamsArrList = new ArrayList();
            tableMapArray = new ArrayList();
            // The first result set arrives as "Table" and the second as "Table1". These two
            // mappings rename them Betaling and Journal, and a TOP 1 that finds nothing still
            // leaves an empty table under its name.
            tableMapArray.Add(new DataTableMapping("Table", "Betaling"));
            tableMapArray.Add(new DataTableMapping("Table1", "Journal"));
            UpdRowSource = UpdateRowSource.FirstReturnedRecord;
            CmdType = CommandType.Text;

            GetData(ref sqlConn, ref sqlTransaction);

            return DataSetToUse;
        }

        public DataSet GtalsaNixButtonSetup(int employeeID)
        {
            DataSetToUse = new DataSet();

            SelectString = "SelectJournalButtonSetupByEmployeeID";

            SetSelectParams(employeeID);

            tableMapArray = new ArrayList();
            tableMapArray.Add(new DataTableMapping("Table", "JournalButtonSetup"));
            UpdRowSource = UpdateRowSource.FirstReturnedRecord;
            // With CommandType.StoredProcedure, SelectString is treated as a procedure name rather
            // than as SQL text.
            CmdType = CommandType.StoredProcedure;

            GetData();

            return DataSetToUse;
        }

        public DataSet GtalsaNixDataByPatientID(int patientID)
        {
            DataSetToUse = new DataSet();

            SelectString = "SelectJournalDataByPatientID";

            selectParamsArrList = new ArrayList();
            selectParamsArrList.Add(new SqlParameter("@PatientID", patientID));
            tableMapArray = new ArrayList();
            tableMapArray.Add(new DataTableMapping("Table", "Journal"));
            UpdRowSource = UpdateRowSource.FirstReturnedRecord;
            CmdType = CommandType.StoredProcedure;

            GetData();

            return DataSetToUse;
        }

        public DataSet GetOriginalRecordTextFromArchive(int patientID)
        {
            DataSetToUse = new DataSet();
            // The archive table is keyed by Journal_ID, so the patient filter goes through the
            // subquery on Journal.PID. Rows come out newest archive ID first.
            SelectString = "SELECT Journal_ID, JournalDate, Text FROM JrOriginalText WHERE Journal_ID IN (SELECT ID FROM Journal WHERE PID = @PatientID) ORDER BY ID DESC";
            selectParamsArrList = new ArrayList();
            selectParamsArrList.Add(new SqlParameter("@PatientID", patientID));
            tableMapArray = new ArrayList();
            tableMapArray.Add(new DataTableMapping("Table", "JrOriginalText"));
            UpdRowSource = UpdateRowSource.FirstReturnedRecord;
            CmdType = CommandType.Text;

            GetData();

            return DataSetToUse;
        }

        public DataSet GetUsers()
        {
            DataSetToUse = new DataSet();
            // USER is a reserved word in T-SQL, so the brackets are needed to name the table. Only
            // the ID and the full name are loaded.
            SelectString = "SELECT UserID, FullName FROM [User]";
            selectParamsArrList = new ArrayList();
            tableMapArray = new ArrayList();
            tableMapArray.Add(new DataTableMapping("Table", "User"));
            UpdRowSource = UpdateRowSource.FirstReturnedRecord;
            CmdType = CommandType.Text;

            GetData();

            return DataSetToUse;
        }

        /// <summary>
        /// Builds a multi-statement batch that copies the listed patients' journal rows into a temp
        /// table, strips rows and columns there, and only then selects what remains. The batch only
        /// reads the Journal table itself. pids is a comma-separated list of patient IDs pasted
        /// into the IN clause.
        /// </summary>
        public DataSet GtalsaNixDataForExport(string pids)
        {
            DataSetToUse = new DataSet();

            StringBuilder strTmp = new StringBuilder();
            // SELECT INTO creates #tmpJournalExport with Journal's columns. The # prefix scopes
            // the table to the current session, so it disappears when that session ends.
            strTmp.Append("SELECT * INTO #tmpJournalExport From Journal Where PID in (" + pids + "); ");
            // The DELETE statements below each filter on Kode, CodeX, fakthon or ID, and none of
            // those columns is changed before the UPDATEs. Their order therefore does not affect
            // which rows survive.
            strTmp.Append("DELETE FROM #tmpJournalExport WHERE Kode in (1400,1401,1500); ");
            strTmp.Append("DELETE FROM #tmpJournalExport WHERE Kode in (22300); ");
            strTmp.Append("DELETE FROM #tmpJournalExport WHERE Kode in(1000,1100,1200,2000,-2000,2100,2200,2300,2400,2500,2600,3000,3100,3200); ");
            strTmp.Append("DELETE FROM #tmpJournalExport WHERE Kode in(22000,32000,32001,32002,32003,32004,32005,7500,7501); ");
            strTmp.Append("DELETE FROM #tmpJournalExport WHERE Kode in (22150,22805,22800,22801,22803,22806); ");
            // Codes 10100 and 10200 are removed only when CodeX is 1. Rows with those codes and
            // any other CodeX, including NULL, stay.
            strTmp.Append("DELETE FROM #tmpJournalExport WHERE Kode in (10100, 10200) AND CodeX = 1; ");
            // Removes every negative code in one sweep, which also covers the -2000 listed
            // earlier.
            strTmp.Append("DELETE FROM #tmpJournalExport WHERE Kode < 0; ");
            // Kode 0 rows are removed only when fakthon holds a value. Kode 0 rows with a NULL
            // fakthon survive.
            strTmp.Append("DELETE FROM #tmpJournalExport WHERE KODE = 0 and not fakthon is null; ");
            // Drops every row that appears on either side of a JrRestored pair, so both the
            // original row and its restored copy are left out.
            strTmp.Append("DELETE FROM #tmpJournalExport WHERE [ID] in (SELECT JrOrg_ID FROM JrRestored UNION SELECT JrRestored_ID FROM JrRestored); ");
            // Blanks eleven columns on every remaining row. Nine of them are set to NULL, and
            // ForhojdErs and TransHon are set to 0.
            strTmp.Append("UPDATE #tmpJournalExport SET BetID = NULL, FaktID = NULL, Hon = NULL, FkHon = NULL, RefHon = NULL, AHon = NULL, FkHon2 = NULL, ForhojdErs = 0, TransHon = 0, FaktHon = NULL, TVRID = NULL; ");
            strTmp.Append("UPDATE #tmpJournalExport SET RefTBID = NULL WHERE Kode NOT IN (24400, 24401); ");//fjern refTBID bortsett fra for kode 24400 og 24401
            // This final SELECT is the batch's only result set, because SELECT INTO, DELETE and
            // UPDATE return none. The single "Table" mapping therefore applies to it.
            strTmp.Append("SELECT * FROM #tmpJournalExport ");
            SelectString = strTmp.ToString();

            selectParamsArrList = new ArrayList();
            tableMapArray = new ArrayList();
            tableMapArray.Add(new DataTableMapping("Table", "Journal"));
            UpdRowSource = UpdateRowSource.FirstReturnedRecord;
            CmdType = CommandType.Text;

            GetData();

            return DataSetToUse;
        }

        /// <summary>
        /// Returns MaterialItem rows linked through DentalRecord_ID to any journal row of the
        /// listed patients. None of the code or JrRestored filtering from GtalsaNixDataForExport is
        /// applied here.
        /// </summary>
        public DataSet GtalsaNixItemMaterialForExport(string pids)
        {
            DataSetToUse = new DataSet();

            SelectString = "SELECT * From MaterialItem Where DentalRecord_ID in(SELECT [ID] FROM Journal WHERE PID in (" + pids + "))";

            selectParamsArrList = new ArrayList();
            tableMapArray = new ArrayList();
            tableMapArray.Add(new DataTableMapping("Table", "MaterialItem"));
            UpdRowSource = UpdateRowSource.FirstReturnedRecord;
            CmdType = CommandType.Text;

            GetData();

            return DataSetToUse;
        }

        /// <summary>
        /// The kjo-table export methods from here down share one shape. Each returns every column
        /// of one table for the comma-separated pids list, using that table's name both in the SQL
        /// and as the mapped table name.
        /// </summary>
        public DataSet GetkjoBilderForExport(string pids)
        {
            DataSetToUse = new DataSet();

            SelectString = "SELECT * From kjoBilder Where PID in(" + pids + ")";

            selectParamsArrList = new ArrayList();
            tableMapArray = new ArrayList();
            tableMapArray.Add(new DataTableMapping("Table", "kjoBilder"));
            UpdRowSource = UpdateRowSource.FirstReturnedRecord;
            CmdType = CommandType.Text;

            GetData();

            return DataSetToUse;
        }

        public DataSet GetkjoDiverseForExport(string pids)
        {
            DataSetToUse = new DataSet();

            SelectString = "SELECT * From kjoDiverse Where PID in(" + pids + ")";

            selectParamsArrList = new ArrayList();
            tableMapArray = new ArrayList();
            tableMapArray.Add(new DataTableMapping("Table", "kjoDiverse"));
            UpdRowSource = UpdateRowSource.FirstReturnedRecord;
            CmdType = CommandType.Text;

            GetData();

            return DataSetToUse;
        }

        public DataSet GetkjoEvalForExport(string pids)
        {
            DataSetToUse = new DataSet();

            SelectString = "SELECT * From kjoEval Where PID in(" + pids + ")";

            selectParamsArrList = new ArrayList();
            tableMapArray = new ArrayList();
            tableMapArray.Add(new DataTableMapping("Table", "kjoEval"));
            UpdRowSource = UpdateRowSource.FirstReturnedRecord;
            CmdType = CommandType.Text;

            GetData();

            return DataSetToUse;
        }

        public DataSet GetkjoFunksjonForExport(string pids)
        {
            DataSetToUse = new DataSet();

            SelectString = "SELECT * From kjoFunksjon Where PID in(" + pids + ")";

            selectParamsArrList = new ArrayList();
            tableMapArray = new ArrayList();
            tableMapArray.Add(new DataTableMapping("Table", "kjoFunksjon"));
            UpdRowSource = UpdateRowSource.FirstReturnedRecord;
            CmdType = CommandType.Text;

            GetData();

            return DataSetToUse;
        }

        public DataSet GetkjoKasusForExport(string pids)
        {
            DataSetToUse = new DataSet();

            SelectString = "SELECT * From kjoKasus Where PID in(" + pids + ")";

            selectParamsArrList = new ArrayList();
            tableMapArray = new ArrayList();
            tableMapArray.Add(new DataTableMapping("Table", "kjoKasus"));
            UpdRowSource = UpdateRowSource.FirstReturnedRecord;
            CmdType = CommandType.Text;

            GetData();

            return DataSetToUse;
        }

        public DataSet GetkjoKliniskForExport(string pids)
        {
            DataSetToUse = new DataSet();

            SelectString = "SELECT * From kjoKlinisk Where PID in(" + pids + ")";

            selectParamsArrList = new ArrayList();
            tableMapArray = new ArrayList();
            tableMapArray.Add(new DataTableMapping("Table", "kjoKlinisk"));
            UpdRowSource = UpdateRowSource.FirstReturnedRecord;
            CmdType = CommandType.Text;

            GetData();

            return DataSetToUse;
        }

        public DataSet GetkjoKlinisk1ForExport(string pids)
        {
            DataSetToUse = new DataSet();

            SelectString = "SELECT * From kjoKlinisk1 Where PID in(" + pids + ")";

            selectParamsArrList = new ArrayList();
            tableMapArray = new ArrayList();
            tableMapArray.Add(new DataTableMapping("Table", "kjoKlinisk1"));
            UpdRowSource = UpdateRowSource.FirstReturnedRecord;
            CmdType = CommandType.Text;

            GetData();

            return DataSetToUse;
        }

        public DataSet GetkjoModellForExport(string pids)
        {
            DataSetToUse = new DataSet();

            SelectString = "SELECT * From kjoModell Where PID in(" + pids + ")";

            selectParamsArrList = new ArrayList();
            tableMapArray = new ArrayList();
            tableMapArray.Add(new DataTableMapping("Table", "kjoModell"));
            UpdRowSource = UpdateRowSource.FirstReturnedRecord;
            CmdType = CommandType.Text;

            GetData();

            return DataSetToUse;
        }

        public DataSet GetkjoProfilForExport(string pids)
        {
            DataSetToUse = new DataSet();

            SelectString = "SELECT * From kjoProfil Where PID in(" + pids + ")";

            selectParamsArrList = new ArrayList();
            tableMapArray = new ArrayList();
            tableMapArray.Add(new DataTableMapping("Table", "kjoProfil"));
            UpdRowSource = UpdateRowSource.FirstReturnedRecord;
            CmdType = CommandType.Text;

            GetData();

            return DataSetToUse;
        }

        public DataSet GetkjoRontgenForExport(string pids)
        {
            DataSetToUse = new DataSet();

            SelectString = "SELECT * From kjoRontgen Where PID in(" + pids + ")";

            selectParamsArrList = new ArrayList();
            tableMapArray = new ArrayList();
            tableMapArray.Add(new DataTableMapping("Table", "kjoRontgen"));
            UpdRowSource = UpdateRowSource.FirstReturnedRecord;
            CmdType = CommandType.Text;

            GetData();

            return DataSetToUse;
        }

        /// <summary>
        /// MAX without GROUP BY returns exactly one row, holding NULL when Journal is empty, so
        /// callers get a single-row Record table in both cases.
        /// </summary>
        public DataSet GetMaxRecordID()
        {
            DataSetToUse = new DataSet();

            SelectString = "SELECT max(ID) AS RecordID FROM Journal";

            selectParamsArrList = new ArrayList();
            tableMapArray = new ArrayList();
            tableMapArray.Add(new DataTableMapping("Table", "Record"));
            UpdRowSource = UpdateRowSource.FirstReturnedRecord;
            CmdType = CommandType.Text;

            GetData();

            return DataSetToUse;
        }

        /// <summary>
        /// Finds the Kode of the patient's latest journal row whose code lies in the half-open
        /// range from codeStart up to but not including codeEnd, and whose Dato is strictly before
        /// dateTo. For example, codeStart 4900 and codeEnd 5000 accept 4900 through 4999. The
        /// Record table is empty when nothing matches. Rows with the same Dato are not ordered any
        /// further by this query.
        /// </summary>
        public DataTable GetLastJournalCode(int patientId, DateTime dateTo, int codeStart, int codeEnd)
        {
            DataSetToUse = new DataSet();

            SelectString = "SELECT TOP 1 Kode FROM Journal WHERE PID = @PatientId AND Kode >= @CodeStart AND Kode < @CodeEnd AND Dato < @DateTo ORDER BY Dato DESC";

            selectParamsArrList = new ArrayList();
            selectParamsArrList.Add(new SqlParameter("@PatientId", patientId));
            selectParamsArrList.Add(new SqlParameter("@DateTo", dateTo));
            selectParamsArrList.Add(new SqlParameter("@CodeStart", codeStart));
            selectParamsArrList.Add(new SqlParameter("@CodeEnd", codeEnd));
            tableMapArray = new ArrayList();
            tableMapArray.Add(new DataTableMapping("Table", "Record"));
            UpdRowSource = UpdateRowSource.FirstReturnedRecord;
            CmdType = CommandType.Text;

            GetData();

            return DataSetToUse.Tables["Record"];
        }

        /// <summary>
        /// Same search as GetLastJournalCode, but it matches one exact code and returns the latest
        /// matching row's CodeY instead of the code.
        /// </summary>
        public DataTable GetLastJournalCodeY(int patientId, DateTime dateTo, int code)
        {
            DataSetToUse = new DataSet();

            SelectString = "SELECT TOP 1 CodeY FROM Journal WHERE PID = @PatientId AND Kode = @Code AND Dato < @DateTo ORDER BY Dato DESC";

            selectParamsArrList = new ArrayList();
            selectParamsArrList.Add(new SqlParameter("@PatientId", patientId));
            selectParamsArrList.Add(new SqlParameter("@DateTo", dateTo));
            selectParamsArrList.Add(new SqlParameter("@Code", code));
            tableMapArray = new ArrayList();
            tableMapArray.Add(new DataTableMapping("Table", "Record"));
            UpdRowSource = UpdateRowSource.FirstReturnedRecord;
            CmdType = CommandType.Text;

            GetData();

            return DataSetToUse.Tables["Record"];
        }
        
        public DataTable GetHighestJournalCodeX(int patientId, DateTime dateTo, int code)
        {
            DataSetToUse = new DataSet();
            SelectString = "SELECT TOP 1 CodeX FROM Journal WHERE PID = @PID AND Kode = @Kode AND Dato <= @RegDate ORDER BY CodeX DESC; ";
            
            selectParamsArrList = new ArrayList();
            selectParamsArrList.Add(new SqlParameter("@PID", patientId));
            selectParamsArrList.Add(new SqlParameter("@RegDate", dateTo));
            selectParamsArrList.Add(new SqlParameter("@Kode", code));
            tableMapArray = new ArrayList();
            tableMapArray.Add(new DataTableMapping("Table", "Record"));
            UpdRowSource = UpdateRowSource.FirstReturnedRecord;
            CmdType = CommandType.Text; 
            
            GetData();

            return DataSetToUse.Tables["Record"];
        }
        #endregion GetTablesData Methods

        # region NEW Counters from Journal
        /// <summary>
        /// Counts journal rows with Kode 26200 or 20800 whose folded tooth number is 31 or more.
        /// The CASE subtracts 40 from any Tann above 50: Tann 75 becomes 35 and is counted, while
        /// Tann 55 becomes 15 and is not. A NULL Tann makes the CASE NULL, so that row is counted
        /// by neither jaw method.
        /// </summary>
        public int GetProsthesisLowerJawCount(int PID)
        {
            List<SqlParameter> parameters = new List<SqlParameter>();
            parameters.Add(new SqlParameter("PID", PID));

            return DatabaseFactory.ExecuteScalarNoTrans("SELECT COUNT(ID) FROM Journal WHERE PID = @PID AND Kode IN (26200, 20800) AND (CASE WHEN Tann > 50 THEN Tann - 40 ELSE Tann END) >= 31 ;", parameters);
        }
        /// <summary>
        /// Mirror of the lower-jaw count with the limit at 28 or below. Folded values of 29 and 30
        /// fall into neither count.
        /// </summary>
        public int GetProsthesisUpperJawCount(int PID)
        {
            List<SqlParameter> parameters = new List<SqlParameter>();
            parameters.Add(new SqlParameter("PID", PID));

            return DatabaseFactory.ExecuteScalarNoTrans("SELECT COUNT(ID) FROM Journal WHERE PID = @PID AND Kode IN (26200, 20800) AND (CASE WHEN Tann > 50 THEN Tann - 40 ELSE Tann END) <= 28 ;", parameters);
        }

        /// <summary>
        /// Uses the same folding and the same 31-or-more limit as the prosthesis count, applied to
        /// Kode 28200 or 20950.
        /// </summary>
        public int GetImplantsLowerJawCount(int PID)
        {
            List<SqlParameter> parameters = new List<SqlParameter>();
            parameters.Add(new SqlParameter("PID", PID));

            return DatabaseFactory.ExecuteScalarNoTrans("SELECT COUNT(ID) FROM Journal WHERE PID = @PID AND Kode IN (28200, 20950) AND (CASE WHEN Tann > 50 THEN Tann - 40 ELSE Tann END) >= 31 ;", parameters);
        }
        /// <summary>
        /// Upper-jaw counterpart of GetImplantsLowerJawCount, with the 28-or-below limit.
        /// </summary>
        public int GetImplantsUpperJawCount(int PID)
        {
            List<SqlParameter> parameters = new List<SqlParameter>();
            parameters.Add(new SqlParameter("PID", PID));

            return DatabaseFactory.ExecuteScalarNoTrans("SELECT COUNT(ID) FROM Journal WHERE PID = @PID AND Kode IN (28200, 20950) AND (CASE WHEN Tann > 50 THEN Tann - 40 ELSE Tann END) <= 28 ;", parameters);
        }

        /// <summary>
        /// Counts distinct folded tooth numbers of 28 or below that have a Kode 10100 row, then
        /// subtracts the number of Kode 10300 or 28000 rows on the same half. SELECT DISTINCT
        /// collapses teeth that fold to the same number before the count. For example, 10100 rows
        /// on 11, 12 and 52 give 2, because 52 folds to 12. A single 10300 row on tooth 14 then
        /// brings the result to 1.
        /// </summary>
        public int GetToothCountUpperJaw(int PID)
        {
            List<SqlParameter> parameters = new List<SqlParameter>();
            parameters.Add(new SqlParameter("PID", PID));

            int toothCount = DatabaseFactory.ExecuteScalarNoTrans("DECLARE @tmp TABLE (TannNr INT) " +
                                                                  "INSERT INTO @tmp " +
                                                                  "SELECT DISTINCT CASE WHEN Tann > 50 THEN Tann - 40 ELSE Tann END AS TannNr " +
                                                                  "FROM Journal WHERE Kode = 10100 AND PID = @PID; " +
                                                                  "SELECT COUNT(TannNr) FROM @tmp WHERE TannNr <= 28; ", parameters);

            //subtract missing teeth
            string mtquery = "SELECT COUNT(ID) FROM Journal WHERE PID = @PID AND Kode IN (10300, 28000) AND " +
                "(CASE WHEN Tann > 50 THEN Tann - 40 ELSE Tann END) <= 28; ";
            // The subtraction counts rows, not distinct teeth, so two Kode 10300 rows on one tooth
            // subtract 2. Nothing limits the result at zero.
            parameters = new List<SqlParameter>();
            parameters.Add(new SqlParameter("PID", PID));
            int mt = DatabaseFactory.ExecuteScalarNoTrans(mtquery, parameters);
            if (mt > 0)
                toothCount -= mt;
            return toothCount;
        }
        /// <summary>
        /// Lower-jaw counterpart of GetToothCountUpperJaw, using folded numbers of 31 or more in
        /// both queries.
        /// </summary>
        public int GetToothCountLowerJaw(int PID)
        {
            List<SqlParameter> parameters = new List<SqlParameter>();
            parameters.Add(new SqlParameter("PID", PID));
            
            int toothCount = DatabaseFactory.ExecuteScalarNoTrans("DECLARE @tmp TABLE (TannNr INT) " +
                                                                  "INSERT INTO @tmp " +
                                                                  "SELECT DISTINCT CASE WHEN Tann > 50 THEN Tann - 40 ELSE Tann END AS TannNr " +
                                                                  "FROM Journal WHERE Kode = 10100 AND PID = @PID; " +
                                                                  "SELECT COUNT(TannNr) FROM @tmp WHERE TannNr >= 31; ", parameters);
            
            //subtract missing teeth
            string mtquery = "SELECT COUNT(ID) FROM Journal WHERE PID = @PID AND Kode IN (10300, 28000) AND " +
                "(CASE WHEN Tann > 50 THEN Tann - 40 ELSE Tann END) >= 31; ";
            parameters = new List<SqlParameter>();
            parameters.Add(new SqlParameter("PID", PID));
            int mt = DatabaseFactory.ExecuteScalarNoTrans(mtquery, parameters);
            if (mt > 0)
                toothCount -= mt;
           return toothCount;
        }

        /// <summary>
        /// Returns the string "1" when the patient's chosen health record has property 1380 set
        /// true. In every other case it returns "2": no health record, no property row, or a false
        /// value.
        /// </summary>
        public string GetDryMouthHD(int PID, DateTime dateTo)
        {
            List<SqlParameter> parameters = new List<SqlParameter>();
            parameters.Add(new SqlParameter("PID", PID));
            parameters.Add(new SqlParameter("@RegDate", dateTo));

            // The chosen record is the one with the highest HealthID, not the latest RegDate,
            // among rows with Invalid = 0 and RegDate up to dateTo.
            DataSet dsHealth = DatabaseFactory.ExecuteDataSet(
                "SELECT TOP 1 HealthID FROM Health WHERE Patient_ID = @PID AND Invalid = 0 AND RegDate <= @RegDate ORDER BY HealthID DESC; ", null, parameters);

            string dry_mouth = "2";

            if (dsHealth.Tables[0].Rows.Count > 0)
            {
                short healthID = OpusConvertDBNull.NullToShort(dsHealth.Tables[0].Rows[0][0]);
                parameters = new List<SqlParameter>();
                parameters.Add(new SqlParameter("@HealthID", healthID));

                dsHealth = DatabaseFactory.ExecuteDataSet("SELECT PropValue FROM HealthProp WHERE Health_ID = @HealthID AND PropCode = 1380; ", null, parameters);

                // If several PropValue rows exist for the same HealthID and property code, only
                // the first returned row is read.
                if (dsHealth.Tables[0].Rows.Count > 0)
                {
                    if (OpusConvertDBNull.NullToBool(dsHealth.Tables[0].Rows[0][0]))
                    {
                        dry_mouth = "1";
                    }
                    else 
                    {
                        dry_mouth = "2";
                    }
                }
            }
            return dry_mouth;
        }


        /// <summary>
        /// ISNULL turns an empty RespEmployee_ID into 0 inside SQL, so the scalar is 0 rather than
        /// NULL when the patient has no responsible employee.
        /// </summary>
        public int GetPatientPermanentContact(int PID)
        {
            List<SqlParameter> parameters = new List<SqlParameter>();
            parameters.Add(new SqlParameter("PID", PID));
            
            return DatabaseFactory.ExecuteScalarNoTrans("SELECT ISNULL([RespEmployee_ID], 0) FROM Patient WHERE ActorID = @PID; ", parameters);
        }
        
        
        /// <summary>
        /// Returns true if the record has a referral from a health center within the date range.
        /// Both manual and XML memssages are checked
        /// </summary>
        /// <param name="patientId"></param>
        /// <param name="fromDate"></param>
        /// <param name="toDate"></param>
        /// <returns></returns>
        public bool IsReferralFromHealthCenter(int patientId, DateTime fromDate, DateTime toDate)
        {
            // Check manual registration.
            if (IsReferralFromHealthCenter_ManualRegistration(patientId, fromDate, toDate))
            {
                // A manual referral is enough on its own. The electronic check, which parses XML
                // and runs further queries, runs only when no manual referral is found.
                return true;
            }
            
            // Check eletronic registration.
            return IsReferralFromHealthCenter_ElectronicRegistration(patientId, fromDate, toDate);
        }


        /// <summary>
        /// Returns true if the record has a referral from a health center within the date range.
        /// Check on manual registration.
        /// </summary>
        /// <param name="patientId"></param>
        /// <param name="fromDate"></param>
        /// <param name="toDate"></param>
        /// <returns></returns>
        private bool IsReferralFromHealthCenter_ManualRegistration(int patientId, DateTime fromDate, DateTime toDate)
        {
            // Matches Kode 22150 rows with CodeX 0 whose RefTBID points to a MainActor of
            // ActorType -13. The upper bound adds one day to the date part of toDate, so every row
            // on toDate counts whatever its time of day. fromDate is compared including its time.
            DataSetToUse = new DataSet();

            SelectString = @"
SELECT Dato 
FROM Journal
    INNER JOIN MainActor ON RefTBID = ActorID AND ActorType = -13
WHERE PID = @PatientID AND Kode = 22150 AND CodeX = 0 AND Dato >= @FromDate AND Dato < CAST(DATEADD(DAY, 1, CAST(@ToDate AS DATE)) AS DATETIME)";

            selectParamsArrList = new ArrayList();
            selectParamsArrList.Add(new SqlParameter("@PatientID", patientId));
            selectParamsArrList.Add(new SqlParameter("@FromDate", fromDate));
            selectParamsArrList.Add(new SqlParameter("@ToDate", toDate));
            tableMapArray = new ArrayList();
            tableMapArray.Add(new DataTableMapping("Table", "Record"));
            UpdRowSource = UpdateRowSource.FirstReturnedRecord;
            CmdType = CommandType.Text;
            
            GetData();

            // Any matching row is enough; the selected dates are not examined.
            return DataSetToUse.Tables[0].Rows.Count > 0;
        }
        
        
        /// <summary>
        /// Returns true if the record has a referral from a health center within the date range.
        /// Check on eletronic registration.
        /// </summary>
        /// <param name="patientId"></param>
        /// <param name="fromDate"></param>
        /// <param name="toDate"></param>
        /// <returns></returns>
        private bool IsReferralFromHealthCenter_ElectronicRegistration(int patientId, DateTime fromDate, DateTime toDate)
        {
            // Uses the same date window as the manual check, but for Kode 22150 rows with CodeX 1
            // and no RefTBID. It collects the XmlMessage of each MessageCentral row tied to those
            // journal rows.
            DataSetToUse = new DataSet();

            SelectString = @"
SELECT XmlMessage 
FROM MessageCentral 
WHERE Record_ID IN (SELECT ID 
                    FROM Journal 
                    WHERE PID = @PatientID AND Kode = 22150 AND CodeX = 1 AND RefTBID IS NULL AND Dato >= @FromDate AND Dato < CAST(DATEADD(DAY, 1, CAST(@ToDate AS DATE)) AS DATETIME))";
            selectParamsArrList = new ArrayList();
            selectParamsArrList.Add(new SqlParameter("@PatientID", patientId));
            selectParamsArrList.Add(new SqlParameter("@FromDate", fromDate));
            selectParamsArrList.Add(new SqlParameter("@ToDate", toDate));
            tableMapArray = new ArrayList();
            tableMapArray.Add(new DataTableMapping("Table", "Record"));
            UpdRowSource = UpdateRowSource.FirstReturnedRecord;
            CmdType = CommandType.Text;

            GetData();

            // No message rows means no electronic referral, so the XML is never parsed.
            if (DataSetToUse.Tables[0].Rows.Count == 0)
            {
                return false;
            }

            bool isSenderHealthCenter = false;
            // foreach reads this row collection once, so the loop keeps walking these rows even
            // though IsHealthCenterHerId assigns a new DataSet to DataSetToUse inside it. The loop
            // stops at the first message whose sender passes.
            foreach (DataRow row in DataSetToUse.Tables[0].Rows)
            {
                // A DBNull XmlMessage becomes an empty string through ToString before it is handed
                // to the parser.
                if (this.IsSenderHealthCenter(row["XmlMessage"].ToString()))
                {
                    isSenderHealthCenter = true;
                    break;
                }
            }

            return isSenderHealthCenter;
        }


        /// <summary>
        /// Parses one message and looks for a HER-typed Id on both the requesting institution and
        /// its department. Only when both are present is the department's Id checked against the
        /// database.
        /// </summary>
        private bool IsSenderHealthCenter(string xmlMessage)
        {
            try
            {
                var controller = new OPUS.BusinessLogic.Controllers.RemittanceController();
                var xDocument = controller.ConvertXmlStringToXDocument(xmlMessage);
                // Keeps Inst elements that have an Id child and whose grandparent is named
                // Requester, and projects Name, Id and the V attribute of TypeId; a missing Name
                // or Id becomes an empty string. The element names carry no namespace, so elements
                // in a namespaced document do not match. The query is deferred and runs inside the
                // foreach loops below. An Inst or Dept without a TypeId element throws there, and
                // the catch turns that into false.
                var elements = xDocument
                    .Descendants("Inst")
                    .Select(o => new { o, id = o.Element("Id") })
                    .Where(a => a.id != null && a.o.Parent.Parent.Name == "Requester").Select(a => new
                    {
                        Name = (string)a.o.Element("Name") ?? "",
                        Id = (string)a.o.Element("Id") ?? "",
                        TypeId = (string)a.o.Element("TypeId").Attribute("V") ?? ""
                    });

                // Dept elements sit one level deeper than Inst, so the Requester test climbs to
                // the great-grandparent instead.
                var deptElements = xDocument
                   .Descendants("Dept")
                   .Select(d => new { d, id = d.Element("Id") })
                   .Where(a => a.id != null && a.d.Parent.Parent.Parent.Name == "Requester").Select(a => new
                   {
                       Name = (string)a.d.Element("Name") ?? "",
                       Id = (string)a.d.Element("Id") ?? "",
                       TypeId = (string)a.d.Element("TypeId").Attribute("V") ?? ""
                   });

                string institutionHerId = "";
                foreach (var item in elements)
                {
                    // ToUpper lets "her" or "Her" match as well as "HER". The first matching entry
                    // wins and the loop stops there.
                    if (item.TypeId.ToUpper() == "HER")
                    {
                        institutionHerId = item.Id;
                        break;
                    }
                }

                string deptHerId = "";
                foreach (var item in deptElements)
                {
                    if (item.TypeId.ToUpper() == "HER")
                    {
                        deptHerId = item.Id;
                        break;
                    }
                }

                // The institution's HER Id only has to be present. Only the department's Id is
                // passed to the database lookup.
                if (!string.IsNullOrWhiteSpace(institutionHerId) &&
                    !string.IsNullOrWhiteSpace(deptHerId))
                {
                    return IsHealthCenterHerId(deptHerId);
                }
            }
            catch
            {
            }

            // Reached when either Id is blank, or after any exception in the try has been
            // discarded. A message that cannot be read is therefore reported as not coming from a
            // health center.
            return false;
        }


        /// <summary>
        /// Checks if the given HER id belongs to a customer with the tba service type with code KF01.
        /// </summary>
        /// <param name="herId"></param>
        /// <returns></returns>
        private bool IsHealthCenterHerId(string herId)
        {
            // The join also requires the actor to be of ActorType -16. The TbaServiceType subquery
            // is compared with =, so it must return at most one row; more than one raises an error
            // in SQL Server.
            DataSetToUse = new DataSet();

            SelectString = @"
SELECT HerID 
FROM CustomerTbaServiceType CTS 
    INNER JOIN MainActor MA ON CTS.Actor_ID = MA.ActorID
WHERE MA.ActorType = -16 AND HerID = @HerId AND ServiceType_Guid = (SELECT ServiceTypeGuid FROM TbaServiceType WHERE Code = 'KF01')";

            selectParamsArrList = new ArrayList();
            selectParamsArrList.Add(new SqlParameter("@HerID", herId));
            tableMapArray = new ArrayList();
            tableMapArray.Add(new DataTableMapping("Table", "Record"));
            UpdRowSource = UpdateRowSource.FirstReturnedRecord;
            CmdType = CommandType.Text;

            GetData();

            // One matching row is enough for a true result.
            return DataSetToUse.Tables[0].Rows.Count != 0;
        }

        /// <summary>
        /// Returns how many days the patient has had treatments with fluorine (journal code 25000).
        /// </summary>
        /// <param name="patientId"></param>
        /// <param name="fromDate"></param>
        /// <param name="toDate"></param>
        /// <returns></returns>
        public int GetFluorineCoatedCount(int patientId, DateTime fromDate, DateTime toDate)
        {
            // Converting Dato to DATE before COUNT DISTINCT makes several Kode 25000 rows on one
            // day count once. Only rows with CodeX 1 are included, and toDate is widened to the
            // end of its day, as in the referral checks.
            DataSetToUse = new DataSet();

            SelectString = "SELECT COUNT(DISTINCT CONVERT(DATE, Dato)) AS FluorineCoatedCount FROM Journal ";
            SelectString += "WHERE PID = @PatientID AND Kode = 25000 AND CodeX = 1 AND Dato >= @FromDate AND Dato < CAST(DATEADD(DAY, 1, CAST(@ToDate AS DATE)) AS DATETIME) ";

            selectParamsArrList = new ArrayList();
            selectParamsArrList.Add(new SqlParameter("@PatientID", patientId));
            selectParamsArrList.Add(new SqlParameter("@FromDate", fromDate));
            selectParamsArrList.Add(new SqlParameter("@ToDate", toDate));
            tableMapArray = new ArrayList();
            tableMapArray.Add(new DataTableMapping("Table", "Record"));
            UpdRowSource = UpdateRowSource.FirstReturnedRecord;
            CmdType = CommandType.Text;

            GetData();

            // An aggregate without GROUP BY returns exactly one row, so Rows[0] exists even when
            // nothing matched. COUNT yields an int, which makes the direct cast valid.
            return (int)DataSetToUse.Tables[0].Rows[0]["FluorineCoatedCount"];
        }


        #region Part of AllowRecordRegistration
        /// <summary>
        /// Returns the patient's ExaminationDate when it lies from dateFrom up to but not including
        /// dateTo. Outside that window the Patient table comes back empty.
        /// </summary>
        public DataTable GetPatientExaminationDate(int patientId, DateTime dateFrom, DateTime dateTo)
        {
            DataSetToUse = new DataSet();

            SelectString = "SELECT ExaminationDate FROM PatientActor WHERE ExaminationDate >= @DateFrom AND ExaminationDate < @DateTo AND ActorID = @PatientId";

            selectParamsArrList = new ArrayList();
            selectParamsArrList.Add(new SqlParameter("@PatientId", patientId));
            selectParamsArrList.Add(new SqlParameter("@DateFrom", dateFrom));
            selectParamsArrList.Add(new SqlParameter("@DateTo", dateTo));
            tableMapArray = new ArrayList();
            tableMapArray.Add(new DataTableMapping("Table", "Patient"));
            UpdRowSource = UpdateRowSource.FirstReturnedRecord;
            CmdType = CommandType.Text;

            GetData();

            return DataSetToUse.Tables["Patient"];
        }


        /// <summary>
        /// Returns Dato of the patient's rows with the given code in the half-open range from
        /// dateFrom to dateTo, newest first. extraSQL is inserted as raw SQL between the WHERE
        /// conditions and ORDER BY. It must therefore be empty or begin with a connector such as
        /// AND.
        /// </summary>
        public DataTable GtalsaNixDate(int patientId, int code, DateTime dateFrom, DateTime dateTo, string extraSQL)
        {
            DataSetToUse = new DataSet();
            SelectString = "SELECT Dato FROM Journal WHERE PID = @PatientId AND Kode = @Code AND Dato >= @DateFrom AND Dato < @DateTo " + extraSQL + " ORDER BY Dato DESC";
            
            selectParamsArrList = new ArrayList();
            selectParamsArrList.Add(new SqlParameter("@PatientId", patientId));
            selectParamsArrList.Add(new SqlParameter("@Code", code));
            selectParamsArrList.Add(new SqlParameter("@DateFrom", dateFrom));
            selectParamsArrList.Add(new SqlParameter("@DateTo", dateTo));
            tableMapArray = new ArrayList();
            tableMapArray.Add(new DataTableMapping("Table", "Record"));
            UpdRowSource = UpdateRowSource.FirstReturnedRecord;
            CmdType = CommandType.Text;

            GetData();

            return DataSetToUse.Tables["Record"];
        }


        /// <summary>
        /// Counts the patient's rows with codes 4900 through 4999 in the half-open date range.
        /// extraSQL is appended at the end of the WHERE clause under the same leading-AND rule.
        /// COUNT guarantees one row for the cast.
        /// </summary>
        public int CountJournalRowsCode4900To5000(int patientId, DateTime dateFrom, DateTime dateTo, string extraSQL)
        {
            DataSetToUse = new DataSet();

            SelectString = "SELECT COUNT(*) AS RecordCount FROM Journal WHERE PID = @PatientId AND Kode >= 4900 AND Kode < 5000 AND Dato >= @DateFrom AND Dato < @DateTo " + extraSQL;

            selectParamsArrList = new ArrayList();
            selectParamsArrList.Add(new SqlParameter("@PatientId", patientId));
            selectParamsArrList.Add(new SqlParameter("@DateFrom", dateFrom));
            selectParamsArrList.Add(new SqlParameter("@DateTo", dateTo));
            tableMapArray = new ArrayList();
            tableMapArray.Add(new DataTableMapping("Table", "Record"));
            UpdRowSource = UpdateRowSource.FirstReturnedRecord;
            CmdType = CommandType.Text;

            GetData();

            return (int)DataSetToUse.Tables["Record"].Rows[0]["RecordCount"];
        }

        // get examination date
        /// <summary>
        /// extraSQL may contain 'TakstID IN (...)' [not neccesary in the call]
        /// </summary>
        /// <param name="patientId"></param>
        /// <param name="dateFrom"></param>
        /// <param name="dateTo"></param>
        /// <param name="extraSQL"></param>
        /// <param name="isLibretto"></param>
        /// <param name="isSweden"></param>
        /// <returns></returns>
        public DataTable GetExaminationDate(int patientId, DateTime dateFrom, DateTime dateTo, string extraSQL, Boolean isLibretto, Boolean isSweden)
        {
            // By default both the filter and the output column use Dato. When isSweden is set,
            // BehDato is used where it is not NULL, and the output is still aliased Dato, so
            // callers read the same column name either way.
            string dateFields = "Dato";
            string dateColumns = "Dato";

            if (isSweden)
            {
                dateFields = "COALESCE(BehDato, Dato)";
                dateColumns = "COALESCE(BehDato, Dato) AS Dato";
            }

            string librettoSQL = "";
            // When isLibretto is set, TakstID is limited to 101 or 102. With isSweden it is
            // replaced by a date-dependent rule: 101 always passes, while 102, 111 and 112 pass
            // only on their side of the date literals.
            if (isLibretto)
            {
                librettoSQL = " AND TakstID IN ('101','102') ";
                if (isSweden)
                {
                    // The date literals are plain strings, so SQL Server converts them according
                    // to the session's date format setting.
                    librettoSQL = " AND (TakstID = '101' OR (TakstID = '102' AND COALESCE(BehDato, Dato) < '02-01-2017') OR (TakstID = '111' AND COALESCE(BehDato, Dato) >= '02-01-2017') OR (TakstID = '112' AND COALESCE(BehDato, Dato) >= '01-01-2021')) ";
                }
            }

            DataSetToUse = new DataSet();

            // Joins Employee on BID to add the employee's NationalRegistryId and
            // DisplayedPersonalNo. The LEFT JOIN keeps the journal row when no employee matches
            // and leaves those columns NULL.
            if (isLibretto)
            {
                //Journal nr 2329, 2334, 2335, 3108 må bruke BID til å finne SSN fra Employee for Libretto innsending
                SelectString = "SELECT TOP 1 " + dateColumns + ", E.NationalRegistryId AS NationalRegistryId, E.DisplayedPersonalNo AS EmployeeSSN FROM Journal LEFT JOIN Employee AS E ON Journal.BID = E.EmployeeLicenseID WHERE PID = @PatientId AND Status = 'U' AND Kode = 24000 AND " + dateFields + " >= @DateFrom AND " + dateFields + " < @DateTo " + librettoSQL + extraSQL + " ORDER BY " + dateFields + " DESC";
            }
            else
            {
                // Both branches return at most one row: the latest Kode 24000 row with Status 'U'
                // inside the window. librettoSQL and then extraSQL are appended to the WHERE
                // clause.
                SelectString = "SELECT TOP 1 " + dateColumns + " FROM Journal WHERE PID = @PatientId AND Status = 'U' AND Kode = 24000 AND " + dateFields + " >= @DateFrom AND " + dateFields + " < @DateTo " + librettoSQL + extraSQL + " ORDER BY " + dateFields + " DESC";
            }

            selectParamsArrList = new ArrayList();
            selectParamsArrList.Add(new SqlParameter("@PatientID", patientId));
            selectParamsArrList.Add(new SqlParameter("@DateFrom", dateFrom));
            selectParamsArrList.Add(new SqlParameter("@DateTo", dateTo));
            tableMapArray = new ArrayList();
            tableMapArray.Add(new DataTableMapping("Table", "Record"));
            UpdRowSource = UpdateRowSource.FirstReturnedRecord;
            CmdType = CommandType.Text;

            GetData();

            return DataSetToUse.Tables["Record"];
        }


        /// <summary>
        /// Returns the patient's rows with a positive Tann, dated before dateTo, oldest first, with
        /// extraSQL inserted before ORDER BY. Rows with a NULL Status are also left out, because
        /// &lt;&gt; 'P' is not true for NULL.
        /// </summary>
        public DataTable GetPatientRecords(int patientId, DateTime dateTo, string extraSQL)
        {
            DataSetToUse = new DataSet();

            SelectString = "SELECT KODE,TANN,CodeX,CodeY,FL1,FL2,FL3,FL4,FL5,Dato FROM Journal WHERE PID = @PatientId AND Tann > 0 AND Dato < @DateTo AND Status <> 'P' " + extraSQL + " ORDER BY Dato";

            selectParamsArrList = new ArrayList();
            selectParamsArrList.Add(new SqlParameter("@PatientId", patientId));
            selectParamsArrList.Add(new SqlParameter("@DateTo", dateTo));
            tableMapArray = new ArrayList();
            tableMapArray.Add(new DataTableMapping("Table", "Record"));
            UpdRowSource = UpdateRowSource.FirstReturnedRecord;
            CmdType = CommandType.Text;

            GetData();

            return DataSetToUse.Tables["Record"];
        }

        /// <summary>
        /// The IN subquery spans every patient's journal rows, but the outer ActorId test limits
        /// the count to this one patient. The result therefore counts Patient rows that qualify,
        /// not journal rows.
        /// </summary>
        public int GetNoOfUSFromDate(int patientId, DateTime dateFrom)
        {
            DataSetToUse = new DataSet();

            SelectString = "SELECT COUNT(ActorId) AS RecordCount FROM Patient WHERE ActorId = @PatientId AND ActorId IN (SELECT PID FROM Journal WHERE Status = 'U' AND Kode = 24000 AND Dato >= @DateFrom)";

            selectParamsArrList = new ArrayList();
            selectParamsArrList.Add(new SqlParameter("@PatientId", patientId));
            selectParamsArrList.Add(new SqlParameter("@DateFrom", dateFrom));
            tableMapArray = new ArrayList();
            tableMapArray.Add(new DataTableMapping("Table", "Record"));
            UpdRowSource = UpdateRowSource.FirstReturnedRecord;
            CmdType = CommandType.Text;

            GetData();

            return (int)DataSetToUse.Tables["Record"].Rows[0]["RecordCount"];
        }
        #endregion Part of AllowRecordRegistration

        #endregion GetValueData

        #region Record check Methods

        /// <summary>
        /// A non-empty result means the actor has either a journal row or a free-text record. TOP 1
        /// applies to each SELECT separately and UNION removes duplicate values, so the result
        /// holds at most two rows.
        /// </summary>
        public DataSet CheckRegisteredRecord(int actorID)
        {
            DataSetToUse = new DataSet();

            SelectString = "Select TOP 1 ID From Journal Where PID = " + actorID.ToString() + " UNION SELECT TOP 1 ActorID FROM ActorFreeTextRecord WHERE ActorID = " + actorID.ToString();

            selectParamsArrList = new ArrayList();
            tableMapArray = new ArrayList();
            tableMapArray.Add(new DataTableMapping("Table", "Record"));
            UpdRowSource = UpdateRowSource.FirstReturnedRecord;
            CmdType = CommandType.Text;

            GetData();

            return DataSetToUse;
        }

        /// <summary>
        /// Same check for periodontal data, using Perio.PID and PeriodontalEX.Customer_ID.
        /// </summary>
        public DataSet CheckRegisteredPeriodontal(int actorID)
        {
            DataSetToUse = new DataSet();

            SelectString = "Select TOP 1 ID FROM Perio Where PID = " + actorID.ToString() + " UNION SELECT TOP 1 PeriodontalEXID FROM PeriodontalEX WHERE Customer_ID = " + actorID.ToString();

            selectParamsArrList = new ArrayList();
            tableMapArray = new ArrayList();
            tableMapArray.Add(new DataTableMapping("Table", "Periodontal"));
            UpdRowSource = UpdateRowSource.FirstReturnedRecord;
            CmdType = CommandType.Text;

            GetData();

            return DataSetToUse;
        }

        /// <summary>
        /// Returns at most one Henvisning row ID; an empty table means the patient has none.
        /// </summary>
        public DataSet CheckRegisteredReferral(int actorID)
        {
            DataSetToUse = new DataSet();

            SelectString = "Select TOP 1 ID FROM Henvisning Where PID = " + actorID.ToString();

            selectParamsArrList = new ArrayList();
            tableMapArray = new ArrayList();
            tableMapArray.Add(new DataTableMapping("Table", "Henvisning"));
            UpdRowSource = UpdateRowSource.FirstReturnedRecord;
            CmdType = CommandType.Text;

            GetData();

            return DataSetToUse;
        }

        #endregion Record check Methods

        /// <summary>
        /// Returns the Endo rows whose IDs appear in inClause, a comma-separated string pasted into
        /// the IN clause.
        /// </summary>
        public DataTable GetEndoTable(string inClause)
        {
            DataSetToUse = new DataSet();

            // A blank list becomes -1 so the SQL stays well formed as IN(-1), which matches only a
            // row whose ID is -1.
            if (inClause.Trim() == "")
                inClause = "-1";

            SelectString = "SELECT * from Endo WHERE ID IN(" + inClause + ")";

            selectParamsArrList = new ArrayList();
            tableMapArray = new ArrayList();
            tableMapArray.Add(new DataTableMapping("Table", "Endo"));
            UpdRowSource = UpdateRowSource.FirstReturnedRecord;
            CmdType = CommandType.Text;

            GetData();

            // When rows are found, the table is detached from DataSetToUse before it is returned,
            // because a DataTable can belong to only one DataSet. The returned table can then be
            // added to another set. An empty result is returned still attached.
            if (DataSetToUse.Tables["Endo"].Rows.Count != 0)
            {
                DataTable dtTo = DataSetToUse.Tables["Endo"];
                DataSetToUse.Tables.Remove(dtTo);
                return dtTo;
            }
            else
                return DataSetToUse.Tables["Endo"];
        }

        /// <summary>
        /// Returns the first Endo row with this ID, or null when none exists.
        /// </summary>
        public DataRow GetEndoDataByID(int ID)
        {
            DataSetToUse = new DataSet();

            SelectString = "SELECT * from Endo WHERE ID = " + ID.ToString();
            
            DataSetToUse = new DataSet();

            selectParamsArrList = new ArrayList();
            tableMapArray = new ArrayList();
            tableMapArray.Add(new DataTableMapping("Table", "Endo"));
            UpdRowSource = UpdateRowSource.FirstReturnedRecord;
            CmdType = CommandType.Text;

            GetData();

            if (DataSetToUse.Tables["Endo"].Rows.Count != 0)
                return DataSetToUse.Tables["Endo"].Rows[0];

            return null;
        }

        /// <summary>
        /// table is pasted into the FROM clause and also used as the mapped name, so the result
        /// table carries that name. The table must have a Patient_ID column, and actorPids is a
        /// comma-separated list of IDs.
        /// </summary>
        public DataSet GetNoNavDataByPatientID(string actorPids, string table)
        {
            DataSetToUse = new DataSet();

            SelectString = "SELECT * FROM " + table + " WHERE Patient_ID IN(" + actorPids + ")";

            tableMapArray = new ArrayList();
            tableMapArray.Add(new DataTableMapping("Table", table));
            UpdRowSource = UpdateRowSource.FirstReturnedRecord;
            CmdType = CommandType.Text;

            GetData();

            return DataSetToUse;
        }

        /// <summary>
        /// Returns all TraumeD rows for the actor. GetTraumeUTableByActorID below does the same for
        /// TraumeU.
        /// </summary>
        public DataSet GetTraumeDTableByActorID(int ActorID)
        {
            DataSetToUse = new DataSet();

            SelectString = "SELECT * from TraumeD WHERE PID = " + ActorID.ToString();

            DataSetToUse = new DataSet();

            selectParamsArrList = new ArrayList();
            tableMapArray = new ArrayList();
            tableMapArray.Add(new DataTableMapping("Table", "TraumeD"));
            UpdRowSource = UpdateRowSource.FirstReturnedRecord;
            CmdType = CommandType.Text;

            GetData();

            return DataSetToUse;
        }

        public DataSet GetTraumeUTableByActorID(int ActorID)
        {
            DataSetToUse = new DataSet();

            SelectString = "SELECT * from TraumeU WHERE PID = " + ActorID.ToString();

            DataSetToUse = new DataSet();

            selectParamsArrList = new ArrayList();
            tableMapArray = new ArrayList();
            tableMapArray.Add(new DataTableMapping("Table", "TraumeU"));
            UpdRowSource = UpdateRowSource.FirstReturnedRecord;
            CmdType = CommandType.Text;

            GetData();

            return DataSetToUse;
        }

        #region Private Methods
        private void SetSelectParams(int employeeID)
        {
            selectParamsArrList = new ArrayList();
            selectParamsArrList.Add(new SqlParameter("@EmployeeID", employeeID));
        }

        /// <summary>
        /// Returns the patient's Kode 4000 rows with their IDs; an empty Journal table means there
        /// are none.
        /// </summary>
        public DataSet GetHasTreatmentDoneByPatientID(int patientID)
        {
            DataSetToUse = new DataSet();

            SelectString = "SELECT Kode, ID FROM Journal WHERE Kode = 4000 AND PID = " + patientID.ToString();
            
            DataSetToUse = new DataSet();

            selectParamsArrList = new ArrayList();
            tableMapArray = new ArrayList();
            tableMapArray.Add(new DataTableMapping("Table", "Journal"));
            UpdRowSource = UpdateRowSource.FirstReturnedRecord;
            CmdType = CommandType.Text;

            GetData();

            return DataSetToUse;
        }

        /// <summary>
        /// Loads every column of the journal row with this ID into a table named Record.
        /// </summary>
        public DataSet GetRecordByRecordID(int recordID)
        {
            DataSetToUse = new DataSet();

            SelectString = "SELECT * FROM Journal WHERE ID = " + recordID.ToString();

            selectParamsArrList = new ArrayList();
            tableMapArray = new ArrayList();
            tableMapArray.Add(new DataTableMapping("Table", "Record"));
            UpdRowSource = UpdateRowSource.FirstReturnedRecord;
            CmdType = CommandType.Text;

            GetData();

            return DataSetToUse;
        }


        /// <summary>
        /// Returns journal rows matching the given row's PID, Dato and Tekst exactly. Unlike
        /// checkIfRowExistsInDentalRecord, no trimming is done, so a trailing space makes two texts
        /// differ. A DBNull in any of the three fields binds SQL NULL, and an = test against NULL
        /// matches no row.
        /// </summary>
        public DataSet checkIfRowExists(DataRow row)
        {
            DataSetToUse = new DataSet();
            selectParamsArrList = new ArrayList();
            selectParamsArrList.Add(new SqlParameter("@PID", row["PID"]));
            selectParamsArrList.Add(new SqlParameter("@Dato", row["Dato"]));
            
            selectParamsArrList.Add(new SqlParameter("@Tekst", row["Tekst"]));

            tableMapArray = new ArrayList();
            SelectString = "SELECT ID, BID, RID, PID, Tekst FROM Journal WHERE PID = @PID AND Dato = @Dato AND CONVERT(VarChar(MAX), Tekst) = @Tekst ";
            tableMapArray.Add(new DataTableMapping("Table", "Journal"));
            CmdType = CommandType.Text;

            GetData();

            return DataSetToUse;
        }

        /// <summary>
        /// Stricter duplicate test. PID, BID, Kode, Dato and Tann must all match, and Tekst must
        /// match after spaces are trimmed from both ends of both sides. Returns true when GetData
        /// reports more than zero.
        /// </summary>
        public bool checkIfRowExistsInDentalRecord(DataRow row)
        {
            DataSetToUse = new DataSet();
            selectParamsArrList = new ArrayList();
            selectParamsArrList.Add(new SqlParameter("@PID", row["PID"]));            
            selectParamsArrList.Add(new SqlParameter("@Dato", row["Dato"]));
            
            selectParamsArrList.Add(new SqlParameter("@Tekst", row["Tekst"]));
            selectParamsArrList.Add(new SqlParameter("@BID", row["BID"]));
            selectParamsArrList.Add(new SqlParameter("@Kode", row["Kode"]));
            selectParamsArrList.Add(new SqlParameter("@Tann", row["Tann"]));

            tableMapArray = new ArrayList();
            string TannSql = "Tann = @Tann";
            // An = comparison with NULL is never true in SQL, so a DBNull Tann switches the
            // condition to IS NULL.
            if ((row["Tann"] == DBNull.Value))
            {
                 TannSql ="Tann IS NULL";
            }
            SelectString = "SELECT ID, BID, RID, PID, Tekst FROM Journal WHERE PID = @PID AND BID = @BID AND ";
            SelectString += TannSql;
            SelectString +=" AND Kode = @Kode AND Dato = @Dato AND LTRIM(RTRIM(Tekst)) = LTRIM(RTRIM(@Tekst)) ";
            tableMapArray.Add(new DataTableMapping("Table", "Journal"));
            CmdType = CommandType.Text;

            return GetData() > 0;
        }

        #endregion Private Methods

        /// <summary>
        /// Reads ActorID and InvoiceNo for this license on the caller's connection and transaction,
        /// so the read sees changes already made inside that transaction.
        /// </summary>
        public DataSet GetLastInvoiceNumberByBusinessLicenseID(ref SqlConnection sqlConn, ref SqlTransaction sqlTransaction, int businessLicenseID)
        {
            DataSetToUse = new DataSet();

            SelectString = "SELECT ActorID, InvoiceNo FROM BusinessActor WHERE BusinessLicenseID=" + businessLicenseID.ToString();

            selectParamsArrList = new ArrayList();
            tableMapArray = new ArrayList();
            tableMapArray.Add(new DataTableMapping("Table", "BusinessActor"));
            UpdRowSource = UpdateRowSource.FirstReturnedRecord;
            CmdType = CommandType.Text;

            GetData(ref sqlConn, ref sqlTransaction);

            return DataSetToUse;
        }

        /// <summary>
        /// Returns every column of the patient's rows for the seven listed codes. TreatmentDate is
        /// BehDato when set and Dato otherwise, and rows are ordered by Tann and then by that date.
        /// </summary>
        public DataSet GetToothInfoByPatientID(int patientID)
        {
            DataSetToUse = new DataSet();
            SelectString = "SELECT *, ISNULL(BehDato, Dato) AS TreatmentDate FROM Journal WHERE Kode IN(10100, 10200, 10300, 10400, 10500, 10600, 12000) AND PID = " + patientID.ToString() + " ORDER BY Tann, TreatmentDate";
            
            DataSetToUse = new DataSet();

            selectParamsArrList = new ArrayList();
            tableMapArray = new ArrayList();
            tableMapArray.Add(new DataTableMapping("Table", "Journal"));
            UpdRowSource = UpdateRowSource.FirstReturnedRecord;
            CmdType = CommandType.Text;

            GetData();

            return DataSetToUse;
        }

        /// <summary>
        /// Returns the patient's InsuranceSystem 200807 rows with Status 'U', excluding Kode 0,
        /// from a start date onward. The first UNION branch starts at the latest Kode 1300
        /// treatment date. The second starts at the earliest treatment date, but only when no Kode
        /// 1300 row exists. The branch that does not apply compares against an empty subquery,
        /// which gives NULL and admits no rows, so at most one branch contributes.
        /// </summary>
        public DataSet GetPatientRecordsTVR2008ForHighCostCalculateAmount(int patientID, DateTime? treatmentDate = null)
        {
            DataSetToUse = new DataSet();
            string strSQL = "";
            // ClaimReferencePrice sums FKHon2, with NULL counted as 0, over all of the patient's
            // rows sharing this row's TVRID and RID, skipping rows with Fordeling 'S'. A row with
            // a NULL TVRID matches nothing in the J2 test and gets 0 through the outer ISNULL. For
            // example, three rows under one TVRID with FKHon2 of 100, NULL and 50, none marked
            // 'S', each get 150.
            strSQL += "SELECT ID, RID, TVRID, Kode,CodeX, RefHon, RefTB, TakstID, FKHon2, Hon, TakstID, ISNULL(BehDato, Dato) AS TreatmentDate,Dato, Fordeling , ISNULL((SELECT SUM(ISNULL(J2.FKHon2,0)) FROM Journal AS J2 WHERE J2.TVRID = Journal.TVRID AND J2.PID = Journal.PID AND J2.RID = Journal.RID AND ISNULL(J2.Fordeling,'') <> 'S'),0) AS ClaimReferencePrice \n";
            strSQL += " FROM Journal WHERE PID = " + patientID.ToString() + " AND not Kode in(0) \n";
            if (treatmentDate.HasValue)
            {
                // The cut-off is written as an ISO 8601 literal with a three-digit fraction, so a
                // Millisecond of 7 becomes .007. SQL Server reads this T-separated form the same
                // way under every date format setting.
                strSQL += " AND Dato <= '" + treatmentDate.Value.ToString("yyyy-MM-dd'T'HH:mm:ss", CultureInfo.InvariantCulture) + "." + treatmentDate.Value.Millisecond.ToString().PadLeft(3, '0') + "' ";
            }
            // The subquery takes the latest Kode 1300 treatment date without the treatmentDate
            // cut-off, so a 1300 row later than the cut-off still sets the start.
            strSQL += "AND InsuranceSystem = 200807 AND STATUS = 'U' AND ISNULL(BehDato, Dato) >= (SELECT TOP 1 ISNULL(BehDato, Dato) as TreatmentDate FROM Journal WHERE PID = " + patientID.ToString() + "\n";
            strSQL += "AND InsuranceSystem = 200807 AND Kode = 1300 AND STATUS = 'U' ORDER BY TreatmentDate DESC)\n";
            strSQL += "UNION\n";
            strSQL += "SELECT ID, RID, TVRID, Kode,CodeX, RefHon, RefTB, TakstID, FKHon2, Hon, TakstID, ISNULL(BehDato, Dato) AS TreatmentDate,Dato, Fordeling , ISNULL((SELECT SUM(ISNULL(J2.FKHon2,0)) FROM Journal AS J2 WHERE J2.TVRID = Journal.TVRID AND J2.PID = Journal.PID AND J2.RID = Journal.RID AND ISNULL(J2.Fordeling,'') <> 'S'),0) AS ClaimReferencePrice \n";
            strSQL += " FROM Journal WHERE PID = " + patientID.ToString() + " AND not Kode in(0) \n";
            if (treatmentDate.HasValue)
            {
                strSQL += " AND Dato <= '" + treatmentDate.Value.ToString("yyyy-MM-dd'T'HH:mm:ss", CultureInfo.InvariantCulture) + "." + treatmentDate.Value.Millisecond.ToString().PadLeft(3, '0') + "' ";
            }
            // In the fallback branch, the subquery takes the earliest treatment date of any 200807
            // row. NOT EXISTS empties it as soon as a Kode 1300 row with Status 'U' exists.
            strSQL += "AND InsuranceSystem = 200807 AND STATUS = 'U' AND ISNULL(BehDato, Dato) >= (SELECT TOP 1 ISNULL(BehDato, Dato) as Treatmentdate from journal WHERE PID = " + patientID.ToString() + " AND InsuranceSystem = 200807 \n";
            strSQL += "AND NOT EXISTS (SELECT Kode FROM Journal WHERE PID = " + patientID.ToString() + " AND InsuranceSystem = 200807 AND Kode = 1300 AND STATUS = 'U') ORDER BY TreatmentDate ASC)\n";
            // This ORDER BY applies to the whole UNION. UNION also removes any row that would
            // appear twice.
            strSQL += "ORDER BY TreatmentDate,Dato,ID\n";
            SelectString = strSQL;
            DataSetToUse = new DataSet();

            selectParamsArrList = new ArrayList();
            tableMapArray = new ArrayList();
            tableMapArray.Add(new DataTableMapping("Table", "Journal"));
            UpdRowSource = UpdateRowSource.FirstReturnedRecord;
            CmdType = CommandType.Text;

            GetData();

            return DataSetToUse;
        }

        /// <summary>
        /// Returns journal rows linked through PreAssessmentPlannedRecord_ID to an active claim
        /// message for this patient. The message's PreassessmentClaimStatus must be set and differ
        /// from the None value, which is written into the SQL as its integer. recordsID only
        /// chooses the messages, so other linked rows of those messages come back too. The WHERE
        /// test on SeClaimMessage_ID drops journal rows that have no link.
        /// </summary>
        public DataSet CheckPlannedRecordsInPreAssessment(int patientID, string recordsID)
        {
            DataSetToUse = new DataSet();

            SelectString = "SELECT SeClaimMessageTreatments.SeClaimMessage_ID, Journal.* FROM Journal LEFT JOIN SeClaimMessageTreatments ON Journal.ID = SeClaimMessageTreatments.PreAssessmentPlannedRecord_ID WHERE InsuranceSystem = 200807 AND SeClaimMessage_ID IN (SELECT SeClaimMessageID FROM SeClaimMessage WHERE NOT PreassessmentClaimStatus IS NULL AND PreassessmentClaimStatus <> " + Convert.ToInt32(global::OPUS.Main.PreAssessmentClaimStatusType.None).ToString() + " AND Active = 1 AND PatientActor_ID = " + patientID.ToString() + " AND SeClaimMessageID IN (SELECT SEClaimMessage_ID FROM SeClaimMessageTreatments WHERE PreAssessmentPlannedRecord_ID IN (" + recordsID + " )))";

            DataSetToUse = new DataSet();

            selectParamsArrList = new ArrayList();
            tableMapArray = new ArrayList();
            tableMapArray.Add(new DataTableMapping("Table", "Journal"));
            UpdRowSource = UpdateRowSource.FirstReturnedRecord;
            CmdType = CommandType.Text;

            GetData();

            return DataSetToUse;
        }

        /// <summary>
        /// Same search as CheckPlannedRecordsInPreAssessment, but it links and filters through
        /// Record_ID instead of PreAssessmentPlannedRecord_ID.
        /// </summary>
        public DataSet CheckTreatedRecordsInPreAssessment(int patientID, string recordsID)
        {
            DataSetToUse = new DataSet();

            SelectString = "SELECT SeClaimMessageTreatments.SeClaimMessage_ID, Journal.* FROM Journal LEFT JOIN SeClaimMessageTreatments ON Journal.ID = SeClaimMessageTreatments.Record_ID WHERE InsuranceSystem = 200807 AND SeClaimMessage_ID IN (SELECT SeClaimMessageID FROM SeClaimMessage WHERE NOT PreassessmentClaimStatus IS NULL AND PreassessmentClaimStatus <> " + Convert.ToInt32(global::OPUS.Main.PreAssessmentClaimStatusType.None).ToString() + " AND Active = 1 AND PatientActor_ID = " + patientID.ToString() + " AND SeClaimMessageID IN (SELECT SEClaimMessage_ID FROM SeClaimMessageTreatments WHERE Record_ID IN (" + recordsID + " )))";

            DataSetToUse = new DataSet();

            selectParamsArrList = new ArrayList();
            tableMapArray = new ArrayList();
            tableMapArray.Add(new DataTableMapping("Table", "Journal"));
            UpdRowSource = UpdateRowSource.FirstReturnedRecord;
            CmdType = CommandType.Text;

            GetData();

            return DataSetToUse;
        }

        /// <summary>
        /// Runs two statements in one batch. The first returns each matching claim message that has
        /// a Kode 32001 or 32010 row for fkActorID, plus the FaktID of a Kode 22000 row sharing
        /// that row's FaktID. The LEFT OUTER JOIN leaves FaktID NULL when no such row exists. The
        /// second returns ID, HON and the two correction IDs of those 32001 or 32010 rows.
        /// </summary>
        public DataSet GetFK32001ByClaimID(string claimID, int fkActorID)
        {
            DataSetToUse = new DataSet();
            string strSQL = "";
            strSQL = "SELECT Journal.FaktID, SeClaimMessage.* \n";
            strSQL += "FROM SeClaimMessage INNER JOIN \n";
            strSQL += "Journal AS Journal_1 ON SeClaimMessage.SeClaimMessageID = Journal_1.TVRID AND (Journal_1.Kode = 32001 OR Journal_1.Kode = 32010) AND Journal_1.PID = " + fkActorID.ToString() + " AND Journal_1.InsuranceSystem = 200807 LEFT OUTER JOIN \n";
            strSQL += "Journal ON Journal_1.FaktID = Journal.FaktID AND Journal.Kode = 22000 AND Journal.PID = " + fkActorID.ToString() + " AND Journal.InsuranceSystem = 200807 AND Journal.TVRID IS NULL \n";
            // IN (@ClaimID) holds a single parameter, so it works as an equality test on the whole
            // claimID string. A null claimID is bound as an empty string.
            strSQL += "WHERE SeClaimMessage.ClaimID IN (@ClaimID) \n";
            strSQL += "SELECT ID, HON, CorrectionFKDR_ID, CorrectionPATDR_ID FROM SeClaimMessage inner JOIN Journal ON ";
            strSQL += "TVRID = SeClaimMessageID ";
            strSQL += "WHERE  ClaimID = @ClaimID AND InsuranceSystem = 200807 and (Kode = 32001 OR Kode = 32010) and pid = " + fkActorID.ToString();
            SelectString = strSQL;
            selectParamsArrList = new ArrayList();
            selectParamsArrList.Add(new SqlParameter("@ClaimID", claimID ?? string.Empty));
            tableMapArray = new ArrayList();
            tableMapArray.Add(new DataTableMapping("Table", "SeClaimMessage"));
            // The second result set is stored under the name SeClaimMessageTreatments, although it
            // is drawn from SeClaimMessage joined to Journal; callers look it up by that name.
            tableMapArray.Add(new DataTableMapping("Table1", "SeClaimMessageTreatments"));
            UpdRowSource = UpdateRowSource.FirstReturnedRecord;
            CmdType = CommandType.Text;
            GetData();

            return DataSetToUse;
        }

        /// <summary>
        /// Returns contracts whose DentalCareContractID equals ContractID and that have no Kode
        /// 22000 row sharing a FaktID with their Kode 32005 row. A second result set follows with
        /// the untreated contract messages and their Kode 32005 journal rows for fkActorID, oldest
        /// CreatedDate first.
        /// </summary>
        public DataSet GetFK32005ByClaimID(string ContractID, int fkActorID)
        {
            DataSetToUse = new DataSet();
            string strSQL = "";
            strSQL = " SELECT     Journal.FaktID, SeDentalCareContract.SeDentalCareContractID, SeDentalCareContract.PatientActor_ID, SeDentalCareContract.DentalCareContractID, ";
            strSQL += " SeDentalCareContract.ProviderName, SeDentalCareContract.ContractPrice, SeDentalCareContract.StartDate, SeDentalCareContract.EndDate, SeDentalCareContract.Business_ID, SeDentalCareContract.CreationType ";
            strSQL += " FROM Abonnement INNER JOIN ";
            // The RIGHT OUTER JOIN keeps every contract row, even when no subscription and Kode
            // 32005 row link to it. The WHERE then keeps only the rows whose joined Journal.FaktID
            // is NULL.
            strSQL += " Journal AS Journal_1 ON Abonnement.AbID = Journal_1.AID AND Journal_1.Kode = 32005 AND Journal_1.PID = " + fkActorID.ToString() + " AND Journal_1.InsuranceSystem = 200807 RIGHT OUTER JOIN ";
            strSQL += " SeDentalCareContract ON Abonnement.Contract_ID = SeDentalCareContract.SeDentalCareContractID LEFT OUTER JOIN ";
            strSQL += " Journal ON Journal_1.FaktID = Journal.FaktID AND Journal.Kode = 22000 AND Journal.PID = " + fkActorID.ToString() + " AND Journal_1.InsuranceSystem = 200807 AND Journal.TVRID IS NULL ";
            strSQL += " WHERE  (SeDentalCareContract.DentalCareContractID IN (@ContractID) AND Journal.FaktID is null) \n";
            strSQL += " SELECT  Journal.ID, Journal.Hon, SeDentalCareContractMessage.SeDentalCareContractMessageID, SeDentalCareContractMessage.ATBDemand, SeDentalCareContractMessage.ATBResponse ";
            strSQL += " FROM   SeDentalCareContract INNER JOIN ";
            strSQL += " SeDentalCareContractMessage ON SeDentalCareContract.SeDentalCareContractID = SeDentalCareContractMessage.SeDentalCareContract_ID INNER JOIN ";
            strSQL += " Journal ON SeDentalCareContractMessage.SeDentalCareContractMessageID = Journal.RefTBID ";
            // Treated < 1 keeps messages with Treated of 0 or below. A NULL Treated is dropped,
            // because the comparison is not true for NULL.
            strSQL += " WHERE   SeDentalCareContractMessage.Treated < 1 AND SeDentalCareContract.DentalCareContractID = @ContractID AND Journal.InsuranceSystem = 200807 AND Journal.Kode = 32005 AND Journal.PID = " + fkActorID.ToString();
            strSQL += " ORDER BY CreatedDate ";
            SelectString = strSQL;
            selectParamsArrList = new ArrayList();
            selectParamsArrList.Add(new SqlParameter("@ContractID", ContractID ?? string.Empty));
            tableMapArray = new ArrayList();
            tableMapArray.Add(new DataTableMapping("Table", "SeDentalCareContract"));
            tableMapArray.Add(new DataTableMapping("Table1", "SeDentalCareContractMessage"));
            UpdRowSource = UpdateRowSource.FirstReturnedRecord;
            CmdType = CommandType.Text;

            GetData();

            return DataSetToUse;
        }

        /// <summary>
        /// Variant that finds the contract through a message whose RfrID equals ContractID, instead
        /// of through DentalCareContractID. The second result set applies the same RfrID match.
        /// </summary>
        public DataSet GetFK32005ByClaimID_V3(string ContractID, int fkActorID)
        {
            DataSetToUse = new DataSet();
            string strSQL = "";
            strSQL = " SELECT     Journal.FaktID, SeDentalCareContract.SeDentalCareContractID, SeDentalCareContract.PatientActor_ID, SeDentalCareContract.DentalCareContractID, ";
            strSQL += " SeDentalCareContract.ProviderName, SeDentalCareContract.ContractPrice, SeDentalCareContract.StartDate, SeDentalCareContract.EndDate, SeDentalCareContract.Business_ID, SeDentalCareContract.CreationType ";
            strSQL += "FROM SeDentalCareContractMessage INNER JOIN ";
            strSQL += "SeDentalCareContract ON SeDentalCareContractMessage.SeDentalCareContract_ID = SeDentalCareContract.SeDentalCareContractID ";
            strSQL += "AND SeDentalCareContractMessage.RfrID = @ContractID ";
            // In the nested form, Abonnement is first inner-joined to its Kode 32005 row, and that
            // pair is then left-joined to the contract. A contract without such a pair still
            // appears, with NULLs in those columns.
            strSQL += "LEFT OUTER JOIN ";
            strSQL += " Abonnement INNER JOIN ";
            strSQL += " Journal AS Journal_1 ON Abonnement.AbID = Journal_1.AID AND Journal_1.Kode = 32005 AND Journal_1.PID = " + fkActorID.ToString() + " AND Journal_1.InsuranceSystem = 200807 ";
            strSQL += "ON SeDentalCareContract.SeDentalCareContractID = Abonnement.Contract_ID ";
            strSQL += "LEFT OUTER JOIN ";
            strSQL += " Journal ON Journal_1.FaktID = Journal.FaktID AND Journal.Kode = 22000 AND Journal.PID = " + fkActorID.ToString() + " AND Journal_1.InsuranceSystem = 200807 AND Journal.TVRID IS NULL ";
            strSQL += " WHERE  (SeDentalCareContractMessage.RfrID IN (@ContractID)) AND (Journal.FaktID is null) \n";
            strSQL += " SELECT  Journal.ID, Journal.Hon, SeDentalCareContractMessage.SeDentalCareContractMessageID, SeDentalCareContractMessage.ATBDemand, SeDentalCareContractMessage.ATBResponse ";
            strSQL += " FROM   SeDentalCareContract INNER JOIN ";
            strSQL += " SeDentalCareContractMessage ON SeDentalCareContract.SeDentalCareContractID = SeDentalCareContractMessage.SeDentalCareContract_ID INNER JOIN ";
            strSQL += " Journal ON SeDentalCareContractMessage.SeDentalCareContractMessageID = Journal.RefTBID ";
            strSQL += " WHERE   SeDentalCareContractMessage.Treated < 1 AND SeDentalCareContractMessage.RfrID = (@ContractID) AND Journal.InsuranceSystem = 200807 AND Journal.Kode = 32005 AND Journal.PID = " + fkActorID.ToString();
            strSQL += " ORDER BY CreatedDate ";
            SelectString = strSQL;
            selectParamsArrList = new ArrayList();
            selectParamsArrList.Add(new SqlParameter("@ContractID", ContractID ?? string.Empty));
            tableMapArray = new ArrayList();
            tableMapArray.Add(new DataTableMapping("Table", "SeDentalCareContract"));
            tableMapArray.Add(new DataTableMapping("Table1", "SeDentalCareContractMessage"));
            UpdRowSource = UpdateRowSource.FirstReturnedRecord;
            CmdType = CommandType.Text;

            GetData();

            return DataSetToUse;
        }

        /// <summary>
        /// Returns claim messages in a zero-amount state, with their journal rows, for one clinic,
        /// created before issueDate. Because of the parentheses, Kode 32001 rows must belong to
        /// fkActorID while Kode 32010 rows are taken for any PID.
        /// </summary>
        public DataSet GetRecordsWithZeroAmountClaim(string clinicID, DateTime issueDate, int fkActorID)
        {
            DataSetToUse = new DataSet();
            string strSQL = "";
            // The date is built without zero padding, so month 3 and day 5 produce "-3-5" after
            // the year. SQL Server parses this string according to the session's date settings.
            // The strict < excludes issueDate itself.
            string issueDateFormat = issueDate.Year.ToString() + "-" + issueDate.Month.ToString() + "-" + issueDate.Day.ToString();
            strSQL += "SELECT SeClaimMessage.*, ID, Hon, Kode FROM SeClaimMessage inner JOIN Journal ON ";
            strSQL += "TVRID = SeClaimMessageID ";
            // Treated of -1 or 0 and PreAssessmentClaimStatus of 0 or 3 are both accepted.
            // OpusClaimAmountResult may be non-zero only when CorrectionType is positive.
            strSQL += "WHERE  ClaimAmountResult = 0 AND (OpusClaimAmountResult = 0 or CorrectionType > 0)  AND submitted = 1 AND (treated = -1 or Treated = 0) AND active = 1 AND fkresponse = 1 AND (preassessmentclaimstatus = 0 or preassessmentclaimstatus = 3) \n";
            strSQL += " AND (fkResponseMessage is null or fkResponseMessage = '') AND ClinicID = @ClinicID AND InsuranceSystem = 200807 AND createdDate < '" + issueDateFormat + "' AND ((Kode = 32001 AND pid = " + fkActorID.ToString() + ") OR Kode = 32010)";
            SelectString = strSQL;
            DataSetToUse = new DataSet();

            selectParamsArrList = new ArrayList();
            selectParamsArrList.Add(new SqlParameter("@ClinicID", clinicID ?? string.Empty));
            tableMapArray = new ArrayList();
            tableMapArray.Add(new DataTableMapping("Table", "SeClaimMessage"));
            UpdRowSource = UpdateRowSource.FirstReturnedRecord;
            CmdType = CommandType.Text;

            GetData();

            return DataSetToUse;
        }

        /// <summary>
        /// Selects submitted, active claim messages for one clinic with ClaimAmountResult 0 and
        /// FKResponse 5 or 9, responded to no later than receivedDate. They must already have a
        /// positive CorrectionType and are joined to their Kode 32001 journal rows. Rows whose PID
        /// is sioActorID are excluded.
        /// </summary>
        public DataSet GetPartiallyApprovedRecordsAlreadyCorrected(string clinicID, DateTime receivedDate, int sioActorID)
        {
            StringBuilder sqlBuilder = new StringBuilder();
            sqlBuilder.AppendLine("SELECT SeClaimMessage.*, ID, Hon, Kode, PID, BID");
            sqlBuilder.AppendLine("FROM SeClaimMessage");
            sqlBuilder.AppendLine("INNER JOIN Journal ON TVRID = SeClaimMessageID");
            sqlBuilder.AppendLine("WHERE ClaimAmountResult = 0");
            sqlBuilder.AppendLine("AND Submitted = 1");
            sqlBuilder.AppendLine("AND (Treated = -1 OR Treated = 0)");
            sqlBuilder.AppendLine("AND Active = 1");
            sqlBuilder.AppendLine("AND (FKResponse = 5 OR FKResponse = 9)");
            sqlBuilder.AppendLine("AND (PreAssessmentClaimStatus = 0 OR PreAssessmentClaimStatus = 3)");
            sqlBuilder.AppendLine("AND (FKResponseMessage IS NULL OR FKResponseMessage = '')");
            sqlBuilder.AppendLine("AND ClinicID = @ClinicID");
            sqlBuilder.AppendLine("AND InsuranceSystem = 200807");
            // SMALLDATETIME has minute precision, so FKResponseDate is rounded to the nearest
            // minute before it is compared with the full-precision receivedDate.
            sqlBuilder.AppendLine("AND CAST(FKResponseDate AS SMALLDATETIME) <= @DateTo");
            sqlBuilder.AppendLine("AND CorrectionType > 0");
            sqlBuilder.AppendLine("AND PID <> @SioActorID");
            sqlBuilder.AppendLine("AND Kode = 32001");

            SelectString = sqlBuilder.ToString();
            DataSetToUse = new DataSet();
            
            selectParamsArrList = new ArrayList();
            selectParamsArrList.Add(new SqlParameter("@ClinicID", clinicID));
            selectParamsArrList.Add(new SqlParameter("@DateTo", receivedDate));
            selectParamsArrList.Add(new SqlParameter("@SioActorID", sioActorID));
            
            tableMapArray = new ArrayList();
            tableMapArray.Add(new DataTableMapping("Table", "SeClaimMessage"));
            UpdRowSource = UpdateRowSource.FirstReturnedRecord;
            CmdType = CommandType.Text;

            GetData();

            return DataSetToUse;
        }

        /// <summary>
        /// Counterpart to GetPartiallyApprovedRecordsAlreadyCorrected with the same filters, except
        /// that CorrectionType must be 0 or NULL and no PID is excluded.
        /// </summary>
        public DataSet GetPartiallyApprovedRecordsWithoutCorrection(string clinicID, DateTime receivedDate)
        {
            StringBuilder sqlBuilder = new StringBuilder();
            sqlBuilder.AppendLine("SELECT SeClaimMessage.*, ID, Hon, Kode, PID, BID");
            sqlBuilder.AppendLine("FROM SeClaimMessage");
            sqlBuilder.AppendLine("INNER JOIN Journal ON TVRID = SeClaimMessageID");
            sqlBuilder.AppendLine("WHERE ClaimAmountResult = 0");
            sqlBuilder.AppendLine("AND Submitted = 1");
            sqlBuilder.AppendLine("AND (Treated = -1 OR Treated = 0)");
            sqlBuilder.AppendLine("AND Active = 1");
            sqlBuilder.AppendLine("AND (FKResponse = 5 OR FKResponse = 9)");
            sqlBuilder.AppendLine("AND (PreAssessmentClaimStatus = 0 OR PreAssessmentClaimStatus = 3)");
            sqlBuilder.AppendLine("AND (FKResponseMessage IS NULL OR FKResponseMessage = '')");
            sqlBuilder.AppendLine("AND ClinicID = @ClinicID");
            sqlBuilder.AppendLine("AND InsuranceSystem = 200807");
            sqlBuilder.AppendLine("AND CAST(FKResponseDate AS SMALLDATETIME) <= @DateTo");
            sqlBuilder.AppendLine("AND (CorrectionType = 0 OR CorrectionType IS NULL)");
            sqlBuilder.AppendLine("AND Kode = 32001");

            SelectString = sqlBuilder.ToString();
            DataSetToUse = new DataSet();

            selectParamsArrList = new ArrayList();
            selectParamsArrList.Add(new SqlParameter("@ClinicID", clinicID));
            selectParamsArrList.Add(new SqlParameter("@DateTo", receivedDate));
            tableMapArray = new ArrayList();
            tableMapArray.Add(new DataTableMapping("Table", "SeClaimMessage"));
            UpdRowSource = UpdateRowSource.FirstReturnedRecord;
            CmdType = CommandType.Text;

            GetData();

            return DataSetToUse;
        }

        /// <summary>
        /// Calls DatabaseFactory directly instead of using the inherited fields, binding
        /// businessLicenseID as the RID filter. It keeps Status 'U' rows with Skjult 0 and a
        /// positive code outside the nine listed codes, where Fordeling is 'N' or the code is 1300.
        /// Rows are ordered newest treatment date first.
        /// </summary>
        public DataSet GetRecordsForCheckStartTreatmentTVR2008(int patientID, int businessLicenseID)
        {
            string sqlSelect = "SELECT Kode, ISNULL(BehDato, Dato) AS TreatmentDate FROM Journal WHERE PID = @PatientID AND RID = @RID AND InsuranceSystem = 200807 AND Status='U' AND Skjult=0 AND Kode > 0 AND kode NOT IN (2000, 2100, 2200, 2300, 2400, 2500, 3100, 3200, 22300) AND (Fordeling='N' OR Kode = 1300) ORDER BY TreatmentDate DESC";

            List<SqlParameter> parameters = new List<SqlParameter>();
            parameters.Add(new SqlParameter("PatientID", patientID));
            parameters.Add(new SqlParameter("RID", businessLicenseID));

            return DatabaseFactory.ExecuteDataSet(sqlSelect, null, parameters, null, 30, CommandType.Text);
        }

        /// <summary>
        /// Builds a comma-separated PID list, so [4, 9, 12] becomes "4, 9, 12". It then selects
        /// those patients' 200807 rows with Status 'U', a non-blank TakstID and a non-zero code
        /// that sit on neither side of a JrRestored pair. The LEFT JOIN to Employee on BID adds
        /// employee identifiers and keeps rows with no matching employee.
        /// </summary>
        public DataSet GetPatientRecordsForLibrettoExport(List<int> patientID)
        {
            DataSetToUse = new DataSet();

            //concatenate num
            string PIDs = "";

            //Legger inn PID's her
            for (int i = 0; i < patientID.Count; i++)
            {
                int actorId = patientID[i];
                // A separator is added before every element except the first, so no comma is left
                // at the end.
                if (i != 0 && i < patientID.Count)
                    PIDs += ", ";

                PIDs += actorId.ToString();
            }
            string strSQL = "";
            strSQL += "SELECT ID, RID, TVRID, Kode, TakstId, CodeX, RefHon, FKHon2, ISNULL(BehDato, Dato) AS TreatmentDate,Dato, PID as PatientId, E.NationalRegistryId, E.DisplayedPersonalNo AS EmployeeSSN \n";
            strSQL += "FROM Journal LEFT JOIN Employee AS E ON Journal.BID = E.EmployeeLicenseID \n";
            strSQL += "WHERE PID IN (" + PIDs + ") AND not Kode in(0) \n";
            strSQL += "AND InsuranceSystem = 200807 AND STATUS = 'U' and not (TakstID is NULL OR TakstID = '') AND Journal.ID not In (Select JROrg_ID from JrRestored) AND Journal.ID not In (Select JrRestored_ID from JrRestored)\n";
            strSQL += "ORDER BY TreatmentDate,Dato,ID\n";
            SelectString = strSQL;
            DataSetToUse = new DataSet();

            selectParamsArrList = new ArrayList();
            tableMapArray = new ArrayList();
            tableMapArray.Add(new DataTableMapping("Table", "Journal"));
            UpdRowSource = UpdateRowSource.FirstReturnedRecord;
            CmdType = CommandType.Text;

            GetData();

            return DataSetToUse;
        }

        /// <summary>
        /// strActors is a comma-separated patient ID list pasted into the IN clause.
        /// </summary>
        public DataSet GetHenvisningByPatientID(string strActors)
        {
            DataSetToUse = new DataSet();

            SelectString = "SELECT * FROM Henvisning WHERE PID IN(" + strActors + ")";

            tableMapArray = new ArrayList();
            tableMapArray.Add(new DataTableMapping("Table", "Henvisning"));
            UpdRowSource = UpdateRowSource.FirstReturnedRecord;
            CmdType = CommandType.Text; 

            GetData();

            return DataSetToUse;
        }

        /// <summary>
        /// Builds its ID list the same way as GetPatientRecordsForLibrettoExport, and returns ID
        /// under the alias JournalID.
        /// </summary>
        public DataSet GetRecordsFromJournal(List<int> idList)
        {
            DataSetToUse = new DataSet();

            //concatenate num
            string journalId = "";

            for (int i = 0; i < idList.Count; i++)
            {
                int jid = idList[i];
                if (i != 0 && i < idList.Count)
                    journalId += ", ";

                journalId += jid.ToString();
            }

            SelectString = "SELECT ID as JournalID, TakstID, Tann, Surface, Tekst, Hon FROM Journal WHERE ID IN (" + journalId + ")";

            tableMapArray = new ArrayList();
            tableMapArray.Add(new DataTableMapping("Table", "Journal"));
            UpdRowSource = UpdateRowSource.FirstReturnedRecord;
            CmdType = CommandType.Text;

            GetData();

            return DataSetToUse;
        }

        /// <summary>
        /// Calls DatabaseFactory directly with all three keys bound as parameters, and each must
        /// match exactly.
        /// </summary>
        public DataSet GetPrices(Guid insurancePriceList, string treatmentCode, string diagnosisCode)
        {
            string strSQL = "select * from SeReferencePriceList where PriceList_GUID = @PriceList_GUID and DiagnosisCode = @DiagnosisCode and TreatmentCode = @TreatmentCode";
            List<SqlParameter> parameters = new List<SqlParameter>();

            parameters.Add(new SqlParameter("PriceList_GUID", insurancePriceList));
            parameters.Add(new SqlParameter("DiagnosisCode", diagnosisCode));
            parameters.Add(new SqlParameter("TreatmentCode", treatmentCode));

            return DatabaseFactory.ExecuteDataSet(strSQL, null, parameters, null, 30, CommandType.Text);
        }

        /// <summary>
        /// ids is a comma-separated list of record IDs. Returns true when any treatment link for
        /// those records also carries a PreAssessmentPlannedRecord_ID.
        /// </summary>
        public bool CheckHasBeenPreAssessment(string ids)
        {
            if (DatabaseFactory.ExecuteDataSet("SELECT * FROM SeClaimMessageTreatments WHERE Record_ID IN (" + ids + ") AND NOT PreAssessmentPlannedRecord_ID IS NULL", null).Tables[0].Rows.Count > 0)
                return true;
            else
                return false;
        }

        /// <summary>
        /// Loads every journal row tied to the given TVRID into a table named Record. Being
        /// internal, it can only be called from inside the same assembly.
        /// </summary>
        internal DataSet GetRecordByTVRID(int tvrid)
        
        {
            DataSetToUse = new DataSet();
            SelectString = "SELECT * FROM Journal WHERE TVRID = " + tvrid.ToString();
            selectParamsArrList = new ArrayList();
            tableMapArray = new ArrayList();
            tableMapArray.Add(new DataTableMapping("Table", "Record"));
            UpdRowSource = UpdateRowSource.FirstReturnedRecord;
            CmdType = CommandType.Text;

            GetData();

            return DataSetToUse;
        }

        /// <summary>
        /// Counts the lnkDentalRecordBookingModel links for this journal row and reports whether
        /// there is at least one.
        /// </summary>
        public bool IsRecordConnectedToAutoInvoicing(int journalID)
        {
            string sql = "SELECT COUNT(*) FROM lnkDentalRecordBookingModel WHERE Journal_ID = @JournalID";
            List<SqlParameter> parameters = new List<SqlParameter> { new SqlParameter("JournalID", journalID) };

            int count = DatabaseFactory.ExecuteScalar(sql, parameters: parameters);
            return count > 0;
        }
    }
}
