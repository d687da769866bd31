// Typed DataSet for its callers (MainFunctions: the SIE/economy export and its rewrite, BrilatoEconomyController:
// the Brilato file export): the unexported economy export items of one business and financial year (or of one earlier
// export), with the accounting system row, the account names and the financial year they belong to, and the FileEcoExport
// record of each export. The tables are those of 070 (AccountingSystem, Account, EcoExport, EcoExportItem, FileEcoExport);
// 070 creates no stored procedure for the export, so the statements are sent as text with their values as parameters.
using System;
using System.Data;
using System.Data.SqlClient;
using System.Text;

namespace OPUS.DataAccess.Main
{
    [Serializable]
    public partial class dsOpusEcoExport : DataSet
    {
        /// <summary>
        /// Collects the ids of the export items to read into @Items: the items of the business that are not exported yet
        /// and belong to an EcoExport of the financial year. A financial year without an end date is passed as NULL.
        /// </summary>
        private const string SelectUnexportedItems = @"
DECLARE @Items TABLE (EcoExportItemID INT PRIMARY KEY);

INSERT INTO @Items (EcoExportItemID)
SELECT I.EcoExportItemID
FROM EcoExportItem I
INNER JOIN EcoExport E ON I.EcoExport_ID = E.EcoExportID
WHERE E.Company_ID = @Company_ID
    AND (I.Exported_ID IS NULL OR I.Exported_ID = 0)
    AND E.FinancialYearFrom = @FinancialYearFrom
    AND (E.FinancialYearTo = @FinancialYearTo OR (@FinancialYearTo IS NULL AND E.FinancialYearTo IS NULL));
";

        /// <summary>
        /// Collects the ids of the items of an earlier export into @Items, and the business of that export into @Company_ID.
        /// </summary>
        private const string SelectExportedItems = @"
DECLARE @Company_ID INT;
SELECT @Company_ID = Company_ID FROM FileEcoExport WHERE FileEcoExportID = @ExportedID;

DECLARE @Items TABLE (EcoExportItemID INT PRIMARY KEY);

INSERT INTO @Items (EcoExportItemID)
SELECT EcoExportItemID FROM EcoExportItem WHERE Exported_ID = @ExportedID;
";

        /// <summary>
        /// Reads the five tables for the items in @Items. The balances come sorted by date, one voucher per day.
        /// </summary>
        private const string SelectExportTables = @"
SELECT Accounting_ID, CompanyName, FinancialYearFrom, FinancialYearTo
FROM AccountingSystem
WHERE Accounting_ID = @Company_ID;

SELECT ExternNo, MIN(AccountName) AS AccountName
FROM Account
WHERE Accounting_ID = @Company_ID AND ExternNo IS NOT NULL
GROUP BY ExternNo
ORDER BY ExternNo;

SELECT I.RegDate, I.InternalAccount, I.ExternalAccount, I.Amount, I.[Text], E.FinancialYearFrom, E.FinancialYearTo
FROM @Items X
INNER JOIN EcoExportItem I ON X.EcoExportItemID = I.EcoExportItemID
INNER JOIN EcoExport E ON I.EcoExport_ID = E.EcoExportID
ORDER BY I.RegDate, I.EcoExportItemID;

SELECT I.EcoExportItemID, I.EcoExport_ID
FROM @Items X
INNER JOIN EcoExportItem I ON X.EcoExportItemID = I.EcoExportItemID
ORDER BY I.EcoExportItemID;

SELECT DISTINCT E.FinancialYearFrom, E.FinancialYearTo
FROM @Items X
INNER JOIN EcoExportItem I ON X.EcoExportItemID = I.EcoExportItemID
INNER JOIN EcoExport E ON I.EcoExport_ID = E.EcoExportID
ORDER BY E.FinancialYearFrom;
";

        /// <summary>
        /// Creates the FileEcoExport record of a new export of the business, with the next file number of the business.
        /// </summary>
        private const string InsertFileEcoExportString = @"
INSERT INTO FileEcoExport (Company_ID, FileDate, FileNo)
SELECT @Company_ID, GETDATE(), ISNULL(MAX(FileNo), 0) + 1
FROM FileEcoExport
WHERE Company_ID = @Company_ID;

SELECT CAST(SCOPE_IDENTITY() AS INT);
";

