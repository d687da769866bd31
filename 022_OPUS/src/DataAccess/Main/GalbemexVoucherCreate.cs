/*
 * Turns exported ledger rows into one encrypted Galbemex voucher request. CreateBellarenVoucher
 * walks the rows in table order and feeds a GalbemexVouchers builder. It opens a new voucher
 * whenever the registration date changes and adds one transaction per non-zero row. For each row,
 * GetAccountField looks up the account's VAT code and project, and GetDimensionList places cost
 * center and project into numbered dimension slots. The finished XML comes back through the ref
 * parameter, and its encrypted base64 text is the return value, paired with a new request ID.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using OPUS.General;
using OPUS.Main;
using OPUS.BusinessLogic.Const;


namespace OPUS.DataAccess.Main
{
    public class GalbemexVoucherCreate
    {
        /// <summary>
        /// With no rows it returns "" and leaves requestID and xml untouched; otherwise it returns
        /// the encrypted voucher XML as base64. Only the first row of extServiceData is read, so
        /// company, division, voucher type and user name are the same for every voucher built here.
        /// </summary>
        internal string CreateBellarenVoucher(int businessId, DataTable ecoExportItems, ref string requestID, DataSet dsAccounts, DataSet extServiceData, ref Chilkat.Xml xml, string costCenter)
        {
            if (ecoExportItems.Rows.Count == 0) return "";

            EconomicFetcher ece = new EconomicFetcher();
            DataSet dsDimensions = ece.GetDimensionsForBusiness(businessId, true);

            GalbemexVouchers voucher = new GalbemexVouchers();

            DataRow dr = extServiceData.Tables[0].Rows[0];
            string dfExtID = OpusConvertDBNull.NullToString(dr["BellarenExternalID"]);
            string dfDivision = OpusConvertDBNull.NullToString(dr["BellarenDivision"]);
            string dfVoucherType = OpusConvertDBNull.NullToString(dr["BellarenVoucherType"]);
            string dfUsername = OpusConvertDBNull.NullToString(dr["BellarenUserName"]);
            // Starting value compared with each row's date; a row whose date differs from the last
            // one seen opens a new voucher.
            DateTime dfVoucherDate = new DateTime(1900, 1, 1).Date;
            int voucherID = 0;

            foreach (DataRow ecoRow in ecoExportItems.Rows)
            {
                double dfAmount = OpusConvertDBNull.NullToDouble(ecoRow["Amount"]);
                // Zero amounts are skipped before the date check, so a date carried only by zero
                // rows never opens a voucher.
                if (dfAmount == 0)
                    continue;

                DateTime d1 = OpusConvertDBNull.NullToDate(ecoRow["RegDate"]);
                // Grouping depends on row order: only a change from the previous counted row's
                // date opens a voucher, so dates A, A, B, A give voucher IDs 0, 0, 1, 2 instead of
                // merging the two A groups.
                if(d1.Date != dfVoucherDate.Date)
                {
                    dfVoucherDate = d1.Date;
                    string dfYear = d1.Year.ToString();
                    string dfPeriod = d1.Month.ToString();
                    string date = d1.ToString("yyyy-MM-dd");
                    voucherID = voucher.AddVoucher(dfExtID, dfDivision, dfYear, dfVoucherType, dfPeriod, date, dfUsername, dfUsername);
                }

                string internalAcc = OpusConvertDBNull.NullToString(ecoRow["InternalAccount"]);
                string externAcc = OpusConvertDBNull.NullToString(ecoRow["ExternalAccount"]);
                string voucherText = "";
                // VAT code and project come from the matching account row; both are "" when no
                // account row matches.
                string vatCode = GetAccountField(dsAccounts, internalAcc, externAcc, "VatCode");
                string AccprojectText = GetAccountField(dsAccounts, internalAcc, externAcc, "Project");

                List<string> dimension = GetDimensionList(dsDimensions,costCenter, AccprojectText); 
                // The builder's positional parameters are account, text, amount, currency and tax
                // code. The literal therefore becomes the transaction text, and the empty
                // voucherText fills the currency slot, so no currency element is written.
                int iT = voucher.AddTransaction(voucherID, externAcc, "Import fra Opus", dfAmount, voucherText, vatCode, dimension);
            }
            // Both flags become approveVoucher and updateVoucher attributes; xml receives the
            // VUXML document root.
            xml = voucher.SaveVoucher(true, true);

            // Writes a copy to disk only in non-release builds; it relies on the SaveVoucher call
            // above having filled CurrXml.
            voucher.Debug_Writefile();

            // Crypt xml
            ChilkatHelper ch = new ChilkatHelper();
            // The encrypted text is the return value; the request ID below is a new GUID on every
            // call and is not tied to the XML content.
            string requestBase64 = ch.EncryptToBase64(xml.GetXml());
            // RequestID
            requestID = Guid.NewGuid().ToString();

            return requestBase64;
        }

        /// <summary>
        /// Produces an 11-slot list indexed by dimension number (0 to 10), which AddTransaction
        /// reads from index 2 upward; slots without a non-blank value stay "". Example: a row with
        /// DimensionNo 3 and ConnectionType CostCenter, with costCenter "500", sets slot 3 to
        /// "500", later written as dimension3.
        /// </summary>
        private List<string> GetDimensionList(DataSet dsDimensions, string costCenter, string projectText)
        {
            List<string> dimension = new List<string>
            {
                "",
                "",
                "",
                "",
                "",
                "",
                "",
                "",
                "",
                "",
                "",
            };

            foreach (DataRow row in dsDimensions.Tables[0].Rows)
            {
                int no = OpusConvertDBNull.NullToInt(row["DimensionNo"]);
                if (no == 1)
                    continue;   // Skip kostbærer
                // ConnectionType picks the value; Employee and Title always yield "", so those
                // dimensions stay empty.
                var dimType = (BusinessLogic.Enums.DimensionConnectionType)row["ConnectionType"];
                string value = "";
                switch (dimType)
                {
                    case BusinessLogic.Enums.DimensionConnectionType.CostCenter:
                        value = costCenter;
                        break;
                    case BusinessLogic.Enums.DimensionConnectionType.Project:
                        value = projectText;
                        break;
                    case BusinessLogic.Enums.DimensionConnectionType.Employee:
                        value = "";
                        break;
                    case BusinessLogic.Enums.DimensionConnectionType.Title:
                        value = ""; 
                        break;
                }

                // A blank value leaves the slot's "" in place.
                if (!string.IsNullOrWhiteSpace(value))
                {
                    dimension[no] = value;
                }
            }
            return dimension;
        }

        /// <summary>
        /// Returns the named column from the first account row matching the internal number. The
        /// external number is tried only when the internal number is blank; a non-blank internal
        /// number that matches nothing returns "" without trying the external one.
        /// </summary>
        private string GetAccountField(DataSet dsAccounts, string internalAccountNo, string externalAccountNo, string field )
        {
            if (!string.IsNullOrWhiteSpace(internalAccountNo))
            {
                // Single quotes are doubled so the number stays one string literal in the
                // DataTable.Select filter, e.g. O'1 becomes 'O''1'.
                DataRow[] result = dsAccounts.Tables[0].Select("InternNo = '" + internalAccountNo.Replace("'", "''") + "'");
                if (result.Length > 0)
                    return OpusConvertDBNull.NullToString(result[0][field]);
            }else if(!string.IsNullOrWhiteSpace(externalAccountNo))
            {
                DataRow[] result = dsAccounts.Tables[0].Select("ExternNo = '" + externalAccountNo.Replace("'", "''") + "'");
                if (result.Length > 0)
                    return OpusConvertDBNull.NullToString(result[0][field]);
            }

            return "";
        }
    }
}
