// The economy export's data sets: dsAccounts holds the accounts of the active business and its financial year,
// dsEcoExport the export header (EcoExport) and the item lines (EcoExportItem) written in this run. Their SQL follows
// 039's cash day-book export (modExport: SaveEcoExport, SaveCashExportItem, GetAccountID, GetFinancialYearFrom/To,
// GetNextExportNo), with parameters.
using System;
using System.Data;
using System.Data.SqlClient;
using System.Linq;
using OPUS.BusinessLogic.Helpers;
using OPUS.Main;

namespace OPUS.BusinessLogic.DA.ADO
{
    /// <summary>
    /// Connection must be set before LoadAccountsByBusinessLicense runs.
    /// GetAccountRowByInternalNumber and GetExternalNumber search only the rows that the load
    /// filled, so they find nothing before it.
    /// </summary>
    internal class dsAccounts : DataSet
    {
        public dsAccounts()
        {
            DataSetName = "dsAccounts";
            Tables.Add(new AccountDataTable());
            // The fallback keeps the time of construction, not just the date. Each end is replaced
            // on its own, and only when its AccountingSystem column is not NULL.
            FinancialYearFrom = DateTime.Now;
            FinancialYearTo = DateTime.Now;
        }

        public SqlConnection Connection { get; set; }

        public AccountDataTable Account
        {
            get { return (AccountDataTable)Tables["Account"]; }
        }

        /// <summary>The financial year of the business (AccountingSystem); today when it has none.</summary>
        public DateTime FinancialYearFrom { get; private set; }

        public DateTime FinancialYearTo { get; private set; }

        /// <summary>The accounts of the active business (Account.Accounting_ID is its licence) and its financial year.</summary>
        public void LoadAccountsByBusinessLicense()
        {
            // The same licence filters both the Account rows and the AccountingSystem row.
            int blid = OpusInformation.ActiveBusiness_BusinessLicense;
            using (SqlDataAdapter adapter = new SqlDataAdapter("SELECT * FROM Account WHERE Accounting_ID = @Accounting_ID", Connection))
            {
                adapter.SelectCommand.Parameters.AddWithValue("@Accounting_ID", blid);
                // Clearing first makes a repeated load replace the rows instead of appending
                // duplicates, since the table has no primary key. Fill opens and closes a closed
                // connection by itself.
                Account.Clear();
                adapter.Fill(Account);
            }
            using (SqlCommand cmd = new SqlCommand("SELECT FinancialYearFrom, FinancialYearTo FROM AccountingSystem WHERE Accounting_ID = @Accounting_ID", Connection))
            {
                cmd.Parameters.AddWithValue("@Accounting_ID", blid);
                // ExecuteReader, unlike Fill, needs an open connection. The state is recorded so
                // that a connection the caller opened is left open afterwards.
                bool wasClosed = Connection.State != ConnectionState.Open;
                if (wasClosed)
                    Connection.Open();
                using (SqlDataReader reader = cmd.ExecuteReader())
                    if (reader.Read())
                    {
                        // Only the first AccountingSystem row for the licence is read. A NULL
                        // column keeps the constructor's value for that end.
                        if (!reader.IsDBNull(0)) FinancialYearFrom = reader.GetDateTime(0);
                        if (!reader.IsDBNull(1)) FinancialYearTo = reader.GetDateTime(1);
                    }
                if (wasClosed)
                    Connection.Close();
            }
        }

        public AccountRow GetAccountRowByInternalNumber(EconomiAccountInternNo internalNumber)
        {
            // Rows with a NULL InternNo are skipped and the enum is compared through its integer
            // value. The first match wins, so a later row with the same InternNo is never
            // returned; no match gives null.
            return Account.Rows.Cast<AccountRow>().FirstOrDefault(r => !r.IsNull("InternNo") && Convert.ToInt32(r["InternNo"]) == (int)internalNumber);
        }

        /// <summary>The external account number of the internal one; 0 when the business has none.</summary>
        public int GetExternalNumber(EconomiAccountInternNo internalNumber)
        {
            AccountRow row = GetAccountRowByInternalNumber(internalNumber);
            int number;
            // ExternNo is text, so it is trimmed and parsed: ' 1920 ' gives 1920. A missing row,
            // NULL (Convert.ToString gives an empty string) or text such as '19A' gives 0.
            return row != null && int.TryParse(Convert.ToString(row["ExternNo"]).Trim(), out number) ? number : 0;
        }

        /// <summary>
        /// The table is named Account so that the Tables["Account"] lookup and adapter.Fill land
        /// here. Fill matches result columns by name and adds any extra ones that SELECT * returns.
        /// </summary>
        public class AccountDataTable : DataTable
        {
            public AccountDataTable() : base("Account")
            {
                Columns.Add("AccountID", typeof(int));
                Columns.Add("Accounting_ID", typeof(int));
                Columns.Add("InternNo", typeof(int));
                Columns.Add("ExternNo", typeof(string));
                Columns.Add("AccountName", typeof(string));
                Columns.Add("AccountType", typeof(string));
            }

