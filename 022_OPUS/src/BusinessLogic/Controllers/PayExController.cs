/*
 * Exports invoice batches to a remote invoicing web service and downloads payment records back
 * from it. Both public entry points first read per-business connection settings from
 * RegExternalService. Upload then walks the batch's invoices and builds an Order for each from the
 * invoice header, journal lines and customer or guardian data. It sends each Order and, on
 * success, stamps the batch and invoice as exported. Download calls AccountBalancing and writes
 * the returned OCR payment text to a file whose path is handed back. Errors are shown to the user
 * in message boxes instead of being thrown, and each call opens and closes its own client.
 */
namespace OPUS.BusinessLogic.Controllers
{
    using OPUS.BusinessLogic.Const;
    using OPUS.BusinessLogic.DA;
    using OPUS.BusinessLogic.Helpers;
    using OPUS.BusinessLogic.PayExWebservice;
    using OPUS.BusinessLogic.Properties;
    using System;
    using System.Collections.Generic;
    using System.Data;
    using System.Data.SqlClient;
    using System.IO;
    using System.ServiceModel;
    using System.Text;
    using System.Windows.Forms;
    using System.Xml;
    using System.Xml.Serialization;
    public class PayExController
    {
        /// <summary>
        /// Connection settings for one business, filled by GetWebserviceSettings and passed by
        /// value to every call that builds a client or credentials.
        /// </summary>
        private struct WebserviceSettings
        {
            public string Username;
            public string Password;
            public string URL;
            public int ProviderExternalID;
            /// <summary>
            /// Set only after at least one settings row was read without a cast failure; callers
            /// stop when it is false.
            /// </summary>
            public bool SettingsOK;
        }

        public PayExController()
        {
        }

        /// <summary>
        /// Builds a fresh SOAP client for the configured URL; callers must Close it. Returns null
        /// after showing a warning when the client cannot be created, for example when the URL is
        /// null or not a valid absolute URI.
        /// </summary>
        private AddDataClient PayExClient(WebserviceSettings settings)
        {
            // Sets the process-wide SSL protocol through the helper before any channel is created,
            // so the HTTPS handshake uses it.
            BusinessLogic.Helpers.DotNetVersionHelper.SetSSLProtocolVersion();
            BasicHttpBinding binding = new BasicHttpBinding();
            binding.Name = "BasicHttpBinding_IAddData";

            // Transport mode means the endpoint must be an https address.
            binding.Security.Mode = BasicHttpSecurityMode.Transport;
            try
            {
                return new AddDataClient(binding, new EndpointAddress(new Uri(settings.URL)));
            }
            catch
            {
                ShowPayExExceptionMessage();
                return null;
            }
        }

        /// <summary>
        /// Sends one Order and returns the service's response. If no client could be made, or the
        /// call throws, the caller gets the default response object created here, and its Success
        /// value decides the outcome.
        /// </summary>
        private CreateInvoiceResponse UploadOrder(Order order, WebserviceSettings webserviceSettings)
        {
            CreateInvoiceResponse createInvoiceResponse = new CreateInvoiceResponse();
            AddDataClient addData = PayExClient(webserviceSettings);
            if (addData == null)
                return createInvoiceResponse;
            try
            {
                // Outside release builds, a copy of the outgoing Order is also written to disk for
                // inspection.
                if (!General.IsRelease)
                {
                    SaveXmlObject(order);
                }
                createInvoiceResponse = addData.CreateOrder(order);

            }
            catch (Exception ex)
            {
                // Two dialogs appear on failure: the raw exception text, then the generic
                // missing-response warning.
                MessageBox.Show(ex.Message);
                ShowPayExExceptionMessage();
            }
            finally
            {
                // Close can itself throw on a faulted channel; that error is dropped so the
                // response already obtained is still returned.
                try
                {
                    addData.Close();
                }
                catch (Exception)
                {}
            }
            return createInvoiceResponse;
        }

