/*
 * Sends the invoices of an exported-invoice batch to Rivr, downloads payment records from Rivr,
 * and checks whether Rivr is the selected export format. Both transfer methods first load
 * per-business settings from RegExternalService (merchant ID, test mode, decrypted secret), and
 * they return false when the merchant ID has no value. For each invoice, an upload combines the
 * invoice header, the contact details of the customer or of the economically responsible guardian,
 * and one order row per journal line, then sends the result with RivrService and marks it
 * exported. A download writes the returned payment records to a temp file and hands back its path.
 * Problems are reported to the user in message boxes.
 */
using OPUS.BusinessLogic.DA;
using OPUS.BusinessLogic.Entities;
using OPUS.BusinessLogic.Enums;
using OPUS.Crypto;
using OPUS.Data.Main;
using OPUS.DataAccess.Main;
using OPUS.DataAccess.Main.ExternalService;
using OPUS.General;
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using System.Windows.Forms;
using OPUS.BusinessLogic.Properties;

namespace OPUS.BusinessLogic.Controllers
{
    public class RivrController
    {
        public RivrController()
        {

        }

        /// <summary>
        /// Returns null after showing the exception text. Callers only get a response object when
        /// RivrService.CreateOrder itself returns one.
        /// </summary>
        private RivCreateOrderResponse UploadOrder(object order, RivrWebserviceSettings webserviceSettings)
        {
            try
            {
                var service = new RivrService();
                return service.CreateOrder(webserviceSettings, order);
            }
            catch (Exception ex)
            {
                ShowExceptionMessage(ex);
            }

            return null;
        }

        private void ShowExceptionMessage(Exception ex)
        {
            MessageBox.Show(ex.Message.ToString(), "Rivr error", MessageBoxButtons.OK, MessageBoxIcon.Warning);
        }

        /// <summary>
        /// The query runs outside the try block, so database errors reach the caller. Only the
        /// column casts and the decryption are caught: they show the missing-settings message and
        /// return whatever was filled in by then. Callers treat a MerchantID without a value as
        /// missing configuration.
        /// </summary>
        private RivrWebserviceSettings GetWebserviceSettings(int businessID)
        {
            var webSettings = new RivrWebserviceSettings();
            string query = "SELECT MerchantID, TestMode, Password FROM RegExternalService " +
                           "WHERE ExternalService_GUID='E1F2897D-78A7-4B93-852D-34E79EBCF344' " +
                           "AND Business_ID=@BusinessID";
            List<SqlParameter> parameters = new List<SqlParameter> { new SqlParameter("@BusinessID", businessID) };
            DataSet ds = DatabaseFactory.ExecuteDataSet(query, null, parameters);

            try
            {
                // When several rows match, each one overwrites the previous values, so the last
                // row wins.
                if (ds.Tables[0].Rows.Count > 0)
                {
                    foreach (DataRow r in ds.Tables[0].Rows)
                    {
                        // These are direct casts, so a DBNull or a value of the wrong type throws
                        // and ends up in the catch block.
                        webSettings.MerchantID = (Guid)r["MerchantID"];
                        webSettings.TestMode = (bool)r["TestMode"];
                        webSettings.MerchantSecret = Blowfish.Decrypt("YOUR_BLOWFISH_KEY", System.Convert.ToString(r["Password"]));
                    }
                }
            }
            catch (Exception)
            {
                MessageBox.Show(string.Format(Resources.InvoiceExportError_MissingSettings, "Rivr"), "Error", MessageBoxButtons.OK);
            }

            return webSettings;
        }

        /// <summary>
        /// Passes the merchant ID on as text and returns what GetInvoice produced, or null when no
        /// invoice could be built.
        /// </summary>
        private object CreateRivrInvoice(Guid exportedInvoiceBatchGUID, int invoiceID, RivrWebserviceSettings webserviceSettings)
        {
            object invoice = GetInvoice(exportedInvoiceBatchGUID, invoiceID, webserviceSettings.MerchantID.ToString());

            if (invoice == null)
            {
                return null;
            }

            return invoice;
        }

