/*
 * Sends invoices from the local database to a remote SOAP order service and downloads payment
 * records from it, one business at a time. GetWebserviceSettings reads the per-business endpoint
 * URL and credentials, and every public operation stops early when that lookup fails. For upload,
 * UploadToPayzmart walks the invoices of an export batch and builds an Order from the header
 * query, the journal rows and sometimes a guardian's address. It sends each order through
 * UploadOrder and marks the batch and the invoice in the database on success. For download,
 * DownloadRemitsFromPayzmart asks for account balancing, writes the returned payment records to a
 * temp file and hands back its path. Errors are shown to the user in message boxes rather than
 * rethrown.
 */
using OPUS.BusinessLogic.DA;
using OPUS.BusinessLogic.PayzmartWebService;
using OPUS.BusinessLogic.Properties;
using System;
using System.Data;
using System.Collections.Generic;
using System.Data.SqlClient;
using OPUS.BusinessLogic.Helpers;
using System.Windows.Forms;
using System.Text;

namespace OPUS.BusinessLogic.Controllers
{
    public class PayzmartController
    {
		/// <summary>
		/// ServicePointManager.SecurityProtocol is a static, process-wide setting, so constructing
		/// any instance changes the allowed TLS versions for every HTTP connection in the
		/// application, not just for this controller.
		/// </summary>
		public PayzmartController()
		{
			System.Net.ServicePointManager.SecurityProtocol
				   = System.Net.SecurityProtocolType.Tls | System.Net.SecurityProtocolType.Tls11 | System.Net.SecurityProtocolType.Tls12;
			// Support for Tls, Tls11 and Tls12.
		}

		/// <summary>
		/// Settings for one business's connection to the remote service. As a struct, a default
		/// instance has SettingsOK false, which is how callers tell that no usable registration was
		/// found.
		/// </summary>
		struct WebserviceSettings
        {
            public string Username;
            public string Password;
            public string URL;
            public int ProviderExternalID;
            /// <summary>
            /// Set to true only after at least one settings row was read without a cast failure.
            /// </summary>
            public bool SettingsOK;
        }       

        /// <summary>
        /// Creates a new client for each call. Transport security on BasicHttpBinding requires an
        /// https address, and new Uri throws when settings.URL is null or malformed.
        /// </summary>
        private PayzmartWebService.soapFunctionsPortClient PayzmartClient(WebserviceSettings settings)
        {
            return new PayzmartWebService.soapFunctionsPortClient(
                new System.ServiceModel.BasicHttpBinding()
                {
                    Security = { Mode = System.ServiceModel.BasicHttpSecurityMode.Transport }
                },
                new System.ServiceModel.EndpointAddress(
                    new Uri(settings.URL),
                    new System.ServiceModel.Channels.AddressHeader[0]
                )
            );
        }

        /// <summary>
        /// Sends one order and returns the service's status. If the call throws, the message is
        /// shown and the freshly constructed InvoicePaymentStatus is returned, so callers decide
        /// success from its Success flag rather than from an exception.
        /// </summary>
        private InvoicePaymentStatus UploadOrder(Order order, WebserviceSettings webserviceSettings)
        {
            var result = new InvoicePaymentStatus();
            var client = PayzmartClient(webserviceSettings);
            if (client == null)
                return result;

            try
            {
                // Credentials are detached while the order is saved to XML, so the username and
                // password do not end up in the saved copy. They are put back before CreateOrder
                // because the service needs them.
                var credentials = order.WcfAccessCredentials;
                order.WcfAccessCredentials = null;
                XMLSaveHelper.SaveToXML("Payzmart", order);
                order.WcfAccessCredentials = credentials;
                result = client.CreateOrder(order);
                // The response is saved only when CreateOrder returned; a thrown call skips this
                // line.
                XMLSaveHelper.SaveToXML("Payzmart_Response", result);
            }
            catch (Exception ex)
            {
                ShowPayzmartExceptionMessage(ex);
            }
            finally
            {
                try
                {
                    // Close can itself throw, for example on a faulted channel, and it is wrapped
                    // so that such a failure cannot replace the result being returned.
                    client.Close();
                }
                catch (Exception) { }
            }

            return result;
        }