        /// <summary>
        /// Serializes the Order to XML and writes it to a timestamped file in a fixed log folder,
        /// creating the folder if needed. Files written within the same second share a name, and
        /// the later one overwrites the earlier.
        /// </summary>
        private void SaveXmlObject(Order order)
        {
            string folderPath = @"C:\OpusLogFiles\Xml";
            if (!Directory.Exists(folderPath))
                Directory.CreateDirectory(folderPath);
            string filePath = Path.Combine(folderPath, "PayExUpload_" + DateTime.Now.ToString("yyyMMdd_HHmmss") + ".xml");

            XmlSerializer xmlSerializer = new XmlSerializer(typeof(Order));
            using (StringWriter textWriter = new StringWriter())
            {
                using (XmlWriter xmlWriter = XmlWriter.Create(textWriter))
                {
                    xmlSerializer.Serialize(xmlWriter, order);
                    File.WriteAllText(filePath, textWriter.ToString());
                }
            }
        }

        private void ShowPayExExceptionMessage()
        {
            MessageBox.Show(Resources.InvoiceExportError_MissingResponseFromSupplier, "PayEx error", MessageBoxButtons.OK, MessageBoxIcon.Warning);
        }

        /// <summary>
        /// Reads the service settings row for a business. If several rows match, the last row's
        /// values win. A DBNull or wrong type in any column throws inside the loop, which shows a
        /// message and leaves SettingsOK false.
        /// </summary>
        private WebserviceSettings GetWebserviceSettings(int businessID)
        {
            WebserviceSettings webserviceSettings = new WebserviceSettings();

            string sql = "SELECT * FROM RegExternalService WHERE ExternalService_GUID='533E846A-178E-47BB-93A7-49FD2AFB09D2' AND Business_ID=@BusinessID";
            List<SqlParameter> parameters = new List<SqlParameter>();
            parameters.Add(new SqlParameter("@BusinessID", businessID));

            // The query runs outside the try, so database errors propagate to the caller instead
            // of showing the settings message.
            DataSet dataSet = DatabaseFactory.ExecuteDataSet(sql, null, parameters, null, 30, CommandType.Text);
            try
            {
                if (dataSet.Tables[0].Rows.Count > 0)
                {
                    foreach (DataRow dataRow in dataSet.Tables[0].Rows)
                    {
                        webserviceSettings.ProviderExternalID = (int)dataRow["ExternalSourceID"];
                        webserviceSettings.Username = (string)dataRow["UserName"];
                        webserviceSettings.Password = (string)dataRow["Password"];
                        webserviceSettings.URL = (string)dataRow["URL"];
                    }
                    webserviceSettings.SettingsOK = true;
                }
            }
            catch (Exception)
            {
                MessageBox.Show("Cannot find settings for PayEx", "Error", MessageBoxButtons.OK);
            }
            return webserviceSettings;
        }

        /// <summary>
        /// Assembles a complete Order: header and customer from the invoice, rows from the journal,
        /// plus provider id and credentials from the settings. Returns null when the header step
        /// rejects the invoice.
        /// </summary>
        private Order CreatePayExInvoice(Guid exportedInvoiceBatchGUID, int invoiceID, WebserviceSettings webserviceSettings)
        {
            Order order = GetInvoiceHeader(exportedInvoiceBatchGUID, invoiceID);
            if (order == null)
                return null;
            order.ProviderExternalId = webserviceSettings.ProviderExternalID.ToString();
            order.OrderRows = GetOrderRows(invoiceID);
            WcfAccessCredentials wcfAccessCredentials = new WcfAccessCredentials();
            wcfAccessCredentials.Name = webserviceSettings.Username;
            wcfAccessCredentials.Password = webserviceSettings.Password;
            order.WcfAccessCredentials = wcfAccessCredentials;
            return order;
        }