        /// <summary>
        /// Builds one anonymous Rivr order object for a single invoice in the batch. It returns
        /// null, after showing a message, when the customer has no CustomerNo or when the
        /// CustomerNo is not positive, which is treated as a company. It also returns null when no
        /// row matches. Only the first returned row is looked at, because both branches return
        /// inside the loop.
        /// </summary>
        private object GetInvoice(Guid exportedInvoiceBatchGUID, int invoiceID, string merchantID)
        {
            // The order rows are loaded before the header query, so they are read even when the
            // invoice is later rejected.
            List<object> orderRows = GetOrderRows(invoiceID);

            string query = @"
SELECT ExportedInvoicesGUID,
    ExportedInvoiceBatch_GUID,
    InvoiceNumber,
    InvoiceOCR,
    PID AS CustomerID, 
    CustomerSSN,
    CustomerPersonalNumber, 
    CustomerPhoneMobile, 
    Cust.BirthDate, 
    Cust.OrgNo, 
    CustomerActor.CustomerNo, 
    Email
FROM CustomerActor 
       INNER JOIN MainActor AS Cust ON CustomerActor.ActorID = Cust.ActorID 
       RIGHT OUTER JOIN ExportedInvoices 
       INNER JOIN Betaling ON ExportedInvoices.Betaling_ID = Betaling.ID ON Cust.ActorID = Betaling.PID
WHERE ExportedInvoiceBatch_GUID = @ExportedInvoiceBatchGUID AND Betaling_ID = @InvoiceID";
            List<SqlParameter> parameters = new List<SqlParameter>
            {
                new SqlParameter("@ExportedInvoiceBatchGUID", exportedInvoiceBatchGUID),
                new SqlParameter("@InvoiceID", invoiceID),
            };
            DataSet ds = DatabaseFactory.ExecuteDataSet(query, null, parameters);
            if (ds.Tables[0].Rows.Count > 0)
            {
                foreach (DataRow r in ds.Tables[0].Rows)
                {
                    if (r["CustomerNo"] != DBNull.Value)
                    {
                        var customerNo = (int)r["CustomerNo"];
                        var mobile = r["CustomerPhoneMobile"].ToString();
                        var ssn = r["CustomerPersonalNumber"].ToString();
                        var email = r["Email"].ToString();

                        // A positive CustomerNo is the private-person case. The contact details
                        // start as the customer's own, and GetInvoiceAddress may replace them with
                        // the economically responsible guardian's.
                        if (customerNo > 0)
                        {
                            var customerId = (int)r["CustomerId"];
                            GetInvoiceAddress(customerId, ref mobile, ref ssn, ref email);
                            // Dashes are removed from the personal number. For example,
                            // "123456-7890" becomes "1234567890".
                            ssn = ssn.Replace("-", "");
                        }
                        else
                        {
                            MessageBox.Show("Export to company is not supported by Rivr. No export has been done.", "Rivr error", MessageBoxButtons.OK, MessageBoxIcon.Error);
                            return null;
                        }

                        // The result is an anonymous type, which is why the chain up to
                        // UploadOrder passes it as object. The currency is always SEK.
                        var invoice = new
                        {
                            ExternalPkey = r["ExportedInvoicesGUID"].ToString(),
                            MerchantId = merchantID,
                            Ocr = r["InvoiceOCR"].ToString(),
                            Currency = "SEK",
                            RecipientPersIdNbr = ssn,
                            RecipientEmail = email,
                            RecipientMobile = mobile,
                            OrderRows = orderRows
                        };

                        return invoice;
                    }
                    else
                    {
                        MessageBox.Show("CustomerNo is missing in Rallavik no export has been done.", "Rivr error", MessageBoxButtons.OK, MessageBoxIcon.Error);
                        return null;
                    }
                }
            }

            return null;
        }