        private static void ShowPayzmartExceptionMessage(Exception ex)
        {
            MessageBox.Show(ex.Message.ToString(), "Payzmart error", MessageBoxButtons.OK, MessageBoxIcon.Warning);
        }       

        /// <summary>
        /// Loads the registration row for this business and the fixed service identifier. With
        /// several matching rows the loop overwrites the fields, so the last row wins. A NULL or
        /// wrongly typed column makes a cast throw before SettingsOK is set, so the user sees the
        /// missing-settings message and the struct comes back with SettingsOK false.
        /// </summary>
        private PayzmartController.WebserviceSettings GetWebserviceSettings(int businessID)
        {
            var result = new PayzmartController.WebserviceSettings();
            string sqlCommandText = "SELECT * FROM RegExternalService WHERE ExternalService_GUID='849E02EC-6565-400F-B929-74C5092BADBF' AND Business_ID=@BusinessID";

            List<SqlParameter> parameters = new List<SqlParameter>();
            parameters.Add( new SqlParameter( "@BusinessID" , businessID ) );

            // The query runs outside the try block, so database errors propagate to the caller
            // instead of producing the missing-settings message.
            DataSet ds = DatabaseFactory.ExecuteDataSet( sqlCommandText , null , parameters , null , 30 , CommandType.Text );
			try
			{
                if (ds.Tables[0].Rows.Count != 0)
                {
                    foreach (DataRow dr in ds.Tables[0].Rows)
                    {

                        result.ProviderExternalID = (int)dr["ExternalSourceID"];
                        result.Username = (string)dr["UserName"];
                        result.Password = (string)dr["Password"];
                        result.URL = (string)dr["URL"];
                    }

                    result.SettingsOK = true;
                }


            }
            catch (Exception )
            {
                MessageBox.Show(string.Format(Resources.InvoiceExportError_MissingSettings,"Payzmart"),"Error",MessageBoxButtons.OK);
            }

            
            return result;
        }

        /// <summary>
        /// Combines the invoice header, the journal rows and the service credentials into one
        /// Order. It returns null when GetInvoiceHeader returned null, which happens when the
        /// customer number is missing and the user has already been told.
        /// </summary>
        private Order CreatePayzmartInvoice(Guid exportedInvoiceBatchGUID , int invoiceID , WebserviceSettings webserviceSettings )
        {
            Order result = GetInvoiceHeader(exportedInvoiceBatchGUID , invoiceID);
            
            if (result == null)
                return null;

            result.ProviderExternalId = webserviceSettings.ProviderExternalID.ToString();
            result.OrderRows = GetOrderRows(invoiceID);
            var accessCredentials = new WcfAccessCredentials();
            accessCredentials.Name = webserviceSettings.Username;
            accessCredentials.Password = webserviceSettings.Password;
            result.WcfAccessCredentials = accessCredentials;

            return result;
        }