        /// <summary>
        /// Builds the Order header and Customer for one invoice in a batch. When no row matches,
        /// the Order comes back with default fields and no Customer, not null. Returns null, after
        /// an error dialog, only when the matched row has no CustomerNo. The right outer join keeps
        /// the invoice row even when no customer joins, and that is how a missing CustomerNo shows
        /// up as DBNull.
        /// </summary>
        private Order GetInvoiceHeader(Guid exportedInvoiceBatchGUID, int invoiceID)
        {
            Order order = new Order();
            string sql = "SELECT ExportedInvoicesGUID , " +
                         "       ExportedInvoiceBatch_GUID , " +
                         "       Betaling_ID , " +
                         "       BusinessActor_ID , " +
                         "       InvoiceNumber , " +
                         "       InvoiceOCR , " +
                         "       InvoiceOCR , " +
                         "       InvoiceDate , " +
                         "       InvoiceOrgAmount , " +
                         "       InvoiceRemainingAmount , " +
                         "       InvoiceDueDate , " +
                         "       InvoicePayedDate , " +
                         "       InvoiceReminderDate , " +
                         "       Sender , " +
                         "       CostCenter , " +
                         "       BusinessOCR , " +
                         "       CustomerSSN , " +
                         "       CustomerPersonalNumber , " +
                         "       CASE Cust.ActorType\n       " +
                         "       WHEN 1 THEN Cust.FirstName\n           " +
                         "           ELSE Cust.CompanyName\n" +
                         "       END AS CustomerFirstName , " +
                         "       CASE Cust.ActorType\n       " +
                         "       WHEN 1 THEN Cust.LastName\n           " +
                         "           ELSE ISNULL( Cust.FirstName , '' ) + ' ' + ISNULL( Cust.LastName , '' )\n" +
                         "       END AS CustomerlastName , " +
                         "       CustomerAddress , " +
                         "       CustomerAddress2 , " +
                         "       CustomerPostalCode , " +
                         "       CustomerCity , " +
                         "       CustomerPhoneMobile , " +
                         "       GuardianSSN , " +
                         "       GuardianFirstName , " +
                         "       GuardianLastName , " +
                         "       GuardianAddress , " +
                         "       GuardianAddress2 , " +
                         "       GuardianPostalCode , " +
                         "       GuardianCity , " +
                         "       GuardianPhoneHome , " +
                         "       GuardianPhoneMobile , " +
                         "       PID AS CustomerID , " +
                         "       Betaling.NoX , " +
                         "       Betaling.PL , " +
                         "       Betaling.No AS InvoiceNo, Betaling.NoX AS PartInvoiceNo , " +
                         "       Cust.BirthDate, Cust.OrgNo, CustomerActor.CustomerNo " +
                         "FROM   CustomerActor " +
                         "       INNER JOIN MainActor AS Cust ON CustomerActor.ActorID = Cust.ActorID " +
                         "       RIGHT OUTER JOIN ExportedInvoices " +
                         "       INNER JOIN Betaling ON ExportedInvoices.Betaling_ID = Betaling.ID ON Cust.ActorID = Betaling.PID " +
                         "WHERE ExportedInvoiceBatch_GUID = @ExportedInvoiceBatchGUID AND Betaling_ID = @InvoiceID";

            List<SqlParameter> parameters = new List<SqlParameter>();
            parameters.Add(new SqlParameter("@ExportedInvoiceBatchGUID", exportedInvoiceBatchGUID));
            parameters.Add(new SqlParameter("@InvoiceID", invoiceID));

            DataSet dataSet = DatabaseFactory.ExecuteDataSet(sql, null, parameters, null, 30, CommandType.Text);
            if (dataSet.Tables[0].Rows.Count > 0)
            {
                foreach (DataRow dataRow in dataSet.Tables[0].Rows)
                {
                    order.ExternalOrderId = dataRow["InvoiceNumber"].ToString();
                    order.ExternalInvoiceId = order.ExternalOrderId;
                    order.InvoiceDate = (DateTime)dataRow["InvoiceDate"];
                    // The day count is inclusive of the invoice date: a due date 14 days after the
                    // invoice date gives 15.
                    order.DaysUntilDue = ((DateTime)dataRow["InvoiceDueDate"] - (DateTime)dataRow["InvoiceDate"]).Days + 1;
                    order.ExternalKid= dataRow["InvoiceOCR"].ToString();
                    order.PrintType = 0;
                    order.InvoiceDelivery = 0;
                    order.CheckoutType = null;
                    order.InvoiceFee = null;
                    order.IsSecure = false;

                    if (dataRow["CustomerNo"] != DBNull.Value) 
                    {
                        Customer customer = new Customer();
                        int customerNo = (int)dataRow["CustomerNo"];
                        string firstname = dataRow["CustomerFirstName"].ToString();
                        string lastname = dataRow["CustomerLastName"].ToString();
                        string address1 = dataRow["CustomerAddress"].ToString();
                        string address2 = dataRow["CustomerAddress2"].ToString();
                        string zipCode = dataRow["CustomerPostalCode"].ToString();
                        string locality = dataRow["CustomerCity"].ToString();
                        string phone = dataRow["CustomerPhoneMobile"].ToString();

                        // A positive customer number is sent as a private person. Zero or negative
                        // is sent as a company, using the organisation number and the CASE column
                        // that holds CompanyName for non-person actors.
                        if (customerNo > 0)
                        {
                            int customerId = (int)dataRow["CustomerId"];
                            string ssn = dataRow["CustomerPersonalNumber"].ToString();
                            // May replace every name, address, phone and ssn value with the
                            // guardian's when the invoice has a guardian SSN.
                            GetInvoiceAddress(customerId, ref firstname, ref lastname, ref address1, ref address2, ref zipCode, ref locality, ref phone, ref ssn, dataRow);
                            // Hyphens are stripped first, so a formatted number with one hyphen
                            // and 11 digits still counts as 11 characters and marks the order
                            // secure.
                            ssn = ssn.Replace("-", "");
                            if (ssn.Length == 11)
                                order.IsSecure = true;
                            customer.IsCompany = false;
                            customer.NationalIdNumber = ssn;
                            customer.FirstName = firstname;
                            customer.LastName = lastname;

                        }
                        else
                        {
                            customer.IsCompany=true;
                            order.CheckoutType = "Direct";
                            customer.NationalIdNumber = dataRow["OrgNo"].ToString(); ;
                            customer.CompanyName = dataRow["CustomerFirstName"].ToString();
                        }

                        // The second address line is appended with a space only when it has
                        // visible text, and the combined street is then cut to 40 characters.
                        string customerAddress = address1;
                        if (!string.IsNullOrWhiteSpace(address2))
                            customerAddress += " " + address2;

                        customer.ExternalCustomerId = dataRow["CustomerID"].ToString();
                        customer.Street = Truncate(customerAddress, 40);
                        customer.ZipCode = zipCode;
                        customer.Locality = Truncate(locality, 20);
                        customer.Phone= phone;

                        order.Customer = customer;
                    }
                    else
                    {
                        MessageBox.Show("CustomerNo is missing in Opus no export has been done.", "PayEx error", MessageBoxButtons.OK, MessageBoxIcon.Error);
                        return null;
                    }
                }
            }

            return order;
        }