        /// <summary>
        /// Turns each Journal line of the invoice into one order row with quantity 1. Lines whose
        /// Kode is in the excluded list are skipped. The unit price is Hon rounded to 2 decimals,
        /// and the VAT rate is MvaSats read through NullToInt. If no lines match, the list is
        /// empty.
        /// </summary>
        private List<object> GetOrderRows(int invoiceID)
        {
            var orderRows = new List<object>();
            string query = "SELECT Hon, MvaSats, Dato, Tann, TakstID, UtskTekst, Tekst, FKHon, FKHon2 FROM Journal " +
                           "WHERE FaktID = @InvoiceID AND Kode NOT IN (22000, 7500, 7501)";
            List<SqlParameter> parameters = new List<SqlParameter> { new SqlParameter("@InvoiceID", invoiceID) };
            DataSet ds = DatabaseFactory.ExecuteDataSet(query, null, parameters);
            foreach (DataRow r in ds.Tables[0].Rows)
            {
                var description = GetDescription(r);
                // This is a direct double cast, so a DBNull Hon throws.
                var unitPrice = Math.Round((double) r["Hon"], 2);
                var amount = 1;
                var vatRate = OpusConvertDBNull.NullToInt(r["MvaSats"]);
                var orderRow = new
                {
                    Description = description,
                    UnitPrice = unitPrice,
                    Amount = amount,
                    VatRate = vatRate
                };

                orderRows.Add(orderRow);
            }

            return orderRows;
        }

        /// <summary>
        /// Builds the order-row text as date, tooth, tariff ID, text and reference price, capped at
        /// 200 characters. Example: Tann "11", TakstID "A1", empty UtskTekst, Tekst "Exam", FKHon
        /// 500, Hon 400, FKHon2 null gives "&lt;date&gt; - 11 - A1 - Exam (ref.pris: 500.00 kr)".
        /// FKHon is above Hon, but FKHon2 is null, so 500 is kept. The decimal separator follows
        /// the current culture.
        /// </summary>
        private string GetDescription(DataRow dataRow)
        {
            string description = ((DateTime) dataRow["Dato"]).ToShortDateString() + " ";
            string normPrice = dataRow["Tann"].ToString();
            if (!string.IsNullOrWhiteSpace(normPrice))
            {
                normPrice = "- " + normPrice + " - ";
            }
            else
            {
                // An empty tooth value still produces a placeholder "- 0  - ", so the segments
                // keep the same layout.
                normPrice = "- 0  - ";
            }

            string phaseID = dataRow["TakstID"].ToString();
            if (!string.IsNullOrWhiteSpace(phaseID))
            {
                phaseID += " - ";
            }

            string phase = dataRow["UtskTekst"].ToString();
            if (string.IsNullOrWhiteSpace(phase))
            {
                phase = dataRow["Tekst"].ToString();
            }

            phase += " ";

            double referencePrice = 0;
            if (!System.Convert.IsDBNull(dataRow["FKHon"]))
            {
                referencePrice = System.Convert.ToDouble(dataRow["FKHon"]);
            }

            var hon = (double) dataRow["Hon"];
            hon = Math.Round(hon, 2);
            // When the first reference price is higher than the fee, FKHon2 is used instead, but
            // only if it is present.
            if (referencePrice > hon && !System.Convert.IsDBNull(dataRow["FKHon2"]))
            {
                referencePrice = System.Convert.ToDouble(dataRow["FKHon2"]);
            }

            string hprText = "";
            if (referencePrice > 0)
            {
                hprText = "(ref.pris: " + referencePrice.ToString("F2") + " kr)";
            }

            string text = (description + normPrice + phaseID + phase + hprText).Trim();
            // When the text is too long, the reference-price part is kept whole and the front is
            // cut. With the 21-character "(ref.pris: 500.00 kr)", the suffix becomes "...
            // (ref.pris: 500.00 kr)" with 25 characters, the front is cut to 175, and the total is
            // exactly 200. With no reference price, the suffix is just "... " and the front keeps
            // 196 characters.
            if (text.Length > 200)
            {
                hprText = "... " + hprText;
                text = description + normPrice + phaseID + phase;
                text = Truncate(text, 200 - hprText.Length);
                text += hprText;
            }

            return text;
        }

        /// <summary>
        /// Returns the text unchanged when it already fits.
        /// </summary>
        private string Truncate(string text, int maxChars)
        {
            if (text.Length > maxChars)
            {
                return text.Substring(0, maxChars);
            }

            return text;
        }