            /// <summary>
            /// This override and NewRowFromBuilder make NewRow and Fill create AccountRow
            /// instances, which the Cast&lt;AccountRow&gt; in the lookups depends on.
            /// </summary>
            protected override Type GetRowType()
            {
                return typeof(AccountRow);
            }

            protected override DataRow NewRowFromBuilder(DataRowBuilder builder)
            {
                return new AccountRow(builder);
            }
        }

        public class AccountRow : DataRow
        {
            internal AccountRow(DataRowBuilder builder) : base(builder) { }

            /// <summary>
            /// The int casts throw on a NULL AccountID or InternNo. AccountName and AccountType
            /// turn NULL into an empty string through Convert.ToString.
            /// </summary>
            public int AccountID { get { return (int)this["AccountID"]; } }
            public int InternNo { get { return (int)this["InternNo"]; } }
            public string AccountName { get { return Convert.ToString(this["AccountName"]); } }
            public string AccountType { get { return Convert.ToString(this["AccountType"]); } }
        }
    }

    /// <summary>
    /// Connection must be set before any insert. EcoExportItem holds only the items inserted
    /// through this instance, so GetEcoExportItemRow sees this run's lines and not rows already in
    /// the database.
    /// </summary>
    internal class dsEcoExport : DataSet
    {
        /// <summary>
        /// Set by InsertNewEcoExport and read by every later InsertNewEcoExportItem, so the header
        /// is inserted first. Once true, every item of the run is marked external whatever its own
        /// flag says.
        /// </summary>
        private bool _isExternal;

        public dsEcoExport()
        {
            DataSetName = "dsEcoExport";
            // Only the item table is added; the header is written straight to the database and
            // kept only as its returned ID.
            Tables.Add(new EcoExportItemDataTable());
        }

        public SqlConnection Connection { get; set; }

        public EcoExportItemDataTable EcoExportItem
        {
            get { return (EcoExportItemDataTable)Tables["EcoExportItem"]; }
        }

        /// <summary>
        /// Writes the export header of the active user and business and returns its ID. Export number 0
        /// takes the business's next one; an external export writes its items as external.
        /// </summary>
        public int InsertNewEcoExport(DateTime financialYearFrom, DateTime financialYearTo, bool isExternal, int exportNo)
        {
            _isExternal = isExternal;
            // Example: if the business's highest ExportNo is 7, passing 0 writes 8. Any nonzero
            // number is written as given.
            if (exportNo == 0)
                exportNo = GetNextEcoExportNumberByBusiness();
            // SCOPE_IDENTITY() in the same batch returns the identity of this insert as a decimal,
            // hence Convert.ToInt32. ExportDate is the date only, without the time.
            return Convert.ToInt32(Scalar("INSERT INTO EcoExport ([User_ID], [Company_ID], [ExportDate], [ExportNo], [FinancialYearFrom], [FinancialYearTo]) " +
                "VALUES (@User_ID, @Company_ID, @ExportDate, @ExportNo, @FinancialYearFrom, @FinancialYearTo); SELECT SCOPE_IDENTITY()",
                new SqlParameter("@User_ID", OpusInformation.ActiveUser_UserID),
                new SqlParameter("@Company_ID", OpusInformation.ActiveBusiness_BusinessLicense),
                new SqlParameter("@ExportDate", DateTime.Today),
                new SqlParameter("@ExportNo", exportNo),
                new SqlParameter("@FinancialYearFrom", financialYearFrom),
                new SqlParameter("@FinancialYearTo", financialYearTo)));
        }

        public int GetNextEcoExportNumberByBusiness()
        {
            // ISNULL covers a business with no exports: no rows gives 0 + 1 = 1, and exports
            // numbered 1, 2 and 5 give 6.
            return Convert.ToInt32(Scalar("SELECT ISNULL(MAX(ExportNo), 0) + 1 FROM EcoExport WHERE Company_ID = @Company_ID",
                new SqlParameter("@Company_ID", OpusInformation.ActiveBusiness_BusinessLicense)));
        }