        /// <summary>
        /// Turns each journal line of the invoice into an OrderRow, skipping Kode 22000. All FKHon
        /// values are summed into one extra row at the end. Prices are sent without VAT, at 0
        /// percent.
        /// </summary>
        private OrderRow[] GetOrderRows(int invoiceID)
        {
            List<OrderRow> orderRows = new List<OrderRow>();
            double insuranceAmount = 0;

            List<SqlParameter> parameters = new List<SqlParameter>();
            parameters.Add(new SqlParameter("@InvoiceID", invoiceID));
            DataSet dataSet = DatabaseFactory.ExecuteDataSet("SELECT * FROM Journal WHERE FaktID = @InvoiceID AND Kode NOT IN (22000)", null, parameters , null, 30, CommandType.Text);
            foreach (DataRow dataRow in dataSet.Tables[0].Rows)
            {
                OrderRow orderRow = new OrderRow();

                // The description starts with the line's date, followed by UtskTekst when present,
                // else Tekst. It is cut to 200 characters.
                string description = ((DateTime)dataRow["Dato"]).ToShortDateString() + " ";
                if (dataRow["UtskTekst"] != DBNull.Value)
                    description += dataRow["UtskTekst"]?.ToString();
                else
                    description += dataRow["Tekst"]?.ToString();
                orderRow.Description = Truncate(description, 200); 
                orderRow.ExternalOrderRowId = dataRow["ID"].ToString();
                orderRow.Name = dataRow["TakstIDText"].ToString();
                orderRow.NumberOfUnits = 1m;
                double amount = (double)dataRow["Hon"];
                // Negative amounts are sent as a positive price with -1 units. For example, Hon of
                // -250 becomes price 250 and units -1, so the line total keeps its sign.
                if (amount < 0)
                {
                    amount = -amount;
                    orderRow.NumberOfUnits = -orderRow.NumberOfUnits;
                }
                orderRow.PricePerUnit = (decimal)amount;
                orderRow.PricePerUnitWithVat = false;
                orderRow.VatPercent = 0;

                orderRows.Add(orderRow);

                //Add Insurance row if insurance coverage exist
                if (dataRow["FKHon"] != DBNull.Value)
                    insuranceAmount += (double)dataRow["FKHon"];
            }
            // Only a nonzero total adds the insurance row, so lines whose coverage cancels out add
            // nothing.
            if (insuranceAmount != 0)
                orderRows.Add(AddInsuranceRow(insuranceAmount));

            return orderRows.ToArray();
        }