        /// <summary>
        /// Reads the exported invoice and its customer. Because of the right outer join, an
        /// exported invoice with no matching customer still returns a row, with NULL CustomerNo,
        /// which leads to the message below and a null result. When no row matches at all, an empty
        /// Order is returned rather than null. The CASE expressions put the person's first and last
        /// name in the two name columns for ActorType 1; for other actor types they put the company
        /// name in the first and the contact's full name in the last.
        /// </summary>
        private Order GetInvoiceHeader(Guid exportedInvoiceBatchGUID , int invoiceID) 
        {
            var result = new Order();

            string sqlCommandText = "SELECT ExportedInvoicesGUID , \n" +
"       ExportedInvoiceBatch_GUID , \n" +
"       Betaling_ID , \n" +
"       BusinessActor_ID , \n" +
"       InvoiceNumber , \n" +
"       InvoiceOCR , \n" +
"       InvoiceOCR , \n" +
"       InvoiceDate , \n" +
"       InvoiceOrgAmount , \n" +
"       InvoiceRemainingAmount , \n" +
"       InvoiceDueDate , \n" +
"       InvoicePayedDate , \n" +
"       InvoiceReminderDate , \n" +
"       Sender , \n" +
"       CostCenter , \n" +
"       BusinessOCR , \n" +
"       CustomerSSN , \n" +
"       CustomerPersonalNumber , \n" +
"       CASE Cust.ActorType\n" +
"       WHEN 1 THEN Cust.FirstName\n" +
"           ELSE Cust.CompanyName\n" +
"       END AS CustomerFirstName , \n" +
"       CASE Cust.ActorType\n" +
"       WHEN 1 THEN Cust.LastName\n" +
"           ELSE ISNULL( Cust.FirstName , '' ) + ' ' + ISNULL( Cust.LastName , '' )\n" +
"       END AS CustomerlastName , \n" +
"       CustomerAddress , \n" +
"       CustomerAddress2 , \n" +
"       CustomerPostalCode , \n" +
"       CustomerCity , \n" +
"       CustomerPhoneMobile , \n" +
"       PID AS CustomerID , \n" +
"       Betaling.NoX , \n" +
"       Betaling.PL , \n" +
"       Betaling.No AS InvoiceNo, Betaling.NoX AS PartInvoiceNo , \n" +
"       Cust.BirthDate, Cust.OrgNo, CustomerActor.CustomerNo, Email \n" +
"FROM   CustomerActor \n" +
"       INNER JOIN MainActor AS Cust ON CustomerActor.ActorID = Cust.ActorID \n" +
"       RIGHT OUTER JOIN ExportedInvoices \n" +
"       INNER JOIN Betaling ON ExportedInvoices.Betaling_ID = Betaling.ID ON Cust.ActorID = Betaling.PID \n" +
"WHERE ExportedInvoiceBatch_GUID = @ExportedInvoiceBatchGUID AND Betaling_ID = @InvoiceID";


            List<SqlParameter> parameters = new List<SqlParameter>();
            parameters.Add( new SqlParameter( "@ExportedInvoiceBatchGUID" , exportedInvoiceBatchGUID ) );
            parameters.Add( new SqlParameter( "@InvoiceID" , invoiceID ) );
            DataSet ds = DatabaseFactory.ExecuteDataSet( sqlCommandText , null , parameters , null , 30 , CommandType.Text );
            if ( ds.Tables[0].Rows.Count != 0 ) {

                foreach ( DataRow dr in ds.Tables[0].Rows ) {

                    result.ExternalOrderId = dr["InvoiceNumber"].ToString();
					result.ExternalInvoiceId = result.ExternalOrderId;		// Set same as External order id
                    result.InvoiceDate = (DateTime)dr["InvoiceDate"];
                    // The day count includes the due date itself: an invoice dated day 1 and due
                    // day 15 gives 14 + 1 = 15. TimeSpan.Days drops any partial day.
                    result.DaysUntilDue = ((DateTime)dr["InvoiceDueDate"] - (DateTime)dr["InvoiceDate"]).Days+1;
                    result.ExternalKid = dr["InvoiceOCR"].ToString();
                    result.PrintType = 0;
                    result.InvoiceDelivery = 0;
                    result.CheckoutType = null;
                    result.InvoiceFee = null;

                    // A missing customer number stops the whole invoice, because the service needs
                    // customer data.
                    if ( dr["CustomerNo"] != DBNull.Value ) {
                        var customer = new Customer();

                        var customerNo = (int)dr["CustomerNo"];
                        string firstName = dr["CustomerFirstName"].ToString();
                        string lastName = dr["CustomerLastName"].ToString();
                        string address1 = dr["CustomerAddress"].ToString();
                        string address2 = dr["CustomerAddress2"].ToString();
                        string zipCode = dr["CustomerPostalCode"].ToString();
                        string locality = dr["CustomerCity"].ToString();
                        string mobile = dr["CustomerPhoneMobile"].ToString();
						string email = dr["Email"].ToString();


						// A positive customer number is sent as a private person. The name and
						// address may be replaced by the economically responsible guardian's
						// before the national id is set, and dashes are removed from that id.
						if (customerNo > 0)
                        {
							int customerId = (int)dr["CustomerID"];
							string customerSSN = dr["CustomerPersonalNumber"].ToString();

							// The ref arguments go in holding the invoice's own values and are
							// changed only when GetInvoiceAddress finds a responsible guardian.
							GetInvoiceAddress(customerId, ref firstName, ref lastName, ref address1, ref address2, ref zipCode, ref locality, ref mobile, ref customerSSN, ref email );

							customerSSN = customerSSN.Replace("-", "");

							customer.IsCompany = "false";
							customer.NationalIdNumber = customerSSN;
							customer.FirstName = firstName;
							customer.LastName = lastName;
						} else
                        {
							// Any other customer number is sent as a company with direct checkout.
							// CustomerFirstName holds the company name when ActorType is not 1,
							// per the CASE in the query.
							customer.IsCompany = "true";

							// Enterprise
							result.CheckoutType = "Direct";
							customer.NationalIdNumber = dr["OrgNo"].ToString();
							customer.CompanyName = dr["CustomerFirstName"].ToString();
						}
                    


                        // The two address lines are joined with a space, and the result is cut to
                        // 40 characters; the city is cut to 20.
                        string street = address1;
                        if ( !string.IsNullOrWhiteSpace( address2 ) ) {
                            street += " " + address2;
                        }
                        
                        // CustomerID is the Betaling PID column aliased in the query, not
                        // CustomerNo.
                        customer.ExternalCustomerId = dr["CustomerID"].ToString();
                        customer.Street = Truncate( street, 40 );
                        customer.ZipCode = zipCode;
                        customer.Locality = Truncate( locality , 20 );
                        customer.Phone = mobile;
						customer.Email = email;

                        result.Customer = customer;
                    } else {
                        MessageBox.Show( "CustomerNo is missing in Opus no export has been done." , "Payzmart error" , MessageBoxButtons.OK , MessageBoxIcon.Stop );
                        return null;
                    }
                }
            }

            return result;
        }   