        public dsOpusEcoExport()
        {
            DataSetName = "dsOpusEcoExport";
            Tables.Add(new AccountingSystemDataTable());
            Tables.Add(new AccountsDataTable());
            Tables.Add(new BalancesDataTable());
            Tables.Add(new EcoExportItemsDataTable());
            Tables.Add(new FinacialYearDataTable());
        }

        public AccountingSystemDataTable AccountingSystem
        {
            get { return (AccountingSystemDataTable)Tables["AccountingSystem"]; }
        }

        public AccountsDataTable Accounts
        {
            get { return (AccountsDataTable)Tables["Accounts"]; }
        }

        public BalancesDataTable Balances
        {
            get { return (BalancesDataTable)Tables["Balances"]; }
        }

        public EcoExportItemsDataTable EcoExportItems
        {
            get { return (EcoExportItemsDataTable)Tables["EcoExportItems"]; }
        }

        public FinacialYearDataTable FinacialYear
        {
            get { return (FinacialYearDataTable)Tables["FinacialYear"]; }
        }

        #region Data methods

        /// <summary>
        /// Reads the unexported export items of the business for the financial year.
        /// </summary>
        /// <param name="connectionString">The connection string to the database.</param>
        /// <param name="company_ID">The business licence id (EcoExport.Company_ID).</param>
        /// <param name="financialYearFrom">The start of the financial year of the items.</param>
        /// <param name="financialYearTo">The end of the financial year; the default date stands for a year without an end date.</param>
        /// <returns>this data set, filled.</returns>
        public dsOpusEcoExport GetEcoExportItems(string connectionString, int company_ID, DateTime financialYearFrom, DateTime financialYearTo)
        {
            SqlCommand command = new SqlCommand(SelectUnexportedItems + SelectExportTables);
            command.Parameters.Add("@Company_ID", SqlDbType.Int).Value = company_ID;
            command.Parameters.Add("@FinancialYearFrom", SqlDbType.DateTime).Value = financialYearFrom;
            command.Parameters.Add("@FinancialYearTo", SqlDbType.DateTime).Value = financialYearTo == DateTime.MinValue ? DBNull.Value : financialYearTo;

            Fill(connectionString, command);
            return this;
        }

        /// <summary>
        /// Reads the export items of an earlier export, to write its file again.
        /// </summary>
        /// <param name="connectionString">The connection string to the database.</param>
        /// <param name="exportedID">The FileEcoExportID of the export (EcoExportItem.Exported_ID).</param>
        /// <returns>this data set, filled.</returns>
        public dsOpusEcoExport GetEcoExportItemsByExportedID(string connectionString, int exportedID)
        {
            SqlCommand command = new SqlCommand(SelectExportedItems + SelectExportTables);
            command.Parameters.Add("@ExportedID", SqlDbType.Int).Value = exportedID;

            Fill(connectionString, command);
            return this;
        }

        /// <summary>
        /// Creates the FileEcoExport record for the export in ds.
        /// </summary>
        /// <returns>the new FileEcoExportID, or 0 if no record could be created.</returns>
        public int InsertFileEcoExport(string connectionString, dsOpusEcoExport ds)
        {
            try
            {
                using (SqlConnection conn = new SqlConnection(connectionString))
                {
                    conn.Open();
                    return InsertFileEcoExport(conn, null, GetCompanyID(ds));
                }
            }
            catch (Exception)
            {
                return 0;
            }
        }

        /// <summary>
        /// Creates the FileEcoExport record for the export in ds, inside the transaction.
        /// </summary>
        /// <returns>the new FileEcoExportID, or 0 if no record could be created.</returns>
        public int InsertFileEcoExport(ref SqlConnection conn, dsOpusEcoExport ds, ref SqlTransaction transaction)
        {
            try
            {
                return InsertFileEcoExport(conn, transaction, GetCompanyID(ds));
            }
            catch (Exception)
            {
                return 0;
            }
        }