        /// <summary>
        /// Builds the insurance row with a positive price and puts the sign in the unit count. A
        /// total of 300 gives price 300 and units -1, which is deducted. A total of -300 gives
        /// price 300 and units 1, with the alternative description. The fixed row id "0" separates
        /// it from journal line ids.
        /// </summary>
        private OrderRow AddInsuranceRow(double insuranceAmount)
        {
            OrderRow orderRow = new OrderRow();
            if (insuranceAmount > 0)
            {
                orderRow.Description = "Trygderefusjon";
                orderRow.PricePerUnit = (decimal)insuranceAmount;
                orderRow.NumberOfUnits = -1m;
            }
            else
            {
                orderRow.Description = "Tilbakeføring: Trygderefusjon";
                orderRow.PricePerUnit = -(decimal)insuranceAmount;
                orderRow.NumberOfUnits = 1m;
            }
            orderRow.PricePerUnitWithVat = false;
            orderRow.VatPercent = 0;
            orderRow.ExternalOrderRowId = "0";
            return orderRow;
        }

        /// <summary>
        /// Returns at most maxChars leading characters; shorter text is returned unchanged.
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
        /// Writes the text content of the returned payment records to a .txt file named from the
        /// provider id and a timestamp. Returns its path, or an empty string when there are no
        /// records or they contain no text.
        /// </summary>
        private string GetOCRFileFromPaymentRecords(AccountBalancingResponse accountBalancingResponse, string providerExternalID)
        {
            if (accountBalancingResponse.PaymentRecords == null)
                return "";

            string folderPath = @"C:\OpusLogFiles\OCR";
            if (!Directory.Exists(folderPath))
                Directory.CreateDirectory(folderPath);

            string fileName = providerExternalID + "_" + DateTime.Now.ToString("yyyyMMddHHmmss");
            string xmlNodeString = accountBalancingResponse.PaymentRecords.ToString();
            string fullFilePath = "";

            XmlDocument xDoc = new XmlDocument();
            // With no resolver, external entities and DTDs referenced by the response are not
            // fetched while loading.
            xDoc.XmlResolver = null;
            xDoc.LoadXml(xmlNodeString);

            // InnerText joins all text nodes, so the file holds only the record text without XML
            // markup.
            if (xDoc.InnerText != "")
            {
                fullFilePath = Path.Combine(folderPath, "Payex_" + fileName + ".txt");
                using (StreamWriter outputFile = new StreamWriter(fullFilePath))
                {
                    outputFile.Write(xDoc.InnerText);
                }
            }

            return fullFilePath;
        }

        /// <summary>
        /// When the invoice row has a guardian SSN, overwrites the patient's contact values with
        /// the guardian's. The first name becomes the guardian's full name, and the last name
        /// becomes a note naming the patient. With no guardian SSN all ref values are left as they
        /// were.
        /// </summary>
        private void GetInvoiceAddress(int patientId, ref string firstname, ref string lastname, ref string address1, ref string address2, ref string zipCode, ref string locality, ref string mobile, ref string ssn, DataRow dataRow)
        {
            if (string.IsNullOrEmpty(dataRow["GuardianSSN"].ToString()))
                return;

            // Captured before the overwrite because firstname and lastname are reassigned just
            // below.
            string patientFullName = firstname + " " + lastname;
            firstname = dataRow["GuardianFirstName"].ToString();
            lastname = dataRow["GuardianLastName"].ToString();
            address1 = dataRow["GuardianAddress"].ToString();
            address2 = dataRow["GuardianAddress2"].ToString();
            zipCode = dataRow["GuardianPostalCode"].ToString();
            locality = dataRow["GuardianCity"].ToString();
            mobile = dataRow["GuardianPhoneMobile"].ToString();
            ssn = dataRow["GuardianSSN"].ToString();

            firstname = firstname + " " + lastname;
            lastname = "(Foresatt for " + patientFullName + " )";
        }