        /// <summary>
        /// Builds one order row per journal entry of the invoice, leaving out code 22000. Each row
        /// is a single unit priced at the amount rounded to two decimals, with no VAT. A negative
        /// amount becomes a positive price with -1 units, so Hon -150.456 gives price 150.46 and
        /// NumberOfUnits -1.
        /// </summary>
        private OrderRow[] GetOrderRows(int invoiceID)
        {
            var orderRows = new List<OrderRow>();
            string sqlCommandText = "SELECT * FROM Journal WHERE FaktID = @InvoiceID AND Kode NOT IN (22000)";
            List<SqlParameter> parameters = new List<SqlParameter>();
            parameters.Add ( new SqlParameter( "@InvoiceID" , invoiceID ) );
            DataSet ds = DatabaseFactory.ExecuteDataSet( sqlCommandText , null , parameters , null , 30 , CommandType.Text );

            foreach (DataRow dr in ds.Tables[0].Rows)
            {
                var orderRow = new OrderRow();
                orderRow.Description = GetDescription(dr);
                orderRow.ExternalOrderRowId = dr["ID"].ToString();
                orderRow.Name = dr["TakstIDText"].ToString();
                orderRow.NumberOfUnits = 1;

                // A direct cast, so a NULL Hon throws InvalidCastException; UploadToPayzmart
                // catches it and shows the exception message.
                double totalCost = (double)(dr["Hon"]);
                totalCost = Math.Round(totalCost, 2);
                if (totalCost < 0.00)
                {
                    totalCost = -totalCost;
                    orderRow.NumberOfUnits = -orderRow.NumberOfUnits;
                }

                // Converted to float, so the two-decimal value is kept only to single precision.
                orderRow.PricePerUnit = Convert.ToSingle(totalCost);
                orderRow.PricePerUnitWithVat = false;
                orderRow.VatPercent = 0;

                if (string.IsNullOrEmpty(orderRow.Name))
                {
                    orderRow.Name = "-"; // Payzmart is not accepting empty names, use dash instead.
                }

                orderRow.Unit = "st";

                orderRows.Add(orderRow);
            }

            return orderRows.ToArray();
        }

