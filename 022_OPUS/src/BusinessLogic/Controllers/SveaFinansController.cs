/*
 * Sends invoices from the local database to a remote invoicing web service over WCF, downloads
 * payment files from it and confirms them, and checks or deletes remote orders. Every public
 * remote operation first reads per-business URL and credentials through GetWebserviceSettings,
 * then builds a transport-secured client through SveaFinansClient and closes it when done; most
 * calls and responses are logged through XMLSaveHelper. Uploading runs from UploadToSveaFinans
 * through CreateSveaInvoice, which assembles header, customer and rows from SQL queries, into
 * UploadOrder, and on success writes export status, payment link and a possibly changed due date
 * back to the database. Downloading goes through AccountBalancingWithRetry, writes the payment
 * records to a text file, reads a batch number from its first line and only then confirms that
 * batch. Service error codes become user text through GetErrorText, and thrown exceptions through
 * BuildServiceErrorMessage.
 */
#region

using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using System.IO;
using System.Linq;
using System.Net;
using System.ServiceModel;
using System.Text;
using System.Text.RegularExpressions;
using System.Threading;
using OPUS.BusinessLogic.Coordinators;
using OPUS.BusinessLogic.DA;
using OPUS.BusinessLogic.EventArg;
using OPUS.BusinessLogic.Helpers;
using OPUS.Data.Main;
using Resources = OPUS.BusinessLogic.Properties.Resources;

#endregion

namespace OPUS.BusinessLogic.Controllers
{
    /// <summary>
    /// Holds no state besides the two due-day properties; each public operation reads its own
    /// settings and creates, uses and closes its own client, so nothing carries over between calls
    /// except the process-wide TLS setting made in the constructor.
    /// </summary>
    public class SveaFinansController
    {
        /// <summary>
        /// One limit is applied to the received message size, the buffer size and the reader's
        /// string and array quotas; BasicHttpBinding in its default buffered mode requires
        /// MaxBufferSize to equal MaxReceivedMessageSize, so those two must always change together.
        /// </summary>
        private const int SveaMaxMessageSize = 20971520;
        /// <summary>
        /// Days until due for every order built by GetInvoiceHeader; UploadToSveaFinans adds this
        /// to the invoice date to recompute the local due date, so an order dated on the 1st comes
        /// back due on the 15th.
        /// </summary>
        public int DueDays { get; } = 14;
        /// <summary>
        /// Replaces DueDays only for EHF actor types whose rows carry at least one EHF document
        /// reference, as decided in CreateSveaInvoice.
        /// </summary>
        public int EHFDueDays { get; } = 30;

        public SveaFinansController()
        {
            // ServicePointManager.SecurityProtocol is process-wide, so constructing this
            // controller changes the allowed TLS versions for every later
            // ServicePointManager-based connection in the process, not only for this service.
            ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls | SecurityProtocolType.Tls11 | SecurityProtocolType.Tls12;
        }

        /// <summary>
        /// Returns null instead of throwing when the client cannot be constructed, for example when
        /// settings.URL is null or not a valid absolute URI; every caller except CheckOrderStatus
        /// tests for null and reports it as a connection failure.
        /// </summary>
        private SveaFinansWebService.AddDataClient SveaFinansClient(WebserviceSettings settings)
        {
            var binding = new BasicHttpBinding();
            binding.Name = "BasicHttpBinding_IAddData";
            //a secure basichttpbinding-object with transport security
            binding.Security.Mode = BasicHttpSecurityMode.Transport;
            binding.MaxReceivedMessageSize = SveaMaxMessageSize;
            binding.MaxBufferSize = SveaMaxMessageSize;
            binding.ReaderQuotas.MaxStringContentLength = SveaMaxMessageSize;
            binding.ReaderQuotas.MaxArrayLength = SveaMaxMessageSize;
            //attach it to the client
            try
            {
                SveaFinansWebService.AddDataClient client = new SveaFinansWebService.AddDataClient(binding,
                                                                                                   new EndpointAddress(settings.URL));
                return client;
            }
            catch (Exception)
            {
                return null;
            }
        }

        /// <summary>
        /// Sends one finished order and returns the service's response; on any failure it returns a
        /// default response whose Success is false, with exportError set to a fixed resource text,
        /// so callers only need to inspect response.Success and the error string.
        /// </summary>
        private SveaFinansWebService.CreateInvoiceResponse UploadOrder(SveaFinansWebService.Order order, WebserviceSettings webserviceSettings, out string exportError)
        {
            exportError = "";

            SveaFinansWebService.CreateInvoiceResponse response = new SveaFinansWebService.CreateInvoiceResponse();

            var client = SveaFinansClient(webserviceSettings);
            if (client == null)
            {
                exportError = Resources.SveaFinans_Msg_ConnectionFailed;
                return response;
            }

            try
            {
                // The credentials are detached while the order is written to the XML log so the
                // saved copy carries no user name or password, then restored before the real call,
                // which needs them.
                SveaFinansWebService.WcfAccessCredentials credentials = order.WcfAccessCredentials;
                order.WcfAccessCredentials = null;
                XMLSaveHelper.SaveToXML("SveaFinans", order);
                order.WcfAccessCredentials = credentials;
                response = client.CreateOrder(order);
                XMLSaveHelper.SaveToXML("SveaFinans_Response", response);
            }
            catch (Exception ex)
            {
                // The exception detail is dropped here; callers only ever see the generic supplier
                // text for a failed call.
                exportError = GetSveaFinansExceptionMessage();
            }
            finally
            {
                // Errors from Close are swallowed so a failure while closing cannot replace the
                // response that was already received.
                try
                {
                    client.Close();
                }
                catch (Exception ex)
                {
                }
            }

            return response;
        }

        /// <summary>
        /// Shared fallback text used by the upload path whenever a failure has no more specific
        /// message of its own.
        /// </summary>
        private string GetSveaFinansExceptionMessage()
        {
            // Bevidst ikke med vendors navn pga regler i Dataskyddsförordningen samt Consent
            return Resources.InvoiceExportError_MissingResponseFromSupplier;
        }

        /// <summary>
        /// Reads the connection settings of one business from the RegExternalService row for a
        /// fixed service identifier. If several rows match, the last one read wins. SettingsOK is
        /// set only after every field of the loop was cast successfully; a NULL column makes a cast
        /// throw, the empty catch swallows it, and the struct comes back with SettingsOK false,
        /// which every public caller checks before connecting.
        /// </summary>
        private WebserviceSettings GetWebserviceSettings(int businessID)
        {
            WebserviceSettings receivedSettings;
            receivedSettings = new WebserviceSettings();

            string query = "SELECT * FROM RegExternalService WHERE ExternalService_GUID='0FAECCDB-C492-4D84-8F5A-9B0A48FAE8DA' AND Business_ID=@BusinessID";
            List<SqlParameter> parameters = new List<SqlParameter>();
            parameters.Add(new SqlParameter("@BusinessID", businessID));

            // The query runs outside the try, so a database error here propagates to the caller
            // instead of turning into SettingsOK false.
            DataSet credentials = DatabaseFactory.ExecuteDataSet(query, null, parameters, null, 30, CommandType.Text);

            try
            {
                if (credentials.Tables[0].Rows.Count != 0)
                {
                    foreach (DataRow dr in credentials.Tables[0].Rows)
                    {
                        receivedSettings.ProviderExternalID = (int)dr["ExternalSourceID"];
                        receivedSettings.Username = (string)dr["UserName"];
                        receivedSettings.Password = (string)dr["Password"];
                        receivedSettings.URL = (string)dr["URL"];
                    }
                    receivedSettings.SettingsOK = true;
                }
            }
            catch (Exception)
            {
            }
            return receivedSettings;
        }