        /// <summary>
        /// Downloads payment records for a business and reports the written file through
        /// paymentFileName. True means the call finished without an exception, even when the
        /// response reported failure; in that case paymentFileName stays empty. False means missing
        /// settings, no client, or an exception.
        /// </summary>
        public bool DownloadRemitsFromPayEx(int businessID, out string paymentFileName)
        {
            paymentFileName = "";

            WebserviceSettings webserviceSettings = GetWebserviceSettings(businessID);

            if (!webserviceSettings.SettingsOK)
                return false;

            AddDataClient addDataClient = PayExClient(webserviceSettings);
            if (addDataClient == null)
                return false;
            bool downloadOK = false;
            try
            {
                WcfAccessCredentials wcfAccessCredentials = new WcfAccessCredentials();
                wcfAccessCredentials.Name = webserviceSettings.Username;
                wcfAccessCredentials.Password = webserviceSettings.Password;
                AccountBalancingResponse accountBalancingResponse = addDataClient.AccountBalancing(wcfAccessCredentials, webserviceSettings.ProviderExternalID.ToString(), null, true, ReturnFormat.OCR);
                // The raw response is saved before Success is checked, so failed replies are kept
                // as well.
                XMLSaveHelper.SaveToXML("PayEx_OCR", accountBalancingResponse);
                if (accountBalancingResponse.Success)
                {
                    paymentFileName = GetOCRFileFromPaymentRecords(accountBalancingResponse, webserviceSettings.ProviderExternalID.ToString());
                }
                downloadOK = true;

            }
            catch (Exception)
            {
                return downloadOK;
            }
            finally
            {
               // Runs on every path after the client exists, including the early return from the
               // catch.
               addDataClient.Close();
            }
            return downloadOK;
        }

        /// <summary>
        /// Uploads every invoice in a batch, one Order per invoice, and stops at the first invoice
        /// that cannot be built or is rejected. Invoices uploaded before that stop remain marked as
        /// exported. Returns true only when at least one invoice was uploaded and none failed; an
        /// empty batch returns false.
        /// </summary>
        public bool UploadToPayEx(Guid guid, int businessID)
        {
            bool uploadSuccessful = false;

            try
            {
                WebserviceSettings webserviceSettings = GetWebserviceSettings(businessID);
                if (!webserviceSettings.SettingsOK)
                    return false;

                DataSet dataSet = GetPayExExportedInvoices(guid);

                foreach (DataRow dataRow in dataSet.Tables[0].Rows)
                {
                    int invoiceID = (int)dataRow["Betaling_ID"];
                    Order order = CreatePayExInvoice(guid, invoiceID, webserviceSettings);

                    if (order != null)
                    {
                        XMLSaveHelper.SaveToXML("PayEx", order);
                        CreateInvoiceResponse createInvoiceResponse = UploadOrder(order, webserviceSettings);                       
                        XMLSaveHelper.SaveToXML("PayEx_Response", createInvoiceResponse);

                        if (createInvoiceResponse.Success)
                        {
                            // The three updates run as one command. Batch and ExportedInvoices
                            // dates are set for the whole batch on each success, while status and
                            // payment link are set only for this invoice.
                            StringBuilder sbQuery = new StringBuilder();                         
                            sbQuery.AppendLine("UPDATE ExportedInvoiceBatch SET SentDate=GetDate() WHERE ExportedInvoiceBatchGUID = @Guid; ");
                            sbQuery.AppendLine("UPDATE ExportedInvoices SET ExportedDate = GetDate() WHERE ExportedInvoiceBatch_GUID = @Guid; ");
                            sbQuery.AppendLine("UPDATE Betaling SET PurreStatus = @ExportStatus, PaymentLink = @PaymentLink WHERE ID = @InvoiceID");

                            List<SqlParameter> sqlParameters = new List<SqlParameter>();
                            sqlParameters.Add(new SqlParameter("@Guid", guid));
                            sqlParameters.Add(new SqlParameter("@ExportStatus", 4));
                            sqlParameters.Add(new SqlParameter("@PaymentLink", createInvoiceResponse.PaymentLink));
                            sqlParameters.Add(new SqlParameter("@InvoiceID", invoiceID));

                            DatabaseFactory.ExecuteDataSet(sbQuery.ToString(), null, sqlParameters, null);
                            uploadSuccessful = true;
                        }
                        else
                        {
                            // A zero ErrorId shows no dialog, but the upload still stops with
                            // false.
                            if (createInvoiceResponse.ErrorId != 0)
                                MessageBox.Show(GetErrorText(createInvoiceResponse), "PayEx error " + createInvoiceResponse.ErrorId.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Information);
                            return false;
                        }
                    }
                    else
                        return false;
                }
            }
            catch (Exception e)
            {
                MessageBox.Show("Exception occurred in UploadToPayEx(): \n " + e.Message, "PayEx error", MessageBoxButtons.OK, MessageBoxIcon.Warning);
                return false;
            }
            return uploadSuccessful;
        }