        /// <summary>
        /// Builds the row text as short date, Tann value, TakstID, product text and an optional
        /// reference price, joined with " - " separators, for example "&lt;date&gt; - 11 - 101 -
        /// Text (ref.pris: 250.00 kr)". The date uses the current culture's short format.
        /// </summary>
        private string GetDescription(DataRow dataRow)
        {
            string description = ((DateTime)dataRow["Dato"]).ToShortDateString() + " ";

            string examinationCode = dataRow["Tann"].ToString();
            if (!string.IsNullOrWhiteSpace(examinationCode))
            {
                examinationCode = "- " + examinationCode + " - ";
            }
			else
			{
				// With no Tann value, 0 is put in its place.
				examinationCode = "- 0  - ";			// One white space after 0.
			}

            string takstID = dataRow["TakstID"].ToString();
            if (!string.IsNullOrWhiteSpace(takstID))
            {
                takstID += " - ";
            }

            // UtskTekst is used when it has text; otherwise Tekst is used.
            string productName = dataRow["UtskTekst"].ToString();
            if (string.IsNullOrWhiteSpace(productName))
            {
                productName = dataRow["Tekst"].ToString();
            }
            productName += " ";

            double fromPrice = 0;
            if (!Convert.IsDBNull(dataRow["FKHon"]))
            {
                fromPrice = Convert.ToDouble(dataRow["FKHon"]);
            }

            double totalCost = (double)(dataRow["Hon"]);
            totalCost = Math.Round(totalCost, 2);
            // FKHon is the reference price, but when it exceeds the rounded Hon and FKHon2 is not
            // NULL, FKHon2 is used instead. The reference text appears only for a positive price,
            // formatted with two decimals in the current culture.
            if (fromPrice > totalCost)
            {
                if (!Convert.IsDBNull(dataRow["FKHon2"]))
                {
                    fromPrice = Convert.ToDouble(dataRow["FKHon2"]);
                }
            }
            
            string referencePriceText = "";
            if (fromPrice > 0)
            {
                referencePriceText = "(ref.pris: " + fromPrice.ToString("F2") + " kr)";
            }
        
            // The combined text is trimmed and returned as is when it has 200 characters or fewer.
            string fullDescription = (description + examinationCode + takstID + productName + referencePriceText).Trim();
            // Payzmart has a limitation for description length, truncate at 200 chars.
            if (fullDescription.Length > 200)
            {
                // When the text is too long, the reference price is kept whole and the base text
                // is cut to make room. For "(ref.pris: 250.00 kr)" (21 chars), the prefix makes it
                // 25, so the untrimmed base is cut to 175 and the result is exactly 200. With no
                // reference price, the base is cut to 196 and followed by "... ".
                referencePriceText = "... " + referencePriceText;
                fullDescription = description + examinationCode + takstID + productName;
                fullDescription = Truncate(fullDescription, 200 - referencePriceText.Length);
                fullDescription += referencePriceText;
            }
            
            return fullDescription;
        }

        /// <summary>
        /// Returns the first maxChars characters, or text unchanged when it is short enough. text
        /// must not be null.
        /// </summary>
        private String Truncate(String text, int maxChars)
        {
            if (text.Length > maxChars)
            {
                return text.Substring(0, maxChars);
            }
            return text;
        }
   
        /// <summary>
        /// Writes the balancing response's payment records, in their string form, to a temp file
        /// named with the provider id and a timestamp to the second, and returns its full path. An
        /// empty string means there were no records and no file was written.
        /// </summary>
        private string GetOCRFileFromPaymentRecords(AccountBalancingResponse accountBalancingResponse, string providerExternalID)
        {
            if (accountBalancingResponse.PaymentRecords == null)
            {
                // There are no payments so no need for creating a payment file.
                return "";
            }

            string uniqueFilename = providerExternalID + "_" + DateTime.Now.ToString("yyyyMMddHHmmss");
            string paymentRecords = accountBalancingResponse.PaymentRecords.ToString();
            string path = System.IO.Path.GetTempPath() + @"PayzmartPaymentRecords_" + uniqueFilename + @".txt";

            using (System.IO.StreamWriter file = new System.IO.StreamWriter(path))
            {
                file.Write(paymentRecords);
            }

            // Load to importer
            return path;
        }