        /// <summary>
        /// Builds the complete order for one invoice in a fixed order: header and customer first,
        /// then rows, then the EHF switch, then credentials. A null return means the header step
        /// failed, with createError set by GetInvoiceHeader.
        /// </summary>
        private SveaFinansWebService.Order CreateSveaInvoice(Guid exportedInvoiceBatchGUID, int invoiceID, WebserviceSettings webserviceSettings, out string createError)
        {
            short invoiceType;
            var actorType = ActorType.None;
            SveaFinansWebService.Order tmpInvoice = GetInvoiceHeader(exportedInvoiceBatchGUID, invoiceID, out invoiceType, out createError, out actorType);
            if (tmpInvoice == null)
            {
                return null;
            }

            // ProviderExternalId comes from the business settings rather than the invoice, so
            // every order in one upload carries the same provider ID.
            tmpInvoice.ProviderExternalId = webserviceSettings.ProviderExternalID.ToString();

            // invoiceType and actorType come out of the header query, so the row step must run
            // after it; actorType decides whether each row looks up an EHF document reference.
            tmpInvoice.OrderRows = GetOrderRows(invoiceID, invoiceType, actorType);


            if (IsEHFActorType(actorType))
            {
                // EHF delivery is chosen only when at least one row found a reference; an EHF
                // actor without any reference keeps the default delivery and DueDays. The
                // insurance row never has a reference, so it never triggers this.
                if (tmpInvoice.OrderRows.Count(x => x.OrderRowDocumentId != null) > 0)
                {
                    tmpInvoice.InvoiceDelivery = 3; //EHF code
                    tmpInvoice.DaysUntilDue = EHFDueDays; //EHFDueDays = Standard 30 days
                }
            }

            // Credentials are attached last; UploadOrder removes them temporarily while logging
            // the order.
            tmpInvoice.WcfAccessCredentials = GetCredentials(webserviceSettings);

            return tmpInvoice;
        }

        /// <summary>
        /// Creates a new credentials object on each call from the stored user name and password.
        /// </summary>
        private SveaFinansWebService.WcfAccessCredentials GetCredentials(WebserviceSettings webserviceSettings)
        {
            return new SveaFinansWebService.WcfAccessCredentials() { Name = webserviceSettings.Username, Password = webserviceSettings.Password };
        }

        /// <summary>
        /// Reads the exported-invoice row for one invoice in one batch and fills the order header
        /// and its customer, returning invoiceType and actorType for the row step. If the row has
        /// no CustomerNo, headerError is set and null is returned. If the query returns no rows,
        /// the order comes back with unset fields, invoiceType 0 and actorType None rather than
        /// null.
        /// </summary>
        private SveaFinansWebService.Order GetInvoiceHeader(Guid exportedInvoiceBatchGUID, int invoiceID, out short invoiceType, out string headerError, out ActorType actorType)
        {
            invoiceType = 0;
            headerError = "";
            actorType = ActorType.None;

            SveaFinansWebService.Order tmpInvoice = new SveaFinansWebService.Order();

            // For ActorType 1 the CASE columns hold the person's first and last name; for every
            // other actor type CustomerFirstName holds CompanyName and CustomerlastName joins the
            // contact's first and last name with a space. CustomerActor and MainActor sit on the
            // outer side of the join, so their columns are NULL when the invoice's actor has no
            // customer record.
            string query = @"
SELECT ExportedInvoicesGUID, 
       ExportedInvoiceBatch_GUID, 
       Betaling_ID, 
       BusinessActor_ID, 
       InvoiceNumber, 
       InvoiceOCR, 
       InvoiceDate, 
       InvoiceOrgAmount, 
       InvoiceRemainingAmount, 
       InvoiceDueDate, 
       InvoicePayedDate, 
       InvoiceReminderDate, 
       Sender, 
       CostCenter, 
       BusinessOCR, 
       CustomerSSN, 
       CustomerPersonalNumber, 
       CASE Cust.ActorType
       WHEN 1 THEN Cust.FirstName
           ELSE Cust.CompanyName
       END AS CustomerFirstName, 
       CASE Cust.ActorType
       WHEN 1 THEN Cust.LastName
           ELSE ISNULL( Cust.FirstName, '' ) + ' ' + ISNULL( Cust.LastName, '' )
       END AS CustomerlastName, 
       CustomerAddress, 
       CustomerAddress2, 
       CustomerPostalCode, 
       CustomerCity, 
       CustomerPhoneMobile, 
       GuardianSSN, 
       GuardianFirstName, 
       GuardianLastName, 
       GuardianAddress, 
       GuardianAddress2, 
       GuardianPostalCode, 
       GuardianCity, 
       GuardianPhoneHome, 
       GuardianPhoneMobile, 
       PID AS CustomerID,
       ActorType,
       Betaling.PL, 
       Betaling.No AS InvoiceNo,
       Betaling.NoX AS PartInvoiceNo,
       Betaling.Type,
       Betaling.OrderReference,
       Cust.BirthDate,
       Cust.OrgNo,
       CustomerActor.CustomerNo 
FROM   CustomerActor 
       INNER JOIN MainActor AS Cust ON CustomerActor.ActorID = Cust.ActorID 
       RIGHT OUTER JOIN ExportedInvoices 
       INNER JOIN Betaling ON ExportedInvoices.Betaling_ID = Betaling.ID ON Cust.ActorID = Betaling.PID 
WHERE  ExportedInvoiceBatch_GUID = @ExportedInvoiceBatchGUID AND Betaling_ID = @InvoiceID
";

            List<SqlParameter> parameters =
                new List<SqlParameter>
                {
                    new SqlParameter("@ExportedInvoiceBatchGUID", exportedInvoiceBatchGUID),
                    new SqlParameter("@InvoiceID", invoiceID)
                };

            DataSet ds = DatabaseFactory.ExecuteDataSet(query, null, parameters, null, 30, CommandType.Text);

            foreach (DataRow dr in ds.Tables[0].Rows)
            {
                // Unboxing to short requires the Type column to be a smallint; the value picks
                // term (2) or planned (4) numbering and how GetOrderRows reads amounts.
                invoiceType = (short)dr["Type"];

                // Order and invoice ID share one value; a term invoice with number 1234 and part 3
                // gets B-1234-3.
                tmpInvoice.ExternalOrderId = GetInvoiceNumber(dr["InvoiceNo"].ToString(), dr["PartInvoiceNo"].ToString(), invoiceType);
                tmpInvoice.ExternalInvoiceId = tmpInvoice.ExternalOrderId;

                tmpInvoice.InvoiceDate = (DateTime)dr["InvoiceDate"];
                tmpInvoice.DaysUntilDue = DueDays;

                string ocr = dr["InvoiceOCR"].ToString();

                tmpInvoice.ExternalKid = ocr; // Svea wants OCRNo in the SveaFile column, can't be empty, solved by setting the ExternalKid to OCRNo instead, for now.
                tmpInvoice.PrintType = 0;
                tmpInvoice.InvoiceDelivery = 0; //InvoiceDelivery.Email by default (0). Change to 3 (EHF) when supplier with valid EHF reference is specified.
                tmpInvoice.CheckoutType = null;
                tmpInvoice.InvoiceFee = null;
                tmpInvoice.IsSecure = false;

                // A NULL CustomerNo means no customer record joined to the invoice; such an
                // invoice cannot be sent and stops the build below.
                if (dr["CustomerNo"] != DBNull.Value)
                {
                    actorType = (ActorType)dr["ActorType"];

                    SveaFinansWebService.Customer tmpCustomer = new SveaFinansWebService.Customer();

                    int customerNo = (int)dr["CustomerNo"];
                    string firstName = dr["CustomerFirstName"].ToString();
                    string lastName = dr["CustomerLastName"].ToString();
                    string address1 = dr["CustomerAddress"].ToString();
                    string address2 = dr["CustomerAddress2"].ToString();
                    string zipCode = dr["CustomerPostalCode"].ToString();
                    string locality = dr["CustomerCity"].ToString();
                    string mobile = dr["CustomerPhoneMobile"].ToString();

                    // A positive customer number is treated as a private person; zero or a
                    // negative number is treated as a company.
                    if (customerNo > 0)
                    {
                        // Individual Person
                        int patientId = (int)dr["CustomerId"];
                        string ssn = dr["CustomerPersonalNumber"].ToString();

                        // May replace all these values with the guardian's when GuardianSSN is
                        // filled; the patient's own values stay otherwise.
                        GetInvoiceAddress(patientId, ref firstName, ref lastName, ref address1, ref address2, ref zipCode, ref locality, ref mobile, ref ssn, dr);

                        // Dashes are removed before the length test, so 123456-78901 becomes
                        // 12345678901, eleven characters, and the order is flagged IsSecure; any
                        // other length leaves it false.
                        ssn = ssn.Replace("-", "");

                        if (ssn.Length == 11)
                        {
                            tmpInvoice.IsSecure = true;
                        }

                        tmpCustomer.IsCompany = false;
                        tmpCustomer.NationalIdNumber = ssn;
                        tmpCustomer.FirstName = firstName;
                        tmpCustomer.LastName = lastName;
                    }
                    else
                    {
                        // A business
                        tmpCustomer.IsCompany = true;
                        tmpInvoice.CheckoutType = "Direct";
                        // The organisation number is trimmed and stripped of inner spaces, so "
                        // 123 456 789 " becomes 123456789.
                        tmpCustomer.NationalIdNumber = dr["OrgNo"].ToString().Trim().Replace(" ", "");
                        // CustomerFirstName holds CompanyName whenever the actor's ActorType is
                        // not 1, as set up by the CASE in the query.
                        tmpCustomer.CompanyName = dr["CustomerFirstName"].ToString();
                    }

                    // Both address lines share one Street field; a 30-character first line and a
                    // 15-character second line join to 46 characters, which Truncate cuts to 40,
                    // losing the end of the second line.
                    string longAddress = address1;
                    if (!string.IsNullOrWhiteSpace(address2))
                    {
                        longAddress += " " + address2;
                    }

                    // ExternalCustomerId is the patient ID aliased from PID, not the customer
                    // number read above.
                    tmpCustomer.ExternalCustomerId = dr["CustomerID"].ToString();
                    tmpCustomer.Street = Truncate(longAddress, 40); // max 40 chars
                    tmpCustomer.ZipCode = zipCode;
                    tmpCustomer.Locality = Truncate(locality, 20); // max 20 chars
                    tmpCustomer.Phone = mobile;

                    tmpInvoice.Customer = tmpCustomer;
                }
                else
                {
                    // Returning here ends the loop at the first row without a customer number and
                    // discards the partly filled order.
                    headerError = Resources.SveaFinans_Msg_CustomerNoMissing;
                    return null;
                }
            }
            return tmpInvoice;
        }