        /// <summary>
        /// Replaces the service message with a local resource text for ErrorId 1058, which the
        /// resource names as an already-uploaded invoice. Every other id returns the service's own
        /// message.
        /// </summary>
        private string GetErrorText(CreateInvoiceResponse response)
        {
            if (response.ErrorId == 1058)
            {
                return Resources.InvoiceExportError_InvoiceAlreadyUploaded;    
            }

            return response.ErrorMessage;
        }

        /// <summary>
        /// Returns one row per invoice in the batch; UploadToPayEx reads Betaling_ID from each row
        /// to pick the invoice to send.
        /// </summary>
        public DataSet GetPayExExportedInvoices(Guid exportedInvoiceBatchGUID)
        {
            StringBuilder sbQuery = new StringBuilder();
            sbQuery.Append("SELECT PID AS CustomerID, CustomerFirstName, CustomerLastName, CustomerSSN, CustomerPhoneMobile, PaymentLink, Betaling_ID, GuardianSSN, GuardianPhoneMobile ");
            sbQuery.Append("FROM ExportedInvoiceBatch ");
            sbQuery.Append("INNER JOIN ExportedInvoices On ExportedInvoiceBatch.ExportedInvoiceBatchGUID = ExportedInvoices.ExportedInvoiceBatch_GUID ");
            sbQuery.Append("RIGHT OUTER JOIN Betaling ON ExportedInvoices.Betaling_ID = Betaling.ID ");
            sbQuery.Append("WHERE ExportedInvoiceBatchGUID = @ExportedInvoiceBatchGUID");

            List<SqlParameter> sqlParameters = new List<SqlParameter>();
            sqlParameters.Add(new SqlParameter("@ExportedInvoiceBatchGUID", exportedInvoiceBatchGUID));

            return DatabaseFactory.ExecuteDataSet(sbQuery.ToString(), null, sqlParameters, null);
        }

        /// <summary>
        /// Reads the export file type from the business itself when useBusinessSetting is true,
        /// otherwise from the business's enterprise. A missing setting counts as 0. Returns true
        /// only when the type is 7. The script always selects one row, so Rows[0] exists.
        /// </summary>
        public bool IsPayExDirectExportEnabled(int businessActorID, bool useBusinessSetting)
        {
            StringBuilder sbQuery = new StringBuilder();
            sbQuery.Append("DECLARE @EnterpriseID INT \n");
            sbQuery.Append("DECLARE @ExportFileType INT \n");
            sbQuery.Append("DECLARE @PayExExportEnabled INT = 0 \n");
            sbQuery.Append("\n");
            sbQuery.Append("IF @UseBusinessSetting = 1 \n");
            sbQuery.Append("    SET @ExportFileType = ISNULL((SELECT ExportFileType FROM EconomySettingActor WHERE ActorID = @ActorID), 0) \n");
            sbQuery.Append("ELSE \n");
            sbQuery.Append("    BEGIN \n");
            sbQuery.Append("        SET @EnterpriseID = (SELECT Enterprise_ID FROM Business WHERE ActorID = @ActorID) \n");
            sbQuery.Append("        SET @ExportFileType = ISNULL((SELECT ExportFileType FROM EconomySettingActor WHERE ActorID = @EnterpriseID), 0) \n");
            sbQuery.Append("    END \n");
            sbQuery.Append("\n");
            sbQuery.Append("IF @ExportFileType = 7 \n");
            sbQuery.Append("    SET @PayExExportEnabled = 1 \n");
            sbQuery.Append("\n");
            sbQuery.Append("SELECT @PayExExportEnabled AS ExportEnabled \n");

            List<SqlParameter> sqlParameters = new List<SqlParameter>();
            sqlParameters.Add(new SqlParameter("@ActorID", businessActorID));
            sqlParameters.Add(new SqlParameter("@UseBusinessSetting", useBusinessSetting));

            DataSet dataSet = DatabaseFactory.ExecuteDataSet(sbQuery.ToString(), null, sqlParameters, null);

            return (int)dataSet.Tables[0].Rows[0]["ExportEnabled"] != 0;
        }
    }
}