        /// <summary>
        /// Returns an empty string when there are no records. Otherwise it writes them to a file in
        /// the user's temp folder, named with the provider ID and a timestamp to the second, and
        /// returns the full path.
        /// </summary>
        private string GetOCRFileFromPaymentRecords(string paymentRecord, string providerExternalID)
        {
            if (paymentRecord == null)
            {
                return "";
            }

            var timeService = providerExternalID + "_" + DateTime.Now.ToString("yyyyMMddHHmmss");
            var fileName = System.IO.Path.GetTempPath() + @"RivrPaymentRecords_" + timeService + ".txt";
            using (var streamWriter = new System.IO.StreamWriter(fileName))
            {
                streamWriter.Write(paymentRecord);
            }

            return fileName;
        }

        /// <summary>
        /// The ref values come in as the customer's own details, and they are changed only when the
        /// patient has an economically responsible actor other than null or 0. The guardian row is
        /// chosen by ActorId: row 0 if it matches, otherwise row 1.
        /// </summary>
        private void GetInvoiceAddress(int patientId, ref string mobile, ref string ssn, ref string email)
        {
            DataSet dataSet = new PatientFetcherBase().GetPatientDynamicByID(PatientDataSelection.Guardian, patientId);
            if (dataSet.Tables["Patient"].Rows[0]["EconomicResp_ID"] == DBNull.Value)
            {
                return;
            }

            var patientEconomicRespId = (int) dataSet.Tables["Patient"].Rows[0]["EconomicResp_ID"];
            if (patientEconomicRespId == 0)
            {
                return;
            }

            var guardian = 0;
            if (patientEconomicRespId != (int) dataSet.Tables["Guardian"].Rows[0]["ActorId"])
            {
                guardian = 1;
            }

            mobile = dataSet.Tables["Guardian"].Rows[guardian]["Mobile"].ToString();
            ssn = dataSet.Tables["Guardian"].Rows[guardian]["DisplayedPersonalNo"].ToString();
            email = dataSet.Tables["Guardian"].Rows[guardian]["Email"].ToString();
        }

        /// <summary>
        /// Returns true whenever the Rivr call completes, even when ocrResponse.Success is false;
        /// paymentFileName then stays empty. Missing settings and exceptions return false, and
        /// exceptions are not reported.
        /// </summary>
        public bool DownloadRemitsFromRivr(int businessID, out string paymentFileName)
        {
            paymentFileName = "";
            RivrWebserviceSettings webSettings = GetWebserviceSettings(businessID);
            if (!webSettings.MerchantID.HasValue)
            {
                return false;
            }

            try
            {
                var service = new RivrService();
                RivOcrResponse ocrResponse = service.ReadFile(webSettings);
                if (ocrResponse.Success)
                {
                    paymentFileName = GetOCRFileFromPaymentRecords(ocrResponse.PaymentRecords, webSettings.MerchantID.ToString());
                }

                return true;
            }
            catch (Exception)
            {

            }

            return false;
        }