	    /// <summary>
	    /// Replaces the invoice contact with the patient's economically responsible guardian. It
	    /// returns without changing any ref value when that id is NULL or 0. The guardian is row 0
	    /// of the Guardian table when that row's ActorId matches, and otherwise row 1.
	    /// </summary>
	    private static void GetInvoiceAddress(int patientId, ref string firstname, ref string lastname, ref string address1, ref string address2, ref string zipCode, ref string locality, ref string mobile, ref string ssn, ref string email)
	    {
			// Get the responsible guardian address

			DataSet dsPatient = new DataAccess.Main.PatientFetcherBase().GetPatientDynamicByID( Data.Main.PatientDataSelection.Guardian, patientId );
			if (dsPatient.Tables["Patient"].Rows[0]["EconomicResp_ID"] == DBNull.Value)
				return;
			int economicRespId = (int)dsPatient.Tables["Patient"].Rows[0]["EconomicResp_ID"];
			if (economicRespId == 0)
				return;

		    // The patient's name is taken before the ref parameters are overwritten, because
		    // firstname and lastname are reused for the guardian. For patient "P1 P2" and guardian
		    // "G1 G2", firstname ends up as "G1 G2" and lastname as the guardian text containing
		    // "P1 P2".
		    string patientName = firstname + " " + lastname;

		    int guardian = 0;
			// First guardian is always the parent with the economy
			if (economicRespId != (int)dsPatient.Tables["Guardian"].Rows[0]["ActorId"])
				guardian = 1;		// Second guardian is always the other parent

			firstname  = dsPatient.Tables["Guardian"].Rows[guardian]["FirstName"].ToString();
			lastname   = dsPatient.Tables["Guardian"].Rows[guardian]["LastName"].ToString();
			address1   = dsPatient.Tables["Guardian"].Rows[guardian]["Address1"].ToString();
			address2   = dsPatient.Tables["Guardian"].Rows[guardian]["Address2"].ToString();
			zipCode    = dsPatient.Tables["Guardian"].Rows[guardian]["PostalCode"].ToString();
			locality   = dsPatient.Tables["Guardian"].Rows[guardian]["City"].ToString();
			mobile     = dsPatient.Tables["Guardian"].Rows[guardian]["Mobile"].ToString();
			ssn        = dsPatient.Tables["Guardian"].Rows[guardian]["DisplayedPersonalNo"].ToString();
			email      = dsPatient.Tables["Guardian"].Rows[guardian]["Email"].ToString();

			firstname = firstname + " " + lastname;			// Move father name to first name
			lastname = "(Målsman for " + patientName + ")";	// Move patient name to last name
		}

		/// <summary>
		/// Download new payments from payzmart to data.
		/// </summary>
		/// <param name="businessID"></param>
		/// <param name="paymentFileName">Return complete path to payment file for importing.</param>
		/// <returns></returns>
		public bool DownloadRemitsFromPayzmart(int businessID , out string paymentFileName)
        {
            // The out parameter is cleared first so every return path leaves it assigned. The
            // method returns false only when settings are missing or the service call or file
            // write threw, and those exceptions are dropped without a message. A response with
            // Success not true still returns true, with an empty file name.
            paymentFileName = "";
            var settings = GetWebserviceSettings(businessID);
            if (!settings.SettingsOK)
                return false;

            var client = PayzmartClient(settings);
            var result = false;
            
            try
            {
                var credentials = new WcfAccessCredentials();
                credentials.Name = settings.Username;
                credentials.Password = settings.Password;
                var accountBalancingRequest = new AccountBalancing();
                accountBalancingRequest.Credentials = credentials;
                accountBalancingRequest.ProviderExternalId = settings.ProviderExternalID.ToString();
                
                var accountBalancingResponse = client.AccountBalancing(accountBalancingRequest);
                // The response is saved before Success is checked, so failed balancing responses
                // are kept as well.
                XMLSaveHelper.SaveToXML("Payzmart_OCR", accountBalancingResponse);
                if (accountBalancingResponse.Success == true)
                {
                    paymentFileName = GetOCRFileFromPaymentRecords(accountBalancingResponse, settings.ProviderExternalID.ToString());
                }

                result = true;
            } catch (Exception) { } finally { client.Close(); }
            
            return result;
        }

