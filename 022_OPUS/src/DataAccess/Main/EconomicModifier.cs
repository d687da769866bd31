/*
 * Runs SQL against the accounting tables to prepare journal and export-item rows for an economic
 * export, clear derived payment and account rows, save dimension settings and record the response
 * of an export. Most methods set the inherited InsertString, UpdateString, DeleteString,
 * SourceTable and CmdType members and then call SaveData, so these act as shared state that each
 * step overwrites before it saves. The others open their own SqlConnection or call
 * DatabaseFactory.ExecuteNonQuery. PrepareDataForIcount runs four marking updates in a fixed order
 * and then maps internal accounts to external ones. The response path parses the returned XML into
 * a DataSet and writes voucher numbers back onto the exported items.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using OPUS.DataAccess.General;
using OPUS.General;
using OPUS.BusinessLogic.DA;
using OPUS.BusinessLogic.EventArg;
using OPUS.BusinessLogic.Helpers;

namespace OPUS.DataAccess.Main
{
	/// <summary>
	/// SaveData and the command-string members used below are inherited from OPUSModifier; this
	/// class only fills them in.
	/// </summary>
	public class EconomicModifier : OPUSModifier
	{
        public EconomicModifier()
            : base()
        {
        }

        /// <summary>
        /// Removes each payment whose Journal_ID or Trigger_ID points to a journal dated strictly
        /// after startDate. Payments tied to journals dated exactly at startDate are kept.
        /// </summary>
        public void DeletePayments(DateTime startDate)
        {
            deleteParams = new SqlParameter[] {
				new SqlParameter("@StartDate", startDate)};

            // The insert and update strings are blanked so that values left by an earlier call on
            // this instance are not carried into this save.
            InsertString = "";
            UpdateString = "";
            DeleteString = @"
DELETE P
FROM Payments P
WHERE EXISTS (
    SELECT 1 FROM Journal J 
    WHERE J.Dato > @StartDate
    AND (J.ID = P.Journal_ID OR J.ID = P.Trigger_ID)
)
";
            SourceTable = "Payments";
            CmdType = CommandType.Text;
            SaveData();
        }

        /// <summary>
        /// Open sits outside the try, so a connection failure propagates to the caller, while a
        /// failing update returns false. True means at least one row was newly marked. Because the
        /// date is formatted without a time, items registered at any time on the start day itself
        /// are not marked.
        /// </summary>
        public virtual bool PrepareDataForKassadagbok(DateTime startDate, int rid)
        {
            using (SqlConnection myConnection = new SqlConnection(GetConnectionString()))
            {
                myConnection.Open();
                SqlCommand myCommand = myConnection.CreateCommand();
                myCommand.Connection = myConnection;
                try
                {
                    // Items registered before the start date are marked with TransEvlevan_ID -1; rows
                    // already at -1 are left out so the count reflects only newly marked rows.
                    myCommand.CommandText = "UPDATE EcoExportItem SET EcoExportItem.TransEvlevan_ID = -1 FROM EcoExportItem INNER JOIN EcoExport ON EcoExportItem.EcoExport_ID = EcoExport.EcoExportID WHERE EcoExportItem.RegDate < '" + startDate.ToString("yyyy-MM-dd") + "' AND EcoExport.Company_ID = '" + rid.ToString() + "' AND (EcoExportItem.TransEvlevan_ID <> -1 OR EcoExportItem.TransEvlevan_ID IS NULL)";
                    if (myCommand.ExecuteNonQuery() > 0)
                        return true;
                    else
                        return false;
                }
                catch (Exception)
                {
                    return false;
                }
            }
        }

        /// <summary>
        /// Marks journals of business rid that have Status 'U' when either Dato or RefDato is
        /// before the start day. Unlike the Icount path, the current EcoExport_ID is not checked,
        /// so any existing value on a matching row is replaced with -1.
        /// </summary>
        internal bool PrepareDataForKassadagbokSIE(DateTime startDate, int rid)
        {
            using (SqlConnection myConnection = new SqlConnection(GetConnectionString()))
            {
                myConnection.Open();
                SqlCommand myCommand = myConnection.CreateCommand();
                myCommand.Connection = myConnection;
                try
                {
                    string cmdString = string.Format("UPDATE Journal SET EcoExport_ID = -1 " +
                        "WHERE (Dato < '{0}' OR RefDato < '{0}') AND Status = 'U' AND RID = {1}", startDate.ToString("yyyy-MM-dd"), rid);
                    myCommand.CommandText = cmdString;
                    if (myCommand.ExecuteNonQuery() > 0)
                        return true;
                    else
                        return false;
                }
                catch (Exception)
                {
                    return false;
                }
            }
        }

        /// <summary>
        /// Deletes only this business's accounts that have an InternNo. These are the rows
        /// UpdateEcoExportItemToIhht reads to map internal accounts to external ones, and accounts
        /// with a null InternNo remain.
        /// </summary>
        internal void DeleteAccountsForBusiness(int bussinessLicenseId)
        {
            InsertString = "";
            UpdateString = "";
            DeleteString = "DELETE FROM Account WHERE Accounting_ID = " + bussinessLicenseId.ToString() + " AND InternNo IS NOT NULL";
            SourceTable = "Account";
            CmdType = CommandType.Text;
            SaveData();
        }

        /// <summary>
        /// sql1 selects this business's exports dated on or after startDate, and sqlSubQuery
        /// selects their items with a null Exported_ID. Each such item's ExternalAccount is set
        /// from the Account whose InternNo equals its InternalAccount. With no match the scalar
        /// subquery yields NULL. With two or more matching accounts, SQL Server rejects the update.
        /// </summary>
        private void UpdateEcoExportItemToIhht(int bussinessLicenseId, DateTime startDate)
        {
            string sql1 = "SELECT EcoExportID FROM EcoExport WHERE Company_ID = " + bussinessLicenseId.ToString() + " AND ExportDate >= '" + startDate.ToString("yyyy-MM-dd") + "'";

            string sqlSubQuery = "SELECT EcoExportItemID ";
            sqlSubQuery += "FROM EcoExportItem ";
            sqlSubQuery += "WHERE Exported_ID IS NULL AND EcoExport_ID IN (" + sql1 + ")";

            string sql2 = "UPDATE EcoExportItem ";
            sql2 += "SET ExternalAccount = (SELECT ExternNo FROM Account WHERE Accounting_ID = " + bussinessLicenseId.ToString() + " AND EcoExportItem.InternalAccount = Account.InternNo AND Account.InternNo IS NOT NULL) ";
            sql2 += "WHERE EcoExportItemID IN (" + sqlSubQuery + ")";

            InsertString = "";
            UpdateString = sql2;
            DeleteString = "";
            SourceTable = "EcoExportItem";
            CmdType = CommandType.Text;
            SaveData();

            //Update TransReg with the ImportID (is same as EcoExportItemID) from EcoExportItem
            sql2 = "UPDATE TransReg ";
            sql2 += "SET KontoID = (SELECT ExternalAccount ";
            sql2 += "               FROM EcoExportItem ";
            sql2 += "               WHERE Exported_ID IS NULL AND EcoExport_ID IN (" + sql1 + ") ";
            sql2 += "               AND TransReg.ImportID = EcoExportItem.EcoExportItemID) ";
            sql2 += "WHERE ImportID IN (" + sqlSubQuery + ")";

            // This must run after the EcoExportItem save because it copies the ExternalAccount
            // values just written into TransReg.KontoID, joining on ImportID.
            InsertString = "";
            UpdateString = sql2;
            DeleteString = "";
            SourceTable = "TransReg";
            CmdType = CommandType.Text;
            SaveData();
        }

        /// <summary>
        /// Returns an empty string on success or the exception message on failure. Updates that
        /// finished before a failure are not undone here. The business comes from a fresh
        /// OpusGlobalEventArgs, so every step targets the active business.
        /// </summary>
        public virtual string PrepareDataForIcount(DateTime startDate)
        {
            try
            {
                OpusGlobalEventArgs oe = OpusInformation.GetFreshOpusGlobalEventArgs();
                // Marks unmarked journals (EcoExport_ID 0 or NULL) with Status 'U' that are dated
                // before the start day.
                string sql = "UPDATE Journal SET EcoExport_ID = -1 WHERE (EcoExport_ID = 0 Or EcoExport_ID IS NULL) AND RID = " + oe.ActiveBusinessBLID.ToString() + " AND Status = 'U' AND Dato < '" + startDate.ToString("yyyy-MM-dd") + "'";
                InsertString = "";
                UpdateString = sql;
                DeleteString = "";
                SourceTable = "Journal";
                CmdType = CommandType.Text;
                SaveData();

                // Journals whose RefDato is exactly midnight of the start day move to one second
                // past midnight, whatever their Status or EcoExport_ID.
                sql = "UPDATE Journal SET RefDato = '" + startDate.ToString("yyyy-MM-dd") + " 00:00:01' WHERE RefDato = '" + startDate.ToString("yyyy-MM-dd") + " 00:00:00' AND RID = " + oe.ActiveBusinessBLID.ToString();
                InsertString = "";
                UpdateString = sql;
                DeleteString = "";
                SourceTable = "Journal";
                CmdType = CommandType.Text;
                SaveData();

                // For Kode 2200 and 2300 the same marking is applied using RefDato. A journal
                // dated on or after the start day whose RefDato falls earlier is therefore also
                // marked.
                sql = "UPDATE Journal SET EcoExport_ID = -1 WHERE Kode IN(2200,2300) AND (EcoExport_ID = 0 Or EcoExport_ID IS NULL) AND RID = " + oe.ActiveBusinessBLID.ToString() + " AND Status = 'U' AND RefDato < '" + startDate.ToString("yyyy-MM-dd") + "'";
                InsertString = "";
                UpdateString = sql;
                DeleteString = "";
                SourceTable = "Journal";
                CmdType = CommandType.Text;
                SaveData();

                // Items of this business's exports registered before the start day, with
                // Exported_ID 0 or NULL, get Exported_ID -1.
                sql = "UPDATE EcoExportItem SET Exported_ID = -1 ";
                sql += "FROM EcoExport ";
                sql += "INNER JOIN EcoExportItem ON EcoExport.EcoExportID = EcoExportItem.EcoExport_ID ";
                sql += "WHERE (EcoExportItem.Exported_ID = 0 OR EcoExportItem.Exported_ID IS NULL) AND (EcoExport.Company_ID = " + oe.ActiveBusinessBLID.ToString() + ") AND (EcoExportItem.RegDate < '" + startDate.ToString("yyyy-MM-dd") + "')";
                InsertString = "";
                UpdateString = sql;
                DeleteString = "";
                SourceTable = "EcoExportItem";
                CmdType = CommandType.Text;
                SaveData();

                // Runs last. Items just set to -1 no longer have a null Exported_ID, so the
                // account mapping only touches unexported items.
                UpdateEcoExportItemToIhht(oe.ActiveBusinessBLID, startDate);

                return "";
            }
            catch (Exception e)
            {
                return e.Message.ToString();
            }
        }

        #region Dimension
        /// <summary>
        /// Adds and updates BusinessDimension rows from the DataSet. Parameters bind to columns by
        /// their source-column names: inserts use BusinessID, and updates key on
        /// BusinessDimensionID. Deleted rows have no statement. The value from SaveData is returned
        /// unchanged.
        /// </summary>
        public int UpdateDimensionsForBusiness(DataSet dataSet)
        {
            insertParams = new SqlParameter[] {
				new SqlParameter("@BusinessID", SqlDbType.Int, 4, "BusinessID"),
				new SqlParameter("@Active", SqlDbType.Bit, 1, "Active"),
				new SqlParameter("@DimensionNo", SqlDbType.Int, 4, "DimensionNo"),
				new SqlParameter("@AccountingSystemName", SqlDbType.NVarChar, 100, "AccountingSystemName"),
                new SqlParameter("@ConnectionType", SqlDbType.Int, 4, "ConnectionType")
            };

            updateParams = new SqlParameter[] {
				new SqlParameter("@BusinessDimensionID", SqlDbType.Int, 4, "BusinessDimensionID"),
				new SqlParameter("@Active", SqlDbType.Bit, 1, "Active"),
				new SqlParameter("@DimensionNo", SqlDbType.Int, 4, "DimensionNo"),
				new SqlParameter("@AccountingSystemName", SqlDbType.NVarChar, 100, "AccountingSystemName"),
                new SqlParameter("@ConnectionType", SqlDbType.Int, 4, "ConnectionType")
            };

            InsertString = "INSERT INTO BusinessDimension (BusinessID, Active, DimensionNo, AccountingSystemName, ConnectionType) ";
            InsertString += " VALUES (@BusinessID, @Active, @DimensionNo, @AccountingSystemName, @ConnectionType) ";
            UpdateString = "UPDATE BusinessDimension SET Active = @Active, DimensionNo = @DimensionNo, AccountingSystemName = @AccountingSystemName, ConnectionType = @ConnectionType ";
            UpdateString += " WHERE BusinessDimensionID = @BusinessDimensionID ";
            DeleteString = "";
            SourceTable = "BusinessDimension";

            CmdType = System.Data.CommandType.Text;

            return SaveData(dataSet);
        }
        #endregion

        #region Vitfot

        internal void UpdateResponseMessage(string responseMessage, string encryptedRequestXml, string encryptedResponseXml, Guid requestID, string opusVersion)
        {
            List<SqlParameter> p = new List<SqlParameter>
            {
                new SqlParameter("@ResponseMessage", responseMessage),
                new SqlParameter("@RequestXML", encryptedRequestXml),
                new SqlParameter("@ResponseXML", encryptedResponseXml),
                new SqlParameter("@RequestID", requestID),
                new SqlParameter("@OpusVersion", opusVersion)
            };

            // FileDate is stamped with the database server's GETDATE(), not the client clock. No
            // transaction is passed here.
            DatabaseFactory.ExecuteNonQuery("UPDATE FileEcoExport SET ResponseMessage = @ResponseMessage, RequestXML = @RequestXML, ResponseXML = @ResponseXML, FileDate = GETDATE(), OpusVersion = @OpusVersion WHERE RequestID = @RequestID ", null, p, 30);
        }

        /// <summary>
        /// Only the voucherNo column is checked. If voucherDate is missing, the row indexer throws.
        /// Rows whose voucherNo converts to 0 or less are skipped. Each remaining row updates the
        /// items of fileID for that day, within the caller's transaction when one is given.
        /// </summary>
        public void UpdateVoucherNo(int fileID, string responseXml, SqlTransaction transaction = null)
        {
            DataSet dataSet = XmlToDataSet(responseXml);
            if (dataSet != null && dataSet.Tables["voucher"] != null && dataSet.Tables["voucher"].Columns.Contains("voucherNo"))
            {
                foreach (DataRow voucher in dataSet.Tables["voucher"].Rows)
                {
                    DateTime voucherDate = OpusConvertDBNull.NullToDate(voucher["voucherDate"]);
                    int voucherNo = OpusConvertDBNull.NullToInt(voucher["voucherNo"]);
                    if (voucherNo > 0)
                        UpdateVoucherNo(fileID, voucherDate, voucherNo, transaction);
                }
            }
        }

        private void UpdateVoucherNo(int fileID, DateTime voucherDate, int voucherNo, SqlTransaction transaction)
        {
            List<SqlParameter> p = new List<SqlParameter>
            {
                new SqlParameter("@VoucherDate", voucherDate),
                new SqlParameter("@VoucherNo", voucherNo),
                new SqlParameter("@FileID", fileID)
            };

            // Both sides are converted to DATE, so time of day is ignored. Every item of the file
            // registered on the voucher's day gets the same number.
            DatabaseFactory.ExecuteNonQuery("UPDATE EcoExportItem SET VoucherNo = @VoucherNo WHERE Exported_ID = @FileID AND CONVERT(DATE, RegDate) = CONVERT(DATE, @VoucherDate)", transaction, p, 30);
        }

        private DataSet XmlToDataSet(string xml)
        {
            // The XML string passed in.
            System.Xml.XmlDocument doc = new System.Xml.XmlDocument();
            // With no resolver, external DTDs and entities referenced by the response are not
            // fetched.
            doc.XmlResolver = null;
            // The reader is bound to the document object before LoadXml, and it reads the loaded
            // content only once ReadXml pulls from it.
            System.Xml.XmlNodeReader read = new System.Xml.XmlNodeReader(doc);
            doc.LoadXml(xml);

            // A dataset to contain the result.
            DataSet dsXML = new DataSet();

            // Populate the dataset from the XmlReader.
            dsXML.ReadXml(read);
            // ReadXml infers tables from element names, which is how a "voucher" table appears for
            // UpdateVoucherNo. Malformed XML makes LoadXml throw instead of returning null.
            return dsXML;
        }
        #endregion Vitfot
    } // class
} // namespace OPUS.DataAccess.Main