        /// <summary>
        /// Uploads every invoice in the batch, one at a time. Each success sets the batch's
        /// SentDate and marks that invoice Exported. At the first invoice that cannot be built or
        /// is rejected, it stops and returns false, and invoices sent before that stay marked. An
        /// empty batch returns false, because success is set only by an upload.
        /// </summary>
        public bool UploadToRivr(Guid guid, int businessID)
        {
            RivrWebserviceSettings webSettings = GetWebserviceSettings(businessID);
            if (!webSettings.MerchantID.HasValue)
            {
                return false;
            }

            bool success = false;
            try
            {
                DataSet invoiceExports = GetRivrExportedInvoices(guid);

                foreach (DataRow r in invoiceExports.Tables[0].Rows)
                {
                    var invoiceID = (int)r["Betaling_ID"];

                    object invoice = CreateRivrInvoice(guid, invoiceID, webSettings);
                    if (invoice == null)
                    {
                        return false;
                    }

                    RivCreateOrderResponse response = UploadOrder(invoice, webSettings);
                    if (response.Success)
                    {
                        string query = @"
UPDATE ExportedInvoiceBatch SET SentDate=GetDate() WHERE ExportedInvoiceBatchGUID = @Guid
UPDATE Betaling SET PurreStatus = @ExportStatus WHERE ID = @InvoiceID";
                        List<SqlParameter> parameters = new List<SqlParameter>
                        {
                            new SqlParameter("@Guid", guid),
                            new SqlParameter("@ExportStatus", (int) PurreAndRemitStatus.Exported),
                            new SqlParameter("@InvoiceID", invoiceID)
                        };
                        DatabaseFactory.ExecuteDataSet(query, null, parameters);

                        success = true;
                        continue;
                    }
                    // A Rivr error with a non-zero ErrorId is shown to the user. In every case,
                    // the method then returns false.
                    if (response.ErrorId != 0)
                    {
                        MessageBox.Show(response.ErrorMessage, "Rivr error " + response.ErrorId, MessageBoxButtons.OK, MessageBoxIcon.Information);
                    }

                    return false;
                }
            }
            catch (Exception ex)
            {
                MessageBox.Show("Exception occurred in UploadToRivr(): \n " + ex.Message, "Rivr error", MessageBoxButtons.OK, MessageBoxIcon.Warning);
                return false;
            }

            return success;
        }

        /// <summary>
        /// Lists the batch's invoices with customer fields and Betaling_ID. The WHERE clause on the
        /// batch GUID keeps only rows that belong to that batch.
        /// </summary>
        private DataSet GetRivrExportedInvoices(Guid exportedInvoiceBatchGUID)
        {
            string query = @"
SELECT PID AS CustomerID, CustomerFirstName, CustomerLastName, CustomerSSN, CustomerPhoneMobile, PaymentLink, Betaling_ID 
FROM ExportedInvoiceBatch 
INNER JOIN ExportedInvoices On ExportedInvoiceBatch.ExportedInvoiceBatchGUID = ExportedInvoices.ExportedInvoiceBatch_GUID 
RIGHT OUTER JOIN Betaling ON ExportedInvoices.Betaling_ID = Betaling.ID
WHERE ExportedInvoiceBatchGUID = @ExportedInvoiceBatchGUID";
            List<SqlParameter> parameters = new List<SqlParameter>
            {
                new SqlParameter("@ExportedInvoiceBatchGUID", exportedInvoiceBatchGUID)
            };
            DataSet ds = DatabaseFactory.ExecuteDataSet(query, null, parameters);
            return ds;
        }

        /// <summary>
        /// Reads ExportFileType for the business itself when useBusinessSetting is true, otherwise
        /// for its enterprise. A missing value counts as 0, which means Rivr export is not enabled.
        /// The Rivr enum value is written into the SQL text as an integer, and the query always
        /// returns exactly one row.
        /// </summary>
        public bool IsRivrDirectExportEnabled(int businessActorID, bool useBusinessSetting)
        {
            string query = @"
DECLARE @EnterpriseID INT 
DECLARE @ExportFileType INT 
DECLARE @RivrExportEnabled INT = 0 

IF @UseBusinessSetting = 1 
    SET @ExportFileType = ISNULL((SELECT ExportFileType FROM EconomySettingActor WHERE ActorID = @ActorID), 0) 
ELSE 
    BEGIN 
        SET @EnterpriseID = (SELECT Enterprise_ID FROM Business WHERE ActorID = @ActorID) 
        SET @ExportFileType = ISNULL((SELECT ExportFileType FROM EconomySettingActor WHERE ActorID = @EnterpriseID), 0) 
    END 

IF @ExportFileType = " + ((int) ExportFormatEnum.Rivr) + @"
    SET @RivrExportEnabled = 1

SELECT @RivrExportEnabled AS ExportEnabled";
            var parameters = new List<SqlParameter>
            {
                new SqlParameter("@ActorID", businessActorID),
                new SqlParameter("@UseBusinessSetting", useBusinessSetting)
            };

            return (int)DatabaseFactory.ExecuteDataSet(query, null, parameters).Tables[0].Rows[0]["ExportEnabled"] != 0;
        }

    }
}