		/// <summary>
		/// Upload order to Payzmart when sending invoice export from external source. Exception are display in this method.
		/// </summary>
		/// <param name="guid">ExportedInvoice_GUID</param>
		/// <param name="businessID">User can only have invoices exported about themself.</param>
		/// <returns>True if no fatal error occurred.</returns>
		public bool UploadToPayzmart(Guid guid, int businessID)
        {
	        // Settings are read once and shared by every invoice in the batch. Processing stops at
	        // the first invoice that cannot be built or uploaded, and the method returns false
	        // even if earlier invoices were already sent and marked. It returns true only when at
	        // least one invoice was uploaded and none failed, so an empty batch gives false.
	        var settings = GetWebserviceSettings(businessID);
	        if (!settings.SettingsOK)
		        return false;
            var result = false;
            try
            {
                DataSet dsPayzmartExportedInvoices = GetPayzmartExportedInvoices(guid);
                foreach ( DataRow drExortedInvoice in dsPayzmartExportedInvoices.Tables[0].Rows )
				{
					var invoiceId = (int)drExortedInvoice["Betaling_ID"];
					var order = CreatePayzmartInvoice(guid, invoiceId, settings);
                    if ( order != null ) {
                        var invoicePaymentStatus = UploadOrder(order, settings);
                        if ( invoicePaymentStatus.Success == true ) {

                            // Both UPDATE statements go in one command text. The first stamps the
                            // batch's SentDate with the server time, and the second sets the
                            // invoice's PurreStatus to 4. ExecuteDataSet is used only to run them;
                            // the returned DataSet is not read.
                            StringBuilder cmdText = new StringBuilder();
                            cmdText.Append("UPDATE ExportedInvoiceBatch SET SentDate=GetDate() WHERE ExportedInvoiceBatchGUID = @Guid ");
                            cmdText.Append("UPDATE Betaling SET PurreStatus = @ExportStatus WHERE ID = @InvoiceID");

                             List<SqlParameter> parameters = new List<SqlParameter>();
                            parameters.Add( new SqlParameter( "@Guid" , guid ) );
                            parameters.Add( new SqlParameter( "@ExportStatus" , 4 ) );
                            parameters.Add( new SqlParameter( "@PaymentLink" , invoicePaymentStatus.PaymentLink ) );
                            parameters.Add( new SqlParameter( "@InvoiceID" , invoiceId ) );
                            DataSet ds = DatabaseFactory.ExecuteDataSet( cmdText.ToString() , null , parameters , null , 30 , CommandType.Text );
                            result = true;
                
                        } else {
                            // ErrorId is compared with null and 0, so a message appears only for a
                            // real error code; the upload still returns false either way.
                            if (invoicePaymentStatus.ErrorId != null && invoicePaymentStatus.ErrorId != 0)
                            {
                                MessageBox.Show(invoicePaymentStatus.ErrorMessage, "Payzmart error " + invoicePaymentStatus.ErrorId.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Information);
                            }
                            return false;
                        }
                    } else
                        return false;
                }
            } catch ( Exception ex ) {
                // Catches errors from reading the batch, building orders and updating rows,
                // including cast failures on NULL columns. UploadOrder handles its own service
                // exceptions.
                MessageBox.Show("Exception occurred in UploadToPayzmart(): \n " + ex.Message, "Payzmart error", MessageBoxButtons.OK, MessageBoxIcon.Warning);
                return false;
            }

            return result;
        }
        /// <summary>
        /// Lists the invoices of one export batch, one row per invoice. Because the WHERE clause
        /// filters on the batch column, Betaling rows that the right outer join adds without a
        /// batch are dropped, and only invoices in this batch come back. UploadToPayzmart reads
        /// only Betaling_ID from the result.
        /// </summary>
        private DataSet GetPayzmartExportedInvoices(Guid exportedInvoiceBatchGUID)       
        {
            StringBuilder cmdText = new StringBuilder();
            cmdText.Append("SELECT PID AS CustomerID, CustomerFirstName, CustomerLastName, CustomerSSN, CustomerPhoneMobile, PaymentLink, Betaling_ID ");
            cmdText.Append("FROM ExportedInvoiceBatch ");
            cmdText.Append("INNER JOIN ExportedInvoices On ExportedInvoiceBatch.ExportedInvoiceBatchGUID = ExportedInvoices.ExportedInvoiceBatch_GUID ");
            cmdText.Append("RIGHT OUTER JOIN Betaling ON ExportedInvoices.Betaling_ID = Betaling.ID ");
            cmdText.Append("WHERE ExportedInvoiceBatchGUID = @ExportedInvoiceBatchGUID");
            List<SqlParameter> parameters = new List<SqlParameter>();
            parameters.Add( new SqlParameter( "@ExportedInvoiceBatchGUID" , exportedInvoiceBatchGUID ) );
            return DatabaseFactory.ExecuteDataSet( cmdText.ToString() , null , parameters , null , 30 , CommandType.Text );

        }