        /// <summary>Writes one item line of the export on the account and keeps it in EcoExportItem.</summary>
        public EcoExportItemRow InsertNewEcoExportItem(int ecoExportID, dsAccounts.AccountRow account, double amount, string comment, string regBy, bool isExternal)
        {
            // NewRow builds an EcoExportItemRow through the override below. The row is filled and
            // written first, so it carries its database ID when it is kept.
            EcoExportItemRow row = (EcoExportItemRow)EcoExportItem.NewRow();
            row["EcoExport_ID"] = ecoExportID;
            row["Account_ID"] = account.AccountID;
            row["AccountType"] = account.AccountType;
            row["AccountName"] = account.AccountName;
            // Either the item's own flag or the header's flag marks the line external.
            row["AccountIsExternal"] = isExternal || _isExternal;
            row["InternalAccount"] = account.InternNo;
            int externNo;
            // This parses ExternNo the same way as GetExternalNumber, but a missing or non-numeric
            // value stores NULL instead of 0. The ExternalAccount property turns that NULL back
            // into 0.
            row["ExternalAccount"] = int.TryParse(Convert.ToString(account["ExternNo"]).Trim(), out externNo) ? externNo : DBNull.Value;
            row["Amount"] = amount;
            // RegDate keeps the full time, unlike the header's ExportDate.
            row["RegDate"] = DateTime.Now;
            row["RegBy"] = regBy;
            row["Text"] = comment;
            // Parameters come from every column except EcoExportItemID, each named '@' plus the
            // column name. Any name in the VALUES list must therefore exist as a column of
            // EcoExportItemDataTable, or its parameter is never declared.
            row["EcoExportItemID"] = Convert.ToInt32(Scalar("INSERT INTO EcoExportItem ([EcoExport_ID], [Account_ID], [AccountType], [AccountName], [AccountIsExternal], [InternalAccount], [ExternalAccount], [Amount], [RegDate], [RegBy], [Text]) " +
                "VALUES (@EcoExport_ID, @Account_ID, @AccountType, @AccountName, @AccountIsExternal, @InternalAccount, @ExternalAccount, @Amount, @RegDate, @RegBy, @Text); SELECT SCOPE_IDENTITY()",
                EcoExportItem.Columns.Cast<DataColumn>().Where(c => c.ColumnName != "EcoExportItemID")
                    .Select(c => new SqlParameter("@" + c.ColumnName, row[c])).ToArray()));
            // The row is added only after the insert returns, so a failed insert leaves the table,
            // and therefore the lookup, unchanged.
            EcoExportItem.Rows.Add(row);
            return row;
        }

        /// <summary>The item line of the export on the internal account that this run wrote; null when none.</summary>
        public EcoExportItemRow GetEcoExportItemRow(int ecoExportID, EconomiAccountInternNo internalAccount)
        {
            // Only rows kept in memory are searched. If the same account was inserted twice in one
            // export, the first row wins. The casts need both columns to be non-NULL, and
            // InsertNewEcoExportItem always sets them.
            return EcoExportItem.Rows.Cast<EcoExportItemRow>().FirstOrDefault(r =>
                (int)r["EcoExport_ID"] == ecoExportID && (int)r["InternalAccount"] == (int)internalAccount);
        }

        /// <summary>
        /// Opens the connection only if it was closed and closes it again in finally. A caller that
        /// keeps it open across several inserts finds it still open, and an exception still closes
        /// a connection opened here.
        /// </summary>
        private object Scalar(string sql, params SqlParameter[] parameters)
        {
            using (SqlCommand cmd = new SqlCommand(sql, Connection))
            {
                cmd.Parameters.AddRange(parameters);
                bool wasClosed = Connection.State != ConnectionState.Open;
                if (wasClosed)
                    Connection.Open();
                try
                {
                    return cmd.ExecuteScalar();
                }
                finally
                {
                    if (wasClosed)
                        Connection.Close();
                }
            }
        }

        /// <summary>
        /// The names of these columns become the insert parameters in InsertNewEcoExportItem, so a
        /// rename here must match the SQL there.
        /// </summary>
        public class EcoExportItemDataTable : DataTable
        {
            public EcoExportItemDataTable() : base("EcoExportItem")
            {
                Columns.Add("EcoExportItemID", typeof(int));
                Columns.Add("EcoExport_ID", typeof(int));
                Columns.Add("Account_ID", typeof(int));
                Columns.Add("AccountType", typeof(string));
                Columns.Add("AccountName", typeof(string));
                Columns.Add("AccountIsExternal", typeof(bool));
                Columns.Add("InternalAccount", typeof(int));
                Columns.Add("ExternalAccount", typeof(int));
                Columns.Add("Amount", typeof(double));
                Columns.Add("RegDate", typeof(DateTime));
                Columns.Add("RegBy", typeof(string));
                Columns.Add("Text", typeof(string));
            }

            /// <summary>
            /// With NewRowFromBuilder, this makes NewRow return EcoExportItemRow, which the casts
            /// in InsertNewEcoExportItem and GetEcoExportItemRow need.
            /// </summary>
            protected override Type GetRowType()
            {
                return typeof(EcoExportItemRow);
            }

            protected override DataRow NewRowFromBuilder(DataRowBuilder builder)
            {
                return new EcoExportItemRow(builder);
            }
        }

        public class EcoExportItemRow : DataRow
        {
            internal EcoExportItemRow(DataRowBuilder builder) : base(builder) { }

            /// <summary>The external account number; 0 when the account has none.</summary>
            public int ExternalAccount { get { return IsNull("ExternalAccount") ? 0 : (int)this["ExternalAccount"]; } }
            /// <summary>
            /// The cast throws on a NULL Amount, but InsertNewEcoExportItem always sets it from a
            /// double.
            /// </summary>
            public double Amount { get { return (double)this["Amount"]; } }
        }
    }
}