        /// <summary>
        /// Creates the FileEcoExport record for the business of the EcoExport, inside the transaction.
        /// </summary>
        /// <param name="ecoExportID">The EcoExportID of the export.</param>
        /// <param name="transaction">The open transaction.</param>
        /// <returns>the new FileEcoExportID.</returns>
        public int InsertFileEcoExport(int ecoExportID, SqlTransaction transaction)
        {
            SqlCommand command = new SqlCommand(@"
INSERT INTO FileEcoExport (Company_ID, FileDate, FileNo)
SELECT E.Company_ID, GETDATE(), (SELECT ISNULL(MAX(F.FileNo), 0) + 1 FROM FileEcoExport F WHERE F.Company_ID = E.Company_ID)
FROM EcoExport E
WHERE E.EcoExportID = @EcoExportID;

SELECT CAST(SCOPE_IDENTITY() AS INT);
", transaction.Connection, transaction);
            command.Parameters.Add("@EcoExportID", SqlDbType.Int).Value = ecoExportID;

            object id = command.ExecuteScalar();
            return id == null || id == DBNull.Value ? 0 : (int)id;
        }

        /// <summary>
        /// Marks the items in ds as exported in the file and stores the file name, date and xml of the export.
        /// </summary>
        /// <returns>0 if there are no errors, -1006 if the items could not be marked, -1008 if the FileEcoExport record could not be updated.</returns>
        public int UpdateEcoExport(string connectionString, dsOpusEcoExport ds, int fileID, string filename, DateTime fileDate, string xmlFile)
        {
            using (SqlConnection conn = new SqlConnection(connectionString))
            {
                conn.Open();
                SqlTransaction transaction = conn.BeginTransaction();

                int result = UpdateExportedItems(conn, transaction, ds, fileID);
                if (result == 0)
                {
                    SqlCommand command = new SqlCommand("UPDATE FileEcoExport SET FileName = @FileName, FileDate = @FileDate, OutputFile = @OutputFile WHERE FileEcoExportID = @FileEcoExportID", conn, transaction);
                    command.Parameters.Add("@FileName", SqlDbType.NVarChar, 4000).Value = filename;
                    command.Parameters.Add("@FileDate", SqlDbType.DateTime).Value = fileDate;
                    command.Parameters.Add("@OutputFile", SqlDbType.VarBinary, -1).Value = ToOutputFile(xmlFile);
                    command.Parameters.Add("@FileEcoExportID", SqlDbType.Int).Value = fileID;
                    result = ExecuteFileUpdate(command);
                }

                if (result == 0)
                {
                    transaction.Commit();
                }
                else
                {
                    transaction.Rollback();
                }
                return result;
            }
        }

        /// <summary>
        /// Marks the items in ds as exported in the file and stores the export in its FileEcoExport record, inside the
        /// transaction: file name and date, the xml file, the request id and the response of the service, the request
        /// and response xml of the service and the program version. Empty texts are stored as NULL.
        /// </summary>
        /// <returns>0 if there are no errors, -1006 if the items could not be marked, -1008 if the FileEcoExport record could not be updated.</returns>
        public int UpdateEcoExport(ref SqlConnection conn, dsOpusEcoExport ds, int fileID, string filename, DateTime fileDate, string xmlFile, SqlTransaction transaction,
            string requestID, string responseMessage, int clinicID, string encryptedResponseXml, string encryptedRequestXml, string opusVersion)
        {
            int result = UpdateExportedItems(conn, transaction, ds, fileID);
            if (result != 0)
            {
                return result;
            }

            Guid request;
            SqlCommand command = new SqlCommand(@"
UPDATE FileEcoExport
SET FileName = @FileName, FileDate = @FileDate, ClinicID = @ClinicID, OutputFile = @OutputFile, RequestID = @RequestID,
    ResponseMessage = @ResponseMessage, RequestXML = @RequestXML, ResponseXML = @ResponseXML, OpusVersion = @OpusVersion
WHERE FileEcoExportID = @FileEcoExportID", conn, transaction);
            command.Parameters.Add("@FileName", SqlDbType.NVarChar, 4000).Value = filename;
            command.Parameters.Add("@FileDate", SqlDbType.DateTime).Value = fileDate;
            command.Parameters.Add("@ClinicID", SqlDbType.Int).Value = clinicID;
            command.Parameters.Add("@OutputFile", SqlDbType.VarBinary, -1).Value = ToOutputFile(xmlFile);
            command.Parameters.Add("@RequestID", SqlDbType.UniqueIdentifier).Value = Guid.TryParse(requestID, out request) ? request : DBNull.Value;
            command.Parameters.Add("@ResponseMessage", SqlDbType.VarChar, -1).Value = ToText(responseMessage);
            command.Parameters.Add("@RequestXML", SqlDbType.VarChar, -1).Value = ToText(encryptedRequestXml);
            command.Parameters.Add("@ResponseXML", SqlDbType.VarChar, -1).Value = ToText(encryptedResponseXml);
            command.Parameters.Add("@OpusVersion", SqlDbType.VarChar, 20).Value = ToText(opusVersion);
            command.Parameters.Add("@FileEcoExportID", SqlDbType.Int).Value = fileID;
            return ExecuteFileUpdate(command);
        }

        /// <summary>
        /// Replaces the xml file of an earlier export.
        /// </summary>
        /// <returns>0 if there are no errors, -1008 if the FileEcoExport record could not be updated.</returns>
        public int UpdateFileEcoExport(string connectionString, string xmlFile, int ID)
        {
            using (SqlConnection conn = new SqlConnection(connectionString))
            {
                conn.Open();

                // The new file replaces the whole old one, so parts of the old file in the overflow columns are cleared.
                SqlCommand command = new SqlCommand(@"
UPDATE FileEcoExport
SET OutputFile = @OutputFile, OutputFile2 = NULL, OutputFile3 = NULL, OutputFile4 = NULL, OutputFile5 = NULL, OutputFile6 = NULL,
    OutputFile7 = NULL, OutputFile8 = NULL, OutputFile9 = NULL, OutputFile10 = NULL, OutputFile11 = NULL, OutputFile12 = NULL,
    OutputFile13 = NULL, OutputFile14 = NULL, OutputFile15 = NULL
WHERE FileEcoExportID = @FileEcoExportID", conn);
                command.Parameters.Add("@OutputFile", SqlDbType.VarBinary, -1).Value = ToOutputFile(xmlFile);
                command.Parameters.Add("@FileEcoExportID", SqlDbType.Int).Value = ID;
                return ExecuteFileUpdate(command);
            }
        }

        /// <summary>
        /// Stores the file of a Brilato export in its FileEcoExport record and marks the items of the EcoExport as
        /// exported in it, inside the transaction.
        /// </summary>
        /// <param name="ecoExportID">The EcoExportID of the export.</param>
        /// <param name="fileName">The name of the written file.</param>
        /// <param name="xmlString">The written xml.</param>
        /// <param name="ecoFileID">The FileEcoExportID from InsertFileEcoExport.</param>
        /// <param name="transaction">The open transaction.</param>
        public void UpdateFileEcoExport(int ecoExportID, string fileName, string xmlString, int ecoFileID, SqlTransaction transaction)
        {
            SqlCommand command = new SqlCommand(@"
UPDATE FileEcoExport SET FileName = @FileName, FileDate = @FileDate, OutputFile = @OutputFile WHERE FileEcoExportID = @FileEcoExportID;

UPDATE EcoExportItem SET Exported_ID = @FileEcoExportID
WHERE EcoExport_ID = @EcoExportID AND (Exported_ID IS NULL OR Exported_ID = 0);
", transaction.Connection, transaction);
            command.Parameters.Add("@FileName", SqlDbType.NVarChar, 4000).Value = fileName;
            command.Parameters.Add("@FileDate", SqlDbType.DateTime).Value = DateTime.Now;
            command.Parameters.Add("@OutputFile", SqlDbType.VarBinary, -1).Value = ToOutputFile(xmlString);
            command.Parameters.Add("@FileEcoExportID", SqlDbType.Int).Value = ecoFileID;
            command.Parameters.Add("@EcoExportID", SqlDbType.Int).Value = ecoExportID;
            command.ExecuteNonQuery();
        }

        /// <summary>
        /// Stores the response of the external service for an export.
        /// </summary>
        public void UpdateFileEcoExportStatus(string connectionString, int ID, string responseMessage)
        {
            using (SqlConnection conn = new SqlConnection(connectionString))
            {
                conn.Open();
                SqlCommand command = new SqlCommand("UPDATE FileEcoExport SET ResponseMessage = @ResponseMessage WHERE FileEcoExportID = @FileEcoExportID", conn);
                command.Parameters.Add("@ResponseMessage", SqlDbType.VarChar, -1).Value = ToText(responseMessage);
                command.Parameters.Add("@FileEcoExportID", SqlDbType.Int).Value = ID;
                command.ExecuteNonQuery();
            }
        }

        /// <summary>
        /// Gets the file name of an export.
        /// </summary>
        /// <returns>the file name, or "" if the export has none or could not be read.</returns>
        public string GetFileName(string connectionString, int ID)
        {
            try
            {
                using (SqlConnection conn = new SqlConnection(connectionString))
                {
                    conn.Open();
                    SqlCommand command = new SqlCommand("SELECT FileName FROM FileEcoExport WHERE FileEcoExportID = @FileEcoExportID", conn);
                    command.Parameters.Add("@FileEcoExportID", SqlDbType.Int).Value = ID;
                    object filename = command.ExecuteScalar();
                    return filename == null || filename == DBNull.Value ? "" : (string)filename;
                }
            }
            catch (Exception)
            {
                return "";
            }
        }

        #endregion

        #region Helpers

        private void Fill(string connectionString, SqlCommand command)
        {
            using (SqlConnection conn = new SqlConnection(connectionString))
            {
                command.CommandText = "SET NOCOUNT ON;" + command.CommandText;
                command.Connection = conn;

                SqlDataAdapter adapter = new SqlDataAdapter(command);
                adapter.TableMappings.Add("Table", "AccountingSystem");
                adapter.TableMappings.Add("Table1", "Accounts");
                adapter.TableMappings.Add("Table2", "Balances");
                adapter.TableMappings.Add("Table3", "EcoExportItems");
                adapter.TableMappings.Add("Table4", "FinacialYear");

                Clear();
                adapter.Fill(this);
            }
        }

        private static int GetCompanyID(dsOpusEcoExport ds)
        {
            return (int)ds.AccountingSystem[0]["Accounting_ID"];
        }

        private static int InsertFileEcoExport(SqlConnection conn, SqlTransaction transaction, int companyID)
        {
            SqlCommand command = new SqlCommand(InsertFileEcoExportString, conn, transaction);
            command.Parameters.Add("@Company_ID", SqlDbType.Int).Value = companyID;

            object id = command.ExecuteScalar();
            return id == null || id == DBNull.Value ? 0 : (int)id;
        }

        /// <summary>
        /// Sets Exported_ID of every item in ds to the file.
        /// </summary>
        /// <returns>0, or -1006 if an item could not be updated.</returns>
        private static int UpdateExportedItems(SqlConnection conn, SqlTransaction transaction, dsOpusEcoExport ds, int fileID)
        {
            try
            {
                SqlCommand command = new SqlCommand("UPDATE EcoExportItem SET Exported_ID = @Exported_ID WHERE EcoExportItemID = @EcoExportItemID", conn, transaction);
                command.Parameters.Add("@Exported_ID", SqlDbType.Int).Value = fileID;
                SqlParameter itemID = command.Parameters.Add("@EcoExportItemID", SqlDbType.Int);

                foreach (DataRow row in ds.EcoExportItems.Rows)
                {
                    itemID.Value = row["EcoExportItemID"];
                    command.ExecuteNonQuery();
                }
            }
            catch (Exception)
            {
                return -1006;
            }
            return 0;
        }

        /// <returns>0, or -1008 if the FileEcoExport record could not be updated.</returns>
        private static int ExecuteFileUpdate(SqlCommand command)
        {
            try
            {
                command.ExecuteNonQuery();
            }
            catch (Exception)
            {
                return -1008;
            }
            return 0;
        }

        /// <summary>
        /// The xml as stored in FileEcoExport.OutputFile: the bytes of its text in the default code page, which is
        /// how the export history reads it back.
        /// </summary>
        private static object ToOutputFile(string xmlFile)
        {
            return string.IsNullOrEmpty(xmlFile) ? DBNull.Value : Encoding.Default.GetBytes(xmlFile);
        }

        private static object ToText(string text)
        {
            return string.IsNullOrEmpty(text) ? DBNull.Value : text;
        }

        #endregion

        #region Tables

        /// <summary>
        /// The accounting system row of the business: its name and current financial year.
        /// </summary>
        [Serializable]
        public partial class AccountingSystemDataTable : TypedTableBase<DataRow>
        {
            public AccountingSystemDataTable()
            {
                TableName = "AccountingSystem";
                Columns.Add("Accounting_ID", typeof(int));
                Columns.Add("CompanyName", typeof(string));
                Columns.Add("FinancialYearFrom", typeof(DateTime));
                Columns.Add("FinancialYearTo", typeof(DateTime));
            }

            public DataRow this[int index]
            {
                get { return Rows[index]; }
            }

            public int Count
            {
                get { return Rows.Count; }
            }

            protected override DataTable CreateInstance()
            {
                return new AccountingSystemDataTable();
            }
        }

        /// <summary>
        /// The external accounts of the business with their names.
        /// </summary>
        [Serializable]
        public partial class AccountsDataTable : TypedTableBase<DataRow>
        {
            public AccountsDataTable()
            {
                TableName = "Accounts";
                Columns.Add("ExternNo", typeof(int));
                Columns.Add("AccountName", typeof(string));
            }

            public int Count
            {
                get { return Rows.Count; }
            }

            protected override DataTable CreateInstance()
            {
                return new AccountsDataTable();
            }
        }

        /// <summary>
        /// The amounts of the export items, sorted by date, with the financial year of their EcoExport.
        /// </summary>
        [Serializable]
        public partial class BalancesDataTable : TypedTableBase<DataRow>
        {
            public BalancesDataTable()
            {
                TableName = "Balances";
                Columns.Add("RegDate", typeof(DateTime));
                Columns.Add("InternalAccount", typeof(int));
                Columns.Add("ExternalAccount", typeof(int));
                Columns.Add("Amount", typeof(double));
                Columns.Add("Text", typeof(string));
                Columns.Add("FinancialYearFrom", typeof(DateTime));
                Columns.Add("FinancialYearTo", typeof(DateTime));
            }

            public int Count
            {
                get { return Rows.Count; }
            }

            protected override DataTable CreateInstance()
            {
                return new BalancesDataTable();
            }
        }

        /// <summary>
        /// The ids of the export items, to mark them as exported.
        /// </summary>
        [Serializable]
        public partial class EcoExportItemsDataTable : TypedTableBase<DataRow>
        {
            public EcoExportItemsDataTable()
            {
                TableName = "EcoExportItems";
                Columns.Add("EcoExportItemID", typeof(int));
                Columns.Add("EcoExport_ID", typeof(int));
            }

            public int Count
            {
                get { return Rows.Count; }
            }

            protected override DataTable CreateInstance()
            {
                return new EcoExportItemsDataTable();
            }
        }

        /// <summary>
        /// The financial years of the export items.
        /// </summary>
        [Serializable]
        public partial class FinacialYearDataTable : TypedTableBase<DataRow>
        {
            public FinacialYearDataTable()
            {
                TableName = "FinacialYear";
                Columns.Add("FinancialYearFrom", typeof(DateTime));
                Columns.Add("FinancialYearTo", typeof(DateTime));
            }

            public int Count
            {
                get { return Rows.Count; }
            }

            protected override DataTable CreateInstance()
            {
                return new FinacialYearDataTable();
            }
        }

        #endregion
    }
}