        /// <summary>
        /// Builds the order rows from the Journal lines of one invoice. Term and planned invoices
        /// send a single journal line priced from FaktHon; other invoices send every line whose
        /// Kode is not 22000, priced from Hon. A nonzero sum of FKHon over the lines adds one
        /// insurance row at the end.
        /// </summary>
        private SveaFinansWebService.OrderRow[] GetOrderRows(int invoiceID, short invoiceType, ActorType actorType)
        {
            bool isTermOrPlanned = IsTermInvoice(invoiceType) || IsPlannedInvoice(invoiceType);
            List<SveaFinansWebService.OrderRow> orderRows = new List<SveaFinansWebService.OrderRow>();

            double insuranceAmount = 0;

            List<SqlParameter> topParam =
                new List<SqlParameter>
                {
                    new SqlParameter("@InvoiceID", invoiceID)
                };

            DataSet tmpOrderRow = new DataSet();

            if (isTermOrPlanned)
            {
                tmpOrderRow = DatabaseFactory.ExecuteDataSet("SELECT TOP 1 * FROM Journal WHERE FaktID = @InvoiceID", null, topParam, null, 30, CommandType.Text);
            }
            else
            {
                tmpOrderRow = DatabaseFactory.ExecuteDataSet("SELECT * FROM Journal WHERE FaktID = @InvoiceID AND Kode NOT IN (22000)", null, topParam, null, 30, CommandType.Text);
            }

            foreach (DataRow drOrderRow in tmpOrderRow.Tables[0].Rows)
            {
                SveaFinansWebService.OrderRow orderRow = new SveaFinansWebService.OrderRow();
                // The description is the journal date in the current culture's short format, a
                // space, then UtskTekst when present, otherwise Tekst; a ten-character date plus a
                // space plus a 190-character text makes 201 characters, which Truncate cuts to
                // 200.
                string description = ((DateTime)drOrderRow["Dato"]).ToShortDateString() + " ";
                if (drOrderRow["UtskTekst"] != DBNull.Value)
                {
                    description += drOrderRow["UtskTekst"]?.ToString();
                }
                else
                {
                    description += drOrderRow["Tekst"]?.ToString();
                }

                orderRow.Description = Truncate(description, 200); // max 200 chars
                orderRow.ExternalOrderRowId = drOrderRow["ID"].ToString();
                orderRow.Name = drOrderRow["TakstIDText"].ToString();
                orderRow.NumberOfUnits = 1;

                string fieldToRead = "Hon";
                if (isTermOrPlanned)
                {
                    fieldToRead = "FaktHon";
                }

                // The unboxing cast requires a float column; a NULL amount throws here, and the
                // exception ends the whole upload through the catch in UploadToSveaFinans.
                double pricePerUnit = (double)drOrderRow[fieldToRead];

                // Prices are always sent positive and the sign moves to the unit count: Hon -250
                // becomes PricePerUnit 250 with NumberOfUnits -1.
                if (pricePerUnit < 0) //debet
                {
                    pricePerUnit = -pricePerUnit;
                    orderRow.NumberOfUnits = -orderRow.NumberOfUnits; //copy of a credit-invoice should be a debet
                }

                orderRow.PricePerUnit = (decimal)pricePerUnit;
                orderRow.PricePerUnitWithVat = false;
                orderRow.VatPercent = 0;

                if (IsEHFActorType(actorType))
                {
                    // Stores null when no other-payer invoice or no EHF reference is found, which
                    // CreateSveaInvoice counts as no reference.
                    orderRow.OrderRowDocumentId = GetEHFReference(drOrderRow);
                }
                orderRows.Add(orderRow);
                // FKHon is summed over all lines, so lines with 300 and -100 give one insurance
                // row of 200.
                if (drOrderRow["FKHon"] != DBNull.Value)
                {
                    insuranceAmount += (double)drOrderRow["FKHon"];
                }
            }

            // A zero sum, including lines that cancel each other out, adds no insurance row.
            if (insuranceAmount != 0)
            {
                orderRows.Add(AddInsuranceRow(insuranceAmount));
            }

            return orderRows.ToArray();
        }

        /// <summary>
        /// Reads the journal and other-payer IDs from a Journal row and drops the extra outputs of
        /// the public overload. AnBetID is unboxed directly, so a NULL value throws.
        /// </summary>
        private string GetEHFReference(DataRow dataRow)
        {
            int journalID = (int)dataRow["ID"];
            int otherPayerID = (int)dataRow["AnBetID"];
            int invoiceID;
            int patientID;
            int invoiceNo;

            return GetEHFReference(journalID, otherPayerID, out invoiceID, out patientID, out invoiceNo);
        }