        /// <summary>
        /// Return true if Payzmart is set as export type.
        /// </summary>
        /// <param name="businessActorID"></param>
        /// <param name="useBusinessSetting"></param>
        /// <returns></returns>
        public bool IsPayzmartDirectExportEnabled( int businessActorID , bool useBusinessSetting ) 
        {
            // One T-SQL batch picks the export file type from the actor's own economy setting when
            // useBusinessSetting is true, and from its enterprise's setting otherwise. A missing
            // setting counts as 0. The batch returns 1 only for type 6, so the method yields true
            // just in that case.
            StringBuilder commandText = new StringBuilder();

            commandText.Append("DECLARE @EnterpriseID INT \n");
            commandText.Append("DECLARE @ExportFileType INT \n");
            commandText.Append("DECLARE @PayzmartExportEnabled INT = 0 \n");
            commandText.Append("\n");
            commandText.Append("IF @UseBusinessSetting = 1 \n");
            commandText.Append("    SET @ExportFileType = ISNULL((SELECT ExportFileType FROM EconomySettingActor WHERE ActorID = @ActorID), 0) \n");
            commandText.Append("ELSE \n");
            commandText.Append("    BEGIN \n");
            commandText.Append("        SET @EnterpriseID = (SELECT Enterprise_ID FROM Business WHERE ActorID = @ActorID) \n");
            commandText.Append("        SET @ExportFileType = ISNULL((SELECT ExportFileType FROM EconomySettingActor WHERE ActorID = @EnterpriseID), 0) \n");
            commandText.Append("    END \n");
            commandText.Append("\n");
            commandText.Append("IF @ExportFileType = 6 \n");			/* ExportFileType.Payzmart */  
            commandText.Append("    SET @PayzmartExportEnabled = 1 \n");
            commandText.Append("\n");
            commandText.Append("SELECT @PayzmartExportEnabled AS ExportEnabled \n");

            List<SqlParameter> parameters = new List<SqlParameter>();
            parameters.Add( new SqlParameter( "@ActorID" , businessActorID ) );
            parameters.Add( new SqlParameter( "@UseBusinessSetting" , useBusinessSetting ) );
            DataSet ds = DatabaseFactory.ExecuteDataSet( commandText.ToString() ,
                                                        null ,
                                                        parameters ,
                                                        null , 30 , CommandType.Text );
            // The batch always ends with one SELECT of a single row, so row 0 exists whenever the
            // command succeeds.
            return (int)ds.Tables[ 0 ].Rows[ 0 ][ "ExportEnabled" ] != 0;
        }
    }
}