        /// <summary>
        /// Finds the invoice of another Journal line with the same other-payer ID but a different
        /// journal ID, and returns that invoice's EHFReference together with its ID, patient and
        /// number. The three outputs stay 0 when nothing is found or a column is NULL, and the
        /// return is null both when no invoice matches and when its reference is null or empty.
        /// </summary>
        public string GetEHFReference(int journalID, int otherPayerID, out int invoiceID, out int patientID, out int invoiceNo)
        {
            invoiceID = 0;
            patientID = 0;
            invoiceNo = 0;

            List<SqlParameter> parameters = new List<SqlParameter>
            {
                new SqlParameter("@JournalID", journalID),
                new SqlParameter("@OtherPayerID", otherPayerID)
            };

            var otherPayerEntries = DatabaseFactory.ExecuteDataSet(@"
SELECT ID, EHFReference, PID, No
FROM Betaling
WHERE ID = (SELECT TOP 1 FaktID
            FROM Journal
            WHERE AnBetID = @OtherPayerID AND ID <> @JournalID)
", null, parameters, null, 30, CommandType.Text);

            if (otherPayerEntries.Tables.Count == 0 || otherPayerEntries.Tables[0].Rows.Count == 0)
            {
                return null;
            }

            DataRow dataRow = otherPayerEntries.Tables[0].Rows[0];

            invoiceID = (dataRow["ID"] != DBNull.Value) ? (int)dataRow["ID"] : 0;
            patientID = (dataRow["PID"] != DBNull.Value) ? (int)dataRow["PID"] : 0;
            invoiceNo = (dataRow["No"] != DBNull.Value) ? (int)dataRow["No"] : 0;

            string ehfReference = dataRow["EHFReference"] as string;
            if (!String.IsNullOrEmpty(ehfReference))
            {
                return ehfReference;
            }
            return null;
        }


        /// <summary>
        /// Builds the insurance row from the summed FKHon amount, keeping the price positive and
        /// putting the sign on the unit count as GetOrderRows does for journal rows: a sum of 300
        /// becomes price 300 with -1 unit, a sum of -300 becomes price 300 with +1 unit under the
        /// reversal description. Its ExternalOrderRowId is the fixed value 0 since it has no
        /// journal line.
        /// </summary>
        private SveaFinansWebService.OrderRow AddInsuranceRow(double insuranceAmount)
        {
            SveaFinansWebService.OrderRow insuranceRow = new SveaFinansWebService.OrderRow();
            if (insuranceAmount > 0)
            {
                insuranceRow.Description = "Trygderefusjon";
                insuranceRow.PricePerUnit = (decimal)insuranceAmount;
                insuranceRow.NumberOfUnits = -1;
            }
            else
            {
                insuranceRow.Description = "Tilbakeføring: Trygderefusjon";
                insuranceRow.PricePerUnit = (decimal)(-insuranceAmount);
                insuranceRow.NumberOfUnits = 1;
            }
            insuranceRow.PricePerUnitWithVat = false;
            insuranceRow.VatPercent = 0;
            insuranceRow.ExternalOrderRowId = "0";
            return insuranceRow;
        }

        /// <summary>
        /// Cuts text to at most maxChars characters, so Truncate("abcdef", 4) gives abcd and
        /// shorter text is returned unchanged. A null text throws, so callers pass strings built by
        /// ToString or concatenation.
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
        /// Type 2 selects B- numbering and the single-line FaktHon reading in GetOrderRows.
        /// </summary>
        private bool IsTermInvoice(short invoiceTpye)
        {
            return invoiceTpye == 2;
        }

        /// <summary>
        /// Type 4 selects BP- numbering and is read like a term invoice in GetOrderRows.
        /// </summary>
        private bool IsPlannedInvoice(short invoiceTpye)
        {
            return invoiceTpye == 4;
        }

        /// <summary>
        /// A planned invoice 1234 part 2 becomes BP-1234-2; any other type, including 0 when the
        /// header query found no row, returns the plain invoice number.
        /// </summary>
        private string GetInvoiceNumber(string invoiceNo, string partInvoiceNo, short invoiceType)
        {
            if (IsTermInvoice(invoiceType))
            {
                return "B-" + invoiceNo + "-" + partInvoiceNo;
            }
            if (IsPlannedInvoice(invoiceType))
            {
                return "BP-" + invoiceNo + "-" + partInvoiceNo;
            }
            return invoiceNo;
        }

        /// <summary>
        /// Writes the payment records of a download to a text file and returns its full path, or an
        /// empty string when the response has no records or their text is empty; the caller reads
        /// an empty string as no file. The name combines the provider ID and local time to the
        /// second, so provider 42 gives SveaFinans_42_ followed by a yyyyMMddHHmmss stamp and .txt,
        /// and StreamWriter overwrites a file of the same name.
        /// </summary>
        private string GetOCRFileFromPaymentRecords(SveaFinansWebService.AccountBalancingResponse accountBalancingResponse, string providerExternalID)
        {
            if (accountBalancingResponse.PaymentRecords == null)
            {
                return "";
            }

            //Spara upp alla mottagna betalningar till fil.
            string filePath = @"C:\OpusLogFiles\OCR";

            // The fixed folder is created on first use so the write below does not fail on a new
            // machine.
            if (!Directory.Exists(filePath))
            {
                Directory.CreateDirectory(filePath);
            }

            string fileName = providerExternalID + "_" + DateTime.Now.ToString("yyyyMMddHHmmss");
            string ocrText = accountBalancingResponse.PaymentRecords.InnerText.ToString();

            string paymentFileName = "";
            if (!string.IsNullOrEmpty(ocrText))
            {
                paymentFileName = Path.Combine(filePath, "SveaFinans_" + fileName + ".txt");
                using (StreamWriter outfile = new StreamWriter(paymentFileName))
                {
                    outfile.Write(ocrText);
                }
            }
            return paymentFileName;
        }

        /// <summary>
        /// When GuardianSSN is filled, replaces every recipient field with the guardian's so the
        /// invoice is addressed to the guardian. The guardian's full name goes into firstname and
        /// lastname becomes a note naming the patient: patient P1 P2 with guardian G1 G2 yields
        /// first name G1 G2 and last name (Foresatt for P1 P2 ). A NULL GuardianSSN gives an empty
        /// string from ToString and leaves every value unchanged.
        /// </summary>
        private void GetInvoiceAddress(int patientId, ref string firstname, ref string lastname, ref string address1, ref string address2, ref string zipCode,
                                       ref string locality, ref string mobile, ref string ssn, DataRow dataRow)
        {
            if (String.IsNullOrEmpty(dataRow["GuardianSSN"].ToString()))
            {
                return;
            }

            // The patient's name has to be captured before firstname and lastname are overwritten
            // below.
            string tmpName = firstname + " " + lastname;

            firstname = dataRow["GuardianFirstName"].ToString();
            lastname = dataRow["GuardianLastName"].ToString();
            address1 = dataRow["GuardianAddress"].ToString();
            address2 = dataRow["GuardianAddress2"].ToString();
            zipCode = dataRow["GuardianPostalCode"].ToString();
            locality = dataRow["GuardianCity"].ToString();
            mobile = dataRow["GuardianPhoneMobile"].ToString();
            // The guardian's number replaces the patient's, so the IsSecure length test in
            // GetInvoiceHeader then applies to the guardian's number.
            ssn = dataRow["GuardianSSN"].ToString();
            firstname += " " + lastname;
            lastname = "(Foresatt for " + tmpName + " )";
        }

        /// <summary>
        /// Reads the batch number from the first line of the written payment file: when the six
        /// characters from zero-based position 2 equal 000010, the seven characters from position
        /// 16 are parsed as the number; otherwise -1 tells the caller the ID is unreadable. An
        /// empty file makes First throw, a matching line shorter than 23 characters makes Substring
        /// throw, and non-digits make Parse throw; all of these reach the catch in
        /// DownloadRemitsFromSveaFinans.
        /// </summary>
        private long GetBatchID(string paymentFileName)
        {
            string firstLine = File.ReadLines(paymentFileName).First();
            if (firstLine.Substring(2, 6) == "000010")
            {
                return Int64.Parse(firstLine.Substring(16, 7));
            }
            return -1;
        }

        /// <summary>
        /// Maps known service error codes to localized resource texts and passes the service's own
        /// message through for any other code; 2000 to 2006 except 2004 share one text, so 2003
        /// gives the same text as 2000, while an unlisted code such as 9999 returns errorMessage
        /// unchanged.
        /// </summary>
        private string GetErrorText(int errorId, string errorMessage)
        {
            switch (errorId)
            {
                case 1044:
                    return Resources.SveaFinans_Error1044;
                case 1058:
                    return Resources.InvoiceExportError_InvoiceAlreadyUploaded;
                case 1073:
                    return Resources.SveaFinans_Error1073;
                case 7000:
                    return Resources.SveaFinans_Error7000;
                case 7001:
                    return Resources.SveaFinans_Error7001;
                case 2000:
                case 2001:
                case 2002:
                case 2003:
                case 2005:
                case 2006:
                    return Resources.SveaFinans_Error2000;
                case 2004:
                    return Resources.SveaFinans_Error2004;
                case 7100:
                    return Resources.SveaFinans_Error7100;
                case 7101:
                    return Resources.SveaFinans_Error7101;
                case 7102:
                    return Resources.SveaFinans_Error7102;
                case 7103:
                    return Resources.SveaFinans_Error7103;
                case 7104:
                    return Resources.SveaFinans_Error7104;
                case 7105:
                    return Resources.SveaFinans_Error7105;
                default:
                    return errorMessage;
            }
        }

        // Builds a user-readable error message from an exception thrown during a call to the SveaFinans
        // web service. Picks the most informative cause in the exception chain: a SOAP fault (with its
        // error code) wins, then an HTTP error, then a timeout, then a protocol problem (e.g. the
        // endpoint returning an HTML document instead of a SOAP response).
        private string BuildServiceErrorMessage(Exception ex)
        {
            // 1) SOAP fault -- the service was reached and reported a problem; show its code and reason text.
            FaultException fault = FindInner<FaultException>(ex);
            if (fault != null)
            {
                // The fault code name is added in parentheses only when present; the fault's
                // Message is the reason text sent by the service.
                string codeName = (fault.Code != null && fault.Code.Name != null) ? " (" + fault.Code.Name + ")" : "";
                return string.Format(Resources.SveaFinans_Msg_SoapFault, codeName, fault.Message);
            }

            // 2) HTTP-level error response (nice to have the status code rather than a WCF message).
            string httpInfo = "";
            WebException webEx = FindInner<WebException>(ex);
            if (webEx != null && webEx.Response is HttpWebResponse)
            {
                HttpWebResponse resp = (HttpWebResponse)webEx.Response;
                // httpInfo is built before the checks below so the endpoint, timeout, HTML and
                // fallback messages can all carry the status, for example (HTTP 503
                // ServiceUnavailable).
                httpInfo = " (HTTP " + ((int)resp.StatusCode) + " " + resp.StatusCode + ")";
            }

            // 3) Could not reach the endpoint at all.
            if (FindInner<EndpointNotFoundException>(ex) != null)
            {
                return string.Format(Resources.SveaFinans_Msg_CannotReach, httpInfo);
            }

            // 4) Took too long to get a response (usually a slow connection or an overloaded supplier site).
            if (FindInner<TimeoutException>(ex) != null)
            {
                return string.Format(Resources.SveaFinans_Msg_TimedOut, httpInfo);
            }

            // 5) Got some response back, but it wasn't SOAP (e.g. an HTML error or maintenance page).
            string msg = ex.Message ?? "";
            // The text/html test also covers failures whose chain holds no ProtocolException but
            // whose message names that content type.
            if (FindInner<ProtocolException>(ex) != null || msg.IndexOf("text/html", StringComparison.OrdinalIgnoreCase) >= 0)
            {
                string pageTitle = ExtractHtmlTitle(msg);
                string pageInfo = string.IsNullOrEmpty(pageTitle) ? "" : " [" + pageTitle + "]";
                return string.Format(Resources.SveaFinans_Msg_HtmlInsteadOfSoap, httpInfo, pageInfo);
            }

            // 6) Fallback: keep the original (verbose) detail, trimmed of the raw body dump.
            int dumpStart = msg.IndexOf("The first 1024 bytes", StringComparison.OrdinalIgnoreCase);
            if (dumpStart > 0)
            {
                msg = msg.Substring(0, dumpStart).TrimEnd();
            }
            return msg + httpInfo;
        }

        /// <summary>
        /// Walks from the given exception through InnerException and returns the outermost one
        /// assignable to T, so derived types match too, for example a FaultException&lt;TDetail&gt;
        /// counts as a FaultException; returns null when none matches or ex is null.
        /// </summary>
        private static T FindInner<T>(Exception ex) where T : Exception
        {
            while (ex != null)
            {
                T match = ex as T;
                if (match != null)
                {
                    return match;
                }
                ex = ex.InnerException;
            }
            return null;
        }

        /// <summary>
        /// Returns the trimmed text of the first title element, matched case-insensitively and
        /// across line breaks, so a title holding " Maintenance " gives Maintenance; no title or
        /// empty input gives an empty string.
        /// </summary>
        private static string ExtractHtmlTitle(string html)
        {
            if (string.IsNullOrEmpty(html))
            {
                return "";
            }
            Match m = Regex.Match(html, "<title>(.*?)</title>", RegexOptions.IgnoreCase | RegexOptions.Singleline);
            return m.Success ? m.Groups[1].Value.Trim() : "";
        }

        // The supplier's API intermittently accepts a connection but returns no response
        // (the .NET connection is closed with "Underlying connection being closed"), which
        // surfaces here as an empty ServiceModel.ProtocolException. Calling the same endpoint
        // again a second or two later usually succeeds, so retry once on such transient
        // communication failures before giving up.
        private SveaFinansWebService.AccountBalancingResponse AccountBalancingWithRetry(SveaFinansWebService.AddDataClient client,
            SveaFinansWebService.WcfAccessCredentials credentials, string providerExternalId, List<string> infoMessages)
        {
            // With two attempts the loop sleeps at most once, for 2000 ms; it has no exit
            // condition of its own and leaves only by returning a response or rethrowing.
            const int MaxAttempts = 2;
            for (int attempt = 1; ; attempt++)
            {
                try
                {
                    return client.AccountBalancing(credentials, providerExternalId, null, true, SveaFinansWebService.ReturnFormat.OCR);
                }
                catch (Exception ex)
                {
                    if (attempt >= MaxAttempts || !IsTransientServiceError(ex))
                    {
                        // throw; rethrows the same exception object with its stack trace, so the
                        // caller's catch builds its message from the full inner-exception chain.
                        throw;
                    }
                    // The retry is recorded before waiting, so the caller's messages show the
                    // first failure even when the second attempt succeeds.
                    infoMessages.Add("[INFO] " + string.Format(Resources.SveaFinans_Msg_NoResponseRetrying, ShortTransientReason(ex)));
                    Thread.Sleep(2000);
                }
            }
        }

        /// <summary>
        /// FaultException derives from CommunicationException, so the fault check has to come first
        /// or every SOAP fault would be retried. EndpointNotFoundException and ProtocolException
        /// are CommunicationExceptions and therefore are retried.
        /// </summary>
        private static bool IsTransientServiceError(Exception ex)
        {
            // A supplier-side SOAP fault is a real answer, not a communication hiccup -- don't retry.
            if (FindInner<FaultException>(ex) != null)
            {
                return false;
            }
            return FindInner<CommunicationException>(ex) != null || FindInner<TimeoutException>(ex) != null;
        }

        /// <summary>
        /// Builds the short reason for the retry message, preferring an HTTP status such as HTTP
        /// 502, then the timeout text, then the generic no-response text.
        /// </summary>
        private static string ShortTransientReason(Exception ex)
        {
            WebException webEx = FindInner<WebException>(ex);
            if (webEx != null && webEx.Response is HttpWebResponse)
            {
                return "HTTP " + ((int)((HttpWebResponse)webEx.Response).StatusCode);
            }
            if (FindInner<TimeoutException>(ex) != null)
            {
                return Resources.SveaFinans_Msg_ReasonTimeout;
            }
            return Resources.SveaFinans_Msg_ReasonNoResponse;
        }

        /// <summary>
        /// Returns the order identifier as the last path segment of the stored PaymentLink without
        /// its trailing slash, so a link whose path is /order/abc123/ yields abc123. No row gives
        /// an empty string; a NULL or empty link becomes an empty string that the Uri constructor
        /// rejects, and DeleteOrder's catch reports that exception.
        /// </summary>
        private string GetOrderGUID(int invoiceId)
        {
            string command = "SELECT PaymentLink FROM Betaling WHERE ID = @InvoiceId";

            List<SqlParameter> orderParams = new List<SqlParameter>
            {
                new SqlParameter("@InvoiceID", invoiceId)
            };

            DataSet ds = DatabaseFactory.ExecuteDataSet(command, null, orderParams, null, 30, CommandType.Text);

            if (ds == null || ds.Tables.Count <= 0 || ds.Tables[0].Rows.Count <= 0)
            {
                return "";
            }

            Uri paymentLink = new Uri(Convert.ToString(ds.Tables[0].Rows[0]["PaymentLink"]));
            return paymentLink.Segments.LastOrDefault()?.TrimEnd('/');
        }

        /// <summary>
        /// Overload for callers that need only the file name; the detailed messages are discarded.
        /// </summary>
        public bool DownloadRemitsFromSveaFinans(int businessID, out string paymentFileName)
        {
            List<string> infoMessages;
            return DownloadRemitsFromSveaFinans(businessID, out paymentFileName, out infoMessages);
        }

        /// <summary>
        /// Downloads waiting payment records, saves them to a file and confirms their batch to the
        /// service. The return value is true whenever the exchange finished without an exception,
        /// even when the service answered with an error or no data; paymentFileName is non-empty
        /// only when a file was written, and infoMessages carries [OK], [INFO] and [ERR] lines
        /// describing each step.
        /// </summary>
        public bool DownloadRemitsFromSveaFinans(int businessID, out string paymentFileName, out List<string> infoMessages)
        {
            paymentFileName = "";

            infoMessages = new List<string>();

            WebserviceSettings remitsSettings = GetWebserviceSettings(businessID);
            if (!remitsSettings.SettingsOK)
            {
                infoMessages.Add("[ERR] " + Resources.SveaFinans_Msg_MissingSettings);
                return false;
            }

            var client = SveaFinansClient(remitsSettings);
            if (client == null)
            {
                infoMessages.Add("[ERR] " + Resources.SveaFinans_Msg_ConnectionFailed);
                return false;
            }

            bool returnValue = false;
            // The default response stays in place whenever no confirmation is sent.
            SveaFinansWebService.ConfirmDownloadedBatchResponse confirmResponse = new SveaFinansWebService.ConfirmDownloadedBatchResponse();

            try
            {
                SveaFinansWebService.WcfAccessCredentials credentials = GetCredentials(remitsSettings);

                // Retry once on a transient communication failure -- the supplier's endpoint
                // intermittently drops the first request and answers the second.
                SveaFinansWebService.AccountBalancingResponse accountBalancingResponse = AccountBalancingWithRetry(client, credentials,
                                                                                                                    remitsSettings.ProviderExternalID.ToString(), infoMessages);

                // The raw response is logged before any of its fields are read.
                XMLSaveHelper.SaveToXML("SveaFinans_OCR", accountBalancingResponse);

                if (accountBalancingResponse.Success)
                {
                    // Batch-level message from the supplier (informational, e.g. "no payments today" / "download manually").
                    if (!string.IsNullOrEmpty(accountBalancingResponse.ErrorMessage))
                    {
                        infoMessages.Add("[INFO] Svea: " + accountBalancingResponse.ErrorMessage);
                    }

                    paymentFileName = GetOCRFileFromPaymentRecords(accountBalancingResponse, remitsSettings.ProviderExternalID.ToString());

                    if (!string.IsNullOrEmpty(paymentFileName))
                    {
                        infoMessages.Add("[OK] " + Resources.SveaFinans_Msg_FileReceived);

                        //-------------------------------------------------------------
                        //Sänder kvittens att ett dataset har hämtats
                        //-------------------------------------------------------------
                        long batchID = GetBatchID(paymentFileName);

                        // Confirmation is sent only after the file is on disk and its batch number
                        // was read, so a batch is never acknowledged before it is saved; an
                        // unreadable ID leaves the batch unconfirmed and logs the file name
                        // instead.
                        if (batchID < 0)
                        {
                            string infoText = string.Format(Resources.SveaFinans_Msg_BatchIdUnreadable, Path.GetFileName(paymentFileName));
                            // Första raden innehåller inget BatchID..?
                            infoMessages.Add("[ERR] " + infoText);
                            XMLSaveHelper.SaveToXML("SveaFinans_Confirmation_InvalidBatchId", paymentFileName);
                        }
                        else
                        {
                            XMLSaveHelper.SaveToXML("SveaFinans_Confirmation", batchID);
                            confirmResponse = client.ConfirmDownloadedBatch(credentials, remitsSettings.ProviderExternalID.ToString(), batchID);
                            XMLSaveHelper.SaveToXML("SveaFinans_Confirmation_Response", confirmResponse);

                            if (!string.IsNullOrEmpty(confirmResponse.ErrorMessage))
                            {
                                infoMessages.Add("[INFO] Svea: " + confirmResponse.ErrorMessage);
                            }

                            // Either a nonzero ErrorId or Success false counts as not confirmed;
                            // GetErrorText supplies the text, falling back to the service's own
                            // message.
                            if (confirmResponse.ErrorId != 0 || !confirmResponse.Success)
                            {
                                infoMessages.Add("[ERR] " + string.Format(Resources.SveaFinans_Msg_BatchNotConfirmed, batchID, confirmResponse.ErrorId,
                                                                          GetErrorText(confirmResponse.ErrorId, confirmResponse.ErrorMessage)));
                            }
                            else
                            {
                                infoMessages.Add("[OK] " + string.Format(Resources.SveaFinans_Msg_BatchConfirmed, batchID));
                            }
                        }
                    }
                    else
                    {
                        infoMessages.Add("[INFO] " + Resources.SveaFinans_Msg_NoFileToDownload);
                    }
                }
                else
                {
                    // Codes 7000 and 7001 are reported as information, any other nonzero code as
                    // an error, and code 0 with Success false as no payment data.
                    if (accountBalancingResponse.ErrorId == 7000 || accountBalancingResponse.ErrorId == 7001)
                    {
                        infoMessages.Add("[INFO] " + string.Format(Resources.SveaFinans_Msg_ResponseInfo, accountBalancingResponse.ErrorId,
                                                      GetErrorText(accountBalancingResponse.ErrorId, accountBalancingResponse.ErrorMessage)));
                    }
                    else
                    {
                        if (accountBalancingResponse.ErrorId != 0)
                        {
                            infoMessages.Add("[ERR] " + string.Format(Resources.SveaFinans_Msg_ErrorInfo, accountBalancingResponse.ErrorId,
                                                          GetErrorText(accountBalancingResponse.ErrorId, accountBalancingResponse.ErrorMessage)));
                        }
                        else
                        {
                            infoMessages.Add("[INFO] " + Resources.SveaFinans_Msg_NoPaymentData);
                        }
                    }
                }
                // Reached for every answer the service gave, including the error answers handled
                // above.
                returnValue = true;
            }
            catch (Exception ex)
            {
                // The user sees the condensed message, while the full exception text goes to the
                // XML log.
                infoMessages.Add("[ERR] " + BuildServiceErrorMessage(ex));
                XMLSaveHelper.SaveToXML("SveaFinans_Download_Exception", ex.ToString());
            }
            finally
            {
                //Close the port as usual instead of aborting all orders
                try
                {
                    // Close can itself throw on a faulted channel; Abort then releases the channel
                    // without the closing exchange.
                    client.Close();
                }
                catch (Exception ex)
                {
                    client.Abort();
                }
            }
            return returnValue;
        }

        /// <summary>
        /// Missing settings and any exception from the call both yield a default-constructed
        /// response, and the exception is swallowed without a message or log entry.
        /// </summary>
        public SveaFinansWebService.CheckOrderStatusResponse CheckOrderStatus(int businessID, string externalOrderID)
        {
            SveaFinansWebService.CheckOrderStatusResponse checkOrderResponse = new SveaFinansWebService.CheckOrderStatusResponse();

            WebserviceSettings remitsSettings = GetWebserviceSettings(businessID);
            if (!remitsSettings.SettingsOK)
            {
                return checkOrderResponse;
            }

            var client = SveaFinansClient(remitsSettings);

            try
            {
                SveaFinansWebService.WcfAccessCredentials credentials = GetCredentials(remitsSettings);
                checkOrderResponse = client.CheckOrderStatus(remitsSettings.ProviderExternalID.ToString(), externalOrderID, credentials);
            }
            catch (Exception ex)
            {
            }
            finally
            {
                client.Close();
            }

            return checkOrderResponse;
        }

        /// <summary>
        /// Uploads the invoices of one export batch one at a time; each is built, sent and on
        /// success marked exported before the next starts. The first invoice that cannot be built
        /// or is rejected stops the loop with false and exportError set, leaving earlier invoices
        /// already marked. The result is true only when the batch had at least one row and every
        /// row was sent; an empty batch returns false with the generic message.
        /// </summary>
        public bool UploadToSveaFinans(Guid guid, int businessID, out string exportError)
        {
            exportError = "";

            WebserviceSettings webserviceSettings = GetWebserviceSettings(businessID);
            if (!webserviceSettings.SettingsOK)
            {
                exportError = Resources.SveaFinans_Msg_MissingSettings;
                return false;
            }

            bool exportSuccess = false;

            try
            {
                DataSet toBeSent = GetSveaFinansExportedInvoices(guid);

                foreach (DataRow dr in toBeSent.Tables[0].Rows)
                {
                    int invoiceID = (int)dr["Betaling_ID"];
                    string createError = "";
                    var svea = CreateSveaInvoice(guid, invoiceID, webserviceSettings, out createError);

                    if (svea != null)
                    {
                        string uploadError = "";
                        var response = UploadOrder(svea, webserviceSettings, out uploadError);

                        if (response.Success)
                        {
                            //Updatera alla invoice med rätt EXPORT_STATUS ('exported')
                            StringBuilder query = new StringBuilder();
                            // The batch and exported-invoice dates are set again on every
                            // successful invoice, so they end up holding the time of the last
                            // success; only the Betaling update is specific to this invoice,
                            // storing export status 4 and the payment link returned by the
                            // service.
                            query.Append("UPDATE ExportedInvoiceBatch SET SentDate=GetDate() WHERE ExportedInvoiceBatchGUID = @Guid ");
                            query.Append("UPDATE ExportedInvoices SET ExportedDate = GetDate() WHERE ExportedInvoiceBatch_GUID = @Guid ");
                            query.Append("UPDATE Betaling SET PurreStatus = @ExportStatus, PaymentLink = @PaymentLink WHERE ID = @InvoiceID");

                            List<SqlParameter> sqlParameters = new List<SqlParameter>();
                            sqlParameters.Add(new SqlParameter("@Guid", guid));
                            sqlParameters.Add(new SqlParameter("@ExportStatus", 4));
                            sqlParameters.Add(new SqlParameter("@PaymentLink", response.PaymentLink));
                            sqlParameters.Add(new SqlParameter("@InvoiceID", invoiceID));

                            DatabaseFactory.ExecuteDataSet(query.ToString(), null, sqlParameters, null, 30, CommandType.Text);

                            //Uppdaterar DueDate i Opus med det Duedatum som angivits i betalningserbjudandet om det skiljer från dagens då det skickas.
                            DateTime oldDueDate = ((DateTime)dr["DueDate"]).Date;
                            // The new due date is the order's InvoiceDate plus DaysUntilDue, 14 or
                            // 30 for EHF; an invoice dated the 1st with 14 days yields the 15th,
                            // and any difference from the stored DueDate triggers a local update
                            // and a journal line.
                            DateTime newDueDate = svea.InvoiceDate.Value.AddDays(svea.DaysUntilDue.Value).Date;
                            if ( oldDueDate != newDueDate )
                            {
                                InvoiceController invoiceController = new InvoiceController();
                                invoiceController.UpdateDueDate( invoiceID, newDueDate );
                                // The same event args object posted on the global queue supplies
                                // the employee, business and user IDs for the journal line.
                                OpusGlobalEventArgs e = new OpusGlobalEventArgs();
                                MessageBroker.Instance().PostMessage(this, e, MessageQueues.GLOBAL);
                                //Fakturan %1 har ändrat förfallodatum  %2 till %3 i Svea.
                                string journalText = string.Format( Resources.Journal_SveaDueDateChanged, oldDueDate.ToShortDateString(), newDueDate.ToShortDateString(), svea.ExternalOrderId );

                                JournalController jc = new JournalController();
                                jc.InsertInvoiceJournalLine( invoiceID, journalText, e.ActiveEmployeeLicenceID, e.ActiveBusinessBLID, e.ActiveUserID, null );
                            }
                            exportSuccess = true;
                        }
                        else
                        {
                            // exportError is chosen in order: the connection or call error from
                            // UploadOrder, then the mapped service error code, then the generic
                            // supplier text when both are empty.
                            if (!string.IsNullOrEmpty(uploadError))
                            {
                                exportError = uploadError;
                            }
                            else if (response.ErrorId != 0)
                            {
                                exportError = GetErrorText(response.ErrorId, response.ErrorMessage);
                            }

                            if (string.IsNullOrWhiteSpace(exportError))
                            {
                                exportError = GetSveaFinansExceptionMessage();
                            }

                            return false;
                        }
                    }
                    else
                    {
                        // A null build result carries GetInvoiceHeader's message, such as the
                        // missing customer number, or the generic text when none was set.
                        exportError = string.IsNullOrWhiteSpace(createError) ? GetSveaFinansExceptionMessage() : createError;
                        return false;
                    }
                }
            }
            catch (Exception ex)
            {
                // Database errors and row-building errors inside the loop end here with the raw
                // exception message.
                exportError = "Exception occurred in UploadToSveaFinans(): \n " + ex.Message;
                return false;
            }

            if (!exportSuccess && string.IsNullOrWhiteSpace(exportError))
            {
                exportError = GetSveaFinansExceptionMessage();
            }

            return exportSuccess;
        }


        /// <summary>
        /// Lists the invoices of one export batch with contact fields, payment link and the
        /// invoice's current due date taken from Forfall; UploadToSveaFinans reads Betaling_ID and
        /// DueDate from each row.
        /// </summary>
        public DataSet GetSveaFinansExportedInvoices(Guid exportedInvoiceBatchGUID)
        {
            StringBuilder query = new StringBuilder();
            
            query.Append("SELECT PID AS CustomerID, CustomerFirstName, CustomerLastName, CustomerSSN, CustomerPhoneMobile, PaymentLink, Betaling_ID, GuardianSSN, GuardianPhoneMobile, Betaling.Forfall AS DueDate ");
            query.Append("FROM ExportedInvoiceBatch ");
            query.Append("INNER JOIN ExportedInvoices On ExportedInvoiceBatch.ExportedInvoiceBatchGUID = ExportedInvoices.ExportedInvoiceBatch_GUID ");
            query.Append("RIGHT OUTER JOIN Betaling ON ExportedInvoices.Betaling_ID = Betaling.ID ");
            query.Append("WHERE ExportedInvoiceBatchGUID = @ExportedInvoiceBatchGUID");
          
            List<SqlParameter> parameters = new List<SqlParameter>();
            parameters.Add(new SqlParameter("@ExportedInvoiceBatchGUID", exportedInvoiceBatchGUID));

            return DatabaseFactory.ExecuteDataSet(query.ToString(), null, parameters, null, 30, CommandType.Text);
            
        }

        /// <summary>
        /// Checks whether an actor's export file type is 5. With useBusinessSetting true the
        /// actor's own EconomySettingActor row is read; otherwise the row of the business's
        /// Enterprise_ID is used. A missing setting row counts as 0, giving false.
        /// </summary>
        public bool IsSveaFinansExportEnabled(int businessActorID, bool useBusinessSetting)
        {
            StringBuilder query = new StringBuilder();
            query.Append("DECLARE @EnterpriseID INT \n");
            query.Append("DECLARE @ExportFileType INT \n");
            query.Append("DECLARE @SveaFinansExportEnabled INT = 0 \n");
            query.Append("\n");
            query.Append("IF @UseBusinessSetting = 1 \n");
            query.Append("    SET @ExportFileType = ISNULL((SELECT ExportFileType FROM EconomySettingActor WHERE ActorID = @ActorID), 0) \n");
            query.Append("ELSE \n");
            query.Append("    BEGIN \n");
            query.Append("        SET @EnterpriseID = (SELECT Enterprise_ID FROM Business WHERE ActorID = @ActorID) \n");
            query.Append("        SET @ExportFileType = ISNULL((SELECT ExportFileType FROM EconomySettingActor WHERE ActorID = @EnterpriseID), 0) \n");
            query.Append("    END \n");
            query.Append("\n");
            query.Append("IF @ExportFileType = 5 \n"); // SveaFinans = 5
            query.Append("    SET @SveaFinansExportEnabled = 1 \n");
            query.Append("\n");
            query.Append("SELECT @SveaFinansExportEnabled AS ExportEnabled \n");

            List<SqlParameter> parameters = new List<SqlParameter>();
            parameters.Add(new SqlParameter("@ActorID", businessActorID));
            parameters.Add(new SqlParameter("@UseBusinessSetting", useBusinessSetting));

            DataSet ds = DatabaseFactory.ExecuteDataSet(query.ToString(), null, parameters, null, 30, CommandType.Text);
            // The batch ends with a single SELECT of a variable, which yields one row even when no
            // setting exists, so row 0 is always present.
            return (int)ds.Tables[0].Rows[0]["ExportEnabled"] == 1;
        }


        /// <summary>
        /// Reports whether any business at all has export file type 5, independent of a particular
        /// actor.
        /// </summary>
        public bool IsSveaFinansExportEnabled()
        {
            var query = @"
SELECT CASE WHEN EXISTS(
    SELECT 1 FROM Business WHERE ExportFileType = 5
) THEN 1 ELSE 0 END AS RowExists
";

            DataSet ds = DatabaseFactory.ExecuteDataSet(query, null, null, null, 30, CommandType.Text);
            return (int)ds.Tables[0].Rows[0]["RowExists"] == 1;
        }


        /// <summary>
        /// Compares the stored export format of the invoice's batch with the SveaFinans enum name,
        /// both lower-cased, so letter case does not matter.
        /// </summary>
        public bool IsInvoiceExportedToSvea(int invoiceId)
        {
            string exportedFormatString = (Facade.Economy.InvoiceExport.GetExportetBatchFileFormat(invoiceId).ToLower());
            return exportedFormatString == Enums.ExportFormatEnum.SveaFinans.ToString().ToLower();
        }

        /// <summary>
        /// Deletes the remote order of an invoice, identified by the GUID taken from its stored
        /// payment link. The result depends on ErrorId alone: 0 gives true, any other code gives
        /// false with the mapped text. Any exception, including an unusable payment link, aborts
        /// the client and returns false with the exception message.
        /// </summary>
        public bool DeleteOrder(int invoiceId, int businessId, out string exportError)
        {
            exportError = "";

            WebserviceSettings receivedSettings = GetWebserviceSettings(businessId);

            if (!receivedSettings.SettingsOK)
            {
                exportError = Resources.SveaFinans_Msg_MissingSettings;
                return false;
            }

            var client = SveaFinansClient(receivedSettings);
            if (client == null)
            {
                exportError = Resources.SveaFinans_Msg_ConnectionFailed;
                return false;
            }

            SveaFinansWebService.DeleteOrderResponse response = new SveaFinansWebService.DeleteOrderResponse();

            try
            {
                string orderGuid = GetOrderGUID(invoiceId);
                SveaFinansWebService.WcfAccessCredentials credentials = GetCredentials(receivedSettings);
                XMLSaveHelper.SaveToXML("SveaFinans_DeleteOrder", orderGuid);
                response = client.DeleteOrder(orderGuid, credentials);
                XMLSaveHelper.SaveToXML("SveaFinans_DeleteOrderResponse", response);
                // Closing inside the try sends a failure to close into the catch as well, where
                // Abort releases the channel.
                client.Close();
            }
            catch (Exception ex)
            {
                client.Abort();
                exportError = "Exception occurred in DeleteOrder(): \n " + ex.Message;
                return false;
            }

            if (response.ErrorId != 0)
            {
                exportError = GetErrorText(response.ErrorId, response.ErrorMessage);
                return false;
            }

            return true;
        }

        /// <summary>
        /// These five actor types look up EHF document references for their rows and can be
        /// switched to EHF delivery in CreateSveaInvoice.
        /// </summary>
        public bool IsEHFActorType(ActorType actorType)
        {
            return actorType == ActorType.SocialInsuranceOffice ||
                   actorType == ActorType.County ||
                   actorType == ActorType.SocialService ||
                   actorType == ActorType.InsuranceCompany ||
                   actorType == ActorType.CompanyCustomer;
        }

        /// <summary>
        /// Per-business connection data filled by GetWebserviceSettings; as a struct its default
        /// has SettingsOK false, which callers read as missing settings.
        /// </summary>
        private struct WebserviceSettings
        {
            public string Username;
            public string Password;
            public string URL;
            public int ProviderExternalID;
            public bool SettingsOK;
        }
    }
}
